using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle errors on action.
	/// </summary>
	[ComVisible(false)]
	public delegate void ActionErrorEventHandler(object sender, string actionName);
}
