using System;
using System.Globalization;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>
    /// A group of equal cables: their count, size and the dimensions of one cable.
    /// </summary>
    public class CableGroup
    {
        public int Count;
        public int Runs;          // single-core conductors behind this group
        public int Cores;
        public double Csa;
        public string Role;       // Line, CPC, Neutral, Screen
        public string Kind = "";  // construction label
        public double Diameter;   // overall, one cable, mm
        public double Area;       // cross-section, one cable, mm²
        public double Weight;     // kg/km, one cable

        /// <summary>
        /// Diameters laid side by side, e.g. 3 cables of Ø10 give 30mm.
        /// </summary>
        public double TotalDiameter => Count * Diameter;
        /// <summary>
        /// When Area is 0 a circle is assumed, e.g. Ø10 gives 78.5mm².
        /// </summary>
        public double TotalArea => Count * (Area > 0 ? Area : Math.PI * Diameter * Diameter / 4.0);
        public double TotalWeight => Count * Weight;

        public override string ToString()
        {
            string size = Csa.ToString(CultureInfo.InvariantCulture) + "mm²";
            string core = Cores == 1 ? "1C" : Cores + "C";
            string role = Role == "Line" ? "" : " " + Role;
            // For example, "2×4C 16mm² XLPE/SWA (Ø23.2)". The Line role is left out, and the
            // diameter shows at most one decimal.
            return Count + "×" + core + " " + size + role + " " + Kind + " (Ø" + Diameter.ToString("0.#", CultureInfo.InvariantCulture) + ")";
        }
    }
}
