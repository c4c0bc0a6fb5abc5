using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle the resizing events of the control window.
	/// </summary>
	[ComVisible(false)]
	public delegate void ResizeControlWindowEventHandler(object sender, int cx, int cy, ref bool cancel);
}
