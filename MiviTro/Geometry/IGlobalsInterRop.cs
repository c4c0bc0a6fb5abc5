/*
 * Exposes shared geometry helpers and tolerance settings to COM: angle conversion and
 * normalization, arc and bulge conversion, point-on-curve tests, line, circle, ellipse and plane
 * intersections, sampling of curves into gPoints, and the constants and equality tolerances these
 * helpers are configured with.
 */
using System;
using System.Runtime.InteropServices;

namespace MiviTro.Geometry
{
    [Guid("64C99507-F751-45BF-8A0C-FA7C99A705C4")]
    [ComVisible(true)]
    public interface IGlobalsInterRop
    {
        /// <summary>
        /// Arc2Bulge and Bulge2Arc convert between an arc given by center, radius and angles and a
        /// bulge value between two vertices; Bulge2Arc returns the arc through out parameters.
        /// </summary>
        double Arc2Bulge(gPoint Center, double Radius, double Startangle, double Endangle);
        /// <summary>
        /// The circle through sp, mp and ep comes back as cen and rad, with sa and ea bounding the
        /// arc; three collinear points define no circle.
        /// </summary>
        bool ArcFrom3Points(gPoint sp, gPoint ep, gPoint mp, out gPoint cen, out double rad, out double sa, out double ea);
        /// <summary>
        /// eq is the tolerance used to compare the two values, and AreEqualAngle takes its own
        /// tolerance for angles.
        /// </summary>
        bool AreEqual(double val1, double val2, double eq);
        bool AreEqualAngle(double ang1, double ang2, double equality);
        bool Bulge2Arc(Vertex p1, Vertex p2, out gPoint Center, out double Radius, out double Startangle, out double Endangle);
        /// <summary>
        /// Sin and Cos take radians, as their parameter names say; DegreesToRadians turns 180 into
        /// PI, and RadiansToDegrees turns PI back into 180.
        /// </summary>
        double Cos(double angleRadius);
        double DegreesToRadians(double degrees);
        double DistancePointToPlane(gPoint point, Vector PlaneNormal, gPoint PlanePoint);
        double distPointFromLine(gPoint pt, gPoint p1, gPoint p2);

		double EPSILON	{get;}
        double FixAngle(double inangle);
		double GetAngle(gPoint p1, gPoint p2);
        Box getArcBox(gPoint Center, double Radius, double StartAngle, double EndAngle);
        /// <summary>
        /// The sample-point methods return a curve as a list of gPoints, where nSegments or
        /// nPerSegment sets how many pieces the curve or each of its spans is split into.
        /// </summary>
        gPoints GetArcSamplePoints(int nSegments, double rad, double sa, double ea);
        double GetAreaFrom3Pts(gPoint p1, gPoint p2, gPoint p3);
        /// <summary>
        /// The spline samplers take control points with optional weights and knots as DoubleArray,
        /// and an isclosed flag that selects a closed curve.
        /// </summary>
        gPoints GetQubicSPlineSamplePoints(int nPerSegment, gPoints pControlPoints, DoubleArray weights, DoubleArray knots, bool isclosed);
        
		gPoint getCircleCenFrom3Pts(gPoint p1, gPoint p2, gPoint p3);
        gPoint getEllipsePointOnAngle(double angle, double MajorAxis, double MinorAxis);
        gPoints GetEllipseSamplePoints(int nSegments, double MajorAxis, double MinorAxis, double sa, double ea);
        gPoints GetFitQubicSPlineSamplePoints(int nPerSegment, gPoints pFittingPoints, bool isclosed, Vector stangent, Vector etangent);
        gPoints GetQuadraticBezierSPlineSamplePoints(int nPerSegment, gPoints pControlPoints, bool isclosed);
        gPoints GetQuadraticSPlineSamplePoints(int nPerSegment, gPoints pControlPoints, DoubleArray weights, DoubleArray knots, bool isclosed);
		double HALF_PI		{get;}

		double IncludedAngle(gPoint p1, gPoint p2, gPoint p3);
        /// <summary>
        /// The plane intersections return their points through out parameters and an int result.
        /// </summary>
        int Intersection3DSegmentPlane(gPoint LinePoint1, gPoint LinePoint2, Vector PlaneNormal, gPoint PlanePoint, out gPoint I);
        int Intersection3DTrianglePlane(gPoint Tp1, gPoint Tp2, gPoint Tp3, Vector PlaneNormal, gPoint PlanePoint, out gPoint p1, out gPoint p2);
        /// <summary>
        /// Unlike the plane intersections, these circle, line and ellipse intersections take their
        /// result points as ordinary gPoint arguments instead of out parameters.
        /// </summary>
        int IntersectionCC2D(gPoint o1, double r1, gPoint o2, double r2, gPoint int1, gPoint int2);
        int IntersectionLC2D(gPoint p1, gPoint p2, gPoint cen, double rad, gPoint int1, gPoint int2);
        int IntersectionLE2D(gPoint Line1, gPoint Line2, double MajorAxis, double MinorAxis, gPoint retpt1, gPoint retpt2);
        int IntersectionLL2D(gPoint p1, gPoint p2, gPoint p3, gPoint p4, gPoint retpt);
        int IntersectionLL3D(gPoint p1, gPoint p2, gPoint p3, gPoint p4, gPoint retpt);

		/// <summary>
		/// Read-only angle constants used by the helpers, next to PI, HALF_PI and the VD_ values.
		/// </summary>
		double PI			{get;}
        bool PointInTriangle(gPoint pt, gPoint triPt1, gPoint triPt2, gPoint triPt3);
        bool PointOnArc(gPoint Center, double Radius, double arcStartAngle, double arcEndAngle, gPoint pointToTest);
        bool PointOnCircle(gPoint Center, double Radius, gPoint pointToTest);
        bool PointOnEllipse(double MajorAxis, double MinorAxis, gPoint pt);
        bool PointOnEllipticArc(double MajorAxis, double MinorAxis, double sa, double ea, gPoint pt);
        bool PointOnLine(gPoint p1, gPoint p2, gPoint pt);
        bool PointOnLine3d(gPoint p1, gPoint p2, gPoint pt);
        double RadiansToDegrees(double radians);
        double Sin(double angleRadius);
		double VD_270PI		{get;}
		double VD_PI_OVER_180{get;}
		double VD_TWOPI		{get;}

		/// <summary>
		/// Read-write default tolerances for pixel, scale, 2D and 3D matrix, point-on-plane, area,
		/// angular, mouse-move, linear, point, vector and bulge comparisons, plus a maximum pixel
		/// size.
		/// </summary>
		double DefaultPixelEquality{get;set;}
		double DefaultScaleEquality{get;set;}
		double Default2DMatrixEquality{get;set;}
		double MaximunPixelSize{get;set;}
		double Default3DMatrixEquality{get;set;}
		double DefaultPointOnPlaneEquality{get;set;}
		double DefaultAreaEquality{get;set;}
		double DefaultAngularEquality{get;set;}
		double DefaultMouseMoveEquality{get;set;}
		double DefaultLinearEquality{get;set;}
		double DefaultPointEquality{get;set;}
		double DefaultVectorEquality{get;set;}
		double DefaultBulgeEquality{get;set;}

		/// <summary>
		/// The matrix used for intersection work and the choice of advanced polyline algorithm are
		/// also settable.
		/// </summary>
		MiviTro.Geometry.Matrix IntersectionViewMatrix {get;set;}
		PlineOperations.AdvancedAlgorithm UseAdvancedAlgorithm{get;set;}
		double DgnComplexStringEquality {get;set;}
	}
}
