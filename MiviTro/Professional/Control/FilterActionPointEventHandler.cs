using System.Runtime.InteropServices;
using MiviTro.Geometry;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle the filter action point events.
	/// </summary>
	[ComVisible(false)]
	public delegate void FilterActionPointEventHandler(object sender, object action, ref gPoint pt);
}
