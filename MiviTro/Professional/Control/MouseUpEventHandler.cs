using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle mouse up events.
	/// </summary>
	[ComVisible(false)]
	public delegate void MouseUpEventHandler(System.Windows.Forms.MouseEventArgs e, ref bool cancel);
}
