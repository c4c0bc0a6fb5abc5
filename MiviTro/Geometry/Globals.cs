/*
 * Static toolkit for 2D and 3D geometry. It holds tolerance constants and settable tolerance
 * fields, comparison and angle-normalising helpers, and intersection and projection routines for
 * lines, circles, arcs, ellipses, triangles and planes. It also provides curve sampling with
 * segment-count estimates, bulge/arc conversion, and builders that turn loops or swept sections
 * into ClippingPolyFace meshes. Most methods read the public static tolerance fields at call time,
 * so assigning one changes results here and in every caller. Angles are radians measured
 * counterclockwise and normalised by FixAngle into [0, 2PI], a range that PointOnArc,
 * IncludedAngle and getArcBox depend on. IntersectionLL3D falls back on the shared
 * IntersectionViewMatrix, which lives in a private holder object exposed by
 * ThreadSafeStaticObject, and mesh face lists use 1-based vertex indices in groups closed by -1,
 * some of them negated.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using MiviTro.Generics;

namespace MiviTro.Geometry
{
	/// <summary>
	/// Summary description for Globals.
	/// </summary>
	public class Globals
	{
		/// <summary>
		/// Holder for the one piece of mutable shared state, so a single object both carries the
		/// matrix and serves as the lock target handed out by ThreadSafeStaticObject.
		/// </summary>
		private class StaticVariables
		{
			/// <summary>
			/// Starts as null; while it stays null, IntersectionLL3D returns 0 for line pairs that
			/// do not share a plane.
			/// </summary>
			public Matrix mIntersectionViewMatrix;
		}
		private static StaticVariables mStaticVariables = new StaticVariables();
		/// <summary>
		/// Returns the holder itself, not the matrix, and does no locking; locking around
		/// IntersectionViewMatrix is left to callers, who can lock on this object.
		/// </summary>
		public static System.Object ThreadSafeStaticObject
		{
			get { return mStaticVariables; }
		}
		public Globals()
		{
		}

		/// <summary>
		/// Stores and returns the reference as given, with no copy; IntersectionLL3D reads it
		/// through CopyFrom and does not alter it, but later changes a caller makes to the same
		/// object are seen.
		/// </summary>
		public static Matrix IntersectionViewMatrix
		{
			get { return mStaticVariables.mIntersectionViewMatrix; }
			set { mStaticVariables.mIntersectionViewMatrix = value; }
		}

		/// <summary>
		/// Enables circles to use 0 to 2*PI arcs instead of arccenter with 0 radius.
		/// </summary>
		public static bool mEnableFullCircleArc = false;
		/// <summary>
		/// A conversion constant for converting from inch to mm.
		/// </summary>
		public const double INCH_MM = 25.4;		// converter for inch to mm
		/// <summary>
		/// The smallest value you can use to compare 2 numbers with precision.
		/// </summary>
		public const double EPSILON = 5e-324;		// min value
		/// <summary>
		/// Half of PI; 90 degree angle in radians.
		/// </summary>
		public const double HALF_PI = 1.5707963267948;      // 1/2 Pi for convenience
		/// <summary>
		/// Value of PI; half circle angle in radians.
		/// </summary>
		public const double PI = 3.1415926535898;      // Pi for convenience
		/// <summary>
		/// 2*PI; full angle in radians.
		/// </summary>
		public const double VD_TWOPI = 6.2831853071796;
		/// <summary>Pi / 2 (the same as HALF_PI).</summary>
		public const double HalfPI = HALF_PI;
		/// <summary>
		/// These aliases reuse HALF_PI, VD_TWOPI, VD_ZERO8 and VD_PI_OVER_180; C# resolves constant
		/// initializers regardless of declaration order, so naming VD_ZERO8 and VD_PI_OVER_180
		/// before their declarations is valid. Unlike EPSILON, Epsilon equals 1e-8.
		/// </summary>
		public const double HalfPi = HALF_PI;
		/// <summary>2 Pi (the same as VD_TWOPI).</summary>
		public const double TwoPI = VD_TWOPI;
		/// <summary>2 Pi (the same as VD_TWOPI).</summary>
		public const double TwoPi = VD_TWOPI;
		/// <summary>The tolerance below which two lengths count as equal (VD_ZERO8).</summary>
		public const double Epsilon = VD_ZERO8;
		/// <summary>Degrees to radians: multiply an angle in degrees by it.</summary>
		public const double DegToRadFactor = VD_PI_OVER_180;
		/// <summary>
		/// 270 degree angle in radians.
		/// </summary>
		public const double VD_270PI = 4.7123889803844;
		/// <summary>
		/// One Degree Conversion in Radians.
		/// </summary>
		public const double VD_PI_OVER_180 = 0.017453292519943;

		/// <summary>
		/// Used by AreEqual to compare values with a precision of 0.01
		/// </summary>
		public const double VD_ZERO2 = 0.01;
		/// <summary>
		/// Used by AreEqual to compare values with a precision of 0.001
		/// </summary>
		public const double VD_ZERO3 = 0.001;
		/// <summary>
		/// Used by AreEqual to compare values with a precision of 0.0001
		/// </summary>
		public const double VD_ZERO4 = 0.0001;
		/// <summary>
		/// Used by AreEqual to compare values with a precision of 0.00001
		/// </summary>
		public const double VD_ZERO5 = 0.00001;
		/// <summary>
		/// Used by AreEqual to compare values with a precision of 0.000001
		/// </summary>
		public const double VD_ZERO6 = 0.000001;
		/// <summary>
		/// Used by AreEqual to compare values with a precision of 0.0000001
		/// </summary>
		public const double VD_ZERO7 = 0.0000001;
		/// <summary>
		/// Used by AreEqual to compare values with a precision of 0.00000001
		/// </summary>
		public const double VD_ZERO8 = 0.00000001;
		/// <summary>
		/// Used by AreEqual to compare values with a precision of 0.0000000001
		/// </summary>
		public const double VD_ZERO10 = 0.0000000001;

		/// <summary>
		/// Offset Point Default Equality
		/// </summary>
		public const double DefaultOffsetEquality = 0.0001;
		/// <summary>
		/// Fillet Point Default Equality
		/// </summary>
		public const double DefaultFilletEquality = 0.0001;
		/// <summary>
		/// OSnap Point Default Equality
		/// </summary>
		public const double DefaultOsnapPointEquality = 1E-8;

		public static double OsnapVisibiltyPrecision = 0.001;

		/// <summary>
		/// This field its is no longer in use. The depth range is automatically calculated
		/// </summary>
		[Obsolete("This property is no longer in use. The Depth range equality is automatically calculated.", false)]
		public static uint DefaultDepthRangeEquality = 4095;

		/// <summary>
		/// Specifies insivbility of devices.
		/// </summary>
		public static double DefaultPixelEquality = 1E-10;
		/// <summary>
		/// Specifies insivbility of mathematical operations.
		/// </summary>
		public static double DefaultScaleEquality = 1E-10;					// dont change it
		/// <summary>
		/// From here on the tolerances are static fields, not constants, so they are read at each
		/// call and an assignment applies process-wide.
		/// </summary>
		public static double Default2DMatrixEquality = VD_ZERO5;			// dont change it
		public static double DefaultTextSizeEquality = 1E-10;				// dont change it
		public static double DgnComplexStringEquality = 0.015;				// dont change it
		public static double MaximunPixelSize = 1000000000;					// dont change it
		public static double Default3DMatrixEquality = 1E-10;				// dont change it


		/// <summary>
		/// Read by IntersectionLL3D: the fourth point must lie within this distance of the first
		/// three points' plane, measured in that plane's frame, or the view-matrix fallback is
		/// used.
		/// </summary>
		public static double DefaultPointOnPlaneEquality = VD_ZERO4;	// dont change it
		/// <summary>
		/// Sorts triangle vertices as on the plane in Intersection3DTrianglePlane and is also the
		/// tolerance of its edge-crossing test.
		/// </summary>
		public static double DefaultTriangleToPlaneEquality = VD_ZERO8;	// dont change it
		/// <summary>
		/// Default of Intersection3DSegmentPlane, applied both to the parallel test on the dot
		/// product and to snapping the line parameter to 0 or 1.
		/// </summary>
		public static double DefaultLineToPlaneEquality = VD_ZERO6;		// dont change it

		public static double DefaultAreaEquality = 1E-4;				// dont change it


		/// <summary>
		/// Used by FixAngle(double), AreEqualAngle and the angle checks in PointOnArc,
		/// PointOnEllipticArc and getArcNumSegments; at 0, AreEqualAngle(double, double) falls back
		/// to exact double.Equals.
		/// </summary>
		public static double DefaultAngularEquality = VD_ZERO6;			// dont change it
		public static double DefaultMouseMoveEquality = VD_ZERO8;
		/// <summary>
		/// Default of AreEqual(double, double), AreEqualLength, PointOnLine, PointOnLine3d and the
		/// plane slide in getPlaneZatXY; at 0, AreEqualLength switches to exact double.Equals.
		/// </summary>
		public static double DefaultLinearEquality = VD_ZERO8;			// dont change it
		/// <summary>
		/// AreEqualPoint compares per axis with it and falls back to gPoint.Equals at 0;
		/// getLineZatXY uses it to decide whether a line has x or y extent.
		/// </summary>
		public static double DefaultPointEquality = VD_ZERO8;			// dont change it
		public static double DefaultSelfIntersectEquality = VD_ZERO2;	// dont change it
		/// <summary>
		/// IntersectionLE2D snaps a discriminant this close to 0 to exactly 0, and PointInTriangle
		/// rejects a triangle whose barycentric denominator is this small.
		/// </summary>
		public static double DefaultVectorEquality = VD_ZERO6;			// dont change it
		public static double DefaultTextAPIEquality = 0.005;
		/// <summary>
		/// Equality Used for Bulge. It can be checked for 0 - Bulge
		/// </summary>
		public static double DefaultBulgeEquality = VD_ZERO6;				// dont change it
		/// <summary>
		/// Z Equality used for property comparison for global points.
		/// </summary>
		public static double DefaultCompareZEquality = VD_ZERO6;				// dont change it
		/// <summary>
		/// Used when picking with a marquee selection
		/// </summary>
		public static double DefaultSelectingEquality = 0;
		/// <summary>
		/// The parallel threshold of the public IntersectionLL2D, compared with the raw
		/// determinant, and the distance within which IntersectionLL3D treats an endpoint of one
		/// line as lying on the other.
		/// </summary>
		public static double DefaultIntersectEquality = VD_ZERO6;
		/// <summary>
		/// Used when Selecting Entities
		/// </summary>
		public static double DefaultBreakEquality = 0.0001;


		/// <summary>
		/// It specifies the size of the Clipping polygon vertices.
		/// Using VD poly clipping there is a unavoidable loss of vertices precision, so
		/// an int is used for each point. tha 4 or 7 is used, to specify how many decimal
		/// digits will be used as presenting vertex information. 
		/// The default value is 7 which means tha 10000000 will be
		/// multiplied by the lower left point, and upper right point of the overall ,
		/// polygons, then they will be processed by the clipping algorithm.
		/// The 4, is used to allow higher limits of calculation. Always match your settings
		/// to your measurements. 
		/// Increasing this value, greater than 7 will cause that any point, outside 
		/// the range of ((-LONG_MAX/10000000) -> (LONG_MAX/10000000)) will give
		/// a faulty result
		/// Decreasing it will cause higher precision over nearer points.
		/// </summary>
		public static int PolygonClipperPrecision = 7;

		/// <summary>
		/// Starts at the same 16 as the minArcRes floor, so the floor holds before the setter is
		/// used.
		/// </summary>
		private static int mDefaultMinArcResolution = 16;
		/// <summary>
		/// The setter clamps: assigning 8 stores 16, assigning 32 stores 32. getArcNumSegments
		/// returns at least this value and getEllipseNumSegments at least four times it, 64 by
		/// default.
		/// </summary>
		public static int DefaultMinArcResolution
		{
			get
			{
				return mDefaultMinArcResolution;
			}
			set
			{
				mDefaultMinArcResolution = Math.Max(minArcRes, value);
			}
		}
		/// <summary>
		/// Lowest value DefaultMinArcResolution accepts.
		/// </summary>
		private const int minArcRes = 16;

		/// <summary>
		/// Upper bound that getQSPLineSegments applies to its count; internal, so it can be changed
		/// from this assembly.
		/// </summary>
		internal static int DefaultMaxSplineSegmentResolution = 100;

		/// <summary>
		/// Custom overload specified to MiviTro for Calculations optimization.
		/// </summary>
		public static gPoint ArcNearestTo(gPoint cen, double radius, double startangle, double endangle, gPoint pickPoi)
		{
			// The pick is first projected radially onto the full circle: p lies at the radius on
			// the ray from the centre through the pick.
			double a = Globals.GetAngle(cen, pickPoi);

			gPoint p = gPoint.Polar(cen, a, radius);
			// FixAngle(end - start) is the arc's counterclockwise sweep and FixAngle(end - a) is
			// how far a lies before the end; when the latter is larger, a is off the arc and the
			// endpoint nearer p wins. Example: start 0, end PI/2, pick at PI: the sweep is PI/2
			// and end - a wraps to 3PI/2. p is then 2r from the start point and r·√2 from the end
			// point, so the end point is returned.
			if (Globals.FixAngle(endangle - startangle) < Globals.FixAngle(endangle - a))
			{
				gPoint p1 = gPoint.Polar(cen, startangle, radius);
				gPoint p2 = gPoint.Polar(cen, endangle, radius);
				if (p.Distance2D(p1) < p.Distance2D(p2))
					return p1;
				return p2;
			}
			else
				return p;
		}

		/// <summary>
		/// Custom overload specified to MiviTro for Calculations optimization.
		/// </summary>
		public static gPoint LineNearestTo(gPoint sp, gPoint ep, gPoint pickPoi, bool bInside)
		{
			// Both the planar projection and the point correction are off in this form.
			return Globals.LineNearestTo(sp, ep, pickPoi, bInside, false, false);
		}

		/// <summary>
		/// Custom overload specified to MiviTro for Calculations optimization.
		/// </summary>
		public static gPoint LineNearestTo(gPoint sp, gPoint ep, gPoint pickPoi, bool bInside, bool use2dMethod)
		{
			// Point correction is off in this form.
			return Globals.LineNearestTo(sp, ep, pickPoi, bInside, use2dMethod, false);
		}

		/// <summary>
		/// Returns the point of segment sp-ep nearest the pick, or of its infinite line when
		/// bInside is false; the result is a new point, not one of the inputs.
		/// </summary>
		public static gPoint LineNearestTo(gPoint sp, gPoint ep, gPoint pickPoi, bool bInside, bool use2dMethod, bool correctPoint)
		{
			gPoint p1 = new gPoint();
			gPoint p2 = new gPoint();
			gPoint p = new gPoint();

			// A pick already on the segment within DefaultLinearEquality comes back as a copy of
			// itself, skipping the projection.
			if (Globals.PointOnLine3d(sp, ep, pickPoi) == true)
				return new gPoint(pickPoi);

			// Copies are taken so that zeroing z below does not touch the caller's points.
			p1.CopyFrom(sp);
			p2.CopyFrom(ep);
			p.CopyFrom(pickPoi);

			if (use2dMethod)
			{
				p.z = p2.z = p1.z = 0;
			}

			// Foot of the perpendicular from the pick onto the infinite line through p1 and p2;
			// with use2dMethod all three have z 0 here, so the projection is planar.
			gPoint point = GetPerpedicularPointOnLine(p, p1, p2, false);

			// The planar foot has z 0; getLineZatXY gives it the z interpolated along the original
			// 3D segment from its x, or from its y when the segment has no x extent.
			if (use2dMethod)
				Globals.getLineZatXY(sp, ep, point);

			// The foot is strictly inside the segment when its distance to both ends is below the
			// segment length d; a foot past one end is farther than d from the other.
			double d1 = point.Distance3D(ep);
			double d2 = point.Distance3D(sp);
			double d = sp.Distance3D(ep);
			// With bInside false the foot on the infinite line is returned even when it lies past
			// an end.
			if (!bInside || ((d1 < d) && (d2 < d)))
			{
				// Re-places the result on the line through sp and ep at the fraction d2/d from sp,
				// keeping its 3D distance from sp.
				if (correctPoint)
				{
					double fact = d2 / d;
					point.x = sp.x + (ep.x - sp.x) * fact;
					point.y = sp.y + (ep.y - sp.y) * fact;
					point.z = sp.z + (ep.z - sp.z) * fact;
				}
				return point;
			}

			// With bInside set and the foot outside, the nearer endpoint is returned as a copy.
			// Example: sp (0,0), ep (10,0), pick (12,3): foot (12,0), d1 2 and d2 12, so a copy of
			// ep.
			if (d1 < d2)
				return new gPoint(ep);
			else
				return new gPoint(sp);
		}

		/// <summary>
		/// Builds a matrix from the normal of the plane through the three points and hands the work
		/// to the matrix overload; when CalculateNormal3P reports failure it returns null and
		/// leaves ret untouched.
		/// </summary>
		public static gPoint getPlaneZatXY(gPoint p1, gPoint p2, gPoint p3, gPoint ret)
		{
			Vector v;
			if (!Vector.CalculateNormal3P(p1, p2, p3, out v))
				return null;

			Matrix mat = new Matrix();
			mat.ApplyECS2WCS(v);
			return getPlaneZatXY(mat, ret);
		}

		/// <summary>
		/// Takes the unit point at the given angle, moves it onto the plane with getPlaneZatXY,
		/// maps it into the plane's frame with the inverse and measures its angle there; the result
		/// is that XY direction's angle in the plane's frame, in [0, 2PI].
		/// </summary>
		public static double getPlaneAngle(Matrix mat, double angle)
		{
			gPoint p = gPoint.Polar(new gPoint(), angle, 1.0);

			p = getPlaneZatXY(mat, p);

			p = mat.GetInvertion().Transform(p);

			return Globals.FixAngle(Globals.GetAngle(new gPoint(), p));
		}

		public static gPoint getPlaneZatXY(Matrix mat, gPoint ret)
		{
			// Maps ret through the inverse, slides it along the inverse's Zdir vector until its z
			// is 0, and maps it back with mat. When Zdir's z is within DefaultLinearEquality of 0
			// no slide is made and ret is just mapped out and back.
			Matrix matinv = mat.GetInvertion();

			gPoint q = matinv.Transform(ret);

			double z = 0;

			Vector v = matinv.Zdir;
			if (!Globals.AreEqual(v.z, 0, Globals.DefaultLinearEquality))
			{
				// t is the multiple of v that cancels q.z; x and y move by the same multiple so
				// the point stays on the line through q along v.
				double t = (z - q.z) / v.z;
				q.x = t * v.x + q.x;
				q.y = t * v.y + q.y;
				q.z = z;
			}

			return mat.Transform(q);
		}

		public static void getLineZatXY(gPoint p1, gPoint p2, gPoint ret)
		{
			// Writes z into ret in place, interpolated along p1-p2 with x as the parameter when
			// the line has x extent, else y, else p1.z. Example: p1 (0,0,0), p2 (10,5,20), ret.x
			// 2.5 gives z = 2.5·20/10 = 5.
			if (!Globals.AreEqual(p2.x - p1.x, 0, Globals.DefaultPointEquality))
				ret.z = ((ret.x - p1.x) * (p2.z - p1.z) / (p2.x - p1.x) + p1.z);
			else if (!Globals.AreEqual(p2.y - p1.y, 0, Globals.DefaultPointEquality))
				ret.z = (ret.y - p1.y) * (p2.z - p1.z) / (p2.y - p1.y) + p1.z;
			else
				ret.z = p1.z;

		}

		/// <summary>
		/// Intersects the infinite line through Line1 and Line2 with an ellipse centred at the
		/// origin, semi-axes along x (MajorAxis) and y (MinorAxis). Returns the point count; retpt1
		/// and retpt2 are written only up to that count, so unused outputs keep old values.
		/// </summary>
		public static int IntersectionLE2D(gPoint Line1, gPoint Line2,
			double MajorAxis, double MinorAxis, gPoint retpt1, gPoint retpt2)
		{

			double a, b, x1, y1, c, m, n, t, ss;

			x1 = Line1.x;
			y1 = Line1.y;
			a = MajorAxis;
			b = MinorAxis;

			// The line's direction, normalised so horizontal and vertical lines can be recognised
			// against 0, PI, HALF_PI and VD_270PI within 1e-4.
			c = Globals.GetAngle(Line1, Line2);
			c = Globals.FixAngle(c);

			// Horizontal: y stays at y1 and x = ±(a/b)·√(b² - y1²). Example: a 4, b 2, y1 1 gives
			// x = ±3.464.
			if (Globals.AreEqual(c, 0, VD_ZERO4) ||
				Globals.AreEqual(c, PI, VD_ZERO4))
			{
				// A horizontal line beyond ±b misses; one at |y1| = b touches at x 0.
				if (Math.Abs(y1) > b) return 0; // Not Intersect
				if (Globals.AreEqual(Math.Abs(y1), b, VD_ZERO4))
				{
					retpt1.x = 0;
					retpt1.y = y1;
					return 1;
				}
				else
				{
					retpt1.x = Math.Sqrt(Math.Abs(b * b - y1 * y1)) * a / b;
					retpt1.y = y1;
					retpt2.x = -Math.Sqrt(Math.Abs(b * b - y1 * y1)) * a / b;
					retpt2.y = y1;
					return 2;
				}
			}

			// Vertical line x = x1, solved the same way for y; the slope form is not used here
			// because tan would be unbounded.
			if (Globals.AreEqual(c, HALF_PI, VD_ZERO4) ||
				Globals.AreEqual(c, VD_270PI, VD_ZERO4))
			{
				if (Math.Abs(x1) > a) return 0; // Not Intersect
				if (Globals.AreEqual(Math.Abs(x1), a, VD_ZERO4))
				{
					retpt1.x = x1;
					retpt1.y = 0;
					return 1;
				}
				else
				{
					retpt1.x = x1;
					retpt1.y = Math.Sqrt(Math.Abs(a * a - x1 * x1)) * b / a;
					retpt2.x = x1;
					retpt2.y = -Math.Sqrt(Math.Abs(a * a - x1 * x1)) * b / a;
					return 2;
				}
			}

			// Calculate Ellipsis Line Intersection
			m = Math.Tan(c);
			// n is the intercept of y = m·x + n, taken through Line1.
			n = y1 - m * x1;
			// Substituting y = m·x + n into x²/a² + y²/b² = 1 gives (b² + a²m²)x² + 2a²mn·x +
			// a²(n² - b²) = 0, whose discriminant reduces to t = 4a²b²(b² + a²m² - n²).
			t = (4.0 * Math.Pow(a, 2) * Math.Pow(b, 2))
				* (Math.Pow(b, 2) + Math.Pow(a, 2) * Math.Pow(m, 2) - Math.Pow(n, 2));

			// A near-zero discriminant becomes exactly 0 so a tangent line yields a point rather
			// than failing the sign test.
			if (Globals.AreEqual(t, 0, DefaultVectorEquality))
				t = 0;

			if (t < 0)
				return 0;
			// Roots x = (ss ± s)/rt with ss = -a²mn, s = a·b·√(b² + a²m² - n²), half the root of
			// t, and rt = b² + a²m²; y follows from the line.
			ss = (-1.0 * Math.Pow(a, 2) * n * m);
			double s = a * b * Math.Sqrt(Math.Abs(Math.Pow(b, 2) + Math.Pow(a, 2) * Math.Pow(m, 2) - Math.Pow(n, 2)));
			double rt = Math.Pow(b, 2) + Math.Pow(a, 2) * Math.Pow(m, 2);
			retpt1.x = (ss + s) / rt;
			retpt1.y = m * retpt1.x + n;

			// For a tangent only retpt1 is set.
			if (Globals.AreEqual(t, 0, DefaultLinearEquality))
				return 1;

			retpt2.x = (ss - s) / rt;
			retpt2.y = m * retpt2.x + n;

			return 2; // Two Intersection
		}

		public static int IntersectionEE2D(gPoint Center1, double Major1, double Minor1, double rotation1,
			gPoint Center2, double Major2, double Minor2, double rotation2, ref gPoints intpts)
		{
			// Replaces the caller's intpts reference with the collection EllipsisGeom returns; the
			// return value is its Count.
			intpts = EllipsisGeom.getIntersectionPointsEE(Center1, Major1, Minor1, rotation1,
				Center2, Major2, Minor2, rotation2);
			return intpts.Count;
		}

		public static int IntersectionCE2D(gPoint CCenter, double CRadius,
			gPoint ECenter, double EMajor, double EMinor, double Erotation, ref gPoints intpts)
		{
			// The circle is passed as an ellipse with both axes equal to its radius and rotation
			// 0.
			intpts = EllipsisGeom.getIntersectionPointsEE(CCenter, CRadius, CRadius, 0, ECenter, EMajor, EMinor, Erotation);
			return intpts.Count;
		}

		public static bool PointOnEllipse(double MajorAxis, double MinorAxis, gPoint pt)
		{
			// Tests the origin-centred, axis-aligned equation x²/a² + y²/b² against 1 within 1e-6.
			// Example: a 2, b 1, point (2,0) gives 1.
			return Globals.AreEqual(Math.Pow(pt.x, 2) / Math.Pow(MajorAxis, 2) +
				Math.Pow(pt.y, 2) / Math.Pow(MinorAxis, 2), 1, Globals.VD_ZERO6);
		}

		/// <summary>
		/// Returns true when the point lays between start end angles
		/// </summary>
		public static bool PointOnEllipticArc(double MajorAxis, double MinorAxis, double sa, double ea, gPoint pt)
		{
			// temp1 is the origin, the vertex for the included-angle test; temp2 and temp3 are the
			// ellipse points on the rays at sa and ea, so sa and ea are polar angles from the
			// centre.
			gPoint temp1 = new gPoint();
			gPoint temp2 = Globals.getEllipsePointOnAngle(sa, MajorAxis, MinorAxis);
			gPoint temp3 = Globals.getEllipsePointOnAngle(ea, MajorAxis, MinorAxis);
			if (Globals.PointOnEllipse(MajorAxis, MinorAxis, pt))
			{
				// Returns true without the angle test when sa equals ea, when they span 0 to 2PI,
				// or when pt coincides with either end point; otherwise pt is on the arc when its
				// counterclockwise angle from the start point does not exceed the end point's.
				if (!Globals.AreEqual(sa, ea, Globals.DefaultAngularEquality))
					if (!(Globals.AreEqual(sa, 0, Globals.DefaultAngularEquality) &&
						Globals.AreEqual(ea, Globals.VD_TWOPI, Globals.DefaultAngularEquality)))
						if (!temp2.AreEqual(pt, DefaultPointEquality) && !temp3.AreEqual(pt, DefaultPointEquality))
							return IncludedAngle(temp2, temp1, temp3) >= IncludedAngle(temp2, temp1, pt);
				return true;
			}
			else
				return false;

		}

		/// <summary>
		/// Tests every segment of pts1 against every segment of pts2, O(n·m), keeping hits that lie
		/// on both. rpt is scratch, so a copy is added per hit; a crossing at a shared vertex is
		/// found by both adjoining segments and appears twice. Lists with fewer than two points
		/// give an empty result.
		/// </summary>
		public static gPoints IntersOnBoth2D(gPoints pts1, gPoints pts2)
		{
			gPoints ret = new gPoints();
			gPoint rpt = new gPoint();
			int i, j;
			int intsc;
			for (i = 0; i < pts1.Count - 1; i++)
			{
				for (j = 0; j < pts2.Count - 1; j++)
				{
					intsc = IntersectionLL2D(pts1[i], pts1[i + 1], pts2[j], pts2[j + 1], rpt);

					if (intsc != 0)
						if (Globals.PointOnLine(pts1[i], pts1[i + 1], rpt))
							if (Globals.PointOnLine(pts2[j], pts2[j + 1], rpt))
								ret.Add(new gPoint(rpt));
				}
			}
			return ret;
		}

		public static bool IntersOnBoth3D(gPoint pt1, gPoint pt2, gPoint pt3, gPoint pt4, gPoint intersection)
		{
			// When null is passed a local point is used, so the caller gets the bool but cannot
			// read the point.
			if (intersection == null)
				intersection = new gPoint();
			// IntersectionLL3D works on infinite lines; the two PointOnLine3d checks then confine
			// the hit to both segments, ends included.
			int intsc = IntersectionLL3D(pt1, pt2, pt3, pt4, intersection);
			if (intsc == 0)
				return false;

			if (!PointOnLine3d(pt1, pt2, intersection))
				return false;

			if (!PointOnLine3d(pt3, pt4, intersection))
				return false;

			return true;
		}

		/// <summary>
		/// Returns true when the 2 segments Cross each other
		/// </summary>
		public static bool	IntersOnBoth2D(gPoint pt1, gPoint pt2, gPoint pt3, gPoint pt4, gPoint intersection)
		{
			// Same null handling as the 3D version.
			if (intersection == null)
				intersection = new gPoint();

			// IntersectionLL2D works on infinite lines; PointOnLine then confines the hit to both
			// segments with DefaultLinearEquality, ends included.
			int intsc = IntersectionLL2D(pt1, pt2, pt3, pt4, intersection);
			if (intsc == 0)
				return false;

			if (!PointOnLine(pt1, pt2, intersection))
				return false;

			if (!PointOnLine(pt3, pt4, intersection))
				return false;

			return true;
		}

		/// <summary>
		/// Returns 1 with retpt on both infinite lines, else 0; segment bounds are not checked.
		/// First, an endpoint lying on the other line is returned as the hit; distPointFromLine
		/// measures to the infinite line, so p3 anywhere on line p1-p2 qualifies. Points are tried
		/// in the order p3, p4, p1, p2 and the first match wins.
		/// </summary>
		public static int IntersectionLL3D(gPoint p1, gPoint p2, gPoint p3, gPoint p4, gPoint retpt)
		{
			// Check For Shared Points
			if (Globals.AreEqual(Globals.distPointFromLine(p3, p1, p2), 0, Globals.DefaultIntersectEquality) ||
				Globals.PointOnLine3d(p1, p2, p3))
			{
				retpt.CopyFrom(p3);
				return 1;
			}
			if (Globals.AreEqual(Globals.distPointFromLine(p4, p1, p2), 0, Globals.DefaultIntersectEquality) ||
				Globals.PointOnLine3d(p1, p2, p4))
			{
				retpt.CopyFrom(p4);
				return 1;
			}
			if (Globals.AreEqual(Globals.distPointFromLine(p1, p3, p4), 0, Globals.DefaultIntersectEquality) ||
				Globals.PointOnLine3d(p3, p4, p1))
			{
				retpt.CopyFrom(p1);
				return 1;
			}
			if (Globals.AreEqual(Globals.distPointFromLine(p2, p3, p4), 0, Globals.DefaultIntersectEquality) ||
				Globals.PointOnLine3d(p3, p4, p2))
			{
				retpt.CopyFrom(p2);
				return 1;
			}

			// Normal of the plane through p1, p2 and p3; when it cannot be computed there is no
			// frame to work in and 0 is returned.
			Vector v;
			if (!Vector.CalculateNormal3P(p1, p2, p3, out v))
				return 0;

			// Maps the four points into that plane's frame, where p1, p2 and p3 share a z.
			Matrix ecstowcs = new Matrix();
			ecstowcs.ApplyWCS2ECS(v);

			gPoint _p1 = ecstowcs.Transform(p1);
			gPoint _p2 = ecstowcs.Transform(p2);
			gPoint _p3 = ecstowcs.Transform(p3);
			gPoint _p4 = ecstowcs.Transform(p4);

			// p4 off that plane means the lines are skew; they are then projected through
			// IntersectionViewMatrix instead, and without one the method returns 0.
			if (!Globals.AreEqual(_p4.z, _p1.z, Globals.DefaultPointOnPlaneEquality))
			{
				// the checking point should be in ucs
				if (Globals.IntersectionViewMatrix == null)
					return 0;

				ecstowcs.CopyFrom(Globals.IntersectionViewMatrix);
				_p1 = ecstowcs.Transform(p1);
				_p2 = ecstowcs.Transform(p2);
				_p3 = ecstowcs.Transform(p3);
				_p4 = ecstowcs.Transform(p4);
			}

			// IntersectionLL2D gives retpt the z of _p1, which getLineZatXY then replaces with the
			// z along the first projected line at that XY.
			if (Globals.IntersectionLL2D(_p1, _p2, _p3, _p4, retpt) == 0)
				return 0;

			Globals.getLineZatXY(_p1, _p2, retpt);

			// Maps the result back with the inverse of whichever matrix was used.
			retpt.CopyFrom(ecstowcs.GetInvertion().Transform(retpt));

			return 1;
		}
		/// <summary>
		/// Intersects the infinite lines p1-p2 and p3-p4 in XY; returns 0 when parallel, else 1
		/// with retpt at the crossing and its z copied from p1.
		/// </summary>
		internal static int IntersectionLL2D(gPoint p1, gPoint p2, gPoint p3, gPoint p4, double equality, gPoint retpt)
		{
			double D, na, nb, xa, xb, xc, xd, ya, yb, yc, yd, ma, mb, x, y;
			int intsc = 0;

			xa = p1.x;
			xb = p2.x;
			xc = p3.x;
			xd = p4.x;

			ya = p1.y;
			yb = p2.y;
			yc = p3.y;
			yd = p4.y;

			// Coordinates are shifted by the mean of the four points before the products are
			// formed, keeping magnitudes small for drawings far from the origin; the mean is added
			// back to the result.
			double avgX = (xa + xb + xc + xd) / 4;
			double avgY = (ya + yb + yc + yd) / 4;

			xa = xa - avgX;
			xb = xb - avgX;
			xc = xc - avgX;
			xd = xd - avgX;

			ya = ya - avgY;
			yb = yb - avgY;
			yc = yc - avgY;
			yd = yd - avgY;

			ma = yd - yc;
			mb = xa - xb;
			na = yb - ya;

			// D is the negated cross product of the two direction vectors, |p2 - p1|·|p4 - p3|·sin
			// θ, so the absolute tolerance is compared with a value that grows with the lengths.
			// Example: two unit segments 1e-7 rad apart give |D| ≈ 1e-7, below 1e-6, and count as
			// parallel.
			D = (ma * (xa - xb) - na * (xc - xd));
			if (Globals.AreEqual(D, 0, equality))
				return intsc; // Parallel

			// Cramer's rule. Example: p1 (0,0), p2 (2,2), p3 (0,2), p4 (2,0): the mean (1,1)
			// shifts them to (-1,-1), (1,1), (-1,1), (1,-1); D is 8, nb and h2 are 0, so Dx = Dy =
			// 0 and the result is (1,1).
			nb = xd * yc - xc * yd;
			double h2 = xb * ya - xa * yb;
			double Dx = (xc - xd) * h2 - nb * mb;
			double Dy = na * nb - ma * h2;

			x = (Dx / D) + avgX;
			y = (Dy / D) + avgY;

			retpt.x = x;
			retpt.y = y;
			retpt.z = p1.z;
			return 1;
		}

		/// <summary>
		/// Checks if 2 line segments intersect with each other and returns the interceted point.
		/// </summary>
		/// <param name="p1">Point on Line 1</param>
		/// <param name="p2">Point on Line 1</param>
		/// <param name="p3">Point on Line 2</param>
		/// <param name="p4">Point on Line 2</param>
		/// <param name="retpt">The Intersected Point</param>
		public static int IntersectionLL2D(gPoint p1, gPoint p2, gPoint p3, gPoint p4, gPoint retpt)
		{
			// DefaultIntersectEquality is the parallel tolerance.
			return IntersectionLL2D(p1, p2, p3, p4, Globals.DefaultIntersectEquality, retpt);
		}

		/// <summary>
		/// Checks 2 circles and Returns 0 when there is no intersection, 1 when there is 1 Intersection
		/// 2 for 2 intersections
		/// </summary>
		public static int IntersectionCC2D(gPoint o1, double r1, gPoint o2, double r2, gPoint int1, gPoint int2)
		{
			int interx = 0;
			double dist, chordangle;
			double A, aa;
			gPoint p3;

			double equality = Globals.DefaultLinearEquality;
			dist = gPoint.Distance2D(o1, o2);
			chordangle = Globals.GetAngle(o1, o2);

			// Centres farther apart than r1 + r2, with tolerance, cannot meet; concentric centres
			// also return 0, identical circles included.
			if ((dist > r1 + r2 + equality) || Globals.AreEqual(dist, 0, equality))
			{
				return 0;
			}
			else if ((dist < r1 + r2) || Globals.AreEqual(dist, r1 + r2, equality))
			{
				// Find Areas
				aa = ((r1 + r2 + dist) / 2);

				// aa is the semi-perimeter of the triangle with sides r1, r2 and the centre
				// distance; a negative aa - r1 or aa - r2 breaks the triangle inequality, meaning
				// one circle lies inside the other.
				if (((aa - r1) < 0) || ((aa - r2) < 0))
					return 0;
				// aa - r2 at 0 means r1 + dist = r2: the first circle touches the second from
				// inside, on the side facing away from o2, so A is PI.
				if (Globals.AreEqual(aa - r2, 0, equality))
				{
					A = PI;
					interx = 1;
				}
				else if (Globals.AreEqual(aa - r1, 0, equality) || Globals.AreEqual(dist, r1 + r2, equality))
				{
					// aa - r1 at 0 (r2 + dist = r1) or dist at r1 + r2 is a tangency toward o2, so
					// A is 0.
					A = 0;
					interx = 1;
				}
				else
				{
					// Half-angle formula for the triangle's angle at o1: tan(A/2) = √((s - dist)(s
					// - r1)/(s(s - r2))). Example: r1 = r2 = 5, dist 6: aa 8, ratio 2·3/(3·8) =
					// 0.25, A = 2·atan(0.5) = 0.9273; the points lie 3 along and 4 across the
					// centre line from o1.
					interx = 2;
					//A-(aa,r1,r2)=2*atn(SQRT((aa-f)*(aa-r1)/((aa-r2)*aa)))
					A = Math.Atan(Math.Sqrt(Math.Abs((aa - dist) * (aa - r1) / ((aa - r2) * aa)))) * 2;
				}
				// Both outputs are written even for one intersection: int1 at chordangle + A, int2
				// at chordangle - A, equal when A is 0 or PI.
				p3 = gPoint.Polar(o1, chordangle + A, r1);

				int1.CopyFrom(p3);

				p3 = gPoint.Polar(o1, chordangle - A, r1);

				int2.CopyFrom(p3);
			}
			else
				return 0;
			return interx;
		}

		/// <summary>
		/// Checks if a line is intersecting a circle.
		/// Returns 0 when there is no intersection, 1 for 1 intersections, 2 for 2 intersections.
		/// </summary>
		public static int IntersectionLC2D(gPoint p1, gPoint p2, gPoint cen, double rad, gPoint int1, gPoint int2)
		{
			// A zero-length line on the circle counts as one hit at p1.
			if (p1.AreEqual(p2, Globals.DefaultPointEquality))
				if (Globals.AreEqual(p1.Distance2D(cen), rad, Globals.DefaultPointEquality))
				{
					int1.CopyFrom(p1);
					return 1;
				}

			// p3 is one unit from the centre on the perpendicular to the line, so intersecting
			// centre-p3 with the line leaves the foot of the perpendicular from the centre in
			// int1.
			gPoint p3 = gPoint.Polar(cen, Globals.HALF_PI + Globals.GetAngle(p1, p2), 1.0);

			if (Globals.IntersectionLL2D(cen, p3, p1, p2, int1) == 0)
				return 0;

			// For exactly vertical or horizontal lines the foot takes the line's own coordinate,
			// removing round-off.
			if (p1.x == p2.x)
				int1.x = p1.x;

			if (p1.y == p2.y)
				int1.y = p1.y;

			// Foot distance equal to the radius, within DefaultLinearEquality, is a tangent at
			// int1; larger is no hit.
			double dist = int1.Distance2D(cen);

			if (Globals.AreEqualLength(dist, rad))
				return 1;

			if (dist > rad)
				return 0;

			// Half chord by Pythagoras; int2 goes from the foot toward p1 and int1 toward p2.
			// Example: centre origin, radius 5, line (-10,3)-(10,3): foot (0,3), halfchord 4, int1
			// (4,3), int2 (-4,3). The segment's ends are not checked.
			double halfchord = Math.Sqrt(Math.Abs(rad * rad - dist * dist));

			int2.CopyFrom(gPoint.Polar(int1, Globals.GetAngle(p2, p1), halfchord));
			int1.CopyFrom(gPoint.Polar(int1, Globals.GetAngle(p1, p2), halfchord));
			if (int1.AreEqual(int2, Globals.DefaultPointEquality))
				return 1;
			return 2;
		}


		/// <summary>
		/// Checks if the 2 angles specify a cycle.
		/// It checks only if Globals.mEnableFullCircleArc is set to true.
		/// </summary>
		public static bool IsCircle(double startAngle, double endAngle)
		{
			// With mEnableFullCircleArc off this returns false whatever the angles.
			if (!Globals.mEnableFullCircleArc)
				return false;
			// Equal angles, or a difference of 2PI, within DefaultLinearEquality.
			return AreEqual(startAngle, endAngle, Globals.DefaultLinearEquality)
				|| AreEqual(Math.Abs(endAngle - startAngle), Globals.VD_TWOPI, Globals.DefaultLinearEquality);
		}

		public static bool PointOnArc(gPoint Center, double Radius, double arcStartAngle, double arcEndAngle, gPoint pointToTest)
		{
			// Radial test first; for a full circle it is the whole answer.
			bool pto = PointOnCircle(Center, Radius, pointToTest);
			if (IsCircle(arcStartAngle, arcEndAngle))
				return pto;

			if (!pto)
				return false;

			double ang = GetAngle(Center, pointToTest);

			// Points at either end angle are accepted here because IncludedAngle returns 2PI, not
			// 0, for a point exactly at the start, which would fail the comparison below.
			if (AreEqual(ang, arcStartAngle, DefaultAngularEquality))
				return true;

			if (AreEqual(ang, arcEndAngle, DefaultAngularEquality))
				return true;

			// On the arc when the counterclockwise angle from start to point does not exceed start
			// to end. Example: arc 0 to PI/2: a point at PI/4 passes, one at PI fails. Equal start
			// and end give a 2PI sweep, so any point on the circle passes.
			gPoint sPt = gPoint.Polar(Center, arcStartAngle, Radius);
			gPoint ePt = gPoint.Polar(Center, arcEndAngle, Radius);

			return Globals.IncludedAngle(sPt, Center, ePt) >=
				IncludedAngle(sPt, Center, pointToTest);
		}


		public static bool PointOnCircle(gPoint Center, double Radius, gPoint pointToTest)
		{
			// 2D distance only; the tolerance is the larger of DefaultLinearEquality and
			// DefaultBulgeEquality, 1e-6 by default.
			return Globals.AreEqual(gPoint.Distance2D(Center, pointToTest), Radius, Math.Max(DefaultLinearEquality, DefaultBulgeEquality));
		}

		private static bool isPointOnLine(gPoint point, gPoint lineStart, gPoint lineEnd)
		{
			Vector v1 = new Vector((point - lineStart));
			Vector v2 = new Vector((lineEnd - lineStart));

			double ds = Math.Sqrt(Vector.CrossProduct(v1, v2).SquaredLenght());
			double db = Math.Sqrt(v2.SquaredLenght());

			return Math.Abs(ds) < Globals.VD_ZERO8
				 && db >= Math.Sqrt((point.x - lineStart.x) * (point.x - lineStart.x)
				 + (point.y - lineStart.y) * (point.y - lineStart.y) + (point.z - lineStart.z) * (point.z - lineStart.z))
				 && db >= Math.Sqrt((point.x - lineEnd.x) * (point.x - lineEnd.x)
				 + (point.y - lineEnd.y) * (point.y - lineEnd.y) + (point.z - lineEnd.z) * (point.z - lineEnd.z));

		}

		public static bool PointOnLine(gPoint p1, gPoint p2, gPoint pt, double equality)
		{
			// Zero perpendicular 2D distance puts pt on the infinite line; distances to the ends
			// summing to the length keep it within the segment, ends included. Example: p1 (0,0),
			// p2 (4,0), pt (5,0): distance 0 but 5 + 1 ≠ 4, so false.
			return Globals.AreEqual(dist_Point_to_Line_2d(pt, p1, p2), 0.0, equality)
				&& Globals.AreEqual((pt.Distance2D(p1) + pt.Distance2D(p2)), p1.Distance2D(p2), equality);
		}

		/// <summary>
		/// Determines whether a 2d point (pt), lays on the 2D Line specified by the 2 points (p1,p2)
		/// </summary>
		public static bool PointOnLine(gPoint p1, gPoint p2, gPoint pt)
		{
			// DefaultLinearEquality is the tolerance.
			return PointOnLine(p1, p2, pt, Globals.DefaultLinearEquality);
		}

		/// <summary>
		/// Determines whether a 3d point (pt), lays on the 3D Line specified by the 2 points (p1,p2)
		/// </summary>
		public static bool PointOnLine3d(gPoint p1, gPoint p2, gPoint pt)
		{
			// DefaultLinearEquality is the tolerance.
			return PointOnLine3d(p1, p2, pt, DefaultLinearEquality);
		}

		/// <summary>
		/// Determines whether a 3d point (pt), lays on the 3D Line specified by the 2 points (p1,p2)
		/// </summary>
		public static bool PointOnLine3d(gPoint p1, gPoint p2, gPoint pt, double equality)
		{
			// The same two tests as PointOnLine, with 3D distances.
			return Globals.AreEqual(distPointFromLine(pt, p1, p2), 0.0, equality) &&
				Globals.AreEqual((pt.Distance3D(p1) + pt.Distance3D(p2)), p1.Distance3D(p2), equality);
		}

		/// <summary>
		/// Orthogonal projection of P onto the infinite line P0-P1: b = (w·v)/(v·v), foot P0 + b·v.
		/// Example: P (3,4,0), P0 origin, P1 (10,0,0): c1 30, c2 100, b 0.3, foot (3,0,0). With
		/// ignoreZ, v has no z part, so the foot keeps P0's z.
		/// </summary>
		private static gPoint GetPerpedicularPointOnLine(gPoint P, gPoint P0, gPoint P1, bool ignoreZ)
		{
			Vector v = new Vector();
			Vector w = new Vector();

			v.SetValue(P1.x - P0.x, P1.y - P0.y, ignoreZ ? 0 : P1.z - P0.z);
			w.SetValue(P.x - P0.x, P.y - P0.y, ignoreZ ? 0 : P.z - P0.z);

			double c1 = w.Dot(v);
			double c2 = v.SquaredLenght();

			// EPSILON is the smallest positive double, so this branch is taken for a zero-length
			// line or one whose squared length underflows; it returns P0 itself, not a copy.
			if (Globals.AreEqual(c2, 0, Globals.EPSILON))
			{
				return P0;
			}
			double b = c1 / c2;
			return (P0 + b * (gPoint)v);
		}
		private static double dist_Point_to_Line(gPoint P, gPoint P0, gPoint P1)
		{
			// Distance to the infinite line, not the segment.
			gPoint point = GetPerpedicularPointOnLine(P, P0, P1, false);
			return P.Distance3D(point);
		}
		internal static double dist_Point_to_Line_2d(gPoint P, gPoint P0, gPoint P1)
		{
			// Same in 2D: z is dropped from the projection and the distance.
			gPoint point = GetPerpedicularPointOnLine(P, P0, P1, true);
			return P.Distance2D(point);
		}

		/// <summary>
		/// Returns the distance of a point to a point specified line
		/// </summary>
		public static double distPointFromLine(gPoint pt, gPoint p1, gPoint p2)
		{
			// Measured to the infinite line through p1 and p2, not clamped to the segment.
			return dist_Point_to_Line(pt, p1, p2);
		}


		public static int  getQSPLineSegments(int curveResolution, double pixelSize, 
			  Vertexes _QPoints, bool isclosed)
		{
			// Longest gap between consecutive points, scanning pairs from index 1 on, plus the
			// closing gap when isclosed.
			double dist = 0.0;
			for (int i = 1; i < _QPoints.Count - 1; i++)
			{
				dist = Math.Max(gPoint.Distance3D((gPoint)_QPoints[i], (gPoint)_QPoints[i + 1]), dist);
			}
			if (isclosed)
				dist = Math.Max(gPoint.Distance3D((gPoint)_QPoints[_QPoints.Count - 1], (gPoint)_QPoints[0]), dist);

			// The gap is treated as the diameter of a half circle: radius dist/2, angle PI; a gap
			// of 10 gives radius 5. The cap of DefaultMaxSplineSegmentResolution applies after,
			// and so overrides, the DefaultMinArcResolution floor inside getArcNumSegments.
			return Math.Min(Globals.getArcNumSegments(
				curveResolution, pixelSize, dist / 2.0, Globals.PI), Globals.DefaultMaxSplineSegmentResolution);
		}
		public static int getArcNumSegments(int curveResolution, double pixelSize, double Radius, double IncludedAngle)
		{
			// A sweep normalising to 0 is taken as a full circle.
			IncludedAngle = Globals.FixAngle(IncludedAngle);
			if (Globals.AreEqual(IncludedAngle, 0, Globals.DefaultAngularEquality))
				IncludedAngle = Globals.VD_TWOPI; //Require circle

			int nSegments;
			int curveRes = curveResolution;
			double pxSize = pixelSize;
			double ap, arcmin;
			int minRes;
			int maxLimit = 400;
			double arcmax;
			// maxLimit grows by 400 per whole thousand of curveResolution above 1000, using
			// integer division: 2500 gives 800.
			if (curveRes > 1000) maxLimit = maxLimit * (curveRes / 1000);
			// ap is the fraction of a full turn; minRes is 8.99·ap truncated, at least 1.
			ap = IncludedAngle / Globals.VD_TWOPI;
			minRes = (short)(8.99 * ap);
			if (minRes < 1) minRes = 1;
			// The estimate grows with the square root of curveResolution·Radius/pixelSize and in
			// proportion to ap, then is clamped to [minRes, maxLimit]. Example: curveResolution
			// 100, Radius 10, pixelSize 0.01, full circle: √100000 = 316.2, times 0.3222 is 101.9,
			// truncated to 101.
			arcmax = 0.3222 * Math.Sqrt(curveRes * Radius / pxSize);
			arcmax = arcmax * ap;
			if (arcmax < minRes)
				arcmax = minRes;
			else if (arcmax>maxLimit)
				arcmax=maxLimit;
			nSegments = (int)arcmax;
			// Full circles are rounded up to a multiple of four: 101 becomes 104.
			if (Math.Abs(ap - 1) < Globals.DefaultLinearEquality)
			{
				arcmin = nSegments % 4;
				if (arcmin != 0)
					nSegments = nSegments + (int)(4 - arcmin);
			}



			// Floor of DefaultMinArcResolution, 16 by default.
			return Math.Max(nSegments, Globals.DefaultMinArcResolution);
		}

		public static int getEllipseNumSegments(int curveResolution, double pixelSize, double MajorAxis, double IncludedAngle)
		{
			double major = MajorAxis;
			// The major axis stands in for the radius, with a floor four times
			// DefaultMinArcResolution.
			return Math.Max(getArcNumSegments(curveResolution, pixelSize, major, IncludedAngle), Globals.DefaultMinArcResolution * 4);
		}

		/// <summary>
		/// Returns a gPoints array, set equally around on arc, for approximately representing and arc
		/// </summary>
		public static gPoints GetArcSamplePoints(int nSegments, double rad, double sa, double ea, double elevation)
		{
			double anginc, sana;
			int i;

			gPoints ___Pts2d = new gPoints();
			// The sweep is ea - sa normalised to [0, 2PI]; with equal angles and IsCircle false it
			// is 0, and every point lands at sa.
			sana = ea - sa;
			sana = FixAngle(sana);

			if (Globals.IsCircle(sa, ea))
				sana = Globals.VD_TWOPI;

			// Emits nSegments points from sa in steps of anginc, so ea itself is not emitted.
			// Example: 4 segments from 0 to PI give 0, PI/4, PI/2, 3PI/4. Points are centred on
			// the origin at z elevation.
			anginc = sana / nSegments;

			sa = Globals.FixAngle(sa);

			for (i = 0; i < nSegments; i++)
			{
				___Pts2d.Add(new gPoint(rad * Math.Cos(sa),
					rad * Math.Sin(sa), elevation));
				sa += anginc;
			}

			return ___Pts2d;
		}
		public static gPoints GetArcSamplePoints(int nSegments, double rad, double sa, double ea)
		{
			// Elevation 0.
			return GetArcSamplePoints(nSegments, rad, sa, ea, 0);
		}

		public static gPoints GetHelixSamplePoints(int nSegments, double BaseRadius, double TopRadius, double mHeight, double turns, bool Clockwise, double sa)
		{
			// The sa terms cancel, leaving a sweep of 2PI·turns, negated for clockwise.
			double sana = sa + Globals.VD_TWOPI * turns - sa;

			// Need to flip  for clockwise direction.
			if (Clockwise)
				sana *= -1;

			// Angle, radius and elevation advance in equal steps over nSegments points from sa,
			// BaseRadius and z 0; the last point stops one step short of TopRadius and mHeight.
			// Example: 4 segments, height 8: elevations 0, 2, 4, 6.
			double radiuschange = (BaseRadius - TopRadius) / nSegments;
			double anginc = sana / (nSegments);
			sa = Globals.FixAngle(sa);

			// Start calculating the line points.
			gPoints newpts = new gPoints();
			double rad = BaseRadius;
			double elevationChange = mHeight / nSegments;
			double elevation = 0;
			for (int i = 0; i < nSegments; i++)
			{
				newpts.Add(new gPoint((rad * Math.Cos(sa)),
					(rad * Math.Sin(sa)), elevation));
				sa += anginc;
				rad -= radiuschange;
				elevation += elevationChange;
			}
			return newpts;
		}

		public static gPoints GetEllipseSamplePoints(int nSegments, double MajorAxis, double MinorAxis, double sa, double ea)
		{

			// Equal angles mean a full ellipse; adding 2PI lets FixAngle(ea - sa) keep 2PI instead
			// of wrapping to 0.
			if (Globals.AreEqual(sa, ea, Globals.DefaultAngularEquality)) ea += Globals.VD_TWOPI;

			double anginc = FixAngle(ea - sa) / nSegments;

			double fixedsa = FixAngle(sa);

			gPoints newpts = new gPoints();
			// nSegments + 1 points, so both ends are included and a full ellipse repeats its first
			// point; steps are equal in polar angle from the centre, not in the ellipse parameter.
			for (int i = 0; i < nSegments + 1; i++)
			{
				gPoint pt = Globals.getEllipsePointOnAngle(fixedsa, MajorAxis, MinorAxis);
				newpts.Add(pt);
				fixedsa += anginc;
			}
			return newpts;
		}

		public static gPoints GetQuadraticSPlineSamplePoints(int nPerSegment, gPoints pControlPoints, DoubleArray weights, DoubleArray knots, bool isclosed)
		{
			// Control points go into a new list, which is moved into the plane frame from
			// GetPlane; the degree-2 B-spline is evaluated there and its samples are moved back
			// with the inverse.
			gPoints pCtrlPoints = new gPoints();
			pCtrlPoints.AddRange(pControlPoints);
			Matrix ecstowcs = pCtrlPoints.GetPlane();

			ecstowcs.Transform(pCtrlPoints);
			BSpline s = new BSpline(pCtrlPoints, nPerSegment, isclosed, 2, weights, knots);
			gPoints retval = s.GetSamplePoints();

			ecstowcs.GetInvertion().Transform(retval);
			return retval;
		}

		public static gPoints GetQuadraticBezierSPlineSamplePoints(int nPerSegment,
			gPoints pControlPoints, bool isclosed)
		{
			gPoints pCtrlPoints = new gPoints();
			pCtrlPoints.AddRange(pControlPoints);

			Matrix ecstowcs = pCtrlPoints.GetPlane();
			ecstowcs.Transform(pCtrlPoints);
			// Same plane round trip around the quadratic Bezier sampler.
			gPoints retval = QuadraticSegment.GetSamplePointsFont(nPerSegment, pCtrlPoints, isclosed);
			ecstowcs.GetInvertion().Transform(retval);

			return retval;
		}

		public static gPoints GetFitQubicSPlineSamplePoints(int nPerSegment, gPoints pFittingPoints, 
			bool isclosed, Vector stangent, Vector etangent)
		{
			gPoints pFitPoints = new gPoints();
			pFitPoints.AddRange(pFittingPoints);
			Matrix ecstowcs = pFitPoints.GetPlane();
			ecstowcs.Transform(pFitPoints);


			Vector stg, etg;
			Vector __tangentStart = null;
			Vector __tangentEnd = null;

			// Tangents are moved into the plane frame on new Vector instances, leaving the
			// caller's vectors as they were.
			if (stangent != null)
			{
				__tangentStart = new Vector(stangent);
				ecstowcs.TransformVector(__tangentStart, false);
			}
			if (etangent != null)
			{
				__tangentEnd = new Vector(etangent);
				ecstowcs.TransformVector(__tangentEnd, false);
			}

			BSpline s = BSpline.GetInterpolatedCubicBSpline(pFitPoints, isclosed, 
				nPerSegment, __tangentStart, __tangentEnd, out stg, out etg);

			// When no interpolating spline is built, the fit points themselves, in plane
			// coordinates, are mapped back and returned; stg and etg are not used.
			gPoints retval = null;
			if (s != null)
				retval = s.GetSamplePoints();
			else
				retval = pFitPoints;

			ecstowcs.GetInvertion().Transform(retval);
			return retval;
		}

		public static gPoints GetQubicSPlineSamplePoints(int nPerSegment, gPoints pControlPoints, DoubleArray weights, DoubleArray knots, bool isclosed)
		{
			gPoints pCtrlPoints = new gPoints();
			pCtrlPoints.AddRange(pControlPoints);

			Matrix ecstowcs = pCtrlPoints.GetPlane();
			ecstowcs.Transform(pCtrlPoints);
			// As the quadratic version, with degree 3.
			BSpline s = new BSpline(pCtrlPoints, nPerSegment, isclosed, 3, weights, knots);

			gPoints retval = s.GetSamplePoints();

			ecstowcs.GetInvertion().Transform(retval);
			return retval;
		}

		public static double IncludedAngle(gPoint p1, gPoint p2, gPoint p3)
		{
			// Counterclockwise angle at p2 from ray p2→p1 to ray p2→p3, in (0, 2PI]: zero or
			// near-zero becomes 2PI. Example: p1 (1,0), p2 origin, p3 (0,1) gives PI/2; swapping
			// p1 and p3 gives 3PI/2.
			double ang = GetAngle(p2, p3) - GetAngle(p2, p1);
			if (ang <= 0 || AreEqual(ang, 0, VD_ZERO6))
				ang += VD_TWOPI;
			return ang;
		}

		public static gPoints GetEllipsePerpendicularPoints(gPoint reference, double MajorAxis, double MinorAxis)
		{
			// Passes the reference's x and y; its z is not used.
			return EllipsisGeom.getPerpendicularPoints(MajorAxis, MinorAxis, reference.x, reference.y);
		}

		/// <summary>
		/// Returns the Tangent points
		/// </summary>
		public static gPoints GetEllipseTangents(gPoint reference, double MajorAxis, double MinorAxis)
		{
			// Tangent points from an external point (x0, y0), read from the reference's first two
			// indexed components, to the origin-centred, axis-aligned ellipse.
			gPoints ret = new gPoints();
			double a = MajorAxis;
			double b = MinorAxis;

			// A line of slope m through (x0, y0) touches the ellipse when (a² - x0²)m² + 2x0y0·m +
			// (b² - y0²) = 0; tA, tB and tC are these coefficients.
			double tA = a * a - reference[0] * reference[0];
			double tB = 2.0 * reference[0] * reference[1];
			double tC = b * b - reference[1] * reference[1];
			double dis = tB * tB - 4 * tA * tC;
			// A negative discriminant means the point is inside, with no tangents; a zero one
			// means it lies on the ellipse and is returned itself.
			if (dis < 0)
				return ret;

			if (Globals.AreEqual(dis, 0, Globals.DefaultLinearEquality))
			{
				ret.Add(new gPoint(reference));
				return ret;
			}

			// Each slope gives a tangent line, which IntersectionLE2D meets with the ellipse;
			// retpt1 is taken as the tangent point. Example: a 2, b 1, point (0,2): tA 4, tB 0, tC
			// -3, discriminant 48, slopes ±0.866.
			double p1mslope = (-tB + Math.Sqrt(dis)) / (2 * tA);
			double p2mslope = (-tB - Math.Sqrt(dis)) / (2 * tA);

			gPoint p1 = new gPoint();
			gPoint p2 = new gPoint();

			if (Globals.IntersectionLE2D(reference, reference.Polar(Math.Atan(p1mslope), 1.0),
				MajorAxis, MinorAxis, p1, p2) > 0)
				ret.Add(new gPoint(p1));

			if (Globals.IntersectionLE2D(reference, reference.Polar(Math.Atan(p2mslope), 1.0),
				MajorAxis, MinorAxis, p1, p2) > 0)
				ret.Add(new gPoint(p1));

			return ret;
		}


		public static gPoint getEllipsePointOnAngle(double angle, double MajorAxis, double MinorAxis)
		{
			// Point where the ray from the origin at the given polar angle meets the ellipse; a
			// zero axis gives the origin.
			gPoint gp = new gPoint();
			if (Globals.AreEqual(MajorAxis, 0, Globals.DefaultLinearEquality) ||
				Globals.AreEqual(MinorAxis, 0, Globals.DefaultLinearEquality))
				return gp;
			angle = Globals.FixAngle(angle);
			double vlTan = Math.Tan(angle);

			// From y = x·tan θ in the ellipse equation: |x| = ab/√(b² + a²tan²θ) and |y| = |x·tan
			// θ|; the quadrant branches set the signs. Example: a 2, b 1, θ PI/4: x = y = √(4/5) =
			// 0.894.
			gp.x =
				Math.Sqrt(Math.Pow(MajorAxis, 2) * Math.Pow(MinorAxis, 2) /
				(Math.Pow(MinorAxis, 2) + Math.Pow(MajorAxis, 2) * Math.Pow(vlTan, 2)));
			gp.y = Math.Abs(gp.x * vlTan);
			// An angle FixAngle returns as exactly 2PI matches no branch and keeps both signs
			// positive, giving about (a, 0).
			if (angle >= 0 && angle < 1.5707963267949)
			{
				// topright  			
			}
			else if (angle >= HALF_PI && angle < PI)
			{
				// topleft
				gp.x *= -1;
			}
			else if (angle >= PI && angle < VD_270PI)
			{
				// bottomleft
				gp.x *= -1;
				gp.y *= -1;
			}
			else if (angle >= VD_270PI && angle < VD_TWOPI)
			{
				// bottomright
				gp.y *= -1;
			}
			return gp;
		}

		public static Vector getEllipseTangentDirection(gPoint atPoint, double MajorLength, double MinorLength)
		{
			return EllipsisGeom.getTangentDirection(atPoint, MajorLength, MinorLength);
		}

		public static gPoint getCircleCenFrom3Pts(gPoint p1, gPoint p2, gPoint p3)
		{
			Apollonius.ApolloniusCircle ap;
			// Centre of the circle through the three points, from Apollonius' point-point-point
			// case.
			ap = Apollonius.PPP(p1, p2, p3);
			return ap.Center;
		}

		public static Box getArcBox(gPoint Center, double Radius, double StartAngle, double EndAngle)
		{
			Box ret = new Box();
			// For a full circle the box is the centre grown by Radius through AddWidth.
			if (IsCircle(StartAngle, EndAngle))
			{
				ret.AddPoint(Center);
				ret.AddWidth(Radius);
				return ret;
			}
			gPoint sp = gPoint.Polar(Center, StartAngle, Radius);
			gPoint ep = gPoint.Polar(Center, EndAngle, Radius);

			// rp, tp, lp and bp start at the start point, so an extreme not on the arc adds
			// nothing to the box.
			gPoint startPoint = new gPoint(sp);
			gPoint endPoint = new gPoint(ep);
			gPoint rp = new gPoint(sp);//Right point
			gPoint tp = new gPoint(sp);//Top point
			gPoint lp = new gPoint(sp);//Left point
			gPoint bp = new gPoint(sp);//Bottom point

			double[] angls = new double[4];
			double rstep;
			double rEndStep;
			angls[0] = 0;
			angls[1] = HALF_PI;
			angls[2] = PI;
			angls[3] = VD_270PI;
			// The circle's rightmost, top, leftmost and bottom points.
			gPoint r1 = gPoint.Polar(Center, angls[0], Radius);
			gPoint t1 = gPoint.Polar(Center, angls[1], Radius);
			gPoint l1 = gPoint.Polar(Center, angls[2], Radius);
			gPoint b1 = gPoint.Polar(Center, angls[3], Radius);
			rstep = StartAngle;
			rEndStep = EndAngle;

			// Angles are shifted so the start sits at 0, negatives wrapped by 2PI; an extreme is
			// taken when its shifted angle lies strictly between 0 and the sweep. Example: start
			// 3PI/2, end PI/2: sweep PI; the right point shifts to PI/2 and is taken, the top
			// lands on the sweep's end and is skipped, and left and bottom fall outside.
			rEndStep = rEndStep - rstep; //rstep desnt change
			angls[0] = angls[0] - rstep;
			angls[1] = angls[1] - rstep;
			angls[2] = angls[2] - rstep;
			angls[3] = angls[3] - rstep;
			rstep = 0;

			if (rEndStep < 0) rEndStep = rEndStep + VD_TWOPI;
			if (angls[0] < 0) angls[0] = angls[0] + VD_TWOPI;
			if (angls[1] < 0) angls[1] = angls[1] + VD_TWOPI;
			if (angls[2] < 0) angls[2] = angls[2] + VD_TWOPI;
			if (angls[3] < 0) angls[3] = angls[3] + VD_TWOPI;

			if (angls[0] > rstep && angls[0] < rEndStep)
				rp.CopyFrom(r1);
			if (angls[1] > rstep && angls[1] < rEndStep)
				tp.CopyFrom(t1);
			if (angls[2] > rstep && angls[2] < rEndStep)
				lp.CopyFrom(l1);
			if (angls[3] > rstep && angls[3] < rEndStep)
				bp.CopyFrom(b1);

			// The box covers both arc ends plus the extremes taken.
			ret.AddPoint(startPoint);
			ret.AddPoint(endPoint);
			ret.AddPoint(rp);
			ret.AddPoint(tp);
			ret.AddPoint(lp);
			ret.AddPoint(bp);
			return ret;
		}

		public static int Intersection3DTrianglePlane(gPoint Tp1, gPoint Tp2, gPoint Tp3, 
			Vector planeNormal, gPoint PlanePoint, out gPoint p1, out gPoint p2)
		{
			// Signed distances use a normalised copy; the caller's normal is not changed.
			Vector v = new Vector(planeNormal);
			v.Normalize();

			p1 = null;
			p2 = null;
			System.Collections.Generic.List<gPoint> pointsBelow = new System.Collections.Generic.List<gPoint>();
			System.Collections.Generic.List<gPoint> pointsAbove = new System.Collections.Generic.List<gPoint>();
			System.Collections.Generic.List<gPoint> pointsOninter = new System.Collections.Generic.List<gPoint>();

			// Each vertex is sorted as on the plane (within DefaultTriangleToPlaneEquality), above
			// (the normal's side) or below.
			double dis = DistancePointToPlane(Tp1, v, PlanePoint);
			if (AreEqual(dis, 0, Globals.DefaultTriangleToPlaneEquality))
			{
				pointsOninter.Add(Tp1);
			}
			else if (dis > 0)
			{
				pointsAbove.Add(Tp1);
			}
			else if (dis < 0)
			{
				pointsBelow.Add(Tp1);
			}

			dis = DistancePointToPlane(Tp2, v, PlanePoint);
			if (AreEqual(dis, 0, DefaultTriangleToPlaneEquality))
			{
				pointsOninter.Add(Tp2);
			}
			else if (dis > 0)
			{
				pointsAbove.Add(Tp2);
			}
			else if (dis < 0)
			{
				pointsBelow.Add(Tp2);
			}

			dis = DistancePointToPlane(Tp3, v, PlanePoint);
			if (AreEqual(dis, 0, DefaultTriangleToPlaneEquality))
			{
				pointsOninter.Add(Tp3);
			}
			else if (dis > 0)
			{
				pointsAbove.Add(Tp3);
			}
			else if (dis < 0)
			{
				pointsBelow.Add(Tp3);
			}

			// Return codes: 0 no intersection, 3 triangle in the plane, 1 a segment p1-p2, 2 a
			// single touching vertex with p1 and p2 the same point. In the on-plane cases p1 and
			// p2 are the caller's own vertex objects, not copies.
			if (pointsAbove.Count == 3 || pointsBelow.Count == 3)
				return 0;// no intersection

			if (pointsOninter.Count == 3)
				return 3; //triangle on plane

			// Two vertices on the plane: that edge is the intersection, whichever side the third
			// is on.
			if (pointsOninter.Count == 2)
			{
				p1 = pointsOninter[0];
				p2 = pointsOninter[1];
				return 1;
			}
			if (pointsOninter.Count == 1)
			{
				// One vertex on the plane and the rest on one side: the triangle only touches
				// there.
				if (pointsBelow.Count == 0 || pointsAbove.Count == 0)
				{
					p1 = pointsOninter[0];
					p2 = pointsOninter[0];
					return 2;
				}
			}

			// Every above/below vertex pair is an edge crossing the plane. One vertex on the plane
			// with one on each side gives one crossing plus that vertex; none on the plane gives
			// two crossings.
			gPoints list = new gPoints();
			foreach (gPoint ap in pointsAbove)
			{
				foreach (gPoint bp in pointsBelow)
				{
					gPoint interinsec;
					if (Globals.Intersection3DSegmentPlane(ap, bp, v,
						PlanePoint, true, out interinsec, Globals.DefaultTriangleToPlaneEquality) == 1)
					{
						list.Add(interinsec);
					}
				}
			}
			if (pointsOninter.Count == 1)
				list.Add(pointsOninter[0]);

			// Anything but two points, for instance a crossing rejected by the segment tolerance,
			// returns 0.
			if (list.Count != 2)
				return 0;
			p1 = list[0];
			p2 = list[1];
			return 1;
		}

		public static int Intersection3DSegmentPlane(gPoint LinePoint1, gPoint LinePoint2, Vector PlaneNormal, gPoint PlanePoint, out gPoint I)
		{
			// Bounded to the segment, with DefaultLineToPlaneEquality.
			return Globals.Intersection3DSegmentPlane(LinePoint1, LinePoint2, PlaneNormal, PlanePoint, true, out I);
		}

		public static int Intersection3DSegmentPlane(gPoint LinePoint1, gPoint LinePoint2, Vector planeNormal, gPoint PlanePoint, bool bInsideLine, out gPoint I)
		{
			// DefaultLineToPlaneEquality as the tolerance.
			return Globals.Intersection3DSegmentPlane(LinePoint1, LinePoint2, planeNormal, PlanePoint, bInsideLine, out I, Globals.DefaultLineToPlaneEquality);
		}

		public static int Intersection3DSegmentPlane(gPoint LinePoint1, gPoint LinePoint2, Vector planeNormal, gPoint PlanePoint, bool bInsideLine, out gPoint I, double equality)
		{
			I = null;

			Vector N = new Vector(planeNormal);
			N.Normalize();

			Vector u = new Vector(LinePoint2 - LinePoint1);
			Vector w = new Vector(LinePoint1 - PlanePoint);

			double D = N.Dot(u);
			double N2 = -N.Dot(w);

			if (AreEqual(D, 0, equality))
			{
				if (AreEqual(N2, 0, equality))
					return 2; // segment is on plane
				return 0; // no intersection
			}

			double sI = N2 / D;
			// Bounded mode snaps a parameter near 0 or 1 to a clone of that endpoint and rejects
			// one outside [0, 1]; unbounded mode accepts any point on the line. Example: segment
			// (0,0,-1)-(0,0,3), plane z = 0 through the origin: N·u 4, -N·w 1, sI 0.25, I (0,0,0).
			if (bInsideLine)
			{
				double va = equality;
				if (AreEqual(sI, 0, va))
				{
					I = LinePoint1.Clone() as gPoint;
					return 1;
				}
				else if (AreEqual(sI, 1, va))
				{
					I = LinePoint2.Clone() as gPoint;
					return 1;
				}
				else if (sI < 0 || sI > 1)
					return 0;// no intersection
			}
			I = LinePoint1 + sI * (gPoint)u;
			return 1; // it is a good I
		}

		public static double DistancePointToPlane(gPoint point, Vector PlaneNormal, gPoint PlanePoint)
		{
			Vector w = new Vector(point - PlanePoint);
			// Signed, positive on the side the normal points to; dividing by Length makes the
			// normal's length irrelevant.
			return PlaneNormal.Dot(w) / PlaneNormal.Length;
		}

		/// <summary>
		/// Produces a mesh defining outline and/or faces 
		/// of a polyline series. The points are expected to be in plane around a normal.	
		/// </summary>
		/// <param name="_samplepoints">Plane Points for make the Mesh</param>
		/// <param name="thickness">Thickness of output Mesh</param>
		/// <param name="Faces">Face Definition of mesh</param>
		/// <param name="EdgeVisibility">EdgeVisibility for mesh</param>
		public static GpcWrapper.ClippingPolyFace ConvertToMesh(vdArray<gPoints> _samplepoints, double thickness, bool Faces, bool EdgeVisibility)
		{
			// Vertices are built in the loops' plane frame and mapped back to world by ecs at the
			// end.
			GpcWrapper.ClippingPolyFace result = new GpcWrapper.ClippingPolyFace();
			
			vdArray<gPoints> clearPoints = null;
			vdArray<gPoints> facepoints=null;
			// Only the first loop's closure is checked; an open first loop with no thickness and
			// no faces leaves nothing to build.
			if (!_samplepoints[0].IsClosed() && thickness == 0 && !Faces)
			{
				// Cant Make Faces
				return null;
			}

			// Calculate any Normal
			Vector normal = null;
			// The normal comes from the first three consecutive points, in any loop, for which
			// CalculateNormal3P succeeds; failing that, +Z is used.
			foreach (gPoints op in _samplepoints)
			{
				for (int i = 0; i < op.Count - 2; i++)
				{
					if (Vector.CalculateNormal3P(op[i], op[i + 1], op[i + 2], out normal))
						break;
				}
				if (normal != null)
					break;
			}
			
			// Default Normal is 0.0,0.0,1.0
			if (normal == null)
				normal = new Vector(0.0, 0.0, 1.0);

			// Create Ecs
			Matrix ecs = new Matrix();
			// ecs maps from the plane frame to world and wcs is its inverse; the loops are cloned
			// and moved into that frame, where they share one z.
			ecs.ApplyECS2WCS(normal); //Make it 2d	
			Matrix wcs = ecs.GetInvertion();
			
			facepoints = new vdArray<gPoints>();
			foreach (gPoints op in _samplepoints)
			{ 
				gPoints cp = op.Clone() as gPoints;
				wcs.Transform(cp);
				facepoints.AddItem(cp);
			}

			// Extrusion direction: unit Z transformed by wcs.
			Vector __extrDir = new Vector(0.0, 0.0, 1.0);
			wcs.TransformVector(__extrDir, true);

			if (thickness != 0.0)
			{
				
				// Each loop adds its points, then the same points offset by thickness, a block of
				// twice its count.
				foreach (gPoints fp in facepoints)
				{
					result.vertices.AddRange(fp);
					foreach (gPoint fpp in fp)
						result.vertices.Add(new gPoint(fpp.x, fpp.y, fpp.z) + __extrDir * thickness);
				}				

				int startindex = 0;
				// Side quads join points i and i+1 of a loop with their offset copies, 1-based,
				// closed by -1. Example: a 4-point loop gives vertices 1-4 and 5-8 and quads
				// (1,5,6,2), (2,6,7,3), (3,7,8,4); startindex then moves to 8. No quad joins the
				// last point back to the first.
				for (int j = 1; j <= facepoints.Count; j++)
				{
					for (int i = 1; i < facepoints[j - 1].Count; i++)
					{
						int index = (i + startindex);
						result.facelist.AddItem(index);
						result.facelist.AddItem(index + facepoints[j - 1].Count);
						result.facelist.AddItem(index + facepoints[j - 1].Count + 1);
						result.facelist.AddItem(index + 1);
						result.facelist.AddItem(-1);
					}
					startindex += facepoints[j - 1].Count * 2;
				}
			}

			if (Faces)
			{
				// Cap indices are offset past vertices already added, because cap vertices are
				// appended after them.
				int startindex = result.vertices.Count;
				// Loops are combined with XOr, so regions covered by an even number of loops drop
				// out and nested loops become holes.
				vdArray<GpcWrapper.ClippingOperation> ops = new vdArray<GpcWrapper.ClippingOperation>();

				// xor'ex is default;operations wil beused to get Loops
				foreach (gPoints pol in facepoints)
					ops.AddItem(GpcWrapper.ClippingOperation.XOr);

				GpcWrapper.ClippingPolyFace polf = PolygonClipper.getCountoursPolyface(facepoints, ops);
				// Cap vertices are flattened to the z of the first loop's first point, the plane's
				// height in this frame.
				double z0=0.0;
				if (facepoints.Count >0  && facepoints[0].Count > 0)
				{
					z0 = facepoints[0][0].z;
				}

				// A failed contour build returns null for the whole mesh, discarding side walls
				// already made.
				if (polf == null)
					return null;								
									
				foreach (Vertex vt in polf.vertices)
					vt.z = z0;
				
				// With EdgeVisibility false the cap's vertex indices are negated; -1 separators
				// stay as they are.
				int mult = 1;
				if (!EdgeVisibility)
					mult = -1;
				foreach (int i in polf.facelist)
				{
					if (i == -1)
						result.facelist.AddItem(i);
					else
						result.facelist.AddItem(((i + startindex)) * mult);
				}
				foreach (Vertex vt in polf.vertices)
				{
					result.vertices.Add(vt.VertexPoint);
				}

				if (thickness != 0.0)
				{
					// The second cap repeats the first shifted by thickness, its indices offset
					// past the first cap's vertices too.
					GpcWrapper.ClippingPolyFace polfextrude = new GpcWrapper.ClippingPolyFace();
					polfextrude.facelist.AddRange(polf.facelist);
					polfextrude.vertices.AddRange(polf.vertices);
					foreach (Vertex vt in polfextrude.vertices)					
						vt.CopyFrom(vt + __extrDir * thickness);					

					foreach (int i in polfextrude.facelist)
					{
						if (i == -1)
							result.facelist.AddItem(i);
						else
						{
							int index = (i + polf.vertices.Count + startindex) * mult;
							result.facelist.AddItem(index);
						}
					}
					foreach (Vertex vt in polfextrude.vertices)
					{
						result.vertices.Add(vt.VertexPoint);
					}
				}
				else
				{
					// The flattened loops are passed to ClearVerticies for a flat cap; otherwise
					// it receives null.
					clearPoints = facepoints;
				}
			}

			(result as GpcWrapper.ClippingPolyFace).ClearVerticies(clearPoints);
			// An empty result is reported as null.
			if (result.vertices.Count == 0 || result.facelist.Count == 0)
				return null;
			ecs.Transform(result.vertices, false);
			return result;
		}

		#region bulge and Arc unifications
		public static double Arc2BulgeChord(gPoint Center, double Radius, double chord, double inangle)
		{
			// A zero chord gives 0; a radius at or below half the chord gives 1, the half-circle
			// bulge.
			if (Globals.AreEqual(chord, 0, Globals.DefaultLinearEquality))
				return 0;

			if (Globals.AreEqualLength(chord / 2, Radius))
				return 1;

			if (Radius < chord / 2)
				return 1;

			// ang is the central angle over the chord, 2·atan(h/√(R² - h²)) with h the half chord;
			// inangle above PI selects the major arc. The bulge is 2·sagitta/chord and carries no
			// direction sign. Example: R 5, chord 8: ang 1.8546, sagitta 2, bulge 0.5; the major
			// arc gives ang 4.4286, sagitta 8, bulge 2.
			double ang = Math.Atan(chord / 2 / Math.Sqrt(Radius * Radius - chord / 2 * (chord / 2))) * 2;
			if (inangle > Globals.PI)
				ang = Globals.VD_TWOPI - ang;
			double bulgeheight = Math.Abs(Radius - Math.Cos(ang / 2) * Radius);
			return 2.0 * bulgeheight / chord;
		}

		public static double Arc2Bulge(gPoint Center, double Radius, double Startangle, double Endangle)
		{
			// teta is the counterclockwise sweep; the bulge works out to tan(teta/4), independent
			// of Radius. Example: a quarter arc gives tan(PI/8) = 0.4142, a half circle 1.
			double teta = Globals.FixAngle(Endangle - Startangle);//in Radians

			double bulgeheight = Math.Abs(Radius - Math.Cos(teta / 2) * Radius);
			//tan x = Opposite/Adjacent
			//Bulge/2 / chordlength/2 = tan (teta/4)
			if (Globals.AreEqual(teta, 0, Globals.DefaultAngularEquality))
				return 0;

			double chord = 2 * bulgeheight / Math.Tan(teta / 4);

			// A zero Radius makes the sagitta, and so the chord, 0, and 0 is returned.
			if (Globals.AreEqual(chord, 0, Globals.DefaultLinearEquality))
				return 0;

			return (2 * bulgeheight / chord);
		}

		public static bool Bulge2Arc(Vertex p1, Vertex p2,
			out gPoint Center, out double Radius, out double Startangle, out double Endangle)
		{
			Center = null;
			Radius = 0;
			Startangle = Endangle = 0;
			// p1's bulge describes the arc from p1 to p2; a zero bulge or coincident points mean a
			// straight segment and false, with Center null.
			if (Globals.AreEqual(p1.Bulge, 0, Globals.DefaultBulgeEquality))
				return false;

			double chord = p1.Distance2D(p2);

			if (Globals.AreEqual(chord, 0, Globals.DefaultBulgeEquality))
				return false;

			// Sagitta h = bulge·chord/2 and R = ((chord/2)² + h²)/(2h), both signed with the
			// bulge.
			double bulgeheight = p1.Bulge * chord / 2;

			if (Globals.AreEqual(bulgeheight, 0, Globals.DefaultBulgeEquality))
				return false;

			Radius = ((chord / 2 * chord / 2) + bulgeheight * bulgeheight) /
				(bulgeheight * 2);

			//chordangle+pi /2 from 1
			Center = gPoint.MidPoint(p1, p2);

			// The centre lies off the chord midpoint, perpendicular to the chord, at R - h; a
			// negative bulge puts it on the other side. Example: p1 (0,0) bulge 0.5, p2 (8,0): h
			// 2, R 5, centre (4,3), start 3.785, end 5.640. A negative bulge swaps the ends so the
			// arc still runs counterclockwise, and Radius is made positive.
			Center = gPoint.Polar(Center, Globals.GetAngle(p1, p2) + 1.5707963267949, Radius - bulgeheight);
			Startangle = Globals.GetAngle(Center, (p1.Bulge > 0) ? p1 : p2);
			Endangle = Globals.GetAngle(Center, (p1.Bulge > 0) ? p2 : p1);
			Radius = Math.Abs(Radius);
			return true;
		}
		#endregion

		#region geometry calculations
		public static bool PointInTriangle(gPoint pt, gPoint triPt1, gPoint triPt2, gPoint triPt3, double equality)
		{
			// Barycentric test in XY: v0 and v1 are the edges from triPt1 to triPt3 and triPt2, v2
			// points to pt; u and v are pt's weights along v0 and v1.
			double v0x = triPt3.x - triPt1.x;
			double v0y = triPt3.y - triPt1.y;

			double v1x = triPt2.x - triPt1.x;
			double v1y = triPt2.y - triPt1.y;

			double v2x = pt.x - triPt1.x;
			double v2y = pt.y - triPt1.y;

			//dot products            
			double dot00 = v0x * v0x + v0y * v0y; //dot (v0, v0)

			double dot01 = v0x * v1x + v0y * v1y; //dot (v0, v1)

			double dot02 = v0x * v2x + v0y * v2y; //dot (v0, v2)

			double dot11 = v1x * v1x + v1y * v1y; //dot (v1, v1)

			double dot12 = v1x * v2x + v1y * v2y;//dot (v1, v2)

			// denom is |v0 × v1|², four times the squared area, so the DefaultVectorEquality test
			// also rejects small valid triangles: area 0.0004 gives 6.4e-7 and false.
			double denom = (dot00 * dot11 - dot01 * dot01);

			if (Globals.AreEqual(denom, 0, Globals.DefaultVectorEquality))
			{
				return false; //collinear
			}

			double invDenom = 1 / denom;

			double u = (dot11 * dot02 - dot01 * dot12) * invDenom;

			double v = (dot00 * dot12 - dot01 * dot02) * invDenom;




			// Inside, edges included within equality, when u ≥ 0, v ≥ 0 and u + v ≤ 1. Example:
			// triangle (0,0), (2,0), (0,2), pt (0.5,0.5): denom 16, u = v = 0.25, sum 0.5, inside.
			if (u > 0 || Globals.AreEqual(u, 0, equality))
				if (v > 0 || Globals.AreEqual(v, 0, equality))
					if (u + v < 1 || Globals.AreEqual(u + v, 1, equality))
						return true;

			return false;
		}

		/// <summary>
		/// Use viewmatrix property to get viewdirection
		/// </summary>
		public static bool PointInTriangle3D(gPoint pt, gPoint triPt1, gPoint triPt2, gPoint triPt3, double equality, Vector V, Matrix Ecs)
		{
			// Works on new points mapped by Ecs into the frame used for the 2D test; without Ecs
			// it returns false.
			if (Ecs == null)
				return false;

			gPoint _p1 = new gPoint(triPt1);
			gPoint _p2 = new gPoint(triPt2);
			gPoint _p3 = new gPoint(triPt3);
			gPoint _p4 = new gPoint(pt);

			Ecs.TransformRefPt(ref _p1);
			Ecs.TransformRefPt(ref _p2);
			Ecs.TransformRefPt(ref _p3);
			Ecs.TransformRefPt(ref _p4);

			return PointInTriangle(_p4, _p1, _p2, _p3, equality);
		}

		public static bool PointInTriangle(gPoint pt, gPoint triPt1, gPoint triPt2, gPoint triPt3)
		{
			// DefaultLinearEquality as the tolerance.
			return PointInTriangle(pt, triPt1, triPt2, triPt3, Globals.DefaultLinearEquality);
		}

		public static bool InterpolatePointInTriangle(gPoint pt, gPoint triPt1, gPoint triPt2, gPoint triPt3, ref double Zvalue)
		{
			// Zvalue starts at pt.z, so failures leave it there.
			Zvalue = pt.z;
			Vector normal;
			if (!Vector.CalculateNormal3P(triPt1, triPt2, triPt3, out normal))
				return false;

			gPoint outpoint;
			// An unbounded vertical line through pt meets the triangle's plane, giving the plane's
			// z at pt's XY whether or not pt is inside the triangle. A return of 2 keeps pt.z and
			// still reports true. Example: triangle (0,0,0), (1,0,0), (0,1,1), plane z = y: pt
			// (0.2,0.5,9) gives 0.5.
			int ret = Globals.Intersection3DSegmentPlane(pt, new gPoint(pt.x, pt.y, pt.z + 1.0), normal, triPt1, false, out outpoint);
			if (ret == 0)
				return false;
			if (ret == 1)
				Zvalue = outpoint.z;

			return true;
		}

		public static double InterpolatePointInTriangle(gPoint pt, gPoint triPt1, gPoint triPt2, gPoint triPt3)
		{
			double Zvalue = 0.0;
			// On failure the ref overload leaves pt.z, which is what this returns.
			InterpolatePointInTriangle(pt, triPt1, triPt2, triPt3, ref Zvalue);
			return Zvalue;
		}

		public static bool ArcFrom3Points(gPoint sp, gPoint ep, gPoint mp, out gPoint cen, out double rad, out double sa, out double ea)
		{
			gPoint dumm = new gPoint();
			gPoint startpoint, endpoint;

			// The centre is where the perpendicular bisectors of sp-mp and sp-ep meet; each is
			// given by its chord midpoint and a point 100 units along the perpendicular, the
			// distance only fixing a direction.
			double chord1 = Globals.GetAngle(sp, mp) + Globals.HALF_PI;
			double chord2 = Globals.GetAngle(sp, ep) + Globals.HALF_PI;

			gPoint ppstart = gPoint.MidPoint(sp, mp);
			dumm = gPoint.MidPoint(sp, ep);
			startpoint = gPoint.Polar(ppstart, chord1, 100);
			endpoint = gPoint.Polar(dumm, chord2, 100);
			// cs is the turn from chord sp→mp to chord sp→ep; the difference lies in (-2PI, 2PI),
			// so one wrap brings it into [0, 2PI).
			double cs = chord2 - chord1;
			if (cs < 0) cs += Globals.VD_TWOPI;
			cen = new gPoint();
			int n = Globals.IntersectionLL2D(ppstart, startpoint, dumm, endpoint, cen);
			// Collinear points give parallel bisectors and false, with all outputs 0.
			if (n == 0)
			{
				rad = 0.0;
				sa = 0.0;
				ea = 0.0;
				return false;
			}
			rad = gPoint.Distance2D(cen, sp);
			// cs above PI means the points run clockwise, so the ends are swapped to keep the arc
			// counterclockwise. Example: sp (-1,0), mp (0,1), ep (1,0): cs 7PI/4, centre origin,
			// radius 1, sa 0, ea PI, passing through (0,1).
			if (cs > Globals.PI)
			{
				sa = Globals.GetAngle(cen, ep);
				ea = Globals.GetAngle(cen, sp);
			}
			else
			{
				sa = Globals.GetAngle(cen, sp);
				ea = Globals.GetAngle(cen, ep);
			}
			return true;
		}
		#endregion

		#region Area Calculations
		public static double GetAreaFrom3Pts(gPoint p1, gPoint p2, gPoint p3)
		{
			// Shoelace formula returned as (Σ yᵢxᵢ₊₁ - Σ xᵢyᵢ₊₁)/2, so counterclockwise points
			// give a negative area: (0,0), (1,0), (0,1) gives -0.5.
			double h1 = 0.0;
			double h2 = 0.0;
			h1 += (p1.x * p2.y);
			h2 += (p1.y * p2.x);
			h1 += (p2.x * p3.y);
			h2 += (p2.y * p3.x); h1 += (p3.x * p1.y);
			return (((h2 + (p3.y * p1.x)) - h1) / 2.0);
		}

		public static double GetAreaFrom4Pts(gPoint p1, gPoint p2, gPoint p3, gPoint p4)
		{
			// Same for four points: the unit square taken counterclockwise gives -1.
			double h1 = 0.0;
			double h2 = 0.0;
			h1 += (p1.x * p2.y);
			h2 += (p1.y * p2.x);
			h1 += (p2.x * p3.y);
			h2 += (p2.y * p3.x); h1 += (p3.x * p4.y);
			h2 += (p3.y * p4.x);
			h1 += (p4.x * p1.y);
			return (((h2 + (p4.y * p1.x)) - h1) / 2.0);
		}


		#endregion

		#region Orientation
		private static int GetOrientation(gPoint p1, gPoint p2, gPoint p3, Vector normal)
		{
			// Cross product of the edges leaving p2; near-zero length means collinear and 0,
			// otherwise its sign against normal gives 1 or -1, which the 0.5 factor does not
			// change.
			Vector v1 = new Vector(p1 - p2);
			Vector v2 = new Vector(p3 - p2);
			Vector crossproduct = Vector.CrossProduct(v1, v2);
			double len2 = crossproduct.SquaredLenght();
			if (len2 > -Globals.EPSILON && len2 < Globals.EPSILON)
				return 0;
			return (crossproduct.Dot(normal) * 0.5 < 0) ? -1 : 1;
		}
		/// <summary>
		/// Gets the Orientation of 3 points around an normal
		/// </summary>
		public static int GetNormalOrientation(gPoint p1, gPoint p2, gPoint p3, ref Vector normal)
		{
			// 0 when NormalVector fails.
			if (!Vector.NormalVector(p1, p2, p3, ref normal))
				return 0;
			return GetOrientation(p1, p2, p3, normal);
		}
		#endregion

		#region equality Functionality
		public static bool AreEqual(System.Drawing.Point val1, System.Drawing.Point val2, int eq)
		{
			// Integer coordinates and tolerance, compared through the double overload.
			return AreEqual(val1.X, val2.X, eq) && AreEqual(val1.Y, val2.Y, eq);
		}

		public static bool AreEqualPoint3d(gPoint val1, gPoint val2, double equality)
		{
			// Per-axis, a box rather than a sphere: (0,0,0) and (e,e,e) match though e·√3 apart.
			return AreEqual(val1.x, val2.x, equality) && AreEqual(val1.y, val2.y, equality) && AreEqual(val1.z, val2.z, equality);
		}

		public static bool AreEqualPoint(gPoint val1, gPoint val2)
		{
			// At zero tolerance the test falls back to gPoint.Equals.
			if (DefaultPointEquality == 0.0)
				return val1.Equals(val2);
			
			return AreEqualPoint3d(val1, val2, DefaultPointEquality);
		}

		public static bool AreEqualLength(double len1, double len2)
		{
			if (DefaultLinearEquality == 0.0)
				return len1.Equals(len2);

			return AreEqual(len1, len2, DefaultLinearEquality);
		}

		public static bool AreEqualScale(double scale1, double scale2)
		{
			if (DefaultScaleEquality == 0.0)
				return scale1.Equals(scale2);

			return AreEqual(scale1, scale2, DefaultScaleEquality);
		}

		public static bool AreEqualAngle(double ang1, double ang2)
		{
			if (DefaultAngularEquality == 0.0)
				return ang1.Equals(ang2);

			return AreEqualAngle(ang1, ang2, DefaultAngularEquality);
		}

		public static bool AreEqualAngle(double ang1, double ang2, double equality)
		{
			// The difference is wrapped both ways, so angles either side of 0/2PI match. Example:
			// 1e-7 and 2PI - 1e-7 differ by -2PI + 2e-7, which FixAngle wraps to 2e-7 and snaps to
			// 0 within 1e-6.
			if (AreEqual(FixAngle((ang1 - ang2), equality), 0, equality))
				return true;

			if (AreEqual(FixAngle((ang2 - ang1), equality), 0, equality))
				return true;


			return false;
		}

		public static bool AreEqual(double val1, double val2)
		{
			return AreEqual(val1, val2, DefaultLinearEquality);
		}

		public static bool AreEqual(double val1, double val2, double eq)
		{
			// Inclusive: a difference of exactly eq is equal; eq 0 means exact equality; NaN on
			// either side is unequal.
			return(Math.Abs(val1-val2) <=eq);
		}

		public static int DivRem(double x, double y)
		{
			// Remainder after truncated division, truncated to int: DivRem(7.5, 2) = 1,
			// DivRem(-7.5, 2) = (int)(-1.5) = -1.
			return ((int)(x - (int)((double)x / y) * y));
		}
		#endregion

		public static double Cos(double angleRadius)
		{
			// Inputs within 1e-7 of 0, PI/2, PI, 3PI/2 or 2PI return exact values instead of the
			// small round-off Math.Cos gives near zero crossings; other inputs, negatives
			// included, go to Math.Cos.
			double eq = Globals.VD_ZERO7;
			if (AreEqual(angleRadius, 0, eq))
				return 1.0;

			if (AreEqual(angleRadius, Globals.HALF_PI, eq))
				return 0.0;

			if (AreEqual(angleRadius, Globals.PI, eq))
				return -1.0;

			if (AreEqual(angleRadius, Globals.VD_270PI, eq))
				return 0.0;

			if (AreEqual(angleRadius, Globals.VD_TWOPI, eq))
				return 1.0;

			return Math.Cos(angleRadius);
		}

		public static double Sin(double angleRadius)
		{
			// Same snapping for sine.
			double eq = Globals.VD_ZERO7;
			if (AreEqual(angleRadius, 0, eq))
				return 0.0;

			if (AreEqual(angleRadius, Globals.HALF_PI, eq))
				return 1.0;

			if (AreEqual(angleRadius, Globals.PI, eq))
				return 0.0;

			if (AreEqual(angleRadius, Globals.VD_270PI, eq))
				return -1.0;

			if (AreEqual(angleRadius, Globals.VD_TWOPI, eq))
				return 0.0;

			return Math.Sin(angleRadius);

		}

		public static double FixAngle(double inangle, double equality)
		{
			// asZero2PI off: an angle of 2PI stays 2PI.
			return FixAngle(inangle, equality, false);
		}

		public static double FixAngle(double inangle, double equality, bool asZero2PI)
		{
			// Normalises into [0, 2PI] and snaps values within equality of 0, PI/2, PI, 3PI/2 or
			// 2PI to those constants, 2PI becoming 0 when asZero2PI is set. C#'s % keeps the
			// dividend's sign, hence the +2PI step. Example: -0.5 gives 5.7832, 7.0 gives 0.7168,
			// -HALF_PI gives VD_270PI.
			if (AreEqual(inangle, Globals.VD_TWOPI, equality))
			{
				if (asZero2PI)
					return 0;
				return Globals.VD_TWOPI;
			}

			double newangle = inangle;
			newangle %= Globals.VD_TWOPI;

			if (newangle > Globals.VD_TWOPI + equality)
				newangle = newangle - Globals.VD_TWOPI;

			if (newangle + equality < 0)
				newangle = newangle + Globals.VD_TWOPI;

			if (AreEqual(newangle, 0, equality))
				return 0.0;
			if (AreEqual(newangle, Globals.HALF_PI, equality) == true)
				return Globals.HALF_PI;
			if (AreEqual(newangle, Globals.PI, equality))
				return Globals.PI;
			if (AreEqual(newangle, Globals.VD_270PI, equality))
				return Globals.VD_270PI;
			if (AreEqual(newangle, Globals.VD_TWOPI, equality))
			{
				if (asZero2PI)
					return 0;
				return Globals.VD_TWOPI;
			}

			return newangle;
		}

		public static double FixAngle(double inangle)
		{
			// DefaultAngularEquality as the tolerance.
			return FixAngle(inangle, DefaultAngularEquality);
		}

		public static double RadiansToDegrees(double radians)
		{
			// Multiplies by 180/π.
			return radians * 57.295779513082195;
		}

		public static double DegreesToRadians(double degrees)
		{
			// Multiplies by π/180.
			return 0.017453292519943334 * degrees;
		}

		/// <summary>
		/// Return the angle between 2 points
		/// </summary>
		public static double GetAngle(gPoint p1, gPoint p2)
		{
			// Angle from p1 to p2 in XY via Atan2 and FixAngle; coincident points (within 1e-8 in
			// 2D) give 0. Example: (0,0) to (0,-1): Atan2 gives -PI/2, which becomes VD_270PI.
			if (Globals.AreEqual(p1.Distance2D(p2), 0,
				Globals.VD_ZERO8))
				return 0.0;
			return FixAngle(Math.Atan2(p2.y - p1.y, p2.x - p1.x));
		}


		private static double Hypot(double a, double b)
		{
			double r;
			if (Math.Abs(a) > Math.Abs(b))
			{
				r = b / a;
				r = Math.Abs(a) * Math.Sqrt(1 + r * r);
			}
			else if (b != 0)
			{
				r = a / b;
				r = Math.Abs(b) * Math.Sqrt(1 + r * r);
			}
			else
			{
				r = 0.0;
			}
			return r;
		} 


		public static double getAngleDir(double dx, double dy)
		{
			double aa = 0.0;
			// Direction angle built by quadrant: near-zero dx picks up or down by dy's sign,
			// near-zero dy picks 0 or PI, else atan(|dy|/|dx|) is reflected into the quadrant.
			// Example: dx -1, dy 1: PI/4 becomes 3PI/4. Both components near zero fall into the dx
			// branch and take its dy-not-positive value.
			if (Globals.AreEqual(dx, 0, Globals.DefaultLinearEquality))
			{
				if (dy > 0)
					aa = 1.5707963267949;
				else
					aa = 4.7123889803847;
			}
			else if (Globals.AreEqual(dy, 0, Globals.DefaultLinearEquality))
			{
				if (dx > 0)
					aa = 0.0;
				else
					aa = Globals.PI;
			}
			else
			{
				aa = Math.Atan(Math.Abs(dy) / Math.Abs(dx));
				if (dy > 0 && dx < 0)
					aa = Globals.PI - aa;
				else if (dy < 0 && dx < 0)
					aa = Globals.PI + aa;
				else if (dy < 0 && dx > 0)
					aa = (Globals.VD_TWOPI) - aa;
			}
			return aa;
		}

		public static double isLeft(gPoint p1, gPoint p2, gPoint pt)
		{
			// 2D cross product of p1→p2 and p1→pt: positive when pt is left of the directed line,
			// negative right, 0 on it, and twice the triangle's area in size. Example: p1 (0,0),
			// p2 (1,0), pt (0,1) gives 1.
			return((p2.x-p1.x) * (pt.y-p1.y) - (pt.x-p1.x) * (p2.y-p1.y));
		}

		public static GpcWrapper.ClippingPolyFace Lathe(gPoints section, gPoint sectionBasePoint
			, gPoints path, Matrix pathMatrix, double SectionScale, bool TopBottomFaces
			, Vector StartVector, Vector EndVector)
		{
			Matrix ms, me;
			// The full overload with the section matrices discarded; TopBottomFaces sits in a
			// different argument position there.
			return Lathe(section, sectionBasePoint, path, pathMatrix, SectionScale,
				StartVector, EndVector, TopBottomFaces, out ms, out me);
		}

		/// <summary>
		/// Sweeps a 2D section along a polyline path: one transformed copy of the section per path
		/// vertex, consecutive copies joined by quads, optional end caps, and a scale taper from 1
		/// to SectionScale along the path length; the out matrices place the section at the first
		/// and last vertex.
		/// </summary>
		public static GpcWrapper.ClippingPolyFace Lathe(gPoints section, gPoint sectionBasePoint
			, gPoints path, Matrix pathMatrix, double SectionScale, Vector StartVector, Vector EndVector, 
			bool TopBottomFaces, out Matrix startSectionMatrix, out Matrix endSectionMatrix)
		{
			// New lists, so the reversals below do not reorder the caller's lists.
			gPoints sectionCopy = new gPoints();
			gPoints pathCopy = new gPoints();
			sectionCopy.AddRange(section);
			pathCopy.AddRange(path);

			gPoint secBaseP = new gPoint(sectionBasePoint);
			if (SectionScale == 0)
				SectionScale = 1;

			// Negative-area inputs are reversed to a common winding; a reversed path also swaps
			// the start and end vectors and sets inversePath, which flips the taper.
			if (sectionCopy.Area() < 0)
				sectionCopy.Reverse();

			bool inversePath = false;
			if (pathCopy.Area() < 0)
			{
				pathCopy.Reverse();
				inversePath = true;

				Vector temp = StartVector;
				StartVector = EndVector;
				EndVector = temp;
			}

			Vector __Start = null;
			Vector __End = null;

			GpcWrapper.ClippingPolyFace retval = new GpcWrapper.ClippingPolyFace();
			Matrix cumformatrix = new Matrix(pathMatrix);

			// Moves the section's base point to the origin and flips it with an ECS built on -Z
			// before it is oriented along the path.
			Matrix moveOrigin = new Matrix();
			moveOrigin.TranslateMatrix(-secBaseP.x, -secBaseP.y, 0);
			moveOrigin.ApplyECS2WCS(new Vector(0, 0, -1));
			moveOrigin.Transform(sectionCopy);


			// pdir gets one direction per path vertex, matching the path count: start vector or
			// first segment, interior mitres from CreateExtrusion, end vector or last segment; a
			// closed path uses the same wrap-around mitre at both ends so the seam matches.
			vdArray<Vector> pdir = new vdArray<Vector>();

			bool isClosed = pathCopy.IsClosed();
			if (!pathCopy.IsClosed())
			{
				if (StartVector != null)
				{
					__Start = new Vector(StartVector);
					Matrix wcs = new Matrix();
					wcs.TranslateMatrix(new gPoint() - pathCopy[0]);
					wcs.ApplyWCS2ECS(__Start);
					// The start vector is flipped if the second point lies behind it, so it points
					// into the path; the end vector gets the opposite check.
					if (wcs.Transform(pathCopy[1]).z < 0)
						__Start *= -1.0;
					pdir.AddItem(__Start);
				}
				else
				{
					pdir.AddItem(Vector.CreateExtrusion(pathCopy[0], pathCopy[1]));
				}
			}
			else // closed
			{
				pdir.AddItem(Vector.CreateExtrusion(pathCopy[pathCopy.Count - 2],
					pathCopy[0], pathCopy[1]));
			}

			// ip lives outside the loop because its final value, Count - 1, indexes the last point
			// below.
			int ip = 1;
			for (; ip < pathCopy.Count - 1; ip++)
			{
				pdir.AddItem(Vector.CreateExtrusion(pathCopy[ip - 1], pathCopy[ip], pathCopy[ip + 1]));
			}

			if (!pathCopy.IsClosed())
			{
				if (EndVector != null)
				{
					__End = new Vector(EndVector);
					Matrix wcs = new Matrix();
					wcs.TranslateMatrix(new gPoint() - pathCopy[ip]);
					wcs.ApplyWCS2ECS(__End);
					if (wcs.Transform(pathCopy[ip - 1]).z > 0)
						__End *= -1.0;
					pdir.AddItem(__End);
				}
				else
				{
					pdir.AddItem(Vector.CreateExtrusion(pathCopy[ip - 1], pathCopy[ip]));
				}
			}
			else // closed
			{
				pdir.AddItem(Vector.CreateExtrusion(pathCopy[pathCopy.Count - 2],
					pathCopy[0], pathCopy[1]));
			}



			Matrix johp = new Matrix();

			double scale = 1;

			double radius_total = pathCopy.Length();
			double radiusprogress = 0.0;

			// Per vertex: mitre stretch from GetDiagonalScale, or GetDiagonalScale2 at an end with
			// a user vector, then orientation along pdir, uniform taper, move to the vertex, and
			// pathMatrix through cumformatrix.
			for (ip = 0; ip < pdir.Count; ip++)
			{
				johp.IdentityMatrix();

				if (ip > 0 && ip < pdir.Count - 1)
				{
					Vector.GetDiagonalScale(pathCopy[ip - 1], pathCopy[ip], pathCopy[ip + 1], ref johp);
				}
				else if (isClosed)
				{
					if (ip == 0)
						Vector.GetDiagonalScale(pathCopy[pdir.Count - 2], pathCopy[ip], pathCopy[ip + 1], ref johp);
					else
						Vector.GetDiagonalScale(pathCopy[ip - 1], pathCopy[ip], pathCopy[1], ref johp);
				}
				else if (ip == 0 && __Start != null)
				{
					gPoint dummy = pathCopy[ip] + (__Start * -1.0);
					Vector.GetDiagonalScale2(pathCopy[ip + 1], pathCopy[ip], dummy, ref johp);
				}
				else if (__End != null && ip != 0)
				{
					gPoint dummy = pathCopy[ip] + (__End);
					Vector.GetDiagonalScale2(pathCopy[ip - 1], pathCopy[ip], dummy, ref johp);                    
				}

				johp.ApplyECS2WCS(pdir[ip]);

		
				// The taper uses the fraction of path length covered before this vertex. Example:
				// SectionScale 2, length 10, 4 covered: scale 1.4, or 1.6 on a reversed path.
				if (inversePath)
				    scale = SectionScale - ((SectionScale - 1.0) * 
							(radiusprogress / radius_total));
				else
					scale = 1.0 + ((SectionScale - 1) * 
							(radiusprogress / radius_total));

				johp.ScaleMatrix(scale, scale, scale);

				johp.TranslateMatrix(pathCopy[ip]);

				// Progress is added after the scale is taken, so vertex ip uses the length up to
				// itself.
				if (ip < pathCopy.Count - 1)
					radiusprogress += pathCopy[ip].Distance3D(pathCopy[ip + 1]);

				for (int ih = 0; ih < sectionCopy.Count; ih++)
				{
					gPoint q = johp.Transform(sectionCopy[ih]);
					q = cumformatrix.Transform(q);

					retval.vertices.Add(q);

				}

			}

			// Quads join points ih and ih+1 of ring ip with the same points of ring ip+1, 1-based,
			// closed by -1. Example: a 3-point section gives (1,2,5,4) and (2,3,6,5) between the
			// first two rings; no quad closes the section's last point to its first.
			for (ip = 0; ip < pdir.Count - 1; ip++)
			{
				for (int ih = 0; ih < sectionCopy.Count - 1; ih++)
				{
					int face = ip * sectionCopy.Count + (ih + 1);
					retval.facelist.AddItem(face);
					face = ip * sectionCopy.Count + (ih + 2);
					retval.facelist.AddItem(face);
					face = (ip + 1) * sectionCopy.Count + (ih + 2);
					retval.facelist.AddItem(face);
					face = (ip + 1) * sectionCopy.Count + (ih + 1);
					retval.facelist.AddItem(face);
					face = -1;
					retval.facelist.AddItem(face);
				}
			}

			// These matrices repeat the ring placement at the first and last vertex; the start
			// taper term is 0 and the end uses the accumulated length.
			startSectionMatrix = new Matrix();
			if (pathCopy.Count > 1 && pdir.Count > 1)
				Vector.GetDiagonalScale2(pathCopy[1], pathCopy[0], pathCopy[0] + (pdir[0] * -1), ref startSectionMatrix);
			startSectionMatrix.ApplyECS2WCS(pdir[0]);

			if (inversePath)
				scale = SectionScale - ((SectionScale - 1.0) * (0 / radius_total));
			else
				scale = 1.0 + ((SectionScale - 1.0) * (0 / radius_total));
			startSectionMatrix.ScaleMatrix(scale, scale, scale);

			startSectionMatrix.TranslateMatrix(pathCopy[0]);
			startSectionMatrix.Multiply(cumformatrix);

			endSectionMatrix = new Matrix();
			if (pathCopy.Count > 1 && pdir.Count > 1)
				Vector.GetDiagonalScale2(pathCopy[pathCopy.Count - 2], pathCopy[pathCopy.Count - 1],
					pathCopy[pathCopy.Count - 1] + pdir[pdir.Count - 1], ref endSectionMatrix);

			endSectionMatrix.ApplyECS2WCS(pdir[pdir.Count - 1]);

			if (inversePath)
				scale = SectionScale - ((SectionScale - 1.0) * (radiusprogress / radius_total));
			else
				scale = 1.0 + ((SectionScale - 1) * (radiusprogress / radius_total));
			endSectionMatrix.ScaleMatrix(scale, scale, scale);
					
			endSectionMatrix.TranslateMatrix(pathCopy[pathCopy.Count - 1]);
			endSectionMatrix.Multiply(cumformatrix);

			//faces
			if (TopBottomFaces)
			{
				// Caps are built for open paths, or closed ones whose ends differ in scale.
				// Tristrip indices are offset past existing vertices and negated, read in groups
				// of five with the fifth, the separator, copied as is.
				if (!isClosed || SectionScale != 1.0)
				{
					GpcWrapper.ClippingPolygon sh = new GpcWrapper.ClippingPolygon(sectionCopy);
					GpcWrapper.ClippingPolyFace facepoly = new GpcWrapper.ClippingPolyFace();
					GpcWrapper.ClippingPolyFace tristrip = sh.ToTristrip().ToPolyface() as GpcWrapper.ClippingPolyFace;
					if (tristrip != null)
					{
						facepoly.vertices.AddRange(tristrip.vertices);
						facepoly.facelist.AddRange(tristrip.facelist);

						int start = retval.vertices.Count;
						
						// Start cap at the first ring; the second cap takes facepoly's vertices
						// through the end matrix.
						startSectionMatrix.Transform(tristrip.vertices);
						for (int j = 0; j < tristrip.facelist.Count; j += 5)
						{
							for (int jj = 0; jj < 4; jj++)
							{
								retval.facelist.AddItem((Math.Abs(tristrip.facelist[j + jj]) + start) * -1);
							}
							retval.facelist.AddItem(tristrip.facelist[j + 4]);
						}
						retval.vertices.AddRange(tristrip.vertices);

						start = retval.vertices.Count;
						endSectionMatrix.Transform(facepoly.vertices);
						for (int j = 0; j < facepoly.facelist.Count; j += 5)
						{
							for (int jj = 0; jj < 4; jj++)
							{
								retval.facelist.AddItem((Math.Abs(facepoly.facelist[j + jj]) + start) * -1);
							}
							retval.facelist.AddItem(facepoly.facelist[j + 4]);
						}
						retval.vertices.AddRange(facepoly.vertices);
					}
				}
			}
			// moveOrigin is put in front of the returned matrices so they apply to the section in
			// its original coordinates; the caps used them without it because sectionCopy had
			// already been moved.
			startSectionMatrix = moveOrigin * startSectionMatrix;
			endSectionMatrix = moveOrigin * endSectionMatrix;
			return retval;
		}


		/// <summary>
		/// Sweeps a section of one or more loops along a path with three rings per segment: at the
		/// segment start or previous midpoint, at the mitred vertex, and at the next midpoint or
		/// the end, so consecutive segments meet at shared midpoints. Returns the rings, quads
		/// between them and, for open paths, caps from the loops' XOr contours.
		/// </summary>
		public static GpcWrapper.ClippingPolyFace Generate3dPathSection(vdArray<gPoints> section2d, gPoint sectionBasePoint2d, gPoints path,
			double SectionAngle, double SectionScale, Vector startVector, Vector endVector, bool TopBottomFaces)
		{
			// Normalised copies; the caller's vectors are untouched.
			Vector __Start = null;
			Vector __End = null;

			if (startVector != null)
			{
				__Start = (new Vector(startVector));
				__Start.Normalize();
			}
			if (endVector != null)
			{
				__End = (new Vector(endVector));
				__End.Normalize();
			}

			GpcWrapper.ClippingPolyFace retval = new GpcWrapper.ClippingPolyFace();
			int seccount = 0;

			if (SectionScale == 0)
				SectionScale = 1;

			// Without a base point the section is used as given, with neither the flip nor the
			// SectionAngle rotation.
			Matrix scale_transform = new Matrix();
			if (sectionBasePoint2d != null)
			{
				scale_transform.TranslateMatrix(sectionBasePoint2d * -1.0);


				scale_transform.ApplyECS2WCS(new Vector(0, 0, -1));
				scale_transform.RotateZMatrix(Globals.HALF_PI + SectionAngle);
			}

			vdArray<gPoints> sec_ = new vdArray<gPoints>();

			// seccount counts points over all loops and is the ring size in the face indices;
			// loops are cloned, brought to a common winding and moved by scale_transform.
			foreach (gPoints item_l in section2d)
			{
				seccount += item_l.Count;
				gPoints item = item_l.Clone() as gPoints;
				if (item.Area() < 0)
					item.Reverse();

				scale_transform.Transform(item);
				sec_.AddItem(item);
			}


			bool inversePath = false;
			// Unlike the loops, path is reversed in place, so a caller's path with negative Area
			// comes back reversed.
			if (path.Area() < 0)
			{
				path.Reverse();
				inversePath = true;
				Vector temp = __Start;
				__Start = __End;
				__End = temp;
			}

			bool isClosed = path.IsClosed();
			Matrix[] tranformations = new Matrix[2];
			int ip;

			Matrix streetCornerLeftST = null;
			Matrix streetCornerRightEN = null;
			double scale = 1, scale1 = 1, scale2 = 1;

			double radius_total = path.Length();
			double radiusprogress = 0.0;
			gPoint __prev = path[0];
			// A two-point path makes one pass with two rings, at its ends, and one band of quads.
			bool only_2_pts = path.Count == 2;

			// On an open path the pass for the last point breaks out; its end ring was placed by
			// the previous pass.
			for (ip = 1; ip < path.Count; ip++)
			{
				//calculate end face

				if (!isClosed && ip == path.Count - 1 && !only_2_pts)
					break;

				gPoint p1 = path[ip - 1];
				gPoint p2 = path[ip];
				// After the first segment, or on a closed path, p1 is the incoming segment's
				// midpoint, where the previous pass's third ring sits.
				if (ip > 1 || isClosed)
					p1 = gPoint.MidPoint(p1, p2);

				gPoint p3;
				// p3 is the next point, the midpoint toward path[1] on the closing pass, or p2
				// itself for a two-point path; before the last segment it moves to the outgoing
				// segment's midpoint.
				if (ip < path.Count - 1)
					p3 = path[ip + 1];
				else
					p3 = gPoint.MidPoint(p2, path[1]);

				if (ip < path.Count - 2 || (isClosed && ip == path.Count - 2))
					p3 = gPoint.MidPoint(p2, p3);

				double passed_radius, passed_radius2;

				// radiusprogress runs through __prev, p1, p2 and p3, giving the path length at
				// each ring for its taper scale.
				radiusprogress += __prev.Distance3D(p1);
				passed_radius = radiusprogress;
				radiusprogress += p1.Distance3D(p2);
				passed_radius2 = radiusprogress;
				radiusprogress += p2.Distance3D(p3);

				__prev = p3;
				if (inversePath)
				{
					scale =
						SectionScale - ((SectionScale - 1.0) * (passed_radius / radius_total));
					scale1 =
						SectionScale - ((SectionScale - 1.0) * (passed_radius2 / radius_total));
					scale2 =
						SectionScale - ((SectionScale - 1.0) * (radiusprogress / radius_total));
				}
				else
				{
					scale =
						1.0 + ((SectionScale - 1.0) * (passed_radius / radius_total));
					scale1 =
						1.0 + ((SectionScale - 1.0) * (passed_radius2 / radius_total));
					scale2 =
						1.0 + ((SectionScale - 1.0) * (radiusprogress / radius_total));
				}
				double xDirScale = 1;
				// direction is the corner plane's normal; w1 = direction × heading is the ring's
				// second axis, and a zero w1 on a straight run falls back to heading alone.
				Vector direction = Vector.NormalVector(p1, p2, p3);

				Matrix quatranstform = new Matrix();

				Vector heading = Vector.CreateExtrusion(p1, p2);

				Vector w1;

				// On an open path's first segment a start vector replaces the heading, flipped to
				// agree with the segment, with an x stretch from GetDiagonalScale2 for the slant.
				if (ip == 1 && __Start != null && !isClosed)
				{
					double dt = __Start.Dot(heading);
					heading = __Start * (dt > 0 ? 1 : -1);
					xDirScale = Vector.GetDiagonalScale2(p1 + __Start, p1, p2);
				}

				w1 = Vector.CrossProduct(direction, heading);

				// lastangle is the negated 2D angle of the new frame's X axis seen in the previous
				// ring's frame, applied as a Z rotation so rings keep their twist between passes;
				// it is 0 on the first pass.
				double lastangle = 0;
				if (tranformations[0] != null)
				{
					Matrix tmp2 = new Matrix();
					tmp2.ApplyECS2WCS(heading, w1);
					tmp2.TranslateMatrix(p1);
					tmp2.Multiply(tranformations[0]);
					lastangle =
						-tmp2.Xdir.Angle2DDirection();
				}

				quatranstform.RotateZMatrix(lastangle);
				quatranstform.ScaleMatrix(xDirScale * scale, scale, scale);
				if (w1 == new Vector(0, 0, 0))
					quatranstform.ApplyECS2WCS(heading);
				else
					quatranstform.ApplyECS2WCS(heading, w1);
				quatranstform.TranslateMatrix(p1);

				// The first ring's matrix is kept for the start cap.
				if (ip == 1)
					streetCornerLeftST = new Matrix(quatranstform);

				foreach (gPoints sec_i in sec_)
				{
					for (int iip = 0; iip < sec_i.Count; iip++)
					{
						gPoint p = (quatranstform.Transform(sec_i[iip]));
						retval.vertices.Add(p);
					}
				}

				// Middle ring at p2, headed by CreateExtrusion of the three points and stretched
				// by GetDiagonalScale.
				if (!only_2_pts)
				{
					quatranstform = new Matrix();

					heading = Vector.CreateExtrusion(p1, p2, p3);
					xDirScale = Vector.GetDiagonalScale(p1, p2, p3);

					quatranstform.RotateZMatrix(lastangle);

					quatranstform.ScaleMatrix(xDirScale * scale1, scale1, scale1);
					w1 = Vector.CrossProduct(direction, heading);
					if (w1 == new Vector(0, 0, 0))
						quatranstform.ApplyECS2WCS(heading);
					else
						quatranstform.ApplyECS2WCS(heading, w1);
					quatranstform.TranslateMatrix(p2);

					foreach (gPoints sec_i in sec_)
					{
						for (int iip = 0; iip < sec_i.Count; iip++)
						{
							gPoint p = (quatranstform.Transform(sec_i[iip]));
							retval.vertices.Add(p);
						}
					}
				}

				quatranstform = new Matrix();
				heading = Vector.CreateExtrusion(p2, p3);
				if (only_2_pts)
					heading = Vector.CreateExtrusion(p1, p2);
				xDirScale = 1.0;

				// On an open path's last segment an end vector replaces the heading, as at the
				// start.
				if (__End != null && ip == path.Count - 2 && !isClosed)
				{
					double dt = __End.Dot(heading);
					heading = __End * (dt > 0 ? 1 : -1);
					xDirScale = Vector.GetDiagonalScale2(p2, p3, p3 + __End);
					if (only_2_pts)
						xDirScale = Vector.GetDiagonalScale2(p1, p2, p2 + __End);
				}

				quatranstform.RotateZMatrix(lastangle);
				quatranstform.ScaleMatrix(xDirScale * scale2, scale2, scale2);
				w1 = Vector.CrossProduct(direction, heading);
				if (w1 == new Vector(0, 0, 0))
					quatranstform.ApplyECS2WCS(heading);
				else
					quatranstform.ApplyECS2WCS(heading, w1);

				quatranstform.TranslateMatrix(p3);

				// Overwritten on each pass, so the last pass's third ring becomes the end cap's
				// matrix.
				streetCornerRightEN = new Matrix(quatranstform);

				foreach (gPoints sec_i in sec_)
				{
					for (int iip = 0; iip < sec_i.Count; iip++)
					{
						gPoint p = (quatranstform.Transform(sec_i[iip]));
						retval.vertices.Add(p);
					}
				}


				// Inverse kept for the next pass's lastangle.
				tranformations[0] = quatranstform.GetInvertion();

				// Each pass adds three rings of seccount points, so its vertices follow (ip -
				// 1)·3·seccount earlier ones.
				int extr = (ip - 1) * seccount * 3;
				int extrx;
				int secIndex = 0;

				foreach (gPoints sec_i in sec_)
				{
					// Quads from ring one to ring two, 1-based; secIndex skips one more after each
					// loop so no quad bridges two loops. Example: loops of 4 and 3 points
					// (seccount 7) start quads at 1, 2, 3 and 5, 6. The first index is negated
					// except on an open path's first segment.
					for (int iip = 0; iip < sec_i.Count - 1; iip++)
					{
						extrx = (secIndex + 1) + extr;
						if (ip != 1 || isClosed)
							extrx *= -1;
						retval.facelist.AddItem(extrx);
						extrx = (secIndex + 2) + extr;
						retval.facelist.AddItem(extrx);
						extrx = seccount + (secIndex + 2) + extr;
						retval.facelist.AddItem(extrx);
						extrx = seccount + (secIndex + 1) + extr;
						retval.facelist.AddItem(extrx);
						extrx = -1;
						retval.facelist.AddItem(extrx);
						secIndex++;
					}
					secIndex++;
				}
				// For a two-point path the band just built runs from the start ring to the end
				// ring, because the middle ring was skipped.
				if (only_2_pts)
					break;

				secIndex = 0;
				foreach (gPoints sec_i in sec_)
				{
					// Quads from ring two to ring three; the third index is negated except on an
					// open path's last segment.
					for (int iip = 0; iip < sec_i.Count - 1; iip++)
					{
						extrx = seccount + (secIndex + 1) + extr;
						retval.facelist.AddItem(extrx);
						extrx = seccount + (secIndex + 2) + extr;
						retval.facelist.AddItem(extrx);
						extrx = seccount * 2 + (secIndex + 2) + extr;
						if (ip != path.Count - 2 || isClosed)
							extrx *= -1;
						retval.facelist.AddItem(extrx);
						extrx = seccount * 2 + (secIndex + 1) + extr;
						retval.facelist.AddItem(extrx);
						extrx = -1;
						retval.facelist.AddItem(extrx);
						secIndex++;
					}
					secIndex++;
				}
			}

			//faces
			if (!isClosed && TopBottomFaces)
			{
				// One XOr per loop, so nested loops become holes in the caps; the cap is merged
				// twice, moved to the first and last ring.
				vdArray<GpcWrapper.ClippingOperation> ops = new vdArray<GpcWrapper.ClippingOperation>();
				foreach (gPoints pol in sec_)
					ops.AddItem(GpcWrapper.ClippingOperation.XOr);

				GpcWrapper.ClippingPolyFace polf = PolygonClipper.getCountoursPolyface(sec_, ops);

				if (polf != null && streetCornerLeftST != null && streetCornerRightEN != null)
				{
					retval.Merge(polf.GetTransformCopy(streetCornerLeftST), true);
					retval.Merge(polf.GetTransformCopy(streetCornerRightEN), true);
				}
			}

			return retval;
		}



		/// <summary>
		/// Combines the 16 entries, each rounded to 10 decimals, in row order with multiplier 31,
		/// so matrices agreeing after rounding hash alike; values either side of a rounding step
		/// still hash differently.
		/// </summary>
		public static int GetCompareHash(Matrix value)
		{
			int decimalprecision = 10;
			int hash = unchecked(17 * 31);
			hash = hash * 31 + GetCompareHash(value.A00, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A01, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A02, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A03, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A10, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A11, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A12, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A13, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A20, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A21, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A22, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A23, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A30, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A31, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A32, decimalprecision);
			hash = hash * 31 + GetCompareHash(value.A33, decimalprecision);
			return hash;
		}
		/// <summary>
		/// Gets a hash using the MiviTro.Geometry.Globals.CompareDecimalPrecision
		/// </summary>
		public static int GetCompareHash(double value, int decimalprecision=-1)
		{
			// Precision 0 hashes the raw value; a negative one, the default, uses
			// CompareDecimalPrecision; Math.Round accepts 0 to 15 digits. Example at 8 digits:
			// 4.999e-9 rounds to 0 and 5.001e-9 to 1e-8, so values 2e-12 apart hash differently.
			if (decimalprecision == 0)
				return value.GetHashCode();
			if (decimalprecision < 0)
				return Math.Round(value, CompareDecimalPrecision).GetHashCode();
			return Math.Round(value, decimalprecision).GetHashCode();
		}

		public static int GetCompareHashAngle(double value, int decimalprecision = -1)
		{
			// Angles are first normalised with tolerance 10^-precision and 2PI mapped to 0, so 0
			// and 2PI hash alike; at precision 8, VD_TWOPI becomes 0. Precision 0 gives tolerance
			// 0.
			double enf = 0;
			if (decimalprecision < 0)
				decimalprecision = CompareDecimalPrecision;
			if (decimalprecision > 0)
				enf = 1.0 / Math.Pow(10, decimalprecision);
			value = FixAngle(value, enf, true);
			if (decimalprecision == 0)
				return value.GetHashCode();
			if (decimalprecision < 0)
				return Math.Round(value, CompareDecimalPrecision).GetHashCode();
			return Math.Round(value, decimalprecision).GetHashCode();
		}
		/// <summary>
		/// Gets a hash using the MiviTro.Geometry.Globals.CompareDecimalPrecision
		/// </summary>
		public static int GetCompareHash(gPoint value)
		{
			// x, y and z hashed at CompareDecimalPrecision and combined with multiplier 23.
			int hash = unchecked(17 * 23 + GetCompareHash(value.x));
			hash = hash * 23 + GetCompareHash(value.y);
			hash = hash * 23 + GetCompareHash(value.z);
			return hash;
		}

		/// <summary>
		/// Gets a hash using the MiviTro.Geometry.Globals.CompareDecimalPrecision
		/// </summary>
		public static int GetCompareHash(Vertex value)
		{
			// As for gPoint, with Bulge as a fourth term.
			int hash = unchecked(17 * 23 + GetCompareHash(value.x));
			hash = hash * 23 + GetCompareHash(value.y);
			hash = hash * 23 + GetCompareHash(value.z);
			hash = hash * 23 + GetCompareHash(value.Bulge);
			return hash;
		}
		/// <summary>
		/// The decimal prevision for a value that is used when comparing it with other objects.
		/// </summary>
		public static int CompareDecimalPrecision = 8;
		/// <summary>
		/// Limits the value that MiviTro can use to compare an object to an other object
		/// </summary>
		public static int CompareCollectionLimit = 0;

	}
}
