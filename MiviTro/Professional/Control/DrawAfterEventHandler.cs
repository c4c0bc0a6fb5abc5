using System.Runtime.InteropServices;
using MiviTro.Render;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle draw event after drawing geometry of drawing.
	/// </summary>
	[ComVisible(false)]
	public delegate void DrawAfterEventHandler(object sender, vdRender render);
}
