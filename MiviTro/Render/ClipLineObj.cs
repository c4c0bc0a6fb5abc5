/*
 * Holds an axis-aligned rectangle as four bounds and tests or clips points, boxes and line
 * segments against it. The core is the static clipLineD, a Cohen–Sutherland clipper that copies
 * the segment into output points and moves outside endpoints onto the rectangle edges until the
 * segment is accepted or rejected. The instance methods pass the stored bounds to it, clipLineI
 * wraps it for integer coordinates, and clipLineD_3D adds a z value by interpolation. The result
 * is 0 when both endpoints were inside from the start, 1 when no part of the segment lies inside,
 * and 2 when it was shortened.
 */
using System;

namespace MiviTro.Render
{
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.ComDefaultInterface(typeof(MiviTro.Render.IClipLineObj))]
	[System.Runtime.InteropServices.Guid("E8FD7B56-915B-4392-AE93-7D925CF9CC7A")]
	public class ClipLineObj : MiviTro.Render.BaseObject, MiviTro.Render.IClipLineObj
	{
        /// <summary>
        /// Bounds start at zero, so a default-constructed object is a single point at the origin
        /// and Contains(pt) is true only for (0,0).
        /// </summary>
        private double xmin = 0;
        private double xmax = 0;
        private double ymin = 0;
        private double ymax = 0;

        #region Properties
        /// <summary>
        /// Setters do no checking, and nothing keeps Xmin at or below Xmax.
        /// </summary>
        public double Xmin
        {
            get { return xmin; }
            set { xmin = value; }
        }
		
        public double Xmax
        {
            get { return xmax; }
            set { xmax = value; }
        }
		
        public double Ymin
        {
            get { return ymin; }
            set { ymin = value; }
        }
		
        public double Ymax
        {
            get { return ymax; }
            set { ymax = value; }
        }

        /// <summary>
        /// Builds the box by adding the two corners (xmin,ymin) and (xmax,ymax) in turn to an empty
        /// Box.
        /// </summary>
        public MiviTro.Geometry.Box ToBox()
        {
            MiviTro.Geometry.Box bx = new MiviTro.Geometry.Box();
            bx.AddPoint(new MiviTro.Geometry.gPoint(xmin, ymin));
            bx.AddPoint(new MiviTro.Geometry.gPoint(xmax, ymax));
            return bx;
        }
        #endregion

        #region Methoods
        #region Contains, IntersectWith

        /// <summary>
        /// Edges count as inside: with bounds 0..10, (10,5) gives true and (10.1,5) gives false.
        /// </summary>
        public bool Contains(MiviTro.Geometry.gPoint pt)
        {
            if (pt.x > xmax) return false;
            if (pt.x < xmin) return false;

            if (pt.y > ymax) return false;
            if (pt.y < ymin) return false;

            return true;
        }



        /// <summary>
        /// Edges count here as well, so a box equal to this rectangle is contained.
        /// </summary>
        public bool Contains(MiviTro.Geometry.Box rect)
        {
            // true if this rectangle completely contains the given rectangle.
            return xmin <= rect.Left && rect.Right <= xmax && ymin <= rect.Bottom && rect.Top <= ymax;
        }



        /// <summary>
        /// Comparisons are strict, so boxes that only share an edge, such as 0..10 and 10..20 in x,
        /// are not reported as intersecting.
        /// </summary>
        public bool IntersectsWith(MiviTro.Geometry.Box rect)
        {
            // true if this rectangle intersects the given rectangle
            return rect.Left < xmax && xmin < rect.Right && rect.Bottom < ymax && ymin < rect.Top;
        }

        #endregion
        /// <summary>
        /// Reports whether any part of the polyline lies in the rectangle. A single point uses
        /// Contains; otherwise each consecutive pair is clipped, and the first segment whose result
        /// is not 1 (fully inside or cut) returns true. Null input, empty input, or input whose
        /// segments are all rejected gives false.
        /// </summary>
        public bool IsPlineClipping(MiviTro.Geometry.gPoints pts)
        {
            if (pts == null || pts.Count == 0) return false;
            if (pts.Count == 1) return this.Contains(pts[0]);
            else if (pts.Count > 1)
            {
                // These are scratch outputs for clipLineD, since only its return code is used
                // here. The same two objects are reused for every segment.
                MiviTro.Geometry.gPoint p1out = new MiviTro.Geometry.gPoint();
                MiviTro.Geometry.gPoint p2out = new MiviTro.Geometry.gPoint();

                for (int i = 0; i < pts.Count - 1; i++)
                    if (clipLineD(xmin, ymin, xmax, ymax, pts[i], pts[i + 1], ref p1out, ref p2out) != 1)
                        return true;
                return false;
            }
            return false;
        }


        /// <summary>
        /// Returns clipLineD's code for the segment against the stored bounds and discards the
        /// clipped points.
        /// </summary>
        public int TestLineClipping(MiviTro.Geometry.gPoint p1, MiviTro.Geometry.gPoint p2)
        {
            MiviTro.Geometry.gPoint p1out = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.gPoint p2out = new MiviTro.Geometry.gPoint();

            return clipLineD(xmin, ymin, xmax, ymax, p1, p2, ref p1out, ref p2out);
        }

        #endregion


        #region ***** Constractors *****

		public ClipLineObj() : base () { }
		/// <summary>
		/// Argument order is xmin, xmax, ymin, ymax, unlike clipLineD, which takes xmin, ymin,
		/// xmax, ymax.
		/// </summary>
		public ClipLineObj(double xmin, double xmax, double ymin, double ymax)
			: base()
		{
			this.xmin = xmin;
			this.xmax = xmax;
			this.ymin = ymin;
			this.ymax = ymax;
		}
		/// <summary>
		/// Takes the x bounds from box.Min.x and box.Max.x and the y bounds from box.Min.y and
		/// box.Max.y.
		/// </summary>
		public ClipLineObj(MiviTro.Geometry.Box box)
			: this(box.Min.x, box.Max.x, box.Min.y, box.Max.y)
		{
		}

		#endregion



        //    *********************************************************************
        //  return values of clipLine
        //  0 both end points inside
        //  1 trivial reject
        //  2 successful clipping
        
        public int clipLine(MiviTro.Geometry.gPoint p1, MiviTro.Geometry.gPoint p2, 
            out MiviTro.Geometry.gPoint p1out, out MiviTro.Geometry.gPoint p2out)
        {
            // The out points are new points built from p1 and p2. They must be assigned before
            // they can be passed by ref, and because clipLineD writes into the objects it gets,
            // the caller's input points are left unchanged while the clipped segment comes back in
            // p1out and p2out.
            p1out = new MiviTro.Geometry.gPoint(p1);
            p2out = new MiviTro.Geometry.gPoint(p2);
            return clipLineD(xmin, ymin, xmax, ymax, p1, p2, ref p1out, ref p2out);
        } 

        

        // ************************************************************************
        // Given a line segment from (x0,y0) to (x1,y1) and a rectangle (xmin,ymin) and (xmax,ymax),
        // the routine clipLine() will determine the visible sections of the line segment after clipping,
        //
        public static int clipLineI(int _xmin, int _ymin, int _xmax, int _ymax, 
            int _x1, int _y1, int _x2, int _y2, 
            ref int x1, ref int y1, ref int x2, ref int y2)
        {
            // The integers are widened to gPoints and clipped in double precision by clipLineD.
            // The result is cast back with (int), which truncates toward zero: a clipped
            // coordinate of 4.7 becomes 4 and -2.3 becomes -2.
            MiviTro.Geometry.gPoint p1 = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.gPoint p2 = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.gPoint _p1 = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.gPoint _p2 = new MiviTro.Geometry.gPoint();

            _p1.x = _x1; _p1.y = _y1;
            _p2.x = _x2; _p2.y = _y2;

            // Values already in x1..y2 are loaded here, but clipLineD overwrites p1 and p2 with
            // the input segment first, so on return they hold only the clipped result.
            p1.x = x1; p1.y = y1;
            p2.x = x2; p2.y = y2;

            int res = clipLineD(_xmin, _ymin, _xmax, _ymax, _p1, _p2, ref p1, ref p2);

            x1 = (int)p1.x; y1 = (int)p1.y;
            x2 = (int)p2.x; y2 = (int)p2.y;

            return res;
        }



        // ************************************************************************
        // Given a line segment from (x0,y0) to (x1,y1) and a rectangle (xmin,ymin) and (xmax,ymax),
        // the routine clipLine() will determine the visible sections of the line segment after clipping,
        // check for trivial reject

        /// <param name="p1">line start point</param>
        /// <param name="p2">line end point</param>
        /// <param name="p1out">modified start point</param>
        /// <param name="p2out">modified end point</param>
        /// <returns>0-inside  1-trivial reject  2-output</returns>
        public static int clipLineD(double _xmin, double _ymin, double _xmax, double _ymax, 
            MiviTro.Geometry.gPoint p1, MiviTro.Geometry.gPoint p2, 
            ref MiviTro.Geometry.gPoint p1out, ref MiviTro.Geometry.gPoint p2out)
        {
            // These are working copies: every move happens on p1out and p2out, while p1 and p2 are
            // only read.
            p1out.x = p1.x; p1out.y = p1.y;
            p2out.x = p2.x; p2out.y = p2.y;
            uint outST, outE;
            bool clipDone;
            int orthotimh = 0;  //  0 inside  1 Trivial reject   2 Output
            clipDone = false;
            do
            {
                // Outcodes are recomputed on each pass from the current endpoints. Bit 1 means
                // left of _xmin, 2 right of _xmax, 4 below _ymin and 8 above _ymax, so a point
                // inside has code 0.
                outST = outE = 0;
                if (p1out.x < _xmin) outST |= 1; else if (p1out.x > _xmax) outST |= 2;
                if (p1out.y < _ymin) outST |= 4; else if (p1out.y > _ymax) outST |= 8;

                if (p2out.x < _xmin) outE |= 1; else if (p2out.x > _xmax) outE |= 2;
                if (p2out.y < _ymin) outE |= 4; else if (p2out.y > _ymax) outE |= 8;

                // A shared bit means both endpoints are beyond the same edge, so nothing is
                // visible and the result is 1. This can also happen after one or more cuts when a
                // segment passes outside a corner, and it then replaces an earlier 2. When both
                // codes are zero the segment is accepted, keeping 0 if no cut was made or 2
                // otherwise.
                if ((outST & outE) > 0) { clipDone = true; orthotimh = 1; }
                else if ((outST | outE) == 0) clipDone = true;
                else
                {
                    // Each pass moves one outside endpoint onto one edge: the end point when the
                    // start is inside, otherwise the start. Edges are tried in the order top,
                    // bottom, right, left. Setting that coordinate exactly to the bound clears its
                    // bit on the next pass.
                    orthotimh = 2;  //output
                    if (outST == 0)
                    {
                        if ((outE & 8) > 0) // top
                        {
                            // Slides p2 along the segment to y = _ymax using the inverse slope
                            // dx/dy; the divisor is not zero because p1 is at or below _ymax here.
                            // Example with bounds 0..10: p1=(5,5), p2=(15,15) has end code 10, and
                            // the top cut gives x = 15 + (10-15)*(-10/-10) = 10. So p2 becomes
                            // (10,10), which has code 0 on the next pass, and the call returns 2.
                            p2out.x += (_ymax - p2out.y) * ((p1out.x - p2out.x) / (p1out.y - p2out.y));
                            p2out.y = _ymax;
                        }
                        else if ((outE & 4) > 0)
                        {
                            p2out.x += (_ymin - p2out.y) * ((p1out.x - p2out.x) / (p1out.y - p2out.y));
                            p2out.y = _ymin;
                        }
                        else if ((outE & 2) > 0)
                        {
                            // Makes the same cut against the right edge using dy/dx. It is reached
                            // only when p2's y already lies within the y bounds.
                            p2out.y += (_xmax - p2out.x) * ((p1out.y - p2out.y) / (p1out.x - p2out.x));
                            p2out.x = _xmax;
                        }
                        else if ((outE & 1) > 0)
                        {
                            p2out.y += (_xmin - p2out.x) * ((p1out.y - p2out.y) / (p1out.x - p2out.x));
                            p2out.x = _xmin;
                        }
                    }

                    else
                    {
                        // The start is outside, so it is cut with the same formulas mirrored,
                        // while the end point waits for a later pass.
                        if ((outST & 8) > 0)
                        {
                            p1out.x += (_ymax - p1out.y) * ((p2out.x - p1out.x) / (p2out.y - p1out.y));
                            p1out.y = _ymax;
                        }
                        else if ((outST & 4) > 0)
                        {
                            p1out.x += (_ymin - p1out.y) * ((p2out.x - p1out.x) / (p2out.y - p1out.y));
                            p1out.y = _ymin;
                        }
                        else if ((outST & 2) > 0)
                        {
                            p1out.y += (_xmax - p1out.x) * ((p2out.y - p1out.y) / (p2out.x - p1out.x));
                            p1out.x = _xmax;
                        }
                        else if ((outST & 1) > 0)
                        {
                            p1out.y += (_xmin - p1out.x) * ((p2out.y - p1out.y) / (p2out.x - p1out.x));
                            p1out.x = _xmin;
                        }
                    }
                }
            }
            while (!clipDone);
            return orthotimh;
        }

        // ************************************************************************
        // Given a 3d line segment and a rectangle (xmin,ymin) and (xmax,ymax),
        // the routine clipLine() will determine the visible sections of the line segment after clipping,
        // check for trivial reject

        /// <param name="p1">line start point</param>
        /// <param name="p2">line end point</param>
        /// <param name="p1out">modified start point</param>
        /// <param name="p2out">modified end point</param>
        /// <returns>0-inside  1-trivial reject  2-output</returns>
        public static int clipLineD_3D(double _xmin, double _ymin, double _xmax, double _ymax,
            MiviTro.Geometry.gPoint p1, MiviTro.Geometry.gPoint p2,
            ref MiviTro.Geometry.gPoint p1out, ref MiviTro.Geometry.gPoint p2out)
        {
            // Runs the same x/y clip as clipLineD. z is copied first, so results 0 and 1 leave the
            // input heights in the outputs.
            p1out.x = p1.x; p1out.y = p1.y;
            p2out.x = p2.x; p2out.y = p2.y;
            p1out.z = p1.z;
            p2out.z = p2.z;
            uint outST, outE;
            bool clippingDone;
            int orthotimh = 0;  //  0 inside  1 Trivial reject   2 Output
            clippingDone = false;
            do
            {
                outST = outE = 0;
                if (p1out.x < _xmin) outST |= 1; else if (p1out.x > _xmax) outST |= 2;
                if (p1out.y < _ymin) outST |= 4; else if (p1out.y > _ymax) outST |= 8;

                if (p2out.x < _xmin) outE |= 1; else if (p2out.x > _xmax) outE |= 2;
                if (p2out.y < _ymin) outE |= 4; else if (p2out.y > _ymax) outE |= 8;

                if ((outST & outE) > 0) { clippingDone = true; orthotimh = 1; }
                else if ((outST | outE) == 0) clippingDone = true;
                else
                {
                    orthotimh = 2;  //output
                    if (outST == 0)
                    {
                        if ((outE & 8) > 0) // top
                        {
                            p2out.x += (_ymax - p2out.y) * ((p1out.x - p2out.x) / (p1out.y - p2out.y));
                            p2out.y = _ymax;
                        }
                        else if ((outE & 4) > 0)
                        {
                            p2out.x += (_ymin - p2out.y) * ((p1out.x - p2out.x) / (p1out.y - p2out.y));
                            p2out.y = _ymin;
                        }
                        else if ((outE & 2) > 0)
                        {
                            p2out.y += (_xmax - p2out.x) * ((p1out.y - p2out.y) / (p1out.x - p2out.x));
                            p2out.x = _xmax;
                        }
                        else if ((outE & 1) > 0)
                        {
                            p2out.y += (_xmin - p2out.x) * ((p1out.y - p2out.y) / (p1out.x - p2out.x));
                            p2out.x = _xmin;
                        }
                    }

                    else
                    {
                        if ((outST & 8) > 0)
                        {
                            p1out.x += (_ymax - p1out.y) * ((p2out.x - p1out.x) / (p2out.y - p1out.y));
                            p1out.y = _ymax;
                        }
                        else if ((outST & 4) > 0)
                        {
                            p1out.x += (_ymin - p1out.y) * ((p2out.x - p1out.x) / (p2out.y - p1out.y));
                            p1out.y = _ymin;
                        }
                        else if ((outST & 2) > 0)
                        {
                            p1out.y += (_xmax - p1out.x) * ((p2out.y - p1out.y) / (p2out.x - p1out.x));
                            p1out.x = _xmax;
                        }
                        else if ((outST & 1) > 0)
                        {
                            p1out.y += (_xmin - p1out.x) * ((p2out.y - p1out.y) / (p2out.x - p1out.x));
                            p1out.x = _xmin;
                        }
                    }
                }
            }
            while (!clippingDone);

            // After a cut, each output z is recomputed from the original segment by linear
            // interpolation on x, or on y when dx is within the tolerance of zero, since x then
            // gives no usable parameter. Example: p1=(0,0,0) and p2=(10,0,20) clipped to x=5 give
            // z = 0 + 20*(5-0)/10 = 10.
            if (orthotimh == 2)
            {
                double dx = p2.x - p1.x;
                double dy = p2.y - p1.y;
                double dz = p2.z - p1.z;
				
                if (!MiviTro.Geometry.Globals.AreEqual(dx, 0.0, MiviTro.Geometry.Globals.DefaultCompareZEquality))
                {
                    p1out.z = p1.z + dz * (p1out.x - p1.x) / dx;
                    p2out.z = p1.z + dz * (p2out.x - p1.x) / dx;
                }
                else
                {
                    p1out.z = p1.z + dz * (p1out.y - p1.y) / dy;
                    p2out.z = p1.z + dz * (p2out.y - p1.y) / dy;
                }


            }

            return orthotimh;
        }
    }
}
