using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle double click events.
	/// </summary>
	[ComVisible(false)]
	public delegate void DoubleClickEventHandler(System.EventArgs e, ref bool cancel);
}
