using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle the scrolling events.
	/// </summary>
	[ComVisible(false)]
	public delegate void ScrollEventHandler(object sender, ref double cx, ref double cy, ref bool cancel);
}
