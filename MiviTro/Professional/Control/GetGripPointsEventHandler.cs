using System.Runtime.InteropServices;
using MiviTro.Geometry;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle the get grip points events.
	/// </summary>
	[ComVisible(false)]
	public delegate void GetGripPointsEventHandler(object sender, gPoints gripPoints, ref bool cancel);
}
