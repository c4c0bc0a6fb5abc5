using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle control resize events.
	/// </summary>
	[ComVisible(false)]
	public delegate void ResizeEventHandler(System.EventArgs e, ref bool cancel);
}
