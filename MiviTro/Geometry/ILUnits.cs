/*
 * Formats and parses linear lengths for COM, using a unit type, a rounding precision and a
 * zero-suppression mode.
 */
using System;
using System.CodeDom.Compiler;
using System.Runtime.InteropServices;
namespace MiviTro.Geometry
{
    [Guid("46A11011-D31A-4156-92CF-015E6AE759BE")]
    [ComVisible(true)]
    public interface ILUnits
    {
		/// <summary>
		/// Round precision
		/// </summary>
        short Precision { get; set; }
        
		/// <summary>
		/// Unit type
		/// </summary>
		LUnits.LUnitType UType { get; set; }

		/// <summary>
		/// zero suppression
		/// </summary>
        LUnits.LZeroSuppression ZerosSuppression { get; set; }
        
        /// <summary>
        /// FormatDecimalPrecision takes its own precision argument, while FormatLength has none and
        /// leaves precision to the unit settings.
        /// </summary>
        string FormatDecimalPrecision(double length, short precision);
		string FormatLength(double length);
        double LengthFromString(string str);
    }
}
