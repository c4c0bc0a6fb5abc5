using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle key down events.
	/// </summary>
	[ComVisible(false)]
	public delegate void KeyDownEventHandler(System.Windows.Forms.KeyEventArgs e, ref bool cancel);
}
