using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle control got focus events.
	/// </summary>
	[ComVisible(false)]
	public delegate void GotFocusEventHandler(System.EventArgs e);
}
