using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle mouse double click events.
	/// </summary>
	[ComVisible(false)]
	public delegate void MouseDoubleClickEventHandler(System.Windows.Forms.MouseEventArgs e, ref bool cancel);
}
