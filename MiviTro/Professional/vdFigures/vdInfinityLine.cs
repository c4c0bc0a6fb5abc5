using System;
using System.Drawing.Design;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.PropertyList;
using MiviTro.Render;
using MiviTro.Serialize;
using System.Xml.Serialization;
using System.ComponentModel;
namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// An infinity line/ray object <see cref="IvdInfinityLine"/> for MiviTro .NET C#.
    /// <para>MiviTro Professional provides support for geometrical primary vdInfinityLine that represents an infinite line either in the one direction or both directions.</para>
    /// </summary>
    /// <example>VbMiviTro.NetObjects.vdInfinityLine</example>
    /// <remarks>
    /// Theis infinity line can be ray or xline. In the case of 'ray' the line starts from 'basepoint' and extends to infinity. In the case of 'xline' the line is infinite and passes from 'basepoint' 
    /// having 'direction'.
    /// </remarks>
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("6FA5D789-AF0D-4E10-B4E4-40DCA459D04E")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(MiviTro.Professional.vdFigures.IvdInfinityLine))]
    public class vdInfinityLine : vdCurve, IvdInfinityLine
    {
        public const string classname = "vdInfinityLine";
        /// <summary>
        /// Infinity Line types system.
        /// </summary>
        [System.Runtime.InteropServices.ComVisible(true)]
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public enum InfinityTypes
        {
           /// <summary>
           /// A ray type of vdInfinity line.
           /// </summary>
            Ray = 0,
            /// <summary>
            /// An xline type of vdInfinity line.
            /// </summary>
            XLine = 1
        }
        private vdInfinityLine.InfinityTypes mInfinityType = InfinityTypes.XLine;
        MiviTro.Geometry.gPoint mBasePoint;
        MiviTro.Geometry.Vector mDirection;

        /// <summary>
        /// Creates a new instance of vdInfinityLine.
        /// </summary>
        public vdInfinityLine(MiviTro.Professional.vdObjects.vdDocument doc)
            : this()
        {
            this.SetUnRegisterDocument(doc);
            this.setDocumentDefaults();
        }


        /// <summary>
        /// Creates a new instance of vdInfinityLine.
        /// </summary>
        public vdInfinityLine(MiviTro.Professional.vdObjects.vdDocument doc, InfinityTypes infinitytype, MiviTro.Geometry.gPoint basepoint, MiviTro.Geometry.Vector direction)
            : this(doc)
        {
            this.InfinityType = infinitytype;
            this.BasePoint = basepoint;
            this.Direction = direction;
        }

        /// <summary>
        /// Creates a new instance of vdInfinityLine.
        /// </summary>
        public vdInfinityLine()
        { 
        }
        /// <summary>
        /// Creates a new instance of vdInfinityLine.
        /// </summary>
        /// <param name="BasePoint">Set the 'BasePoint'.</param>
        /// <param name="Direction">Set the 'Direction'.</param>
        public vdInfinityLine(MiviTro.Geometry.gPoint BasePoint, MiviTro.Geometry.Vector Direction)
            : this()
        {
            mBasePoint = new gPoint(BasePoint);
            mDirection = new MiviTro.Geometry.Vector(Direction);
        }

        ///<summary>
        /// Gets the entity's transformation matrix. An object has always an entity coordinate system(ECS).
        ///</summary>
        public override MiviTro.Geometry.Matrix ECSMatrix
        {
            get
            {
                return MiviTro.Geometry.Matrix.Identity;
            }
        }

        /// <summary>
        /// Gets the bounding box of the objectin the ECS.
        /// </summary>
        public override Box BoundingBox
        {
            get
            {
                // The box never holds finite extents; it is only flagged infinite, so the
                // emptiness test keeps the double-checked lock from running twice.
                if (mBoundBox.IsEmpty)
                    lock (this)
                        if (mBoundBox.IsEmpty)
                        {
                            mBoundBox.IsInfinity = true;
                        }
                return mBoundBox;
            }
        }
        /// <summary>
        /// Get/Set the Base point of the vdInfinityLine object.
        /// </summary>
        [EditorAttribute(typeof(MiviTro.Professional.PropertyList.vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("BasePoint")]
        [GlobalizedDescription("Get/Set the Base point of the vdInfinityLine object.")]
        [MiviTro.Serialize.ScriptSerialize]
        public MiviTro.Geometry.gPoint BasePoint
        {
            get
            {
                if (mBasePoint == null)
                {
                    mBasePoint = new gPoint();
                }
                return mBasePoint;
            }
            set
            {
                // Setting an equal point returns before the modify events and the history entry,
                // so a no-op assignment records no undo step.
                if (BasePoint.AreEqual(value))
                    return;
                if (!RaiseOnBeforeModify("BasePoint", value))
                    return;
                AddHistory("BasePoint", value);
                // The value is copied into the existing point rather than stored, so the caller's
                // point and this object never share an instance.
                BasePoint.CopyFrom(value);
                RaiseOnAfterModify("BasePoint");
            }
        }

        /// <summary>
        /// Gets or sets the type of the infinity line.
        /// </summary>
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("InfinityType")]
        [GlobalizedDescription("Get/Set the type of the infinity line.")]
        [MiviTro.Serialize.ScriptSerialize]
        public vdInfinityLine.InfinityTypes InfinityType
        {
            get { return mInfinityType; }
            set
            {
                if (InfinityType.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("InfinityType", value))
                    return;
                AddHistory("InfinityType", value);
                mInfinityType = value; 
                RaiseOnAfterModify("InfinityType");
            }
        }
        /// <summary>
        /// Get/Set the Direction of the vdInfinityLine object.
        /// </summary>
        [EditorAttribute(typeof(MiviTro.Professional.PropertyList.vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("Direction")]
        [GlobalizedDescription("Get/Set the Direction of the vdInfinityLine object.")]
        [MiviTro.Serialize.ScriptSerialize]
        public MiviTro.Geometry.Vector Direction
        {
            get
            {
                // The cast routes the null test through the gPoint type. A missing direction
                // defaults to the unit X axis, so (1,0,0) is used until one is set.
                if ((gPoint)mDirection == null)
                {
                    mDirection = new MiviTro.Geometry.Vector(1.0, 0.0, 0.0);
                }
                return mDirection;
            }
            set
            {
                if (Direction.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("Direction", value))
                    return;
                AddHistory("Direction", value);
                // Copied in place, as with BasePoint, so the owned vector instance stays the same.
                Direction.CopyFrom(value);
                RaiseOnAfterModify("Direction");
            }
        }


        /// <summary>
        /// Invalidates the current object (Marks the object to be redrawn).
        /// </summary>
        public override void Invalidate()
        {
            if (Document == null)
                return;
            //no display, or no drawing , then exit.
            if (Document.ActiveActionRender == null)
                return;

            if (!IsVisible())
                return;
            Document.Invalidate(null);
        }
        /// <summary>
        /// Returns the offset side of the active object's point.
        /// </summary>
        /// <param name="pt">The point in world coordinates to be tested.</param>
        /// <returns>A double value which represents the side of active object that the specified point reside. It is 1 for positive side, and -1 for negative side.</returns>
        public override double TestOffsetSide(MiviTro.Geometry.gPoint pt)
        {
            gPoint p0 = BasePoint;
            // A second point one Direction length past the base turns the side test into a
            // two-point line test; only the sign of isLeft matters.
            gPoint p1 = (p0 + (gPoint)Direction);
            double res = Globals.isLeft(p0, p1, pt);
            // A point exactly on the line (result 0) counts as the positive side.
            if (res < 0.0) return -1.0;
            return 1;
        }
        /// <summary>
        /// Gets the offset curve.
        /// </summary>
        /// <param name="offsetDist">The offset distance value.</param>
        /// <returns>A vdCurves collection which represents the offset result.</returns>
        public override vdCurves getOffsetCurve(System.Double offsetDist)
        {
            vdCurves res = new vdCurves();
            vdInfinityLine infline = new vdInfinityLine();
            infline.SetUnRegisterDocument(this.Document);
            infline.MatchProperties(this, null);

            infline.Direction = new Vector(Direction);
            // The new base point is moved at right angles to the direction: angle plus about pi/2.
            // For direction (1,0,0) and offset 5, base (0,0,0) becomes (0,5,0). A negative
            // distance moves it to the other side.
            infline.BasePoint = BasePoint.Polar(Direction.Angle2DDirection() + Globals.HALF_PI, offsetDist);
            res.AddItem(infline);

            return res;
        }

        /// <summary>
        /// Checks if a point is on this object.
        /// </summary>
        /// <param name="pt">The point to be checked.</param>
        /// <param name="IsInECS">True if the previous point is in entity coordinate system (ECS), else false.</param>
        /// <returns>true if the point is on the object, else false</returns>
        public override bool PointOnCurve(MiviTro.Geometry.gPoint pt, bool IsInECS)
        {
            if (!IsInECS)
            {
                gPoint pt1 = BasePoint + (gPoint)Direction;
                gPoint pt2 = BasePoint;
                // The sample segment reaches twice the distance from the base to the tested point,
                // so its foot on the line always falls inside the segment. For a point 10 away,
                // the segment reaches 20 from the base.
                double distp1p2 = BasePoint.Distance3D(pt) * 2;
                if (InfinityType == InfinityTypes.Ray)
                {
                    pt2 = BasePoint;
                    pt1 = BasePoint.Polar(Direction.Angle2DDirection(), distp1p2);
                }
                else
                {
                    pt2 = BasePoint.Polar(Direction.Angle2DDirection() + Math.PI, distp1p2);
                    pt1 = BasePoint.Polar(Direction.Angle2DDirection(), distp1p2);

                }
                // Only the 2D angle of Direction builds the sample segment, so any Z part of the
                // direction is not followed here.
                if (!Globals.AreEqual(Globals.distPointFromLine(pt, pt2, pt1), 0.0, 1e-7))
                {
                    return false;
                }

                if (InfinityType == InfinityTypes.Ray)
                {
                    // For a ray, a point on the line but behind the base has a direction from the
                    // base about pi away from the ray direction and is rejected. A point equal to
                    // the base gives an angle that depends on GetAngle.
                    double baseptangle = pt2.GetAngle(pt1);
                    double ptangle = pt2.GetAngle(pt);
                    if (!Globals.AreEqualAngle(baseptangle, ptangle, 1e-4))
                        return false;
                }

                return true;
            }
            // transform to world
            gPoint ptecs = this.ECSMatrix.Transform(pt);
            return PointOnCurve(ptecs, false);
        }
        /// <summary>
        /// Gets the intersection points of a vdPrimary object with the active infinity line object.
        /// </summary>
        /// <param name="pEntity">The vdPrimary object to intersect with the active object.</param>
        /// <param name="intersectOption">A vdConstInters enumeration value the specifies how intersection should be calculated (VdIntOnBothOperands , VdIntExtendThis, VdIntExtendArg).</param>
        /// <param name="intPoints">The intersection points between the active object and the specified vdPrimary object.</param>
        /// <returns>Returns TRUE if the intersection is success. If the intersection is failed or there is not an intersection between the objects the method returns FALSE.</returns>
        public override Boolean IntersectWith(MiviTro.Professional.vdPrimaries.vdFigure pEntity, MiviTro.Professional.Constants.VdConstInters intersectOption, MiviTro.Geometry.gPoints intPoints)
        {
            if (pEntity == null)
            {
                return false;
            }

            gPoint pt1 = BasePoint + (gPoint)Direction;
            gPoint pt2 = BasePoint;

            vdCurve curve = pEntity as vdCurve;
            if (curve == null) return false;

            // The line is stood in for by a two-point segment, base to base plus Direction. The
            // extend options given to it below let the segment act as infinite.
            vdLine line = new MiviTro.Professional.vdFigures.vdLine(pt2, pt1);
            line.MatchProperties(this, null);

            bool res = false;
            double angle1 = BasePoint.GetAngle(pt1);

            gPoints intersectionpoints = new gPoints();

            if (pEntity is vdInfinityLine)
            {
                // Two infinity lines always intersect as full lines. Both are extended and every
                // result is kept, whatever the option asked.
                res = line.IntersectWith(pEntity, VdConstInters.VdIntExtendBoth, intersectionpoints);
            }
            else
            {
                VdConstInters extarg = VdConstInters.VdIntExtendBoth;
                switch (intersectOption)
                {
                    case VdConstInters.VdIntExtendArg:
                        extarg = VdConstInters.VdIntExtendBoth;
                        break;
                    case VdConstInters.VdIntExtendBoth:
                        extarg = VdConstInters.VdIntExtendBoth;
                        break;
                    case VdConstInters.VdIntExtendThis:
                        extarg = VdConstInters.VdIntExtendThis;
                        break;
                    case VdConstInters.VdIntOnBothOperands:
                        extarg = VdConstInters.VdIntExtendThis;
                        break;
                }
                res = line.IntersectWith(pEntity, extarg, intersectionpoints);
            }
            if (!res)
                return false;

            foreach (gPoint pt in intersectionpoints)
            {
                // Each kept point is filtered by the requested option. PointOnCurve on this object
                // rejects points behind a ray's base, and curve.PointOnCurve limits points to the
                // other entity.
                switch (intersectOption)
                {
                    case VdConstInters.VdIntExtendArg:
                        if (PointOnCurve(pt, false))
                            intPoints.Add(pt);

                        break;
                    case VdConstInters.VdIntExtendBoth:
                        intPoints.Add(pt);
                        break;
                    case VdConstInters.VdIntExtendThis:
                        if (curve.PointOnCurve(pt, false))
                            intPoints.Add(pt);

                        break;
                    case VdConstInters.VdIntOnBothOperands:
                        if (PointOnCurve(pt, false) && (curve.PointOnCurve(pt, false)))
                            intPoints.Add(pt);
                        break;
                }
            }

            // The result can be true even when the filter added no points to intPoints.
            return res;
        }
        /// <summary>
        /// Matches the properties of the active object with the given object.
        /// </summary>
        /// <param name="_from">A vdPrimary object that will be used as a reference in order to match.</param>
        /// <param name="thisdocument">The document that the matching will take place. If parameter is null the current document is used.</param>
        public override void MatchProperties(vdPrimary _from, MiviTro.Professional.vdObjects.vdDocument thisdocument)
        {
            // Matching to itself returns early, before the base class runs and before any property
            // is set again.
            if (System.Object.ReferenceEquals(this, _from))
                return;
            base.MatchProperties(_from, thisdocument);

            MiviTro.Professional.vdFigures.vdInfinityLine inf = _from as MiviTro.Professional.vdFigures.vdInfinityLine;
            if (inf == null)
                return;

            // Setting through the properties copies the values in and records history, so this
            // object never shares the source's point or vector.
            this.BasePoint = inf.BasePoint;
            this.Direction = inf.Direction;
            this.InfinityType = inf.InfinityType;
        }

        /// <summary>
        /// Gets the osnap points according to the given OSNAP mode.Called from the framework when needed.
        /// </summary>
        /// <param name="object2viewcs">The object to view coordinate system , <see cref="Matrix"/> object.</param>
        /// <param name="mode">The OSNAP mode to apply.</param>
        /// <param name="pickPoi">The picked point in WCS.</param>
        /// <param name="LastPoi">The last point in WCS.</param>
        /// <param name="SegCount">The seguments count.</param>
        /// <param name="osnaps">The OSNAP points we want to add on. A <see cref="OsnapPoints"/> object.</param>
        /// <returns>Returns TRUE if the we add an OSNAP point into osnaps object. Otherwise returns FALSE.</returns>
        public override Boolean getOsnapPoints(Matrix object2viewcs, OsnapMode mode, MiviTro.Geometry.gPoint pickPoi, MiviTro.Geometry.gPoint LastPoi, Int32 SegCount, MiviTro.Geometry.OsnapPoints osnaps)
        {
            int oldcount = osnaps.Count;
            switch (mode)
            {
                case OsnapMode.NONE:
                    return false;
                case OsnapMode.END:
                    IvdRenderViewProperties vports = osnaps.RenderingObject as IvdRenderViewProperties;
                    osnaps.AddItem(new OsnapPoint(this.BasePoint, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.World, this, vports));
                    break;
                case OsnapMode.NEA:
                case OsnapMode.APPARENTINT:
                    Matrix cs2objcs = new Matrix(ECSMatrix.GetInvertion()); // world to entityccs
                    cs2objcs.Multiply(object2viewcs);		// edw einai h proseggisi

                    // A point one Direction past the base gives a two-point line for
                    // LineNearestTo, worked out in view coordinates.
                    gPoint endpoint = this.BasePoint + (gPoint)(this.Direction);
                    gPoint tempPoint = null;
                    if (InfinityType == InfinityTypes.XLine)
                    {
                        tempPoint = Globals.LineNearestTo(cs2objcs.Transform(BasePoint), cs2objcs.Transform(endpoint), pickPoi, false, true, false);
                    }
                    else
                    {
                        tempPoint = Globals.LineNearestTo(cs2objcs.Transform(BasePoint), cs2objcs.Transform(endpoint), pickPoi, false, true, false);

                        // For a ray, the nearest point is kept only if it lies in front of the
                        // base, checked by the unit vector from the base matching Direction. A
                        // point behind the base gives no snap.
                        Vector nvec0 = new Vector(this.BasePoint, cs2objcs.GetInvertion().Transform(tempPoint));

                        nvec0.Normalize();
                        Vector nvec1 = new Vector(this.Direction);
                        nvec1.Normalize();
                        if (!nvec1.AreEqual(nvec0, Globals.DefaultVectorEquality))
                            tempPoint = null;
                    }
                    if (tempPoint != null)
                    {
                        tempPoint = object2viewcs.GetInvertion().Transform(tempPoint);
                        vports = osnaps.RenderingObject as IvdRenderViewProperties;
                        osnaps.AddItem(new OsnapPoint(tempPoint, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, vports));
                    }
                    break;
                case OsnapMode.PER:
                    if (LastPoi != null)
                    {
                        cs2objcs = new Matrix(ECSMatrix.GetInvertion()); // world to entityccs
                        cs2objcs.Multiply(object2viewcs);		// edw einai h proseggisi

                        endpoint = this.BasePoint + (gPoint)(this.Direction);
                        tempPoint = Globals.LineNearestTo(cs2objcs.Transform(BasePoint), cs2objcs.Transform(endpoint), LastPoi, false);
                        if (tempPoint != null)
                        {
                            tempPoint = object2viewcs.GetInvertion().Transform(tempPoint);
                            vports = osnaps.RenderingObject as IvdRenderViewProperties;
                            osnaps.AddItem(new OsnapPoint(tempPoint, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, vports));
                        }
                    }
                    break;
            }

            // The result reports whether any snap point was added, not whether the mode was
            // handled.
            if (osnaps.Count == oldcount)
                return false;
            return true;
        }

        /// <summary>
        /// Moves the grip points of the object according to the given parameters.Called from the framework when needed.
        /// </summary>
        /// <param name="Indexes">An array of integers which represents the indexes of 'GripPoints' method value to be moved.</param>
        /// <param name="dx">Displacement at x axis.</param>
        /// <param name="dy">Displacement at y axis.</param>
        /// <param name="dz">Displacement at z axis.</param>
        public override void MoveGripPointsAt(Int32Array Indexes, Double dx, Double dy, Double dz)
        {
            if ((Indexes == null) || (Indexes.Count == 0) || ((dx == 0) && (dy == 0) && (dz == 0)))
                return;
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz)) return;
            // A cached grip list whose count no longer fits the type, 2 for a ray and 3 for an
            // xline, is dropped so that it is rebuilt below.
            if (mGipPoints != null)
                if (mGipPoints.Count != GetValidGripPointsItems())
                    mGipPoints = null;
            gPoints gpts = this.GetGripPoints();
            this.ECSMatrix.GetInvertion().Transform(gpts);
            // Moving every grip at once translates the whole line. Moving some of them edits the
            // base or the direction one at a time.
            if (Indexes.Count == gpts.Count)
            {
                MiviTro.Geometry.Matrix _m = new MiviTro.Geometry.Matrix();
                _m.TranslateMatrix(dx, dy, dz);
                Transformby(_m);
            }
            else
            {
                foreach (int i in Indexes)
                {
                    switch (i)
                    {
                        case 0:
                            this.BasePoint += new gPoint(dx, dy, dz);
                            break;
                        case 1:
                            // Grip 2 sits at base minus Direction, so dragging it by d changes
                            // Direction by minus d. This keeps grip 1 opposite to it.
                            this.Direction += new Vector(dx, dy, dz);
                            break;
                        case 2: // Negative direction
                            this.Direction -= new Vector(dx, dy, dz);
                            break;
                    }
                }
            }
            // Update is called after any grip move, whole or partial.
            Update();
        }
        /// <summary>
        /// Gets the grip points of the object. An array of 3D  points (gPoint <see cref="gPoint"/> objects).
        /// </summary>
        /// <returns>An array of gPoint <see cref="gPoint"/> objects (BasePoint, InitPoint, EndPoint).</returns>
        public override gPoints GetGripPoints()
        {
            // The cached list is reused until something clears mGipPoints. A handler of the
            // get-grips event can fill the list and skip the default points.
            if (mGipPoints != null)
            {
                return mGipPoints;
            }
            mGipPoints = new gPoints();
            if (RaiseOnGetGripPoints(mGipPoints))
            {
                return mGipPoints;
            }
            // Order sets the grip indexes used by MoveGripPointsAt: 0 is the base, 1 is the base
            // plus Direction, and 2, for an xline only, is the base minus Direction.
            mGipPoints.Add((gPoint)BasePoint.Clone());
            mGipPoints.Add(new gPoint(BasePoint + (gPoint)Direction));
            if (InfinityType == InfinityTypes.XLine) mGipPoints.Add(new gPoint(BasePoint - (gPoint)Direction));
            ECSMatrix.Transform(mGipPoints);
            return mGipPoints;
        }

        /// <summary>
        /// Returns the grip points items count that are not empty (2 for a ray, 3 for an xline).
        /// </summary>
        internal override int GetValidGripPointsItems()
        {
            int res = 2;
            if (InfinityType == InfinityTypes.XLine) res++;
            return res;
        }

        /// <summary>
        /// Gets the inline start and end points.BasePoint and  BasePoint +Direction.
        /// </summary>
        /// <param name="CurveResolution">segmentation for draw results (not used).</param>
        /// <param name="PixelSize">current zoom pxiel world size.</param>
        /// <returns>The inline start and end points.BasePoint and  BasePoint +Direction in world coordinates.</returns>
        public override gPoints GetSamplePoints(int CurveResolution, double PixelSize)
        {
            // These give the same three points as the grips, without the cache or the ECS
            // transform.
            gPoints res = new gPoints();
            res.Add((gPoint)BasePoint.Clone());
            res.Add(new gPoint(BasePoint + (gPoint)Direction));
            if (InfinityType == InfinityTypes.XLine) res.Add(new gPoint(BasePoint - (gPoint)Direction));
            return res;
        }

        /// <summary>
        /// Implements the IWin32Persistent interface.
        /// </summary>
        public override void InitializeProperties()
        {
            this.BasePoint.CopyFrom(new gPoint());
            this.Direction.CopyFrom(new gPoint(1, 0, 0));
            this.InfinityType = InfinityTypes.XLine;
            base.InitializeProperties();
        }

        /// <summary>
        /// Returns the draw 3D flag of this object <see cref="Draw3DFlagEnum"/>.
        /// </summary>
        public override Draw3DFlagEnum Draw3DFlag
        {
            get
            {
                return Draw3DFlagEnum.ExcludeFromList;
            }
            set
            {
                base.Draw3DFlag = value;
            }
        }
        /// <summary>
        /// ToString Overrided.
        /// </summary>
        public override string ToString()
        {
            return GlobalizedDictionary.Dictionary[GetType().Name];
        }

        /// <summary>
        /// Applies the transformation by the given matrix.
        /// </summary>
        /// <param name="mat">The trasformation matrix.</param>
        public override void Transformby(MiviTro.Geometry.Matrix mat)
        {
            if (mat.IsUnitMatrix())
                return;

            this.BasePoint = mat.Transform(BasePoint);
            // A copy of the direction is transformed and assigned, so the setter sees the change
            // and raises the modify events.
            MiviTro.Geometry.Vector dir = new MiviTro.Geometry.Vector(Direction);
            mat.TransformVector(dir);
            this.Direction = dir;
            base.Transformby(mat);
        }

        //----------------------------------------------
        // IBaseObject Implementation
        //----------------------------------------------
        /// <summary>
        /// Draws this object into the specified <see cref="MiviTro.Render.vdRender"/> object.
        /// </summary>
        /// <param name="render">A <see cref="MiviTro.Render.vdRender"/> object.</param>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            lock (this)
            {
                vdRender.DrawStatus res = base.Draw(render);
                if (res == vdRender.DrawStatus.Successed)
                {
                    render.DrawInfinityLine(this, BasePoint, Direction, mInfinityType == InfinityTypes.Ray);
                }
                AfterDraw(render);
                return res;
            }
        }

        /// <summary>
        /// Trims (cuts) an entity from specified start and end points.Implementation to IvdFigure
        /// </summary>
        /// <param name="entities">The entities that will be used as boundaries.</param>
        /// <param name="pt">A <see cref="MiviTro.Geometry.gPoint"/> object which points to the entity to be trimed.</param>
        /// <param name="newEntity">A vdCurve object (Output) which represents the resulted trim. (Returns null if the trim failed)</param>
        /// <returns>Returns TRUE if the trimming is succeeded. Otherwise returns FALSE.</returns>
        public override bool Trim(vdSelection entities, gPoint pt, out vdCurve newEntity)
        {
            newEntity = null;
            return false;
        }
        /// <summary>
        /// Trims (cuts) an entity from specified start and end points.Implementation to IvdFigure
        /// </summary>
        /// <param name="entities">The entities that will be used as boundaries.</param>
        /// <param name="pt">A <see cref="MiviTro.Geometry.gPoint"/> object which points to the entity to be trimed.</param>
        /// <param name="newEntity">A vdCurve object (Output) which represents the resulted trim. (Returns null if the trim failed)</param>
        /// <param name="ExtendBoundary">Must extend the boundary.</param>
        /// <returns>Returns TRUE if the trimming is succeeded. Otherwise returns FALSE.</returns>
        public override bool Trim(vdSelection entities, gPoint pt, out vdCurve newEntity, bool ExtendBoundary)
        {
            newEntity = null;
            return false;
        }


        /// <summary>
        /// Extends an entity from specified start or end point to the specified boundary.Implementation to IvdFigure.
        /// </summary>
        /// <param name="entities">A vdSelection object which the entities will be used as boundary.</param>
        /// <param name="pt">A <see cref="MiviTro.Geometry.gPoint"/> object defines the point which is going to be extended, either start point or end point.</param>
        /// <returns>Returns TRUE if the extending is succeeded. Otherwise returns FALSE.</returns>
        public override bool Extend(vdSelection entities, gPoint pt)
        {
            return false;
        }
        /// <summary>
        /// Extends an entity from specified start or end point to the specified boundary.Implementation to IvdFigure.
        /// </summary>
        /// <param name="entities">A vdSelection object which the entities will be used as boundary.</param>
        /// <param name="pt">A <see cref="MiviTro.Geometry.gPoint"/> object defines the point which is going to be extended, either start point or end point.</param>
        /// <param name="ExtendBoundary">Must extend the boundary.</param>
        /// <returns>Returns TRUE if the extending is succeeded. Otherwise returns FALSE.</returns>
        public override bool Extend(vdSelection entities, gPoint pt, bool ExtendBoundary)
        {
            return false;
        }
        /// <summary>
        /// Implementation of <see cref="MiviTro.Serialize.ISerializable"/> interface.
        /// </summary>
        /// <param name="serializer">A <see cref="MiviTro.Serialize.Serializer"/> object.</param>
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(mBasePoint, "BasePoint");
            serializer.Serialize(mDirection, "Direction");
            serializer.Serialize(mInfinityType, "InfinityType");
        }
        /// <summary>
        /// DeSerializes a parsed attribute to a given object. Called from the framework when needed.
        /// </summary>
        /// <param name="deserializer">The caller <see cref="DeSerializer"/> object</param>
        /// <param name="fieldname">The field name of the parsed attribute.</param>
        /// <param name="value">The value of this attribute.</param>
        /// <returns>Retruns TRUE if succeeded. Otherwise FALSE.</returns>
        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            switch (fieldname)
            {
                case "BasePoint":
                    // Loading sets the fields directly, with no events and no history, and keeps
                    // the loaded instances.
                    mBasePoint = (gPoint)value;
                    return true;
                case "Direction":
                    this.mDirection = (MiviTro.Geometry.Vector)value;
                    return true;
                case "InfinityType":
                    this.mInfinityType = (vdInfinityLine.InfinityTypes)value;
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Gets the base hash code of this value.
        /// </summary>
        /// <returns>An integer value.</returns>
        public override int GetCompareHash()
        {
            // The hash takes in the type, the base point, the direction and the kind, so a ray and
            // an xline with the same geometry hash differently.
            int hash = 17;
            hash = hash * 23 + base.GetType().GetHashCode();
            hash = hash * 23 + Globals.GetCompareHash(BasePoint);
            hash = hash * 23 + Globals.GetCompareHash((gPoint)Direction);
            hash = hash * 23 + InfinityType.GetHashCode();
            return hash;
        }
    }
}
