/*
 * Combines 2D polygon sets through the Clipper2 library and turns the result into triangles. An
 * outline of gPoints becomes a ClippingPolygon, which holds Clipper paths and keeps one z for all
 * of them. Clip runs a Clipper boolean operation with the even-odd rule. ToTristrip nests the
 * result into outlines and holes, and EarClipping triangulates each outline with its holes. Each
 * triangle is stored in a ClippingPolyFace as a three-point ClippingVertexList, and ToPolyface can
 * turn those strips into a face list. The vdgpcgeo Clip class maps its own operation codes onto
 * ClippingOperation and wraps the results in PolyDefault or Tristrip.
 */
using System;
using System.Collections.Generic;
using Clipper2Lib;
using MiviTro.Generics;

namespace MiviTro.Geometry.GpcWrapper
{
    /// <summary>
    /// A triangle strip: its points in strip order (each point with the two before it makes a
    /// triangle).
    /// </summary>
    public class ClippingVertexList
    {
        /// <summary>
        /// The constructor stores the list it is given rather than a copy, and the indexer returns
        /// the stored points, so later changes to that list show in the strip.
        /// </summary>
        readonly gPoints mPoints;

        public ClippingVertexList()
            : this(new gPoints())
        {
        }

        public ClippingVertexList(gPoints points)
        {
            // A null list gives an empty strip, so Count is 0 instead of throwing.
            mPoints = points ?? new gPoints();
        }

        public int Count { get { return mPoints.Count; } }

        public gPoint this[int index] { get { return mPoints[index]; } }

        /// <summary>A copy of the strip's points in strip order.</summary>
        public gPoints ToPoints()
        {
            gPoints pts = new gPoints();
            // Each point is copied, so edits to the returned list or its points do not reach the
            // strip.
            foreach (gPoint p in mPoints)
                pts.Add(new gPoint(p));
            return pts;
        }

        /// <summary>The outline of the area the strip covers.</summary>
        public gPoints TriStripToCountour()
        {
            // An empty strip returns an empty outline without calling PolygonClipper.
            if (mPoints.Count == 0)
                return new gPoints();
            return PolygonClipper.TriStripToCountourPoints(mPoints);
        }
    }

    /// <summary>A set of triangle strips (the result of tessellating a clipped polygon).</summary>
    public class Tristrip
    {
        /// <summary>
        /// Callers fill this array directly through Strip; clip_tristrip adds the strips of a
        /// tessellated polygon here.
        /// </summary>
        readonly vdArray<ClippingVertexList> mStrip = new vdArray<ClippingVertexList>();

        public vdArray<ClippingVertexList> Strip { get { return mStrip; } }

        public int NumStrips { get { return mStrip.Count; } }
    }

    /// <summary>
    /// A mesh of faces: the vertices and a face list of 1-based vertex indices, five numbers a
    /// face (four corners, the last repeated for a triangle, then the colour, -1). A negative
    /// index hides the edge that starts at that corner. A tessellated polygon also keeps its
    /// triangle strips (Strip).
    /// </summary>
    public class ClippingPolyFace
    {
        /// <summary>
        /// Face entries index this list from 1, so entry k means vertices[k - 1]; 0 is never a
        /// valid vertex reference.
        /// </summary>
        public gPoints vertices = new gPoints();
        public Int32Array facelist = new Int32Array();
        /// <summary>
        /// Strips are added by ClippingPolygon.AddOutlines; the vertices and facelist of that same
        /// mesh stay empty until ToPolyface or Merge fills a mesh.
        /// </summary>
        readonly vdArray<ClippingVertexList> mStrip = new vdArray<ClippingVertexList>();

        public ClippingPolyFace()
        {
        }

        /// <summary>The triangle strips of a tessellated polygon.</summary>
        public vdArray<ClippingVertexList> Strip { get { return mStrip; } }

        /// <summary>
        /// The mesh of the strips: one face for each triangle, the edges shared inside the area
        /// hidden.
        /// </summary>
        public ClippingPolyFace ToPolyface()
        {
            ClippingPolyFace face = new ClippingPolyFace();
            foreach (ClippingVertexList strip in mStrip)
            {
                // Start is the vertex count before this strip, so strip point i has the 1-based
                // index start + i + 1.
                int start = face.vertices.Count;
                for (int i = 0; i < strip.Count; i++)
                    face.vertices.Add(new Vertex(new gPoint(strip[i])));
                for (int i = 2; i < strip.Count; i++)
                {
                    int a = start + i - 2 + 1, b = start + i - 1 + 1, c = start + i + 1;
                    // Triangles in a strip alternate winding, so every odd triangle swaps its
                    // first two corners. For four points at start 0, i = 2 gives 1,2,3, and i = 3
                    // gives 3,2,4 instead of 2,3,4. Strips from ToTristrip have three points, so
                    // only i = 2 runs and no swap happens.
                    if (i % 2 == 1) { int t = a; a = b; b = t; }
                    face.facelist.AddItem(a);
                    face.facelist.AddItem(b);
                    face.facelist.AddItem(c);
                    // The third corner is repeated as the fourth, marking the face as a triangle,
                    // and -1 fills the colour slot.
                    face.facelist.AddItem(c);
                    face.facelist.AddItem(-1);
                }
            }
            return face;
        }

        /// <summary>A copy of the mesh with its vertices transformed by the matrix.</summary>
        public ClippingPolyFace GetTransformCopy(Matrix mat)
        {
            ClippingPolyFace copy = new ClippingPolyFace();
            foreach (gPoint p in vertices)
                copy.vertices.Add(mat == null ? new gPoint(p) : mat.Transform(p));
            // The face list is copied entry for entry, so the copy's indices still match its
            // vertices because their order is kept.
            copy.facelist.AddRange(facelist);
            foreach (ClippingVertexList strip in mStrip)
                copy.mStrip.AddItem(strip);
            return copy;
        }

        /// <summary>Adds the triangles as faces of this mesh (see Merge of a mesh for shareVertices).</summary>
        public void Merge(gTriangles triangles, bool shareVertices)
        {
            if (triangles == null)
                return;
            ClippingPolyFace other = new ClippingPolyFace();
            foreach (gTriangle t in triangles)
            {
                // Start is the 1-based index of this triangle's first vertex. For the second
                // triangle start is 4, giving the face 4,5,6,6,-1.
                int start = other.vertices.Count + 1;
                other.vertices.Add(new gPoint(t.P1));
                other.vertices.Add(new gPoint(t.P2));
                other.vertices.Add(new gPoint(t.P3));
                other.facelist.AddItem(start);
                other.facelist.AddItem(start + 1);
                other.facelist.AddItem(start + 2);
                other.facelist.AddItem(start + 2);
                other.facelist.AddItem(-1);
            }
            // Each triangle gets three fresh vertices here; with shareVertices, the mesh overload
            // then folds coincident ones together.
            Merge(other, shareVertices);
        }

        /// <summary>
        /// Adds the faces of another mesh to this one; with shareVertices, a vertex that lies on
        /// one this mesh has already is used instead of a copy.
        /// </summary>
        public void Merge(ClippingPolyFace other, bool shareVertices)
        {
            if (other == null)
                return;
            // map turns a 0-based vertex index of other into a 0-based index of this mesh.
            int[] map = new int[other.vertices.Count];
            for (int i = 0; i < other.vertices.Count; i++)
            {
                gPoint p = other.vertices[i];
                int found = -1;
                if (shareVertices)
                {
                    // The search also covers vertices added earlier in this same loop, so
                    // duplicates inside other collapse as well. Each point is compared with every
                    // vertex, so the cost grows with the product of both counts.
                    for (int j = 0; j < vertices.Count; j++)
                    {
                        // The first vertex within Globals.DefaultLinearEquality wins.
                        if (vertices[j].AreEqual(p, Globals.DefaultLinearEquality))
                        {
                            found = j;
                            break;
                        }
                    }
                }
                if (found < 0)
                {
                    found = vertices.Count;
                    vertices.Add(new gPoint(p));
                }
                map[i] = found;
            }
            for (int i = 0; i < other.facelist.Count; i++)
            {
                int v = other.facelist[i];
                // Every fifth entry is the colour slot and is copied unchanged, as is 0. This
                // keeps the five-number layout only if this mesh's face list already holds whole
                // faces.
                if (i % 5 == 4 || v == 0)
                {
                    facelist.AddItem(v);
                    continue;
                }
                int idx = Math.Abs(v) - 1;
                // The sign is kept, so a hidden edge stays hidden. For example, -3 gives idx 2; if
                // map[2] is 7 the entry becomes -8. An index past other's vertices is copied as it
                // stands.
                facelist.AddItem(idx < map.Length ? Math.Sign(v) * (map[idx] + 1) : v);
            }
        }

        /// <summary>
        /// Drops the vertices that no face uses (the given outline points among them) and
        /// renumbers the face list.
        /// </summary>
        public void ClearVerticies(vdArray<gPoints> clearPoints)
        {
            int n = vertices.Count;
            if (n == 0)
                return;
            bool[] used = new bool[n];
            // A vertex counts as used if any corner entry refers to it, with either sign; colour
            // slots are skipped.
            for (int i = 0; i < facelist.Count; i++)
            {
                if (i % 5 == 4)
                    continue;
                int idx = Math.Abs(facelist[i]) - 1;
                if (idx >= 0 && idx < n)
                    used[idx] = true;
            }
            // map gives each kept vertex its new 0-based index, or -1 if it is dropped.
            int[] map = new int[n];
            gPoints kept = new gPoints();
            for (int i = 0; i < n; i++)
            {
                if (!used[i])
                {
                    map[i] = -1;
                    continue;
                }
                map[i] = kept.Count;
                kept.Add(vertices[i]);
            }
            // If every vertex is used, the mesh is left untouched.
            if (kept.Count == n)
                return;
            for (int i = 0; i < facelist.Count; i++)
            {
                if (i % 5 == 4)
                    continue;
                int v = facelist[i];
                int idx = Math.Abs(v) - 1;
                // Entries that are 0 or out of range are left as they are.
                if (idx < 0 || idx >= n || map[idx] < 0)
                    continue;
                // For example, with vertex 2 unused among 5, entry -3 becomes -2.
                facelist[i] = Math.Sign(v) * (map[idx] + 1);
            }
            vertices = kept;
        }
    }

    /// <summary>
    /// A polygon set (outlines and holes, even-odd rule) that can be combined with another by
    /// union, intersection, difference or exclusive or, and tessellated into triangles.
    /// </summary>
    public class ClippingPolygon
    {
        /// <summary>
        /// Clipper works in 2D, so mZ is the one height given to every point of every result.
        /// </summary>
        internal PathsD mPaths = new PathsD();
        internal double mZ = 0.0;
        /// <summary>
        /// The ClipperD precision: coordinates are kept to this many decimal places.
        /// </summary>
        const int Precision = 8;

        public ClippingPolygon()
        {
        }

        /// <summary>A polygon of one outline (its z is kept for the results).</summary>
        public ClippingPolygon(gPoints pts)
        {
            if (pts == null || pts.Count == 0)
                return;
            // Only the first point's z is kept.
            mZ = pts[0].z;
            PathD path = new PathD(pts.Count);
            foreach (gPoint p in pts)
                path.Add(new PointD(p.x, p.y));
            // A closing point equal to the first is dropped, since Clipper paths are closed on
            // their own. A five-point square that repeats its first point keeps four.
            if (path.Count > 1 && path[0].x == path[path.Count - 1].x && path[0].y == path[path.Count - 1].y)
                path.RemoveAt(path.Count - 1);
            // Fewer than three remaining points leave the polygon empty.
            if (path.Count > 2)
                mPaths.Add(path);
        }

        public bool IsEmpty { get { return mPaths.Count == 0; } }

        /// <summary>The outlines of the polygon set.</summary>
        public vdArray<gPoints> GetContours()
        {
            // Outlines and holes come back alike, in Clipper's order, all at mZ.
            vdArray<gPoints> result = new vdArray<gPoints>();
            foreach (PathD path in mPaths)
            {
                gPoints pts = new gPoints();
                foreach (PointD p in path)
                    pts.Add(new gPoint(p.x, p.y, mZ));
                result.AddItem(pts);
            }
            return result;
        }

        static ClipType ToClipType(ClippingOperation op)
        {
            switch (op)
            {
                case ClippingOperation.Difference: return ClipType.Difference;
                case ClippingOperation.Intersection: return ClipType.Intersection;
                case ClippingOperation.Union: return ClipType.Union;
                // Any other value, XOr among them, maps to Xor.
                default: return ClipType.Xor;
            }
        }

        /// <summary>This polygon combined with another.</summary>
        public ClippingPolygon Clip(ClippingOperation op, ClippingPolygon other)
        {
            ClippingPolygon result = new ClippingPolygon();
            // The result takes this polygon's z, never other's.
            result.mZ = mZ;
            // A null other acts as an empty polygon, so an intersection gives an empty result.
            PathsD clip = other == null ? new PathsD() : other.mPaths;
            result.mPaths = Clipper.BooleanOp(ToClipType(op), mPaths, clip, FillRule.EvenOdd, Precision);
            return result;
        }

        /// <summary>The area of the polygon set as triangles (one strip for each triangle).</summary>
        public ClippingPolyFace ToTristrip()
        {
            ClippingPolyFace face = new ClippingPolyFace();
            if (mPaths.Count == 0)
                return face;
            PolyTreeD tree = new PolyTreeD();
            ClipperD clipper = new ClipperD(Precision);
            clipper.AddSubject(mPaths);
            // A union of the set with itself gives a PolyTreeD, which nests holes under their
            // outlines; the flat path list does not show that nesting.
            clipper.Execute(ClipType.Union, FillRule.EvenOdd, tree);
            AddOutlines(tree, face);
            return face;
        }

        /// <summary>
        /// The node's children are outlines and each outline's children are its holes. The
        /// recursion at the end walks each hole's children, so islands inside holes are
        /// triangulated too.
        /// </summary>
        void AddOutlines(PolyPathD node, ClippingPolyFace face)
        {
            for (int i = 0; i < node.Count; i++)
            {
                PolyPathD outer = node[i];
                List<PathD> holes = new List<PathD>();
                for (int j = 0; j < outer.Count; j++)
                    holes.Add(outer[j].Polygon);
                foreach (int[] tri in EarClipping.Triangulate(outer.Polygon, holes, out List<PointD> points))
                {
                    gPoints strip = new gPoints();
                    // Each triangle becomes a strip of three points at mZ.
                    foreach (int k in tri)
                        strip.Add(new gPoint(points[k].x, points[k].y, mZ));
                    face.Strip.AddItem(new ClippingVertexList(strip));
                }
                for (int j = 0; j < outer.Count; j++)
                    AddOutlines(outer[j], face);
            }
        }
    }

    /// <summary>Combines clipping polygons.</summary>
    public static class ClippingWrapper
    {
        public static ClippingPolygon Clip(ClippingOperation op, ClippingPolygon subject, ClippingPolygon clip)
        {
            // A null subject returns the clip polygon itself, whatever the operation.
            if (subject == null)
                return clip;
            return subject.Clip(op, clip);
        }
    }

    /// <summary>
    /// Triangulates a simple polygon with holes: the holes are joined to the outline by bridge
    /// edges, then ears are cut off one at a time.
    /// </summary>
    internal static class EarClipping
    {
        /// <summary>
        /// Positive when o, a, b turn counterclockwise in y-up coordinates, negative when
        /// clockwise, zero when collinear.
        /// </summary>
        static double Cross(PointD o, PointD a, PointD b)
        {
            return (a.x - o.x) * (b.y - o.y) - (a.y - o.y) * (b.x - o.x);
        }

        /// <summary>
        /// Shoelace sum, positive for counterclockwise paths. The square (0,0),(1,0),(1,1),(0,1)
        /// gives 1.
        /// </summary>
        static double SignedArea(PathD p)
        {
            double a = 0.0;
            for (int i = 0, j = p.Count - 1; i < p.Count; j = i++)
                a += (p[j].x - p[i].x) * (p[j].y + p[i].y);
            return a * 0.5;
        }

        /// <summary>
        /// Accepts points on an edge, and works for either winding because it only rejects mixed
        /// signs.
        /// </summary>
        static bool PointInTriangle(PointD p, PointD a, PointD b, PointD c)
        {
            double d1 = Cross(a, b, p), d2 = Cross(b, c, p), d3 = Cross(c, a, p);
            bool neg = d1 < 0 || d2 < 0 || d3 < 0;
            bool pos = d1 > 0 || d2 > 0 || d3 > 0;
            return !(neg && pos);
        }

        public static List<int[]> Triangulate(PathD outer, List<PathD> holes, out List<PointD> points)
        {
            points = new List<PointD>();
            List<int> ring = new List<int>();
            PathD o = new PathD(outer);
            // The outline is made counterclockwise and the holes clockwise, so each bridged hole
            // keeps the ring a single counterclockwise loop.
            if (SignedArea(o) < 0) o.Reverse();
            foreach (PointD p in o) { ring.Add(points.Count); points.Add(p); }

            List<PathD> hs = new List<PathD>();
            foreach (PathD h in holes)
            {
                // Null holes and holes under three points are skipped.
                if (h == null || h.Count < 3) continue;
                PathD hh = new PathD(h);
                if (SignedArea(hh) > 0) hh.Reverse();
                hs.Add(hh);
            }
            // Holes are bridged rightmost first, so a later hole can join to vertices of holes
            // already in the ring.
            hs.Sort((a, b) => MaxX(b).CompareTo(MaxX(a)));
            foreach (PathD h in hs)
                Bridge(ring, points, h);
            // Returned triangles index points: the outline points first, then a fresh copy of each
            // hole point per bridge.
            return Clip(ring, points);
        }

        static double MaxX(PathD p)
        {
            double m = double.MinValue;
            foreach (PointD q in p) m = Math.Max(m, q.x);
            return m;
        }

        static void Bridge(List<int> ring, List<PointD> points, PathD hole)
        {
            int hm = 0;
            // hm is the hole's rightmost point; on a tie, the first one.
            for (int i = 1; i < hole.Count; i++)
                if (hole[i].x > hole[hm].x) hm = i;
            PointD m = hole[hm];
            // The outline vertex to join: the nearest one to the right of the hole that no edge
            // of the ring crosses the bridge to.
            int best = -1;
            double bestDist = double.MaxValue;
            for (int i = 0; i < ring.Count; i++)
            {
                PointD p = points[ring[i]];
                if (p.x < m.x) continue;
                double d = (p.x - m.x) * (p.x - m.x) + (p.y - m.y) * (p.y - m.y);
                // The cheaper distance test comes first, so Visible runs only for closer
                // candidates.
                if (d >= bestDist || !Visible(ring, points, m, i)) continue;
                bestDist = d;
                best = i;
            }
            // If no vertex to the right is visible, the nearest ring vertex in any direction and
            // without a visibility check is used.
            if (best < 0)
            {
                for (int i = 0; i < ring.Count; i++)
                {
                    PointD p = points[ring[i]];
                    double d = (p.x - m.x) * (p.x - m.x) + (p.y - m.y) * (p.y - m.y);
                    if (d < bestDist) { bestDist = d; best = i; }
                }
            }
            List<int> insert = new List<int>();
            // The hole is walked from hm back round to hm (Count + 1 points), then back to the
            // ring vertex. A 4-point hole with hm = 2 inserts hole[2],[3],[0],[1],[2], then
            // ring[best], right after best.
            for (int k = 0; k <= hole.Count; k++)
            {
                insert.Add(points.Count);
                points.Add(hole[(hm + k) % hole.Count]);
            }
            insert.Add(ring[best]);
            ring.InsertRange(best + 1, insert);
        }

        /// <summary>
        /// Only proper crossings count; touching ends or collinear overlaps return false.
        /// </summary>
        static bool SegmentsCross(PointD a, PointD b, PointD c, PointD d)
        {
            double d1 = Cross(c, d, a), d2 = Cross(c, d, b), d3 = Cross(a, b, c), d4 = Cross(a, b, d);
            return ((d1 > 0 && d2 < 0) || (d1 < 0 && d2 > 0)) && ((d3 > 0 && d4 < 0) || (d3 < 0 && d4 > 0));
        }

        static bool Visible(List<int> ring, List<PointD> points, PointD m, int target)
        {
            PointD t = points[ring[target]];
            for (int i = 0; i < ring.Count; i++)
            {
                int j = (i + 1) % ring.Count;
                // The two ring edges that meet the target are skipped, since they share its
                // endpoint.
                if (i == target || j == target) continue;
                if (SegmentsCross(m, t, points[ring[i]], points[ring[j]]))
                    return false;
            }
            return true;
        }

        static List<int[]> Clip(List<int> ring, List<PointD> points)
        {
            List<int[]> tris = new List<int[]>();
            List<int> v = new List<int>(ring);
            // Bounds the loop if no ear can be found, such as on a self-touching ring; what is
            // left then is only triangulated if it has three vertices.
            int guard = v.Count * v.Count + 10;
            int i = 0;
            while (v.Count > 3 && guard-- > 0)
            {
                int n = v.Count;
                int ia = v[(i + n - 1) % n], ib = v[i % n], ic = v[(i + 1) % n];
                PointD a = points[ia], b = points[ib], c = points[ic];
                // An ear needs a strict left turn, which also rejects collinear and repeated
                // corners.
                bool ear = Cross(a, b, c) > 1e-12;
                if (ear)
                {
                    for (int k = 0; k < n; k++)
                    {
                        int q = v[k];
                        if (q == ia || q == ib || q == ic) continue;
                        PointD p = points[q];
                        // Points at a corner's coordinates are skipped, since bridging duplicates
                        // those positions.
                        if ((p.x == a.x && p.y == a.y) || (p.x == b.x && p.y == b.y) || (p.x == c.x && p.y == c.y)) continue;
                        if (PointInTriangle(p, a, b, c)) { ear = false; break; }
                    }
                }
                if (ear)
                {
                    tris.Add(new int[] { ia, ib, ic });
                    v.RemoveAt(i % n);
                    // Stepping back one rechecks the new corner joined to the removed vertex's
                    // neighbour. For the square ring 0,1,2,3: i = 0 cuts {3,0,1}, leaving 1,2,3 as
                    // the last triangle.
                    i = Math.Max(0, (i % n) - 1);
                }
                else
                    i = (i + 1) % n;
            }
            // A degenerate last triangle, or a ring under three vertices, adds nothing.
            if (v.Count == 3 && Math.Abs(Cross(points[v[0]], points[v[1]], points[v[2]])) > 1e-12)
                tris.Add(new int[] { v[0], v[1], v[2] });
            return tris;
        }
    }
}

namespace vdgpcgeo
{
    using MiviTro.Geometry;
    using MiviTro.Geometry.GpcWrapper;

    /// <summary>A polygon set of the polygon clipper.</summary>
    public interface Poly
    {
        ClippingPolygon Polygon { get; }
    }

    /// <summary>The polygon set made of one outline (or none).</summary>
    public class PolyDefault : Poly
    {
        readonly ClippingPolygon mPolygon;

        public PolyDefault()
        {
            mPolygon = new ClippingPolygon();
        }

        public PolyDefault(gPoints pts)
        {
            mPolygon = new ClippingPolygon(pts);
        }

        internal PolyDefault(ClippingPolygon polygon)
        {
            // A null polygon becomes an empty one.
            mPolygon = polygon ?? new ClippingPolygon();
        }

        public ClippingPolygon Polygon { get { return mPolygon; } }
    }

    /// <summary>The operations of the polygon clipper.</summary>
    public static class Clip
    {
        /// <summary>
        /// These are the codes the vdgpcgeo facade takes; ToOperation converts them to
        /// ClippingOperation.
        /// </summary>
        public enum OperationType
        {
            GPC_DIFF = 0,
            GPC_INT = 1,
            GPC_XOR = 2,
            GPC_UNION = 3,
        }

        public static OperationType convert(ClippingOperation op)
        {
            switch (op)
            {
                case ClippingOperation.Difference: return OperationType.GPC_DIFF;
                case ClippingOperation.Intersection: return OperationType.GPC_INT;
                case ClippingOperation.Union: return OperationType.GPC_UNION;
                // Any other value, XOr among them, maps to GPC_XOR.
                default: return OperationType.GPC_XOR;
            }
        }

        static ClippingOperation ToOperation(OperationType op)
        {
            switch (op)
            {
                case OperationType.GPC_DIFF: return ClippingOperation.Difference;
                case OperationType.GPC_INT: return ClippingOperation.Intersection;
                case OperationType.GPC_UNION: return ClippingOperation.Union;
                // GPC_XOR and any unlisted value map to XOr.
                default: return ClippingOperation.XOr;
            }
        }

        /// <summary>The subject combined with the clip polygon (the result type is always PolyDefault).</summary>
        public static Poly clip(OperationType op, Poly subject, Poly clip, Type polyClass)
        {
            // A null subject is taken as empty here, while ClippingWrapper.Clip returns the clip
            // polygon in that case.
            ClippingPolygon s = subject == null ? new ClippingPolygon() : subject.Polygon;
            return new PolyDefault(s.Clip(ToOperation(op), clip == null ? null : clip.Polygon));
        }

        /// <summary>The subject combined with the clip polygon, as triangle strips.</summary>
        public static Tristrip clip_tristrip(OperationType op, Poly subject, Poly clip)
        {
            ClippingPolygon s = subject == null ? new ClippingPolygon() : subject.Polygon;
            ClippingPolyFace face = s.Clip(ToOperation(op), clip == null ? null : clip.Polygon).ToTristrip();
            Tristrip result = new Tristrip();
            // The strips are the same objects as in the tessellated face, one for each triangle,
            // so NumStrips equals the number of triangles.
            foreach (ClippingVertexList strip in face.Strip)
                result.Strip.AddItem(strip);
            return result;
        }
    }
}
