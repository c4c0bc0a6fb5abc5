using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle mouse move aftersevents.
	/// </summary>
	[ComVisible(false)]
	public delegate void MouseMoveAfterEventHandler(System.Windows.Forms.MouseEventArgs e);
}
