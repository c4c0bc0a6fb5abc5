using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle mouse click events.
	/// </summary>
	[ComVisible(false)]
	public delegate void MouseClickEventHandler(System.Windows.Forms.MouseEventArgs e, ref bool cancel);
}
