using System;
using System.Collections;
using System.ComponentModel;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;

namespace MiviTro.Geometry
{

    #region class gTriangles 
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IgTriangles))]
    [Guid("BD2817FC-445D-48d6-A468-082387A5DE6C")]
    public class gTriangles : BaseObject, IEnumerable, IVDSerialise, ICloneable, IgTriangles, ICompareHash
    {
        public const string classname = "gTriangles";
        #region Membership
        /// <summary>
        /// Backing list. Every triangle added through AddItem, Add or InsertAt is stored by
        /// reference, except in AddRange, which clones.
        /// </summary>
        private vdArray<gTriangle> mList=new vdArray<gTriangle>();
        #endregion

        /// <summary>
        /// Adds the specified object at the end of the List.
        /// </summary>
        /// <param name="value">The object to add to the List.</param>
        public void AddItem(gTriangle value)
        {
            mList.AddItem(value);
        }

        #region Members
        public void Add(Object item)
        {
            // A non-gTriangle argument becomes null through "as", and that null is added to the
            // list. Enumerating code that casts each item will then meet a null entry.
            this.AddItem(item as gTriangle);
        }
        public IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }
        public virtual gTriangle this[int index]
        {
            get
            {
                return mList[index];
            }
            set
            {
                this.mList[index]=value;
            }
        }
        public virtual int Count
        {
            get
            {
                return this.mList.Count;
            }
        }
        /// <summary>
        /// Add a triangle collection to this, the inputTriangles will be cloned
        /// no references to inputTriangles maintained.
        /// </summary>
        /// <param name="c">Triangles collection</param>
        public void AddRange(MiviTro.Geometry.gTriangles c)
        {
            // A null collection is ignored, so nothing is added.
            if(c==null) return;
            foreach(gTriangle p in c) 
                this.mList.AddItem((gTriangle)p.Clone());
        }
        /// <summary>
        /// Clones the collection.
        /// </summary>
        public object Clone()
        {
            
            gTriangles b=new MiviTro.Geometry.gTriangles();
            // This is a deep copy, because AddRange clones every triangle. Transforming the clone
            // leaves this collection untouched.
            b.AddRange(this);
            return b;
        }
        /// <summary>
        /// Transformes the object based on the input matrix.
        /// </summary>
        /// <param name="xform">The matrix to transform by.</param>
        public void TransformBy(Matrix xform)
        {
            foreach(object p in this) ((gTriangle)p).TransformBy(xform);
        }
        /// <summary>
        /// Slices the triangles (on X-Y Plane) to triangles that are above X-Y and under X-Y. 
        /// </summary>
        /// <returns>The clipped triangle collection.</returns>
        private gTriangles slice0()
        {
            gTriangles clippedTris=new gTriangles();
            gPoint p1,p2,p3;
            foreach(gTriangle t in this)
            {
                p1=t.P1;p2=t.P2;p3=t.P3;
                // True when at least one vertex lies strictly above z=0 beyond the 1e-07 band.
                // Otherwise the whole triangle is below or on the plane and is skipped.
                if(!(Globals.AreEqual(p1.z,0.0,1e-07)||p1.z<0)|| !(Globals.AreEqual(p2.z,0.0,1e-07)||p2.z<0)|| !(Globals.AreEqual(p3.z,0.0,1e-07)||p3.z<0))
                {
                   // All three vertices are at or above the plane, so the triangle is kept whole
                   // without splitting.
                   if(Globals.AreEqual(p1.z,0.0,1e-07)||p1.z>0)
                    {
                        if(Globals.AreEqual(p2.z,0.0,1e-07)||p2.z>0)
                        {
                            if(Globals.AreEqual(p3.z,0.0,1e-07)||p3.z>0)
                            {
                                clippedTris.AddItem(t);
                                continue;
                            }
                        }
                   }
                    gPoint inter1,inter2,inter3;
                    // Each edge is tested against the plane built from a default Vector and the
                    // origin point. This relies on those defaults describing the z=0 plane in the
                    // transformed space. A result of 1 means the edge crosses it once.
                    int n1=Globals.Intersection3DSegmentPlane(p1,p2,new Vector(),new gPoint(),out inter1);
                    int n2=Globals.Intersection3DSegmentPlane(p2,p3,new Vector(),new gPoint(),out inter2);
                    int n3=Globals.Intersection3DSegmentPlane(p3,p1,new Vector(),new gPoint(),out inter3);

                    // Edges p1-p2 and p2-p3 both cross, so p2 is alone on its side. If p2 is
                    // above, the kept piece is one triangle with p2 as its apex. Otherwise the
                    // quadrilateral p1, p3, inter2, inter1 is kept as two triangles.
                    if(n1==1&&n2==1)
                    {
                        if(p2.z>0)
                        {
                            clippedTris.AddItem(new gTriangle(p2,inter1,inter2));
                            continue;
                        }
                        clippedTris.AddItem(new gTriangle(p1,p3,inter2));
                        clippedTris.AddItem(new gTriangle(p1,inter2,inter1));
                        continue;

                    }
                    else if(n1==1&&n3==1)
                    {
                        if(p1.z>0)
                        {
                            clippedTris.AddItem(new gTriangle(p1,inter3,inter1));
                            continue;
                        }
                        clippedTris.AddItem(new gTriangle(p3,p2,inter1));
                        clippedTris.AddItem(new gTriangle(p3,inter1,inter3));
                        continue;
                    }
                    else if(n2==1&&n3==1)
                    {
                        if(p3.z>0)
                        {
                            clippedTris.AddItem(new gTriangle(p3,inter2,inter3));
                            continue;
                        }
                        clippedTris.AddItem(new gTriangle(p2,p1,inter3));
                        clippedTris.AddItem(new gTriangle(p2,inter3,inter2));
                    }
                }
            }
            // A triangle whose edge crossings match none of the three pairs adds nothing. For
            // example, a vertex lying exactly on the plane with only one edge crossing gives no
            // pair.
            return clippedTris;
        }
        /// <summary>
        /// Calculates the volume of all triangles.
        /// </summary>
        /// <remarks>
        /// Warning: the last parameter of vertexes should be z&gt;=0 (no vertex should be placed under the X-Y) 
        /// Warning: (No normalization) 
        ///	If normal vector parameter of function was not unit vector then the result must normalize to unit: 
        ///	pnormal=normalize( pnormal), so  volumn2=volume and volume1=normalize( volume) 
        ///	And volume=volume1*normal.Length 
        /// </remarks>
        /// <returns>The volume.</returns>
        private double Volume0()
        {
            double volumn=0.0;
            foreach(gTriangle p in this)
            {
                volumn+=System.Math.Abs(p.Volume());
            }
            return volumn;
        }
        /// <summary>
        /// Slices the triangle collection with a plane.
        /// </summary>
        /// <param name="origin">The origin of the plane.</param>
        /// <param name="direction">The normal of the plane.</param>
        /// <returns>The clipped triangle collection.</returns>
        public MiviTro.Geometry.gTriangles slice(gPoint origin,MiviTro.Geometry.Vector direction)
        {
            // Moves the origin to the plane's point and then turns the plane normal into the local
            // Z axis. The plane then becomes z=0 for slice0.
            Matrix m=new Matrix();
            m.TranslateMatrix(new gPoint()-origin);
            m.ApplyWCS2ECS(direction);
            // The slicing runs on a clone, so the transform never changes this collection.
            gTriangles c=((gTriangles)this.Clone());
            c.TransformBy(m);

            gTriangles b= c.slice0();
            // Maps the cut triangles back to the original coordinates.
            b.TransformBy(m.GetInvertion());
            return b;
        }
        /// <summary>
        /// Calculates the volume of all triangles beneath a plane.
        /// </summary>
        /// <param name="origin">The origin of the plane.</param>
        /// <param name="direction">The normal of the plane.</param>
        /// <returns>The volume.</returns>
        public double Volume(gPoint origin,MiviTro.Geometry.Vector direction)
        {
            Matrix m=new Matrix();
            m.TranslateMatrix(new gPoint()-origin);
            m.ApplyWCS2ECS(direction);
            gTriangles c=((gTriangles)this.Clone());
            c.TransformBy(m);
            
            return  c.slice0().Volume0();
        }
        /// <summary>
        /// Calculates the area of the 2D triangles.
        /// </summary>
        /// <returns>The trinagle area.</returns>
        public double Area()
        {
            double ar=0;
            foreach(gTriangle p in this)
            {
                ar+=p.Area();
            }
            return ar;
        }
        /// <summary>
        /// Removes all items from this collection.
        /// </summary>
        public void RemoveAll() => mList.RemoveAll();
        /// <summary>
        /// Inserts an object at a specific given position
        /// </summary>
        ///	<param name="index">The position to insert the object</param>
        /// <param name="Object">The object to insert.</param>
        public void InsertAt(int index,gTriangle Object)
        {
            mList.InsertAt(index,Object);
        }
        /// <summary>
        /// Removes the object at the specified position
        /// </summary>
        ///	<param name="index">The position of the object to remove</param>
        public void RemoveAt(int index) => mList.RemoveAt(index);
        /// <summary>
        /// Removes a given object from this collection
        /// </summary>
        /// <param name="Object">The object to remove.</param>
        public bool RemoveItem(gTriangle Object)
        {
            return mList.RemoveItem(Object);
        }
        /// <summary>
        /// Removes the last object in the collection
        /// </summary>
        public void RemoveLast()=> mList.RemoveLast();

        /// <summary>
        ///Serrializes the object with a serializer
        /// </summary>
        ///<param name="serializer">The serializer</param>
        public virtual void Serialize(Serializer serializer)
        {
            mList.Serialize(serializer);
        }
        /// <summary>
        /// Deserializes the object.
        /// </summary>
        /// <param name="deserializer">The deserializer</param>
        /// <param name="fieldname">The field name of the current primative</param>
        /// <param name="value">The data</param>
        public virtual bool DeSerialize(DeSerializer deserializer,string fieldname,object value)
        {
            return mList.DeSerialize(deserializer,fieldname,value);
        }
        /// <summary>
        /// Gets the string representationof the object.
        /// </summary>
        /// <returns>The string representation.</returns>
        public override string ToString()
        {
            return Count.ToString()+" Items";
        }

        #region IntersectFuctions
        /// <summary>
        /// Finds the intersection points of this collection and a region.
        /// </summary>
        /// <param name="region">The region to intersect.</param>
        /// <param name="intPts">The intersection points.</param>
        /// <returns>True if intersection exists.</returns>
        public bool IntersectWith(gPoints region,ref gPoints intPts)
        {
            if(intPts==null)intPts=new gPoints();
            if(region==null||region.Count==0)return false;
            bool anyIntersection=false;
            foreach(object p in this)anyIntersection=((gTriangle)p).IntersectWith(region,ref intPts)|anyIntersection;
            return anyIntersection;
        }
        /// <summary>
        /// Removes triangles that have zero area, with equality equal to default area equality
        /// </summary>
        /// <returns>The number of removed triangles</returns>
        public int RemoveZeroAreaTriangles()
        {
            return RemoveZeroAreaTriangles(Globals.DefaultAreaEquality);
        }
        /// <summary>
        /// Removes triangles that have zero area, with input equality
        /// </summary>
        /// <returns>The number of removed triangles</returns>
        public int RemoveZeroAreaTriangles(double equality)
        {
            gTriangles newTriangles=new gTriangles();
            int numRemovedTriangles=0;
            foreach(gTriangle tri in this)
            {
                // Area is taken in 3D. A triangle whose normal cannot be computed gives area 0 and
                // is always removed.
                if(Globals.AreEqual(tri.Area(),0.0, equality))
                {
                    numRemovedTriangles++;
                    continue;
                }
                else
                {
                    newTriangles.AddItem(tri);
                }
            }
            RemoveAll();
            foreach(gTriangle tri in newTriangles)
            {
                AddItem(tri);
            }

            return numRemovedTriangles;
        }
        /// <summary>
        /// Removed triangles that are inside a bounding region.
        /// The removed triangles are returned.
        /// </summary>
        /// <param name="region">Points that describe the bounding region</param>
        /// <returns>The removed triangles</returns>
        public gTriangles RemoveInsideTriangles(gPoints region)
        {
            if(region==null)return null;
            gTriangles removedTriangles0=new gTriangles();
            gTriangles newTriangles=new gTriangles();
            foreach(gTriangle triangle in this)
            {
                if(triangle.IsInsideRegion(region))
                {
                    removedTriangles0.AddItem(triangle);
                }
                else
                {
                    newTriangles.AddItem(triangle);
                }
            }
            RemoveAll();
            foreach(gTriangle triangle in newTriangles)
            {
               AddItem(triangle);
            }
            return removedTriangles0;
        }
        /// <summary>
        /// Removed triangles that are outside a bounding region.
        /// The removed triangles are returned.
        /// </summary>
        /// <param name="region">Points that describe the bounding region.</param>
        /// <returns>The removed triangles.</returns>
        public gTriangles RemoveOutsideTriangles(gPoints region)
        {
            if(region==null)return null;
            gTriangles removedTriangles=new gTriangles();
            gTriangles newTriangles=new gTriangles();
            foreach(gTriangle triangle in this)
            {
                if(!triangle.IsInsideRegion(region))
                {
                    removedTriangles.AddItem(triangle);
                }
                else
                {
                    newTriangles.AddItem(triangle);
                }
            }
            RemoveAll();
            foreach(gTriangle triangle in newTriangles)
            {
                AddItem(triangle);
            }
            return removedTriangles;
        }
        /// <summary>
        /// Determines if the input point is inside any triangle of this collection
        /// using the interpolation function.
        /// </summary>
        /// <param name="pt">The input point, can be 2D.</param>
        /// <returns>True if inside this collection.</returns>
        public bool IsInsideInterpolation(gPoint pt)
        {
            foreach(gTriangle triangle in this)
            {
                if(triangle.IsPointInThis(pt))
                {
                    // GetInterpolationPoint writes z into pt even when it returns false. A failed
                    // attempt can therefore overwrite pt.z before the next triangle is tried.
                    if(triangle.GetInterpolationPoint(pt))
                    {
                        return true;
                    }
                }
            }
            return false;
        }
        /// <summary>
        /// Calculates the intersection point of the region Islands with this
        /// contour and returns the intersection points in a colleciton.
        /// </summary>
        /// <param name="SliceRegions">The array of the island Regions.</param>
        /// <returns>Array of points that defines the intersection points.</returns>
        public gPoints GetSliceRegionPoints(vdArray<gPoints> SliceRegions, ushort precision)
        {
            gPoints intPts=new gPoints();
            if(SliceRegions==null)return intPts;
            double pivotEquality=1.0/(System.Math.Pow(10,precision));
            double oldPointEquality=Globals.DefaultPointEquality;
            double oldLineEquality=Globals.DefaultLinearEquality;
            Globals.DefaultPointEquality=pivotEquality;
            Globals.DefaultLinearEquality=pivotEquality;
            foreach(gPoints region in SliceRegions)
            {
                // Copies of every region vertex are collected first, with duplicates merged within
                // the tolerance.
                foreach(gPoint pt in region)
                {
                    intPts.AddUnique(new gPoint(pt),pivotEquality);
                }
            }
            // Each pair of regions is intersected once, so i<j. Crossings between islands are
            // added to the same collection.
            for(int i=0;i<SliceRegions.Count;i++)
            {
                for(int j=i+1;j<SliceRegions.Count;j++)
                {
                    SliceRegions[i].IntersectWith(SliceRegions[j],ref intPts);
                }
            }
            // Called only to set each point's z from the triangle surface. The boolean result is
            // ignored, so points outside the mesh keep their z.
            foreach(gPoint p in intPts)
            {
                IsInsideInterpolation(p);
            }
            // Adds the crossings between triangle edges and each region. Points found here are not
            // draped onto the surface by the loop above.
            foreach(gPoints region in SliceRegions)
            {
                IntersectWith(region,ref intPts);
            }
            Globals.DefaultPointEquality=oldPointEquality;
            Globals.DefaultLinearEquality=oldLineEquality;
            return intPts;
        }

        /// <summary>
        /// Returns the slice polygons.
        /// The plane is defined by a normal vector and a 3D point 
        /// </summary>
        /// <param name="PlaneNormal">Normal vector that defines the plane</param>
        /// <param name="PlanePoint">Point that defines the plane</param>
        /// <returns>Array of 3d polylines</returns>
        public MiviTro.Generics.vdArray<gPoints> IntersectWithPlane(MiviTro.Geometry.Vector PlaneNormal,MiviTro.Geometry.gPoint PlanePoint,double Equality)
        {
            linesegments array=new linesegments();
            foreach(gTriangle tr in this)
            {
                gPoint intpt,intpt1;
                if(Globals.Intersection3DTrianglePlane(tr.mp1,tr.mp2,tr.mp3,PlaneNormal,PlanePoint,out intpt,out intpt1)==1)
                {
                    if(!Globals.AreEqual(intpt.Distance3D(intpt1),0.0,Equality))array.AddUnique(new linesegment(intpt,intpt1),Equality);
                }
            }
            return array.getJoinCurves(Equality);
        }
        /// <summary>
        /// Sorts this collection with an object comparer.
        /// </summary>
        /// <param name="comparer">The comparer to use.</param>
        internal void Sort(System.Collections.Generic.IComparer<gTriangle> comparer)
        {
            this.mList.Sort(comparer);
        }
        internal void RemoveInternalPoints2D()
        {
            gPoints ptCollection = new MiviTro.Geometry.gPoints();
            foreach(gTriangle tri in this)
            {
                if(ptCollection.FindItem(tri.P1,Globals.DefaultPointEquality)==-1)ptCollection.Add(tri.P1.Clone() as gPoint);
                if(ptCollection.FindItem(tri.P2,Globals.DefaultPointEquality)==-1)ptCollection.Add(tri.P2.Clone() as gPoint);
                if(ptCollection.FindItem(tri.P3,Globals.DefaultPointEquality)==-1)ptCollection.Add(tri.P3.Clone() as gPoint);
            }
        }

        #endregion
        #endregion

        #region ICompareHash Members
        /// <summary>
        /// Returns 0 for collections above CompareCollectionLimit, so large collections all hash
        /// the same and need a full comparison. The hash depends on triangle order.
        /// </summary>
        public int GetCompareHashCode()
        {
            if(Globals.CompareCollectionLimit>0&&Count>Globals.CompareCollectionLimit)
                return 0;
            int hash = 17;
            // Overflow is fine, just wrap
            for (int i = 0; i < Count; ++i)
            {
                hash = hash * 31 + this[i].GetCompareHashCode();
            }
            return hash;
        }
        #endregion
    }
    #endregion

    #region class gTriangle 
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IgTriangle))]
    [Guid("BB5F4012-B1B5-41b4-88C4-A60388E165E5")]
    public class gTriangle : BaseObject, IgTriangle, IFromString, ICloneable, ICompareHash
    {
        public const string classname = "gTriangle";
        /// <summary>
        /// These getters return the stored gPoint instances, not copies. Changing a returned point
        /// changes this triangle.
        /// </summary>
        public gPoint P1{get{return mp1;}}

        public gPoint P2{get{return mp2;}}

        public gPoint P3{get{return mp3;}}

        #region Properties 
        public gPoint mp1=new gPoint();
        public gPoint mp2=new gPoint();
        public gPoint mp3=new gPoint();
        #endregion 

        public gTriangle() { }
        public gTriangle(gPoint p1,gPoint p2,gPoint p3)
        {
            // The constructor copies the coordinates, so the triangle never shares the caller's
            // points.
            mp1.CopyFrom(p1);
            mp2.CopyFrom(p2);
            mp3.CopyFrom(p3);
        }

        #region Methods

        /// <summary>
        /// The vertices are sorted by ascending z, which swaps only the local references. This is
        /// the mean height (z1+z2+z3)/3 times the signed XY area (half the shoelace sum), giving
        /// the volume of the prism down to z=0. The sign follows the XY winding after sorting,
        /// which is why Volume0 takes the absolute value. For example, a unit right triangle at
        /// height 3 gives 9*1/6 = 1.5.
        /// </summary>
        internal double Volume()
        {
            gPoint p1=mp1;
            gPoint p2=mp2;
            gPoint p3=mp3;
            if(p1.z>p2.z)
            {
                gPoint tmp=p1;
                p1=p2;p2=tmp;
            }
            if(p1.z>p3.z)
            {
                gPoint tmp=p1;
                p1=p3;p3=tmp;
            }
            if(p2.z>p3.z)
            {
                gPoint tmp=p2;
                p2=p3;p3=tmp;
            }
            return (p1.z+p2.z+p3.z)*(p1.x*p2.y-p2.x*p1.y+p2.x*p3.y-p3.x*p2.y+p3.x*p1.y-p1.x*p3.y)/6.0;
        }
        /// <summary>
        /// Finds the intersection points of this triangle and a region.
        /// </summary>
        /// <param name="region">The region to intersect.</param>
        /// <param name="intPts">The intersection points.</param>
        /// <returns>True if intersection exists.</returns>
        public bool IntersectWith(gPoints region,ref gPoints intPts)
        {
            if(intPts==null)intPts=new gPoints();
            if(region==null||region.Count==0)return false;
            bool anyEdgeIntersection=false;
            // Non-short-circuit | keeps every edge tested so that all of the intersection points
            // are collected.
            anyEdgeIntersection=region.IntersectWith(this.P1,P2,ref intPts)|anyEdgeIntersection;
            anyEdgeIntersection=region.IntersectWith(this.P2,P3,ref intPts)|anyEdgeIntersection;
            anyEdgeIntersection=region.IntersectWith(this.P3,P1,ref intPts)|anyEdgeIntersection;
            return anyEdgeIntersection;
        }
        /// <summary>
        /// Determines if this triangle is inside a polyline region.
        /// </summary>
        /// <param name="region">The bounding region points.</param>
        /// <returns>True if all triangle points are inside the region.</returns>
        public bool IsInsideRegion(gPoints region)
        {
            if(region==null) return false;
            if (region.PointOnThis2d(P1) || region.IsPointInside(P1))
            {
                if (region.PointOnThis2d(P2) || region.IsPointInside(P2))
                {
                    return region.PointOnThis2d(P3) || region.IsPointInside(P3);
                }
            }
            return false;
        }
        /// <summary>
        /// Transformes the triangle by matrix.
        /// </summary>
        /// <param name="xform">The matrix to transform By.</param>
        public void TransformBy(Matrix xform)
        {
            // Transform assigns new point instances. Points obtained from P1..P3 earlier no longer
            // belong to this triangle.
            mp1=xform.Transform(mp1);
            mp2=xform.Transform(mp2);
            mp3=xform.Transform(mp3);
        }
        /// <summary>
        /// clones this triangle.
        /// </summary>
        /// <returns>A clone of this triangle</returns>
        public virtual object Clone()
        {
            return new gTriangle(P1.Clone() as gPoint,P2.Clone() as gPoint,P3.Clone() as gPoint);
        }
        /// <summary>
        /// Returns the plane of this triangle
        /// </summary>
        /// <param name="PlaneNormal">The outref normal vector of face plane.</param>
        /// <param name="PlanePoint">The outref point form of plane.</param>
        public void GetPlane(out Vector PlaneNormal,out gPoint PlanePoint)
        {
            Vector.CalculateNormal3P(P1,P2,P3,out PlaneNormal);
            PlanePoint=new gPoint(P1);
        }
        /// <summary>
        /// Finds the intersection points of a triangle and a plane.
        /// </summary> 
        /// <remarks>returned value of one mean that one point intersect and two mean that the whole side is intersecting</remarks>
        /// <param name="PlaneNormal">The normal point that is defined the plain</param>
        /// <param name="PlanePoint">Part of the plain equation </param>
        /// <param name="p1">Outref value of intersection point </param>
        /// <param name="p2">Outref value of intersection point</param>
        /// <returns>The number of intersections, can be zero: no intersection, one: for a single intersection point, two: if it intersects the whole edge, -1: for the whole triangle surface</returns>
        public int IntersectWithPlane(Vector PlaneNormal,gPoint PlanePoint,out gPoint p1,out gPoint p2)
        {
            return Globals.Intersection3DTrianglePlane(this.P1,P2,P3,PlaneNormal,PlanePoint,out p1,out p2);
        }
        /// <summary>
        /// Finds the intersection points of a triangle and a line that going through "origin" with the direction of normal.
        /// </summary>
        /// <param name="origin">The origin point of the normal</param>
        /// <param name="normal">The normal vector</param>
        /// <returns>returned value of one mean that one point intersect and two mean that the whole side is intersecting</returns>
        public int IntersectWithVector(gPoint origin,Vector normal,out gPoint pint)
        {
            Vector PlaneNormal;
            gPoint PlanePoint;
            GetPlane(out PlaneNormal,out PlanePoint);
            // The segment runs from origin to origin+normal, and the extra false argument is
            // passed through to Globals. Its effect is set there.
            return Globals.Intersection3DSegmentPlane(origin,origin+(gPoint)normal,PlaneNormal,PlanePoint,false,out pint);
        }
        /// <summary>
        /// Determines whether a point inside the triangle then apply the interpolate and returns back the new point.
        /// </summary>
        /// <param name="pt">The point for find in triangle interpolate function </param>
        /// <returns>true: if point inside the triangle</returns>
        public bool GetInterpolationPoint(gPoint pt)
        {
            // pt.z is overwritten whatever the result. It becomes 0 when interpolation does not
            // set z.
            double z=0;
            bool ret =Globals.InterpolatePointInTriangle(pt,P1,P2,P3,ref z);
            pt.z=z;
            return ret;
        }
        /// <summary>
        /// Gets the interpolation on a point
        /// </summary>
        /// <param name="pt">The point to calculate.</param>
        /// <returns>A Z value.</returns>
        public double InterpolatePoint(gPoint pt)
        {
            return Globals.InterpolatePointInTriangle(pt,P1,P2,P3);
        }
        /// <summary>
        /// gets ture if input points is inside this triangle.
        /// </summary>
        /// <param name="pt">The input point.</param>
        public bool IsPointInThis(gPoint pt)
        {
            return Globals.PointInTriangle(pt,this.P1,P2,P3);
        }
        /// <summary>
        /// Calculates the area of the triangle.
        /// </summary>
        /// <returns>The triangle area.</returns>
        public double Area()
        {
		    Vector N=new Vector();
		    // Degenerate, collinear triangles give 0 here and are not passed to Area3D.
		    if(!Vector.NormalVector(this.P1,P2,P3,ref N)) return 0.0;
            gPoints pnts=new gPoints(new gPoint[]{P1,P2,P3});
            return System.Math.Abs(pnts.Area3D(N)); 
        }
        /// <summary>
        /// Gets the triangle middle point.
        /// </summary>
        /// <returns>The middle point.</returns>
        public gPoint CenterPoint()
        {
            gPoint p1=gPoint.MidPoint(mp1,mp2);
            gPoint p2=gPoint.MidPoint(mp2,mp3);
            gPoint res=new gPoint();
            // Intersects two medians, from p3 to the midpoint of p1-p2 and from p1 to the midpoint
            // of p2-p3. The result is the centroid.
            Globals.IntersectionLL3D(mp3,p1,mp1,p2,res);
            return res;
        }
        /// <summary>
        /// Found a point inside the triangle.
        /// </summary>
        /// <returns>Returns a point inside the triangle</returns>
        public gPoint InsidePoint()
        {
            gPoint midpoint=gPoint.MidPoint(mp2,mp3);
            Vector v=new Vector(this.mp1,midpoint);
            v.Normalize();
            // Steps 1% of the way from mp1 toward the midpoint of the opposite edge. The point is
            // inside, close to mp1.
            return mp1+(gPoint)(v*mp1.Distance3D(midpoint)/100.0);
        }
        /// <summary>
        /// Get the CircumRadius of the triangle.
        /// </summary>
        /// <returns>The circumradius.</returns>
        public double GetCircumradius()
        {
            // Uses 2D side lengths only, so z is ignored.
            double a=mp1.Distance2D(mp2);
            double b= mp2.Distance2D(mp3);
            double c= mp3.Distance2D(mp1);

            double s=(a+b+c)/2;

            // Heron's formula. For sides 3, 4, 5: s=6, area=sqrt(6*3*2*1)=6, radius=60/24=2.5.
            // Collinear points give area 0 and the division yields Infinity or NaN.
            double area= System.Math.Sqrt(s*(s-a)*(s-b)*(s-c));

            return a*b*c/(4.0*area);
        }
        #endregion

        #region IFromString Members
        /// <summary>
        /// constructs an instance from a string
        /// </summary>
        public void FromString(string str)
        {
            if(str==null) return;
            // Expects exactly three ';'-separated points. Any other count leaves the triangle
            // unchanged, with no error.
            string [] pts=str.Split(new char[]{';'});
            if(pts.Length==3)
            {
                mp1.FromString(pts[0]);
                mp2.FromString(pts[1]);
                mp3.FromString(pts[2]);
            }

        }
        /// <summary>
        /// gets a string attribute
        /// </summary>
        public string ToString(Serializer serializer)
        {
            return this.ToString(serializer.DoublePrecisionFormat);
        }
        /// <summary>
        /// gets a string attribute
        /// </summary>
        public override string ToString()
        {
            // Fixed format with 8 decimals, matching the ';' layout that FromString reads.
            return ToString("0.00000000");
        }
        /// <summary>
        /// gets a string attribute
        /// </summary>
        public string ToString(string format)
        {
            return mp1.ToString(format)+';'+mp2.ToString(format)+';'+mp3.ToString(format);
        }

        #endregion

        #region ICompareHash Members
        public int GetCompareHashCode()
        {
            // The hash depends on vertex order, so the same triangle with rotated vertices hashes
            // differently.
            return (((17 * 23) + Globals.GetCompareHash(P1)) * 23 + Globals.GetCompareHash(P2)) * 23 + Globals.GetCompareHash(P3);
        }
        #endregion
    }
    #endregion

    #region class gPointTypeConverter 
    /// <summary>
    /// Property-grid converter that shows a gPoint as "x,y,z" lengths. It uses the linear units of
    /// the edited object when that object implements IUnits, and LUnits.DefaultTypeConverter
    /// otherwise.
    /// </summary>
    public class gPointTypeConverter:TypeConverter
    {
        #region Methods
        /// <summary>
        /// Hook for subclasses to replace or adjust the units. The default returns them unchanged.
        /// </summary>
        protected virtual LUnits getLunits(LUnits inputUnits)
        {
            return inputUnits;
        }
        public override bool CanConvertTo( ITypeDescriptorContext context, Type destinationType)
        {
            // With no context, conversion is refused, because the unit lookup below reads
            // context.Instance.
            if(context==null)return false;

            if(destinationType==typeof(string))
                return true;
            return base.CanConvertTo(context,destinationType);
        }
        public override object ConvertTo( ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value, Type destinationType)
        {
            if(value is gPoint)
            {
                try
                {
                    gPoint pnt=(gPoint)value;

                    string tmp="";
                    IUnits iU;
                    // With multi-selection the grid passes an array. Only the first selected
                    // object's units are used.
                    if(context.Instance is Array)
                    {
                        iU=((object[])context.Instance)[0] as IUnits;
                    }
                    else
                    {
                        iU=context.Instance as IUnits;
                    }
                    if(iU!=null && iU.lunits!=null)
                    {
                        LUnits lunits = getLunits(iU.lunits);
                        tmp=lunits.FormatLength(pnt.x)+","+lunits.FormatLength(pnt.y)+","+lunits.FormatLength(pnt.z);
                    }
                    else
                    {
                        LUnits lunits = getLunits(LUnits.DefaultTypeConverter);
                        tmp=lunits.FormatLength(pnt.x)+","+lunits.FormatLength(pnt.y)+","+lunits.FormatLength(pnt.z);
                    }
                    return tmp;
                }
                catch
                {
                    // Any formatting failure is reported as ArgumentException, with the original
                    // exception dropped.
                    throw new ArgumentException("Can not convert '"+value.ToString()+"' to type gPoint");
                }
            }
            return base.ConvertTo(context,culture,value,destinationType);
        }
        /// <summary>
        /// Returns a value indicating whether this converter can
        /// convert an object of the given type to the type of this converter.
        /// </summary>
        public override bool CanConvertFrom( ITypeDescriptorContext context, Type sourceType)
        {
            if(context==null)return false;
            if(sourceType==typeof(string))
                return true;
            return base.CanConvertFrom(context, sourceType);
        }
        /// <summary>
        /// Converts the given object to the type of this converter.
        /// </summary>
        public override object ConvertFrom( ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            if(value is string)
            {
                try
                {
                    // Blank input yields null rather than a point at the origin.
                    if(value==null ||value.ToString().Trim().Equals(""))return null;
                    gPoint des=new gPoint();
                    IUnits iU;
                    if(context.Instance is Array)
                    {
                        iU=((object[])context.Instance)[0] as IUnits;
                    }
                    else
                    {
                        iU=context.Instance as IUnits;
                    }
                    if(iU!=null && iU.lunits!=null)
                    {
                        LUnits lunits = getLunits(iU.lunits);
                        // Missing components stay 0. For example "5" gives (5,0,0), and components
                        // after the third are ignored.
                        string[] tmps=((string)value).Split(new char[]{','});
                        if(tmps.Length>0)des.x=lunits.LengthFromString(tmps[0]);
                        if(tmps.Length>1)des.y=lunits.LengthFromString(tmps[1]);
                        if(tmps.Length>2)des.z=lunits.LengthFromString(tmps[2]);
                    }
                    else
                    {
                        LUnits lunits = getLunits(LUnits.DefaultTypeConverter);
                        string[] tmps=((string)value).Split(new char[]{','});
                        if(tmps.Length>0)des.x=lunits.LengthFromString(tmps[0]);
                        if(tmps.Length>1)des.y=lunits.LengthFromString(tmps[1]);
                        if(tmps.Length>2)des.z=lunits.LengthFromString(tmps[2]);
                    }
                    return des;

                }
                catch
                {
                    // Parse failures surface as NotSupportedException, with the original exception
                    // dropped.
                    throw new NotSupportedException("Can not convert '"+(string)value+"' to type gPoint");
                }
            }
            return base.ConvertFrom(context,culture,value);
        }
        #endregion
    }
    #endregion
}
