using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle drag over events.
	/// </summary>
	[ComVisible(false)]
	public delegate void DragOverEventHandler(System.Windows.Forms.DragEventArgs drgevent, ref bool cancel);

}
