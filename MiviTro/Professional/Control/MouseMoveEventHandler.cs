using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle mouse moving events.
	/// </summary>
	[ComVisible(false)]
	public delegate void MouseMoveEventHandler(System.Windows.Forms.MouseEventArgs e, ref bool cancel);
}
