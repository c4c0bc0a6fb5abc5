using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle AddItem events.
	/// </summary>
	[ComVisible(false)]
	public delegate void AddItemEventHandler(object obj, ref bool Cancel);
}
