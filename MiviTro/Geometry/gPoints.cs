/*
 * Holds an ordered list of gPoint references in the vdArray field marr and layers polyline and
 * polygon geometry on top of it: lengths, signed areas, centroid, containment, intersections,
 * measuring, trimming, ear-clipping triangulation and a smallest enclosing circle. Most methods
 * read points through the indexer and either return a new gPoints or change marr in place. Scale,
 * Translate, Centroid and SetZAtPoint2d alter gPoint objects directly, so any other list that
 * holds the same instances sees the change. The optional mSegmentPoints index list is kept in step
 * by Reverse, RemoveLast, makeClosed and the AddRange overloads, and the nested comparers supply
 * the orderings used by the sorting and FindClosest methods. Serialization writes either a compact
 * base64 binary block under the field name "streamed" or falls back to the array's own format, and
 * DeSerialize reads both.
 */
using System;
using System.Collections.Generic;
using System.Drawing.Design;
using System.Collections;
using System.ComponentModel;
using System.Runtime.InteropServices;

using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Generics;
using MiviTro.Serialize;

using System.IO;

namespace MiviTro.Geometry
{
	/// The collection of gPoint class.
	/// An instance of the gPoints class is (loosely) equivalent to a one-dimensional array of gPoint objects, of same type.
	/// The index is zero-based, so when you access to a specific index you must use one less than the index number you want to use, for example use Item[0] to get the first item in the collection.
	[TypeConverterAttribute()]
	[EditorAttribute(typeof(vdCollectionDialogEditorNOSorted), typeof(UITypeEditor))]
	[ComVisibleAttribute(true),
	ClassInterfaceAttribute(ClassInterfaceType.None),
	ComDefaultInterfaceAttribute(typeof(IgPoints)),
	GuidAttribute("28CD0DC6-8A2B-47f4-AED2-85BABB09A199")]
	public partial class gPoints : BaseObject, IEnumerable, MiviTro.Serialize.IVDSerialise, ICloneable, IvdObjectCollection, IvdObjectCollectionAddItem, MiviTro.Generics.IItemTypeCollection, IgPoints, IListAdd, ICompareHash
	{
	    public const string classname = "gPoints";
        /// <summary>
        /// Orders points by a single coordinate chosen by mtype. With the one-argument constructor
        /// mEquality stays 0, so the tolerance handed to Globals.AreEqual is 0; with the
        /// two-argument one, differences the tolerance accepts compare as equal.
        /// </summary>
        private class CoordTypeComparer : IComparer<gPoint>
        {
            public enum CoordType
            {
                x,
                y,
                z
            }

            CoordType mtype;
            double mEquality;

            public CoordTypeComparer(CoordType type)
	        {
                mtype = type;
	        }

            public CoordTypeComparer(CoordType type, double equality)
            {
                mtype = type;
                // The absolute value makes a negative tolerance behave like its positive
                // counterpart.
                mEquality = Math.Abs(equality);
            }

            #region IComparer<vdPoint2d> Members

            public int Compare(gPoint x, gPoint y)
            {
                // Reference equality short-circuits, so a point compared with itself is 0 without
                // reading any coordinate.
                if ((object)x == (object)y) return 0;

                double diff = 0.0;

                switch (mtype)
                {
                    case CoordType.x: diff = x.x - y.x; break;
                    case CoordType.y: diff = x.y - y.y; break;
                    case CoordType.z: diff = x.z - y.z; break;
                }

                if (Globals.AreEqual(diff, 0.0, mEquality))
                    return 0;

                // Only the sign of the difference is returned: x values 2 and 5 give diff -3 and
                // result -1.
                if (diff > 0.0)
                    return 1;
                else
                    return -1;
            }

            #endregion
        }

        /// <summary>
        /// Orders points by their direction seen from mOrigin. Subtracting mangle before
        /// Globals.FixAngle shifts the reference direction, so the ordering starts at mangle rather
        /// than at angle 0. The angles are compared exactly, with no tolerance.
        /// </summary>
        private class OriginAngleComparer : IComparer<gPoint>
        {
            private gPoint mOrigin;

            double mangle;

            public OriginAngleComparer(gPoint Origin, double angle)
            {
                mOrigin = Origin;
                mangle = angle;
            }

            #region IComparer<vdPoint2d> Members

            public int Compare(gPoint x, gPoint y)
            {
                if ((object)x == (object)y) return 0;
                double ang1 = Globals.FixAngle(Globals.GetAngle(mOrigin, x) - mangle);

                double ang2 = Globals.FixAngle(Globals.GetAngle(mOrigin, y) - mangle);

                double diff = ang1 - ang2;
                if (diff == 0.0)
                    return 0;
                else if (diff > 0.0)
                    return 1;
                else
                    return -1;
            }

            #endregion
        }

        /// <summary>
        /// Orders points by 3D distance from mOrigin with an exact comparison, so the closest point
        /// sorts first.
        /// </summary>
        private class OriginComparer : IComparer<gPoint>
        {
            private gPoint mOrigin;

            public OriginComparer(gPoint Origin)
            {
                mOrigin = Origin;
            }

            #region IComparer<vdPoint2d> Members

            public int Compare(gPoint x, gPoint y)
            {
                if ((object)x == (object)y) return 0;

                double diff = (x.Distance3D(mOrigin)) - (y.Distance3D(mOrigin));

                if (diff == 0.0)
                    return 0;
                else if (diff > 0.0)
                    return 1;
                else
                    return -1;
            }

            #endregion
        }

        /// <summary>
        /// Same as OriginComparer but measures 2D distance, so z plays no part in the order.
        /// </summary>
        private class OriginComparer2d : IComparer<gPoint>
        {
            private gPoint mOrigin;

            public OriginComparer2d(gPoint Origin)
            {
                mOrigin = Origin;
            }

            #region IComparer<vdPoint2d> Members

            public int Compare(gPoint x, gPoint y)
            {
                if ((object)x == (object)y) return 0;

                double diff = (x.Distance2D(mOrigin)) - (y.Distance2D(mOrigin));

                if (diff == 0.0)
                    return 0;
                else if (diff > 0.0)
                    return 1;
                else
                    return -1;
            }

            #endregion
        }

        /// <summary>
        /// Sorts by 2D distance and breaks exact ties by z. From origin (0,0), the points (3,4,1)
        /// and (0,5,-2) are both 5 away, and z 1 &gt; -2 puts the first one after the second.
        /// </summary>
        private class OriginComparer2dAndZ : IComparer<gPoint>
        {
            private gPoint mOrigin;

            public OriginComparer2dAndZ(gPoint Origin)
            {
                mOrigin = Origin;
            }

            #region IComparer<vdPoint2d> Members

            public int Compare(gPoint x, gPoint y)
            {
                if ((object)x == (object)y) return 0;

                double diff = (x.Distance2D(mOrigin)) - (y.Distance2D(mOrigin));

                if (diff == 0.0)
                {
                    if (x.z == y.z)
                        return 0;
                    if (x.z > y.z)
                        return 1;
                    else 
                        return -1;
                }

                if (diff > 0.0)
                    return 1;
                else
                    return -1;
            }

            #endregion
        }

        /// <summary>
        /// Callback for Triangulate(Vector, Triangulation); it receives the three corner points of
        /// each triangle as it is cut off.
        /// </summary>
        public delegate void Triangulation(gPoint p1, gPoint p2, gPoint p3);

        /// <summary>
        /// Indexes of segment start points; may be null. Every method here that touches it checks
        /// for null first.
        /// </summary>
        Int32Array mSegmentPoints;

        /// <summary>
        /// Bit flags: None is 0 and DisableRemoveEqualPoints is 1.
        /// </summary>
        [Flags()]
        public enum MethodApplyFlags 
        { 
            None, 
            /// <summary>
            /// When set, RemoveEqualPoints and RemoveEqualPoints2d return without changes, and so
            /// do the places that call them, such as GetPlane and GetAllHorizodalLinePoints.
            /// </summary>
            DisableRemoveEqualPoints
        }


        gPoints.MethodApplyFlags mMethodApplyFlag;

		/// Factory method to make it easy to add a 3D point with one line 
		/// </summary>
		public static gPoints Create(gPoint p1, gPoint p2, gPoint p3) 
		{ 
			// The collection initializer calls Add(gPoint) for each argument, passing the given
			// instances in order.
			return new gPoints() 
			{ 
				p1,p2,p3 
			}; 
		}

		public static gPoints Create(gPoint p1, gPoint p2, gPoint p3, gPoint p4) 
		{ 
			return new gPoints() 
			{ 
				p1,p2,p3,p4 
			}; 
		}
		#region Point Access
		/// <summary>
		/// Backing store for every point. Count, the indexer and enumeration all read it.
		/// </summary>
		vdArray<gPoint> marr = new vdArray<gPoint>();

		public gPoints(System.Drawing.Point[] items)
		{
			for(int i = 0; i < items.Length; i++)
            {
				// Integer screen coordinates become doubles, and z is set to 0 for every point.
				this.Add((double)items[i].X,(double)items[i].Y,0);
            }
		}

        public gPoints(params gPoint[] items)
        {
            foreach (gPoint item in items)
            {
                this.Add(item);
            }
        }

		#endregion Point Access
		/// <summary>
		/// Initializes a new instance of the <see cref="gPoints"/> class.
		/// </summary>
		public gPoints() 
		{ 
			marr = new vdArray<gPoint>();
		}

        public gPoints(int capacity)
        {
            // Preallocates room in the backing array; Count still starts at 0.
            marr = new vdArray<gPoint>(capacity);
        }
        /// <summary>
        /// Gett or set the indexes of the begin point of each segment.
        /// </summary>
        public Int32Array SegmentPoints
        {
            get
            {
                return mSegmentPoints;
            }
            set
            {
                mSegmentPoints = value;
            }
        }

		/// <summary>
		/// Gets the count of the gPoints.
		/// </summary>
		public int Count{ get{ return marr.Count; }}


		/// <summary>
		/// Gets or sets the gPoint at the specified index.
		/// </summary>
		public gPoint this[int index]
		{
			get { return marr[index]; }
			set { marr[index] = value; }
		}

        /// <summary>
        /// Returns true as soon as pt's distance to the line through any consecutive pair is 0
        /// within the length tolerance. No segment from the last point back to the first is tested
        /// unless the list repeats the first point at its end.
        /// </summary>
        public bool PointOnPerigram(gPoint pt)
        {
            for (int i = 0; i < this.Count - 1; i++)
            {
                if (Globals.AreEqualLength(pt.DistanceFromLine(this[i], this[i + 1]), 0))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Linear scan for the index of the nearest vertex in 2D or 3D. A tie keeps the earlier
        /// index, and an empty list returns -1.
        /// </summary>
        private int ClosestVertex(gPoint pt, bool is2d)
        {
            double min = 0;
            int minIndex = -1;
            for (int i = 0; i < this.Count; i++)
            {
                double dist = is2d ? pt.Distance2D(this[i]) : pt.Distance3D(this[i]);

                if (minIndex == -1 || dist < min)
                {
                    min = dist;
                    minIndex = i;
                }
            }

            return minIndex;
        }

        /// <summary>
        /// Intersects the line from pt to the point direction with each segment and keeps the
        /// crossing that lies on the segment, is no farther from pt than direction is, and is
        /// nearest to pt. Returns that segment's start index, or -1 with intPt left as a fresh
        /// gPoint when nothing qualifies.
        /// </summary>
        private int ClosestSegment2d(gPoint pt, gPoint direction, ref gPoint intPt)
        {
            int ret = -1;

            intPt = new gPoint();

            gPoint innt = new gPoint();

            double halfdist = pt.Distance2D(direction);
            double minlen = 0;

            for (int i = 0; i < this.Count - 1; i++)
            {
                if (Globals.IntersectionLL2D(this[i], this[i + 1], pt, direction, intPt) != 0 
                    && Globals.PointOnLine(this[i], this[i + 1], intPt))
                {
                    double len = pt.Distance2D(intPt);
                    if (len <= halfdist)
                    {
                        if (ret == -1 || len < minlen)
                        {
                            ret = i;
                            minlen = len;

                            innt = new gPoint(intPt);
                        }
                    }
                }
            }

            intPt = innt;

            return ret;
        }

        /// <summary>
        /// Returns -1 or 1 for the side of the polyline or polygon that pt lies on, and is used to
        /// choose an offset direction. The branches below handle closed outlines, single segments,
        /// end vertices and interior corners separately.
        /// </summary>
        public double TestOffsetSide(gPoint pt)
        {
            // For a closed outline the sign of Area is used, and it is flipped when pt lies
            // inside. A counter-clockwise unit square has Area -1, so an inside point gives 1 and
            // an outside point gives -1.
            if (IsClosed())
            {
                double area = Area();
                double ret = area / Math.Abs(area);

                MiviTro.Render.Region reg = new MiviTro.Render.Region(this);
                if (reg.IsPointInside(pt))
                {
                    ret = ret * -1;
                }
                return ret;
            }

            // With fewer than two points there is no segment to test against.
            if (Count < 2)
                return -1;

            if (Count == 2)
            {
                if (Globals.isLeft(this[0], this[1], pt) < 0)
                {
                    return -1;
                }

                return 1;
            }

            // The nearest vertex in 2D is the first guess for the part of the polyline that pt
            // faces.
            int minIndex = ClosestVertex(pt, true);

            if (minIndex == -1)
                return -1;

            gPoint clsest = new gPoint();

            // Adding 1 turns the -1 'no segment' result into 0, which the test below uses to leave
            // minIndex alone.
            int index = ClosestSegment2d(pt, this[minIndex], ref clsest) + 1;

            double dist1 = pt.Distance2D(this[minIndex]);
            double dist2 = pt.Distance2D(clsest);

            // When a segment crossing is clearly nearer than the nearest vertex, that segment's
            // start vertex replaces the guess, so the side is judged from the segment pt actually
            // faces.
            if (!Globals.AreEqual(dist1, dist2, 1e-9) && dist1 > dist2)
                if (index != 0)
                    minIndex = index - 1;

            if (minIndex == -1)
                return -1;

            // End vertices have only one adjacent segment, so its isLeft sign decides.
            if (minIndex == 0) //first point
            {
                if (Globals.isLeft(this[0], this[1], pt) < 0)
                {
                    return -1;
                }

                return 1;
            }
            else if (minIndex == this.Count - 1)// last point
            {
                if (Globals.isLeft(this[this.Count - 2], this[this.Count - 1], pt) < 0)
                {
                    return -1;
                }

                return 1;
            }
            else // intermideate points
            {
                // Interior vertex: p1-p2-p3 is the corner at the chosen vertex.
                gPoint p1 = this[minIndex - 1];
                gPoint p2 = this[minIndex];
                gPoint p3 = this[minIndex + 1];

                // A point inside the corner triangle takes the negated sign of that triangle's
                // area, which ties the answer to the turn direction of the corner.
                if (Globals.PointInTriangle(pt, p1, p2, p3))
                {
                    double triarea = Globals.GetAreaFrom3Pts(p1, p2, p3);
                    return (triarea / Math.Abs(triarea)) * -1;
                }

                // When both corner segments put pt on the same side, that side is the answer.
                double side1 = Globals.isLeft(p1, p2, pt) < 0 ? -1 : 1;
                double side2 = Globals.isLeft(p2, p3, pt) < 0 ? -1 : 1;

                if (side1 == side2)
                    return side1;

                // When the two segments disagree, a chord is built from points at equal distance
                // from p2 on both legs, using the longer leg's length. With |p2p1| = 4 and |p2p3|
                // = 2, tp2 is p1 and tp1 is the point 4 from p2 toward p3. The side of that chord
                // then decides, inverted.
                gPoint tp1 = new gPoint();
                gPoint tp2 = new gPoint();
                if (p2.Distance2D(p1) > p2.Distance2D(p3))
                {
                    tp2 = p1;
                    tp1 = p2.Polar(p2.GetAngle(p3), p2.Distance2D(p1));
                }
                else
                {
                    tp2 = p2.Polar(p2.GetAngle(p1), p2.Distance2D(p3));
                    tp1 = p3;
                }

                if (Globals.isLeft(tp2, tp1, pt) < 0)
                    return 1;

                return -1;
            }
        }

        public void Resize(int size, bool initialize) 
        {
            marr.Resize(size, initialize);
        }

        /// <summary>
        /// Multiplies each point's coordinates in place, about the origin (0,0,0). (2,3,4) scaled
        /// by (2,2,1) becomes (4,6,4).
        /// </summary>
        public void Scale(double x, double y, double z)
        {
            foreach (gPoint  pt in this) 
            {
                pt.x *= x;
                pt.y *= y;
                pt.z *= z;
            }
        }

        /// <summary>
        /// Shifts each stored point object in place, so other holders of the same instances move
        /// with it.
        /// </summary>
        public void Translate(double dx, double dy, double dz)
        {
            foreach (gPoint  pt in this) 
            {
                pt.x += dx;
                pt.y += dy;
                pt.z += dz;
            }
        }

        /// <summary>
        /// Builds a convex hull with Delaunay.MakeConvexHull and returns it as a new, closed list
        /// of copied points. This collection is left unchanged.
        /// </summary>
        public gPoints GetOutlineBoundary()
        {
            List<gPoint> listpts = new List<gPoint>();
            foreach (gPoint pt in this)
            {
                listpts.Add(pt);
            }
            
            List<gPoint> tempret = Delaunay.MakeConvexHull(listpts);

            gPoints ret = new gPoints();
            foreach (gPoint item in tempret)
                ret.Add(new gPoint(item));

            ret.makeClosed();
            return ret;
        }

        public vdArray<gPoints> GetOutlineBoundaryaShape(double aValue) 
        {
            Int32Array maskIndices;
            return Delaunay.aShapeConvexHull(this, out maskIndices, aValue, 8, null);
	    }

		/// <summary>
		/// Remove all collinear points.
		/// </summary>
		/// <returns>Returns the number of removed in line points.</returns>
		public int RemoveInLinePoints()
		{
            return RemoveInLinePoints(Globals.DefaultLinearEquality);
		}

		/// <summary>
		/// Remove all collinear points according to equality.
		/// </summary>
		/// <returns>Returns the number of removed in line points.</returns>
		public int RemoveInLinePoints(double equality)
		{
			// The linear tolerance is global, so it is swapped in for the collinearity tests and
			// put back on every return path below.
			double oldValue = Globals.DefaultLinearEquality;
			Globals.DefaultLinearEquality = equality;

			int ncnt=0;
			if(Count<3)
			{
				Globals.DefaultLinearEquality = oldValue;
				return 0;
			}

            // Tests whether the middle point of each triple lies on the line through its
            // neighbours. After a removal, i steps back so the new triple at the same position is
            // tested again. For (0,0),(1,0),(2,0),(3,0), both middle points are removed and 2 is
            // returned.
            for (int i = 0; i < Count - 2; i++)
			{
                if (Globals.PointOnLine3d(this[i], this[i + 2], this[i + 1]))
				{
					RemoveAt(i+1);
					i--;
					ncnt++;
				}
			}

            // For a closed outline the shared start/end vertex may also be in line. It is tested
            // between the second-to-last and the second point, both copies are removed and the
            // ring is closed again on the new first point. This removal is not added to ncnt.
            if (IsClosed())
            {
                if (Globals.PointOnLine3d(this[Count-2], this[1], this[0]))
                {
                    RemoveAt(0);
                    RemoveAt(Count-1);
                    this.makeClosed();
                }
            }


            Globals.DefaultLinearEquality = oldValue;
			return ncnt;
		}

        /// <summary>
        /// Returns the maximum plane in 3d.
        /// </summary>
        public Matrix GetPlane()
        {
            // Returns the freshly constructed Matrix unchanged when all points share one z.
            // Otherwise it applies a WCS-to-ECS transform built from the normal of the first three
            // points that remain after consecutive duplicates are removed.
            Matrix mat = new Matrix();
            if (Is2D(Globals.DefaultPointEquality))
                return mat;
            gPoints cpy = new gPoints();
            
            // AddRange clones the points, so RemoveEqualPoints works on the copy and this list is
            // untouched.
            cpy.AddRange(this);
            cpy.RemoveEqualPoints();

            if (cpy.Count > 2)
            {
                Vector normal = Vector.NormalVector(cpy[0], cpy[1], cpy[2]);
                mat.ApplyWCS2ECS(normal);
            }

            return mat;
        }

        /// <summary>
        /// Looks for the first segment that contains both p1 and p2, including the wrap-around
        /// segment from the last point to the first, and returns its start index or -1.
        /// </summary>
        public int FindEdge(gPoint p1, gPoint p2)
        {
            for (int i = 0; i < Count; i++)
            {
                int j = i + 1;

                if (i == Count - 1)
                    j = 0;

                if (Globals.PointOnLine(this[i], this[j], p1) && Globals.PointOnLine(this[i], this[j], p2))
                    return i;

            }
            return -1;
        }

        public int FindItem(gPoint item, double Equality)
		{
			if(item==null) return -1;
			return FindItem(item.x,item.y,item.z,Equality);
		}

        /// <summary>
        /// Linear scan that returns the index of the first point within Equality of (x,y,z), or -1.
        /// </summary>
        public int FindItem(double x,double y,double z, double Equality)
		{
			int nItem=0;
			foreach (gPoint curPoint in this)
			{
				if(curPoint.AreEqual(x,y,z, Equality))
					return nItem;
				nItem++;
			}
			return -1;
		}

		public override string ToString()
		{
			return Count.ToString() + " Items";
		}

        /// <summary>
        /// Adds value to the end of the gPoints, if value not exist.
        /// </summary>
        public void AddUnique(gPoint value, double equality)
        {
            // Runs a full FindItem scan on every call, so adding n points one at a time this way
            // costs quadratic time.
            if (FindItem(value, equality) == -1)
                this.Add(value);
        }

		/// <summary>
		/// Adds value to the end of the gPoints.
		/// </summary>
        public void Add(gPoint value)
		{
			marr.AddItem(value);
		}

        public void Add(object item)
        {
            // A non-gPoint argument becomes null through the as-cast and is passed to Add as null.
            Add(item as gPoint);
        }

        /// <summary>
        /// Adds value to the end of the gPoints.
        /// </summary>
        public void Add(double x, double y, double z)
        {
            Add(new gPoint(x, y, z));
        }

        public void ChangeOrder(gPoint Object , bool ToBack)
        {
		    marr.ChangeOrder(Object , ToBack);
        }

        /// <summary>
        /// Remove all items from the gPoints.
        /// </summary>
        public void RemoveAll()
        {
            marr.RemoveAll();
        }

        public void EnsureCapacity(int min)
        {
			marr.EnsureCapacity(min);
        }

        public System.Collections.Generic.IEnumerator<gPoint> GetEnumerator()
        {
			return marr.GetEnumerator();
        }

        public void InsertAt(int index, gPoint Object)
        {
			marr.InsertAt(index, Object);
        }

        public void RemoveAt(int index)
        {
			marr.RemoveAt(index);
        }

        public bool RemoveItem(gPoint Object)
        {
			return marr.RemoveItem(Object);
        }

        /// <summary>
        /// Reverses the points order.
        /// </summary>
        public void Reverse()
        {
			// After the points are reversed, the segment index list is reversed too, except that
			// its last entry stays last. For example [0,3,7,10] becomes [7,3,0,10]; the stored
			// indexes themselves are not renumbered.
			marr.Reverse();
            if (mSegmentPoints != null && mSegmentPoints.Count > 0)
            {
                int lastindex = mSegmentPoints[mSegmentPoints.Count - 1];
                mSegmentPoints.RemoveLast();
                mSegmentPoints.Reverse();
                mSegmentPoints.Add(lastindex);
            }
        }


        public void RemoveLast()
        {
			// Drops the last segment index along with the last point when a segment list exists.
			marr.RemoveLast();
            if(mSegmentPoints!=null)
                mSegmentPoints.RemoveLast();
        }

        /// <summary>
        /// Adds the box as a closed five-point outline that starts and ends at Left/Top.
        /// </summary>
        public void AddRange(Box box2d)
        {
            Add(new gPoint(box2d.Left, box2d.Top));
            Add(new gPoint(box2d.Right, box2d.Top));
            Add(new gPoint(box2d.Right, box2d.Bottom));
            Add(new gPoint(box2d.Left, box2d.Bottom));
            Add(new gPoint(box2d.Left, box2d.Top));
        }

        public void AddRangeUnique(gPoints pts, double equality)
        {
            if (pts == null)
                return;

            foreach (gPoint pt in pts)
            {
                this.AddUnique(pt, equality);
            }
        }

        /// <summary>
        /// Core of AddRange and Clone. When c carries segment indexes, this collection's list is
        /// replaced by a copy of c's, and any earlier list is discarded.
        /// </summary>
        void AddRange(gPoints c, bool cloneItems)
        {
            if (c == null)
                return;

            if (c.mSegmentPoints != null)
            {
                this.mSegmentPoints = new Int32Array();
                this.mSegmentPoints.AddRange(c.SegmentPoints);
            }

            // cloneItems chooses between copies and the same gPoint instances; later in-place
            // edits on one list reach the other only when instances are shared.
            if (cloneItems)
            {
                foreach (gPoint item in c)
                {
                    this.Add((gPoint)item.Clone());
                }
            }
            else
            {
                foreach (gPoint item in c)
                {
                    this.Add(item);
                }

            }
        }

        public void AddRange(gPoints c)
        {
            // The public overload always clones, so points added through it never share objects
            // with c.
            AddRange(c,true);
        }

        /// <summary>
        /// Returns a deep copy of the object.
        /// </summary>
        public object Clone()
        {
            return Clone(true, false);
        }

        /// <summary>
        /// Returns a copy of the object.
        /// </summary>
        /// <param name="cloneItems">Clone the point items also.</param>
        /// <param name="reverse">Reverse the points before return.</param>
        public gPoints Clone(bool cloneItems, bool reverse)
        {
            // Builds a new list, copies the points and segment indexes, and then optionally
            // reverses them, segment list included.
            gPoints ret = new gPoints();
            ret.AddRange(this, cloneItems);
            if (reverse)
                ret.Reverse();
            return ret;
        }

        public void makeClosed()
        {
            if (IsClosed())
                return;

            if (Count > 0)
            {
                // Closes the outline with a copy of the first point, so the two ends are separate
                // objects. The first segment index is repeated to match.
                this.Add(new gPoint(this[0]));

                if (SegmentPoints != null && SegmentPoints.Count > 0)
                {
                    SegmentPoints.Add(SegmentPoints[0]);
                }
            }
        }

        /// <summary>
        /// Returns true if all points have the same z.
        /// </summary>
        public bool Is2D(double equality)
        {
            return Is2D(equality, new Vector(0, 0, 1));
        }

        /// <summary>
        /// Transforms each point into the plane defined by planeNormal (skipped for 0,0,1) and
        /// checks that every z matches the first one within equality. Empty or single-point lists
        /// count as 2D.
        /// </summary>
        public bool Is2D(double equality, Vector planeNormal)
        {
            Matrix mat = null;
            if (!planeNormal.Is001())
            {
                mat = new Matrix();
                mat.ApplyWCS2ECS(planeNormal);
            }

            double zvalue = 0;

            int nitem = 0;
            foreach (gPoint pt in this)
            {
                gPoint cpt = pt;
                if (mat != null)
                {
                    cpt = mat.Transform(pt);
                }
                if (nitem == 0)
                    zvalue = cpt.z;
                else
                    if (!Globals.AreEqual(cpt.z, zvalue, equality))
                        return false;

                nitem++;
            }

            return true;
        }

        /// <summary>
        /// At least three points are needed, and the first must equal the last within Equality. A
        /// two-point list that starts and ends at the same spot is therefore not closed.
        /// </summary>
        public bool IsClosed(double Equality)
        {
            if (this.Count < 3)
                return false;

            return Count > 0 && this[0].AreEqual(Last(), Equality);
        }

        public bool IsClosed()
        {
            return IsClosed(Globals.DefaultPointEquality);
        }

		/// <summary>
		/// Returns sa copy of this gPoints object transformed by matrix object.
		/// </summary>
		/// <param name="m">The matrix which will transform the gPoints.</param>
		public gPoints GetTransformCopy(Matrix m)
		{
			gPoints ret=new gPoints();
			foreach(gPoint pt in this)
				ret.Add(m.Transform(pt));
			return ret;
		}


		/// <summary>
		/// Gets or sets the flags that control how some methods are applied.
		/// </summary>
		public MethodApplyFlags MethodApplyFlag
		{
			get{return mMethodApplyFlag;}
            set{ mMethodApplyFlag = value;}
		}

		/// <summary>
		/// Removes consecutive points that are equal (uses a tolerance comparison).
		/// </summary>
        public void RemoveEqualPoints2d(double equality)
		{
            // Compares each point with the last point kept, not with its immediate predecessor. A
            // slow run of points each a little apart collapses until the 2D drift from the kept
            // point exceeds the tolerance. The kept points are re-added as the same instances.
            if ((MethodApplyFlag & MethodApplyFlags.DisableRemoveEqualPoints) != 0) return;

			if(Count==0) return;
			gPoints tpList=new gPoints();
			int nItem=0;
			tpList.Add(this[0]);
			for(int i=1;i<Count;i++)
			{                
                if (!Globals.AreEqual(tpList[nItem].Distance2D(this[i]), 0.0, equality))//previous point is not equal to current so add it
				{
					tpList.Add(this[i]);
					nItem++;
				}
			}

			RemoveAll();
			foreach(gPoint pt in tpList)
				Add(pt);
		}


        /// <summary>
        /// Same run-collapsing as RemoveEqualPoints2d but with full point equality, including z.
        /// </summary>
        public void RemoveEqualPoints(double equality)
        {
            if ((MethodApplyFlag & MethodApplyFlags.DisableRemoveEqualPoints) != 0) return;

            if (Count == 0) return;
            gPoints tpList = new gPoints();
            int nItem = 0;
            tpList.Add(this[0]);
            for (int i = 1; i < Count; i++)
            {
                if (!tpList[nItem].AreEqual(this[i], equality))
                {
                    tpList.Add(this[i]);
                    nItem++;
                }
            }

            RemoveAll();
            // AddRange clones, so after this call the stored points are new objects even where
            // nothing was removed, and any segment list is replaced.
            AddRange(tpList);
        }

        public void RemoveEqualPoints()
        {
            RemoveEqualPoints(Globals.DefaultPointEquality);
        }

        /// <summary>
		/// Return the last point in the gPoints
		/// </summary>
		public gPoint Last()
		{
			// Returns null for an empty list instead of throwing.
			if(Count>0)
				return this[Count-1];
			return null;
		}

		#region geometry methods
		/// <summary>
		/// Return true pt is inside this gPoints regard z is equal.
		/// </summary>
		public bool IsPointInside(gPoint pt)
            {
            // Even-odd ray casting in the XY plane, with the ray going toward +x from pt; z is
            // ignored. j trails i, so the first edge tested is the closing edge from the last
            // point to the first.
            int i, j;
			bool c = false;
            i=0; j = Count-1;
            while (i<Count)
            {
                // The half-open y test counts a vertex lying exactly at pt.y for only one of its
                // two edges, so passing through a vertex is not counted twice. A horizontal edge
                // never passes.
                if (
                    ( ((this[i].y <= pt.y) && (pt.y < this[j].y))
                    ||
                     ((this[j].y<=pt.y) && (pt.y<this[i].y))
                    )
                    )
                {
                    // x coordinate where the edge crosses the horizontal line through pt.
                    double x = 
                        (this[j].x - this[i].x) * 
                        (pt.y - this[i].y)/
                        (this[j].y - this[i].y)
                        + this[i].x;
                    // Only crossings strictly to the right of pt, beyond the length tolerance,
                    // toggle the state, so a point on an edge tends to count as outside.
                    if (pt.x < x && !Globals.AreEqualLength(pt.x,x))
                        {
                        c=!c;
                        }
                    }
                j= i++;
                }
          return c;
        }

		public Box GetBox()
		{
			Box b=new Box();
			foreach(gPoint pt in this)
				b.AddPoint(pt);
			return b;
		}

        /// <summary>
        /// Returns true if the points are in clockwise order.
        /// </summary>
        public bool IsClockWise()
        {
            // Area is positive for clockwise order in this class's sign convention; a
            // counter-clockwise unit square gives -1 and therefore false.
            double area;
            area = Area();
            return area > 0;
        }

		/// <summary>
		/// Compute the Centroid of this gPoints 
		/// </summary>
		/// <returns>Returns the Centroid point.</returns>
		public gPoint Centroid()
		{
			// Returns null for an empty list and for a zero area, where the formula below would
			// divide by zero.
			if(marr.Count == 0) return null;
			
			double a=Area(); 

			if(Globals.AreEqual(a,0.0,Globals.DefaultAreaEquality)) 
				return null;

			// Moves the points so the first one sits at the origin, keeping the products below
			// small. The inverse applied to this at the end undoes the move.
			Matrix m0=new Matrix();
			m0.TranslateMatrix(new gPoint(-this[0].x,-this[0].y,-this[0].z));
			Matrix m1=m0.GetInvertion();

			m0.Transform(this);//to calculate more percise

			//use points as vectors
			double Cx=0.0, Cy=0.0, dA;
			int i=0;
				

			// Shoelace-style centroid sums over consecutive pairs, followed by the closing pair
			// from the last point to the first.
			for (i=0; i < marr.Count-1; i++) 
			{
				dA=marr[i].x*marr[i+1].y - marr[i+1].x*marr[i].y;
				Cx += (marr[i].x + marr[i+1].x) * dA;
				Cy += (marr[i].y + marr[i+1].y) * dA;
			}

			dA=marr[marr.Count-1].x*marr[0].y - marr[0].x*marr[marr.Count-1].y;
			Cx += (marr[marr.Count-1].x + marr[0].x) * dA;
			Cy += (marr[marr.Count-1].y + marr[0].y) * dA;
			
			// Dividing by -6a, rather than 6a, matches Area's negated sign convention. A unit
			// square has a = -1 and divisor 6, and its centroid comes out at (0.5,0.5) once
			// translated back.
			Cx/=(-6.0 * a);
			Cy/=(-6.0 * a);

			gPoint ret=new gPoint(Cx, Cy);
			ret=m1.Transform(ret);
			
            // Moves the points back with the inverse matrix. The returned centroid has z 0 in the
            // translated frame before m1 is applied.
            m1.Transform(this);
			return ret;
		}


		#endregion geometry methods

		/// <summary>
		/// Uses gpc library for calculating difference of this polygon and all its intersection poyges.
		/// </summary>
		/// <returns>Wil return result in more than one polygon because of limitation of gpc libraly.
        /// First polygon in array is outer boundary of this polygon.</returns>
		public vdArray<gPoints> ToClipPolygons()
		{
			// Runs the clipping library with a single XOr over this outline; the contours it
			// returns split overlapping parts. The result is null when no clipping object could be
			// built.
			vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation> Operations=new vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>();
			Operations.AddItem(MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr);
			vdArray<gPoints> Polys= new vdArray<gPoints>(new gPoints[] { this});
			object clippingObj=PolygonClipper.getCountoursPolygonObject(Polys, Operations);
			vdArray<gPoints> ret=null;
			
			if(clippingObj!=null) 
				ret=PolygonClipper.getCountours(clippingObj,Polys);
			return ret;

		}

        /// <summary>
        /// Tests each segment against each later one and collects crossings that lie on both
        /// segments and are not at any of the four endpoints. Shared vertices of adjacent segments
        /// therefore never count. With breakOnFirstPoint, it returns as soon as the first crossing
        /// is found.
        /// </summary>
        internal int SelfIntersect(out gPoints pts, bool breakOnFirstPoint)
        {
            pts = new gPoints();
            gPoint p1, p2;
            gPoint p3, p4;

            gPoint intpt = new gPoint();
            gPoint intpt2 = new gPoint();

            int ret = 0;

            int nint = 0;

            for (int i = 0; i < Count - 1; i++)
            {
                p1 = this[i];
                p2 = this[i + 1];

                for (int j = i + 1; j < Count - 1; j++)
                {
                    p3 = this[j];
                    p4 = this[j + 1];

                    ret = Globals.IntersectionLL2D(p1, p2, p3, p4, intpt);
                    if (ret > 0)
                    {
                        if (!intpt.AreEqual(p1) && !intpt.AreEqual(p2) && 
                            !intpt.AreEqual(p3) && !intpt.AreEqual(p4) && 
                            Globals.PointOnLine(p1, p2, intpt) && Globals.PointOnLine(p3, p4, intpt))
                        {
                            nint++;
                            pts.Add(new gPoint(intpt));
                        }

                        if (breakOnFirstPoint && nint == 1)
                        {
                            return nint;
                        }
                    }
                    if (ret == 2)
                    {
                        if (!intpt2.AreEqual(p1) && !intpt2.AreEqual(p2) &&
                            !intpt2.AreEqual(p3) && !intpt2.AreEqual(p4) && 
                            Globals.PointOnLine(p1, p2, intpt2) && Globals.PointOnLine(p3, p4, intpt2))
                        {
                            nint++;
                            pts.Add(new gPoint(intpt2));
                        }

                        if (breakOnFirstPoint && nint == 1)
                        {
                            return nint;
                        }
                    }
                }
            }

            return nint;
        }

        /// <summary>
        /// With CheckSelfIntersect, a self-crossing outline is split into XOr contours, and the
        /// areas of those contours are added together. Without it, or when clipping fails, the
        /// plain signed area is returned.
        /// </summary>
        public double Area(bool isTrigleStrip, bool CheckSelfIntersect)
        {
            gPoints pts;
            if (!CheckSelfIntersect)
                return Area(isTrigleStrip);


            if (SelfIntersect(out pts, true) > 0)
            {
                //To be polygon must not self intersect

                MiviTro.Geometry.GpcWrapper.ClippingPolygon gpc = new MiviTro.Geometry.GpcWrapper.ClippingPolygon(this);
                gpc.ToTristrip();

                vdArray<gPoints> polyArray = new vdArray<gPoints>();
                polyArray.AddItem(this);

                vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation> Operations = new vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>();
                Operations.AddItem(MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr);
                object clippingObj = PolygonClipper.getCountoursPolygonObject(polyArray, Operations);

                if (clippingObj != null)
                {
                    vdArray<gPoints> retgpc = PolygonClipper.getCountours(clippingObj, polyArray);
                    double total = 0;
                    // Each contour's area is taken with its own sign, so the total follows the
                    // contours' orientations.
                    foreach (gPoints item in retgpc)
                    {
                        total += item.Area(false);
                    }

                    return total;
                }
                else
                {
                    return Area(isTrigleStrip);
                }

            }
            
            return Area(isTrigleStrip);
        }

		public double Area()
		{
			return this.Area(false);
		}

		public double Area(bool isTrigleStrip)
		{
            if (marr.Count == 0)
                return 0;

            // Tri reads marr directly in the normal case; only the strip case builds a reordered
            // list.
            vdArray<gPoint> Tri = this.marr;

            // A triangle strip is turned into its outline: the first point, the odd indexes going
            // up, then the even indexes going down. For six strip points this gives 0,1,3,5,4,2;
            // for five it gives 0,1,3,4,2.
            if (isTrigleStrip)
            {
                Tri = new vdArray<gPoint>();
                int nPoints = 0;


                int nTrigles = this.marr.Count;
                Tri.AddItem(this.marr[0]);
                nPoints += 1;


                for (int i = 1; i < nTrigles; i += 2)
                {
                    Tri.AddItem(this.marr[i]);
                    nPoints += 1;
                }
                int endfrom = nTrigles - 1;
                if (((nTrigles - 1) % 2) != 0)
                    endfrom -= 1;
                for (int i = endfrom; i > 0; i -= 2)
                {
                    Tri.AddItem(this.marr[i]);
                    nPoints += 1;
                }
            }



			// Coordinates are measured from their average before multiplying, which keeps the
			// products small. The shoelace result does not depend on this shift.
			double avgx=0;
			double avgy=0;

			foreach(gPoint pt in Tri)
			{
				avgx+=pt.x;
				avgy+=pt.y;
			}

			avgx/=Tri.Count;
			avgy/=Tri.Count;

			// area1 sums x_i*y_(i+1) and area2 sums y_i*x_(i+1), both including the closing pair.
			double area1=0;
			for(int i=0;i<Tri.Count-1;i++)
			{
				area1+=(Tri[i].x-avgx)*(Tri[i+1].y-avgy);
			}
            area1 += (Tri[Tri.Count - 1].x - avgx) * (Tri[0].y - avgy);


			double area2=0;
			for(int i=0;i<Tri.Count-1;i++)
			{
				area2+= (Tri[i].y-avgy)* (Tri[i+1].x-avgx);
			}
            area2 += (Tri[Tri.Count - 1].y - avgy) * (Tri[0].x - avgx);

			// (area2-area1)/2 is the negated standard shoelace value. The counter-clockwise unit
			// square (0,0),(1,0),(1,1),(0,1) gives area1 = 1 and area2 = -1, so the result is -1.
			return (area2-area1)/2;
		}


        /// <summary>
        /// Assume that all points are in same plane.
        /// </summary>
        public double Area3D(Vector N)
        {
            // The first two points are appended for the duration of the loop so that this[j] and
            // this[k] can wrap past the end. The removal at n below takes them off again.
            int n = this.Count;
            this.Add(this[0]);
            this.Add(this[1]);
            double area = 0;

            double ax = (N.x > 0.0) ? N.x : -N.x;
            double ay = (N.y > 0.0) ? N.y : -N.y;
            double az = (N.z > 0.0) ? N.z : -N.z;



            // Projects onto the plane that drops the coordinate where N has its largest absolute
            // component; on ties the later axis wins. Negative and positive normals pick the same
            // axis because absolute values are used.
            int coord = 3;                   // ignore dropped coordinate

            if (ax > ay)
            {
                if (ax > az) coord = 1;
            }
            else if (ay > az) coord = 2;


            // For the unit square in XY with N = (0,0,1), coord is 3. The terms are 1*(1-0),
            // 1*(1-0), 0 and 0, giving 2, and 2 * 1/(2*1) gives area 1.
            int j = 1;
            int k = 2;
            for (int i = 0; i < n; i++, j++, k++)
            {
                switch (coord)
                {
                    case 1:
                        area += this[j].y * (this[k].z - this[(i)].z);
                        continue;
                    case 2:
                        area += this[j].x * (this[k].z - this[(i)].z);
                        continue;
                    case 3:
                        area += this[j].x * (this[k].y - this[(i)].y);
                        continue;
                }
            }

            // Both removals use index n because the first removal shifts the second appended point
            // down into n.
            this.RemoveAt(n);
            this.RemoveAt(n);

            double size = Math.Sqrt(ax * ax + ay * ay + az * az);
            if (size == 0)
                return 0;


            // Scales the projected area back to the true plane using |N| divided by the dropped
            // component.
            switch (coord)
            {      // wrap up the projected summation times the projected normalre
                case 1:
                    if (ax == 0)
                        return 0;
                    area *= size / (2.0 * ax);
                    break;
                case 2:
                    if (ay == 0)
                        return 0;
                    area *= size / (2.0 * ay);
                    break;
                case 3:
                    if (az == 0)
                        return 0;
                    area *= size / (2.0 * az);
                    break;
            }

            return area;
        }


        /// <summary>
        /// Return the length of this gPoints object.
        /// </summary>
        public double Length()
        {
            // Sums 3D segment lengths between consecutive points only; no closing segment is
            // added, so a closed outline must repeat its first point to include it.
            double dSum = 0;
            for (int iIndex = 0; iIndex < Count - 1; iIndex++)
            {
                dSum += gPoint.Distance3D(this[iIndex], this[iIndex + 1]);
            }
            return dSum;
        }

		#region gPoints Sorting Methods
		/// <summary>
		/// return all horizontal segment that goes through dy
		/// </summary>
		public gPoints GetAllHorizodalLinePoints(double dy)
		{
			// Collects the points where the outline meets the horizontal line y = dy. These are
			// returned deduplicated and sorted by x, the order needed to pair them into inside
			// spans.
			gPoints SortedPoints=new gPoints();

			double dx=0,dz=0;double ds=0;
			gPoint pt1,pt2;
			gPoint TemPt=null;

			pt1=this[0];
			for(int nSide=1;nSide<this.Count;nSide++)
			{
				pt2=this[nSide];

				// Only each segment's start point is tested for lying on the line; it is then
				// copied as is, without computing the segment's own crossing.
				if(Globals.AreEqual(dy, pt1.y, Globals.DefaultPointEquality))
				{
					TemPt=new gPoint(pt1);
					SortedPoints.Add(TemPt);
					pt1 = pt2;
				}
				else
				{
					ds=pt2.y-pt1.y;
					// Horizontal segments and segments entirely above or below dy are skipped.
					if(ds==0 || (dy>pt1.y && dy>pt2.y) || (dy <pt1.y && dy<pt2.y) )
						pt1 = pt2;
					else
					{
						// Linear interpolation along the segment: for (0,0)-(4,2) and dy = 1, dz =
						// 1 and dx = 2, giving (2,1). z is copied from the start point.
						dz = dy - pt1.y;
						dx = dz*(pt2.x-pt1.x)/ds;

						TemPt=new gPoint(pt1.x+dx, pt1.y+dz, pt1.z);
						SortedPoints.Add(TemPt);
						pt1 = pt2;
					}
				}
			}

			SortedPoints.RemoveEqualPoints();
			SortedPoints.shortAscendingX();

			return SortedPoints;
		}


        /// <summary>
        /// return all horizontal segment that go through dy
        /// </summary>
        public void GetHorizodalLinePoints(gPoints points, double dy)
        {
            // Appends crossings with y = dy to the caller's list without sorting or deduplicating.
            // The skip test runs before the on-line test, so a horizontal segment lying on dy adds
            // nothing.
            double dx = 0, dz = 0; double ds = 0;
            gPoint pt1, pt2;
            gPoint TemPt = null;

            pt1 = this[0];
            for (int nSide = 1; nSide < this.Count; nSide++)
            {
                pt2 = this[nSide];
                ds = pt2.y - pt1.y;
                if (ds == 0 || (dy > pt1.y && dy > pt2.y) || (dy < pt1.y && dy < pt2.y))
                    pt1 = pt2;
                else if (Globals.AreEqual(dy, pt1.y, Globals.DefaultPointEquality))
                {
                    TemPt = new gPoint(pt1);
                    points.Add(TemPt);
                    pt1 = pt2;
                }
                else
                {
                    dz = dy - pt1.y;
                    dx = dz * (pt2.x - pt1.x) / ds;
                    // z is interpolated along the segment the same way as x, before
                    // Globals.getLineZatXY is applied to the new point.
                    double dzz = dz * (pt2.z - pt1.z) / ds;

                    TemPt = new gPoint(pt1.x + dx, pt1.y + dz, pt1.z + dzz);

                    Globals.getLineZatXY(pt1, pt2, TemPt);
                    points.Add(TemPt);
                    pt1 = pt2;
                }
            }
        }



        /// <summary>
		/// Sorts the elements in the gPoints using the default comparer of x value.
		/// </summary>
        public void shortAscendingX(double Equality)
        {
            // These sorts reorder marr in place. The overloads without Equality build the comparer
            // with a tolerance of 0.
            marr.Sort( new CoordTypeComparer(CoordTypeComparer.CoordType.x, Equality));
        }

        /// <summary>
        /// Sorts the elements in the gPoints using the default comparer of y value.
        /// </summary>
        public void shortAscendingY(double Equality)
        {
            marr.Sort(new CoordTypeComparer(CoordTypeComparer.CoordType.y, Equality));
        }

        /// <summary>
        /// Sorts the elements in the gPoints using the default comparer of Z value.
        /// </summary>
        public void shortAscendingZ(double Equality)
        {
            marr.Sort(new CoordTypeComparer(CoordTypeComparer.CoordType.z, Equality));
        }

        public void shortAscendingY()
		{
            marr.Sort(new CoordTypeComparer(CoordTypeComparer.CoordType.y));
		}

        public void shortAscendingX()
        {
            marr.Sort(new CoordTypeComparer(CoordTypeComparer.CoordType.x));
        }

        public void shortAscendingZ()
        {
            marr.Sort(new CoordTypeComparer(CoordTypeComparer.CoordType.z));
        }

        /// <summary>
        /// Sorts the elements in the gPoints by their angle around Center.
        /// </summary>
        public void shortByCircleCenter(gPoint Center,double StartAngle)
        {
            // Orders points by direction seen from Center, with StartAngle as the reference
            // direction.
            marr.Sort(new OriginAngleComparer(Center, StartAngle));
        }


        /// <summary>
        /// Sorts the elements in the gPoints by their angle around Center.
        /// </summary>
        public void shortByCircleCenter(gPoint Center)
        {
            shortByCircleCenter(Center, 0);
        }

        /// <summary>
        /// Sorts the elements in the gPoints by their distance from Origin.
        /// </summary>
        public void shortByPointOrigin(gPoint Origin)
        {
            marr.Sort(new OriginComparer(Origin));
        }

        /// <summary>
        /// Sorts a copy of the points by distance from pt and returns the first element, the same
        /// instance stored here. The collection's own order is not changed, and each call costs a
        /// full sort.
        /// </summary>
        public gPoint FindClosest(gPoint pt, bool use2dComparing)
        {
            if (Count == 0)
                return null;
            
            IComparer<gPoint> comp;

            if (use2dComparing)
                comp = new OriginComparer2d(pt);
            else
                comp = new OriginComparer(pt);

            // Copies only the first Count entries of the backing array.
            gPoint[] items = (gPoint[])Array.CreateInstance(typeof(gPoint), Count);
            Array.Copy(marr.ArrayItems, 0, items, 0, Count);

            Array.Sort(items, 0, Count, comp);

            return items[0];
        }

        /// <summary>
        /// Sorts the elements in the gPoints by their 2d distance from Origin and then by z.
        /// </summary>
        public void shortByPointOrigin2dCompareZ(gPoint Origin)
        {
            marr.Sort(new OriginComparer2dAndZ(Origin));
        }

        /// <summary>
        /// Sorts the elements in the gPoints by their 2d distance from Origin.
        /// </summary>
        public void shortByPointOrigin2d(gPoint Origin)
        {
            marr.Sort(new OriginComparer2d(Origin));
        }

        /// <summary>
        /// Sorts the elements in the gPoints using the given comparer.
        /// </summary>
        public void Sort(IComparer<gPoint> comparer )
        {
            marr.Sort(comparer);
        }
		#endregion gPoints Sorting Methods

        #region gPoints Measuring Methods


        /// <summary>
        /// Measures the length of the polyline and divides the entire length in segments 
        /// of a given length. 
        /// </summary>
        /// <return>
        /// Returns the measured points.
        /// </Return>
        public gPoints Measure(double length)
        {
            // Returns null for fewer than two points, a zero step, a zero total length, or a step
            // longer than the whole polyline.
            if (this.Count < 2) return null;

            double dMeasurementLength = Math.Abs(length);

            if (Globals.AreEqual(dMeasurementLength, 0.0, Globals.DefaultLinearEquality)) return null;

            // Get the total length of the polyline

            double dLength = Math.Abs(this.Length());
            if (Globals.AreEqual(dLength, 0.0, Globals.DefaultLinearEquality)) return null;

            if (dMeasurementLength > dLength) return null;

            // Determine how many segments and the length in r_dLastMeasurement


            double dMeasurementCount = dLength / dMeasurementLength;
            // Adding the tolerance before Floor stops rounding error from losing a step. A length
            // of 9 measured by 3 should give 3 steps even when the division returns 2.9999999.
            dMeasurementCount = Math.Floor(dMeasurementCount + Globals.DefaultLinearEquality);

            // Length left over after the whole steps, split equally between the two ends. A
            // straight length 10 with step 3 leaves 1, so 0.5 goes at each end.
            double r_dLastMeasurement = (dLength - (dMeasurementCount * dMeasurementLength)) / 2.0;

            bool bPointOnEnd = Globals.AreEqual(r_dLastMeasurement, 0.0, Globals.DefaultLinearEquality);

            if (bPointOnEnd) r_dLastMeasurement = 0.0;

            gPoints ret = new gPoints();

            double dMeasuredLength = 0.0;

            double dMeasuredtoVertex = 0.0;

            int index = 1;

            // Finds the segment containing the first division point. The subtraction below turns
            // dMeasuredLength back into the length up to that segment's start vertex.
            for (; index < this.Count; index++)
            {
                dMeasuredLength += this[index].Distance3D(this[index - 1]);

                if (dMeasuredLength > r_dLastMeasurement)
                {
                    break;
                }
            }

            dMeasuredLength -= this[index].Distance3D(this[index - 1]);

            gPoint lastVertex = this[index - 1];

            ret.Add(this[0]);

            double dLeftMeasurement = dMeasurementLength;

            // When there is leftover length, the first target is the half leftover from the start
            // rather than a full step.
            if (!bPointOnEnd)
            {
                dMeasurementLength = r_dLastMeasurement;
            }
            do
            {
                dMeasuredtoVertex = this[index].Distance3D(lastVertex);

                // Places as many points on the current segment as fit. lastVertex moves to each
                // new point, and the next target becomes a full step measured from it. The
                // length-10, step-3 example yields the start, 0.5, 3.5, 6.5, 9.5 and then the end.
                while (dMeasuredLength + dMeasuredtoVertex >= dMeasurementLength)
                {
                    lastVertex += (this[index] - lastVertex) * ((dMeasurementLength - dMeasuredLength) / dMeasuredtoVertex);

                    ret.Add(lastVertex);

                    dMeasuredtoVertex -= dMeasurementLength - dMeasuredLength;

                    dMeasurementLength = dLeftMeasurement;

                    dMeasuredLength = 0.0;
                }

                // Carries the unused remainder of this segment into the next one, measured from
                // the vertex.
                dMeasuredLength += dMeasuredtoVertex;
                lastVertex = this[index];
                index++;
            }
            while (index < this.Count);



            // With leftover at both ends the last point is not reached by a step, so a copy of it
            // is appended. When the steps fit exactly (length 9, step 3), the loop places the end
            // point itself.
            if (!bPointOnEnd)
            {
                ret.Add(this.Last().Clone() as gPoint);
            }

            return ret;
        }

        /// <summary>
        /// Measures the length of the polyline and divides the points in segments of given number. 
        /// </summary>
        /// <return>
        /// Returns the measured points.
        /// </Return>
        public gPoints Divide(int NumSegments)
        {
            // Uses Measure with an equal step. A straight line of length 10 split into 4 gives
            // step 2.5, no leftover, and points at 0, 2.5, 5, 7.5 and 10.
            if (NumSegments == 0) return null;
            return Measure(Math.Abs(this.Length()) / Math.Abs(NumSegments));
        }


        /// <summary>
        /// Returns the point that occurs after traveling dist in 3d.
        /// </summary>
        public gPoint getPointAtDist3d(double dist)
        {
            // A distance of 0 returns a copy of the first point even for a one-point list; other
            // distances need at least one segment.
            if (Count == 0)
                return null;

            if (dist == 0)
                return new gPoint(this[0]);

            if (Count == 1)
                return null;


            double sum = 0;
            double temp = 0;

            int indx = 0;

            // Stops at the first segment whose end lies strictly beyond dist; sum holds the length
            // before that segment.
            for (indx = 1; indx < this.Count; indx++)
            {
                temp = this[indx].Distance3D(this[indx - 1]);

                if (sum + temp > dist)
                    break;
                sum += temp;
            }

            // A dist equal to or beyond the total length runs the loop to the end and returns
            // null.
            if (indx == 0 || indx == this.Count)
                return null;


            // For (0,0,0),(10,0,0),(10,5,0) and dist 12, the second segment is chosen with sum 10
            // and temp 5, and the result is (10,0,0) + (0,5,0)*2/5 = (10,2,0).
            if (temp == 0)
                return null;

            // Return the computed interpolated point

            return new gPoint( this[indx - 1] + (this[indx] - this[indx - 1]) * (dist - sum) / temp);
        }


        /// <summary>
        /// Returns the point that occurs after traveling dist in 2d.
        /// </summary>
        public gPoint getPointAtDist2d(double dist)
        {
            double sum = 0;
            double temp = 0;

            int indx = 0;

            // Same walk as getPointAtDist3d but in 2D. The result comes from gPoint.Polar along
            // the segment direction instead of interpolation, so its z is produced by Polar rather
            // than interpolated.
            for (indx = 1; indx < this.Count; indx++)
            {
                temp = this[indx].Distance2D(this[indx - 1]);
                if (sum + temp > dist) break;
                sum += temp;
            }

            if (indx == 0 || indx == this.Count) return null;
            // Return the computed interpolated point
            return gPoint.Polar(this[indx - 1], Globals.GetAngle(this[indx - 1],this[indx]), dist - sum);
	
        }

        /// <summary>
        /// Returns the distance that occurs pt in 2d.
        /// </summary>
        public double getDistAtPoint2d(gPoint pt)
        {
            double Totallen=0.0;
            int indx = 0;

            // Adds whole segment lengths until the first segment containing pt is reached, then
            // adds only the part up to pt. When pt equals that segment's start, nothing more is
            // added.
            for (indx = 1; indx < this.Count; indx++)
            {
                if (Globals.PointOnLine(this[indx - 1] , this[indx] , pt))
                {
                    if (this[indx-1].AreEqual(pt, Globals.DefaultPointEquality))
                        break;
                    Totallen = Totallen + this[indx - 1].Distance2D(pt);
                    break;
                }
                Totallen = Totallen + this[indx - 1].Distance2D(this[indx ]);
            }

            // -1 means pt was not found on any segment.
            if (indx == 0 || indx == this.Count) return -1;
            return Totallen;

        }
        #endregion gPoints Measuring Methods

        /// <summary>
        /// Adds pts to pts.
        /// </summary>
        public static gPoints  operator +(gPoints pts, gPoint pt) 
        {
            // The result shares the gPoint instances of both operands and carries no segment
            // indexes, unlike AddRange, which clones.
            gPoints newpts = new gPoints();
            foreach (gPoint item in pts)
            {
                newpts.Add(item);
            }

            newpts.Add(pt);

            return newpts;
        }


        /// <summary>
        /// Adds pts2 to pts1.
        /// </summary>
        public static gPoints operator +(gPoints pts1, gPoints pts2)
        {
            gPoints newpts = new gPoints();

            foreach (gPoint item in pts1)
            {
                newpts.Add(item);
            }

            foreach (gPoint item in pts2)
            {
                newpts.Add(item);
            }

            return newpts;
        }

	
        /// <summary>
        /// Finds the intersection between polyline and line.
        /// </summary>
        /// <param name="region">The other polyline.</param>
        /// <param name="intPts">Outputs the intersection points.</param>
        public bool IntersectWith(gPoints region, ref gPoints intPts)
        {
            return IntersectWith(region, ref intPts, 0);
        }


        /// <summary>
        /// Finds the intersection between polyline and line.
        /// </summary>
        /// <param name="region">The other polyline.</param>
        /// <param name="intPts">Outputs the intersection points.</param>
        /// <param name="extend">If it is 0 it does not extend. If is 1 it extends polygon region and if 2 it extends this line.</param>
        public bool IntersectWith(gPoints region, ref gPoints intPts, int extend)
        {
            bool ret = false;
            if (intPts == null)
                intPts = new gPoints();
            // Roles swap in the call below: this polyline's segment becomes the input segment of
            // region. Flags 1 and 2 are exchanged so that each still extends the same polyline as
            // the caller asked.
            if (extend == 2)
                extend = 1;
            else if (extend == 1)
                extend = 2;

            for (int i = 0; i < Count - 1; i++)
            {
                // The call is placed before || ret so it still runs for every segment after the
                // first hit. Written the other way round, short-circuiting would skip the
                // remaining segments.
                ret = region.IntersectWith(this[i], this[i + 1], ref intPts, extend) || ret;
            }

            return ret;
        }


        /// <summary>
        /// Finds the intersection between polyline and line.
        /// </summary>
        /// <param name="p1">Start point of input segment.</param>
        /// <param name="p2">End point of input segment.</param>
        /// <param name="intPts">Outputs the intersection points.</param>
        public bool IntersectWith(gPoint p1, gPoint p2, ref gPoints intPts)
        {
            return IntersectWith(p1, p2, ref intPts, 0);
        }


        /// <summary>
        /// Finds the intersection between polyline and line.
        /// </summary>
        /// <param name="p1">Start point of input segment.</param>
        /// <param name="p2">End point of input segment.</param>
        /// <param name="intPts">Outputs the intersection points.</param>
        /// <param name="extend">If it is 0 it does not extend. If is 1 it extends input polygon and if 2 it extends this polygon.</param>
        public bool IntersectWith(gPoint p1, gPoint p2, ref gPoints intPts, int extend)
        {
            bool ret = false;
            if (intPts == null)
                intPts = new gPoints();

            // An empty polyline has no segments to test.
            if (Count == 0)
                return false;

            gPoint intPt = new gPoint();

            for (int i = 0; i < Count - 1; i++)
            {
                int result;
                result = Globals.IntersectionLL2D(p1, p2, this[i], this[i + 1], intPt);

                // When IntersectionLL2D returns 0, the lines give no single crossing. In that case
                // the input segment's endpoints are added if they lie on this segment, which
                // covers overlapping collinear pieces.
                if (result == 0)
                {
                    if (Globals.PointOnLine(this[i], this[i + 1], p1))
                    {
                        intPts.AddUnique(new gPoint(p1), Globals.DefaultPointEquality);
                        ret = true;
                    }
                    if (Globals.PointOnLine(this[i], this[i + 1], p2))
                    {
                        intPts.AddUnique(new gPoint(p2), Globals.DefaultPointEquality);
                        ret = true;
                    }
                }
                else if (extend == 0)
                {
                    // extend 0 keeps only crossings on both segments. The z of each kept point
                    // comes from the input segment via Globals.getLineZatXY.
                    if (Globals.PointOnLine(p1, p2, intPt) && Globals.PointOnLine(this[i], this[i + 1], intPt))
                    {
                        Globals.getLineZatXY(p1, p2, intPt);
                        intPts.AddUnique(new gPoint(intPt), Globals.DefaultPointEquality);
                        ret = true;
                    }
                }
                else if (extend == 1)
                {
                    // extend 1 requires the crossing only on the input segment, so this polyline's
                    // segments are treated as infinite lines.
                    if (Globals.PointOnLine(p1, p2, intPt))
                    {
                        Globals.getLineZatXY(p1, p2, intPt);
                        intPts.AddUnique(new gPoint(intPt), Globals.DefaultPointEquality);
                        ret = true;
                    }
                }
                else if (extend == 2)
                {
                    // extend 2 requires the crossing only on this polyline's segment, so the input
                    // segment is treated as an infinite line.
                    if (Globals.PointOnLine(this[i], this[i + 1], intPt))
                    {
                        Globals.getLineZatXY(p1, p2, intPt);
                        intPts.AddUnique(new gPoint(intPt), Globals.DefaultPointEquality);
                        ret = true;
                    }
                }
                else if (extend == 3)
                {
                    // extend 3 accepts every line-line crossing with no on-segment check. Other
                    // values add nothing.
                    Globals.getLineZatXY(p1, p2, intPt);
                    intPts.AddUnique(new gPoint(intPt), Globals.DefaultPointEquality);
                    ret = true;
                }
            }

            return ret;
        }

        /// <summary>
        /// Finds the pt is on this poly line in 3d.
        /// </summary>
        /// <param name="pt">The point to be tested.</param>
        public bool PointOnThis3d(gPoint pt)
        {
            for (int i = 1; i < Count; i++)
            {
                if (Globals.PointOnLine3d(this[i-1], this[i], pt))
                    return true;
            }

            return false;
        }

        /// <summary>
        /// Finds the pt is on this poly line in 2d.
        /// </summary>
        /// <param name="pt">The point to be tested.</param>
        public bool PointOnThis2d(gPoint pt)
        {
            for (int i = 1; i < Count; i++)
            {
                if (Globals.PointOnLine(this[i - 1], this[i], pt))
                    return true;
            }

            return false;
        }

        /// <summary>
        /// Returns one 2D normal per point, built from each segment direction plus a quarter turn.
        /// Adjacent normals are averaged when the angle between them is small enough.
        /// </summary>
        public Vector[] GetSmoothNormals(double angle)
        {
			Vector[] ret=new Vector[Count];
            // The angle is clamped to 0..90 degrees. temp is its cosine, sin(90-angle), so two
            // normals are averaged when their dot product shows they differ by at most angle. With
            // angle 30, temp is about 0.866: normals 20 degrees apart (dot about 0.94) are
            // averaged, and ones 45 degrees apart (about 0.71) are not.
            angle = Math.Min(90, Math.Max(0, Math.Abs(angle)));
            double temp=Math.Sin(Math.PI * (90 - angle) / 180);
            int last=Count-1;
            Vector[] nrm = new Vector[last+1];
            for (int i = 0; i < last; i++)
            {
                nrm[i] = new Vector(this[i].GetAngle(this[i + 1]) + Globals.HALF_PI);
            }

            // The last point has no outgoing segment, so it reuses the last segment's normal.
            nrm[last] = nrm[last - 1];
            // Angle 0 returns the raw per-segment normals without any smoothing.
            if (angle == 0)
                return nrm;
            
            ret[0] = nrm[0];

            // For a closed outline the first point also blends with the last real segment,
            // nrm[last-1], because nrm[last] is only a copy.
            if (IsClosed () && Count > 1)
            {
                if (angle == 90 || nrm[last-1].Dot(nrm[0]) >= temp)
                {
                    ret[0] = (nrm[last-1] + nrm[0])/2;
                }
            }

            for (int i = 1; i < Count-1; i++)
            {
                if (angle == 90 || nrm[i - 1].Dot(nrm[i]) >= temp)
                {
                    // The average is not rescaled, so a blended normal is shorter than 1: two unit
                    // normals 60 degrees apart give length about 0.866.
                    ret[i] = (nrm[i - 1] + nrm[i])/2;
                }
                else
                {
                    ret[i] = nrm[i];
                }
            }

            ret[Count - 1] = nrm[Count-1]; 
            if (IsClosed() && Count > 1)
            {
                // The closing point of a closed outline takes the first point's normal, so both
                // ends of the seam match.
                ret[Count - 1] = ret[0];
            }
			return ret;        }


        /// <summary>
        /// Ignores the portions of the polyline or polygon outside the range of startparam and endparam .
        /// </summary>
        public void Trim(double startparam, double endparam)
        {
            // Keeps only the part between two distances along the 3D length. A negative startparam
            // means the start and a negative endparam means the end; both are then clamped to
            // 0..Length.
            double tot_len = 0;
            double tot_temp_len = Length();

            if (startparam < 0)
                startparam = tot_len;
            if (endparam < 0)
                endparam = tot_temp_len;

            startparam = Math.Min(Math.Max(tot_len, startparam), tot_temp_len);
            endparam = Math.Min(Math.Max(tot_len, endparam), tot_temp_len);

            // Nothing to cut when the range covers the whole length.
            if (startparam == 0 && endparam >= tot_temp_len)
                return;

            // The start point is inserted first and the end after it, so the end index already
            // accounts for any point inserted at the start.
            int nstart = InsertPointAtParam(startparam);

            if (nstart < 0)
                return;


            int nend = InsertPointAtParam(endparam);

            if (nend < 0)
                return;

            // The kept vertices are copied out, then re-added after clearing; they are the same
            // instances, including the newly inserted cut points.
            gPoints newpts = new gPoints();
            for (int i = nstart; i <= nend; i++)
            {
                newpts.Add(this[i]);
            }

            RemoveAll();

            for (int i = 0; i < newpts.Count; i++)
            {
                Add(newpts[i]);
            }

        }


        /// <summary>
        /// Returns the index of the vertex at distance param along the 3D length, inserting a new
        /// vertex when param falls inside a segment. param is clamped, so 0 maps to index 0 and the
        /// full length to the last index.
        /// </summary>
        public int InsertPointAtParam(double param)
        {

            double startv = 0;
            double endv = this.Length();

            param = Math.Min(Math.Max(startv, param), endv);

            if (param == startv)
                return 0;

            if (param == endv)
                return this.Count - 1;



            double acc = 0;

            for (int i = 0; i < this.Count - 1; i++)
            {
                gPoint cur = this[i];
                gPoint nextpt = this[i + 1];
                acc = acc + cur.Distance3D(nextpt);
                if (acc >= param)
                {
                    // Landing exactly on a vertex returns that vertex without inserting anything.
                    if (acc == param)
                        return i + 1;

                    // nextpt is moved by curtonext scaled by the overshoot acc - param. With
                    // segments of 4 and 6 and param 7, the overshoot is 3 and the new point is
                    // inserted at index 2.
                    Vector curtonext = new Vector(nextpt , cur);
                    Vector lentovec = curtonext * (acc - param);

                    gPoint insertpt = nextpt + lentovec;

                    InsertAt(i + 1, insertpt);

                    return i + 1;
                }
            }

            return -1;
        }

        /// <summary>
        /// Reorders a triangle strip into its outline (first, odd indexes going up, even indexes
        /// going down) using copied points. TrigleStripToPolygon below produces the same order but
        /// shares the instances.
        /// </summary>
        public static gPoints gPointsFromTriangleStrip(gPoints pts)
        {
            if (pts == null || pts.Count == 0)
                return null;

            gPoints ret = new gPoints();

            int nPoints = 0;

            int nTrigles = pts.Count;
            ret.Add(new gPoint(pts[0]));
            nPoints += 1;

            for (int i = 1; i < nTrigles; i += 2)
            {
                ret.Add(new gPoint(pts[i]));
                nPoints += 1;
            }
            // The downward pass starts at the last even index: for 6 points endfrom drops from 5
            // to 4, for 5 points it stays at 4.
            int endfrom = nTrigles - 1;
            if (((nTrigles - 1) % 2) != 0)
                endfrom -= 1;
            for (int i = endfrom; i > 0; i -= 2)
            {
                ret.Add(new gPoint(pts[i]));
                nPoints += 1;
            }

            return ret;
        }

        public static gPoints TrigleStripToPolygon(gPoints pts)
        {
            if (pts == null || pts.Count == 0)
                return null;

            gPoints ret = new gPoints();

            int nTrigles = pts.Count;
            gPoint pnt = pts[0];
            ret.Add(pnt);
            for (int i = 1; i < nTrigles; i += 2)
            {
                pnt = pts[i];
                ret.Add(pnt);
            }

            int endfrom = nTrigles - 1;
            if (((nTrigles - 1) % 2) != 0)
                endfrom -= 1;

            for (int i = endfrom; i > 0; i -= 2)
            {
                pnt = pts[i];
                ret.Add(pnt);
            }

            return ret;
        }

		/// <summary>
		/// Turns an outline into a triangle strip by taking points alternately from the end and the
		/// start after the first two. Six points give 0,1,5,2,4,3, and TrigleStripToPolygon turns
		/// that back into 0..5. Fewer than three points return a copy that shares instances.
		/// </summary>
		public gPoints ToTriangleStrip()
		{
			int nSides=this.Count;
			if(nSides<3)
                return Clone(false, false);

            gPoints pnts = new gPoints();

            pnts.Add(this[0]);
            pnts.Add(this[1]);

            for (int i = 0; i < nSides - 2; i++)
			{
			    if (i % 2 == 0)
			    {
			        pnts.Add(this[nSides - (i + 2) / 2]);
			    }
			    else
			    {
			        pnts.Add(this[(i + 3) / 2]);
			    }
			}

			return pnts;

		}

		/// <summary>
		/// Reports whether any vertex outside positions i..k of the index list lies inside the
		/// candidate ear. The triangle data comes from the preceding TriangleArea call, so the two
		/// must be called in that order with the same vectors.
		/// </summary>
		bool IsAnyPointInside(Vector normal,int[] nIndex,int i,int j,int k,int nVertex,Vector m_e0,Vector m_e1,Vector m_N, double m_A)
		{
		int     mIndex;
		int		l1;

			mIndex=nIndex[k];
			for (int l = 0; l < nVertex; l++)
			if (l<i || l>k)
				{
				l1 = nIndex[l];

				if(IsPointInside(normal,this[l1],this[mIndex],m_e0,m_e1,m_N,m_A)) return true;
				}

		return false;
        }


        bool IsAnyPointInside(Vector normal, List<int> nIndex, int i, int j, int k, int nVertex, Vector m_e0, Vector m_e1, Vector m_N, double m_A)
        {
		int     mIndex;
		int		l1;

			mIndex=nIndex[k];
			for (int l = 0; l < nVertex; l++)
			if (l<i || l>k)
				{
                l1 = nIndex[l];
                if (IsPointInside(normal, this[l1], this[mIndex], m_e0, m_e1, m_N, m_A)) return true;
				}

		return false;
        }

		/// <summary>
		/// Cross product e0 x e1 written into the existing v, so v must already be allocated.
		/// </summary>
		private void nVec(Vector e0, Vector e1, ref Vector v)
		{
			v.x=e0.y*e1.z-e0.z*e1.y;
			v.y=e0.z*e1.x-e0.x*e1.z;
			v.z=e0.x*e1.y-e0.y*e1.x;
		}

		/// <summary>
		/// Tests whether point lies strictly inside the triangle at q2 spanned by m_e0 and m_e1.
		/// Two sub-triangle areas are measured along m_N; both must be positive and their sum must
		/// stay below the full m_A.
		/// </summary>
		private bool IsPointInside(Vector normal, gPoint point, gPoint q2,Vector m_e0,Vector m_e1, Vector m_N,double m_A)
		{
		double v;
		Vector e0=new Vector();
		
		e0.CopyFrom(point);
		e0.x=e0.x-q2.x;
		e0.y=e0.y-q2.y;
		e0.z=e0.z-q2.z;

		Vector vtemp=new Vector();
		nVec(e0 , m_e1, ref vtemp);
		if ((v = m_N.Dot(vtemp)) <= 0.0) return false;

		nVec(m_e0 , e0, ref vtemp);
		double d;
		if ((d = m_N.Dot(vtemp)) <= 0.0) return false;

		return (m_A - v - d) > 0.0;
		}

		/// <summary>
		/// Fills the shared vectors for triangle i,j,k: edges from k, their cross product m_N and
		/// its squared length m_A. Returns 0 for a degenerate triangle, -1 when m_N points against
		/// normal, else 1.
		/// </summary>
		private int TriangleArea(int i, int j, int k, Vector normal, ref Vector m_e0, ref Vector m_e1, ref Vector m_N, ref double m_A)
		{
		 m_e0.CopyFrom(this[i] - this[k]);
		 m_e1.CopyFrom(this[j] - this[k]);
         nVec(m_e0, m_e1,ref m_N);
		 m_A = m_N.SquaredLenght();

			// double.Epsilon is the smallest positive double, so only an exactly zero or subnormal
			// value counts as degenerate.
			if ((-double.Epsilon < m_A) && (m_A < double.Epsilon)) return 0;

		 // For the counter-clockwise corner (0,0),(1,0),(1,1) with normal (0,0,1), m_N is (0,0,1)
		 // and the result is 1. Ears are therefore found on points running counter-clockwise
		 // around the normal.
		 return (m_N.Dot(normal) < 0) ? -1 : 1;

        }

        /// <summary>
        /// Shifts the entries after j one place left and returns the shortened count; the array
        /// keeps its length.
        /// </summary>
        private static int RemoveVertex(int[] nIndex, int j, int nVertex)
        {
            while ((j = (j + 1)) < nVertex)
                nIndex[j - 1] = nIndex[j];
            return (int)(nVertex - 1);
        }

        /// <summary>
        /// Returns the normal of the first three consecutive points for which
        /// Vector.CalculateNormal3P succeeds, or null when no triple does.
        /// </summary>
        public Vector GetNormal()
        {
            Vector ret = null;
            for (int i = 0; i < Count - 2; i++)
            {
                if (Vector.CalculateNormal3P(this[i], this[i + 1], this[i + 2], out ret))
                    return ret;
            }

            return null;
        }

        /// <summary>
        /// Sets pt's z from the first segment that contains it in 2D; returns false and leaves pt
        /// alone when none does.
        /// </summary>
        public bool SetZAtPoint2d(gPoint pt)
        {
            for (int i = 0; i < Count - 1; i++)
            {
                if (Globals.PointOnLine(this[i], this[i + 1], pt))
                {
                    Globals.getLineZatXY(this[i], this[i + 1], pt);
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Ear clipping over a list of point indexes. Each convex corner with no other vertex
        /// inside is reported through the callback and its middle vertex removed. Returns the
        /// number of triangles reported.
        /// </summary>
        public int Triangulate(Vector normal, Triangulation TriangleAddedMethod)
        {
            if (TriangleAddedMethod == null)
                return 0;
            int ret = 0;

            Vector Normal = normal;
            if (Normal == null)
                Normal = new Vector(0, 0, 1);

            bool vertexRemoved = true;

            Vector a = new Vector();
            Vector b = new Vector();
            Vector c = new Vector();
            double d = 0;

            bool isClosed = IsClosed();

            // An open list gets index 0 appended so the ring is closed. A closed triangle and an
            // open three-point list both become 0,1,2,0 with nCCW 4, which produces exactly one
            // triangle.
            int nCCW = Count + (isClosed ? 0 : 1);
            List<int> Index = new List<int>(nCCW);

            for (int i = 0; i < Count; i++)
            {
                Index.Add(i);
            }

            if (!isClosed)
            {
                Index.Add(0);
            }

            // Repeats passes while the last pass removed something. A pass that removes nothing
            // ends the loop, and any vertices left are not reported.
            while (vertexRemoved && (nCCW > 3))
            {
                vertexRemoved = false;
                int m = 0;
                int n = 1;
                int p = 2;

                while (p < nCCW)
                {
                    // Each window m,n,p is tested for orientation, filling a, b, c and d for
                    // IsAnyPointInside below.
                    switch (TriangleArea(Index[m], Index[n], Index[p], Normal, ref a, ref b, ref c, ref d))
                    {
                        case 1:
                            if (IsAnyPointInside(Normal, Index, m, n, p, nCCW, a, b, c, d))
                            {
                                m = n;
                                n = p;
                                p += 1;
                            }
                            else
                            {
                                TriangleAddedMethod( this[Index[m]] , this[Index[n]] , this[Index[p]]);
                                ret++;

                                // After a removal m stays put and n takes the next index, so the
                                // new corner at the same place is tried at once.
                                Index.RemoveAt(n);
                                nCCW--;
                                vertexRemoved = true;
                            }
                            break;
                        // A corner turning against the normal is skipped by sliding the window
                        // forward.
                        case -1:
                            m = n;
                            n = p;
                            p += 1;
                            break;
                        // A degenerate corner loses its middle vertex without producing a
                        // triangle.
                        case 0:
                            Index.RemoveAt(n);
                            nCCW--;
                            vertexRemoved = true;
                            break;
                    }
                }
            }

            return ret;
        }





        /// <summary>
        /// Same ear clipping, but on an int array shortened with RemoveVertex. The output holds
        /// three point indexes per triangle, taken from this collection's order.
        /// </summary>
        public Int32Array TriangulateIndex(Vector normal)
        {
            Vector Normal = normal;
            if (Normal == null)
                Normal = new Vector(0, 0, 1);


			int ret=0;
            Int32Array intret = new Int32Array();
			bool vertexRemoved=true;

			Vector a=new Vector();
			Vector b=new Vector();
            Vector c = new Vector();
			double d=0;


            int[] Index = new int[Count + 2];
			int nCCW=this.Count;
			

            int j = 0;
            for (int i = ret; i < this.Count; i++)
                if (i <= ret || !this[Index[j]].Equals(this[i]))
                {
                    Index[j] = i;
                    j++;
                }
 
            for (int i = 0; i < ret; ++i)                  // orient contour CCW
                if (i <= 0 || !this[Index[j]].Equals(this[i]))
                {
                    Index[j] = i;
                    j++;
                }


            nCCW = j;

            if (!this[Index[0]].Equals( this[Index[nCCW - 1]]))
            {
                nCCW++;
                Index[nCCW] = Index[0];
            }

            // Stops when three or fewer entries remain or a full pass removes nothing.
            while (vertexRemoved && (nCCW > 3))		               // Clip ears recursively
            {
                vertexRemoved = false;

                int m = 0;
                int n = 1;
                int p = 2;

                /* --- for each point --- */
                while (p < nCCW)
                {
                    switch (TriangleArea(Index[m], Index[n], Index[p], Normal, ref a, ref b, ref c, ref d))
                    {
                        case 1:
                            if (IsAnyPointInside(Normal, Index, m, n, p, nCCW, a, b, c, d))
                            {
                                m = n;
                                n = p;
                                p += 1;
                                continue;
                            }
                            else
                            {
                                intret.AddItem(Index[m]);
                                intret.AddItem(Index[n]);
                                intret.AddItem(Index[p]);

                                nCCW = RemoveVertex(Index, n, nCCW);
                                vertexRemoved = true;
                                continue;
                            }
                        case -1:
                            m = n;
                            n = p;
                            p += 1;
                            continue;
                        case 0:
                            nCCW = RemoveVertex(Index, n, nCCW);
                            vertexRemoved = true;
                            continue;
                    }
                }

            }


            return intret;
        }

        /// <summary>
        /// Same ear clipping as TriangulateIndex, but each ear becomes a gTriangle built from the
        /// three corner points.
        /// </summary>
        public gTriangles Triangulate(Vector normal)
        {
            Vector Normal = normal;
            if (Normal == null)
                Normal = new Vector(0, 0, 1);


			int ret=0;
            gTriangles TempTri = new gTriangles();
			bool vertexRemoved=true;

			Vector a=new Vector();
			Vector b=new Vector();
            Vector c = new Vector();
			double d=0;


            int[] Index = new int[Count + 2];
			int nCCW=this.Count;
			

            int j = 0;
            for (int i = ret; i < this.Count; i++)
                if (i <= ret || !this[Index[j]].Equals(this[i]))
                {
                    Index[j] = i;
                    j++;
                }
 
            for (int i = 0; i < ret; ++i)                  // orient contour CCW
                if (i <= 0 || !this[Index[j]].Equals(this[i]))
                {
                    Index[j] = i;
                    j++;
                }


            nCCW = j;

            if (!this[Index[0]].Equals(this[Index[nCCW - 1]]))
            {
                nCCW++;
                Index[nCCW] = Index[0];
            }

            while (vertexRemoved && (nCCW > 3))		               // Clip ears recursively
            {
                vertexRemoved = false;

                int m = 0;
                int n = 1;
                int p = 2;

                /* --- for each point --- */
                while (p < nCCW)
                {
                    switch (TriangleArea(Index[m], Index[n], Index[p], Normal, ref a, ref b, ref c, ref d))
                    {
                        case 1:
                            if (IsAnyPointInside(Normal, Index, m, n, p, nCCW, a, b, c, d))
                            {
                                m = n;
                                n = p;
                                p += 1;
                                continue;
                            }
                            else
                            {
                                TempTri.AddItem(new gTriangle( this[Index[m]], this[Index[n]], this[Index[p]]));

                                nCCW = RemoveVertex(Index, n, nCCW);
                                vertexRemoved = true;
                                continue;
                            }
                        case -1:
                            m = n;
                            n = p;
                            p += 1;
                            continue;
                        case 0:
                            nCCW = RemoveVertex(Index, n, nCCW);
                            vertexRemoved = true;
                            continue;
                    }
                }

            }
            return TempTri;
        }
        #region IvdObjectCollection Members
        #region vdSerialization
        /// <summary>
		/// Serializes the object using a vdSerializer.
		/// </summary>
        public virtual void Serialize(Serializer serializer)
        {
            // The streamed form writes a 4-byte count followed by three 8-byte doubles per point.
            // Two points take 52 bytes, which is 72 base64 characters.
            if ((serializer.vdExportFlags & vdExportFlagsEnum.UseStreamedArrays) != 0)
            {
                try
                {
                    MemoryStream arr = new MemoryStream();
                    BinaryWriter writer = new BinaryWriter(arr);

                    writer.Write(this.Count);

                    foreach (gPoint pt in this)
                    {
                        writer.Write(pt.x);
                        writer.Write(pt.y);
                        writer.Write(pt.z);
                    }

                    writer.Flush();
                    // GetBuffer can be longer than the data, so only arr.Length bytes are encoded.
                    serializer.Serialize(Convert.ToBase64String(arr.GetBuffer(), 0, (int)arr.Length), "streamed");
                    writer.Close();

                    return;
                }
                catch
                {
                }
            }


            marr.Serialize(serializer);
        }


        /// <summary>
		/// DeSerializes the object using a vdSerializer.
		/// </summary>
		public virtual bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Reads the layout written by Serialize. Points are appended with Add, so they follow
            // whatever the collection already holds.
            if (fieldname == "streamed")
            {
                MemoryStream arr = new MemoryStream(Convert.FromBase64String((string)value));
                BinaryReader reader = new BinaryReader(arr);


                int count = reader.ReadInt32();

                for (int i = 0; i < count; i++)
                {
                    gPoint newpt = new gPoint();
                    newpt.x = reader.ReadDouble();
                    newpt.y = reader.ReadDouble();
                    newpt.z = reader.ReadDouble();

                    Add(newpt);
                }

                reader.Close();

                return true;
            }

            // Every field other than "streamed" is handed to the backing array.
            return marr.DeSerialize(deserializer, fieldname, value);
        }
        #endregion

        #endregion
        #region IItemTypeCollection Members

        Type IItemTypeCollection.ItemType
		{
			get 
			{
				return typeof(gPoint);
			}
		}

		#endregion

        #region IvdObjectCollection Members

        bool IvdObjectCollection.RemoveItem(object item)
		{
			return RemoveItem(item as gPoint);
		}

        bool IvdObjectCollection.FindItem(object item)
		{
			// Found means the backing array reports a non-negative position for the item.
			return ((IvdObjectCollection)this ).GetObjectRealPosition (item as gPoint) >=0 ;
		}

        object IvdObjectCollection.Item(int Index)
		{
			return this[Index];
		}

        int IvdObjectCollection.GetObjectRealPosition(object item)
		{
			return marr.GetObjectRealPosition (item as gPoint);
		}

        void IvdObjectCollection.InsertAt(int index, object item)
        {
            InsertAt (index , item as gPoint);
        }

        void IvdObjectCollection.MakeIndexDictionary()
        {
			marr.MakeIndexDictionary();
        }

        void IvdObjectCollection.ClearIndexDictionary()
        {
			marr.ClearIndexDictionary();
        }

    
        #endregion

        #region IvdObjectCollectionAddItem Members

        void IvdObjectCollectionAddItem.AddItem(object value)
        {
            Add(value as gPoint);
        }

        #endregion

        /// <summary>
        /// Exposes the backing array itself; FindClosest copies only Count entries from it.
        /// </summary>
        public gPoint[] ArrayItems
        {
            get { return marr.ArrayItems; }
        }


        /// <summary>
        /// Recursive smallest enclosing circle. points is used as a stack, R holds up to three
        /// points that must lie on the boundary, and both lists are restored before each return, so
        /// the caller sees them unchanged.
        /// </summary>
        internal gPoints.Circle Welzl(gPoints points,gPoints R)
        {
            
            // Base cases: no R gives null, one point gives radius 0, two give the circle with them
            // as diameter, and three give the circumcircle, or null when
            // Globals.getCircleCenFrom3Pts finds no centre.
            if (points.Count == 0 || R.Count == 3)
            {
                if (R.Count == 0)
                    return null;

                if (R.Count == 1)
                    return new Circle( R[0], 0);


                if (R.Count == 2)
                    return new Circle(gPoint.MidPoint(R[0], R[1]), gPoint.Distance2D(R[0], R[1])/2);


                gPoint cen = Globals.getCircleCenFrom3Pts(R[0], R[1], R[2]);

                if (cen != null)
                    return new Circle(cen, gPoint.Distance3D(cen, R[0]));
                
                return null;//this usually happen when points are almost equal
            }

            // Takes the last point off, solves for the rest, and keeps that circle when the point
            // lies strictly inside it in 2D.
            gPoint lastpoint = points[points.Count - 1];
            points.RemoveAt(points.Count - 1);

            Circle circle = Welzl(points, R);
            if (circle != null && lastpoint.Distance2D(circle.Center) < circle.Radius)
            {
                points.Add(lastpoint);
                return circle;
            }

            // Otherwise the point must lie on the boundary: it joins R for a second solve and is
            // removed from R afterwards.
            R.Add(lastpoint);
            Circle circle2 = Welzl(points, R);

            points.Add(lastpoint);
            R.RemoveAt(R.Count - 1);

            return circle2;
        }

        /// <summary>
        /// Works on a cloned copy, so this list is not modified. Returns false when Welzl yields no
        /// circle.
        /// </summary>
        public bool FindSmallestEnclosingCircle(out gPoint Center, out double radius)
        {
            Center = null;
            radius = 0;

            gPoints pts = new gPoints();
            pts.AddRange(this);
            // A middle point of three in line lies on the segment between its neighbours, and any
            // circle holding both neighbours also holds that segment. Removing such points does
            // not change the answer, and it avoids three collinear points in R.
            pts.RemoveEqualPoints2d(Globals.DefaultPointEquality);
            pts.RemoveInLinePoints(Globals.DefaultPointEquality);
            gPoints R = new gPoints();
            Circle circle =Welzl(pts, R);
            
            if (circle == null)
                return false;

            Center = circle.Center;
            radius = circle.Radius;

            return true;

        }

        /// <summary>
        /// Result holder for Welzl: a centre and radius with no checks.
        /// </summary>
        internal class Circle
        {
            public gPoint Center { get; set; }

            public double Radius { get; set; }

            public Circle(gPoint center, double radius)
            {
                this.Center = center;
                this.Radius = radius;
            }
        }

        #region ICompareExpression Members

        /// <summary>
        /// Equal means the same count and, pair by pair, equal points. Exact gPoint.Equals is used
        /// when Globals.CompareDecimalPrecision is 0 or less; otherwise AreEqual with that value as
        /// tolerance.
        /// </summary>
        public override bool Equals(object other)
        {
   	        if (other==null ) return false;
			if(this==other) return true;

			gPoints otherpts=other as gPoints;

            if (otherpts == null || otherpts.Count != Count)
                return false;

            if (Math.Max(0, Globals.CompareDecimalPrecision) == 0)
            {
                for (int i = 0; i < otherpts.Count; i++)
                {
                    if (!this[i].Equals(otherpts[i]))
                        return false;
                }
            }
            else
            {
                for (int i = 0; i < otherpts.Count; i++)
                {
                    if (!this[i].AreEqual(otherpts[i],Globals.CompareDecimalPrecision))
                        return false;
                }
            }

		    return true;
        }

        /// <summary>
        /// Returns 0 for collections larger than a positive Globals.CompareCollectionLimit.
        /// Otherwise it folds the point hashes with 17 and 31, and unchecked lets the sum wrap
        /// instead of throwing. Two points with hashes h1 and h2 give 16337 + 31*h1 + h2.
        /// </summary>
        public int GetCompareHashCode()
        {
            if (Globals.CompareCollectionLimit>0 && Count > Globals.CompareCollectionLimit)
                return 0;
            
            unchecked
            {
                int hash = 17;

                for (int i = 0; i < Count; i++)
                {
                    hash = (hash * 31) + Globals.GetCompareHash( this[i]);
                }

                return hash;
            }
        }
        public override int GetHashCode()
        {
            return base.GetHashCode();
        }
        #endregion

    }
}
