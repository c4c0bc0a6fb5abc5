using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle prompting events.
	/// </summary>
	[ComVisible(false)]
	public delegate void PromptEventHandler(object sender, ref string promptstr);
}
