using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle IsValidOpenFormat events.
	/// </summary>
	[ComVisible(false)]
	public delegate void IsValidOpenFormatEventHandler(object sender, string extension, ref bool success);
}
