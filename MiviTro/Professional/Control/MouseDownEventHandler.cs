using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle mouse down events
	/// </summary>
	[ComVisible(false)]
	public delegate void MouseDownEventHandler(System.Windows.Forms.MouseEventArgs e, ref bool cancel);
}
