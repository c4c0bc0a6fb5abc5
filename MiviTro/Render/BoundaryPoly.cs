using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Render
{
    /// <summary>
    /// Finds the closed boundary formed by figures: the one around a point (as a hatch picks its
    /// area) or the outer one around them all. The curves are broken at their intersections and
    /// traced by BoundPoly.
    /// </summary>
    public static class BoundaryPoly
    {
        [System.Flags]
        public enum BoundaryPolyFlags
        {
            None = 0,
            /// <summary>The figures are taken flat, in the XY plane.</summary>
            Flat2d = 1,
            /// <summary>Filled (hatched) figures are not taken as boundary curves.</summary>
            IgnoreHatchedEntities = 2,
            /// <summary>Vertices that lie on the line of their neighbours are removed from the result.</summary>
            RemoveInlinePoints = 4,
            /// <summary>All the given figures are used, not only those seen in the view.</summary>
            UseAllPassedEntities = 8,
        }

        /// <summary>
        /// The vertices of the smallest closed boundary around origin; null when none is found.
        /// </summary>
        public static Vertexes getBoundaryPoly(gPoint origin, vdDocument document, vdEntities entities, double equality, Keys CancelActionKey, BoundaryPolyFlags flags)
        {
            return Find(origin, document, entities, equality, CancelActionKey, flags, false);
        }

        /// <summary>
        /// The vertices of the smallest closed boundary around origin, from curves broken at their
        /// intersections (hatched figures are left out); null when none is found.
        /// </summary>
        public static Vertexes getBoundaryPoly(gPoint origin, vdDocument document, vdEntities entities, double equality, bool breakAtIntersections, Keys CancelActionKey, bool Flat2d)
        {
            BoundaryPolyFlags flags = BoundaryPolyFlags.IgnoreHatchedEntities;
            if (Flat2d) flags |= BoundaryPolyFlags.Flat2d;
            return Find(origin, document, entities, equality, CancelActionKey, flags, false);
        }

        /// <summary>The vertices of the outer closed boundary of the figures; null when none is found.</summary>
        public static Vertexes getOuterBoundaryPoly(vdDocument document, vdEntities entities, double equality, Keys CancelActionKey, BoundaryPolyFlags flags)
        {
            if (entities == null || entities.Count == 0)
                return null;
            Box box = entities.GetBoundingBox(true, true);
            if (box == null || box.IsEmpty)
                return null;
            // The trace starts from a point left of all the figures, so the first boundary met is
            // the outer one.
            gPoint origin = new gPoint(box.Left - box.Width * 0.5 - equality - 1.0, (box.Bottom + box.Top) / 2.0, box.Min.z);
            return Find(origin, document, entities, equality, CancelActionKey, flags, true);
        }

        /// <summary>
        /// 0 when poly is closed and holds origin; 1 when it is not closed; 2 when origin lies
        /// outside it.
        /// </summary>
        public static int IsvalidBoundPoly(gPoint origin, vdPolyline poly, double equality)
        {
            if (poly == null || poly.VertexList == null || poly.VertexList.Count < 3 || !poly.VertexList.IsClosed())
                return 1;
            gPoints pts = poly.GetSamplePoints(0, 0.0);
            if (pts == null || pts.Count < 3)
                return 1;
            gPoint o = new gPoint(origin.x, origin.y, pts[0].z);
            return pts.IsPointInside(o) ? 0 : 2;
        }

        static Vertexes Find(gPoint origin, vdDocument document, vdEntities entities, double equality, Keys CancelActionKey, BoundaryPolyFlags flags, bool isouter)
        {
            if (origin == null || document == null || entities == null)
                return null;
            vdPolyline poly = BoundPoly.getBoundaryPoly2(origin, document, entities, equality,
                (flags & BoundaryPolyFlags.IgnoreHatchedEntities) != 0, CancelActionKey,
                (flags & BoundaryPolyFlags.Flat2d) != 0, (flags & BoundaryPolyFlags.UseAllPassedEntities) != 0, isouter);
            if (poly == null)
                return null;
            Vertexes vertexes = poly.VertexList;
            if ((flags & BoundaryPolyFlags.RemoveInlinePoints) != 0)
                vertexes.RemoveInLinePoints(equality);
            return vertexes;
        }
    }
}
