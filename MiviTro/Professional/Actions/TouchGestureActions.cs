using System;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.Actions
{
	/// <summary>
	/// Flags enum: Pan, Zoom and Rotate each take a single bit, so any subset can be combined, and
	/// All is their union (7).
	/// </summary>
	[ComVisible(true)]
	[Flags]
	public enum TouchGestureActions
	{
		None = 0,
		/// <summary>
		/// Locks the drawing in place and allow user to drag the drawing in the control to scroll the Window
		/// </summary>
		Pan = 1,

		/// <summary>
		/// The ratio of two touching points is used as zooming index and zoom is scaled by its value 
		/// </summary>
		Zoom = 2,
		/// <summary>
		/// The drawing rotate by this if it is touches in a specified threshold else it is used for Pan
		/// </summary>
		Rotate = 4,

		/// <summary>
		/// Enables all touch gestures.
		/// </summary>
		All = Pan | Zoom | Rotate,
		/// <summary>
		/// Default equals All, so the default setting enables every gesture. Changing All also
		/// changes Default.
		/// </summary>
		Default = All
	}
}
