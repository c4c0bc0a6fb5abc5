/*
 * Exposes the library's shared geometry settings and helper routines to COM clients through a
 * single creatable object that holds no state of its own. Every tolerance property reads and
 * writes static fields of Globals, and UseAdvancedAlgorithm reads and writes PlineOperations, so a
 * change made through any instance is seen by every other instance and by all .NET code that reads
 * those statics. Each method passes its arguments unchanged to the Globals method of the same name
 * and returns that result with no extra checks. The trigonometric properties return fixed literals
 * rather than values computed at run time.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
namespace MiviTro.Geometry {

    #region class GlobalsInterRop 
    /// <summary>
    /// ClassInterfaceType.None with ComDefaultInterface means COM clients reach these members only
    /// through IGlobalsInterRop, so a member added here but not to that interface is invisible to
    /// them; the fixed Guid is the class identity that registered clients bind to.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IGlobalsInterRop))]
    [Guid("C6C59B29-E759-452D-A0FE-14BB05179D72")]
    public class GlobalsInterRop : IGlobalsInterRop
    {
        /// <summary>
        /// Name string of this class, kept as a constant so it can be compared without reflection.
        /// </summary>
        public const string classname = "GlobalsInterRop";
        #region Constructor
        /// <summary>
        /// COM activation creates the object through this public parameterless constructor; there
        /// is nothing to initialise because all data lives in Globals.
        /// </summary>
        public GlobalsInterRop() { }
        #endregion

        #region IGlobalsInterRop Members
        #region Properties
        /// <summary>
        /// The setter writes process-wide state and is not restored automatically, so callers that
        /// change a tolerance for one operation should put the old value back, as
        /// gTriangles.GetSliceRegionPoints does for point and linear equality.
        /// </summary>
        public double DefaultPixelEquality
        {
            get
            {
                return Globals.DefaultPixelEquality;
            }
            set
            {
                Globals.DefaultPixelEquality=value;
            }
        }
        public double DefaultScaleEquality
        {
            get
            {
                return Globals.DefaultScaleEquality;
            }
            set
            {
                Globals.DefaultScaleEquality=value;
            }
        }

        public double Default2DMatrixEquality
        {
            get
            {
                return Globals.Default2DMatrixEquality;
            }
            set
            {
                Globals.Default2DMatrixEquality=value;
            }
        }

        /// <summary>
        /// Same pass-through pattern as the equality properties; the value is stored on Globals
        /// rather than on this object.
        /// </summary>
        public double MaximunPixelSize
        {
            get
            {
                return Globals.MaximunPixelSize;
            }
            set
            {
                Globals.MaximunPixelSize=value;
            }
        }
        public double Default3DMatrixEquality
        {
            get
            {
                return Globals.Default3DMatrixEquality;
            }
            set
            {
                Globals.Default3DMatrixEquality=value;
            }
        }
        public double DefaultPointOnPlaneEquality
        {
            get
            {
                return Globals.DefaultPointOnPlaneEquality;
            }
            set
            {
                Globals.DefaultPointOnPlaneEquality=value;
            }
        }
        public double DefaultAreaEquality
        {
            get
            {
                return Globals.DefaultAreaEquality;
            }
            set
            {
                Globals.DefaultAreaEquality=value;
            }
        }
        public double DefaultAngularEquality
        {
            get
            {
                return Globals.DefaultAngularEquality;
            }
            set
            {
                Globals.DefaultAngularEquality=value;
            }
        }
        public double DefaultMouseMoveEquality
        {
            get
            {
                return Globals.DefaultMouseMoveEquality;
            }
            set
            {
                Globals.DefaultMouseMoveEquality=value;
            }
        }
        public double DefaultLinearEquality
        {
            get
            {
                return Globals.DefaultLinearEquality;
            }
            set
            {
                Globals.DefaultLinearEquality=value;
            }
        }
        /// <summary>
        /// gTriangles.GetSliceRegionPoints temporarily sets this to 1/10^precision (precision 3
        /// gives 0.001), so a read made while that method runs returns the temporary value, not the
        /// caller's setting.
        /// </summary>
        public double DefaultPointEquality
        {
            get
            {
                return Globals.DefaultPointEquality;
            }
            set
            {
                Globals.DefaultPointEquality=value;
            }
        }
        public double DefaultVectorEquality
        {
            get
            {
                return Globals.DefaultVectorEquality;
            }
            set
            {
                Globals.DefaultVectorEquality=value;
            }
        }
        public double DefaultBulgeEquality
        {
            get
            {
                return Globals.DefaultBulgeEquality;
            }
            set
            {
                Globals.DefaultBulgeEquality=value;
            }
        }

        /// <summary>
        /// Read-only literal rounded to about thirteen decimals; it is not derived from Math.PI, so
        /// results may differ from Math.PI/180 in the last digits.
        /// </summary>
        public double VD_PI_OVER_180
        {
            get
            {
                return 0.017453292519943;
            }
        }

        /// <summary>
        /// Literal equal to three times HALF_PI as written here, to the same rounding.
        /// </summary>
        public double VD_270PI
        {
            get
            {
                return 4.7123889803844;
            }
        }

        /// <summary>
        /// Literal equal to twice the PI literal below; like the other constants it has no setter.
        /// </summary>
        public double VD_TWOPI
        {
            get
            {
                return 6.2831853071796;
            }
        }
        #endregion
        public double PI
        {
            get
            {
                return 3.1415926535898;
            }
        }
        public double HALF_PI
        {
            get
            {
                return 1.5707963267948;
            }
        }
        /// <summary>
        /// double.Epsilon is the smallest positive subnormal double (about 4.9e-324), so an
        /// equality test against it behaves almost like an exact comparison.
        /// </summary>
        public double EPSILON
        {
            get
            {
                return double.Epsilon;
            }
        }

        #region Methods

        /// <summary>
        /// Returns the int produced by Globals.IntersectionLE2D; any points written into retpt1 and
        /// retpt2 come from that call alone.
        /// </summary>
        public int IntersectionLE2D(gPoint Line1,gPoint Line2,double MajorAxis,double MinorAxis,gPoint retpt1,gPoint retpt2)
        {
            return Globals.IntersectionLE2D(Line1,Line2,MajorAxis,MinorAxis,retpt1,retpt2);
        }
        public bool PointOnEllipse(double MajorAxis,double MinorAxis,gPoint pt)
        {
            return Globals.PointOnEllipse(MajorAxis,MinorAxis,pt);
        }
        public bool PointOnEllipticArc(double MajorAxis,double MinorAxis,double sa,double ea,gPoint pt)
        {
            return Globals.PointOnEllipticArc(MajorAxis,MinorAxis,sa,ea,pt);
        }
        /// <summary>
        /// The 3D and 2D line intersections share the same argument order, two points per line
        /// followed by the receiving point.
        /// </summary>
        public int IntersectionLL3D(gPoint p1,gPoint p2,gPoint p3,gPoint p4,gPoint retpt)
        {
            return Globals.IntersectionLL3D(p1,p2,p3,p4,retpt);
        }
        public int IntersectionLL2D(gPoint p1,gPoint p2,gPoint p3,gPoint p4,gPoint retpt)
        {
            return Globals.IntersectionLL2D(p1,p2,p3,p4,retpt);
        }
        public int IntersectionCC2D(gPoint o1,double r1,gPoint o2,double r2,gPoint int1,gPoint int2)
        {
            return Globals.IntersectionCC2D(o1,r1,o2,r2,int1,int2);
        }
        public int IntersectionLC2D(gPoint p1,gPoint p2,gPoint cen,double rad,gPoint int1,gPoint int2)
        {
            return Globals.IntersectionLC2D(p1,p2,cen,rad,int1,int2);
        }
        public bool PointOnArc(gPoint Center,double Radius,double arcStartAngle,double arcEndAngle,gPoint pointToTest)
        {
            return Globals.PointOnArc(Center,Radius,arcStartAngle,arcEndAngle,pointToTest);
        }
        public bool PointOnCircle(gPoint Center,double Radius,gPoint pointToTest)
        {
            return Globals.PointOnCircle(Center,Radius,pointToTest);
        }
        public bool PointOnLine(gPoint p1,gPoint p2,gPoint pt)
        {
            return Globals.PointOnLine(p1,p2,pt);
        }
        public bool PointOnLine3d(gPoint p1,gPoint p2,gPoint pt)
        {
            return Globals.PointOnLine3d(p1,p2,pt);
        }

        public double distPointFromLine(gPoint pt,gPoint p1,gPoint p2)
        {
            return Globals.distPointFromLine(pt,p1,p2);
        }
        /// <summary>
        /// The returned collection is the object built by Globals; this wrapper does not copy it.
        /// </summary>
        public gPoints GetArcSamplePoints(int nSegments,double rad,double sa,double ea)
        {
            return Globals.GetArcSamplePoints(nSegments,rad,sa,ea);
        }
        public gPoints GetEllipseSamplePoints(int nSegments,double MajorAxis,double MinorAxis,double sa,double ea)
        {
            return Globals.GetEllipseSamplePoints(nSegments,MajorAxis,MinorAxis,sa,ea);
        }
        /// <summary>
        /// The weights and knots arrays are handed through as given, so their length rules are
        /// those of the Globals routine.
        /// </summary>
        public gPoints GetQuadraticSPlineSamplePoints(int nPerSegment,gPoints pControlPoints,DoubleArray weights,DoubleArray knots,bool isclosed)
        {
            return Globals.GetQuadraticSPlineSamplePoints(nPerSegment,pControlPoints,weights,knots,isclosed);
        }
        public gPoints GetQuadraticBezierSPlineSamplePoints(int nPerSegment,gPoints pControlPoints,bool isclosed)
        {
            return Globals.GetQuadraticBezierSPlineSamplePoints(nPerSegment,pControlPoints,isclosed);
        }
        public gPoints GetFitQubicSPlineSamplePoints(int nPerSegment,gPoints pFittingPoints,bool isclosed,Vector stangent,Vector etangent)
        {
            return Globals.GetFitQubicSPlineSamplePoints(nPerSegment,pFittingPoints,isclosed,stangent,etangent);
        }
        public gPoints GetQubicSPlineSamplePoints(int nPerSegment,gPoints pControlPoints,DoubleArray weights,DoubleArray knots,bool isclosed)
        {
            return Globals.GetQubicSPlineSamplePoints(nPerSegment,pControlPoints,weights,knots,isclosed);
        }
        public double IncludedAngle(gPoint p1,gPoint p2,gPoint p3)
        {
            return Globals.IncludedAngle(p1,p2,p3);
        }
        public gPoint getEllipsePointOnAngle(double angle,double MajorAxis,double MinorAxis)
        {
            return Globals.getEllipsePointOnAngle(angle,MajorAxis,MinorAxis);
        }
        public gPoint getCircleCenFrom3Pts(gPoint p1,gPoint p2,gPoint p3)
        {
            return Globals.getCircleCenFrom3Pts(p1,p2,p3);
        }
        public Box getArcBox(gPoint Center,double Radius,double StartAngle,double EndAngle)
        {
            return Globals.getArcBox(Center,Radius,StartAngle,EndAngle);
        }
        /// <summary>
        /// The out parameters are bound directly to Globals' out parameters, so they hold exactly
        /// what that call assigns.
        /// </summary>
        public int Intersection3DTrianglePlane(gPoint Tp1,gPoint Tp2,gPoint Tp3,Vector PlaneNormal,gPoint PlanePoint,out gPoint p1,out gPoint p2)
        {
            return Globals.Intersection3DTrianglePlane(Tp1,Tp2,Tp3,PlaneNormal,PlanePoint,out p1,out p2);
        }
        public int Intersection3DSegmentPlane(gPoint LinePoint1,gPoint LinePoint2,Vector PlaneNormal,gPoint PlanePoint,out gPoint I)
        {
            return Globals.Intersection3DSegmentPlane(LinePoint1,LinePoint2,PlaneNormal,PlanePoint,out I);
        }
        public double DistancePointToPlane(gPoint point,Vector PlaneNormal,gPoint PlanePoint)
        {
            return Globals.DistancePointToPlane(point,PlaneNormal,PlanePoint);
        }
        public double Arc2Bulge(gPoint Center,double Radius,double Startangle,double Endangle)
        {
            return Globals.Arc2Bulge(Center,Radius,Startangle,Endangle);
        }
        /// <summary>
        /// Both vertices are passed in the order received; swapping p1 and p2 changes what Globals
        /// computes for the centre and angles.
        /// </summary>
        public bool Bulge2Arc(Vertex p1,Vertex p2,out gPoint Center,out double Radius,out double Startangle,out double Endangle)
        {
            return Globals.Bulge2Arc(p1,p2,out Center,out Radius,out Startangle,out Endangle);
        }
        public bool PointInTriangle(gPoint pt,gPoint triPt1,gPoint triPt2,gPoint triPt3)
        {
            return Globals.PointInTriangle(pt,triPt1,triPt2,triPt3);
        }
        public bool ArcFrom3Points(gPoint sp,gPoint ep,gPoint mp,out gPoint cen,out double rad,out double sa,out double ea)
        {
            return Globals.ArcFrom3Points(sp,ep,mp,out cen,out rad,out sa,out ea);
        }
        public double GetAreaFrom3Pts(gPoint p1,gPoint p2,gPoint p3)
        {
            return Globals.GetAreaFrom3Pts(p1,p2,p3);
        }
        /// <summary>
        /// Takes the tolerance explicitly instead of reading DefaultAngularEquality, so the global
        /// setting does not affect this call.
        /// </summary>
        public bool AreEqualAngle(double ang1,double ang2,double equality)
        {
            return Globals.AreEqualAngle(ang1,ang2,equality);
        }
        /// <summary>
        /// The tolerance eq is used as given; none of the Default*Equality properties is consulted
        /// here.
        /// </summary>
        public bool AreEqual(double val1,double val2,double eq)
        {
            return Globals.AreEqual(val1,val2,eq);
        }
        public double Cos(double angleRadius)
        {
            return Globals.Cos(angleRadius);
        }
        public double Sin(double angleRadius)
        {
            return Globals.Sin(angleRadius);
        }
        /// <summary>
        /// Returns Globals.FixAngle's result unchanged; any normalisation of the input angle
        /// happens there.
        /// </summary>
        public double FixAngle(double inangle)
        {
            return Globals.FixAngle(inangle);
        }
        public double RadiansToDegrees(double radians)
        {
            return Globals.RadiansToDegrees(radians);
        }
        public double DegreesToRadians(double degrees)
        {
            return Globals.DegreesToRadians(degrees);
        }
        public double GetAngle(gPoint p1,gPoint p2)
        {
            return Globals.GetAngle(p1,p2);
        }
        #endregion
        #endregion
        /// <summary>
        /// Gets or sets the IntersectionViewMatrix.
        /// This controls the behaviour of the intersection detection algorithms.
        /// </summary>
        /// <returns>The current value of the IntersectionViewMatrix.</returns>
        public Matrix IntersectionViewMatrix { get { return Globals.IntersectionViewMatrix; } set { Globals.IntersectionViewMatrix=value; } }

        /// <summary>
        /// Gets or sets the UseAdvancedAlgorithm.
        /// This controls the algorithm that is used for offset.
        /// </summary>
        /// <returns>The current value of the UseAdvancedAlgorithm.</returns>
        public PlineOperations.AdvancedAlgorithm UseAdvancedAlgorithm { get { return PlineOperations.UseAdvancedAlgorithm; }
            // Writes a static on PlineOperations, so the selected offset algorithm applies to
            // every later offset in the process, not just to calls made through this object.
            set { PlineOperations.UseAdvancedAlgorithm=value;}
        }

        /// <summary>
        /// Another pass-through tolerance on Globals, declared outside the interface regions but
        /// still public and read-write.
        /// </summary>
        public double DgnComplexStringEquality
        {
            get
            {
                return Globals.DgnComplexStringEquality;
            }
            set
            {
                Globals.DgnComplexStringEquality=value;
            }
        }
    }
    #endregion
}
