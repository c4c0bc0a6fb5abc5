/*
 * Builds Delaunay triangulations incrementally in Build and returns them three ways: as flat index
 * triples, as triangle objects, or as the outline contours of an alpha shape. Build copies x and y
 * into arrays that have three far corners of an enclosing triangle added at the end. It inserts
 * each distinct point by removing every triangle whose circumcircle holds it and joining the
 * boundary of that hole to the point. It then drops the triangles that touch a far corner.
 * MakeConvexHull is independent of Build and uses a monotone chain.
 */
using System;
using System.Collections.Generic;
using MiviTro.Generics;

namespace MiviTro.Geometry
{
    /// <summary>
    /// Plane (XY) triangulation of point sets (Bowyer-Watson Delaunay), their convex hull and
    /// their alpha-shape outline. Points equal to precision decimal digits count once; z is kept.
    /// </summary>
    public static class Delaunay
    {
        /// <summary>
        /// A triangle held as three indexes into Build's xs and ys arrays, where indexes n to n+2
        /// are the far corners. Its circumcircle centre and squared radius are cached so that each
        /// insertion tests triangles without recomputing them.
        /// </summary>
        struct Tri
        {
            public int A, B, C;
            /// <summary>
            /// R2 is double.MaxValue for collinear corners, so almost any later point falls inside
            /// such a triangle and removes it.
            /// </summary>
            public double Cx, Cy, R2;
        }

        /// <summary>The convex hull of the points in the XY plane, counter-clockwise (monotone chain).</summary>
        public static List<gPoint> MakeConvexHull(List<gPoint> points)
        {
            // The copy leaves the caller's list order untouched; sorting by x, then y, is what the
            // monotone chain relies on.
            List<gPoint> pts = new List<gPoint>(points);
            pts.Sort((p, q) => p.x != q.x ? p.x.CompareTo(q.x) : p.y.CompareTo(q.y));
            List<gPoint> hull = new List<gPoint>();
            if (pts.Count < 3)
            {
                hull.AddRange(pts);
                return hull;
            }
            // Pass 0 builds the lower chain left to right and pass 1 the upper chain right to
            // left; start stops pass 1 from popping points of the lower chain.
            for (int pass = 0; pass < 2; pass++)
            {
                int start = hull.Count;
                for (int k = 0; k < pts.Count; k++)
                {
                    gPoint p = pass == 0 ? pts[k] : pts[pts.Count - 1 - k];
                    // Pops right turns and collinear points, so only strict left turns stay; for
                    // (0,0), (1,0), (2,0) the Cross value is 0 and (1,0) is dropped.
                    while (hull.Count >= start + 2 && Cross(hull[hull.Count - 2], hull[hull.Count - 1], p) <= 0)
                        hull.RemoveAt(hull.Count - 1);
                    hull.Add(p);
                }
                // Each pass ends on the point that starts the other chain (the rightmost, then the
                // leftmost), so it is removed to avoid a duplicate.
                hull.RemoveAt(hull.Count - 1);
            }
            return hull;
        }

        /// <summary>
        /// Positive when o, a, b turn counter-clockwise; o=(0,0), a=(1,0), b=(0,1) gives 1.
        /// </summary>
        static double Cross(gPoint o, gPoint a, gPoint b)
        {
            return (a.x - o.x) * (b.y - o.y) - (a.y - o.y) * (b.x - o.x);
        }

        /// <summary>
        /// The Delaunay triangles of the points as 0-based corner indexes, three a triangle
        /// (counter-clockwise); progress, when given, is a ProgressMeter stepped once a point.
        /// </summary>
        public static List<int> TriangulateToFaceList(gPoints points, UInt16 precision, object progress, int start)
        {
            List<int> res = new List<int>();
            // A progress object of any other type becomes null and nothing is reported; start
            // shifts every index, so start 1 gives 1-based indexes.
            foreach (Tri t in Build(points, precision, progress as MiviTro.Professional.Utilities.ProgressMeter))
            {
                res.Add(t.A + start);
                res.Add(t.B + start);
                res.Add(t.C + start);
            }
            return res;
        }

        /// <summary>The Delaunay triangles of the points.</summary>
        public static gTriangles Triangulate(gPoints points, int precision, double aValue)
        {
            gTriangles res = new gTriangles();
            if (points == null)
                return res;
            foreach (Tri t in Build(points, precision, null))
            {
                // aValue of 0 or less keeps every triangle; aValue 2 drops a triangle with R2 5,
                // whose radius is about 2.24.
                if (aValue > 0.0 && Math.Sqrt(t.R2) > aValue)
                    continue;
                res.AddItem(new gTriangle(points[t.A], points[t.B], points[t.C]));
            }
            return res;
        }

        /// <summary>
        /// The outline of the alpha shape of the points: the boundary of the Delaunay triangles
        /// whose circumradius is at most aValue (all of them when aValue is 0), as closed contours.
        /// maskIndices lists the indexes of the points that lie on the outline.
        /// </summary>
        public static vdArray<gPoints> aShapeConvexHull(gPoints points, out Int32Array maskIndices, double aValue, int precision, object progress)
        {
            vdArray<gPoints> res = new vdArray<gPoints>();
            maskIndices = new Int32Array();
            if (points == null || points.Count < 3)
                return res;
            // edgeCount keys an edge by its unordered index pair, so both directions of a shared
            // edge land on one counter; edgeDir keeps a direction for each key.
            Dictionary<long, int> edgeCount = new Dictionary<long, int>();
            Dictionary<long, int[]> edgeDir = new Dictionary<long, int[]>();
            foreach (Tri t in Build(points, precision, progress as MiviTro.Professional.Utilities.ProgressMeter))
            {
                if (aValue > 0.0 && Math.Sqrt(t.R2) > aValue)
                    continue;
                int[][] edges = { new[] { t.A, t.B }, new[] { t.B, t.C }, new[] { t.C, t.A } };
                foreach (int[] e in edges)
                {
                    // Smaller index times 2^32 plus larger; edge 3-7 and edge 7-3 both give
                    // 3·2^32+7.
                    long key = Math.Min(e[0], e[1]) * 0x100000000L + Math.Max(e[0], e[1]);
                    int c;
                    edgeCount.TryGetValue(key, out c);
                    edgeCount[key] = c + 1;
                    // Overwritten for shared edges, but only edges counted once are read, and
                    // their direction is the counter-clockwise one of their single triangle.
                    edgeDir[key] = e;
                }
            }
            // Edges used by one triangle only form the outline; they are chained by their start.
            Dictionary<int, int> next = new Dictionary<int, int>();
            foreach (KeyValuePair<long, int> kv in edgeCount)
                if (kv.Value == 1)
                {
                    int[] e = edgeDir[kv.Key];
                    next[e[0]] = e[1];
                }
            HashSet<int> used = new HashSet<int>();
            // used is shared across contours, so each start vertex joins only one contour.
            foreach (int first in new List<int>(next.Keys))
            {
                if (used.Contains(first))
                    continue;
                gPoints contour = new gPoints();
                int cur = first;
                // The walk ends on returning to a taken vertex (normally first) or at a vertex
                // with no outgoing edge.
                while (!used.Contains(cur) && next.ContainsKey(cur))
                {
                    used.Add(cur);
                    maskIndices.AddItem(cur);
                    contour.Add(new gPoint(points[cur]));
                    cur = next[cur];
                }
                // Shorter walks make no contour, though their vertices were already added to
                // maskIndices.
                if (contour.Count > 2)
                {
                    contour.makeClosed();
                    res.AddItem(contour);
                }
            }
            return res;
        }

        static List<Tri> Build(gPoints points, int precision, MiviTro.Professional.Utilities.ProgressMeter progress)
        {
            List<Tri> tris = new List<Tri>();
            if (points == null || points.Count < 3)
                return tris;
            int n = points.Count;
            double minX = double.MaxValue, minY = double.MaxValue, maxX = double.MinValue, maxY = double.MinValue;
            foreach (gPoint p in points)
            {
                minX = Math.Min(minX, p.x); minY = Math.Min(minY, p.y);
                maxX = Math.Max(maxX, p.x); maxY = Math.Max(maxY, p.y);
            }
            // d falls back to 1 when all points coincide, so the enclosing triangle still has
            // area.
            double d = Math.Max(maxX - minX, maxY - minY);
            if (d == 0.0) d = 1.0;
            double mx = (minX + maxX) / 2.0, my = (minY + maxY) / 2.0;
            // The three extra corners of a triangle holding all the points.
            double[] xs = new double[n + 3];
            double[] ys = new double[n + 3];
            for (int i = 0; i < n; i++) { xs[i] = points[i].x; ys[i] = points[i].y; }
            // For a bounding box of 0..10, d=10 and the corners are (-195,-5), (5,205) and
            // (205,-5).
            xs[n] = mx - 20 * d; ys[n] = my - d;
            xs[n + 1] = mx; ys[n + 1] = my + 20 * d;
            xs[n + 2] = mx + 20 * d; ys[n + 2] = my - d;
            tris.Add(Make(n, n + 1, n + 2, xs, ys));

            // Math.Round accepts only 0 to 15 digits.
            int digits = Math.Max(0, Math.Min(15, precision));
            HashSet<string> seen = new HashSet<string>();
            if (progress != null) progress.start("Triangulation", n);
            for (int i = 0; i < n; i++)
            {
                if (progress != null) progress.Progress();
                // With 2 digits, (1.004, 2) and (1.001, 2) give the same key, so the second point
                // is skipped; z is not part of the key.
                string key = Math.Round(xs[i], digits).ToString("R") + ";" + Math.Round(ys[i], digits).ToString("R");
                // A skipped duplicate still steps progress but appears in no triangle.
                if (!seen.Add(key))
                    continue;
                List<int[]> edges = new List<int[]>();
                // Walking backwards lets RemoveAt run without skipping the next triangle.
                for (int t = tris.Count - 1; t >= 0; t--)
                {
                    Tri tr = tris[t];
                    double dx = xs[i] - tr.Cx, dy = ys[i] - tr.Cy;
                    // A point exactly on a circumcircle also removes the triangle.
                    if (dx * dx + dy * dy <= tr.R2)
                    {
                        edges.Add(new[] { tr.A, tr.B });
                        edges.Add(new[] { tr.B, tr.C });
                        edges.Add(new[] { tr.C, tr.A });
                        tris.RemoveAt(t);
                    }
                }
                // The edges of the removed triangles that no other removed triangle shares
                // bound the hole the new point is joined to.
                for (int a = 0; a < edges.Count; a++)
                {
                    bool shared = false;
                    for (int b = 0; b < edges.Count; b++)
                        if (a != b && edges[a][0] == edges[b][1] && edges[a][1] == edges[b][0])
                        {
                            shared = true;
                            break;
                        }
                    if (!shared)
                        tris.Add(Make(edges[a][0], edges[a][1], i, xs, ys));
                }
            }
            if (progress != null) progress.stop();
            // Dropping every triangle that touches a far corner leaves only triangles between real
            // points.
            tris.RemoveAll(t => t.A >= n || t.B >= n || t.C >= n);
            return tris;
        }

        static Tri Make(int a, int b, int c, double[] xs, double[] ys)
        {
            // Counter-clockwise order.
            if ((xs[b] - xs[a]) * (ys[c] - ys[a]) - (ys[b] - ys[a]) * (xs[c] - xs[a]) < 0)
            {
                int t = b; b = c; c = t;
            }
            Tri tr = new Tri { A = a, B = b, C = c };
            double ax = xs[a], ay = ys[a], bx = xs[b], by = ys[b], cx = xs[c], cy = ys[c];
            // Zero when the corners are collinear, which has no circumcircle.
            double dd = 2.0 * (ax * (by - cy) + bx * (cy - ay) + cx * (ay - by));
            if (dd == 0.0)
            {
                tr.Cx = (ax + bx + cx) / 3.0;
                tr.Cy = (ay + by + cy) / 3.0;
                tr.R2 = double.MaxValue;
                return tr;
            }
            double a2 = ax * ax + ay * ay, b2 = bx * bx + by * by, c2 = cx * cx + cy * cy;
            // Corners (0,0), (2,0), (0,2) give dd=8, a centre of (1,1) and R2=2.
            tr.Cx = (a2 * (by - cy) + b2 * (cy - ay) + c2 * (ay - by)) / dd;
            tr.Cy = (a2 * (cx - bx) + b2 * (ax - cx) + c2 * (bx - ax)) / dd;
            double ex = ax - tr.Cx, ey = ay - tr.Cy;
            tr.R2 = ex * ex + ey * ey;
            return tr;
        }
    }
}
