using System.Drawing;
using MiviTro.Geometry;

namespace MiviTro.Professional.vdObjects
{
    public partial class vdPrint
    {
        /// <summary>
        /// The whole sheet of paper in drawing units: the print window sits in the printable area
        /// (inside the margins) at the print scale, and the paper reaches around it.
        /// </summary>
        public Box WhitePaperDU()
        {
            double unitsPerMM = mPrintScale.Denumerator / mPrintScale.Numerator;
            Size s = OrientedPaper;
            Rectangle area = PrintArea;
            double left = 0.0, top = 0.0;
            if (mPrintWindow != null && !mPrintWindow.IsEmpty) { left = mPrintWindow.Left; top = mPrintWindow.Top; }
            left -= area.X * 0.254 * unitsPerMM;
            top += area.Y * 0.254 * unitsPerMM;
            return new Box(new gPoint(left, top - s.Height * 0.254 * unitsPerMM, 0.0), new gPoint(left + s.Width * 0.254 * unitsPerMM, top, 0.0));
        }
    }
}
