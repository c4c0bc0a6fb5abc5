using System.Runtime.InteropServices;
using MiviTro.Render;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle drawing of grip points events.
	/// </summary>
	[ComVisible(false)]
	public delegate void FigureDrawGripsEventHandler(object sender, vdRender render, ref bool cancel);
}
