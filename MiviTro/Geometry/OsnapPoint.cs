using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Render;

namespace MiviTro.Geometry
{
    /// <summary>
    /// Represents a point that can only be returned from an osnap.
    /// </summary>
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IOsnapPoint))]
    [Guid("EB4A624A-2BD1-4007-AC48-513993176729")]
    public class OsnapPoint : gPoint, IOsnapPoint
    {
        public const string classname = "OsnapPoint";
        [ComVisible(true)]
        public enum PointCoordSystem
        {
            World = 0,
            ECS = 1,
            View = 2,
        }

        private OsnapMode m_mode;//!< Holds the OsnapMode of the point
        private object mObjectSnap;//!<Holds the Dxf entity or any object that is snapped.
        private Matrix mObject2view; //!<Represents a matrix that transforms Dxf ECS/Wcs to Internal View Coordinate System.
        private Matrix mView2Object; //!<Represents a matrix that transforms Internal View Coordinate System to Dxf ECS/Wcs
        private Matrix mView2World;//!<Represents a matrix that transforms from View to Wcs 
        private Matrix mObject2World;//!<Represents a matrix that transforms Dxf ECS/Wcs to World Coordinate System
        private object mReferenceObjectSnap;//!<Holds the Dxf entity or any object that is referencing  from (eg when making paci, osnap point is the mObjectSnap and so mReferenceObjectSnap holds the paci)

        private object mCustomData = null;
        /// <summary>
        /// Gets or Sets the customData assosiated with the OsnapPoint.
        /// </summary>
        public object CustomData
        {
            get { return mCustomData; }
            set
            {
                mCustomData = value;
            }
        }

        /// <summary>
        /// Gets the intersection of 2 osnaps.
        /// </summary>
        /// <param name="o2">That other Osnap that defines the intersection.</param>
        /// <returns>The points that the 2 osnaps are intersecting.</returns>
        public gPoints IntersectWith(OsnapPoint o2)
        {
            // Two snaps on the same object never intersect with each other, so the result is null
            // rather than an empty list.
            OsnapPoint o1 = this;
            if (o1.ObjectSnap == o2.ObjectSnap)
                return null;

            gPoints pts = new gPoints();
            ISegment seg1 = null;
            ISegment seg2 = null;
            Matrix ecs1_2_ecs2 = null;
            Matrix ecs1_2_wcs = null;
            Matrix wcs_2_ecs2 = null;
            Matrix toworld = null;
            // The arc is always placed in seg1 so that the arc-and-line case below sees the arc
            // first; its frame becomes the common frame and the line is carried into it.
            if (o1.ObjectSnap is ILineSegment && o2.ObjectSnap is IArcSegment)
            {//ECS2 is the ARC 
                seg1 = (o2.ObjectSnap as ISegment);
                seg2 = (o1.ObjectSnap as ISegment);

                ecs1_2_ecs2 = seg1.ECSMatrix.GetInvertion();
                // This is the matrix that carries the line's frame into the arc's frame. If its Z
                // direction is not (0,0,1), the two frames are not parallel and no 2D intersection
                // applies, so null is returned.
                ecs1_2_wcs = o1.Object2World * (o2.Object2World.GetInvertion());
                if (!ecs1_2_wcs.Zdir.Is001())
                    return null;

                wcs_2_ecs2 = seg2.ECSMatrix.GetInvertion() * ecs1_2_wcs;
                // Results are computed in the frame of the object in seg1, so they go back to
                // world through that object's own matrix.
                toworld = o2.Object2World;
            }
            else
            {
                seg1 = (o1.ObjectSnap as ISegment);
                seg2 = (o2.ObjectSnap as ISegment);
                if (seg1 == null || seg2 == null)
                    return pts;

                ecs1_2_ecs2 = seg1.ECSMatrix.GetInvertion();
                // This is the same parallel-frame check with the roles reversed: o2's frame is
                // carried into o1's frame.
                ecs1_2_wcs = o2.Object2World * (o1.Object2World.GetInvertion());
                if (!ecs1_2_wcs.Zdir.Is001())
                    return null;
                wcs_2_ecs2 = seg2.ECSMatrix.GetInvertion() * ecs1_2_wcs;
                toworld = o1.Object2World;
            }

            if (seg1 is ILineSegment && seg2 is ILineSegment)
            {
                ILineSegment lineseg1 = seg1 as ILineSegment;
                ILineSegment lineseg2 = seg2 as ILineSegment;

                gPoint p1 = ecs1_2_ecs2.Transform(lineseg1.StartPoint);
                gPoint p2 = ecs1_2_ecs2.Transform(lineseg1.EndPoint);
                gPoint p3 = wcs_2_ecs2.Transform(lineseg2.StartPoint);
                gPoint p4 = wcs_2_ecs2.Transform(lineseg2.EndPoint);
                Vector normal = null;
                // Three points that are collinear give no normal, so two lines that overlap or
                // line up on the same axis give null.
                if (!Vector.CalculateNormal3P(p1, p2, p3, out normal))
                    return null;
                // The fourth point must lie on the plane of the first three. Otherwise the two
                // lines are skew and cannot meet.
                if (!Globals.AreEqualLength(Globals.DistancePointToPlane(p4, normal, p1), 0d))
                    return null;

                // The shared plane is rotated flat so that the 2D line-line routine can work on
                // it. The result is then rotated back and carried to world.
                Matrix toplane = new Matrix();
                toplane.ApplyWCS2ECS(normal);

                gPoint intpt = new gPoint();
                gPoint p1ecsplane = toplane.Transform(p1);
                gPoint p2ecsplane = toplane.Transform(p2);
                gPoint p3ecsplane = toplane.Transform(p3);
                gPoint p4ecsplane = toplane.Transform(p4);
                if (Globals.IntersectionLL2D(p1ecsplane, p2ecsplane, p3ecsplane, p4ecsplane, intpt) == 0)
                    return null;
                intpt = toplane.GetInvertion().Transform(intpt);
                pts.Add(toworld.Transform(intpt));
            }
            else if (seg1 is IArcSegment && seg2 is ILineSegment)
            {
                IArcSegment arc = seg1 as IArcSegment;
                ILineSegment line = seg2 as ILineSegment;

                gPoint center = ecs1_2_ecs2.Transform(arc.Center);
                gPoint lp1 = wcs_2_ecs2.Transform(line.StartPoint);
                gPoint lp2 = wcs_2_ecs2.Transform(line.EndPoint);

                // Both line ends must have the same Z as the arc centre, so the line must lie in
                // the arc's plane. A line that leaves the plane gives null.
                if (!Globals.AreEqualLength(lp1.z, center.z) || !Globals.AreEqualLength(lp2.z, center.z))
                {
                    return null;
                }

                gPoint intpt1 = new gPoint();
                gPoint intpt2 = new gPoint();
                // The intersection count is 0, 1 or 2. The second point is added only when the
                // count is 2.
                int cnt = Globals.IntersectionLC2D(lp1, lp2, center, arc.Radius, intpt1, intpt2);

                if (cnt == 0)
                    return null;
                pts.Add(toworld.Transform(intpt1));
                if (cnt == 2)
                    pts.Add(toworld.Transform(intpt2));
            }
            else if (seg1 is IArcSegment && seg2 is IArcSegment)
            {
                IArcSegment arc1 = seg1 as IArcSegment;
                IArcSegment arc2 = seg2 as IArcSegment;

                gPoint center1 = ecs1_2_ecs2.Transform(arc1.Center);
                gPoint center2 = wcs_2_ecs2.Transform(arc2.Center);

                // Two arcs can only meet in 2D when their centres lie at the same height in the
                // common frame.
                if (!Globals.AreEqualLength(center1.z, center2.z))
                {
                    return null;
                }

                gPoint intpt1 = new gPoint();
                gPoint intpt2 = new gPoint();
                int cnt = Globals.IntersectionCC2D(center1, arc1.Radius, center2, arc2.Radius, intpt1, intpt2);

                if (cnt == 0)
                    return null;
                pts.Add(toworld.Transform(intpt1));
                if (cnt == 2)
                    pts.Add(toworld.Transform(intpt2));
            }
            else if ((seg1 is ILineSegment && seg2 is IArcSegment))
            {
                return null;
            }
            // Segment types that no branch handles fall through to this line and give an empty
            // list, not null.
            return pts;
        }

        /// <summary>
        /// The default constructor
        /// </summary>
        public OsnapPoint()
        {

        }
        /// <summary>
        /// Constructor that copies the values of another OsnapPoint.
        /// </summary>
        public OsnapPoint(OsnapPoint other)
        {
            this.CopyFrom(other);
        }
        /// <summary>
        /// Constructor that takes all objects that an OsnapPoint should hold.
        /// </summary>
        /// <param name="pt">The coordinates of the point in the Coordinate System specified by ptcs.</param>
        /// <param name="mode">The OsnapMode used to make the OsnapPoint.</param>
        /// <param name="object2view">Represents a matrix that transforms Dxf ECS/Wcs to Internal View Coordinate System</param>
        /// <param name="object2World">Represents a matrix that transforms Dxf ECS/Wcs to World Coordinate System.</param>
        /// <param name="ptcs">Coordinate System that the OsnapPoint was created.</param>
        public OsnapPoint(gPoint pt, OsnapMode mode, Matrix object2view, Matrix object2World, PointCoordSystem ptcs)
          : this(pt, mode, object2view, object2World, ptcs, null)
        {
        }

        /// <summary>
        /// Constructor that takes all objects that an OsnapPoint should hold.
        /// </summary>
        /// <param name="pt">The coordinates of the point in the Coordinate System specified by ptcs.</param>
        /// <param name="mode">The OsnapMode used to make the OsnapPoint.</param>
        /// <param name="object2view">Represents a matrix that transforms Dxf ECS/Wcs to Internal View Coordinate System</param>
        /// <param name="object2World">Represents a matrix that transforms Dxf ECS/Wcs to World Coordinate System.</param>
        /// <param name="ptcs">Coordinate System that the OsnapPoint was created.</param>
        /// <param name="ViewProperties">View Properties of the View the OsnapPoint lives.</param>
        public OsnapPoint(gPoint pt, OsnapMode mode, Matrix object2view, Matrix object2World, PointCoordSystem ptcs, IvdRenderViewProperties ViewProperties)
            : base(pt)
        {
            this.m_mode = mode;
            // A point given in world coordinates is first brought back to the object frame, then
            // into the view frame. The point is always stored in view coordinates.
            if (ptcs == PointCoordSystem.World)
                this.Transform(object2World.GetInvertion());
            this.Transform(object2view);

            this.mObject2view = object2view;
            if (this.mObject2view != null)
                this.mView2Object = this.mObject2view.GetInvertion();
            if (ViewProperties != null)
            {
                this.mView2World = new Matrix(ViewProperties.View2Worldmatrix);
            }
            // If no view properties are given, View2World stays identity, so Object2World here is
            // simply Object2view.
            this.mObject2World = this.Object2view * this.View2World;
        }

        public OsnapPoint AsWorldOsnap()
        {
            // The clone shares its matrix references with this point (CopyFrom assigns the
            // references), so the matrices are replaced rather than changed in place.
            OsnapPoint osn = this.Clone() as OsnapPoint;
            // After this step the copy holds world coordinates. Its view-to-world becomes
            // identity, so GetPosition(World) returns the point unchanged.
            osn.Transform(osn.View2World);

            osn.mObject2view = osn.Object2World.Clone() as Matrix;
            osn.mView2Object = osn.mObject2view.GetInvertion();
            osn.mView2World = new Matrix();
            return osn;
        }

        /// <summary>
        /// Constructor that takes all objects that an OsnapPoint should hold.
        /// </summary>
        /// <param name="pt">The coordinates of the point in the Coordinate System specified by ptcs.</param>
        /// <param name="thickness">The thickness of the osnap point to add</param>
        /// <param name="mode">The OsnapMode used to make the OsnapPoint.</param>
        /// <param name="object2view">Represents a matrix that transforms Dxf ECS/Wcs to Internal View Coordinate System</param>
        /// <param name="object2World">Represents a matrix that transforms Dxf ECS/Wcs to World Coordinate System.</param>
        /// <param name="ptcs">Coordinate System that the OsnapPoint was created.</param>
        /// <param name="objectsnap">The entity tha the OsnapPoint is assosiated with.</param>
        public OsnapPoint(gPoint pt, double thickness, OsnapMode mode, Matrix object2view, Matrix object2World,
            PointCoordSystem ptcs, object objectsnap)
          : this(pt, thickness, mode, object2view, object2World, ptcs, objectsnap, null)
        {
        }

        /// <summary>
        /// Unlike the constructor without thickness, this one sets the matrices before it moves the
        /// point. The thickness is added in the object frame, before the point is carried to view.
        /// </summary>
        public OsnapPoint(gPoint pt, double thickness, OsnapMode mode, Matrix object2view, Matrix object2World,
            PointCoordSystem ptcs, object objectsnap, IvdRenderViewProperties ViewProperties)
            : base(pt)
        {
            this.m_mode = mode;


            this.mObject2view = object2view;
            if (this.mObject2view != null)
                this.mView2Object = this.mObject2view.GetInvertion();
            if (ViewProperties != null)
            {
                this.mView2World = new Matrix(ViewProperties.View2Worldmatrix);
            }
            this.mObject2World = this.Object2view * this.View2World;


            if (ptcs == PointCoordSystem.World)
                this.Transform(object2World.GetInvertion());
            // Thickness lifts the point along the object frame's Z axis. For example, z=2 with
            // thickness 3 gives z=5 before the view transform.
            this.z = this.z + thickness;
            if (object2World != null)
            {
                // The object frame is carried to world with the supplied matrix, back to object
                // space with the stored one, and then into the view frame.
                this.Transform(object2World * this.mObject2World.GetInvertion() * object2view);
            }
            else
                this.Transform(object2view);
        }

        /// <summary>
        /// Constructor that takes all objects that an OsnapPoint should hold.
        /// </summary>
        /// <param name="pt">The coordinates of the point in the Coordinate System specified by ptcs.</param>
        /// <param name="mode">The OsnapMode used to make the OsnapPoint.</param>
        /// <param name="object2view">Represents a matrix that transforms Dxf ECS/Wcs to Internal View Coordinate System</param>
        /// <param name="object2World">Represents a matrix that transforms Dxf ECS/Wcs to World Coordinate System.</param>
        /// <param name="ptcs">Coordinate System that the OsnapPoint was created.</param>
        /// <param name="objectsnap">The entity tha the OsnapPoint is assosiated with.</param>
        public OsnapPoint(gPoint pt, OsnapMode mode, Matrix object2view, Matrix object2World, PointCoordSystem ptcs, object objectsnap)
          : this(pt, mode, object2view, object2World, ptcs, objectsnap, null)
        {

        }


        /// <summary>
        /// Constructor that takes all objects that an OsnapPoint should hold.
        /// </summary>
        /// <param name="pt">The coordinates of the point in the Coordinate System specified by ptcs.</param>
        /// <param name="mode">The OsnapMode used to make the OsnapPoint.</param>
        /// <param name="object2view">Represents a matrix that transforms Dxf ECS/Wcs to Internal View Coordinate System</param>
        /// <param name="object2World">Represents a matrix that transforms Dxf ECS/Wcs to World Coordinate System.</param>
        /// <param name="ptcs">Coordinate System that the OsnapPoint was created.</param>
        /// <param name="objectsnap">The entity tha the OsnapPoint is assosiated with.</param>
        /// <param name="ViewProperties">View Properties of the View the OsnapPoint lives.</param>
        public OsnapPoint(gPoint pt, OsnapMode mode, Matrix object2view, Matrix object2World, PointCoordSystem ptcs, object objectsnap, IvdRenderViewProperties ViewProperties)
          : this(pt, mode, object2view, object2World, ptcs, ViewProperties)
        {
            // ObjectSnap can only be set here or through CopyFrom; the property has no setter.
            this.mObjectSnap = objectsnap;
        }

        /// <summary>
        /// Gets the Object2View matrix.Represents a matrix that transforms Dxf ECS/Wcs to Internal View Coordinate System
        /// </summary>
        public Matrix Object2view
        {
            get
            {
                // Each of these getters creates an identity matrix on first read, so callers never
                // receive null, even when the constructor left the matrix unset.
                if (mObject2view == null)
                    mObject2view = new Matrix();
                return mObject2view;
            }
        }

        /// <summary>
        /// Gets the Object2World matrix.Represents a matrix that transforms Dxf ECS/Wcs to World Coordinate System
        /// </summary>
        public Matrix Object2World
        {
            get
            {
                if (mObject2World == null)
                    mObject2World = new Matrix();
                return mObject2World;
            }
        }


        /// <summary>
        /// Gets the View2Object matrix.Represents a matrix that transforms Internal View Coordinate System to Dxf ECS/Wcs
        /// </summary>
        public Matrix View2Object
        {
            get
            {
                if (mView2Object == null)
                    mView2Object = new Matrix();
                return mView2Object;
            }
        }

        public Matrix View2World
        {
            get
            {
                if (mView2World == null)
                    mView2World = new Matrix();
                return mView2World;
            }
        }
        /// <summary>
        /// Gets the position of the point in specified Coordinate System.
        /// </summary>
        /// <param name="ptcs">The Coordinate System you are requesting the Position</param>
        /// <returns>The Position of the point</returns>
        public gPoint GetPosition(PointCoordSystem ptcs)
        {
            // The point is stored in view coordinates, so View returns a plain copy and the other
            // systems are mapped from it. Unknown values also fall back to the view copy.
            if (ptcs == PointCoordSystem.World)
                return this.View2World.Transform(this);
            else if (ptcs == PointCoordSystem.ECS)
                return this.View2Object.Transform(this);
            else if (ptcs == PointCoordSystem.View)
                return new gPoint(this);
            return new gPoint(this);
        }
        /// <summary>
        /// Gets the Dxf entity/ or object related to the OsnapPoint.
        /// </summary>
        public object ObjectSnap
        {
            get
            {
                return this.mObjectSnap;
            }
        }

        public object ReferenceObjectSnap
        {
            get
            {
                return this.mReferenceObjectSnap;
            }
            set
            {
                this.mReferenceObjectSnap = value;
            }
        }
        /// <summary>
        /// Gets or sets the OsnapMode.
        /// </summary>
        public OsnapMode Mode
        {
            get
            {
                return this.m_mode;
            }
            set
            {
                this.m_mode = value;
            }
        }

        #region ToString Equals operators overload
        /// <summary>
        /// Overloads ToString to return the coordinates and the OsnapMode.
        /// </summary>
        /// <returns>The coordinates and the OsnapMode as string</returns>
        public override string ToString()
        {
            return base.ToString() + "," + ((int)this.Mode).ToString();
        }
        /// <summary>
        /// Overloads ToString to return the formatted coordinates and the OsnapMode.
        /// </summary>
        /// <returns>The coordinates and the OsnapMode as string</returns>
        public override string ToString(string format)
        {
            return base.ToString(format) + "," + ((int)this.Mode).ToString();
        }

        /// <summary>
        /// Overrides HashCode.
        /// </summary>
        /// <returns>The HashCode.</returns>
        public override int GetHashCode()
        {
            unchecked // if a + b will be greater than the MaxValue the result will be incorrect
            {
                int hash = 17;
                // The hash is made from the coordinates and the mode only. Points with equal
                // coordinates and mode but different snapped objects hash the same.
                hash = hash * 23 + base.GetHashCode();
                hash = hash * 23 + this.Mode.GetHashCode();
                return hash;
            }
        }

        /// <summary>
        /// Overrides Equals. 
        /// </summary>
        /// <param name="obj">The object to check Equality.</param>
        /// <returns>True if the two objects are Equal.</returns>
        public override bool Equals(object obj)
        {
            if (System.Object.ReferenceEquals(obj, null))
            {
                return false;
            }
            OsnapPoint p = obj as OsnapPoint;
            return this.Equals(p);
        }

        /// <summary>
        /// The method that specifies how OsnapPoint is considered equal.
        /// </summary>
        /// <param name="p">The second point</param>
        /// <param name="Equality">The tolerance to check Equality</param>
        /// <returns>True if the two objects are Equal.</returns>
        public bool AreEqual(OsnapPoint p, double Equality)
        {
            if (System.Object.ReferenceEquals(p, null))
            {
                return false;
            }
            if (System.Object.ReferenceEquals(this, p))
            {
                return true;
            }
            // Points with different modes are never equal, even when they sit at the same
            // position.
            if (this.Mode != p.Mode)
            {
                return false;
            }
            // Positions are compared in world coordinates, so two points stored in different view
            // frames can still be equal.
            bool samepoints = this.GetPosition(PointCoordSystem.World).AreEqual(p.GetPosition(PointCoordSystem.World), Equality);
            // Extension snaps must also refer to the same entity. Segments are compared
            // geometrically, and other objects by reference.
            if (this.Mode == OsnapMode.EXTENSION)
            {
                bool sameenties = false;
                if (this.ObjectSnap is ISegment && p.ObjectSnap is ISegment)
                    sameenties = ((ISegment)ObjectSnap).AreSegmentEqual(p.ObjectSnap);
                else
                    sameenties = this.ObjectSnap == p.ObjectSnap;

                if (samepoints && sameenties)
                    return true;
                else
                    return false;
            }

            if (!samepoints)
                return false;
            return true;
        }
        /// <summary>
        /// The method that specifies how OsnapPoint is considered equal. 
        /// </summary>
        /// <param name="p">The second OsnapPoint.</param>
        /// <returns>True if the two objects are Equal.</returns>
        public bool Equals(OsnapPoint p)
        {
            return AreEqual(p, Globals.DefaultPointEquality);
        }
        /// <summary>
        /// =operator overload.
        /// </summary>
        /// <param name="a">The first OsnapPoint.</param>
        /// <param name="b">The second OsnapPoint.</param>
        /// <returns>True if the two are considered equal.</returns>
        public static bool operator ==(OsnapPoint a, OsnapPoint b)
        {
            // If both are null, or both are same instance, return true.
            if (System.Object.ReferenceEquals(a, b))
            {
                return true;
            }

            // If one is null, but not both, return false.
            if (((object)a == null) || ((object)b == null))
            {
                return false;
            }

            // Return true if the fields match:
            return a.Equals(b);
        }
        /// <summary>
        /// !=operator overload.
        /// </summary>
        /// <param name="obj1">The first OsnapPoint.</param>
        /// <param name="obj2">The second OsnapPoint.</param>
        /// <returns>True if the two are not considered equal.</returns>
        public static bool operator !=(OsnapPoint obj1, OsnapPoint obj2)
        {
            return !(obj1 == obj2);
        }
        #endregion

        /// <summary>
        /// Returns a copy of the OsnapPoint.
        /// </summary>
        /// <returns>A copy of the OsnapPoint.</returns>
        public override object Clone()
        {
            OsnapPoint p = new OsnapPoint();
            p.CopyFrom(this);
            return p;
        }

        /// <summary>
        /// Copies the values from p1 to this OsnapPoint.
        /// </summary>
        /// <param name="p1">The objet to copy from.</param>
        public void CopyFrom(OsnapPoint p1)
        {
            // CopyFrom with null leaves this point unchanged. The copy is shallow: matrices, the
            // snapped object and the custom data are shared, not duplicated.
            if (p1 == null)
                return;
            this.x = p1.x;
            this.y = p1.y;
            this.z = p1.z; 
            this.m_mode = p1.Mode;
            this.mObjectSnap = p1.mObjectSnap;
            this.mObject2view = p1.mObject2view;
            this.mView2Object = p1.mView2Object;
            this.mView2World = p1.mView2World;
            this.mObject2World = p1.mObject2World;
            this.mReferenceObjectSnap = p1.mReferenceObjectSnap;
            this.mCustomData = p1.mCustomData;
        }

        public void Transform(Matrix mat)
        {
            // The point is moved in place, so its stored coordinate system changes while the
            // matrices stay the same.
            gPoint p = mat.Transform(this);
            this.SetValue(p.x, p.y, p.z);
        }
    }
}
