using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle the control's invalidated events.
	/// </summary>
	[ComVisible(false)]
	public delegate void InvalidatedEventHandler(InvalidateEventArgs e);
}
