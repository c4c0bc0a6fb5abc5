/*
 * Offsets and widens 2D polylines whose segments are straight lines or bulge-defined arcs. Both
 * entry points turn consecutive vertex pairs into oLine or oArc segments, move them sideways with
 * offset, and then use intersections to trim or extend neighbouring segments so they meet at their
 * shared corners. getOffsetArcs returns one offset polyline as vertices with recomputed bulges,
 * and returns an empty list when the vertex count no longer matches. getPolyWidth offsets each
 * segment to both sides by half its start and end widths and returns one outline per segment. Both
 * temporarily set the global point and linear tolerances to 0.0001 and restore the saved values
 * before returning.
 */
using System;
using MiviTro.Generics;
using MiviTro.Professional.Constants;

namespace MiviTro.Geometry.Offset
{
    /// <summary>
    /// Has no fields; the only state its two entry points change is the pair of Globals tolerances,
    /// which they save and put back.
    /// </summary>
    internal static class OffsetArcs
    {
        #region constant polyline internal functions

        /// <summary>
        /// Chooses which of the two segments in intersectWith may be extended past its ends:
        /// ExtendBoth keeps every candidate, ExtendArg keeps only points on the calling segment,
        /// and ExtendThis keeps only points on the argument.
        /// </summary>
        enum IntersectOption
        {
            ExtendNone,
            ExtendBoth,
            ExtendArg,
            ExtendThis
        }
        /// <summary>
        /// Common shape of a segment being offset. Start and end follow the polyline's direction of
        /// travel, which for a clockwise arc is the reverse of its stored angle order, so callers
        /// can trim and join segments without checking whether each one is a line or an arc.
        /// </summary>
        private interface oSegment
        {
            /// <summary>
            /// Index of the source vertex pair. It defaults to -1 and is copied into every sampled
            /// point's SegmentPoints entry.
            /// </summary>
            int Index { get; set; }
            void offset(Double dist);
            Double length { get; }
            /// <summary>
            /// Positive distances move the segment to the left of its travel direction and negative
            /// ones to the right; different start and end values give a tapered offset.
            /// </summary>
            void offset(Double sdist, Double edist);
            oSegment clone();
            /// <summary>
            /// Returns one candidate intersection, filtered by option and picked by ordering
            /// against vertexPoint. Returns null when none qualifies, or when maxDistFromVertex is
            /// positive and the candidate lies farther than that from vertexPoint.
            /// </summary>
            gPoint intersectWith(oSegment seg, IntersectOption option, gPoint vertexPoint, Double maxDistFromVertex);
            gPoint startPoint { get; set; }
            gPoint endPoint { get; set; }
            Vector startDir { get; }
            Vector endDir { get; }
            /// <summary>
            /// Point emitted past the segment's sampled end when no join point was found, so the
            /// outline still reaches the next segment; it is null when unused.
            /// </summary>
            gPoint extra_endPoint { get; set; }
            /// <summary>
            /// Used before moving an end to a join point, to check that the move keeps the segment
            /// pointing the same way.
            /// </summary>
            bool IsPointAfterStart(gPoint pt);
            bool IsPointBeforeEnd(gPoint pt);
            gPoints getSamplePoints(int curveResolution, Double pixelSize);
        }
        private class oLine : oSegment
        {
            /// <summary>
            /// Start and end in travel order. Assigning through startPoint or endPoint stores a
            /// copy, while assigning these fields directly shares the given instance.
            /// </summary>
            public gPoint p1, p2;
            int mIndex = -1;
            public int Index
            {
                get { return mIndex; }
                set { mIndex = value; }
            }
            /// <summary>
            /// Deep copy, so offsetting the clone leaves the source segment intact. The null checks
            /// allow cloning a line whose ends were never set.
            /// </summary>
            public oSegment clone()
            {
                oLine a = new oLine();
                if (p1 != null)
                    a.p1 = new gPoint(p1);
                if (p2 != null)
                    a.p2 = new gPoint(p2);
                if (m_extra_endPoint != null)
                    a.m_extra_endPoint = new gPoint(m_extra_endPoint);
                a.mIndex = mIndex;
                return a;
            }
            private gPoint m_extra_endPoint;
            public gPoint extra_endPoint
            {
                get { return m_extra_endPoint; }
                set { m_extra_endPoint = value; }
            }
            /// <summary>
            /// Gives two or three points, each tagged with Index in SegmentPoints. A straight line
            /// needs no curve sampling, so curveResolution and pixelSize are ignored.
            /// </summary>
            public gPoints getSamplePoints(int curveResolution, Double pixelSize)
            {
                gPoints pts = new gPoints(new gPoint[] { p1, p2 });
                if (extra_endPoint != null)
                    pts.Add(extra_endPoint);
                pts.SegmentPoints = new Int32Array();
                for (int i = 0; i < pts.Count; i++)
                    pts.SegmentPoints.AddItem(mIndex);
                return pts;
            }
            /// <summary>
            /// True when pt lies in the direction from p1 toward p2. Only the angle is compared, so
            /// points beyond p2 also pass, while a point behind p1 gives the opposite angle and
            /// fails.
            /// </summary>
            public bool IsPointAfterStart(gPoint pt)
            {
                return Globals.AreEqualAngle(p1.GetAngle(pt), p1.GetAngle(p2));
            }
            /// <summary>
            /// Mirror of IsPointAfterStart: pt must lie in the direction from p2 back toward p1.
            /// </summary>
            public bool IsPointBeforeEnd(gPoint pt)
            {
                return Globals.AreEqualAngle(p2.GetAngle(pt), p2.GetAngle(p1));
            }
            public gPoint startPoint
            {
                get { return p1; }
                set { p1 = new gPoint(value); }
            }
            public gPoint endPoint
            {
                get { return p2; }
                set { p2 = new gPoint(value); }
            }

            /// <summary>
            /// Intersects this line's infinite carrier with the other segment's carrier, which is a
            /// line or a full circle, and then filters the candidates by option.
            /// </summary>
            public gPoint intersectWith(oSegment seg, IntersectOption option, gPoint vertexPoint, Double maxDistFromVertex)
            {
                gPoints pts = new gPoints();
                if (seg is oLine)
                {
                    oLine li = seg as oLine;
                    gPoint inter = new gPoint();
                    // A zero result, for example for parallel lines, leaves pts empty and the
                    // method returns null.
                    if (Globals.IntersectionLL2D(p1, p2, li.p1, li.p2, inter) != 0)
                    {
                        switch (option)
                        {
                            case IntersectOption.ExtendNone:
                                if (!Globals.PointOnLine(p1, p2, inter)) break;
                                if (!Globals.PointOnLine(p1, p2, inter)) break;
                                pts.Add(inter);
                                break;
                            case IntersectOption.ExtendBoth:
                                pts.Add(inter);
                                break;
                            // The crossing must lie within this line; the other line may be
                            // extended.
                            case IntersectOption.ExtendArg:
                                if (!Globals.PointOnLine(p1, p2, inter)) break;
                                pts.Add(inter);
                                break;
                            // The crossing must lie within the other line, so this line is the one
                            // treated as extended.
                            case IntersectOption.ExtendThis:
                                if (!Globals.PointOnLine(li.p1, li.p2, inter)) break;
                                pts.Add(inter);
                                break;
                        }
                    }
                }
                else if (seg is oArc)
                {
                    oArc ac = seg as oArc;
                    gPoint inter1 = new gPoint();
                    gPoint inter2 = new gPoint();
                    // nint counts the circle crossings; inter2 is read only when nint is greater
                    // than one.
                    int nint = Globals.IntersectionLC2D(p1, p2, ac.center, ac.rad, inter1, inter2);
                    if (nint != 0)
                    {
                        switch (option)
                        {
                            // Each crossing must lie both on this line and inside the arc's swept
                            // angle range.
                            case IntersectOption.ExtendNone:
                                if (Globals.PointOnLine(p1, p2, inter1))
                                {
                                    if (Globals.PointOnArc(ac.center, ac.rad, ac.sa, ac.ea, inter1))
                                        pts.Add(inter1);
                                }
                                if (nint > 1 && Globals.PointOnLine(p1, p2, inter2))
                                {
                                    if (Globals.PointOnArc(ac.center, ac.rad, ac.sa, ac.ea, inter2))
                                        pts.Add(inter2);
                                }
                                break;
                            case IntersectOption.ExtendBoth:
                                pts.Add(inter1);
                                if (nint > 1)
                                    pts.Add(inter2);
                                break;
                            case IntersectOption.ExtendArg:
                                if (Globals.PointOnLine(p1, p2, inter1))
                                    pts.Add(inter1);
                                if (nint > 1 && Globals.PointOnLine(p1, p2, inter2))
                                    pts.Add(inter2);
                                break;
                            case IntersectOption.ExtendThis:
                                if (Globals.PointOnArc(ac.center, ac.rad, ac.sa, ac.ea, inter1))
                                    pts.Add(inter1);
                                if (nint > 1 && Globals.PointOnArc(ac.center, ac.rad, ac.sa, ac.ea, inter2))
                                    pts.Add(inter2);
                                break;
                        }
                    }
                }
                if (pts.Count == 0)
                    return null;
                // Only the first candidate after ordering by vertexPoint is used; the second is
                // dropped, and the distance limit applies to the one that remains.
                pts.shortByPointOrigin2d(vertexPoint);
                if (pts.Count == 2)
                    pts.RemoveLast();
                // A maxDistFromVertex of zero or less disables the limit. getPolyWidth passes
                // three times the widest width here to reject far-off crossings of nearly parallel
                // sides.
                if (maxDistFromVertex > 0 && pts[0].Distance2D(vertexPoint) > maxDistFromVertex)
                    return null;
                return pts[0];
            }

            /// <summary>
            /// Travel direction at the start. endDir points from the end back toward the start, the
            /// same convention oArc uses.
            /// </summary>
            public Vector startDir
            {
                get { return new Vector(Globals.GetAngle(startPoint, endPoint)); }
            }
            public Vector endDir
            {
                get { return new Vector(Globals.GetAngle(endPoint, startPoint)); }
            }
            public void offset(double sdist, double edist)
            {
                // When both distances are within tolerance the line is left untouched;
                // getPolyWidth relies on this for zero-width segments.
                if (Globals.AreEqualLength(sdist, 0) && Globals.AreEqualLength(edist, 0))
                    return;
                // The side comes from the sign of sdist, or of edist when sdist is exactly zero.
                // Both ends then move to that side by their own magnitudes.
                Double dir = 1;
                if (sdist != 0)
                    dir = sdist / Math.Abs(sdist);
                else if (edist != 0)
                    dir = edist / Math.Abs(edist);
                Double n;
                n = Globals.GetAngle(p1, p2);
                // Turning the travel angle a quarter turn by dir gives the normal, so dir +1 moves
                // the line to the left.
                n = Globals.FixAngle(n + dir * Globals.HALF_PI);
                // Example: with p1 (0,0), p2 (10,0), sdist 1 and edist 2, the angle is 0 and the
                // normal is HALF_PI, so p1 becomes (0,1) and p2 becomes (10,2).
                p1 = gPoint.Polar(p1, n, Math.Abs(sdist));
                p2 = gPoint.Polar(p2, n, Math.Abs(edist));
            }
            public void offset(double dist)
            {
                offset(dist, dist);
            }
            public double length
            {
                // Measured in 3D, while the intersection code works in 2D.
                get { return p1.Distance3D(p2); }
            }

        }
        /// <summary>
        /// Arc whose sweep runs from msa to mea around center. bulgeDir is +1 or -1, taken from the
        /// bulge sign, and tells whether travel follows that order or runs from mea back to msa.
        /// offset sets rad to 0 when the arc collapses, which makes length zero.
        /// </summary>
        private class oArc : oSegment
        {
            public gPoint center;
            public Double rad;
            public Double msa, mea;
            public Double bulgeDir;
            int mIndex = -1;
            public int Index
            {
                get { return mIndex; }
                set { mIndex = value; }
            }
            /// <summary>
            /// Deep copy of every field, so the clone can be offset independently of the source.
            /// </summary>
            public oSegment clone()
            {
                oArc a = new oArc();
                if (center != null)
                    a.center = new gPoint(center);
                a.rad = rad;
                a.msa = msa;
                a.mea = mea;
                a.bulgeDir = bulgeDir;
                if (m_extra_endPoint != null)
                    a.m_extra_endPoint = new gPoint(m_extra_endPoint);
                a.mIndex = mIndex;
                return a;
            }
            private gPoint m_extra_endPoint;
            public gPoint extra_endPoint
            {
                get { return m_extra_endPoint; }
                set { m_extra_endPoint = value; }
            }
            public gPoints getSamplePoints(int curveResolution, Double pixelSize)
            {
                int chk = 8;

                // A zero pixelSize with a positive curveResolution uses that resolution directly;
                // otherwise Globals picks the count from the radius and the sweep. The initial 8
                // is always overwritten.
                if (pixelSize == 0 && curveResolution > 0)
                    chk = curveResolution;
                else
                    chk = Globals.getArcNumSegments(curveResolution, pixelSize, rad, Globals.FixAngle(ea) - Globals.FixAngle(sa));

                // Samples are built around the origin and shifted by center in the loop below; the
                // point at ea is added explicitly as the last one.
                gPoints pts = Globals.GetArcSamplePoints(chk, rad, sa, ea);
                pts.Add(gPoint.Polar(new gPoint(), ea, rad));

                foreach (gPoint p in pts)
                {
                    p.x += center.x;
                    p.y += center.y;
                    // z is set to center.z rather than offset, so every sample sits at the arc's
                    // height.
                    p.z = center.z;
                }
                // Samples run from msa to mea, so for a clockwise arc the travel end is at the
                // front of the list, and the extra point goes there.
                if (extra_endPoint != null)
                {
                    if (bulgeDir < 0)
                        pts.InsertAt(0, extra_endPoint);
                    else
                        pts.Add(extra_endPoint);
                }
                pts.SegmentPoints = new Int32Array();
                for (int i = 0; i < pts.Count; i++)
                    pts.SegmentPoints.AddItem(mIndex);
                return pts;
            }
            /// <summary>
            /// Arcs accept every point, so a join point found in getPolyWidth always moves an arc's
            /// end.
            /// </summary>
            public bool IsPointAfterStart(gPoint pt)
            {
                return true;
            }
            public bool IsPointBeforeEnd(gPoint pt)
            {
                return true;
            }

            public Vector startDir
            {
                // Tangent a quarter turn from the radius toward the direction of travel; for
                // bulgeDir +1 it turns counter-clockwise.
                get { return new Vector(Globals.GetAngle(center, startPoint) + (Globals.HALF_PI * bulgeDir)); }
            }

            public Vector endDir
            {
                // Points backward along travel at the end, matching oLine.endDir.
                get { return new Vector(Globals.GetAngle(center, endPoint) + (Globals.HALF_PI * bulgeDir * -1.0)); }
            }

            public void offset(double sdist, double edist)
            {
                if (Globals.AreEqualLength(sdist, 0) && Globals.AreEqualLength(edist, 0))
                    return;
                // Equal distances give a concentric offset in which only the radius changes.
                if (Globals.AreEqual(sdist, edist, Globals.DefaultLinearEquality))
                {
                    Double dir = 1;
                    if (sdist != 0)
                        dir = sdist / Math.Abs(sdist);
                    else if (edist != 0)
                        dir = edist / Math.Abs(edist);
                    // When dir equals bulgeDir, the offset side is the centre side and the radius
                    // shrinks. Example: rad 10 with bulgeDir 1 gives 8 for distance 2 and 12 for
                    // distance -2.
                    if (dir == bulgeDir)
                        rad -= Math.Abs(sdist);
                    else
                        rad += Math.Abs(sdist);
                    // An offset larger than the radius collapses the arc to rad 0, which
                    // CalculateIntersections then treats as a zero-length segment.
                    if (rad < 0)
                    {
                        rad = 0;
                        return;
                    }
                }
                else
                {
                    // Unequal distances: each end's radius is adjusted separately and the arc is
                    // refitted through three points, which moves the centre. Example: rad 10,
                    // bulgeDir 1, sdist 1 and edist 3 give rad1 9 at msa, rad2 7 at mea, and a
                    // mid-sweep point at radius 8.
                    Double rad1 = rad;
                    Double rad2 = rad;
                    if (bulgeDir > 0)
                    {
                        rad1 += (-1.0) * sdist;
                        rad2 += (-1.0) * edist;
                    }
                    else
                    {
                        // For a clockwise arc the travel start sits at mea, so sdist adjusts rad2
                        // and edist adjusts rad1, with the sign flipped because the left side then
                        // faces away from the centre.
                        rad1 += edist;
                        rad2 += sdist;
                    }
                    if (rad1 < 0 || rad2 < 0)
                    {
                        rad = 0;
                        return;
                    }
                    gPoint p1 = gPoint.Polar(center, sa, rad1);
                    gPoint p2 = gPoint.Polar(center, ea, rad2);
                    // Middle of the sweep at the average radius. FixAngle keeps the half-sweep
                    // correct when mea is numerically smaller than msa.
                    gPoint p3 = gPoint.Polar(center, sa + Globals.FixAngle(ea - sa) / 2.0, (rad1 + rad2) / 2.0);
                    // ArcFrom3Points overwrites center, rad and both angles; if it fails, the arc
                    // is collapsed to rad 0.
                    if (!Globals.ArcFrom3Points(p1, p2, p3, out center, out rad, out msa, out mea))
                        rad = 0;
                }
            }
            #region Arc Calc Spec

            public gPoint intersectWith(oSegment seg, IntersectOption option, gPoint vertexPoint, Double maxDistFromVertex)
            {
                gPoints pts = new gPoints();
                if (seg is oLine)
                {
                    // The line class does the work, so this arc and the argument swap roles, and
                    // the two one-sided options must be swapped with them.
                    if (option == IntersectOption.ExtendArg)
                        option = IntersectOption.ExtendThis;
                    else if (option == IntersectOption.ExtendThis)
                        option = IntersectOption.ExtendArg;
                    return seg.intersectWith(this, option, vertexPoint, maxDistFromVertex);
                }
                else if (seg is oArc)
                {
                    oArc ac = seg as oArc;
                    gPoint inter0 = new gPoint();
                    gPoint inter1 = new gPoint();
                    int nint = Globals.IntersectionCC2D(center, rad, ac.center, ac.rad, inter0, inter1);
                    if (nint != 0)
                    {
                        switch (option)
                        {
                            // Each crossing must lie inside both arcs' swept ranges.
                            case IntersectOption.ExtendNone:
                                if (Globals.PointOnArc(center, rad, sa, ea, inter0))
                                {
                                    if (Globals.PointOnArc(ac.center, ac.rad, ac.sa, ac.ea, inter0))
                                        pts.Add(inter0);
                                }
                                if (nint > 1 && Globals.PointOnArc(center, rad, sa, ea, inter1))
                                {
                                    if (Globals.PointOnArc(ac.center, ac.rad, ac.sa, ac.ea, inter1))
                                        pts.Add(inter1);
                                }
                                break;
                            case IntersectOption.ExtendBoth:
                                pts.Add(inter0);
                                if (nint > 1)
                                    pts.Add(inter1);
                                break;
                            // The crossing must lie on this arc; the argument is treated as a full
                            // circle.
                            case IntersectOption.ExtendArg:
                                if (Globals.PointOnArc(center, rad, sa, ea, inter0))
                                    pts.Add(inter0);
                                if (nint > 1 && Globals.PointOnArc(center, rad, sa, ea, inter1))
                                    pts.Add(inter1);
                                break;
                            // The crossing must lie on the argument arc; this arc is treated as a
                            // full circle.
                            case IntersectOption.ExtendThis:
                                if (Globals.PointOnArc(ac.center, ac.rad, ac.sa, ac.ea, inter0))
                                    pts.Add(inter0);
                                if (nint > 1 && Globals.PointOnArc(ac.center, ac.rad, ac.sa, ac.ea, inter1))
                                    pts.Add(inter1);
                                break;
                        }
                    }
                }
                if (pts.Count == 0)
                    return null;
                pts.shortByPointOrigin2d(vertexPoint);
                if (pts.Count == 2)
                    pts.RemoveLast();
                if (maxDistFromVertex > 0 && pts[0].Distance2D(vertexPoint) > maxDistFromVertex)
                    return null;
                return pts[0];
            }

            public gPoint startPoint
            {
                get { if (bulgeDir < 0)return EAnglePoint; return SAnglePoint; }
                // Travel start: the mea point for a clockwise arc, otherwise the msa point.
                // Setting it changes only the matching angle, taking the given point's direction
                // from center, and leaves rad unchanged.
                set { if (bulgeDir < 0) ea = center.GetAngle(value); else sa = center.GetAngle(value); }
            }
            public gPoint endPoint
            {
                get { if (bulgeDir < 0)return SAnglePoint; return EAnglePoint; }
                set { if (bulgeDir < 0) sa = center.GetAngle(value); else ea = center.GetAngle(value); }
            }
            public double sa
            {
                get { return msa; }
                set { msa = value; }
            }
            public double ea
            {
                get { return mea; }
                set { mea = value; }
            }
            /// <summary>
            /// Point at msa whatever the travel direction. It is computed fresh on each read, so
            /// changing the returned point does not move the arc.
            /// </summary>
            public gPoint SAnglePoint
            {
                get { return gPoint.Polar(center, msa, rad); }
            }
            public gPoint EAnglePoint
            {
                get { return gPoint.Polar(center, mea, rad); }
            }
            public void offset(double dist)
            {
                offset(dist, dist);
            }
            public double length
            {
                // Radius times sweep; for example, rad 2 with a sweep of HALF_PI gives PI.
                get { return rad * Globals.FixAngle(ea - sa); }
            }

            #endregion
        }

        /// <summary>
        /// Joins the end of seg1 to the start of seg2 at their intersection and changes both in
        /// place. Returns -1 when they are joined (or are collinear lines left as they are), 0 when
        /// seg1 should be removed, and 1 when seg2 should be removed. vertexpoint decides between
        /// two crossings.
        /// </summary>
        static Int32 CalculateIntersections(oSegment seg1, oSegment seg2, gPoint vertexpoint)
        {
            // Checked first, so when both segments have zero length it is seg1 that gets removed.
            if (Globals.AreEqualLength(seg1.length, 0))
                return 0;
            if (Globals.AreEqualLength(seg2.length, 0))
                return 1;
            if (seg1 is oLine && seg2 is oLine)
            {
                oLine li1 = (oLine)seg1;
                oLine li2 = (oLine)seg2;
                // Only lines that are not collinear are intersected; collinear neighbours fall
                // through to -1 unchanged.
                if (!Globals.AreEqual(Globals.distPointFromLine(li2.p1, li2.p2, li1.p1), 0, Globals.DefaultLinearEquality) ||
                    !Globals.AreEqual(Globals.distPointFromLine(li2.p1, li2.p2, li1.p2), 0, Globals.DefaultLinearEquality))
                {
                    gPoint pt = new gPoint();
                    if (Globals.IntersectionLL2D(li1.p1, li1.p2, li2.p1, li2.p2, pt) == 0)
                        return 1;
                    // Both lines now hold the same gPoint instance, so a later in-place change to
                    // one end also moves the other.
                    li1.p2 = pt;
                    li2.p1 = pt;
                }
            }
            else if (seg1 is oLine && seg2 is oArc)
            {
                oLine li1 = (oLine)seg1;
                oArc arc1 = (oArc)seg2;
                gPoint pt1 = new gPoint();
                gPoint pt2 = new gPoint();
                int aaa = Globals.IntersectionLC2D(li1.p1, li1.p2, arc1.center, arc1.rad, pt1, pt2);
                if (aaa == 0)
                    return 1;

                // With two crossings, pt2 wins if it lies on both the arc and the line, or if it
                // is nearer the vertex; otherwise pt1 stays.
                if (aaa == 2)
                {
                    if ((Globals.PointOnArc(arc1.center, arc1.rad, arc1.sa, arc1.ea, pt2) &&
                        Globals.PointOnLine(li1.p1, li1.p2, pt2)) || vertexpoint.Distance2D(pt2) < vertexpoint.Distance2D(pt1))
                        pt1 = pt2;
                }
                // The line's end and the arc's travel start move to the chosen crossing; which
                // stored angle is the travel start depends on bulgeDir.
                li1.p2 = pt1;
                if (arc1.bulgeDir < 0)
                    arc1.ea = Globals.GetAngle(arc1.center, pt1);
                else
                    arc1.sa = Globals.GetAngle(arc1.center, pt1);
            }
            else if (seg1 is oArc && seg2 is oLine)
            {
                oArc arc1 = (oArc)seg1;
                oLine li1 = (oLine)seg2;
                gPoint pt1 = new gPoint();
                gPoint pt2 = new gPoint();
                int aaa = Globals.IntersectionLC2D(li1.p1, li1.p2, arc1.center, arc1.rad, pt1, pt2);
                if (aaa == 0)
                    return 0;

                if (aaa == 2)
                {
                    if ((Globals.PointOnArc(arc1.center, arc1.rad, arc1.sa, arc1.ea, pt2) &&
                        Globals.PointOnLine(li1.p1, li1.p2, pt2)) || vertexpoint.Distance2D(pt2) < vertexpoint.Distance2D(pt1))
                        pt1 = pt2;
                }
                // The line's start and the arc's travel end move to the crossing.
                li1.p1 = pt1;
                if (arc1.bulgeDir < 0)
                    arc1.sa = Globals.GetAngle(arc1.center, pt1);
                else
                    arc1.ea = Globals.GetAngle(arc1.center, pt1);
            }
            else if (seg1 is oArc && seg2 is oArc)
            {

                oArc arc1 = (oArc)seg1;
                oArc arc2 = (oArc)seg2;
                gPoint pt1 = new gPoint();
                gPoint pt2 = new gPoint();
                gPoint pt = null;
                int aaa = Globals.IntersectionCC2D(arc1.center, arc1.rad, arc2.center, arc2.rad, pt1, pt2);
                // When the circles do not cross, shared endpoints are used instead, with at most
                // one match for each end of arc1. If neither end of arc1 matches, seg2 is dropped.
                if (aaa == 0)
                {
                    if (Globals.AreEqualPoint(arc1.SAnglePoint, arc2.SAnglePoint))
                    {
                        pt1 = new gPoint(arc1.SAnglePoint);
                        aaa++;
                    }
                    else if (Globals.AreEqualPoint(arc1.SAnglePoint, arc2.EAnglePoint))
                    {
                        pt1 = new gPoint(arc1.SAnglePoint);
                        aaa++;
                    }
                    if (Globals.AreEqualPoint(arc1.EAnglePoint, arc2.SAnglePoint))
                    {
                        pt = new gPoint(arc1.EAnglePoint);
                        if (aaa == 0)
                            pt1 = pt;
                        else
                            pt2 = pt;
                        aaa++;
                    }
                    else if (Globals.AreEqualPoint(arc1.EAnglePoint, arc2.EAnglePoint))
                    {
                        pt = new gPoint(arc1.EAnglePoint);
                        if (aaa == 0)
                            pt1 = pt;
                        else
                            pt2 = pt;
                        aaa++;
                    }
                    if (aaa == 0)
                        return 1;
                }
                pt = pt1;
                // With two candidates, the one nearer the vertex is used.
                if (aaa == 2 && vertexpoint.Distance2D(pt2) < vertexpoint.Distance2D(pt1))
                    pt = pt2;
                // arc1's travel end and arc2's travel start both take the angle of the chosen
                // point.
                if (arc1.bulgeDir < 0)
                    arc1.sa = Globals.GetAngle(arc1.center, pt);
                else
                    arc1.ea = Globals.GetAngle(arc1.center, pt);

                if (arc2.bulgeDir < 0)
                    arc2.ea = Globals.GetAngle(arc2.center, pt);
                else
                    arc2.sa = Globals.GetAngle(arc2.center, pt);
            }
            return -1;
        }

        /// <summary>
        /// Builds one outline per source segment for a polyline drawn with widths. widths holds a
        /// start and end width for each segment, in pairs. SegmentsFlag gets 1 for segments with
        /// any width and 0 otherwise, in the same order as the outlines.
        /// </summary>
        static internal vdArray<gPoints> getPolyWidth(Vertexes _verts, bool isClosed, Double constantWidth, DoubleArray widths, Int32 curveResolution, Double pixelSize, out vdArray<int> SegmentsFlag)
        {
            vdArray<gPoints> gpols = new vdArray<gPoints>();
            SegmentsFlag = new vdArray<int>();
            // The saved tolerances are restored on both return paths.
            Double localpointequality = Globals.DefaultPointEquality;
            Double localisequality = Globals.DefaultLinearEquality;
            Globals.DefaultPointEquality = .0001;
            Globals.DefaultLinearEquality = 0.0001;

            Vertexes verts_copy = new Vertexes(_verts);
            // Repeating the first vertex creates the closing segment.
            if (isClosed)
                verts_copy.Add(new Vertex(_verts[0]));

            Int32 numverts = verts_copy.Count;
            // A single vertex has no segments to draw.
            if (numverts == 1)
            {
                Globals.DefaultPointEquality = localpointequality;
                Globals.DefaultLinearEquality = localisequality;
                return gpols;
            }
            vdArray<oSegment> segs1 = new vdArray<oSegment>();
            for (int i = 0; i < numverts - 1; i++)
            {
                // A vertex becomes an arc only if its bulge is non-zero, the conversion succeeds,
                // and the arc has length; otherwise it falls through to a line.
                if (!Globals.AreEqual(verts_copy[i].Bulge, 0, Globals.DefaultBulgeEquality))
                {
                    oArc arc = new oArc();
                    arc.Index = i;
                    if (Globals.Bulge2Arc(verts_copy[i], verts_copy[i + 1], out arc.center, out arc.rad, out arc.msa, out arc.mea))
                    {
                        arc.bulgeDir = verts_copy[i].Bulge / Math.Abs(verts_copy[i].Bulge);
                        if (!Globals.AreEqualLength(arc.length, 0))
                        {
                            segs1.AddItem(arc);
                            continue;
                        }
                    }
                }
                oLine li = new oLine();
                li.Index = i;
                li.p1 = new gPoint(verts_copy[i].VertexPoint);
                li.p2 = new gPoint(verts_copy[i + 1].VertexPoint);
                // A zero-length line is stored as null so that segs1[i] stays aligned with vertex
                // i. Later loops skip nulls, and each one yields an empty outline.
                if (!Globals.AreEqualLength(li.length, 0))
                    segs1.AddItem(li);
                else
                    segs1.AddItem(null);
            }
            // segs1 has one entry per vertex pair, so this recomputes the vertex count, including
            // the repeated first vertex of a closed polyline.
            numverts = segs1.Count + 1;
            vdArray<oSegment> seg2 = new vdArray<oSegment>();
            vdArray<oSegment> seg3 = new vdArray<oSegment>();
            // The widest width seen; it bounds how far a join point may lie from its vertex.
            Double maxWidth = constantWidth;
            for (int i = 0; i < segs1.Count; i++)
            {
                oSegment o_seg = segs1[i];
                if (o_seg == null)
                {
                    SegmentsFlag.AddItem(0);
                    seg2.AddItem(null);
                    seg3.AddItem(null);
                    continue;
                }
                Double s_w = -1, e_w = -1;
                // Missing or negative entries fall back to constantWidth. Example: widths [2, 4]
                // with constantWidth 1 give segment 0 the widths 2 and 4, and every later segment
                // 1 and 1.
                if (widths.Count > i * 2)
                    s_w = widths[i * 2];
                if (s_w < 0)
                    s_w = constantWidth;
                if (widths.Count > (i * 2) + 1)
                    e_w = widths[(i * 2) + 1];
                if (e_w < 0)
                    e_w = constantWidth;

                maxWidth = Math.Max(maxWidth, s_w);
                maxWidth = Math.Max(maxWidth, e_w);

                SegmentsFlag.AddItem((!Globals.AreEqualLength(s_w, 0) || !Globals.AreEqualLength(e_w, 0) ? 1 : 0));

                // seg2 is the left side, offset by half the width at each end, and seg3 is the
                // right side; widths 2 and 4 give (1, 2) and (-1, -2). The clones leave segs1
                // unchanged as the centreline.
                oSegment seg = o_seg.clone();
                seg.offset(s_w * .5, e_w * .5);
                seg2.AddItem(seg);

                seg = o_seg.clone();
                seg.offset(s_w * -.5, e_w * -.5);
                seg3.AddItem(seg);
            }
            for (int i = 0; i < segs1.Count; i++)
            {
                oSegment o_seg = segs1[i];

                oSegment seg20 = seg2[i];
                oSegment seg30 = seg3[i];

                if (o_seg == null)
                    continue;
                // The original vertex shared with the next segment; it is the reference point for
                // choosing and limiting join points.
                gPoint endP = o_seg.endPoint;
                oSegment o_seg_next = null;
                oSegment seg20_next = null;
                oSegment seg30_next = null;
                int nextIndex = i + 1;
                // The last segment joins back to the first only on a closed polyline.
                if (i == segs1.Count - 1)
                {
                    if (!isClosed)
                        break;
                    nextIndex = 0;
                    o_seg_next = segs1[0];
                    seg20_next = seg2[0];
                    seg30_next = seg3[0];
                }
                else
                {
                    o_seg_next = segs1[i + 1];
                    seg20_next = seg2[i + 1];
                    seg30_next = seg3[i + 1];
                }

                // Only two widened neighbours are joined; a zero-width or null neighbour (flag 0)
                // leaves both ends as they were offset.
                if (SegmentsFlag[i] != 0 && SegmentsFlag[nextIndex] != 0)
                {
                    gPoint pp = null;
                    // Cross line across the end of the current band, from the left side's end to
                    // the right side's end.
                    oLine line = new oLine() { Index = o_seg.Index, p1 = seg20.endPoint.Clone() as gPoint, p2 = seg30.endPoint.Clone() as gPoint };
                    // If the next left side, extended, crosses that end cap, the next side starts
                    // there and the current side is left as it is. A limit of 0 accepts any
                    // distance.
                    pp = line.intersectWith(seg20_next, IntersectOption.ExtendArg, endP, 0);
                    if (pp == null)
                    {
                        // Otherwise the two left sides are intersected, both extended, and a point
                        // within three widths of the vertex is accepted.
                        pp = seg20.intersectWith(seg20_next, IntersectOption.ExtendBoth, endP, maxWidth * 3.0);
                        // Each end moves only if that keeps a line pointing forward. If no
                        // crossing qualifies, the current side gets the next side's start as
                        // extra_endPoint, so the sampled outline bridges the gap.
                        if (pp != null)
                        {
                            if (seg20.IsPointAfterStart(pp))
                                seg20.endPoint = pp;
                            if (seg20_next.IsPointBeforeEnd(pp))
                                seg20_next.startPoint = pp;
                        }
                        else
                            seg20.extra_endPoint = seg20_next.startPoint;
                    }
                    else
                        seg20_next.startPoint = pp;

                    pp = null;
                    // The right sides are joined the same way, against the same cross line.
                    pp = line.intersectWith(seg30_next, IntersectOption.ExtendArg, endP, 0);
                    if (pp == null)
                    {
                        pp = seg30.intersectWith(seg30_next, IntersectOption.ExtendBoth, endP, maxWidth * 3.0);
                        if (pp != null)
                        {
                            if (seg30.IsPointAfterStart(pp))
                                seg30.endPoint = pp;
                            if (seg30_next.IsPointBeforeEnd(pp))
                                seg30_next.startPoint = pp;
                        }
                        else
                            seg30.extra_endPoint = seg30_next.startPoint;
                    }
                    else
                        seg30_next.startPoint = pp;
                }
            }
            for (int i = 0; i < numverts - 1; i++)
            {
                oSegment os = seg2[i];
                oSegment os1 = seg3[i];
                // A null segment yields an empty gPoints, so output i still matches segment i.
                if (os == null || os1 == null)
                {
                    gPoints cp = new gPoints();
                    gpols.AddItem(cp);
                    continue;
                }
                gPoints pp = os.getSamplePoints(curveResolution, pixelSize);
                if (SegmentsFlag[i] != 0)
                {
                    // For a widened segment, the right side is appended in reverse, walking from
                    // its end back to its start, and the ring is closed. A zero-width segment is
                    // returned as an open centreline, because offset(0, 0) left it unchanged.
                    gPoints pp1 = os1.getSamplePoints(curveResolution, pixelSize);
                    for (int j = pp1.Count - 1; j >= 0; j--)
                    {
                        pp.Add(pp1[j]);
                        if (pp.SegmentPoints != null)
                            pp.SegmentPoints.AddItem(os1.Index);
                    }
                    pp.makeClosed();
                }
                gpols.AddItem(pp);
            }
            Globals.DefaultPointEquality = localpointequality;
            Globals.DefaultLinearEquality = localisequality;
            return gpols;
        }
        /// <summary>
        /// Offsets a bulged polyline by a constant distance. Returns the offset vertices with
        /// recomputed bulges, or an empty list when a segment that did not collapse to zero length
        /// had to be dropped.
        /// </summary>
        static internal Vertexes getOffsetArcs(Vertexes _verts, Double offset)
        {
            Double localpointequality = Globals.DefaultPointEquality;
            Globals.DefaultPointEquality = .0001;
            Double localisequality = Globals.DefaultLinearEquality;
            Globals.DefaultLinearEquality = .0001;
            Vertexes verts_copy = new Vertexes(_verts);
            // Removing repeated points prevents zero-length segments caused by duplicate vertices.
            verts_copy.RemoveEqualPoints();
            vdArray<oSegment> segs1 = new vdArray<oSegment>();
            for (int i = 0; i < verts_copy.Count - 1; i++)
            {
                if (Globals.AreEqual(verts_copy[i].Bulge, 0, Globals.DefaultBulgeEquality))
                {
                    oLine li = new oLine();
                    li.p1 = new gPoint(verts_copy[i].VertexPoint);
                    li.p2 = new gPoint(verts_copy[i + 1].VertexPoint);
                    segs1.AddItem(li);
                }
                else
                {
                    oArc arc = new oArc();
                    // An arc whose bulge cannot be converted is skipped; the vertex-count check at
                    // the end then empties the result.
                    if (Globals.Bulge2Arc(verts_copy[i], verts_copy[i + 1], out arc.center, out arc.rad, out arc.msa, out arc.mea))
                    {
                        arc.bulgeDir = verts_copy[i].Bulge / Math.Abs(verts_copy[i].Bulge);
                        segs1.AddItem(arc);
                    }
                }
            }
            Vertexes verts_s = new Vertexes();
            if (segs1.Count > 0)
            {
                // Expected output count. It is reduced once for each removed segment that had
                // collapsed to zero length.
                Int32 numverts = verts_copy.Count;
                foreach (oSegment seg in segs1)
                    seg.offset(offset);
                Int32 i = 0;
                Int32 j = 1;
                // i always stays at j - 1. A join advances both; removing segs1[i] moves segs1[j]
                // down into i while j then names its successor; removing segs1[j] brings the next
                // segment in. Each pass either advances j or shortens the list, so the loop ends.
                while (j < segs1.Count)
                {
                    // verts_copy[j] is passed as the reference vertex for choosing between two
                    // crossings.
                    Int32 rr = CalculateIntersections(segs1[i], segs1[j], verts_copy[j]);
                    if (rr < 0)
                    {
                        i = j; j++; continue;
                    }
                    if (rr == 0)
                    {
                        // Only a removed segment of zero length lowers the expected count;
                        // dropping any other segment leaves a mismatch that clears the result.
                        if (Globals.AreEqualLength(segs1[i].length, 0))
                            numverts--;
                        segs1.RemoveAt(i);
                    }
                    else if (rr == 1)
                    {
                        if (Globals.AreEqualLength(segs1[j].length, 0))
                            numverts--;
                        segs1.RemoveAt(j);
                    }
                }
                // A closed polyline also joins its last segment to the first. Any result other
                // than -1 drops the last segment and joins the new last segment to the first,
                // ignoring the outcome of that second join.
                if (verts_copy.IsClosed())
                {
                    if (CalculateIntersections(segs1[segs1.Count - 1], segs1[0], verts_copy[0]) != -1)
                    {
                        if (Globals.AreEqualLength(segs1[segs1.Count - 1].length, 0))
                            numverts--;
                        segs1.RemoveLast();
                        if (segs1.Count > 0)
                            CalculateIntersections(segs1[segs1.Count - 1], segs1[0], verts_copy[0]);
                    }
                }
                gPoint last_p = null;
                foreach (oSegment os in segs1)
                {
                    if (os is oLine)
                    {
                        oLine pp = (oLine)os;
                        // A line contributes its start; its end is carried in last_p until the
                        // next segment.
                        verts_s.Add(pp.p1);
                        last_p = new gPoint(pp.p2);
                    }
                    else
                    {
                        oArc pp = (oArc)os;
                        // Arc2Bulge is multiplied by bulgeDir to restore the travel sign. The
                        // vertex at the travel start carries the bulge: SAnglePoint for
                        // counter-clockwise arcs, EAnglePoint for clockwise ones.
                        Double blge = Globals.Arc2Bulge(pp.center, pp.rad, pp.sa, pp.ea) * pp.bulgeDir;
                        if (pp.bulgeDir > 0)
                        {
                            verts_s.Add(pp.SAnglePoint);
                            last_p = new gPoint(pp.EAnglePoint);
                            verts_s.Last().Bulge = blge;
                        }
                        else
                        {
                            verts_s.Add(pp.EAnglePoint);
                            last_p = new gPoint(pp.SAnglePoint);
                            verts_s.Last().Bulge = blge;
                        }
                    }
                }
                // Adds the end of the last segment as the final vertex.
                if (last_p != null)
                    verts_s.Add(last_p);
                // Example: four input vertices with one middle segment collapsed to zero length
                // give numverts 3 and two segments; these emit two starts plus the final end, so
                // the 3 points are kept.
                if (verts_s.Count != numverts)
                    verts_s.RemoveAll();
                verts_s.RemoveEqualPoints();
            }
            // Restores the tolerances saved on entry.
            Globals.DefaultPointEquality = localpointequality;
            Globals.DefaultLinearEquality = localisequality;
            return verts_s;
        }
        #endregion
    }
}
