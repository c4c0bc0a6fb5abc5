/*
 * Builds a simple area piece (triangle, rectangle, parallelogram, trapezium or circular chord
 * segment) from its defining points and works out the measuring lines whose lengths give its area.
 * The constructor runs Calculate once. Area, IsValid, both ToString overloads and
 * ToPolylineVertexes then read that line list, so a shape whose lines cannot be found, or whose
 * area is near zero, reports invalid and yields an empty string or null. The subtracted flag only
 * flips the sign of Area and the direction of the chord bulge.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Serialize;

namespace MiviTro.Geometry
{
    public class SimplePolygonSegment
    {
        public enum GeometryType
        {
            Triangle,
            Parallelogram,
            Rectangle,
            Trapezium,
            Chord,
        }
        /// <summary>
        /// Measuring lines chosen by Calculate: base and height for the straight-sided shapes, two
        /// radii for a chord; null when the shape cannot be measured.
        /// </summary>
        private linesegments mdimlines;
        private bool misSubtructed;
        private GeometryType mtype;
        private gPoints mpts;
        private Matrix mEcsMatrix = Matrix.Identity;
        public SimplePolygonSegment(GeometryType type, gPoints pts, bool isSubtructed, Matrix ecsMatrix)
        {
            this.misSubtructed = isSubtructed;
            mtype = type;
            if (pts != null)
                this.mpts = pts.Clone() as gPoints;
            this.mEcsMatrix = new Matrix(ecsMatrix);
            // Calculate receives the caller's list rather than the stored one; a null pts leaves
            // both mpts and the lines null, so IsValid is false.
            this.mdimlines = Calculate(ref mtype, pts);
        }
        public linesegments ShapeLines { get { return mdimlines; } }
        public bool IsSubtructed { get { return misSubtructed; } }
        /// <summary>
        /// Needs both lines and points, and an area that is not zero within DefaultAreaEquality; a
        /// subtracted piece is checked on its negative value the same way.
        /// </summary>
        public bool IsValid { get { return this.mdimlines != null && this.mpts != null && !Globals.AreEqual(this.Area, 0d, Globals.DefaultAreaEquality); } }
        public Matrix EcsMatrix { get { return mEcsMatrix; } }
        public GeometryType SegmentType { get { return mtype; } }
        /// <summary>
        /// Negative for subtracted pieces, so summing Area over several pieces gives the net area;
        /// e.g. a 12-unit rectangle marked subtracted contributes -12.
        /// </summary>
        public double Area { get { return (IsSubtructed ? -1d : 1d) * GetArea(this.mtype, this.mdimlines); } }
        public gPoints Points
        {
            get
            {
                if (this.mpts == null)
                    return null;
                return this.mpts.Clone() as gPoints;
            }
        }

        /// <summary>
        /// Returns the measuring lines, or null when the point count does not fit, no usable height
        /// foot is found, or the resulting area is zero within DefaultAreaEquality.
        /// </summary>
        private static linesegments Calculate(ref GeometryType type, gPoints pts)
        {
            if (pts == null)
                return null;
            linesegments lines = null;
            gPoint pt = null;
            switch (type)
            {
                // pts[1] and pts[2] are taken as the corners next to pts[0]; e.g.
                // (0,0),(4,0),(0,3) gives sides 4 and 3 and area 12. Expects at least three
                // points.
                case GeometryType.Rectangle:
                    type = GeometryType.Rectangle;
                    lines = new linesegments();
                    lines.AddItem(new linesegment(pts[0], pts[1]));
                    lines.AddItem(new linesegment(pts[0], pts[2]));
                    break;
                // The base is pts[0]-pts[1]; the height runs from pts[2] to its nearest point on
                // the base line when that point lies on the base, otherwise from pts[3], where no
                // on-base check is made.
                case GeometryType.Parallelogram:
                    type = GeometryType.Parallelogram;
                    lines = new linesegments();
                    lines.AddItem(new linesegment(pts[0], pts[1]));
                    if ((pt = Globals.LineNearestTo(pts[0], pts[1], pts[2], false, true, false)) != null &&
                        Globals.PointOnLine(pts[0], pts[1], pt))
                        lines.AddItem(new linesegment(pt, pts[2]));
                    else if ((pt = Globals.LineNearestTo(pts[0], pts[1], pts[3], false, true, false)) != null)
                        lines.AddItem(new linesegment(pt, pts[3]));
                    break;
                // Sides pts[0]-pts[1] and pts[2]-pts[3] are the parallel pair, and the height is
                // dropped from each vertex in turn onto the opposite side until a foot lands on
                // it. E.g. (0,0),(6,0),(1,2),(4,2): the foot of (1,2) is (1,0), height 2, area
                // (6+3)*2/2 = 9.
                case GeometryType.Trapezium:
                    if (pts.Count != 4)
                        return null;
                    type = GeometryType.Trapezium;
                    lines = new linesegments();
                    lines.AddItem(new linesegment(pts[0], pts[1]));
                    lines.AddItem(new linesegment(pts[2], pts[3]));
                    if ((pt = Globals.LineNearestTo(pts[0], pts[1], pts[2], false, true, false)) != null && Globals.PointOnLine(pts[0], pts[1], pt))
                        lines.AddItem(new linesegment(pt, pts[2]));
                    else if ((pt = Globals.LineNearestTo(pts[0], pts[1], pts[3], false, true, false)) != null && Globals.PointOnLine(pts[0], pts[1], pt))
                        lines.AddItem(new linesegment(pt, pts[3]));
                    else if ((pt = Globals.LineNearestTo(pts[2], pts[3], pts[0], false, true, false)) != null && Globals.PointOnLine(pts[2], pts[3], pt))
                        lines.AddItem(new linesegment(pt, pts[0]));
                    else if ((pt = Globals.LineNearestTo(pts[2], pts[3], pts[1], false, true, false)) != null && Globals.PointOnLine(pts[2], pts[3], pt))
                        lines.AddItem(new linesegment(pt, pts[1]));
                    else
                    {
                        // When no foot lies on either side, the height from pts[2] to the line
                        // through pts[0] and pts[1] is used anyway.
                        pt = Globals.LineNearestTo(pts[0], pts[1], pts[2], false, true, false);
                        lines.AddItem(new linesegment(pt, pts[2]));
                    }
                    break;
                // Each side is tried as the base, with the opposite vertex as the apex; if no foot
                // falls on any side, lines stays null and the area check below returns null. E.g.
                // (0,0),(4,0),(1,3): foot (1,0), base 4, height 3, area 6.
                case GeometryType.Triangle:
                    if (pts.Count != 3)
                        return null;
                    if ((pt = Globals.LineNearestTo(pts[0], pts[1], pts[2], false, true, false)) != null && Globals.PointOnLine(pts[0], pts[1], pt))
                    {
                        lines = new linesegments();
                        lines.AddItem(new linesegment(pts[0], pts[1]));
                        lines.AddItem(new linesegment(pt, pts[2]));
                    }
                    else if ((pt = Globals.LineNearestTo(pts[1], pts[2], pts[0], false, true, false)) != null && Globals.PointOnLine(pts[1], pts[2], pt))
                    {
                        lines = new linesegments();
                        lines.AddItem(new linesegment(pts[1], pts[2]));
                        lines.AddItem(new linesegment(pt, pts[0]));
                    }
                    else if ((pt = Globals.LineNearestTo(pts[2], pts[0], pts[1], false, true, false)) != null && Globals.PointOnLine(pts[2], pts[0], pt))
                    {
                        lines = new linesegments();
                        lines.AddItem(new linesegment(pts[2], pts[0]));
                        lines.AddItem(new linesegment(pt, pts[1]));
                    }
                    break;
                // The arc through the three points gives a center and two angles; the stored lines
                // are the radii at those angles, so both have the radius as their length.
                case GeometryType.Chord:
                    if (pts.Count != 3)
                        return null;
                    gPoint center;
                    double radious, ang1, ang2;
                    if (Globals.ArcFrom3Points(pts[0], pts[1], pts[2], out center, out radious, out ang1, out ang2))
                    {
                        lines = new linesegments();
                        lines.AddItem(new linesegment(center, center.Polar(ang1, radious)));
                        lines.AddItem(new linesegment(center, center.Polar(ang2, radious)));
                    }
                    break;
            }
            // Drops degenerate shapes, such as a triangle whose points are collinear, so callers
            // see either null or a measurable set of lines.
            if (Globals.AreEqual(GetArea(type, lines), 0d, Globals.DefaultAreaEquality))
                return null;
            return lines;
        }

        /// <summary>
        /// Uses only the line lengths, so the order set by Calculate matters: for a trapezium the
        /// two parallel sides come first and the height last.
        /// </summary>
        private static double GetArea(GeometryType type, linesegments dimlines)
        {
            if (dimlines == null)
                return 0;
            switch (type)
            {
                case GeometryType.Triangle: if (dimlines.Count != 2)
                        return 0;
                    return (dimlines[0].length * dimlines[1].length) / 2d;
                case GeometryType.Chord:
                    if (dimlines.Count != 2)
                        return 0;
                    // The chord segment area is half of (θ − sin θ) times r², with θ the angle
                    // between the two radii; e.g. θ = π/2 and r = 2 give 0.5·(1.5708 − 1)·4 ≈
                    // 1.142.
                    double baseangle = Globals.FixAngle(dimlines[1].Angle - dimlines[0].Angle);
                    double r2 = dimlines[0].length;
                    return 0.5 * (baseangle - Math.Sin(baseangle)) * (r2 * r2);
                case GeometryType.Parallelogram:
                case GeometryType.Rectangle: if (dimlines.Count != 2)
                        return 0;
                    return dimlines[0].length * dimlines[1].length;
                case GeometryType.Trapezium:
                    if (dimlines.Count != 3)
                        return 0;
                    return ((dimlines[0].length + dimlines[1].length) * dimlines[2].length / 2d);
                default: return 0;
            }
        }

        /// <summary>
        /// Writes the area formula with the measured lengths filled in and the signed area to three
        /// decimals; an invalid shape gives an empty string.
        /// </summary>
        public string ToString(LUnits lengthUnits)
        {
            if (!this.IsValid) return "";
            switch (this.mtype)
            {
                case GeometryType.Trapezium:
                    return string.Format("1/2*({0}+{1})*{2} = {3}",
                        lengthUnits.FormatLength(this.mdimlines[0].length),
                        lengthUnits.FormatLength(this.mdimlines[1].length),
                        lengthUnits.FormatLength(this.mdimlines[2].length),
                        this.Area.ToString("0.000"));
                case GeometryType.Parallelogram:
                case GeometryType.Rectangle:
                    return string.Format("{0}*{1} = {2}",
                       lengthUnits.FormatLength(this.mdimlines[0].length),
                       lengthUnits.FormatLength(this.mdimlines[1].length),
                       this.Area.ToString("0.000"));
                case GeometryType.Triangle:
                    return string.Format("1/2*{0}*{1} = {2}",
                      lengthUnits.FormatLength(this.mdimlines[0].length),
                      lengthUnits.FormatLength(this.mdimlines[1].length),
                      this.Area.ToString("0.000"));
                case GeometryType.Chord:
                    double baseangle = Globals.FixAngle(this.mdimlines[1].Angle - this.mdimlines[0].Angle);
                    double r2 = this.mdimlines[0].length;
                    // The angle is converted to degrees and then passed through FormatLength, so
                    // it is written with the length unit settings.
                    return string.Format("1/2*(({0}*π/180)-Sin({0}))*{1}²={2}",
                        lengthUnits.FormatLength(Globals.RadiansToDegrees(baseangle)),
                        lengthUnits.FormatLength(r2),
                    this.Area.ToString("0.000"));
                default: return "";
            }
        }

        public override string ToString()
        {
            // Uses decimal units with two places and trailing zeros suppressed.
            return this.ToString(new LUnits(LUnits.LUnitType.lu_Decimal, 2, LUnits.LZeroSuppression.DecimalTrailing));
        }
        /// <summary>
        /// Returns a closed outline whose last vertex repeats the first; null when the shape is
        /// invalid.
        /// </summary>
        public Vertexes ToPolylineVertexes()
        {
            if (!this.IsValid) return null;
            switch (this.mtype)
            {
                case GeometryType.Parallelogram:
                case GeometryType.Rectangle:
                // Visits pts[0], pts[1], pts[3] and pts[2], then returns to pts[0]; e.g.
                // (0,0),(4,0),(0,3),(4,3) yields (0,0),(4,0),(4,3),(0,3),(0,0).
                case GeometryType.Trapezium: return new Vertexes()
                {
                    new gPoint(this.mpts[0]),
                    new gPoint(this.mpts[1]),
                    new gPoint(this.mpts[3]),
                    new gPoint(this.mpts[2]),
                    new gPoint(this.mpts[0])
                };
                case GeometryType.Triangle: return new Vertexes()
                {
                    new gPoint(this.mpts[0]),
                    new gPoint(this.mpts[1]),
                    new gPoint(this.mpts[2]),
                    new gPoint(this.mpts[0])
                };
                case GeometryType.Chord:
                    // The bulge comes from the center (the start of the first radius), the radius
                    // and the two radius angles. It is placed on pts[0], so the arc runs to pts[1]
                    // and a straight edge closes back to pts[0]; its sign is reversed for pieces
                    // that are not subtracted.
                    double bulge = Globals.Arc2Bulge(mdimlines[0].mp1,
                         mdimlines[0].length,
                         mdimlines[0].Angle,
                         mdimlines[1].Angle);
                    return new Vertexes()
                {
                    new Vertex(this.mpts[0],bulge * (this.IsSubtructed ? 1d : -1d)),
                    new gPoint(this.mpts[1]),
                    new gPoint(this.mpts[0])
                };

            }
            return null;
        }
    }
}
