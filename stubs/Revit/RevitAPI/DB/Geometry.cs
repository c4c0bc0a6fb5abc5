// Stand-in for the Revit host's API (RevitAPI.dll, namespace Autodesk.Revit.DB): points and vectors (XYZ, in
// feet), transforms, lines and arcs, element locations, bounding boxes, levels' views and picked references.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public class XYZ
    {
        public static readonly XYZ Zero = new XYZ(0, 0, 0);
        public static readonly XYZ BasisX = new XYZ(1, 0, 0);
        public static readonly XYZ BasisY = new XYZ(0, 1, 0);
        public static readonly XYZ BasisZ = new XYZ(0, 0, 1);
        public XYZ() : this(0, 0, 0) { }
        public XYZ(double x, double y, double z) { X = x; Y = y; Z = z; }
        public double X { get; }
        public double Y { get; }
        public double Z { get; }
        public double this[int i] => i == 0 ? X : i == 1 ? Y : Z;
        public XYZ Add(XYZ o) => new XYZ(X + o.X, Y + o.Y, Z + o.Z);
        public XYZ Subtract(XYZ o) => new XYZ(X - o.X, Y - o.Y, Z - o.Z);
        public XYZ Multiply(double f) => new XYZ(X * f, Y * f, Z * f);
        public XYZ Divide(double f) => new XYZ(X / f, Y / f, Z / f);
        public XYZ Negate() => new XYZ(-X, -Y, -Z);
        public double DotProduct(XYZ o) => X * o.X + Y * o.Y + Z * o.Z;
        public XYZ CrossProduct(XYZ o) => new XYZ(Y * o.Z - Z * o.Y, Z * o.X - X * o.Z, X * o.Y - Y * o.X);
        public double GetLength() => Math.Sqrt(X * X + Y * Y + Z * Z);
        public double DistanceTo(XYZ o) => Subtract(o).GetLength();
        public XYZ Normalize() { var l = GetLength(); return l < 1e-12 ? Zero : Divide(l); }
        public bool IsZeroLength() => GetLength() < 1e-9;
        public bool IsUnitLength() => Math.Abs(GetLength() - 1) < 1e-9;
        public bool IsAlmostEqualTo(XYZ o) => IsAlmostEqualTo(o, 1e-9);
        public bool IsAlmostEqualTo(XYZ o, double tolerance) => DistanceTo(o) <= tolerance;
        public double AngleTo(XYZ o)
        {
            var d = DotProduct(o) / (GetLength() * o.GetLength());
            return Math.Acos(Math.Max(-1, Math.Min(1, d)));
        }
        public static XYZ operator +(XYZ a, XYZ b) => a.Add(b);
        public static XYZ operator -(XYZ a, XYZ b) => a.Subtract(b);
        public static XYZ operator -(XYZ a) => a.Negate();
        public static XYZ operator *(XYZ a, double f) => a.Multiply(f);
        public static XYZ operator *(double f, XYZ a) => a.Multiply(f);
        public static XYZ operator /(XYZ a, double f) => a.Divide(f);
        public override string ToString() => string.Format(System.Globalization.CultureInfo.InvariantCulture, "({0:0.000000000}, {1:0.000000000}, {2:0.000000000})", X, Y, Z);
    }

    public class UV
    {
        public UV(double u, double v) { U = u; V = v; }
        public double U { get; }
        public double V { get; }
    }

    public class Transform
    {
        public Transform(Transform source)
        {
            Origin = source.Origin; BasisX = source.BasisX; BasisY = source.BasisY; BasisZ = source.BasisZ;
        }
        private Transform() { Origin = XYZ.Zero; BasisX = XYZ.BasisX; BasisY = XYZ.BasisY; BasisZ = XYZ.BasisZ; }
        public static Transform Identity => new Transform();
        public static Transform CreateTranslation(XYZ v) => new Transform { Origin = v };
        public XYZ Origin { get; set; }
        public XYZ BasisX { get; set; }
        public XYZ BasisY { get; set; }
        public XYZ BasisZ { get; set; }
        public bool IsIdentity => Origin.IsZeroLength() && BasisX.IsAlmostEqualTo(XYZ.BasisX) && BasisY.IsAlmostEqualTo(XYZ.BasisY) && BasisZ.IsAlmostEqualTo(XYZ.BasisZ);
        public XYZ OfPoint(XYZ p) => Origin + OfVector(p);
        public XYZ OfVector(XYZ v) => BasisX * v.X + BasisY * v.Y + BasisZ * v.Z;
        public Transform ScaleBasis(double scale) => new Transform(this) { BasisX = BasisX * scale, BasisY = BasisY * scale, BasisZ = BasisZ * scale };
        public Transform Multiply(Transform right) => new Transform
        {
            Origin = OfPoint(right.Origin), BasisX = OfVector(right.BasisX), BasisY = OfVector(right.BasisY), BasisZ = OfVector(right.BasisZ)
        };
        /// <summary>
        /// For a scaled basis the transpose is not the inverse here, unlike Revit's Inverse. After
        /// ScaleBasis(2), the result keeps basis vectors of length 2 instead of 0.5.
        /// </summary>
        public Transform Inverse
        {
            get
            {
                // Orthonormal bases only (rotation + translation).
                var t = new Transform
                {
                    BasisX = new XYZ(BasisX.X, BasisY.X, BasisZ.X),
                    BasisY = new XYZ(BasisX.Y, BasisY.Y, BasisZ.Y),
                    BasisZ = new XYZ(BasisX.Z, BasisY.Z, BasisZ.Z)
                };
                t.Origin = t.OfVector(Origin).Negate();
                return t;
            }
        }
    }

    public abstract class GeometryObject { }

    public class IntersectionResult
    {
        public XYZ XYZPoint { get; internal set; }
        public double Parameter { get; internal set; }
        public double Distance { get; internal set; }
        public UV UVPoint { get; internal set; }
    }

    public abstract class Curve : GeometryObject
    {
        public bool IsBound { get; protected set; } = true;
        public abstract XYZ GetEndPoint(int index);
        public abstract double Length { get; }
        public double ApproximateLength => Length;
        /// <summary>Point at a parameter; normalized 0..1 when asked so, else along the length.</summary>
        public abstract XYZ Evaluate(double parameter, bool normalized);
        public abstract IList<XYZ> Tessellate();

        /// <summary>The nearest point of the curve to the given point.</summary>
        public IntersectionResult Project(XYZ point)
        {
            // Search on a fine sampling of the curve, then refine between neighbours.
            const int n = 256;
            double best = double.MaxValue, bestT = 0;
            for (int i = 0; i <= n; i++)
            {
                double t = (double)i / n;
                double d = Evaluate(t, true).DistanceTo(point);
                if (d < best) { best = d; bestT = t; }
            }
            double lo = Math.Max(0, bestT - 1.0 / n), hi = Math.Min(1, bestT + 1.0 / n);
            for (int k = 0; k < 60; k++)
            {
                double m1 = lo + (hi - lo) / 3, m2 = hi - (hi - lo) / 3;
                if (Evaluate(m1, true).DistanceTo(point) < Evaluate(m2, true).DistanceTo(point)) hi = m2; else lo = m1;
            }
            double tt = (lo + hi) / 2;
            var p = Evaluate(tt, true);
            // Parameter here is the distance along the curve, so for an arc it is an arc length,
            // whereas Revit's raw parameter on an arc is an angle in radians. For an unbound line
            // the search stays between the origin and origin plus direction, instead of covering
            // the infinite line Revit projects onto.
            return new IntersectionResult { XYZPoint = p, Parameter = tt * Length, Distance = p.DistanceTo(point) };
        }
        public double Distance(XYZ point) => Project(point).Distance;
        /// <summary>
        /// This always gives a straight line through the two transformed end points, so an arc
        /// comes back as a line, whereas Revit returns the same kind of curve, transformed.
        /// </summary>
        public Curve CreateTransformed(Transform t) => Line.CreateBound(t.OfPoint(GetEndPoint(0)), t.OfPoint(GetEndPoint(1)));
    }

    public class Line : Curve
    {
        private readonly XYZ _a, _b;
        private Line(XYZ a, XYZ b) { _a = a; _b = b; }
        public static Line CreateBound(XYZ a, XYZ b)
        {
            if (a.DistanceTo(b) < 1e-6) throw new Autodesk.Revit.Exceptions.ArgumentsInconsistentException("Curve length is too small for Revit's tolerance.");
            return new Line(a, b);
        }
        public static Line CreateUnbound(XYZ origin, XYZ direction) => new Line(origin, origin + direction) { IsBound = false };
        public XYZ Origin => _a;
        public XYZ Direction => (_b - _a).Normalize();
        public override XYZ GetEndPoint(int index) => index == 0 ? _a : _b;
        public override double Length => _a.DistanceTo(_b);
        public override XYZ Evaluate(double parameter, bool normalized)
        {
            double t = normalized ? parameter : parameter / Length;
            return _a + (_b - _a) * t;
        }
        public override IList<XYZ> Tessellate() => new List<XYZ> { _a, _b };
    }

    public class Arc : Curve
    {
        private readonly XYZ _center, _x, _y;
        private readonly double _r, _start, _end;
        private Arc(XYZ center, double r, double start, double end, XYZ x, XYZ y)
        {
            _center = center; _r = r; _start = start; _end = end; _x = x; _y = y;
        }
        /// <summary>An arc through three points: start, end and one point on the arc.</summary>
        public static Arc Create(XYZ end0, XYZ end1, XYZ pointOnArc)
        {
            var a = end0; var b = pointOnArc; var c = end1;
            var ab = b - a; var ac = c - a;
            var n = ab.CrossProduct(ac);
            if (n.GetLength() < 1e-9) throw new Autodesk.Revit.Exceptions.ArgumentsInconsistentException("The points are collinear.");
            var center = a + (n.CrossProduct(ab) * ac.DotProduct(ac) + ac.CrossProduct(n) * ab.DotProduct(ab)) / (2 * n.DotProduct(n));
            double r = center.DistanceTo(a);
            var x = (a - center).Normalize();
            var y = n.Normalize().CrossProduct(x);
            double angle(XYZ p) { var v = p - center; var t = Math.Atan2(v.DotProduct(y), v.DotProduct(x)); return t < 0 ? t + 2 * Math.PI : t; }
            double tb = angle(b), tc = angle(c);
            if (tb > tc) { y = y.Negate(); tb = angle(b); tc = angle(c); }
            return new Arc(center, r, 0, tc, x, y);
        }
        /// <summary>
        /// The axes are only normalized here. Revit refuses axes that are not perpendicular, and
        /// this stub doesn't check that.
        /// </summary>
        public static Arc Create(XYZ center, double radius, double startAngle, double endAngle, XYZ xAxis, XYZ yAxis) =>
            new Arc(center, radius, startAngle, endAngle, xAxis.Normalize(), yAxis.Normalize());
        public XYZ Center => _center;
        public double Radius => _r;
        public XYZ XDirection => _x;
        public XYZ YDirection => _y;
        public XYZ Normal => _x.CrossProduct(_y);
        public override XYZ GetEndPoint(int index) => Evaluate(index == 0 ? 0 : 1, true);
        public override double Length => _r * (_end - _start);
        public override XYZ Evaluate(double parameter, bool normalized)
        {
            double t = normalized ? _start + parameter * (_end - _start) : _start + parameter / _r;
            return _center + _x * (_r * Math.Cos(t)) + _y * (_r * Math.Sin(t));
        }
        /// <summary>
        /// This gives a fixed 17 points, whereas Revit chooses the count from its tessellation
        /// tolerance.
        /// </summary>
        public override IList<XYZ> Tessellate() => Enumerable.Range(0, 17).Select(i => Evaluate(i / 16.0, true)).ToList();
    }

    public class BoundingBoxXYZ
    {
        public XYZ Min { get; set; } = XYZ.Zero;
        public XYZ Max { get; set; } = XYZ.Zero;
        public Transform Transform { get; set; } = Transform.Identity;
        public bool Enabled { get; set; } = true;
    }

    public abstract class Location { }

    public class LocationPoint : Location
    {
        public LocationPoint(XYZ point) { Point = point; }
        public XYZ Point { get; set; }
        public double Rotation { get; set; }
    }

    public class LocationCurve : Location
    {
        public LocationCurve(Curve curve) { Curve = curve; }
        public Curve Curve { get; set; }
    }

    public enum ElementReferenceType { REFERENCE_TYPE_NONE = 0, REFERENCE_TYPE_LINEAR = 1, REFERENCE_TYPE_SURFACE = 2 }

    public class Reference
    {
        /// <summary>A reference to an element, as a pick gives it; the global point is where it was picked.</summary>
        public Reference(Element element) : this(element, null) { }
        public Reference(Element element, XYZ globalPoint)
        {
            ElementId = element.Id;
            GlobalPoint = globalPoint;
        }
        public ElementId ElementId { get; }
        /// <summary>
        /// LinkedElementId and ElementReferenceType are fixed values in this stub. Revit gives the
        /// linked element for a pick inside a link, and a surface or linear type for a face or edge
        /// pick.
        /// </summary>
        public ElementId LinkedElementId => ElementId.InvalidElementId;
        public XYZ GlobalPoint { get; }
        public ElementReferenceType ElementReferenceType => ElementReferenceType.REFERENCE_TYPE_NONE;
    }

    public class Color
    {
        public Color(byte red, byte green, byte blue) { Red = red; Green = green; Blue = blue; }
        public byte Red { get; }
        public byte Green { get; }
        public byte Blue { get; }
        /// <summary>
        /// This is always true here, unlike Revit, whose Color.InvalidColorValue reports false.
        /// </summary>
        public bool IsValid => true;
    }

    public class ViewOrientation3D
    {
        public ViewOrientation3D(XYZ eye, XYZ up, XYZ forward) { EyePosition = eye; UpDirection = up; ForwardDirection = forward; }
        public XYZ EyePosition { get; }
        public XYZ UpDirection { get; }
        public XYZ ForwardDirection { get; }
    }

    public class View : Element
    {
        /// <summary>A view of the model (plan, section, 3-D ...), as the project holds it.</summary>
        public View(Document document, ViewType viewType, string name, Level genLevel = null) : base(document)
        {
            ViewType = viewType;
            base.Name = name;
            GenLevel = genLevel;
            Category = document.Settings.Categories.get_Item(BuiltInCategory.OST_Views);
        }
        public ViewType ViewType { get; }
        public bool IsTemplate { get; set; }
        public Level GenLevel { get; }
        public XYZ ViewDirection { get; set; } = XYZ.BasisZ.Negate();
        public XYZ UpDirection { get; set; } = XYZ.BasisY;
        public XYZ RightDirection { get; set; } = XYZ.BasisX;
        public XYZ Origin { get; set; } = XYZ.Zero;
        public int Scale { get; set; } = 100;
        public bool CanBePrinted => true;
        public BoundingBoxXYZ CropBox { get; set; }
        public bool CropBoxActive { get; set; }
        public ElementId ViewTemplateId { get; set; } = ElementId.InvalidElementId;
    }

    public class ViewPlan : View
    {
        public ViewPlan(Document document, ViewType viewType, string name, Level genLevel) : base(document, viewType, name, genLevel) { }
    }

    public class ViewSection : View
    {
        public ViewSection(Document document, string name) : base(document, ViewType.Section, name) { }
    }

    public class View3D : View
    {
        public View3D(Document document, string name) : base(document, ViewType.ThreeD, name) { }
        public bool IsPerspective { get; set; }
        /// <summary>
        /// The forward direction here is ViewDirection itself, whereas in Revit ViewDirection
        /// points toward the viewer and the forward direction is its opposite.
        /// </summary>
        public ViewOrientation3D GetOrientation() => new ViewOrientation3D(Origin, UpDirection, ViewDirection);
        public void SetSectionBox(BoundingBoxXYZ box) { SectionBox = box; IsSectionBoxActive = true; }
        public BoundingBoxXYZ GetSectionBox() => SectionBox;
        internal BoundingBoxXYZ SectionBox;
        public bool IsSectionBoxActive { get; set; }
    }

    public class ViewSheet : View
    {
        private readonly List<ElementId> _placed = new List<ElementId>();
        public ViewSheet(Document document, string number, string name) : base(document, ViewType.DrawingSheet, name) { SheetNumber = number; }
        public string SheetNumber { get; set; }
        public ISet<ElementId> GetAllPlacedViews() => new HashSet<ElementId>(_placed);
        /// <summary>Places a view on the sheet (in Revit through a viewport).</summary>
        public void PlaceView(View view) { Document.EnsureModifiable(); _placed.Add(view.Id); Document.Changing(() => _placed.Remove(view.Id)); }
    }
}
