using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Render;

namespace MiviTro.DrawElements
{
    /// <summary>A straight line drawing element from StartPoint to EndPoint.</summary>
    public class grLine : grCurve
    {
        public gPoint StartPoint;
        public gPoint EndPoint;

        public grLine()
        {
            StartPoint = new gPoint();
            EndPoint = new gPoint();
        }

        public grLine(gPoint startPoint, gPoint endPoint)
        {
            StartPoint = startPoint ?? new gPoint();
            EndPoint = endPoint ?? new gPoint();
        }

        public override gPoints GetSamplePoints(int curveResolution, double pixelSize)
        {
            gPoints pts = new gPoints();
            pts.Add(StartPoint);
            pts.Add(EndPoint);
            return pts;
        }

        public override double GetLength()
        {
            return gPoint.Distance3D(StartPoint, EndPoint);
        }

        public override vdRender.DrawStatus Draw(vdRender render)
        {
            render.DrawLine(this, StartPoint, EndPoint);
            return render.StatusDraw;
        }

        /// <summary>
        /// Orders the lines (turning a line round where needed) so that each starts where the one
        /// before it ends, beginning with the first line. Returns how many lines form that chain;
        /// it equals lines.Count when all of them join into one continuous path.
        /// </summary>
        public static int shortContinuousLines(vdArray<grLine> lines)
        {
            if (lines == null || lines.Count == 0)
                return 0;
            int chained = 1;
            for (int i = 1; i < lines.Count; i++)
            {
                gPoint end = lines[i - 1].EndPoint;
                int found = -1;
                for (int j = i; j < lines.Count; j++)
                {
                    grLine l = lines[j];
                    if (l.StartPoint.AreEqual(end, Globals.DefaultPointEquality))
                    {
                        found = j;
                        break;
                    }
                    if (l.EndPoint.AreEqual(end, Globals.DefaultPointEquality))
                    {
                        gPoint t = l.StartPoint;
                        l.StartPoint = l.EndPoint;
                        l.EndPoint = t;
                        found = j;
                        break;
                    }
                }
                if (found < 0)
                    break;
                if (found != i)
                {
                    grLine t = lines[i];
                    lines[i] = lines[found];
                    lines[found] = t;
                }
                chained++;
            }
            return chained;
        }
    }
}
