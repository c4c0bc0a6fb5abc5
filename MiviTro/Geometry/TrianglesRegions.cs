/*
 * Computes, for a set of 3D triangles, the outline loops of each group of coplanar triangles.
 * getPlaneRegions sorts the triangles by a hash of their plane (normal and elevation rounded to
 * VectorPrecision digits), walks the sorted list and, each time the hash changes, passes the
 * gathered group to CalcPerigram_FromTriangles. That method maps the group into the plane's own
 * coordinate system and feeds every triangle edge through CalcPerigram_AddSpecialSegment, which
 * hides edges shared by two triangles and trims collinear overlaps. It then joins the remaining
 * visible segments into closed curves and maps them back to world space. Each group's loops are
 * returned as a PlaneRegions together with the plane normal.
 */
using System;
using System.Collections.Generic;
using MiviTro.Generics;
using MiviTro.Professional.Utilities;

namespace MiviTro.Geometry
{
    public static class TrianglesRegions
    {
        /// <summary>
        /// Number of decimal digits used both for the direction tolerance below and for the
        /// rounding in GetTrianglePlaneHashCode; at 6 the tolerance is 1/10^6 = 1e-6.
        /// </summary>
        private static ushort VectorPrecision = 6;
        private static double VectorEquality
        {
            get
            {
                return (1 / Math.Pow(10, VectorPrecision));
            }
        }
        // Αν σε ένα trinagle ένα σημείο έχει ίδιο Χ και άλλο σημείο έχει ίδιο Υ τότε το τρίγωνο 
        // δεν δίνει επίπεδο και πολλά fail κάνει. Θέλει να χαλαρώσουμε λίγο την ισότητα.
        private static double AreaEquality = 1e-6;

        /// <summary>
        /// Holds the point loops found for one plane together with that plane's normal; enumeration
        /// yields the gPoints items of the inner list.
        /// </summary>
        public class PlaneRegions : System.Collections.IEnumerable
        {
            private Vector mPlaneNormal = null;
            public PlaneRegions() { }
            public PlaneRegions(vdArray<gPoints> regions, Vector planeNormal)
            {
                mList = regions;
                mPlaneNormal = planeNormal;
            }
            public Vector PlaneNormal
            {
                get { return mPlaneNormal; }
                set { mPlaneNormal = value; }
            }
            vdArray<gPoints> mList = new vdArray<gPoints>();

            public void AddItem(gPoints pts)
            {
                mList.AddItem(pts);
            }

            #region List Implementaion
            public gPoints this[int index]
            {
                get
                {
                    return mList[index];
                }
            }

            public int Count { get { return mList.Count; } }
            public System.Collections.IEnumerator GetEnumerator()
            {
                return mList.GetEnumerator();
            }

            public void RemoveAll()
            {
                mList.RemoveAll();
            }
            #endregion
        }

        /// <summary>
        /// Just a comparer to sort a list of triangles based on their plane normal
        /// </summary>
        private class gTrianglePlaneComparer : System.Collections.Generic.IComparer<gTriangle>
        {
            public gTrianglePlaneComparer() { }
            /// <summary>
            /// Equal triangles compare as 0; otherwise the order follows the plane hash, which only
            /// brings triangles of the same plane next to each other and has no geometric meaning.
            /// </summary>
            public int Compare(gTriangle x, gTriangle y)
            {
                if (x == y) return 0;
                return GetTrianglePlaneHashCode(x).CompareTo(GetTrianglePlaneHashCode(y));
            }
        }
        /// <summary>
        /// the regions are 2d regions. representing the shade of the building projected
        /// on plane whose normal is planeNormal.
        /// The regions are not accurately representing the perigram.
        /// The hole regions are included.
        /// If the precision is too high, it would take ages to finish the job
        /// </summary>
        /// <param name="triangles"></param>
        /// <returns></returns>
        public static vdArray<TrianglesRegions.PlaneRegions> getPlaneRegions(gTriangles triangles,
                                                    double realprecision,
                                                    MiviTro.Professional.Utilities.ProgressMeter progress)
        {
            vdArray<PlaneRegions> regions = new vdArray<PlaneRegions>();

            if (progress != null) progress.start("Calculate Regions", triangles.Count);
            try
            {
                // After sorting, triangles with equal plane hash form one run, so the loop below
                // can split groups just by watching the hash change.
                triangles.Sort(new gTrianglePlaneComparer());
                gTriangles calculateset = new gTriangles();
                vdArray<gPoints> res;
                int startplane = 0;
                Vector startvector = null;
                double startelevation = 0.0d;
                for (int t = 0; t < triangles.Count; t++)
                {
                    if (progress != null) progress.Progress();

                    Vector pnt;
                    double h;
                    // Triangles whose normal cannot be computed are skipped and do not close the
                    // current group.
                    if (!CalcTrianglePlane(triangles[t], out pnt, out h)) continue;
                    int hash = GetTrianglePlaneHashCode(triangles[t]);
                    // A new hash closes the current group, whose outline uses the normal and
                    // elevation of its last triangle, kept in startvector and startelevation.
                    if (calculateset.Count > 0 && startplane != hash)
                    {
                        res = CalcPerigram_FromTriangles(calculateset, startvector, startelevation, realprecision);
                        regions.AddItem(new PlaneRegions(res, startvector));

                        calculateset = new gTriangles();
                    }
                    calculateset.AddItem(triangles[t]);
                    startvector = pnt;
                    startelevation = h;
                    startplane = hash;
                }
                // Flushes the last group; with no usable triangles calculateset is empty, so an
                // entry with no loops and a null normal is still added.
                res = CalcPerigram_FromTriangles(calculateset, startvector, startelevation, realprecision);
                regions.AddItem(new PlaneRegions(res, startvector));
            }
            catch
            {
            }
            // Any exception in the loop is swallowed, so the array holds only the groups finished
            // before it; progress is stopped in either case.
            if (progress != null) progress.stop();
            return regions;
        }


        /// <summary>
        /// Triangle edge with a flag; edges flagged invisible are dropped before joining, so they
        /// take no part in the outline.
        /// </summary>
        private class linesegmentWithVisibility : linesegment
        {
            public linesegmentWithVisibility(gPoint p1, gPoint p2) : base(p1, p2) { }
            public bool IsInvisible = false;
        }


        /// <summary>
        /// Adds the edges P1→P2, P2→P3 and P3→P1 in turn; each may hide or trim edges already in
        /// segs.
        /// </summary>
        private static void CalcPerigram_AddTriangle(linesegments segs, gTriangle seg, double equality)
        {
            CalcPerigram_AddSpecialSegment(segs, new linesegmentWithVisibility(seg.P1, seg.P2), equality);
            CalcPerigram_AddSpecialSegment(segs, new linesegmentWithVisibility(seg.P2, seg.P3), equality);
            CalcPerigram_AddSpecialSegment(segs, new linesegmentWithVisibility(seg.P3, seg.P1), equality);
        }

        /// <summary>
        /// Returns outline loops in world coordinates for triangles of one plane, given by normal v
        /// and elevation elev; equality is the caller's precision, used for matching segments and
        /// for joining.
        /// </summary>
        private static vdArray<gPoints> CalcPerigram_FromTriangles(gTriangles trigs, Vector v, double elev, double equality)
        {
            if (trigs.Count == 0) return new vdArray<gPoints>();
            linesegments segs = new linesegments();

            Matrix M = new Matrix();
            M.ApplyWCS2ECS(v);
            M.TranslateMatrix(0, 0, elev);//move zerolevel from there
            // M maps world points into the coordinate system built from v and shifted along z by
            // elev; oMatrix is its inverse, used at the end to send loop points back.
            Matrix oMatrix = M.GetInvertion();
            foreach (gTriangle trg in trigs)
            {
                gPoint p1 = M.Transform(trg.P1);
                gPoint p2 = M.Transform(trg.P2);
                gPoint p3 = M.Transform(trg.P3);
                CalcPerigram_AddTriangle(segs, new gTriangle(p1, p2, p3), equality);
            }
            vdArray<linesegment> visibles = new vdArray<linesegment>();
            // Every item is a linesegmentWithVisibility, since segments only enter through the
            // helpers below; hidden and near-zero segments are filtered out and segs is refilled
            // with the rest.
            foreach (linesegmentWithVisibility seg in segs)
            {
                if (!seg.IsInvisible && !Globals.AreEqual(seg.length, 0, equality))
                    visibles.AddItem(seg);
            }
            segs.RemoveAll();
            foreach (linesegment seg in visibles)
                segs.AddItem(seg);

            // getJoinCurves chains the visible segments into point lists within the given
            // tolerance.
            vdArray<gPoints> res = segs.getJoinCurves(equality);

            vdArray<gPoints> res2 = new vdArray<gPoints>();
            foreach (gPoints singleregion in res)
            {
                // Loops whose area is within AreaEquality of zero are dropped; kept loops are
                // transformed in place back to world coordinates.
                if (!Globals.AreEqual(singleregion.Area(), 0, AreaEquality))
                {
                    for (int q = 0; q < singleregion.Count; q++) singleregion[q] = oMatrix.Transform(singleregion[q]);
                    res2.AddItem(singleregion);
                }
            }
            return res2;
        }

        /// <summary>
        /// Adds segment p1→p2 with the given visibility, skipping it when its length is zero within
        /// equality.
        /// </summary>
        private static void CalcPerigram_AddTrigSeg(linesegments segs, gPoint p1, gPoint p2, bool visible, double equality)
        {
            linesegmentWithVisibility seg = new linesegmentWithVisibility(p1, p2);
            seg.IsInvisible = !visible;
            CalcPerigram_AddTrigSeg(segs, seg, equality);
        }

        private static void CalcPerigram_AddTrigSeg(linesegments segs, linesegmentWithVisibility seg, double equality)
        {
            if (Globals.AreEqual(seg.length, 0, equality)) return;
            segs.AddItem(seg);
        }

        /// <summary>
        /// Inserts seg into segs: an existing segment that s1.AreEqual matches is hidden and seg is
        /// discarded, and a collinear overlapping segment is trimmed so the overlapping part is cut
        /// out of both.
        /// </summary>
        private static void CalcPerigram_AddSpecialSegment(linesegments segs, linesegmentWithVisibility seg, double equality)
        {
            double equality2 = VectorEquality;
            if (Globals.AreEqual(seg.length, 0, equality)) return;
            for (int cnt = 0; cnt < segs.Count; cnt++)
            {
                linesegmentWithVisibility s1 = segs[cnt] as linesegmentWithVisibility;
                bool visible = !s1.IsInvisible;
                if (s1.AreEqual(seg, equality))
                {
                    s1.IsInvisible = true;
                    return;
                }
                Vector v1 = new Vector(s1.Angle);
                Vector v2 = new Vector(seg.Angle);
                // v1 and v2 are directions built from the angles; for directions of equal length t
                // is 0 when they point opposite ways and t2 is 0 when they point the same way,
                // e.g. angles 0 and π give v1+v2 = 0.
                double t = (v1 + v2).Length, t2 = (v1 - v2).Length;

                //Continue only if the line is long enough
                if (Globals.AreEqual(s1.length, 0, Globals.DefaultLinearEquality) ||
                        Globals.AreEqual(seg.length, 0, Globals.DefaultLinearEquality)) continue;
                if (Globals.AreEqual(t, 0, equality2) || Globals.AreEqual(t2, 0, equality2))
                {
                    // For opposite directions seg is reversed so both run the same way and the
                    // start/end tests below line up.
                    if (Globals.AreEqual(t, 0, equality2)) seg.Reverse();


                    // Bit flags: contains1 gets 1 if seg's start lies on s1 and 2 if its end does;
                    // contains2 does the same for s1's ends on seg, so 3 means fully contained.
                    int contains1 = 0, contains2 = 0;
                    if (Globals.PointOnLine(s1.StartPoint, s1.EndPoint, seg.StartPoint, equality)) contains1++;
                    if (Globals.PointOnLine(s1.StartPoint, s1.EndPoint, seg.EndPoint, equality)) contains1 += 2;
                    if (Globals.PointOnLine(seg.StartPoint, seg.EndPoint, s1.StartPoint, equality)) contains2++;
                    if (Globals.PointOnLine(seg.StartPoint, seg.EndPoint, s1.EndPoint, equality)) contains2 += 2;

                    // Trace with s1 = A→B and seg = C→D on one line in order C, A, D, B: swapping
                    // gives seg C→A and s1 D→B, so the shared part A..D leaves both; the mirrored
                    // order A, C, B, D is handled on the next line.
                    if (contains1 == 2 && contains2 == 1) { gPoint tmp = seg.mp2; seg.mp2 = s1.mp1; s1.mp1 = tmp; }//new_seg(p1, p3_p1,can_see);new_seg(p3_p1,p2, visible)
                    else if (contains1 == 1 && contains2 == 2) { gPoint tmp = seg.mp1; seg.mp1 = s1.mp2; s1.mp2 = tmp; }//new_seg(p1, p4_p2, can_see);new_seg(p4_p2,p2, visible)
                    else
                    {
                        // Order A, C, D, B (seg inside s1): a new segment D→B keeps s1's
                        // visibility, s1 shrinks to A→C and seg is not added, so C..D vanishes.
                        if (contains1 == 3) //p2 belongs to [p3_p1] => new_seg(p2, p3_p1, true)
                        {
                            CalcPerigram_AddTrigSeg(segs, seg.mp2, s1.mp2, visible, equality);
                            s1.mp2 = seg.mp1;
                            return;
                        }
                        else if (contains2 == 3) // p1 belongs to [p4_p2] => new_seg(p4_p2, p1, true)
                        {
                            // Order C, A, B, D (s1 inside seg): s1 is hidden, the tail B→D is
                            // inserted recursively so it is checked against the other segments,
                            // and seg shrinks to C→A before the loop goes on.
                            s1.IsInvisible = true;
                            CalcPerigram_AddSpecialSegment(segs, new linesegmentWithVisibility(s1.mp2, seg.mp2), equality);
                            seg.mp2 = s1.mp1;
                        }
                        else
                        {
                            //ok the segments are same with different visibility. fine.
                            //theonly way to removed those faces is when new segment matches
                            //visibility of the intersection to be true and the two outer ones to be false
                        }
                    }
                }
            }
            // seg, possibly reversed or trimmed by the loop, is added unless it became zero
            // length.
            CalcPerigram_AddTrigSeg(segs, seg, equality);
        }

        /// <summary>
        /// Returns false when CalculateNormal3P fails; otherwise the normal is flipped when Area3D
        /// along it is positive, and elevation is P1's z in the coordinate system built from that
        /// normal.
        /// </summary>
        private static bool CalcTrianglePlane(gTriangle trig, out Vector v, out double elevation)
        {
            v = null;
            elevation = 0;
            if (!Vector.CalculateNormal3P(trig.P1, trig.P2, trig.P3, out v))
            { return false; }
            gPoints planepoints = new gPoints(new gPoint[] { trig.P1, trig.P2, trig.P3 });
            if (planepoints.Area3D(v) > 0) v = v * (-1);

            Matrix M2 = new Matrix();
            M2.ApplyWCS2ECS(v);
            gPoint trnspnt = M2.Transform(trig.P1);
            elevation = trnspnt.z;
            return true;
        }

        /// <summary>
        /// Rounds normal and elevation with a format such as "0.000000" and adds the string hashes,
        /// so triangles whose normal and elevation agree to VectorPrecision decimals get equal
        /// codes; triangles without a plane get 0.
        /// </summary>
        private static int GetTrianglePlaneHashCode(gTriangle trig)
        {
            Vector v;
            double h;
            if (!CalcTrianglePlane(trig, out v, out h))
            { return 0; }
            string fmt = "0." + (new string('0', VectorPrecision));
            return v.ToString(fmt).GetHashCode() + h.ToString(fmt).GetHashCode();
        }
    }
}
