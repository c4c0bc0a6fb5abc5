using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle the initialization of a base action.
	/// </summary>
	[ComVisible(false)]
	public delegate void InitBaseActionEventHandler(object sender, ref object action);
}
