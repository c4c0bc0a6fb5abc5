using System.Runtime.InteropServices;
using MiviTro.Render;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle drawing events.
	/// </summary>
	[ComVisible(false)]
	public delegate void ActionDrawEventHandler(object sender, object action, bool isHideMode, ref bool cancel);
}
