using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle mouse enter events..
	/// </summary>
	[ComVisible(false)]
	public delegate void MouseEnterEventHandler(System.EventArgs e, ref bool cancel);
}
