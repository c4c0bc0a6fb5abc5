using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle Filters of Save dialog events.
	/// </summary>
	[ComVisible(false)]
	public delegate void GetSaveFileFilterFormatEventHandler(ref string saveFilter);
}
