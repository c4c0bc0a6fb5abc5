using System.Drawing;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdObjects
{
	/// <summary>
	/// Represents the method that will handle a color change event.
	/// </summary>
    internal delegate void ColorChangedHandler(Color col);
}
