using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle drag enter events.
	/// </summary>
	[ComVisible(false)]
	public delegate void DragEnterEventHandler(System.Windows.Forms.DragEventArgs drgevent, ref bool cancel);
}
