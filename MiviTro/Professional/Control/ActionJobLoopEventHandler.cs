using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that cancels the pending action loop.
	/// </summary>
	[ComVisible(false)]
	public delegate void ActionJobLoopEventHandler(object sender, object action, ref bool cancel);
}
