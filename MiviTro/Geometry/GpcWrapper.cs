/*
 * Builds clipped regions from lists of 2D contours by folding them together one after another with
 * boolean clip operations. The result is turned into triangle strips, and from there into outline
 * contours, raw strips or a polyface. PolygonClipper does this without state, either through
 * ClippingPolygon or directly through the vdgpcgeo clip routines. ClipRegion keeps a stack of
 * nested regions in view space, where each Push combines a new outline with the region on top and
 * Pop returns to the one below.
 */
using System;

using System.Collections;
using System.Drawing.Drawing2D;
using System.Collections.Generic;

using MiviTro.Serialize;

using MiviTro.Generics;
using MiviTro.Geometry;
using vdgpcgeo;
using MiviTro.Geometry.GpcWrapper;
using System.Drawing;

namespace MiviTro.Geometry
{
    public static class PolygonClipper
    {
        public static uint StackOverflowLimit = 500;

        /// <summary>
        /// Expects the Object from getCountoursPolygonObject, and any other type returns null. Each
        /// triangle strip becomes one outline. Every output point gets the z of the first point of
        /// the first input contour; if that contour is empty, z is left as produced.
        /// </summary>
        public static vdArray<gPoints> getCountours(Object clippoly, vdArray<gPoints> inputCountours)
        {
            ClippingPolygon poly = clippoly as ClippingPolygon;
            if (poly == null) return null;
            vdArray<gPoints> result = new vdArray<gPoints>();
            ClippingPolyFace face = poly.ToTristrip();
            foreach (ClippingVertexList strip in face.Strip)
            {
                result.AddItem(strip.TriStripToCountour());
            }
            double zidx = 0;
            if (inputCountours[0].Count > 0)
            {
                zidx = inputCountours[0][0].z;
                foreach (gPoints pts in result)
                {
                    foreach (gPoint pt in pts) pt.z = zidx;
                }
            }
            return result;
        }
        /// <summary>
        /// Returns null for no input, otherwise the folded clip result as a polyface built from its
        /// triangle strips.
        /// </summary>
        public static ClippingPolyFace getCountoursPolyface(vdArray<gPoints> inputCountours, vdArray<ClippingOperation> operationFlag)
        {
            if (inputCountours == null || inputCountours.Count == 0) return null;
            ClippingPolygon poly = getCountoursPolygon(inputCountours, operationFlag);
            ClippingPolyFace result = new ClippingPolyFace();
            return poly.ToTristrip().ToPolyface();
        }
        /// <summary>
        /// Like getCountours, but keeps each strip's raw vertex sequence instead of converting it
        /// to an outline.
        /// </summary>
        public static vdArray<gPoints> getCountoursTriangles(Object clippoly, vdArray<gPoints> inputCountours)
        {
            ClippingPolygon poly = clippoly as ClippingPolygon;
            if (poly == null) return null;
            vdArray<gPoints> result = new vdArray<gPoints>();
            ClippingPolyFace face = poly.ToTristrip();
            foreach (ClippingVertexList strip in face.Strip)
            {
                result.AddItem(strip.ToPoints());
            }
            double zidx = 0;
            if (inputCountours[0].Count > 0)
            {
                zidx = inputCountours[0][0].z;
                foreach (gPoints pts in result)
                {
                    foreach (gPoint pt in pts) pt.z = zidx;
                }
            }
            return result;
        }
        
 
        /// <summary>
        /// Hands out the internal ClippingPolygon as an Object, to be passed back into getCountours
        /// or getCountoursTriangles.
        /// </summary>
        public static Object getCountoursPolygonObject(vdArray<gPoints> inputCountours, vdArray<ClippingOperation> operationFlag)
        {
           return getCountoursPolygon(inputCountours, operationFlag);
        }
        
        /// <summary>
        /// Left fold: after each merge the stack holds only the accumulated result. Operation i
        /// combines the result so far (p2) with contour i (p1), in that order, so operationFlag[0]
        /// is never read. For contours A, B, C with flags [-, Diff, Union] the result is (A Diff B)
        /// Union C, and a single contour comes back unclipped. Throws when the arrays differ in
        /// length.
        /// </summary>
        internal static ClippingPolygon getCountoursPolygon(vdArray<gPoints> inputCountours, vdArray<ClippingOperation> operationFlag)
        {
            if (inputCountours == null || inputCountours.Count == 0) return null;
            if (inputCountours.Count != operationFlag.Count) throw new Exception("Arrays must have equal size");

            Stack<ClippingPolygon> polyStack = new Stack<ClippingPolygon>();       

            int opIdx = 1;
            foreach (gPoints arr in inputCountours)
            {
                ClippingPolygon pl = new ClippingPolygon(arr);
                polyStack.Push(pl);
                if (polyStack.Count == 2)
                {
                    ClippingPolygon p1 = polyStack.Pop();
                    ClippingPolygon p2 = polyStack.Pop();
                    polyStack.Push(p2.Clip(operationFlag[opIdx], p1));
                    opIdx++;
                }
            }
            return polyStack.Pop();
        }
        public static vdArray<gPoints> getClipCountours(vdArray<gPoints> inputCountours, vdArray<ClippingOperation> operationFlag)
        {
            if (inputCountours == null || inputCountours.Count == 0) return null;
            if (inputCountours.Count != operationFlag.Count) throw new Exception("Arrays must have equal size");

            Stack<Poly> polyStack = new Stack<Poly>();

            int opIdx = 1;
            foreach (gPoints arr in inputCountours)
            {
                PolyDefault pl = new PolyDefault(arr);
                polyStack.Push(pl);
                if (polyStack.Count == 2)
                {
                    Poly p1 = polyStack.Pop();
                    Poly p2 = polyStack.Pop();
                    Poly res = vdgpcgeo.Clip.clip(vdgpcgeo.Clip.convert(operationFlag[opIdx]), p2, p1,typeof(PolyDefault));
                    polyStack.Push(res);
                    opIdx++;
                }
            }
            Poly resPoly = polyStack.Pop();
            PolyDefault empty = new PolyDefault();
            // Taking the difference with an empty polygon leaves the area unchanged. It is done
            // here only to get the result as triangle strips.
            MiviTro.Geometry.GpcWrapper.Tristrip tr = vdgpcgeo.Clip.clip_tristrip(vdgpcgeo.Clip.OperationType.GPC_DIFF, resPoly, empty);
            vdArray<gPoints> ret = new vdArray<gPoints>();
            foreach (ClippingVertexList strip in tr.Strip)
            {
                ret.AddItem(strip.TriStripToCountour());
            }
            return ret;
        }
        /// <summary>
        /// Turns a triangle strip into a closed outline: point 0, then the odd-indexed points
        /// ascending, then the even-indexed points descending back to 0. Only x and y are copied.
        /// For 6 points the order is 0,1,3,5,4,2,0; for 5 points it is 0,1,3,4,2,0.
        /// </summary>
        static public gPoints TriStripToCountourPoints(gPoints TriStrip)
        {
            int count = TriStrip.Count;

            gPoints ret = new gPoints();
            ret.Add(new gPoint(TriStrip[0].x, TriStrip[0].y));
            for (int i = 1; i < count ; i+=2)
            {
                ret.Add(new gPoint(TriStrip[i].x, TriStrip[i].y));
            }
            int last = count - 1;
            // last must be the highest even index so that the descending walk in steps of 2 ends
            // on 0.
            if (((count-1) % 2.0) != 0) last--;
            for (int i = last; i >=0; i -= 2)
            {
               ret.Add(new gPoint(TriStrip[i].x, TriStrip[i].y));
            }
            return ret;
        }
    }

    /// <summary>
    /// Every Push adds exactly one level, so each Push must be matched by one Pop.
    /// </summary>
    public class ClipRegion : BaseObject
    {
        private Stack<ClippingPolygon> polygonStack = new Stack<ClippingPolygon>();
        
        /// <summary>
        /// Returns null both for an empty stack and for a level pushed without a perimeter.
        /// </summary>
        ClippingPolygon Peek()
        {
            ClippingPolygon t = null;
            if (polygonStack.Count > 0) t = polygonStack.Peek();
            return t;
        }
       

        /// <summary>
        /// Copies the perimeter's points so the caller's list is untouched, maps them to view space
        /// and flattens them to z = 0. With no region below, or a null one, the outline is used as
        /// is; otherwise the top region is clipped by it with oper. A null or empty perimeter
        /// pushes a null level, and GetPolygons and GetGdiPlusRegion return null until that level
        /// is popped.
        /// </summary>
        public void Push(Matrix World2View, gPoints perigram, ClippingOperation oper)
        {
                ClippingPolygon t = null;
                if (perigram == null || perigram.Count == 0) t = null;
                else
                {
                    
                    gPoints pts = new gPoints();
                    foreach (gPoint p in perigram)
                    {
                        gPoint c = new gPoint(p.x, p.y);
                        c.z = p.z;
                        pts.Add(c);
                    }
                    World2View.Transform(pts);
                    foreach(gPoint pt in pts) pt.z = 0;

                    ClippingPolygon curent = new ClippingPolygon(pts);
                    if (polygonStack.Count == 0) t = curent;
                    else
                    {
                        ClippingPolygon val = polygonStack.Peek();
                        if (val != null)
                        {
                            t = ClippingWrapper.Clip(oper, val, curent);
                        }
                        else t = curent;
                    }
                }
                polygonStack.Push(t);
        }
        public void Pop()
        {
            if (polygonStack.Count > 0)
            {
                polygonStack.Pop();
            }
        }

        public System.Drawing.Region GetGdiPlusRegion(MiviTro.Geometry.Matrix View2Pixel)
        {
            return GetGdiPlusRegion(View2Pixel,0);
        }
        /// <summary>
        /// Projects each point at depth zdepth and rounds by adding 0.5 before truncating, so 10.4
        /// gives 10 and 10.5 gives 11. Each contour becomes a separate figure of one path.
        /// </summary>
        public System.Drawing.Region GetGdiPlusRegion(MiviTro.Geometry.Matrix View2Pixel,double zdepth)
        {
                 vdArray<gPoints> countours = GetPolygons();
                 if (countours == null) return null;
                
                GraphicsPath path = new System.Drawing.Drawing2D.GraphicsPath();

                foreach (gPoints pts in countours)
                {
                    System.Drawing.Point[] dPts = new System.Drawing.Point[pts.Count];
                    for (int i = 0; i < dPts.Length; i++)
                    {
                        gPoint res = View2Pixel.projectTransform(pts[i].x, pts[i].y,zdepth);
                        dPts[i].X = (int)(res.x + 0.5);
                        dPts[i].Y = (int)(res.y + 0.5);
                    }
                    path.AddPolygon(dPts);
                }
                path.CloseAllFigures();

                return new System.Drawing.Region(path);
        }
        /// <summary>
        /// Only the top level is read, since it already holds the combination made at Push time.
        /// Outlines come from its triangle strips and are flattened to z = 0.
        /// </summary>
        public vdArray<gPoints> GetPolygons()
        {
                ClippingPolygon p = Peek();
                if (p == null) return null;
                vdArray<gPoints> countours =new vdArray<gPoints>();
                ClippingPolyFace face = p.ToTristrip();
                foreach (ClippingVertexList strip in face.Strip)
                {
                    gPoints pts = strip.TriStripToCountour();
                    foreach (gPoint pt in pts) pt.z = 0;
                    countours.AddItem(pts);
                }
                return countours;
        }
        public void Empty()
        {
            polygonStack.Clear();
        }
    }

 
}
