using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle an action start event.
	/// </summary>
	[ComVisible(false)]
	public delegate void ActionStartEventHandler(object sender, string actionName, ref bool cancel);
}
