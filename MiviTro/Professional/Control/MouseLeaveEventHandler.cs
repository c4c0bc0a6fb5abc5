using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle mouse leave events.
	/// </summary>
	[ComVisible(false)]
	public delegate void MouseLeaveEventHandler(System.EventArgs e, ref bool cancel);
}
