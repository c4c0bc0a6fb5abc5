using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle control's handle destroy events.
	/// </summary>
	[ComVisible(false)]
	public delegate void HandleDestroyedEventHandler(System.EventArgs e);
}
