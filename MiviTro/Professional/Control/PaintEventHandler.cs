using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle paint events.
	/// </summary>
	[ComVisible(false)]
	public delegate void PaintEventHandler(System.Windows.Forms.PaintEventArgs e);
}
