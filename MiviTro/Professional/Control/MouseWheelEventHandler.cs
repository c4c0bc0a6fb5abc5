using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle mouse wheel events.
	/// </summary>
	[ComVisible(false)]
	public delegate void MouseWheelEventHandler(System.Windows.Forms.MouseEventArgs e, ref bool cancel);
}
