using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle drag drop events.
	/// </summary>
	[ComVisible(false)]
	public delegate void DragDropEventHandler(System.Windows.Forms.DragEventArgs drgevent, ref bool cancel);
}
