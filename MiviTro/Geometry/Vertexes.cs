using System;
using System.Collections;
using System.ComponentModel;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Serialize;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Geometry
{
    /// <summary>
    /// Vertexes class, a collection of Vertex.
    /// </summary>
    [TypeConverter]
    [Editor(typeof(vdCollectionDialogEditorNOSorted), typeof(System.Drawing.Design.UITypeEditor))]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IVertexes))]
    [Guid("C7003BFC-45AF-48a2-A840-F115248F3240")]
    public partial class Vertexes : BaseObject, IEnumerable, IVDSerialise, ICloneable, IvdObjectCollection, IvdObjectCollectionAddItem, IItemTypeCollection, IVertexes, ICompareHash
    {
        public const string classname = "Vertexes";
        /// <summary>
        /// Return a string that represents this Vertexes.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            return Count.ToString() + " Items";
        }
        private vdArray<Vertex> marr = new vdArray<Vertex>();
        /// <summary>
        ///Creates a new empty Vertexes object.
        /// </summary>
        public Vertexes()
        {
            marr = new vdArray<Vertex>();
        }
        /// <summary>
        ///Creates a new empty Vertexes object.
        /// </summary>
        /// <param name="capacity">The initial capacity of the collection</param>
        public Vertexes(int capacity)
        {
            marr = new vdArray<Vertex>(capacity);
        }
        /// <summary>
        /// Clone an other Vertexes object into a new a Vertexes object.
        /// </summary>
        /// <param name="rs">The Vertexes object thaw will be cloned </param>
        public Vertexes(Vertexes rs)
        {
            marr = new vdArray<Vertex>(rs.Count);
            this.AddRange(rs);
        }
        /// <summary>
        ///Creates and converts a gPoints to Vertexes
        /// </summary>
        /// <param name="pts">The gPoints</param>
        public Vertexes(gPoints pts)
        {
            this.AddRange(pts);
        }
        /// <summary>
        ///Creates and converts a Vertex array to Vertexes
        /// </summary>
        /// <param name="items">An array of Vertex</param>
        public Vertexes(Vertex[] items)
        {
            foreach (Vertex item in items)
                this.Add(item);
        }
        /// <summary>
        /// The number of items in this Vertexes
        /// </summary>
        public int Count { get { return marr.Count; } }
        /// <summary>
        /// Gets and sets  a a Vertex  element given it's index (0 based).
        /// </summary>
        public Vertex this[int index]
        {
            get
            {
                return marr[index];
            }
            set
            {
                marr[index] = value;
            }
        }
        /// <summary>
        /// Find and return a normal vecotr of this 3D object.
        /// </summary>
        /// <returns></returns>
        public Vector GetNormal()
        {
            Vector vec;
            // This tries each run of three consecutive vertices until one gives a normal. It
            // returns null when all are collinear or there are fewer than three vertices.
            for (int i = 0; i < this.Count - 2; i++)
            {
                if (Vector.CalculateNormal3P((gPoint)this[i], this[i + 1], this[i + 2], out vec))
                    return vec;
            }
            return null;
        }
        /// <summary>
        /// Joins  two Vertexes collections together thaw have at least one common Vertex(x,y).
        /// </summary>
        /// <param name="verts1">The first Vertexes object</param>
        /// <param name="verts2">The second Vertexes object</param>
        /// <returns>The united Vertexes object or  null</returns>
        public static Vertexes Join(Vertexes verts1, Vertexes verts2)
        {
            if (verts1 == null || verts1.Count == 0 || verts2 == null || verts2.Count == 0)
                return null;
            Vertexes newVerts = new Vertexes();
            // The four end-point cases are tried in order, and the first one that matches decides
            // the join. The shared vertex is kept twice in the result.
            if (Globals.AreEqualPoint3d(verts1.Last(), verts2[0], Globals.DefaultPointEquality))
            {
                newVerts.AddRange(verts1);
                newVerts.AddRange(verts2);
                return newVerts;
            }
            if (Globals.AreEqualPoint3d(verts1.Last(), verts2.Last(), Globals.DefaultPointEquality))
            {
                newVerts.AddRange(verts1);
                newVerts.AddRange(verts2.GetReverse());
                return newVerts;
            }
            if (Globals.AreEqualPoint3d(verts1[0], verts2[0], Globals.DefaultPointEquality))
            {
                newVerts.AddRange(verts2.GetReverse());
                newVerts.AddRange(verts1);
                return newVerts;
            }
            if (Globals.AreEqualPoint3d(verts1[0], verts2.Last(), Globals.DefaultPointEquality))
            {
                newVerts.AddRange(verts2);
                newVerts.AddRange(verts1);
                return newVerts;
            }
            return null;
        }
        /// <summary>
        /// Get a transformed copy of  this Vertexes object
        /// </summary>
        /// <param name="m">The transformation matrix</param>
        /// <returns>The transformed copy</returns>
        public Vertexes GetTransformCopy(Matrix m)
        {
            Vertexes copy = new Vertexes();
            foreach (Vertex vertex in this)
                copy.Add(m.Transform(vertex));
            return copy;
        }
        /// <summary>
        /// Creates linear segments out of this Vertexes(closed or open 2d polyline).
        /// </summary>
        /// <param name="curveResolution">Curve resolution zero is automatic</param>
        /// <param name="pixelSize">The pixel size</param>
        /// <returns>Returns a gPoints collection</returns>
        public gPoints GetSamplePoints(int curveResolution, double pixelSize)
        {
            int CURVE_RESOLUTION = curveResolution;
            double GLOBAL_PIXELSIZE = pixelSize;
            // If either value is zero, both fall back to a resolution of 500 and a pixel size of
            // 1/1024 of the box height. A flat horizontal polyline gives a pixel size of 0 here.
            if (curveResolution == 0 || pixelSize == 0)
            {
                CURVE_RESOLUTION = 500;
                GLOBAL_PIXELSIZE = this.GetBox().Height / 1024;
            }

            gPoints arr = new gPoints();
            int segments = 8;

            gPoints ptsArr;
            gPoint center = new gPoint();
            double radius = 0;
            double startAngle = 0;
            double endAngle = 0;

            arr = new gPoints();
            arr.SegmentPoints = new Int32Array();

            Vertex v1 = null;
            Vertex v2 = null;

            for (int i = 0; i < this.Count - 1; i++)
            {
                v1 = this[i];
                v2 = this[i + 1];


                //test if the bulge
                if (!Globals.Bulge2Arc(v1, v2, out center, out radius, out startAngle, out endAngle))
                {
                    arr.SegmentPoints.AddItem(i);
                    arr.Add(new gPoint(v1));
                    continue;
                }
                //getPOints of the arc

                if (pixelSize == 0 && curveResolution > 0)
                    segments = curveResolution;
                else
                    segments = Globals.getArcNumSegments(CURVE_RESOLUTION, GLOBAL_PIXELSIZE, radius, endAngle - startAngle);

                ptsArr = Globals.GetArcSamplePoints(segments, radius, startAngle, endAngle);
                // The exact end point is appended so the arc always reaches its end angle. The
                // copy loop below then skips the last point, because the next segment or the final
                // vertex supplies it.
                ptsArr.Add(gPoint.Polar(new gPoint(), endAngle, radius));
                // Arcs are built counter-clockwise. A negative bulge means clockwise, so the
                // sample points are reversed.
                if (this[i].Bulge < 0)
                    ptsArr.Reverse();

                ptsArr.Translate(center.x, center.y, center.z);
                for (int Counter = 0; Counter < ptsArr.Count - 1; Counter++)
                {
                    // SegmentPoints records, for each output point, the index of the source vertex
                    // whose segment it came from.
                    arr.SegmentPoints.AddItem(i);
                    arr.Add(ptsArr[Counter]);
                }
            }
            // v2 is null only when there are fewer than two vertices, in which case the result is
            // empty.
            if (v2 != null)
            {
                arr.SegmentPoints.AddItem(this.Count - 1);
                arr.Add(new gPoint(v2));
            }

            return arr;

        }
        /// <summary>
        /// Check if theare is a vertex with bulge.
        /// </summary>
        /// <returns></returns>
        public bool HasBulges()
        {
            Vertex item;
            foreach (object obj in this)
            {
                item = ((Vertex)obj);
                if (!Globals.AreEqual(item.Bulge, 0, Globals.DefaultBulgeEquality))
                    return true;
            }

            return false;
        }
        /// <summary>
        /// Adds a Vertex to this Vertexes
        /// </summary>
        /// <param name="x">X component</param>
        /// <param name="y">Y component</param>
        /// <param name="z">Z component</param>
        /// <param name="bulge">bulge of this Vertex</param>
        public void Add(double x, double y, double z, double bulge)
        {
            Add(new Vertex(x, y, z, bulge));
        }
        /// <summary>
        /// Adds a Vertex to this Vertexes
        /// </summary>
        /// <param name="value">A Vertex to be added at the end of  collection</param>
        public void Add(Vertex value)
        {
            marr.AddItem(value);
        }
        void IvdObjectCollectionAddItem.AddItem(object value)
        {
            Add(value as Vertex);
        }
        /// <summary>
        /// Adds a Vertex to this Vertexes
        /// </summary>
        /// <param name="item">A Vertex to be added at the end of  collection</param>
        public void Add(object item)
        {
            Add(item as Vertex);
        }
        /// <summary>
        /// Adds a Vertex to this Vertexes
        /// </summary>
        /// <param name="value">A Vertex to be added at the end of  collection</param>
        public void Add(gPoint value)
        {
            marr.AddItem(new Vertex(value));
        }
        /// <summary>
        /// Changes a Vertex order to have it's order last (top) in collection.
        /// </summary>
        /// <param name="Object">The Vertex to be changed</param>
        /// <param name="ToBack">Wether to change the order and make it first</param>
        public void ChangeOrder(Vertex Object, bool ToBack)
        {
            marr.ChangeOrder(Object, ToBack);
        }
        /// <summary>
        /// Removes all Vertex from this Vertexes
        /// </summary>
        public void RemoveAll()
        {
            marr.RemoveAll();
        }
        /// <summary>
        /// Ensures the capacity of this collection.
        /// </summary>
        /// <param name="min">The minimum capacity to ensure</param>
        public void EnsureCapacity(int min)
        {
            marr.EnsureCapacity(min);
        }
        /// <summary>
        /// Returns an enumerator that iterates through all Vertexes.
        /// </summary>
        /// <returns>An IEnumerator object that can be used to  iterate through the Vertex entities.</returns>
        public IEnumerator GetEnumerator()
        {
            return marr.GetEnumerator();
        }
        /// <summary>
        /// Inserts  a Vertex to the given  0 based index position.
        /// </summary>
        /// <param name="index">0 based index position</param>
        /// <param name="Object"></param>
        public void InsertAt(int index, Vertex Object)
        {
            marr.InsertAt(index, Object);
        }
        /// <summary>
        /// Removes a Vertex from the given  0 based index position.
        /// </summary>
        /// <param name="index">0 based index position</param>
        public void RemoveAt(int index)
        {
            marr.RemoveAt(index);
        }
        /// <summary>
        /// Removes a Vertexe from this Vertexes.
        /// </summary>
        /// <param name="Object">The Vertex to be removed</param>
        /// <returns>True if success,False fail</returns>
        public bool RemoveItem(Vertex Object)
        {
            return marr.RemoveItem(Object);
        }
        /// <summary>
        /// Gets a cloned reversed copy of this Vertexes.
        /// </summary>
        /// <returns></returns>
        public Vertexes GetReverse()
        {
            Vertexes rVerts = new Vertexes();
            for (int i = this.Count - 1; i >= 0; i--)
            {
                // A bulge belongs to the segment that starts at its vertex. After reversing,
                // vertex i starts the segment that used to end at it, so it takes vertex i-1's
                // bulge with the sign flipped.
                Vertex newVertex = (Vertex)this[i].Clone();
                if (i != 0)
                    newVertex.Bulge = this[i - 1].Bulge * -1;
                else
                    newVertex.Bulge = this.Last().Bulge * -1;

                rVerts.Add(newVertex);
            }
            return rVerts;
        }
        /// <summary>
        /// Reverses this Vertexes
        /// </summary>
        public void Reverse()
        {
            Vertexes newVerts = this.GetReverse();

            this.RemoveAll();

            foreach (Vertex newVertex in newVerts)
            {
                this.Add(newVertex);
            }
        }
        /// <summary>
        /// Clones a Vertexes and returns a new one
        /// </summary>
        /// <returns></returns>
        public object Clone()
        {
            Vertexes newObj = new Vertexes();
            newObj.AddRange(this);
            return newObj;
        }
        /// <summary>
        /// Adds a range of object to this collection.(Creates a copy of Vertexes container only).
        /// </summary>
        /// <param name="c"></param>
        public void AddRange(Vertexes c)
        {
            // The vertices are cloned, so the two collections never share Vertex objects.
            foreach (Vertex vertex in c)
                this.Add((Vertex)vertex.Clone());
        }
        /// <summary>
        /// Converts and adds a range of gPoint items to this collection.(Creates a copy of the container only).
        /// </summary>
        /// <param name="c"></param>
        public void AddRange(gPoints c)
        {
            foreach (gPoint point in c)
                this.Add(new Vertex(point));
        }

        /// <summary>
        /// Finds the given point, and returns it's 0 based index in the collection.
        /// </summary>
        /// <param name="pt">The gPoints to search</param>
        /// <returns>The 0 based index</returns>
        public int FindVertexPoint(gPoint pt)
        {
            int index = 0;
            foreach (Vertex vertex in this)
            {
                if (((gPoint)vertex).AreEqual(pt, Globals.DefaultPointEquality))
                    return index;
                index++;
            }
            return -1;
        }
        public void makeClosed()
        {
            if (this.IsClosed())
                return;
            if (Count > 0)
                Add(new Vertex(this[0]));
        }
        /// <summary>
        /// Check  whether this polyline is closed or not.
        /// </summary>
        /// <param name="Equality">Compare value of double</param>
        /// <returns></returns>
        public bool IsClosed(double Equality)
        {
            if (Count <= 1)
                return false;
            // Closure is judged by comparing the first and last coordinates within the tolerance.
            // A single vertex is never closed.
            return this.Last() != null && Globals.AreEqual(this[0].x, this.Last().x, Equality) && Globals.AreEqual(this[0].y, this.Last().y, Equality) && Globals.AreEqual(this[0].z, this.Last().z, Equality);
        }
        /// <summary>
        /// Check  whether this polyline is closed or not.
        /// </summary>
        /// <returns></returns>
        public bool IsClosed()
        {
            return IsClosed(Globals.DefaultPointEquality);
        }
        /// <summary>
        /// Check whether this Vertexes is a 2D collection with coplanar Z components.
        /// </summary>
        /// <param name="equality">The compare equality</param>
        /// <returns>True if success,False otherwise</returns>
        public bool Is2D(double equality)
        {
            return Is2D(equality, new Vector(0d, 0d, 1d));
        }
        /// <summary>
        /// Check whether this Vertexes is a 2D collection with coplanar Z components.
        /// </summary>
        /// <param name="equality">The compare equality</param>
        /// <param name="planeNormal">The ELEVATION this VERTEXES PLANE</param>
        /// <returns>True if success,False otherwise</returns>
        public bool Is2D(double equality, Vector planeNormal)
        {
            Matrix mat = new Matrix();
            mat.ApplyWCS2ECS(planeNormal);
            // Every vertex is moved into the plane's coordinate system. The list counts as 2D when
            // all the resulting z values match the first one.
            double zValue = 0; int startIndex = 0;
            foreach (gPoint item in this)
            {
                gPoint pt = mat.Transform(item);
                if (startIndex == 0)
                    zValue = pt.z;
                else if (!Globals.AreEqual(pt.z, zValue, equality))
                    return false;
                startIndex++;
            }
            return true;
        }
        /// <summary>
        /// Normalize the bulges of a closed vertexes.
        /// Bulge is 0 ,splits into two arcs with somewhat less than 90 degrees sweep angle.
        /// Bulge is 1,splits into two arcs with  90 degrees sweep angle.
        /// Bulge is >1 and <2, two arcs retaining the initial arc.
        /// Bulge>2 creates a chord that bulges (at 180 degrees) for the initial arc sweep angle.
        /// </summary>
        public void NormalizeBulges()
        {
            if (Count < 2)
                return;
            Vertexes verts = new Vertexes();

            gPoint fixedCenter;
            double radius, sa, ea, fixedBulge;
            Vertex v2;
            for (int i = 0; i < Count - 1; i++)
            {
                Vertex v1 = this[i];

                // Bulges within tolerance of -1, 0 or 1 are snapped to those exact values, so that
                // a near half-circle is not split.
                fixedBulge = v1.Bulge;
                if (Globals.AreEqual(fixedBulge, -1, Globals.DefaultBulgeEquality))
                    fixedBulge = -1;
                else if (Globals.AreEqual(fixedBulge, 1, Globals.DefaultBulgeEquality))
                    fixedBulge = 1;
                else if (Globals.AreEqual(fixedBulge, 0, Globals.DefaultBulgeEquality))
                    fixedBulge = 0;

                // An arc with |bulge| > 1 sweeps more than 180 degrees. It is split at its
                // mid-angle into two arcs of half the sweep, and both halves get the same bulge.
                if (Math.Abs(fixedBulge) > 1)
                {
                    v2 = this[i + 1];
                    if (Globals.Bulge2Arc(v1, v2, out fixedCenter, out radius, out sa, out ea))
                    {
                        // Example: a 270 degree arc gives deltaAngle 135 degrees. The new bulge
                        // works out to tan(135/4 degrees), about 0.67. This matches bulge =
                        // tan(sweep/4) for each half.
                        double deltaAngle = Globals.FixAngle(ea - sa) / 2;
                        double d = Math.Abs(radius - Math.Cos(deltaAngle / 2) * radius);
                        double fixedDistance = 2 * d / Math.Tan(deltaAngle / 4);
                        double newfixedBulge = 2 * d / fixedDistance;

                        var pt = fixedCenter.Polar(sa + deltaAngle, radius);
                        if (fixedBulge < 0) newfixedBulge = newfixedBulge * -1;
                        verts.Add(new Vertex(v1.x, v1.y, v1.z, newfixedBulge));
                        verts.Add(new Vertex(pt.x, pt.y, pt.z, newfixedBulge));
                        continue;
                    }
                    // If Bulge2Arc fails (for example when both ends are the same point), the
                    // segment is kept as a straight line.
                    fixedBulge = 0;
                }
                verts.Add(new Vertex(v1.x, v1.y, v1.z, fixedBulge));
            }
            // The last vertex is added as the same object, not a copy. Its bulge only matters for
            // a closing segment.
            verts.Add(this[Count - 1]);
            RemoveAll();
            foreach (Vertex item in verts)
                Add(item);
        }
        /// <summary>
        /// Remove the in line Vertex of this collection .
        /// </summary>
        /// <returns>The number of removed Vertex</returns>
        public int RemoveInLinePoints()
        {
            return RemoveInLinePoints(Globals.DefaultLinearEquality);
        }
        /// <summary>
        /// Remove the in line Vertex of this collection .
        /// </summary>
        /// <param name="equality"> The equality value</param>
        /// <returns>The number of removed Vertex</returns>
        public int RemoveInLinePoints(double equality)
        {
            int result = 0;
            if (Count < 3)
                return result;

            // The linear tolerance is global, so it is set for the whole pass and restored at the
            // end. An early return or an exception between these two points would leave it
            // changed.
            double mEq = Globals.DefaultLinearEquality;
            Globals.DefaultLinearEquality = equality;
            for (int i = 1; i < Count - 1; i++)
            {
                // Two neighbouring arcs that bulge the same way and share a centre and radius are
                // merged into one arc. The middle vertex is then dropped.
                if (this[i - 1].Bulge != 0 && this[i].Bulge != 0)
                {
                    if ((this[i - 1].Bulge > 0 && this[i].Bulge > 0 || this[i - 1].Bulge < 0 && this[i].Bulge < 0))
                    {
                        gPoint center1, center2;
                        double R1, R2, sa1, sa2, ea1, ea2;

                        if (Globals.Bulge2Arc(this[i - 1], this[i], out center1, out R1, out sa1, out ea1))
                        {
                            if (Globals.Bulge2Arc(this[i], this[i + 1], out center2, out R2, out sa2, out ea2))
                            {
                                double D = this[i - 1].Distance2D(this[i + 1]);
                                //check the distance
                                if (Globals.AreEqualLength(D, 0))
                                    continue;
                                if (center1.AreEqual(center2) && Globals.AreEqualLength(R1, R2))
                                {
                                    double alpha = 0;
                                    if (this[i - 1].Bulge > 0)
                                        alpha = Globals.FixAngle(ea2 - sa1);
                                    else
                                        alpha = Globals.FixAngle(ea1 - sa2);

                                    // For a positive bulge the merged sweep runs from the first
                                    // arc's start to the second arc's end. For a negative bulge
                                    // the order is mirrored. The chord D and this sweep give the
                                    // new bulge.
                                    double newBulge = Globals.Arc2BulgeChord(center1, R1, D, alpha);
                                    if (this[i - 1].Bulge < 0)
                                        newBulge = newBulge * -1;
                                    this[i - 1].Bulge = newBulge;
                                    RemoveAt(i);
                                    // After RemoveAt the next vertex moves into slot i, so i is
                                    // stepped back to test it against the new neighbour.
                                    i--;
                                    result++;
                                }
                                continue;
                            }
                        }
                    }
                }
                //alli lina vertexes
                if (this[i - 1].Bulge == 0 && this[i].Bulge == 0)
                {
                    if (Globals.PointOnLine3d(this[i - 1].AsgPoint(), this[i + 1].AsgPoint(), this[i].AsgPoint()))
                    {
                        RemoveAt(i);
                        i--;
                        result++;
                    }
                }
            }
            Globals.DefaultLinearEquality = mEq;
            return result;
        }
        /// <summary>
        /// Check if this Vertexes self intersect.
        /// </summary>
        /// <returns>True if this Vertexes self intersect otherwise false.</returns>
        public bool SelfIntersect()
        {
            // Globals.DefaultPointEquality is shared global state. It is swapped for the
            // self-intersect tolerance during the test and restored afterwards. An exception in
            // between would leave the tolerance changed.
            bool breakOpenPoly = false;
            double equality = Globals.DefaultPointEquality;
            Globals.DefaultPointEquality = Globals.DefaultSelfIntersectEquality;
            gPoints pts = null;
            if (SelfIntersect(out pts, true) == 0)
                breakOpenPoly = false;
            else
                breakOpenPoly = true;

            Globals.DefaultPointEquality = equality;
            return breakOpenPoly;
        }

        /// <summary>
        /// Returns the self intersecting points  and the number of intersecting points.
        /// </summary>
        /// <param name="pts">The intersecting points</param>
        /// <returns>The number of intersecting points</returns>
        public int SelfIntersect(out gPoints pts)
        {
            pts = new gPoints();
            return SelfIntersect(out pts, false);
        }
        internal int SelfIntersect(out gPoints pts, bool breakOnFirstPoint)
        {
            pts = new gPoints();

            Vertex vertex1, vertex2, vertex3, vertex4;

            gPoint arc1center, arc2center;
            gPoint pos1 = new gPoint();
            gPoint pos2 = new gPoint();
            double R1, sa1, ea1, R2, sa2, ea2;
            int numPoints = 0;
            int numNotEqual = 0;
            for (int i = 0; i < Count - 1; i++)
            {
                vertex1 = this[i];
                vertex2 = this[i + 1];

                bool hasBulge1 = Globals.Bulge2Arc(vertex1, vertex2, out arc1center, out R1, out sa1, out ea1);
                // The inner loop starts at i + 1, so each pair of segments is tested once. The
                // closing segment from the last vertex back to the first is never tested.
                for (int j = i + 1; j < Count - 1; j++)
                {
                    vertex3 = this[j];
                    vertex4 = this[j + 1];
                    bool hasBulge2 = Globals.Bulge2Arc(vertex3, vertex4, out arc2center, out R2, out sa2, out ea2);

                    if (!hasBulge1 && !hasBulge2)
                    {
                        // For two straight segments only pos1 is filled. pos2 keeps its value from
                        // an earlier pair, which is why the numPoints == 2 branch runs only when
                        // the intersection call reports two hits.
                        numPoints = Globals.IntersectionLL2D(vertex1, vertex2, vertex3, vertex4, pos1);
                    }
                    else if (!hasBulge1 && hasBulge2)
                        numPoints = Globals.IntersectionLC2D(vertex1, vertex2, arc2center, R2, pos1, pos2);
                    else if (hasBulge1 && !hasBulge2)
                        numPoints = Globals.IntersectionLC2D(vertex3, vertex4, arc1center, R1, pos1, pos2);
                    else if (hasBulge1 && hasBulge2)
                        numPoints = Globals.IntersectionCC2D(arc1center, R1, arc2center, R2, pos1, pos2);

                    if (numPoints > 0)
                    {
                        if (!pos1.AreEqual(vertex1) && !pos1.AreEqual(vertex2) && !pos1.AreEqual(vertex3) && !pos1.AreEqual(vertex4))
                        {
                            if (!hasBulge1 && !hasBulge2)
                            {
                                // The intersection routines work on infinite lines and full
                                // circles, so each hit is accepted only if it lies on both real
                                // segments or arcs.
                                if (Globals.PointOnLine(vertex1, vertex2, pos1) && Globals.PointOnLine(vertex3, vertex4, pos1))
                                {
                                    numNotEqual++;
                                    pts.Add(new gPoint(pos1));
                                }
                            }
                            else if (!hasBulge1 && hasBulge2)
                            {
                                if (Globals.PointOnLine(vertex1, vertex2, pos1) && Globals.PointOnArc(arc2center, R2, sa2, ea2, pos1))
                                {
                                    numNotEqual++;
                                    pts.Add(new gPoint(pos1));
                                }
                            }
                            else if (hasBulge1 && !hasBulge2)
                            {
                                if (Globals.PointOnArc(arc1center, R1, sa1, ea1, pos1) && Globals.PointOnLine(vertex3, vertex4, pos1))
                                {
                                    numNotEqual++;
                                    pts.Add(new gPoint(pos1));
                                }
                            }
                            else if (hasBulge1 && hasBulge2)
                            {
                                if (Globals.PointOnArc(arc1center, R1, sa1, ea1, pos1) && Globals.PointOnArc(arc2center, R2, sa2, ea2, pos1))
                                {
                                    numNotEqual++;
                                    pts.Add(new gPoint(pos1));
                                }
                            }
                        }
                        // With breakOnFirstPoint set, the method returns as soon as one real
                        // crossing is found. The returned count is then 1, not the full number of
                        // crossings.
                        if (breakOnFirstPoint && numNotEqual == 1)
                            return numNotEqual;
                    }
                    if (numPoints == 2)
                    {
                        if (!pos2.AreEqual(vertex1) && !pos2.AreEqual(vertex2) && !pos2.AreEqual(vertex3) && !pos2.AreEqual(vertex4))
                        {
                            if (!hasBulge1 && !hasBulge2)
                            {
                                if (Globals.PointOnLine(vertex1, vertex2, pos2) && Globals.PointOnLine(vertex3, vertex4, pos2))
                                {
                                    numNotEqual++;
                                    pts.Add(new gPoint(pos2));
                                }
                            }
                            else if (!hasBulge1 && hasBulge2)
                            {
                                if (Globals.PointOnLine(vertex1, vertex2, pos2) && Globals.PointOnArc(arc2center, R2, sa2, ea2, pos2))
                                {
                                    numNotEqual++;
                                    pts.Add(new gPoint(pos2));
                                }
                            }
                            else if (hasBulge1 && !hasBulge2)
                            {
                                if (Globals.PointOnArc(arc1center, R1, sa1, ea1, pos2) && Globals.PointOnLine(vertex3, vertex4, pos2))
                                {
                                    numNotEqual++;
                                    pts.Add(new gPoint(pos2));
                                }
                            }
                            else if (hasBulge1 && hasBulge2)
                            {
                                if (Globals.PointOnArc(arc1center, R1, sa1, ea1, pos2) && Globals.PointOnArc(arc2center, R2, sa2, ea2, pos2))
                                {
                                    numNotEqual++;
                                    pts.Add(new gPoint(pos2));
                                }
                            }
                        }
                        if (breakOnFirstPoint && numNotEqual == 1)
                            return numNotEqual;
                    }
                }
            }
            return numNotEqual;
        }
        /// <summary>
        /// Remove the "equal" Vertex in this Vertexes
        /// </summary>
        /// <param name="equality">The compare equality</param>
        public void RemoveEqualPoints(double equality)
        {
            if (this.Count < 2)
                return;
            // The list is reversed before and after the pass so that, when points repeat, the
            // surviving vertex keeps a non-zero bulge from the duplicates in the reversed order.
            // The final Reverse restores the direction and the bulge signs.
            this.Reverse();
            Vertexes verts = new Vertexes();
            int id = 0;
            verts.Add(this[0]);
            for (int i = 1; i < this.Count; i++)
            {
                if (Globals.AreEqual(verts[id].Distance3D(this[i]), 0, equality))
                {
                    if (this[i].Bulge != 0)
                        verts[id].Bulge = this[i].Bulge;
                    continue;
                }
                else
                {
                    verts.Add(this[i]);
                    id++;
                }
            }
            RemoveAll();
            this.AddRange(verts);
            this.Reverse();
        }
        /// <summary>
        /// Remove the "equal" Vertex in this Vertexes
        /// </summary>
        public void RemoveEqualPoints()
        {
            RemoveEqualPoints(Globals.DefaultPointEquality);
        }
        /// <summary>
        /// A helper method to access the last Vertex
        /// </summary>
        /// <returns></returns>
        public Vertex Last()
        {
            if (this.Count > 0)
                return (Vertex)this[Count - 1];
            return null;
        }

        /// <summary>
        /// Gets the Bounding Box of this container.
        /// </summary>
        /// <returns></returns>
        public Box GetBox()
        {
            // The box holds the vertices only. Arc bulges that reach past their end points are not
            // included.
            Box bBox = new Box();
            foreach (Vertex item in this)
                bBox.AddPoint(item);
            return bBox;
        }

        /// <summary>
        /// Calculates the length of this Vertexes.
        /// </summary>
        /// <returns>The length</returns>
        public double Length()
        {
            double length = 0;
            // Only chord lengths are summed; arc bulges are not taken into account.
            for (int i = 0; i < this.Count - 1; i++)
            {
                length += this[i].Distance3D(this[i + 1]);
            }
            return length;
        }
        /// <summary>
        /// Calculates the area of this closed polyline.
        /// </summary>
        /// <param name="CheckSelfIntersect"></param>
        /// <returns></returns>
        public double Area(bool CheckSelfIntersect)
        {
            if (marr.Count == 0)
                return 0;
            gPoints pts = new gPoints();
            foreach (Vertex vertex in this)
                pts.Add(vertex);
            // Self-intersection is only computed when there are arcs. Otherwise the requested flag
            // goes straight to the point-based area.
            if (CheckSelfIntersect && this.HasBulges())
                CheckSelfIntersect = this.SelfIntersect();
            double area = pts.Area(false, CheckSelfIntersect);
            double Radius, StartAngle, EndAngle;
            gPoint Center;
            double CosA, chordDist, delta, AreaSeg;
            Vertex vertex1, vertex2;
            // Every segment including the closing one (last to first) adds its arc segment area.
            // So the polyline is treated as closed even without a repeated end point.
            for (int i = 0; i < Count; i++)
            {
                vertex1 = this[i];

                if (i == Count - 1)
                    vertex2 = this[0];
                else
                    vertex2 = this[i + 1];

                if (Globals.Bulge2Arc(vertex1, vertex2, out Center, out Radius, out StartAngle, out EndAngle))
                {
                    chordDist = vertex1.Distance2D(vertex2);
                    // The sweep angle is 4*atan(|bulge|). For example, a bulge of 1 gives 180
                    // degrees and a half circle of area pi*R*R/2.
                    delta = Math.Atan(System.Math.Abs(vertex1.Bulge)) * 4;
                    CosA = Radius - Radius * Math.Cos(delta / 2);
                    AreaSeg = delta / 2 * Radius * Radius;
                    AreaSeg += chordDist * (CosA - Radius) / 2;
                    // The arc cap is added or taken away by the bulge sign. The result therefore
                    // has a sign, and it depends on the direction of travel.
                    area += -1 * (vertex1.Bulge / Math.Abs(vertex1.Bulge)) * AreaSeg;
                }
            }
            return area;
        }
        /// <summary>
        /// Calculates the area of this closed polyline and checks for selfintersecting.
        /// </summary>
        public double Area()
        {
            return Area(true);
        }
        /// <summary>
        /// Serializes this Vertexes
        /// </summary>
        /// <param name="serializer">The serializer that will save the Vertexes.</param>
        public void Serialize(Serializer serializer)
        {
            // Streamed layout: an Int32 count, then four doubles (x, y, z, bulge) per vertex, all
            // Base64 encoded under the field name "streamed". DeSerialize reads the same order
            // back.
            if ((serializer.vdExportFlags & vdExportFlagsEnum.UseStreamedArrays) != 0)
            {
                try
                {
                    System.IO.MemoryStream str1 = new System.IO.MemoryStream();
                    System.IO.BinaryWriter wri1 = new System.IO.BinaryWriter(str1);
                    wri1.Write(Count);
                    foreach (Vertex item in this)
                    {
                        wri1.Write(item.x);
                        wri1.Write(item.y);
                        wri1.Write(item.z);
                        wri1.Write(item.Bulge);
                    }
                    wri1.Flush();
                    // GetBuffer may be larger than the written data, so only str1.Length bytes are
                    // encoded.
                    serializer.Serialize(Convert.ToBase64String(str1.GetBuffer(), 0, (int)str1.Length), "streamed");
                    wri1.Close();
                    return;
                }
                catch { }
            }
            marr.Serialize(serializer);
        }
        /// <summary>
        /// Loads  this Vertexes members from the given deserializer.
        /// </summary>
        /// <param name="fieldname">The field name.</param>
        /// <param name="value">The value.</param>
        /// <param name="deserializer">The deserializer that will load the Vertexes</param>
        /// <returns>True if success,False fail</returns>
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "streamed")
            {
                System.IO.MemoryStream str1 = new System.IO.MemoryStream(Convert.FromBase64String(value as string));
                System.IO.BinaryReader rd1 = new System.IO.BinaryReader(str1);
                int count = rd1.ReadInt32();
                for (int i = 0; i < count; i++)
                {
                    Vertex vertex = new Vertex();
                    vertex.x = rd1.ReadDouble();
                    vertex.y = rd1.ReadDouble();
                    vertex.z = rd1.ReadDouble();
                    vertex.Bulge = rd1.ReadDouble();
                    this.Add(vertex);
                }
                rd1.Close();
                return true;
            }
            return marr.DeSerialize(deserializer, fieldname, value);
        }

        Type IItemTypeCollection.ItemType { get { return typeof(Vertex); } }
        bool IvdObjectCollection.RemoveItem(object item)
        {
            return RemoveItem(item as Vertex);
        }
        bool IvdObjectCollection.FindItem(object item)
        {
            return ((IvdObjectCollection)this).GetObjectRealPosition(item as Vertex) >= 0;
        }
        object IvdObjectCollection.Item(int Index)
        {
            return marr[Index];
        }
        int IvdObjectCollection.GetObjectRealPosition(object item)
        {
            return marr.GetObjectRealPosition(item as Vertex);
        }
        void IvdObjectCollection.InsertAt(int index, object item)
        {
            InsertAt(index, item as Vertex);
        }
        void IvdObjectCollection.MakeIndexDictionary()
        {
            marr.MakeIndexDictionary();
        }
        void IvdObjectCollection.ClearIndexDictionary()
        {
            marr.ClearIndexDictionary();
        }
        public Vertex[] ArrayItems
        {
            get
            {
                return marr.ArrayItems;
            }
        }
        public override bool Equals(object other)
        {
            if (other == null)
                return false;
            if (ReferenceEquals(this, other))
                return true;
            Vertexes otherVertexes = other as Vertexes;

            if (otherVertexes == null || otherVertexes.Count != this.Count)
                return false;
            // A precision of zero or below compares vertices with Equals. Otherwise they are
            // compared at the global decimal precision.
            if (Math.Max(0, Globals.CompareDecimalPrecision) == 0)
            {
                for (int counter = 0; counter < otherVertexes.Count; counter++)
                {
                    if (!this[counter].Equals(otherVertexes[counter]))
                        return false;
                }
            }
            else
            {
                for (int counter = 0; counter < otherVertexes.Count; counter++)
                {
                    if (!this[counter].AreEqual(otherVertexes[counter], Globals.CompareDecimalPrecision))
                        return false;
                }
            }

            return true;
        }

        public int GetCompareHashCode()
        {
            // Collections longer than the global limit all hash to 0, so the per-vertex hashing is
            // skipped.
            if (Globals.CompareCollectionLimit > 0 && Count > Globals.CompareCollectionLimit)
                return 0;

            unchecked
            {
                int hashCode = 17;
                for (int i = 0; i < Count; i++)
                {
                    hashCode = hashCode * 31 + Globals.GetCompareHash(this[i]);
                }
                return hashCode;
            }
        }
        public override int GetHashCode()
        {
            return base.GetHashCode();
        }
    }
}
