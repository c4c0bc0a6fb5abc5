using System.Runtime.InteropServices;
using MiviTro.Geometry;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle move grip point events.
	/// </summary>
	[ComVisible(false)]
	public delegate void MoveGripPointsAtEventHandler(object sender, Int32Array Indexes, double dx, double dy, double dz, ref bool cancel);
}
