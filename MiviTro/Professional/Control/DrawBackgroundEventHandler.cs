using System.Runtime.InteropServices;
using MiviTro.Render;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle the background drawing events.
	/// </summary>
	[ComVisible(false)]
	public delegate void DrawBackgroundEventHandler(object sender, vdRender render, ref bool cancel);
}
