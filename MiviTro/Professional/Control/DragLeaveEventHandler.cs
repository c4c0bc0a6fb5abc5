using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle drag leave events.
	/// </summary>
	[ComVisible(false)]
	public delegate void DragLeaveEventHandler(System.EventArgs e, ref bool cancel);
}
