using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle progress events.
	/// </summary>
	[ComVisible(false)]
	public delegate void ProgressEventHandler(object sender, long percent, string jobDescription);
}
