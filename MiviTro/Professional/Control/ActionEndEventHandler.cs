using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle an action ending event.
	/// </summary>
	[ComVisible(false)]
	public delegate void ActionEndEventHandler(object sender, string actionName);
}
