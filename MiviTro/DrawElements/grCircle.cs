/*
 * Represents a circle by its Center and Radius. It computes its extents and length directly from
 * them, and approximates its outline with sample points, which Draw passes to the render as a
 * polyline.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Render;

namespace MiviTro.DrawElements
{
    /// <summary>A full circle drawing element in the XY plane of its Center.</summary>
    public class grCircle : grCurve
    {
        public gPoint Center = new gPoint();
        public double Radius;

        public grCircle()
        {
        }

        public grCircle(gPoint center, double radius)
        {
            Center = center ?? new gPoint();
            Radius = radius;
        }

        public override Box GetBox()
        {
            // The box is flat: both corners share Center.z and extend one radius each way in x and
            // y.
            return new Box(new gPoint(Center.x - Radius, Center.y - Radius, Center.z), new gPoint(Center.x + Radius, Center.y + Radius, Center.z));
        }

        public override double GetLength()
        {
            return Globals.VD_TWOPI * Radius;
        }

        public override gPoints GetSamplePoints(int curveResolution, double pixelSize)
        {
            int n = Globals.getArcNumSegments(curveResolution, pixelSize, Radius, Globals.VD_TWOPI);
            // Keeps a floor of 8 segments even when the resolution yields fewer, for example with
            // a tiny radius.
            if (n < 8) n = 8;
            gPoints pts = new gPoints();
            // Runs to i == n, so the points number n + 1 and the last, at angle 2π, repeats the
            // first to close the outline; with n = 8 that is 9 points, π/4 apart.
            for (int i = 0; i <= n; i++)
            {
                double a = Globals.VD_TWOPI * i / n;
                pts.Add(new gPoint(Center.x + Radius * Math.Cos(a), Center.y + Radius * Math.Sin(a), Center.z));
            }
            return pts;
        }

        public override vdRender.DrawStatus Draw(vdRender render)
        {
            render.DrawPLine(this, GetSamplePoints(render.CurveResolution, render.CurveResPixelSize));
            return render.StatusDraw;
        }
    }
}
