using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle key Up.
	/// </summary>
	[ComVisible(false)]
	public delegate void KeyUpEventHandler(System.Windows.Forms.KeyEventArgs e, ref bool cancel);
}
