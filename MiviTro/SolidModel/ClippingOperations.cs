/*
 * Slices and boolean-combines polyfaces, and supplies the geometric helpers those operations use.
 * Each public entry point converts its IPolyface inputs to Pface3pt, runs the operation on that
 * form, then writes the mesh back with AddToPolyFace. The helpers classify triangles against a
 * plane and return the cut segment with edge or vertex indices. They also intersect segments with
 * planes, compute unit normals, test tolerant box overlap and measure the overlap of collinear
 * segments. The rest cast a ray against a triangle list, optionally in parallel, and compute a
 * polygon centroid. The static tolerance fields and the parallel-execution flag are shared by all
 * of them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Generics;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Utilities;

namespace MiviTro.SolidModel
{
    public static class ClippingOperations
    {
        /// <summary>
        /// Public and mutable, but the two fields below copy its value once when the class is
        /// initialised, so assigning it later does not change them.
        /// </summary>
        public static double DefaultEquality = 1e-08;
        /// <summary>
        /// CalculateNormal3P uses this for its degenerate-normal test instead of its own equality
        /// argument.
        /// </summary>
        internal static double NormalEquality = DefaultEquality;
        internal static double DivisionByZeroEquality = DefaultEquality;

        /// <summary>
        /// Read on every access, so it tracks the global flags as they change; true only when the
        /// PolyfaceCombineOperations bits are all set. GetRayIntersections passes it to
        /// Evaluate_For.
        /// </summary>
        internal static bool UseParallelFor { get { return (vdRenderGlobalProperties.globalParallelFor & vdRenderGlobalProperties.ParallelFor_Flags.PolyfaceCombineOperations) == vdRenderGlobalProperties.ParallelFor_Flags.PolyfaceCombineOperations; } }

        #region Public functions
        /// <summary>
        /// Returns the sliced polygons formed by slicing a polyface with a plane defined by a point and a normal direction.
        /// </summary>
        /// <param name="pface">The input polyface to be sliced.</param>
        /// <param name="origin">The origin point of the slicing plane.</param>
        /// <param name="direction">The normal direction of the slicing plane.</param>
        /// <param name="progress">A ProgressMeter object to track the progress of the slicing operation.</param>
        /// <param name="equality">The tolerance for point equality in the underlying triangle-triangle intersection computations.</param>
        /// <returns>A collection of gPoints representing the vertices of the sliced polygons.</returns>
        public static vdArray<gPoints> GetSlicedPolygons(IPolyface pface, gPoint origin, Vector direction, ProgressMeter progress, double equality)
        {
            // The equality value is passed to the triangle-level intersection work done by the
            // converted polyface.
            return Pface3pt.frompolyface(pface).GetSlicedPolygons(origin, direction, progress, equality);
        }


        /// <summary>
        /// Slices the input polyface 'result' along a plane defined by 'origin' and 'direction'.
        /// </summary>
        /// <param name="result">The input polyface to be sliced.</param>
        /// <param name="origin">The origin of the plane used for slicing.</param>
        /// <param name="direction">The normal direction of the plane used for slicing.</param>
        /// <param name="CreateCoverFaces">Indicates whether cover faces should be created to close the sliced polyface.</param>
        /// <param name="progress">The progress meter object for tracking the progress of the operation.</param>
        /// <param name="equality">The tolerance value for comparing vertex positions.</param>
        /// <param name="RejectedPolyface">The output polyface containing the discarded geometry after slicing.</param>
        /// <param name="newEdgesVisibility">Indicates whether new edges created during slicing should be visible or not.</param>
        public static void Slice(IPolyface result, gPoint origin, Vector direction, bool CreateCoverFaces, ProgressMeter progress, double equality, IPolyface RejectedPolyface, bool newEdgesVisibility)
        {
            // Built from result before result's lists are reset below, so the input geometry is
            // captured first.
            var pface = Pface3pt.frompolyface(result);
            // The boolean tells Slice whether to collect rejected geometry at all, so the
            // discarded part is only built when a receiver was supplied.
            var Rpface = pface.Slice(origin, direction, CreateCoverFaces, progress, equality, RejectedPolyface != null, newEdgesVisibility);
            // The vertex, face and texture data are cleared so the sliced mesh replaces the
            // original rather than being appended to it.
            result.VertexList = new gPoints();
            result.FaceList = new Int32Array();
            result.TexCoords = null;
            pface.AddToPolyFace(result, equality);
            if (RejectedPolyface != null)
                Rpface.AddToPolyFace(RejectedPolyface, equality);
        }
        /// <summary>
        /// Combines two input polyfaces based on the specified boolean operation.
        /// </summary>
        /// <param name="result">The resulting polyface after the combine operation.</param>
        /// <param name="A">The first input polyface.</param>
        /// <param name="B">The second input polyface.</param>
        /// <param name="operation">The boolean operation to be performed (union, intersection, or difference).</param>
        /// <param name="progress">The progress meter to track the progress of the operation.</param>
        /// <param name="equality">The tolerance value for determining geometric equality.</param>
        /// <param name="newEdgesVisibility">Indicates whether new edges created by the operation should be visible.</param>
        public static void Combine(IPolyface result, IPolyface A, IPolyface B, BooleanOperation operation, ProgressMeter progress, double equality, bool newEdgesVisibility)
        {
            // Combine modifies pface in place, so the converted A holds the combined mesh that is
            // then written to result.
            Pface3pt pface = Pface3pt.frompolyface(A);
            Pface3pt bpface = Pface3pt.frompolyface(B);
            pface.Combine(bpface, operation, progress, equality, newEdgesVisibility);
            pface.AddToPolyFace(result, equality);
            // Called only after the geometry has been written, passing A as the source.
            result.MatchColor(A);
        }
        #endregion

        #region Delegates
        /// <summary>
        /// Matches both Intersection3DTriangleHorizontalPlane and Intersection3DTrianglePlane, so a
        /// caller can pick the z-only variant when the plane is horizontal.
        /// </summary>
        internal delegate Int32 Intersection3DTrianglePlaneDelegate(double equality, gPoint Tp1, gPoint Tp2, gPoint Tp3, Vector planeNormal, gPoint PlanePoint, out gPoint p1, out Int32 i1, out gPoint p2, out Int32 i2, out Int32 onplaneflag);
        #endregion

        #region Internal functions

        #region Intersect functions

        /// <summary>
        /// Return codes: 0 means no cut, 1 means a segment p1-p2, 2 means a single vertex touches
        /// the plane, and 3 means the triangle lies in the plane. An index from a crossing names an
        /// edge k, meaning vertex k to vertex (k+1)%3. Bit 0x01 or 0x02 of onplaneflag marks i1 or
        /// i2 as a vertex index instead. planeNormal is ignored; only PlanePoint.z is used.
        /// </summary>
        internal static int Intersection3DTriangleHorizontalPlane(double equality, gPoint Tp1, gPoint Tp2, gPoint Tp3, Vector planeNormal, gPoint PlanePoint, out gPoint p1, out Int32 i1, out gPoint p2, out Int32 i2, out Int32 onplaneflag)
        {
            double PlaneZ = PlanePoint.z;
            p1 = null; p2 = null;
            i1 = -1; i2 = -1;

            onplaneflag = 0;
            gPoint[] tp = new gPoint[] { Tp1, Tp2, Tp3 };
            List<Int32> plus = new List<Int32>();
            List<Int32> minus = new List<Int32>();
            List<Int32> zeroes = new List<Int32>();

            // Each vertex goes into exactly one list, and a signed distance within equality of
            // zero counts as on the plane.
            double dist = Tp1.z - PlaneZ;
            if (IsEqual(dist, 0, equality))
                zeroes.Add(0);
            else if (dist > 0)
                plus.Add(0);
            else if (dist < 0)
                minus.Add(0);

            dist = Tp2.z - PlaneZ;
            if (IsEqual(dist, 0, equality))
                zeroes.Add(1);
            else if (dist > 0)
                plus.Add(1);
            else if (dist < 0)
                minus.Add(1);

            dist = Tp3.z - PlaneZ;
            if (IsEqual(dist, 0, equality))
                zeroes.Add(2);
            else if (dist > 0)
                plus.Add(2);
            else if (dist < 0)
                minus.Add(2);

            // Two vertices on one side and one on the plane do not reach this test; they are
            // handled by the single-zero case below.
            if (plus.Count == 3 || minus.Count == 3) return 0; // no intersection
            if (zeroes.Count == 3) return 3; // triangle lays on plane
            // An edge lying in the plane is returned as its two vertex indices with both flag bits
            // set.
            if (zeroes.Count == 2)
            {
                p1 = new gPoint(tp[zeroes[0]]);
                p2 = new gPoint(tp[zeroes[1]]);
                i1 = zeroes[0]; onplaneflag |= 0x01;
                i2 = zeroes[1]; onplaneflag |= 0x02;
                return 1; // one side of triangle coincides with intersection plane
            }
            if (zeroes.Count == 1)
            {
                // A vertex touches the plane while the other two lie on the same side, so p1 and
                // p2 are separate copies of the same point.
                if (plus.Count == 0 || minus.Count == 0)
                {
                    p1 = new gPoint(tp[zeroes[0]]);
                    p2 = new gPoint(tp[zeroes[0]]);
                    i1 = zeroes[0]; onplaneflag |= 0x01;
                    i2 = zeroes[0]; onplaneflag |= 0x02;
                    return 2; // one pont coincides with plane and the other triangle points are on the same side
                }
            }

            // Only these cases remain: one vertex on one side and two on the other, giving two
            // crossings, or one on-plane vertex with one vertex on each side, giving one crossing.
            gPoints intersections = new gPoints();
            vdArray<Int32> indexes = new vdArray<Int32>();
            foreach (Int32 jj in plus)
            {
                foreach (Int32 nn in minus)
                {
                    gPoint pp;
                    Int32 success_code = Intersection3DSegmentHorizontalPlane(equality, tp[jj], tp[nn], PlaneZ, true, out pp);
                    if (success_code == 1)
                    {
                        var ind = -1;
                        // Maps the crossed edge to its start vertex. For example, edge (0,1) gives
                        // 0, edge (1,2) gives 1, and edge (0,2), which has no 1, gives 2.
                        if (jj == 1 || nn == 1)
                            ind = Math.Min(jj, nn);
                        else
                            ind = Math.Max(jj, nn);
                        intersections.Add(pp);
                        indexes.AddItem(ind);
                    }
                }
            }
            // The crossing is stored first and the on-plane vertex second, so only i2 is flagged
            // as a vertex here.
            if (zeroes.Count == 1)
            {
                intersections.Add(new gPoint(tp[zeroes[0]]));
                indexes.AddItem(zeroes[0]);
                onplaneflag |= 0x02;
            }

            // Any count other than two, for example when a segment test rejects its pair at the
            // tolerance limit, is reported as no intersection.
            if (intersections.Count != 2) return 0;
            p1 = intersections[0];
            p2 = intersections[1];
            i1 = indexes[0];
            i2 = indexes[1];
            return 1; // one side of triangles is cut
        }

        internal static int Intersection3DTrianglePlane(double equality, gPoint Tp1, gPoint Tp2, gPoint Tp3, Vector planeNormal, gPoint PlanePoint, out gPoint p1, out Int32 i1, out gPoint p2, out Int32 i2,out Int32 onplaneflag)
        {
            // Normalises a copy so that plane distances are true lengths comparable with equality;
            // the caller's vector is left unchanged.
            Vector pNormal = new Vector(planeNormal); pNormal.Normalize();
            p1 = null; p2 = null;
            i1 = -1; i2 = -1;
            onplaneflag = 0;
            gPoint[] tp = new gPoint[] { Tp1, Tp2, Tp3 };
            List<Int32> plus = new List<Int32>();
            List<Int32> minus = new List<Int32>();
            List<Int32> zeroes = new List<Int32>();

            // Only the sign of the returned distance, or its nearness to zero, decides the
            // vertex's list.
            double dist = Globals.DistancePointToPlane(Tp1, pNormal, PlanePoint);
            if (IsEqual(dist, 0, equality))
                zeroes.Add(0);
            else if (dist > 0)
                plus.Add(0);
            else if (dist < 0)
                minus.Add(0);

            dist = Globals.DistancePointToPlane(Tp2, pNormal, PlanePoint);
            if (IsEqual(dist, 0, equality))
                zeroes.Add(1);
            else if (dist > 0)
                plus.Add(1);
            else if (dist < 0)
                minus.Add(1);

            dist = Globals.DistancePointToPlane(Tp3, pNormal, PlanePoint);
            if (IsEqual(dist, 0, equality))
                zeroes.Add(2);
            else if (dist > 0)
                plus.Add(2);
            else if (dist < 0)
                minus.Add(2);

            if (plus.Count == 3 || minus.Count == 3) return 0; // no intersection
            if (zeroes.Count == 3) return 3;
            if(zeroes.Count==2)
            {
                p1 = new gPoint(tp[zeroes[0]]);
                p2 = new gPoint(tp[zeroes[1]]);
                i1 = zeroes[0]; onplaneflag |= 0x01;
                i2 = zeroes[1]; onplaneflag |= 0x02;
                return 1;
            }
            if(zeroes.Count==1)
            {
                if (plus.Count == 0 || minus.Count == 0)
                {
                    p1 = new gPoint(tp[zeroes[0]]);
                    p2 = new gPoint(tp[zeroes[0]]);
                    i1 = zeroes[0]; onplaneflag |= 0x01;
                    i2 = zeroes[0]; onplaneflag |= 0x02;
                    return 2;
                }
            }

            gPoints intersections = new gPoints();
            vdArray<Int32> indexes = new vdArray<Int32>();
            foreach (Int32 jj in plus)
            {
                foreach (Int32 nn in minus)
                {
                    gPoint pp;
                    Int32 success_code = Intersection3DSegmentPlane(equality, tp[jj], tp[nn], pNormal, PlanePoint, true, out pp);
                    if (success_code == 1)
                    {
                        var ind = -1;
                        if (jj == 1 || nn == 1)
                            ind = Math.Min(jj, nn);
                        else
                            ind = Math.Max(jj, nn);
                        intersections.Add(pp);
                        indexes.AddItem(ind);
                    }
                }
            }
            if (zeroes.Count == 1)
            {
                intersections.Add(new gPoint(tp[zeroes[0]]));
                indexes.AddItem(zeroes[0]);
                onplaneflag |= 0x02;
            }
            if (intersections.Count != 2) return 0;
            p1 = intersections[0];
            p2 = intersections[1];
            i1 = indexes[0];
            i2 = indexes[1];
            return 1; // one side of triangles is cut
        }


        internal static int Intersection3DSegmentHorizontalPlane(double equality, gPoint LinePoint1, gPoint LinePoint2, double PlaneZ, bool bInsideLine, out gPoint I)
        {
            I = null;
            double dx = LinePoint2.x - LinePoint1.x;
            double dy = LinePoint2.y - LinePoint1.y;
            double dz = LinePoint2.z - LinePoint1.z;

            double _dx = LinePoint1.z - PlaneZ;

            double n1 = dz;
            double n3 = -_dx;

            // The parallel test compares the raw dz with equality, so it depends on the segment's
            // length.
            if (IsEqual(n1, 0, equality))
            {
                if (IsEqual(n3, 0, equality))
                    return 2; // the segment is on the plane
                return 0; //no intersection
            }

            double m = n3 / n1;

            if (bInsideLine)
            {
                // A parameter within equality of 0 or 1 returns a clone of that endpoint, so a
                // vertex on the plane is reproduced exactly rather than by interpolation.
                if (IsEqual(m, 0, equality))
                {
                    I = LinePoint1.Clone() as gPoint;
                    return 1;
                }
                if (IsEqual(m, 1, equality))
                {
                    I = LinePoint2.Clone() as gPoint;
                    return 1;
                }
                if (m < 0 || m > 1)
                    return 0;
            }

            I = new gPoint(LinePoint1.x + dx * m, LinePoint1.y + dy * m, LinePoint1.z + dz * m);
            return 1;
        }

        /// <summary>
        /// n1 is the normal dotted with the segment direction and n2 is the normal dotted with
        /// (LinePoint1 - PlanePoint), so m = -n2/n1. planeNormal is used as given, so its length
        /// scales both tolerance tests; Intersection3DTrianglePlane passes a unit vector.
        /// </summary>
        internal static int Intersection3DSegmentPlane(double equality, gPoint LinePoint1, gPoint LinePoint2, Vector planeNormal, gPoint PlanePoint, bool bInsideLine, out gPoint I)
        {
            I = null;
            double dx = LinePoint2.x - LinePoint1.x;
            double dy = LinePoint2.y - LinePoint1.y;
            double dz = LinePoint2.z - LinePoint1.z;

            double _dx = LinePoint1.x - PlanePoint.x;
            double _dy = LinePoint1.y - PlanePoint.y;
            double _dz = LinePoint1.z - PlanePoint.z;

            double n1 = planeNormal.x * dx + planeNormal.y * dy + planeNormal.z * dz;
            double n2 = planeNormal.x * _dx + planeNormal.y * _dy + planeNormal.z * _dz;

            if (IsEqual(n1, 0, equality))
            {
                if (IsEqual(n2, 0, equality))
                    return 2; // the segment is on the plane
                return 0; //no intersection
            }

            double m = -n2 / n1;

            // When bInsideLine is false, no range check is made and the point on the infinite line
            // is returned.
            if (bInsideLine)
            {
                if (IsEqual(m, 0, equality))
                {
                    I = LinePoint1.Clone() as gPoint;
                    return 1;
                }
                if (IsEqual(m, 1, equality))
                {
                    I = LinePoint2.Clone() as gPoint;
                    return 1;
                }
                if (m < 0 || m > 1)
                    return 0;
            }

            I = new gPoint(LinePoint1.x + dx * m, LinePoint1.y + dy * m, LinePoint1.z + dz * m);
            return 1;
        }

        /// <summary>
        /// Computes the cross product (p2-p1)×(p3-p1) and normalises it. For example, (0,0,0),
        /// (1,0,0) and (0,1,0) give (0,0,1). It returns false for a degenerate triangle, and in
        /// that case v keeps the unnormalised vector.
        /// </summary>
        internal static bool CalculateNormal3P(double equality, gPoint p1, gPoint p2, gPoint p3, out Vector v)
        {
            double dy1 = p2.x - p1.x;
            double dy2 = p2.y - p1.y;
            double dy3 = p2.z - p1.z;
            double dx1 = p3.x - p1.x;
            double dx2 = p3.y - p1.y;
            double dx3 = p3.z - p1.z;
            v = new Vector(dy2 * dx3 - dx2 * dy3, dy3 * dx1 - dx3 * dy1, dy1 * dx2 - dx1 * dy2);
            double l = v.Length;
            if (IsEqual(l, 0, ClippingOperations.NormalEquality))
                return false;
            v.x /= l; v.y /= l; v.z /= l;
            return true;
        }

        /// <summary>
        /// Each box is grown by equality on every axis, so boxes that touch or are up to equality
        /// apart count as intersecting. For example, b1.Max.x=1 and b2.Min.x=1+0.5e-8 with equality
        /// 1e-8 still pass.
        /// </summary>
        internal static bool BoxIntersect(double equality, Box b1, Box b2)
        {
            if (b1.Max.x + equality < b2.Min.x ) return false;
            if (b1.Max.y + equality < b2.Min.y) return false;
            if (b1.Max.z + equality < b2.Min.z) return false;

            if (b1.Min.x - equality > b2.Max.x) return false;
            if (b1.Min.y - equality > b2.Max.y) return false;
            if (b1.Min.z - equality > b2.Max.z) return false;

            return true;
        }
        #endregion

        #region Math functions

        /// <summary>
        /// A gradient of 0 gives min and 1 gives max; values outside that range extrapolate.
        /// </summary>
        internal static double interpolate(double min, double max, double gradient)
        {
            return min + (max - min) * gradient;
        }

        /// <summary>
        /// Uses whichever of x or y changes more, to keep the division well conditioned; z is
        /// ignored. For example, pt1=(0,0), pt2=(10,2) and ipt=(5,1) use x and give 0.5.
        /// </summary>
        internal static double gradient(gPoint pt1, gPoint pt2, gPoint ipt)
        {
            double dx = pt2.x - pt1.x;
            double dy = pt2.y - pt1.y;

            return (Math.Abs(dy) > Math.Abs(dx)) ? (ipt.y - pt1.y) / dy : (ipt.x - pt1.x) / dx;
        }

        /// <summary>
        /// By the triangle inequality, |a1a2| - |b1a1| - |b1a2| is at most 0 and reaches 0 only
        /// when b1 lies on the segment. For example, with a1=(0,0,0) and a2=(4,0,0), b1=(1,0,0)
        /// gives 0 and so true, while b1=(1,1,0) gives about -0.58 and so false.
        /// </summary>
        internal static Boolean ispointinsideline(double equality, gPoint a1, gPoint a2, gPoint b1)
        {
            return IsEqual((a1.Distance3D(a2) - b1.Distance3D(a1) - b1.Distance3D(a2)), 0, equality);
        }

        /// <summary>
        /// Only endpoints are tested, so two segments that cross only in their interiors, as in an
        /// X shape, give false.
        /// </summary>
        internal static Boolean IntSectionLines(double equality, gPoint a1, gPoint a2, gPoint b1, gPoint b2)
        {
            return ispointinsideline(equality, a1, a2, b1) || ispointinsideline(equality, a1, a2, b2) || ispointinsideline(equality, b1, b2, a1) || ispointinsideline(equality, b1, b2, a2);
        }

        /// <summary>
        /// Treats the segments as collinear: d1 and d2 are the full distances from a1 to b1 and b2,
        /// signed by direction along a. For example, with a running from x=0 to x=10 and b from
        /// x=12 to x=3, b is swapped to 3→12, giving d1=3 (inside) and d2=12 (outside), so the
        /// overlap is b1 to a2, which is 3 to 10.
        /// </summary>
        internal static bool getIntersectLine(double equality, gPoint a1, gPoint a2, gPoint b1, gPoint b2, out gPoint p1, out gPoint p2)
        {
            p1 = null; p2 = null;
            Vector a = new Vector(a2 - a1);
            Vector b = new Vector(b2 - b1);
            // Reversing b when it points against a makes d1 ≤ d2 in the collinear case, which the
            // branches below rely on.
            if (a.Dot(b) < 0)
            {
                gPoint temp = b1;
                b1 = b2;
                b2 = temp;
            }
            Vector d = new Vector(b1 - a1);
            Vector e = new Vector(b2 - a1);
            double minv = 0;
            double maxv = a.Length;
            double d1 = d.Length * (d.Dot(a) > 0 ? 1 : -1);
            double d2 = e.Length * (e.Dot(a) > 0 ? 1 : -1);
            // Snapping near-boundary distances to 0 or to a's length keeps endpoints that coincide
            // within tolerance inside the range.
            if (IsEqual(d1, minv, equality)) d1 = minv;
            if (IsEqual(d1, maxv, equality)) d1 = maxv;
            if (IsEqual(d2, minv, equality)) d2 = minv;
            if (IsEqual(d2, maxv, equality)) d2 = maxv;
            if (d1 >= minv && d1 <= maxv)
            {
                if (d2 >= minv && d2 <= maxv)
                {
                    p1 = b1; p2 = b2;
                }
                else
                {
                    p1 = b1; p2 = a2;
                }

            }
            else
            {
                if (d2 >= minv && d2 <= maxv)
                {
                    p1 = a1; p2 = b2;
                }
                else
                {
                    // With both ends of b outside a, there is an overlap only if b spans the whole
                    // of a, that is d1 ≤ 0 and d2 ≥ length.
                    if (minv >= d1 && minv <= d2 && maxv >= d1 && maxv <= d2)
                    {
                        p1 = a1; p2 = a2;
                    }
                }
            }
            // p1 and p2 refer to the input points themselves, not copies.
            return p1 != null && p2 != null;
        }

        /// <summary>
        /// An absolute tolerance that includes the boundary: a difference exactly equal to equality
        /// counts as equal.
        /// </summary>
        internal static bool IsEqual(double v1, double v2, double equality)
        {
            return Math.Abs(v1 - v2) <= equality;
        }
        #endregion

        #region PolyFaceRayTracing
        /// <summary>
        /// Accumulates the ray hits from all triangles. status becomes 2 when a triangle reports
        /// double.MinValue, zeroes counts hits at distance 0, and the signed distances go into
        /// negatives or positives.
        /// </summary>
        internal class Rayintersections
        {
            public int status;
            public int zeroes;
            public vdArray<Double> positives = new vdArray<double>();
            public vdArray<Double> negatives = new vdArray<double>();
        }

        /// <summary>
        /// Fills one shared result from every triangle, running in parallel when UseParallelFor is
        /// set.
        /// </summary>
        internal static Rayintersections GetRayIntersections(vdArray<triangle> triangles, gPoint point, Vector raynormal, double equality, bool checkonedges)
        {
            Rayintersections ret = new Rayintersections();
            GetRayIntersectionsId getRayIntersectionsId = new GetRayIntersectionsId(ret, triangles, point, raynormal, equality);
            getRayIntersectionsId.checkonedges = checkonedges;
            getRayIntersectionsId.Evaluate_For(ClippingOperations.UseParallelFor);
            return ret;
        }

        internal class GetRayIntersectionsId : ObjectForId
        {
            private vdArray<triangle> triangles;
            private gPoint point;
            private Vector raynormal;
            private Double equality;
            private Rayintersections ret;
            private int items;
            public bool checkonedges;

            public GetRayIntersectionsId(Rayintersections _ret, vdArray<triangle> _triangles, gPoint _point, Vector _raynormal, double _equality)
            {
                this.ret = _ret;
                this.triangles = _triangles;
                this.point = _point;
                this.raynormal = _raynormal;
                this.equality = _equality;
                // The count is fixed here, so triangles added to the array after construction are
                // not evaluated.
                this.items = triangles.Count;
            }

            public override int NItems
            {
                get { return items; }
            }


            /// <summary>
            /// Deleted triangles are skipped as successes. A distance of double.MaxValue is
            /// returned as Failed without touching ret, and double.MinValue sets status 2 and
            /// returns Break. Any other value is recorded under the lock, because Evaluate may run
            /// concurrently on the shared lists.
            /// </summary>
            public override ObjectForIdResult Evaluate(int ii)
            {
                triangle t = triangles[ii];
                if (t.deleted)
                    return ObjectForIdResult.Successed;
                double d = t.RayIntersect(point, raynormal, equality, checkonedges);
                if (d == double.MaxValue)
                    return ObjectForIdResult.Failed;
                lock (ret)
                {
                    if (d == double.MinValue)
                    {
                        ret.status = 2;
                        return ObjectForIdResult.Break;
                    }
                    // A zero distance is counted in zeroes and is also stored in positives,
                    // because the test that follows is strictly less than zero.
                    if (d == 0)
                        ret.zeroes++;
                    if (d < 0)
                        ret.negatives.AddItem(d);
                    else
                        ret.positives.AddItem(d);
                }
                return ObjectForIdResult.Successed;
            }

        }
        #endregion

        #region Centroid
        /// <summary>
        /// Computes the shoelace centroid in the XY plane, dividing by -6·area, so area must have
        /// the opposite sign to the shoelace sum. For example, the counter-clockwise square (0,0),
        /// (2,0), (2,2), (0,2) sums to 24 for both x and y, and area=-4 gives (1,1). z is copied
        /// from the first point, and the method returns null for no points or an area within
        /// equality of zero.
        /// </summary>
        internal static gPoint Centroid(gPoints marr, double area, double equality)
        {
            if (marr.Count == 0) return null;
            if (IsEqual(area, 0, equality)) return null;

            double xc = 0, yc = 0;
            double xs, ys, xe, ye;
            double f = 0;
            int i = 0;
            int j = marr.Count - 1;

            // Covers the edges i→i+1; the closing edge from the last point to the first is added
            // after the loop. If the first point is repeated at the end, that closing edge adds
            // zero, so either form gives the same result.
            for (i = 0; i < j; i++)
            {
                xs = marr[i].x;
                ys = marr[i].y;
                xe = marr[i + 1].x;
                ye = marr[i + 1].y;

                f = xs * ye - xe * ys;

                xc += (xs + xe) * f;
                yc += (ys + ye) * f;
            }
            xs = marr[j].x;
            ys = marr[j].y;
            xe = marr[0].x;
            ye = marr[0].y;

            f = xs * ye - xe * ys;

            xc += (xs + xe) * f;
            yc += (ys + ye) * f;

            xc /= (-6.0 * area);
            yc /= (-6.0 * area);
            return new gPoint(xc, yc, marr[0].z);
        }
        #endregion
        #endregion

    }
}
