using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Render;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle Draw Object Snap events.
	/// </summary>
	[ComVisible(false)]
	public delegate void ActionDrawOsnapEventHandler(object sender, OsnapMode mode, vdRender render, ref bool cancel);
}
