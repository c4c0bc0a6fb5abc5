using System.Runtime.InteropServices;
using MiviTro.Render;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle drawing events.
	/// </summary>
	[ComVisible(false)]
	public delegate void DrawEventHandler(object sender, vdRender render, ref bool cancel);
}
