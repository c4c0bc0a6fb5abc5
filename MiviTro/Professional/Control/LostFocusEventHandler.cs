using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle control's lost focus events.
	/// </summary>
	[ComVisible(false)]
	public delegate void LostFocusEventHandler(System.EventArgs e);
}
