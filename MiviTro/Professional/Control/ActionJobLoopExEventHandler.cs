using System.Runtime.InteropServices;
using MiviTro.WinMessages;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that cancels the pending action loop, using a MSG struct as a parameter.
	/// </summary>
	[ComVisible(false)]
	public delegate void ActionJobLoopExEventHandler(object sender, object action, MessageManager.MSG msg, ref bool cancel);
}
