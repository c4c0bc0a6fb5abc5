using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle layout events.
	/// </summary>
	[ComVisible(false)]
	public delegate void ActionLayoutActivatedEventHandler(object sender, vdLayout deactivated, vdLayout activated);
}
