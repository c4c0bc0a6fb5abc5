using System.Runtime.InteropServices;
using MiviTro.Render;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle draw after figure events.
	/// </summary>
	[ComVisible(false)]
	public delegate void DrawAfterFigureEventHandler(object sender, vdRender render);
}
