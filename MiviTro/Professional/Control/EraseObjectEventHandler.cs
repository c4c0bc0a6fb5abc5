using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle the erase events.
	/// if set cancel do not redraw the erase area.
	/// </summary>
	[ComVisible(false)]
	public delegate void EraseObjectEventHandler(object sender, ref bool cancel);
}
