/*
 * Callback signature for property changes, where OldValue is passed by reference and marshalled as
 * a variant.
 */
using System.Runtime.InteropServices;
using VdProControl;
using vdPropertyGrid;

namespace VdProControl
{
    [ComVisible(false)]
    public delegate void PropertyValueChangedDelegate(string propertyName, [MarshalAs(UnmanagedType.Struct)]ref object OldValue);
    
}
