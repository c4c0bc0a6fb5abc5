/*
 * Represents straight 3D segments between two gPoint endpoints, plus a collection of them. The
 * collection can be built from a polyline, filtered for duplicates, transformed and chained back
 * into polylines. getJoinCurves links segments whose endpoints match within a tolerance and
 * removes each one it uses, so the collection is empty afterwards. getFaceSectionLineSegment cuts
 * a four-cornered face with a plane and returns the cut as a segment. Segments hold references to
 * their gPoint objects, and joining, Clone and clip share or change those objects in place rather
 * than copying them.
 */
namespace MiviTro.Geometry
{
    using MiviTro.Generics;
    using System.Runtime.InteropServices;
    using System;
    using System.Collections;
    using MiviTro.Render;

    [ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(ILineSegments)), ComVisible(true), Guid("11315634-97BD-42e0-887F-FED5FFC97756")]
    public class linesegments : ILineSegments, IEnumerable
    {
        public const string classname = "linesegments";
        private vdArray<linesegment> mItems = new vdArray<linesegment>();

        public linesegments()
        {
        }

        /// <summary>
        /// n points give n-1 segments between consecutive points, reusing the caller's point
        /// objects. The polyline is not closed, and fewer than two points give an empty collection.
        /// </summary>
        public linesegments(gPoints pts)
            : this()
        {
            for (int i = 0; i < (pts.Count - 1); i++)
            {
                this.AddItem(new linesegment(pts[i], pts[i + 1]));
            }
        }

        /// <summary>
        /// Skips null segments, segments whose length is within equality of 0, and segments already
        /// present in either direction.
        /// </summary>
        public void AddUnique(linesegment seg, double equality)
        {
            if (seg == null)
            {
                return;
            }
            if (!Globals.AreEqual(seg.length, 0.0, equality))
            {
                if (this.contains(seg, equality) == -1)
                {
                    this.AddItem(seg);
                }
            }
        }

        /// <summary>
        /// Linear scan that returns the index of the first segment with the same endpoints in
        /// either order, or -1.
        /// </summary>
        public int contains(linesegment seg, double equality)
        {
            int index = 0;
            foreach (linesegment segment in this)
            {
                if (seg.AreEqual(segment, equality))
                {
                    return index;
                }
                index++;
            }
            return -1;
        }

        /// <summary>
        /// Extends the chain pts at its tail with seg, and an empty chain takes both endpoints. If
        /// seg touches the first point, the chain is reversed so that point becomes the tail: [A,B]
        /// with (A,C) becomes [B,A,C]. The first point is tested before the last, and seg's own
        /// point objects are added, not copies.
        /// </summary>
        private bool Joinlinesegment(gPoints pts, linesegment seg, double equality)
        {
            if (pts == null)
            {
                return false;
            }
            if (pts.Count == 0)
            {
                pts.Add(seg.mp1);
                pts.Add(seg.mp2);
                return true;
            }
            gPoint point = pts[0];
            gPoint point2 = pts.Last();
            if (seg.mp1.AreEqual(point, equality))
            {
                pts.Reverse();
                pts.Add(seg.mp2);
                return true;
            }
            if (seg.mp2.AreEqual(point, equality))
            {
                pts.Reverse();
                pts.Add(seg.mp1);
                return true;
            }
            if (seg.mp1.AreEqual(point2, equality))
            {
                pts.Add(seg.mp2);
                return true;
            }
            if (seg.mp2.AreEqual(point2, equality))
            {
                pts.Add(seg.mp1);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Takes the first segment in collection order that attaches and removes it, so no segment
        /// is used twice. With an empty chain this succeeds whenever any segment remains.
        /// </summary>
        private bool Join1(gPoints pts, double equality)
        {
            for (int i = 0; i < this.Count; i++)
            {
                if (this.Joinlinesegment(pts, this[i], equality))
                {
                    this.RemoveAt(i);
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Grows one chain until no remaining segment attaches. For the loop A-B, B-C, C-A the
        /// chain goes [A,B], then [A,B,C], then C-A meets the first point and gives [C,B,A,C],
        /// ending where it started. A chain whose Area() is positive is reversed before it is
        /// stored. Returns false only when no segment was left to start a chain.
        /// </summary>
        private bool JoinOneCurve(vdArray<gPoints> collection, double equality)
        {
            gPoints pts = new gPoints();
            while (this.Join1(pts, equality))
            {
            }
            if (pts.Count == 0)
            {
                return false;
            }
            if (pts.Area() > 0.0)
            {
                pts.Reverse();
            }
            collection.AddItem(pts);
            return true;
        }

        /// <summary>
        /// An empty chain accepts any segment, so this loop runs until every segment is used and
        /// each segment ends up in exactly one curve. Each attach rescans from the start, so the
        /// work grows with the square of the segment count.
        /// </summary>
        public vdArray<gPoints> getJoinCurves(double equality)
        {
            vdArray<gPoints> collection = new vdArray<gPoints>();
            while (this.JoinOneCurve(collection, equality))
            {
            }
            return collection;
        }

        /// <summary>
        /// Cuts the face with edges 01, 12, 23 and 30 by a plane, comparing z values with 0 within
        /// equality. A face with no corner below 0 beyond equality, including one lying flat at 0,
        /// returns null. A face with no corner above 0 beyond equality returns its first edge, in
        /// that edge order, whose ends are both at 0, or null if there is none. Otherwise the first
        /// two edges reporting 1 from Intersection3DSegmentPlane give the segment; hits on 01 and
        /// 23 give point01-point23.
        /// </summary>
        public static linesegment getFaceSectionLineSegment(gPoint p0, gPoint p1, gPoint p2, gPoint p3, double equality)
        {
            gPoint point01;
            gPoint point12;
            gPoint point23;
            linesegment result = null;
            // Each test here is true when z is within equality of 0 or positive.
            if (!(!Globals.AreEqual(p0.z, 0.0, equality) ? p0.z <= 0.0 : false))
            {
                if (!(!Globals.AreEqual(p1.z, 0.0, equality) ? p1.z <= 0.0 : false))
                {
                    if (!(!Globals.AreEqual(p2.z, 0.0, equality) ? p2.z <= 0.0 : false))
                    {
                        if (!(!Globals.AreEqual(p3.z, 0.0, equality) ? p3.z <= 0.0 : false))
                        {
                            return result;
                        }
                    }
                }
            }
            // Reached only when some corner lies below 0 beyond equality. Each test here is true
            // when z is within equality of 0 or negative.
            if (!(!Globals.AreEqual(p0.z, 0.0, equality) ? p0.z >= 0.0 : false))
            {
                if (!(!Globals.AreEqual(p1.z, 0.0, equality) ? p1.z >= 0.0 : false))
                {
                    if (!(!Globals.AreEqual(p2.z, 0.0, equality) ? p2.z >= 0.0 : false))
                    {
                        if (!(!Globals.AreEqual(p3.z, 0.0, equality) ? p3.z >= 0.0 : false))
                        {
                            if ((Globals.AreEqual(p0.z, 0.0, equality) && Globals.AreEqual(p1.z, 0.0, equality)))
                            {
                                return new linesegment(p0, p1);
                            }
                            if ((Globals.AreEqual(p1.z, 0.0, equality) && Globals.AreEqual(p2.z, 0.0, equality)))
                            {
                                return new linesegment(p1, p2);
                            }
                            if ((Globals.AreEqual(p2.z, 0.0, equality) && Globals.AreEqual(p3.z, 0.0, equality)))
                            {
                                return new linesegment(p2, p3);
                            }
                            if ((Globals.AreEqual(p3.z, 0.0, equality) && Globals.AreEqual(p0.z, 0.0, equality)))
                            {
                                return new linesegment(p3, p0);
                            }
                            return null;
                        }
                    }
                }
            }
            int hit01 = Globals.Intersection3DSegmentPlane(p0, p1, new Vector(), new gPoint(), out point01);
            int hit12 = Globals.Intersection3DSegmentPlane(p1, p2, new Vector(), new gPoint(), out point12);
            int hit23 = Globals.Intersection3DSegmentPlane(p2, p3, new Vector(), new gPoint(), out point23);
            int hit30 = Globals.Intersection3DSegmentPlane(p3, p0, new Vector(), new gPoint(), out gPoint point30);
            if (hit01 == 1)
            {
                if (hit12 == 1)
                {
                    return new linesegment(point01, point12);
                }
                if (hit23 == 1)
                {
                    return new linesegment(point01, point23);
                }
                if (hit30 == 1)
                {
                    return new linesegment(point01, point30);
                }
            }
            if (hit12 == 1)
            {
                if (hit23 == 1)
                {
                    return new linesegment(point12, point23);
                }
                if (hit30 == 1)
                {
                    return new linesegment(point12, point30);
                }
            }
            if ((hit23 == 1) && (hit30 == 1))
            {
                return new linesegment(point23, point30);
            }
            return null;
        }

        /// <summary>
        /// Skips the loop for a unit matrix. Each segment's own Transformby also skips a unit
        /// matrix, so this gives the same result as TransformBy.
        /// </summary>
        public void Transformby(Matrix mat)
        {
            if (!mat.IsUnitMatrix())
            {
                foreach (linesegment segment in this)
                {
                    segment.Transformby(mat);
                }
            }
        }

        /// <summary>
        /// Builds a new array from the first Count entries, so later changes to the collection do
        /// not affect it, but the segment objects are shared.
        /// </summary>
        public linesegment[] ArrayItems
        {
            get
            {
                linesegment[] destinationArray = new linesegment[this.Count];
                Array.Copy(this.mItems.ArrayItems, 0, destinationArray, 0, this.Count);
                return destinationArray;
            }
        }

        public void RemoveAt(int index)
        {
            this.mItems.RemoveAt(index);
        }

        public void RemoveAll()
        {
            this.mItems.RemoveAll();
        }

        public bool AddItem(linesegment value)
        {
            return this.mItems.AddItem(value);
        }

        public int Count
        {
            get
            {
                return this.mItems.Count;
            }
        }

        public linesegment this[int index]
        {
            get
            {
                return this.mItems[index];
            }
        }

        public IEnumerator GetEnumerator()
        {
            return this.mItems.GetEnumerator();
        }

        /// <summary>
        /// Adds clones of c's segments, and a null c adds nothing. With unique set, duplicates and
        /// near-zero-length segments are dropped as in AddUnique. The clones share point objects
        /// with c's segments, as Clone does.
        /// </summary>
        public void AddRange(linesegments c, bool unique, double uniqueEquality)
        {
            if (c != null)
            {
                foreach (linesegment segment in c)
                {
                    if (unique)
                    {
                        this.AddUnique((linesegment)segment.Clone(), uniqueEquality);
                    }
                    else
                    {
                        this.AddItem((linesegment)segment.Clone());
                    }
                }
            }
        }

        public void TransformBy(Matrix Matrix)
        {
            foreach (linesegment segment in this)
            {
                segment.Transformby(Matrix);
            }
        }
    }

    [ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(ILineSegment)), ComVisible(true), Guid("2C3D1C1E-009C-4f2b-8E0D-7DF05EB3342D")]
    public class linesegment : MiviTro.Serialize.BaseObject, ILineSegment, ISegment, IObjectToWorldMatrix
    {
        /// <summary>
        /// Carried over by GetTransoformCopy but not by Clone.
        /// </summary>
        public object customObj;
        public gPoint mp1;
        public gPoint mp2;

        public linesegment(gPoint p1, gPoint p2)
        {
            this.mp1 = p1;
            this.mp2 = p2;
        }

        public linesegment(gPoint p1, gPoint p2, object _customobj) : this(p1, p2)
        {
            this.customObj = _customobj;
        }

        public override string ToString()
        {
            return this.mp1.ToString() + " | " + this.mp2.ToString();
        }

        /// <summary>
        /// The endpoints must match in the same order or in reversed order, so (A,B) equals (B,A).
        /// </summary>
        public bool AreEqual(linesegment seg, double equality)
        {
            if ((!this.mp1.AreEqual(seg.mp1, equality) || !this.mp2.AreEqual(seg.mp2, equality)) && (!this.mp1.AreEqual(seg.mp2, equality) || !this.mp2.AreEqual(seg.mp1, equality)))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Unlike AreEqual, direction matters and the tolerance is fixed at
        /// Globals.DefaultPointEquality. A null argument or one that is not a linesegment gives
        /// false.
        /// </summary>
        public bool AreSegmentEqual(object obj)
        {
            if (obj != null)
            {
                linesegment left = obj as linesegment;
                if (left == null)
                {
                    return false;
                }
                if (this.StartPoint.AreEqual(left.StartPoint, Globals.DefaultPointEquality) && this.EndPoint.AreEqual(left.EndPoint, Globals.DefaultPointEquality))
                {
                    return true;
                }
            }
            return false;
        }

        public double length
        {
            get
            {
                return this.mp1.Distance3D(this.mp2);
            }
        }

        public double Angle
        {
            get
            {
                return this.mp1.GetAngle(this.mp2);
            }
        }

        /// <summary>
        /// Replaces both endpoint references with what mat.Transform returns.
        /// </summary>
        public void Transformby(Matrix mat)
        {
            if (!mat.IsUnitMatrix())
            {
                this.mp1 = mat.Transform(this.mp1);
                this.mp2 = mat.Transform(this.mp2);
            }
        }

        /// <summary>
        /// Builds new gPoint objects first, so the transform cannot reach this segment's points,
        /// and keeps customObj.
        /// </summary>
        public linesegment GetTransoformCopy(Matrix mat)
        {
            linesegment copy = new linesegment(new gPoint(this.mp1), new gPoint(this.mp2), this.customObj);
            copy.Transformby(mat);
            return copy;
        }

        public gPoint getStartPoint()
        {
            return StartPoint;
        }

        public gPoint getEndPoint()
        {
            return EndPoint;
        }

        public gPoint StartPoint
        {
            get
            {
                return this.mp1;
            }
        }

        public gPoint EndPoint
        {
            get
            {
                return this.mp2;
            }
        }

        public Matrix ECSMatrix
        {
            get
            {
                return new Matrix();
            }
        }

        public void Reverse()
        {
            gPoint mp = this.mp1;
            this.mp1 = this.mp2;
            this.mp2 = mp;
        }

        /// <summary>
        /// Shallow copy: the new segment shares both gPoint objects with this one and has no
        /// customObj. In-place changes such as clip's CopyFrom therefore show in both.
        /// </summary>
        public virtual object Clone()
        {
            return new linesegment(this.StartPoint, this.EndPoint);
        }

        /// <summary>
        /// Clips to the x/y extent of clipbox and writes the results into the existing endpoint
        /// objects, so every other holder of these points sees the change. The points are
        /// overwritten whatever the outcome, and false is returned only when clipLineD reports 1.
        /// </summary>
        public bool clip(Box clipbox)
        {
            gPoint pResultP = new gPoint(this.mp1);
            gPoint pResultP2 = new gPoint(this.mp2);
            int clipResult = ClipLineObj.clipLineD(clipbox.Min.x, clipbox.Min.y, clipbox.Max.x, clipbox.Max.y, this.mp1, this.mp2, ref pResultP, ref pResultP2);
            this.mp1.CopyFrom(pResultP);
            this.mp2.CopyFrom(pResultP2);
            return clipResult != 1;
        }

        bool ISegment.PointOnThis(gPoint pt, bool IsInECS)
        {
            return Globals.PointOnLine3d(this.mp1, this.mp2, pt);
        }
    }
}
