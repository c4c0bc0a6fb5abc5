/*
 * Declares a handler type that receives a sender and a cvdActions.ActionFlags value.
 */
using System.Runtime.InteropServices;


namespace IxreNia
{
	    [ComVisible(false)]		
        public delegate void ActionFlagChangedEventHandler( object sender, cvdActions.ActionFlags flags );
}
