/*
 * Splits the region enclosed between an existing outline and a form outline into closed sections,
 * optionally cutting them further along an additional path and trimming them to horizontal and
 * vertical bounds. GetSections turns each input point list into a doubly linked chain of
 * VdPointbuf nodes and inserts marked crossing nodes into both chains. It then joins each run of
 * the existing chain with the matching run of the form chain into one loop, and BreakPolyPolyArea
 * splits that loop where the additional path crosses it. fixUpdown trims each piece to the bounds,
 * and each piece is copied back into gPoints. The path properties and bounds must be set before
 * GetSections is called, since it reads only those fields.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using MiviTro.Geometry;

namespace MiviTro.Geometry.Extras
{
    /// <summary>
    /// COM-exposed class whose only public entry point besides the property accessors is
    /// GetSections; the node-chain helpers below are all private and static.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IPolyPolySectionsArea))]
    [Guid("C3BF3765-99F6-474d-A7E5-F079FF05FE8F")]
    public class PolyPolySectionsArea : IPolyPolySectionsArea
    {
        #region Definition

        /// <summary>
        /// Bit flags choosing which bound values GetSections honours; a bound whose bit is clear is
        /// treated as absent and does not clip.
        /// </summary>
        [ComVisible(true)]
        [Flags()]
        public enum SectionFlag { None=0 ,StartY = 1, EndY = 2, StartX = 4, EndX = 8, All = StartY | EndY | StartX | EndX };
        /// <summary>
        /// Node of a doubly linked point chain. The type field marks a node's role: -1 is an
        /// inserted crossing, -2 is a projected nearest point, 1, 2 and 3 mark nodes built by
        /// getSection from the existing run, the form run and the closing point, and 0 is a plain
        /// node.
        /// </summary>
        internal class VdPointbuf 
        { 
            public short type; 
            public long count;
            /// <summary>
            /// The coordinate properties below read and write this point, so transformby replacing
            /// it keeps them consistent.
            /// </summary>
            public gPoint pt = new gPoint();
            public double x
            {
                get
                {
                    return pt.x;
                }
                set
                {
                    pt.x = value;
                }
            }
            public double y
            {
                get
                {
                    return pt.y;
                }
                set
                {
                    pt.y = value;
                }
            }
            public double z
            {
                get
                {
                    return pt.z;
                }
                set
                {
                    pt.z = value;
                }
            }
            /// <summary>
            /// Neighbour links; null at the ends of a chain, so a chain is open and closed shapes
            /// repeat their first point at the end.
            /// </summary>
            public VdPointbuf next;
            public VdPointbuf prev;
            public VdPointbuf()
            {
            }
            public VdPointbuf(double _x, double _y, double _z)
            {
                x = _x;
                y = _y;
                z = _z;
            }
            /// <summary>
            /// Copies type, count and coordinates but not next or prev, so the copy starts
            /// unlinked.
            /// </summary>
            public VdPointbuf(VdPointbuf from)
            {
                type= from.type;
                count=from.count;
                x=from.x;
                y=from.y;
                z=from.z;
            }
            /// <summary>
            /// Replaces pt with the transformed point rather than changing it in place.
            /// </summary>
            public void transformby(Matrix mat)
            {
                this.pt = mat.Transform(this.pt);
            }
        };

        #endregion

        /// <summary>
        /// Input outlines: the existing outline, the form outline and an optional path that cuts
        /// sections further.
        /// </summary>
        private gPoints _ExistingPathPoints,_FormPathPoints,_AdditionalSectionPathPoints;
        private double _StartXSection, _EndXSection, _StartYSection, _EndYSection;
        /// <summary>
        /// Only the bound values whose bits are set here are passed on to fixUpdown.
        /// </summary>
        private SectionFlag mSupportedSections;

        #region properties
        /// <summary>
        /// Returns the bound boxed as a double when its flag is set and null otherwise; fixUpdown
        /// treats null as "do not clip on this side". The other three private accessors below
        /// follow the same pattern.
        /// </summary>
        private Object startx
        {
            get
            {
                if ((mSupportedSections & SectionFlag.StartX) == SectionFlag.StartX)
                    return _StartXSection;
                else
                    return null;
            }
        }
        private Object starty
        {
            get
            {
                if ((mSupportedSections & SectionFlag.StartY) == SectionFlag.StartY)
                    return _StartYSection;
                else
                    return null;
            }
        }
        private Object endx
        {
            get
            {
                if ((mSupportedSections & SectionFlag.EndX) == SectionFlag.EndX)
                    return _EndXSection;
                else
                    return null;
            }
        }
        private Object endy
        {
            get
            {
                if ((mSupportedSections & SectionFlag.EndY) == SectionFlag.EndY)
                    return _EndYSection;
                else
                    return null;
            }
        }
        public gPoints ExistingPathPoints
        {
            get { return _ExistingPathPoints; }
            set { _ExistingPathPoints = value; }
        }
        public gPoints FormPathPoints
        {
            get { return _FormPathPoints; }
            set { _FormPathPoints = value; }
        }
         public gPoints AdditionalSectionPathPoints
        {
            get { return _AdditionalSectionPathPoints; }
            set { _AdditionalSectionPathPoints = value; }
        }
        /// <summary>
        /// Read by GetSections only when SupportedSections includes StartX; otherwise the value is
        /// ignored.
        /// </summary>
        public double StartXSection
        {
            get { return _StartXSection; }
            set { _StartXSection = value; }
        }
        public double EndXSection
        {
            get { return _EndXSection; }
            set { _EndXSection = value; }
        }
        public double StartYSection
        {
            get { return _StartYSection; }
            set { _StartYSection = value; }
        }

        public double EndYSection
        {
            get { return _EndYSection; }
            set { _EndYSection = value; }
        }
        public SectionFlag SupportedSections
        {
            get { return mSupportedSections; }
            set { mSupportedSections = value; }
        }
        #endregion


        #region methods

        #region main function

        /// <summary>
        /// Subtracts a box from a polygon using the polygon clipper and returns the resulting
        /// contours, or null when the clipper produces no polygon object.
        /// </summary>
        private MiviTro.Generics.vdArray<gPoints> removeBox(gPoints section, Box box)
        {
            // Records the input's orientation so every output contour can be turned to match it.
            bool isclockwise = this.isClockWise(section);
            MiviTro.Generics.vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation> v = new MiviTro.Generics.vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>();
            MiviTro.Generics.vdArray<gPoints> p = new MiviTro.Generics.vdArray<gPoints>();
            p.AddItem(section);
            gPoints bbpoints = new gPoints();
            bbpoints.AddRange(box);
            p.AddItem(bbpoints);
            // One Difference operation is supplied for each of the two contours placed in p, the
            // section and the box outline.
            v.AddItem(MiviTro.Geometry.GpcWrapper.ClippingOperation.Difference); 
            v.AddItem(MiviTro.Geometry.GpcWrapper.ClippingOperation.Difference);
            Object polyobject = MiviTro.Geometry.PolygonClipper.getCountoursPolygonObject(p, v);
            if (polyobject == null)
                return null;
            MiviTro.Generics.vdArray<gPoints> t = MiviTro.Geometry.PolygonClipper.getCountours(polyobject, p);
            if (t != null)
            {
                // Reverses any result contour whose area sign differs from that of the input
                // section.
                foreach (gPoints pp in t)
                    if (this.isClockWise(pp) != isclockwise)
                        pp.Reverse();
            }
            return t;
        }
        /// <summary>
        /// Produces the section polygons. result stays null when ExistingPathPoints is null or when
        /// no section with points is produced.
        /// </summary>
        public void GetSections(out MiviTro.Geometry.gPoints[] result)
        {
            result = null;  
            if (this.ExistingPathPoints == null)
                return;
            MiviTro.Generics.vdArray<gPoints> al = new MiviTro.Generics.vdArray<gPoints>();
            gPoints secPath = new gPoints();
            
            double fArea = 0;
            VdPointbuf first = null;
            VdPointbuf second = null;
            VdPointbuf ptr = null;
            VdPointbuf section = null;
            VdPointbuf verlist3 = null;
            VdPointbuf tmp3 = null, tmp4 = null, ptr2 = null, ptr2_start = null, ptr2_end = null;
            MiviTro.Generics.vdArray<VdPointbuf> retverlist = null;
            int i=0, j=0;

            // A quarter turn about Z and its inverse let the X bounds be trimmed by the same
            // horizontal-line clipping used for the Y bounds, after which the points are turned
            // back.
            Matrix mat = new Matrix();
            mat.RotateZMatrix(Globals.HALF_PI);
            Matrix mat1 = mat.GetInvertion();

            //Existing polygon
            ptr = null;
            // ptbufadd returns the new tail, so the head is captured once, when the first node is
            // created.
            foreach (gPoint p in this.ExistingPathPoints)
            {
                ptr = ptbufadd(ptr, p);
                if (first == null) first = ptr;
            }
            ptr = null;
            if (this.FormPathPoints != null)
                foreach (gPoint p in this.FormPathPoints)
                {
                    ptr = ptbufadd(ptr, p);
                    if (second == null) second = ptr;
                }
            ptr = null;
            if (this.AdditionalSectionPathPoints != null)
                foreach (gPoint p in this.AdditionalSectionPathPoints)
                {
                    ptr = ptbufadd(ptr, p);
                    if (verlist3 == null) verlist3 = ptr;
                }

            double area;
            area = this.ExistingPathPoints.Area();
            if (FormPathPoints != null)
                fArea = FormPathPoints.Area();
            // Reverses a chain whose outline has negative signed area, so both outlines have
            // positive-area orientation before they are intersected and walked.
            if (area < 0)
                ptbufreverse(ref first);
            if (fArea < 0)
                ptbufreverse(ref second);

            // Inserts a -1 node into both chains at every crossing where the two bounded segments
            // meet; these markers split the chains into runs below.
            IntersectwithAdd2Buf(ref first, ref second, true);

            secPath = new gPoints();

            //test intersection
            if (second == null)
            {
                // Appends a copy of the head at the tail to close the ring, so its closing edge is
                // also tested for crossings with the bound lines.
                tmp3 = ptbuftail(first);
                if (tmp3 != null)
                    ptbufadd(tmp3, first.x, first.y, first.z);
                fixUpdown(ref first, starty, endy);

                // Closes the ring again, because trimming can remove the head or tail, leaving the
                // ring open.
                tmp3 = ptbuftail(first);
                if (tmp3 != null)
                    ptbufadd(tmp3, first.x, first.y, first.z);

                // The X bounds are trimmed in the rotated frame, where they become horizontal
                // lines.
                if (startx != null || endx != null)
                {
                    ptbufTransform(mat, first);
                    fixUpdown(ref first, startx, endx);
                    ptbufTransform(mat1, first);
                }
                tmp3 = ptbuftail(first);
                if (tmp3 != null)
                    ptbufadd(tmp3, first.x, first.y, first.z);
                ptr = first;
                while (ptr != null)
                {
                    secPath.Add(ptr.x, ptr.y, ptr.z);
                    ptr = ptr.next;
                }
                if (secPath.Count > 0)
                    al.AddItem(secPath);//report 
            }
            else
            {
                tmp3 = tmp4 = ptr2 = ptr2_start = ptr2_end = null;
                // Walks both chains in step: each pass takes the run up to the next -1 marker on
                // each chain. The loop ends as soon as either chain is exhausted.
                for (ptr = first, ptr2 = second; ptr != null && ptr2 != null; )
                {
                    tmp3 = ptr;
                    tmp4 = null;
                    // Leaves tmp4 null when no marker remains; getSection then runs to the chain's
                    // tail.
                    for (; ptr != null; ptr = ptr.next)
                        if (ptr.type == -1)
                        {
                            tmp4 = ptr;
                            ptr = ptr.next;
                            break;
                        }
                    ptr2_start = ptr2;
                    ptr2_end = null;
                    for (; ptr2 != null; ptr2 = ptr2.next)
                        if (ptr2.type == -1)
                        {
                            ptr2_end = ptr2;
                            ptr2 = ptr2.next;
                            break;
                        }
                    ptbuffree(ref section);
                    section = null;
                    // Builds one closed loop from the existing run and the reversed form run.
                    getSection(tmp3, tmp4, ptr2_start, ptr2_end, ref section);

                    // Splits the loop along AdditionalSectionPathPoints; with no such path the
                    // loop comes back as a single piece.
                    retverlist = BreakPolyPolyArea(ref section, verlist3);
                    int retverlistcount = retverlist.Count;
                    // Each piece is closed, trimmed to the Y bounds, then to the X bounds, and
                    // closed again, in the same order as the single-outline branch.
                    for (j = 0; j < retverlistcount; j++)
                    {
                        section = retverlist[j];
                        tmp3 = ptbuftail(section);
                        if (tmp3 != null)
                            ptbufadd(tmp3, section.x, section.y, section.z);
                        fixUpdown(ref section, starty, endy);

                        tmp3 = ptbuftail(section);
                        if (tmp3 != null)
                            ptbufadd(tmp3, section.x, section.y, section.z);
                        if (startx != null || endx != null)
                        {
                            ptbufTransform(mat, section);
                            fixUpdown(ref section, startx, endx);
                            ptbufTransform(mat1, section);
                        }

                        tmp3 = ptbuftail(section);
                        if (tmp3 != null)
                            ptbufadd(tmp3, section.x, section.y, section.z);
                        secPath = new gPoints();
                        tmp3 = section;
                        while (tmp3 != null)
                        {
                            secPath.Add(tmp3.x, tmp3.y, tmp3.z);
                            tmp3 = tmp3.next;
                        }
                        ptbuffree(ref section);
                        section = null;
                        if (secPath.Count > 0)
                            al.AddItem(secPath); //report 
                    }
                    retverlist = null;
                }
            }
            ptbuffree(ref first);
            ptbuffree(ref second);
            ptbuffree(ref verlist3);

            if (al.Count == 0)
                return;

            // Copies the collected sections into the output array in the order they were found.
            result = new gPoints[al.Count];
            i = 0;
            foreach (gPoints dd in al)
            {
                result[i] = dd;
                i++;
            }
        }

        #endregion

        #region Section

        /// <summary>
        /// True when the signed area from gPoints.Area is positive; used only to compare
        /// orientations.
        /// </summary>
        private bool isClockWise(MiviTro.Geometry.gPoints pts)
        {
            return pts.Area() > 0;
        }

        #endregion

        #region VdPointBuf

        /// <summary>
        /// Counts nodes by following next links from the given node; 0 for null.
        /// </summary>
        private static long ptbufItems( VdPointbuf ptbuf)
        {
            long items = 0;
	        while( ptbuf != null)
	        {
		        items++;
		        ptbuf = ptbuf.next;
	        }
	        return items;
        }
        /// <summary>
        /// Only clears the caller's variable; nodes still referenced elsewhere are unaffected.
        /// </summary>
        private static void ptbuffree(ref VdPointbuf ptbuf)
        {
            ptbuf = null; 
        }  
        private static VdPointbuf ptbufnew()
        {
	        return new VdPointbuf();
        }
        private static VdPointbuf ptbufnew( VdPointbuf from)
        {
	        return new VdPointbuf(from);
        }
        /// <summary>
        /// Links newptbuf after ptbuf and returns newptbuf as the new tail. ptbuf is expected to be
        /// the current tail, because any existing successor of ptbuf is replaced. With a null ptbuf
        /// the new node is returned as a one-node chain.
        /// </summary>
        private static VdPointbuf ptbufadd(VdPointbuf ptbuf,VdPointbuf newptbuf)
        {
            if (newptbuf == null) return ptbuf;
	        if( ptbuf == null)
	        {
		        ptbuf = newptbuf;
		        return ptbuf;
	        }
	        ptbuf.next = newptbuf;
            newptbuf.prev = ptbuf;
            return newptbuf;
        }
        private static VdPointbuf ptbufadd( VdPointbuf ptbuf, gPoint pt)
        {
	        return ptbufadd(ptbuf, pt.x, pt.y, pt.z);
        }
        /// <summary>
        /// Creates a node of type 0 at the given coordinates and appends it; the returned node is
        /// the new tail.
        /// </summary>
        private static VdPointbuf ptbufadd( VdPointbuf ptbuf, double x, double y, double z)
        {
	        VdPointbuf newptbuf= ptbufnew();

	        newptbuf.x = x;
	        newptbuf.y = y;
	        newptbuf.z = z;
	        return ptbufadd(ptbuf,newptbuf);
        }        
        private static VdPointbuf ptbufnext(VdPointbuf ptbuf)
        {
	        return ptbuf.next;
        }
        private static VdPointbuf ptbufprev(VdPointbuf ptbuf)
        {
	        return ptbuf.prev;
        }        
        /// <summary>
        /// Copies a chain from the given node onward, keeping each node's type and coordinates and
        /// building fresh links; returns the head of the copy, or null for null input.
        /// </summary>
        private static VdPointbuf ptbufmakecopy(VdPointbuf ptbuf)
        {
	        VdPointbuf first=null, next=null, current=first;

	        while( ptbuf != null)
	        {
		        next = ptbufnew(ptbuf);
		        if( current != null)
		        {
			        current.next = next;
                    next.prev = current;
                }
		        if( first == null) first = next;
                next.next = null;
		        current = next;
		        ptbuf = ptbuf.next;
	        }
	        return first; 
        }
        /// <summary>
        /// Returns the last node reached by following next links, or null when the input is null.
        /// </summary>
        private static VdPointbuf ptbuftail(VdPointbuf ptbuf)
        {

	        var tmp = ptbuf;
	        while( ptbuf != null && ptbuf.next != null)
	        {
		        tmp  = ptbuf.next;
                ptbuf = tmp;
            }
            return tmp;
        }
        /// <summary>
        /// Translates every node from the given one to the end by the offset (x, y, z).
        /// </summary>
        private static void ptbufMove(double x, double y, double z, VdPointbuf ptbuf)
        {
	        VdPointbuf tmp =  ptbuf;
	        while( tmp != null)
	        {
		        tmp.x += x;
		        tmp.y += y;
		        tmp.z += z;
                tmp = tmp.next;
            }
        }
        /// <summary>
        /// Applies the matrix to every node from the given one to the end.
        /// </summary>
        private static void ptbufTransform(Matrix mat, VdPointbuf ptbuf)
        {
            VdPointbuf tmp =  ptbuf;
            while( tmp != null)
            {
                tmp.transformby(mat);
                tmp = tmp.next;
            }
        }

        /// <summary>
        /// Reverses the chain in place by swapping next and prev on every node, starting from the
        /// old tail, which becomes the head. Example: A-B-C becomes C-B-A, and ptbuf is set to C.
        /// </summary>
        private static void ptbufreverse(ref VdPointbuf ptbuf)
        {
	        VdPointbuf tmp = null;
	        VdPointbuf last = null;
            ptbuf = ptbuftail(ptbuf);
            tmp = ptbuf;
	        while( tmp != null)
	        {
		        last = tmp.next;
		        tmp.next = tmp.prev;
		        tmp.prev = last;
		        tmp = tmp.next;
	        }
        }
        /// <summary>
        /// Returns a new node dist away from p1 in direction angle, keeping p1's z.
        /// </summary>
        private static VdPointbuf ptbufpolar(VdPointbuf p1, double angle, double dist)
        {
            VdPointbuf res = ptbufnew();
            res.x = Math.Cos(angle) * dist + p1.x;
            res.y = Math.Sin(angle) * dist + p1.y;
            res.z = p1.z;
            return res;
        }
        /// <summary>
        /// Intersects line p1-p2 with line p3-p4. Bit 1 of flag requires the crossing to lie on
        /// segment p1-p2, and bit 2 requires it to lie on p3-p4. Returns null when the lines do not
        /// intersect or a required check fails. The result takes p1's z.
        /// </summary>
        private static VdPointbuf ptbufinters(  VdPointbuf p1, 
                                VdPointbuf p2,
                                VdPointbuf p3,
                                VdPointbuf p4, int flag)
        {
            VdPointbuf res = null;
            gPoint XC = new gPoint();
            if (Globals.IntersectionLL2D(p1.pt, p2.pt, p3.pt, p4.pt, XC) == 0)
                return null;
            if ((flag & 1) == 1 ? Globals.PointOnLine(p1.pt, p2.pt, XC) : true)
                if ((flag & 2) == 2 ? Globals.PointOnLine(p3.pt, p4.pt, XC) : true)
                {
                    res = ptbufnew();
                    res.x = XC.x;
                    res.y = XC.y;
                    res.z = p1.z;
                }
            return res;
        }
        private static double ptbufangle(VdPointbuf p1, VdPointbuf p2)
        {
            return p1.pt.GetAngle(p2.pt);
        }
        private static double ptbufdistance( VdPointbuf p1, VdPointbuf p2)
        {
	        return p1.pt.Distance2D(p2.pt);
        }
        /// <summary>
        /// Finds the foot of the perpendicular from point onto segment p1-p2. It builds a unit step
        /// at a right angle to the segment and intersects that line with the segment (flag 2: only
        /// the segment is bounded). Returns false when the foot falls outside the segment, which
        /// also covers the parallel case.
        /// </summary>
        private static bool distpointfromline(VdPointbuf point,
                        VdPointbuf p1,
                        VdPointbuf p2,
                        ref double dis,
                        ref double x,
                        ref double y,
                        ref double z)
        {
	        VdPointbuf tmp = ptbufpolar( point, ptbufangle( p1, p2) + Globals.HALF_PI, 1);
	        VdPointbuf inter = ptbufinters(point,tmp,p1,p2,2);
	        ptbuffree(ref tmp);

	        //are parallel
	        if( inter == null) return false;
	        dis = ptbufdistance( point, inter);
	        x = inter.x;
	        y = inter.y;
	        z = inter.z;
	        ptbuffree( ref inter);
	        return true;
        }


        /// <param name="verlist"></param>
        /// <param name="downy">if null do not intersect</param>
        /// <param name="upy">if null do not intersect</param>
        private static void fixUpdown(ref  VdPointbuf verlist, Object downy, Object upy)
        {
            // Trims a closed chain to the band between downy and upy. For each bound that is
            // present, crossing nodes are inserted where edges cross the horizontal line, and then
            // every node strictly outside the band is unlinked. Nodes lying on a bound line within
            // 1e-8 are kept.
            VdPointbuf cnew = null;
            VdPointbuf ptr = null;
            if (downy != null)
            {
                // Two-node horizontal line at y = downy; only its y is used by the crossing test,
                // which treats the line as unbounded.
                cnew = ptbufnew();
                cnew.x = -100000000;
                cnew.y = (double)downy;
                ptbufadd(cnew, 100000000, (double)downy, 0);
                IntersectwithAdd2Buf(ref verlist, ref cnew, false);
                ptbuffree(ref cnew);
            }
            // Clears the -1 marks left by the crossing insertion, so every node in the returned
            // chain has type 0.
            ptr = verlist;
            while (ptr != null)
            {
                ptr.type = 0;
                ptr = ptr.next;
            }
            if (upy != null)
            {
                cnew = ptbufnew();
                cnew.x = -100000000;
                cnew.y = (double)upy;
                ptbufadd(cnew, 100000000, (double)upy, 0);
                IntersectwithAdd2Buf(ref verlist, ref cnew, false);
                ptbuffree(ref cnew);
            }
            ptr = verlist;
            while (ptr != null)
            {
                ptr.type = 0;
                ptr = ptr.next;
            }

            ptr = verlist;
            while ((ptr != null))
            {
                ptr.type = 0;
                // Points on a bound are kept. Example: with downy 0 and upy 10, a node at y 12 is
                // removed while nodes at y 10 and y 5 stay.
                if ((upy != null && Globals.AreEqual(ptr.y, (double)upy,1E-8)) || (downy != null && Globals.AreEqual(ptr.y, (double)downy,1e-8)))
                    ptr = ptr.next;
                else if (upy != null && ptr.y > (double)upy || downy != null && ptr.y < (double)downy)
                {
                    // Unlinks the outside node. When it was the head, verlist moves to its
                    // successor; otherwise its neighbours are joined and scanning resumes at the
                    // successor.
                    cnew = ptr; ptr = ptr.prev;
                    if (ptr == null)
                    {
                        ptr = cnew.next; 
                        if (cnew.next != null) cnew.next.prev = null;
                        verlist = ptr;
                    }
                    else { ptr.next = cnew.next; if (cnew.next != null) cnew.next.prev = ptr; ptr = ptr.next; }
                    ptbuffree(ref cnew);
                }
                else
                    ptr = ptr.next;
            }
        }
      
        /// <summary>
        /// Returns a node where segment p1-p2 strictly crosses the horizontal line at y, or null.
        /// Segments parallel to the line, or with an endpoint on it, give null, so no duplicate is
        /// added for a vertex already on the line. Example: p1 (0,0), p2 (4,2), y 1 gives d1 2, d2
        /// 1, d3 4, d4 2, so the node is (2,1).
        /// </summary>
        private static VdPointbuf ptbufintersY(VdPointbuf p1, VdPointbuf p2, double y)
        {
	        double d1, d2, d3, d4;
	        VdPointbuf iptr=null;
	        d1 = p2.y - p1.y;
	        //parallel
	        if(Globals.AreEqual(d1,0,1e-8)) return null;
	        d2 = y - p1.y;
	        if(Globals.AreEqual(d2, 0, 1e-8)) return null;

	        if(Globals.AreEqual(d2,d1,1e-8)) return null;
	        d3 = p2.x - p1.x;
	        d4 = ( d2 * d3) / d1;
	        //check intersection with segment
	        if( ( d2 > 0 && d2 < d1) || ( d2 < 0 && d2 > d1))
		        iptr = ptbufadd( iptr, p1.x + d4, p1.y + d2, p1.z);
	        return iptr;
        }

        /// <summary>
        /// Inserts a -1 node into buf1 at each crossing of a buf1 edge with buf2. When
        /// buf2_addpoints is true, both segments must contain the crossing and a copy is also
        /// inserted into buf2. When it is false, buf2's head y defines an unbounded horizontal line
        /// and only buf1 changes. Returns true if any crossing was inserted.
        /// </summary>
        private static bool IntersectwithAdd2Buf(ref VdPointbuf buf1, ref VdPointbuf buf2, bool buf2_addpoints)
        {
            bool _isFirst = false;
            VdPointbuf tmp1 = null, tmp2 = null, next1 = null, next2 = null;
            VdPointbuf intersection = null;

	        for( tmp1 = buf1; tmp1 != null && tmp1.next != null;tmp1 = next1)
	        {
		        next1=tmp1.next;
                for (tmp2 = buf2; tmp2 != null && tmp2.next != null; tmp2 = next2)
                {
                    // next2 is taken before any insertion, so a vertex just added to buf2 is not
                    // tested again in this pass over buf2.
                    next2 = tmp2.next;
                    if (buf2_addpoints)
                        intersection = ptbufinters(tmp1, next1, tmp2, next2, 3);
                    else
                        intersection = ptbufintersY(tmp1, next1, buf2.y);
                    if (intersection != null)
                    {
                        _isFirst = true;

                        //add vertex to poly a
                        intersection.type = -1;
                        tmp1.next = intersection;
                        intersection.prev = tmp1;
                        intersection.next = next1;
                        next1.prev = intersection;

                        // Later buf2 segments are tested against the remaining part, from the
                        // crossing to next1, and the outer loop resumes at next1.
                        tmp1 = intersection;
                        if (buf2_addpoints)
                        {
                            //add vertex to poly b
                            VdPointbuf vertex_b = ptbufnew(intersection);
                            vertex_b.type = -1;
                            tmp2.next = vertex_b;
                            vertex_b.prev = tmp2;
                            vertex_b.next = next2;
                            next2.prev = vertex_b;
                        }
                    }
                }
            }
            return _isFirst;
        }

        /// <summary>
        /// Builds a closed loop into retbuf. It copies buf11 forward to buf12 with type 1, then
        /// buf22 backward to buf21 with type 2, then repeats buf11's point with type 3. A null end
        /// means the tail of that chain.
        /// </summary>
        private static void getSection(VdPointbuf buf11, VdPointbuf buf12, VdPointbuf buf21, VdPointbuf buf22, ref VdPointbuf retbuf)
        {
	        VdPointbuf tmp1, tmp2;
	        VdPointbuf retbuflast = null;

	        if( buf12 == null) buf12 = ptbuftail(buf11);
	        if( buf22 == null) buf22 = ptbuftail(buf21);

	        // Steps back to the marker that ended the previous run, so consecutive runs share
	        // their crossing. Example: for the chain A, X1, B, C, X2, D, the second run starts at
	        // B, whose predecessor X1 is a marker, so the run becomes X1 to X2.
	        if( buf11.prev != null && buf11.prev.type == -1)
	        {
		        buf11 = buf11.prev;
	        }
	        if( buf21.prev != null && buf21.prev.type == -1)
	        {
		        buf21 = buf21.prev;
	        }
	        for( tmp1 = buf11; tmp1 != null; tmp1 = tmp1.next)
	        {
		        double x = tmp1.x;
		        double y =  tmp1.y;
		        double z = tmp1.z;

		        retbuflast = ptbufadd(retbuflast, x, y, z);

		        retbuflast.type = 1;
		        if( retbuf == null) retbuf = retbuflast;
		        if( tmp1 == buf12) break;
	        }
	        for( tmp2 = buf22; tmp2 != null; tmp2 = tmp2.prev)
	        {
		        double x =  tmp2.x;
		        double y =  tmp2.y;
		        double z =  tmp2.z;
		        retbuflast = ptbufadd(retbuflast, x, y, z);
		        retbuflast.type = 2;
		        if( retbuf == null) retbuf = retbuflast;
		        if( tmp2 == buf21) break;
	        }
	        {
		        double x =  buf11.x;
		        double y =  buf11.y;
		        double z =  buf11.z;
		        retbuflast = ptbufadd(retbuflast, x, y, z);
		        retbuflast.type = 3;
		        if( retbuf == null) retbuf = retbuflast;
	        }
        }     
        /// <summary>
        /// Projects point onto the nearest segment of buf2 whose perpendicular foot lies within the
        /// segment and inserts that foot there as a -2 node. On ties the first such segment wins.
        /// Returns false, leaving buf2 unchanged, when no segment qualifies.
        /// </summary>
        private static bool addNearestPoint(VdPointbuf point, VdPointbuf buf2)
        {
	        long flagindex = -1, index=0;
	        double minx=0, miny=0,minz=0;
	        double mindist=0, px=0,py=0,pz=0, dis=0;
	        bool retval = false;
	        VdPointbuf tmpa, tmpb;
	        
            for (VdPointbuf tmp2 = buf2; tmp2 != null && tmp2.next != null;tmp2 = tmp2.next)
	        {
		        tmpa = tmp2;
		        tmpb = tmp2.next;
		        if( distpointfromline( point, tmpa, tmpb, ref dis, ref px, ref py, ref pz))
		        {
			        if( retval == false)
			        {
				        mindist = dis;
				        minx = px;
				        miny = py;
				        minz = pz;
				        flagindex = index;
				        retval = true;
			        }
			        else
				        if( dis < mindist)
				        {
					        mindist=dis;
					        minx = px;
					        miny = py;
					        minz = pz;
					        flagindex = index;
					        retval = true;
				        }
		        }
		        index++;
	        }
	        if( retval == false) return retval;
            index = 0;
            // The second pass walks to the chosen segment by index and links the new node between
            // its two ends.
            for (VdPointbuf tmp2 = buf2; tmp2 != null && tmp2.next != null; tmp2 = tmp2.next)
	        {
		        if( index == flagindex)
		        {
			        VdPointbuf vert = ptbufnew();
			        vert.x = minx;
			        vert.y = miny;
			        vert.z = minz;
			        vert.type = -2;
			        vert.prev = tmp2;
			        vert.next = tmp2.next;
                    tmp2.next.prev = vert;
			        tmp2.next = vert;
			        break;
		        }
                index++;
            }
            return retval;
        }
        /// <summary>
        /// Cuts a loop from getSection along verlist3 and returns the pieces as separate closed
        /// chains. buf12's variable is cleared on return.
        /// </summary>
        private static MiviTro.Generics.vdArray< VdPointbuf> BreakPolyPolyArea(ref VdPointbuf buf12, VdPointbuf verlist3)
        {
            MiviTro.Generics.vdArray<VdPointbuf> retverlist = new MiviTro.Generics.vdArray<VdPointbuf>();
            VdPointbuf verlist1 = null, verlist2 = null, tmp1 = null, tmp2 = null, tail1 = null, tail2 = null, retverlisti = null;
            bool added = false;
            int retvalcount = 0;
            // Without a cutting path, the result is a single copy of the loop.
            if (verlist3 == null)
            {
                retvalcount++;
                retverlist.AddItem(ptbufmakecopy(buf12));
                retverlist[retvalcount - 1] = ptbufmakecopy(buf12);
                ptbuffree(ref buf12);
                return retverlist;
            }
            // Separates the existing-side nodes (type 1) from the form-side nodes (type 2); the
            // type 3 closing node belongs to neither list.
            for (tmp1 = buf12; tmp1 != null; tmp1 = tmp1.next)
                if (tmp1.type == 1) 
                {
                    tail1 = ptbufadd(tail1, tmp1.x, tmp1.y, tmp1.z);
                    if (verlist1 == null) verlist1 = tail1;
                }
                else if(tmp1.type == 2)
                {
                    tail2 = ptbufadd(tail2, tmp1.x, tmp1.y, tmp1.z);
                    if (verlist2 == null) verlist2 = tail2;
                }
            // Crossings of the cutting path with the existing side become -1 nodes in verlist1;
            // each crossing that can be projected onto the form side gets a matching -2 node
            // there.
            if (IntersectwithAdd2Buf(ref verlist3, ref verlist1, true))
            {
                for (tmp1 = verlist1; tmp1 != null; tmp1 = tmp1.next)
                {
		                if( tmp1.type == -1 && addNearestPoint( tmp1, verlist2)) added = true;
                }
            }
	        if( added)
	        {
		        VdPointbuf ind1,ind2,ind1_last = null,ind2_last = null,ind1_next,ind2_next;
		        tmp1 = verlist1;
		        // The form side is walked from its tail backward while the existing side is walked
		        // forward, pairing each -1 node with the next -2 node found.
		        tmp2 = ptbuftail( verlist2);
		        ind1_last = tmp1;
		        ind2_last = tmp2;


		        for( ;tmp1 != null; tmp1 = tmp1.next)
		        {
		            // Example: verlist1 A, B, X(-1), C and verlist2 P, Q(-2), R give a first piece
		            // A, B, X, Q, R, A. The last markers then become X and Q, and the final piece
		            // is X, C, P, Q, X.
		            if( tmp1.type == -1)
		            for( ;tmp2 != null ; tmp2 = tmp2.prev)
			            if( tmp2.type == -2)
			            {
				            ind1_next = tmp1;
				            ind2_next = tmp2;

				            retvalcount++;
				            retverlist.AddItem(new VdPointbuf());
				            retverlist[retvalcount-1] = null;
				            retverlisti = null;
				            for( ind1 = ind1_last ;ind1 != null ; ind1 = ind1.next )
				            {
					            retverlisti = ptbufadd( retverlisti, ind1.x, ind1.y, ind1.z);
					            if(retverlist[retvalcount-1] == null )
                                    retverlist[retvalcount-1] = retverlisti;
					            if( ind1 == ind1_next ) break;
				            }
				            for( ind2 = ind2_next ;ind2 != null ; ind2 = ind2.next )
				            {
					            retverlisti = ptbufadd( retverlisti, ind2.x, ind2.y, ind2.z);
					            if(retverlist[retvalcount-1] == null )
                                    retverlist[retvalcount-1] = retverlisti;
					            if( ind2 == ind2_last ) break;
				            }
				            // Closes the piece by repeating its first point.
				            retverlisti = ptbufadd( retverlisti, retverlist[retvalcount - 1].x, retverlist[retvalcount - 1].y, retverlist[retvalcount - 1].z);
				            ind1_last = ind1_next;
				            ind2_last = ind2_next;

                            // The next search continues before the -2 node just used, so each -2
                            // node is paired at most once.
                            tmp2 = tmp2.prev;
				            break;
			            }
                }
		        // The last piece runs from the final existing-side marker to the end, then along
		        // the form side from its head up to the last form-side marker used.
		        ind2 = verlist2;
		        retvalcount++;
		        retverlist.AddItem(new VdPointbuf());
		        retverlist[retvalcount-1] = null;
		        retverlisti = null;
		        for( ind1 = ind1_last ;ind1 != null ; ind1 = ind1.next )
		        {
			        retverlisti = ptbufadd(retverlisti, ind1.x, ind1.y, ind1.z);
			        if(retverlist[retvalcount-1] == null ) retverlist[retvalcount-1] = retverlisti;
		        }
		        for( ;ind2 != null ; ind2 = ind2.next )
		        {
			        retverlisti = ptbufadd(retverlisti, ind2.x, ind2.y, ind2.z);
			        if(retverlist[retvalcount-1] == null ) retverlist[retvalcount-1] = retverlisti;
			        if( ind2 == ind2_last ) break;
		        }
		        retverlisti = ptbufadd( retverlisti, retverlist[retvalcount-1].x, retverlist[retvalcount-1].y, retverlist[retvalcount-1].z);
	        }
	        ptbuffree(ref verlist1);
	        ptbuffree(ref verlist2);
	        // When no cut was made, the whole loop is returned as a single copy.
	        if( retvalcount == 0)
	        {
		        retvalcount++;
                retverlist.AddItem(new VdPointbuf());
                retverlist[0] = ptbufmakecopy(buf12);
                ptbuffree(ref buf12);
		        return retverlist;
	        }
	        ptbuffree( ref buf12);
	        return retverlist;
        }
        #endregion
        #endregion
    }    
}
