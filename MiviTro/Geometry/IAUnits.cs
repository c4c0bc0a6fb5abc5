using System;
using System.CodeDom.Compiler;
using System.Runtime.InteropServices;

namespace MiviTro.Geometry
{
    /// <summary>
    /// Angle formatting: Precision, UType and ZerosSuppression together decide the output text.
    /// </summary>
    [Guid("0B8AF33E-C898-4066-BA4E-613095A19119")]
    [ComVisible(true)]
    public interface IAUnits
    {
		/// <summary>
		/// Round precision
		/// </summary>
        short Precision { get; set; }
        
		/// <summary>
		/// Unit type
		/// </summary>
		AUnits.AUnitType UType { get; set; }

		/// <summary>
		/// zero suppression
		/// </summary>
        AUnits.AZeroSuppression ZerosSuppression { get; set; }
        
        /// <summary>
        /// AngleFromString is the reverse of FormatAngle for the same settings; the parameter named
        /// length holds an angle.
        /// </summary>
        double AngleFromString(string str);
		string FormatAngle(double length);
        
    }
}
