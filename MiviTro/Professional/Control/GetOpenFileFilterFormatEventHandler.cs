using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle Filters of Open dialog events.
	/// </summary>
	[ComVisible(false)]
	public delegate void GetOpenFileFilterFormatEventHandler(ref string openFilter);
}
