using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle key press.
	/// </summary>
	[ComVisible(false)]
	public delegate void KeyPressEventHandler(System.Windows.Forms.KeyPressEventArgs e, ref bool cancel);
}
