using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle AfterAddItem events.
	/// </summary>
	[ComVisible(false)]
	public delegate void AfterAddItemEventHandler(object obj);
}
