using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle mouse hovering events.
	/// </summary>
	[ComVisible(false)]
	public delegate void MouseHoverEventHandler(System.EventArgs e, ref bool cancel);
}
