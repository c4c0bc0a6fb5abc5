using System;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using MiviTro.Professional.PropertyList;
using System.ComponentModel;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Represents a helix.
    /// </summary>
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdHelix)), GuidAttribute("EC0AD50E-6906-4313-A81C-E00EB829965C")]
    public class vdHelix : vdCurve, IvdHelix
    {
        public const string classname = "vdHelix";
        /// <summary>
        /// Initializes a new vdHelix object associated with a document.
        /// </summary>
        /// <param name="doc">A vdDocument object .</param> 
        public vdHelix(vdDocument doc)
            : this()
        {
            SetUnRegisterDocument(doc);
            setDocumentDefaults();
        }
        /// <summary>
        /// Initializes a new vdHelix object.
        /// </summary>
        public vdHelix()
        {

        }
        #region Properties
        /// <summary>
        /// Get a box that defines the 3D upper and lower bounds of the vdHelix object.
        /// </summary>
        public override Box BoundingBox
        {
            // The emptiness check is done again inside the lock. A thread that was waiting for the
            // lock then reuses the box another thread filled, instead of adding the points a
            // second time.
            get
            {
                if (mBoundBox.IsEmpty)
                {
                    lock (this)
                    {
                        if (mBoundBox.IsEmpty)
                        {
                            // Sample points are in object coordinates and are transformed to world
                            // space one by one. mSamplePoints is used only as scratch storage here
                            // and is cleared afterwards.
                            mSamplePoints = GetSamplePoints();
                            foreach (gPoint _point in mSamplePoints)
                            {
                                mBoundBox.AddPoint(ECSMatrix.Transform(_point));
                            }
                            // The box is widened by half of the pen width or of the linetype
                            // height, whichever is larger, so the drawn stroke stays inside the
                            // box.
                            mBoundBox.AddWidth(Math.Max(PenWidth, CurrentLinetypeHeight()) / 2);
                            mSamplePoints = null;
                        }
                        return mBoundBox;
                    }
                }
                else
                {
                    return mBoundBox;
                }
            }
        }
        /// <summary>
        /// Get the owner coordinate system of the vdHelix.
        /// </summary>
        public override Matrix ECSMatrix
        {
            get
            {
                // The matrix is built lazily and cached. Code that changes ExtrusionVector or
                // BaseCenter must clear mEcsMatrix, or the old matrix will keep being used.
                if (mEcsMatrix != null)
                    return mEcsMatrix;
                mEcsMatrix = new Matrix();
                // The extrusion frame is applied first and the translation to BaseCenter second.
                // This places sample points, which are generated around the origin, at the base
                // center in world space.
                mEcsMatrix.ApplyECS2WCS( ExtrusionVector);
                mEcsMatrix.TranslateMatrix(BaseCenter.x, BaseCenter.y, BaseCenter.z);
                return mEcsMatrix;
            }
        }
        /// <summary>
        /// Get/Set the Center of the base of the vdHelix object in World Coordinate System.
        /// </summary>
        [GlobalizedDisplayName("BaseCenter"), GlobalizedDescription("Get/Set the Center of the base of the vdHelix object in World Coordinate System."), Editor(typeof(vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor)), GlobalizedCategory("Geometry"),
        ScriptSerialize]
        public gPoint BaseCenter
        {
            get { if (mBaseCenter == null) mBaseCenter = new gPoint(); return mBaseCenter; }
            set
            {
                // Equal values return early, so nothing is added to history and no modify events
                // are raised.
                if (BaseCenter.AreEqual(value))
                    return;
                if (!RaiseOnBeforeModify("BaseCenter", value))
                    return;
                AddHistory("BaseCenter", value);
                // The value is copied into the existing point. The caller's instance is never
                // stored, so later changes to it do not move the helix.
                BaseCenter.CopyFrom(value);
                RaiseOnAfterModify("BaseCenter");
            }
        }
        /// <summary>
        /// Get/Set the Base radius of the vdHelix object.
        /// </summary>
        [GlobalizedDisplayName("BaseRadius"), GlobalizedDescription("Get/Set the Base radius of the vdHelix object."), Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor)), TypeConverter(typeof(DoubleLinearConverter)), GlobalizedCategory("Geometry"),
        ScriptSerialize]
        public double BaseRadius
        {
            get { return mBaseRadius; }
            set
            {
                if (MiviTro.Geometry.Globals.AreEqualLength(BaseRadius, value))
                    return;
                if (!RaiseOnBeforeModify("BaseRadius", value))
                    return;
                AddHistory("BaseRadius", value);
                mBaseRadius = value;
                RaiseOnAfterModify("BaseRadius");
            }
        }
        /// <summary>
        /// Get/Set the Top radius of the vdHelix object.
        /// </summary>
        [GlobalizedDisplayName("TopRadius"), GlobalizedDescription("Get/Set the Top radius of the vdHelix object."), Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor)), TypeConverter(typeof(DoubleLinearConverter)), GlobalizedCategory("Geometry"),
        ScriptSerialize]
        public double TopRadius
        {
            get { return mTopRadius; }
            set
            {
                if (MiviTro.Geometry.Globals.AreEqualLength(TopRadius, value))
                    return;
                if (!RaiseOnBeforeModify("TopRadius", value))
                    return;
                AddHistory("TopRadius", value);
                mTopRadius = value;
                RaiseOnAfterModify("TopRadius");
            }
        }
        /// <summary>
        /// Get/Set the Height of the vdHelix object.
        /// </summary>
        [GlobalizedDisplayName("Height"), GlobalizedDescription("Get/Set the Height of the vdHelix object."), Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor)), TypeConverter(typeof(DoubleLinearConverter)), GlobalizedCategory("Geometry"),
        ScriptSerialize]
        public double Height
        {
            get { return mHeight; }
            set
            {
                if (MiviTro.Geometry.Globals.AreEqualLength(Height, value))
                    return;
                if (!RaiseOnBeforeModify("Height", value))
                    return;
                AddHistory("Height", value);
                mHeight = value;
                RaiseOnAfterModify("Height");
                // Called after RaiseOnAfterModify, so handlers of that event still see the value
                // Turns or TurnHeight had before this change.
                InformProperties(VdConstHelixConstrain.Height);
            }
        }
        /// <summary>
        /// Get/Set the Height for each turn of the vdHelix object.
        /// </summary>
        [GlobalizedDisplayName("TurnHeight"), GlobalizedDescription("Get/Set the Height for each turn of the vdHelix object."), Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor)), TypeConverter(typeof(DoubleLinearConverter)), GlobalizedCategory("Geometry"),
        ScriptSerialize]
        public double TurnHeight
        {
            get { return mTurnHeight; }
            set
            {
                if (MiviTro.Geometry.Globals.AreEqualLength(TurnHeight, value))
                    return;
                if (!RaiseOnBeforeModify("TurnHeight", value))
                    return;
                AddHistory("TurnHeight", value);
                mTurnHeight = value;
                RaiseOnAfterModify("TurnHeight");
                InformProperties(VdConstHelixConstrain.TurnHeight);
            }
        }
        /// <summary>
        /// Get/Set the Turns of the vdHelix object.
        /// </summary>
        [GlobalizedDisplayName("Turns"), GlobalizedDescription("Get/Set the Turns of the vdHelix object."), Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor)), TypeConverter(typeof(DoubleLinearConverter)), GlobalizedCategory("Geometry"),
        ScriptSerialize]
        public double Turns
        {
            get { return mTurns; }
            set
            {
                if (Globals.AreEqualLength(Turns, value))
                    return;
                if (!RaiseOnBeforeModify("Turns", value))
                    return;
                AddHistory("Turns", value);
                mTurns = value;
                RaiseOnAfterModify("Turns");
                InformProperties(VdConstHelixConstrain.Turns);
            }
        }
        /// <summary>
        /// Get/Set the twist direction of the vdHelix object.
        /// </summary>
        [GlobalizedCategory("Geometry"), GlobalizedDisplayName("Twist"), GlobalizedDescription("Get/Set a flag indicating if the polyline is closed or open."),
        ScriptSerialize(VdConstHelixTwist.CounterClockWise)]
        public VdConstHelixTwist Twist
        {
            get { return mTwist; }
            set
            {
                if (Twist.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("Twist", value))
                    return;
                AddHistory("Twist", value);
                mTwist = value;
                RaiseOnAfterModify("Twist");
            }
        }
        /// <summary>
        /// Get/Set which of Turns, Height and TurnHeight is kept when one of the others changes.
        /// </summary>
        [GlobalizedCategory("Geometry"), GlobalizedDisplayName("Constrain"), GlobalizedDescription("Get/Set a flag indicating if the polyline is closed or open."),
        ScriptSerialize(VdConstHelixConstrain.Turns)]
        public VdConstHelixConstrain Constrain
        {
            get { return mConstrain; }
            set
            {
                if (Constrain.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("Constrain", value))
                    return;
                AddHistory("Constrain", value);
                mConstrain = value;
                RaiseOnAfterModify("Constrain");
            }
        }
        /// <summary>
        /// Get/Set the start angle of the vdHelix object.
        /// </summary>
        [GlobalizedDisplayName("StartAngle"), GlobalizedDescription("Get/Set the start angle of the vdHelix object."), Editor(typeof(getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor)), TypeConverter(typeof(DoubleAngularConverter)), GlobalizedCategory("Geometry"),
        ScriptSerialize]
        public double StartAngle
        {
            // The stored angle is kept as given, and the getter returns it normalised by FixAngle.
            // The equality test in the setter compares against this normalised value.
            get { return Globals.FixAngle(mStartAngle); }
            set
            {
                if (Globals.AreEqual(StartAngle, value, Globals.DefaultAngularEquality))
                    return;
                if (!RaiseOnBeforeModify("StartAngle", value))
                    return;
                AddHistory("StartAngle", value);
                mStartAngle = value;
                RaiseOnAfterModify("StartAngle");
            }
        }
        /// <summary>
        /// Always 0 and cannot be set. It is passed to DrawPLine as the polyline thickness.
        /// </summary>
        [Browsable(false)]
        public double Thickness
        {
            get { return 0.0; }
            set
            {
            }
        }
        #endregion
        /// <summary>
        /// Get the exploded entities of an object.
        /// </summary>
        /// <returns>vdEntities.</returns>
        public override vdEntities Explode()
        {
            vdEntities _entities = new vdEntities();
            _entities.SetUnRegisterDocument(Document);
            // Undo recording is switched off while the temporary polyline is built, so that
            // setting up an entity that is not yet in the drawing leaves nothing in history. Each
            // PushEnable is matched by a PopEnable.
            if (Document != null)
                Document.UndoHistory.PushEnable(false);
            vdPolyline _polyline = new vdPolyline();
            _polyline.MatchProperties(this, Document);
            // The sample points are in object coordinates, so they are moved into world space with
            // the ECS matrix once the vertex list is assigned.
            _polyline.VertexList = new Vertexes(GetSamplePoints());
            _polyline.Transformby(ECSMatrix);
            _entities.AddItem(_polyline);
            if (Document != null)
                Document.UndoHistory.PopEnable();
            return _entities;
        }
        /// <summary>
        /// For internal use only.
        /// </summary>
        public override void Update()
        {
            base.Update();
        }
        /// <summary>
        /// Matches the specified object propereties.
        /// </summary>
        /// <param name="_from">The _from.</param>
        /// <param name="thisdocument">The thisdocument.</param>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Copying from itself is skipped. When the source is not a vdHelix, only the base
            // class properties are copied.
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);
            vdHelix _s = _from as vdHelix;
            if (_s == null) return;
            this.BaseCenter = _s.BaseCenter;
            this.BaseRadius = _s.BaseRadius;
            this.TopRadius = _s.TopRadius;
            // Turns, Height and TurnHeight go through their setters, and each of them calls
            // InformProperties with the current Constrain. That Constrain is copied last, so the
            // values derived during these assignments follow the old constraint. Only the
            // assignments made later in this sequence take effect.
            this.Turns = _s.Turns;
            this.Height = _s.Height;
            this.TurnHeight = _s.TurnHeight;
            this.Twist = _s.Twist;
            this.Constrain = _s.Constrain;
            this.StartAngle = _s.StartAngle;
        }
        /// <summary>
        /// Initializes the default properties of the object.
        /// </summary>
        public override void InitializeProperties()
        {
            base.InitializeProperties();
            BaseCenter.CopyFrom(new gPoint());
            BaseRadius = 0;
            TopRadius = 0;
            Height = 0;
            TurnHeight = 0;
            // Turns is assigned after Height and TurnHeight are already zero. With the default
            // Turns constraint, a change here sets TurnHeight to 0 / 0, which is NaN.
            Turns = 0;
            Twist = VdConstHelixTwist.CounterClockWise;
            Constrain = VdConstHelixConstrain.Turns;
            StartAngle = 0;
        }
        /// <summary>
        /// Transform this object by the defined matrix
        /// </summary>
        /// <param name="mat">A transformation matrix .</param>
        public override void Transformby(Matrix mat)
        {
            // An identity matrix returns early. No properties are rewritten and no history is
            // recorded.
            if (mat.IsUnitMatrix())
                return;
            // The scale and rotation are read from the combined ECS and transform matrix, not from
            // mat alone. This makes the radii, angle and height follow the helix's own frame. Both
            // radii take the XY scale and Height takes the Z scale, so a non-uniform XY scale
            // cannot turn the circles into ellipses.
            MatrixProperties _transProp = (ECSMatrix * mat).Properties;
            // BaseCenter is moved before base.Transformby, so the base class sees the new center
            // when it updates the entity's frame.
            BaseCenter = mat.Transform(BaseCenter);
            BaseRadius *= _transProp.GetScaleXY();
            TopRadius *= _transProp.GetScaleXY();
            StartAngle += _transProp.Zangle;
            Height *= _transProp.Scales.z;
            base.Transformby(mat);
        }
        /// <summary>
        /// Get a collection with 3D points that approximate this vdHelix object.
        /// </summary>
        /// <returns>gPoints.</returns> 
        public override gPoints GetSamplePoints(int curveResolution = 0, double pixelSize = 0.0)
        {
            gPoints _samplePoints = new gPoints();
            // There are three cases. A resolution with a zero pixel size gives segments per turn
            // directly. Otherwise the count is derived from the resolution and pixel size. If
            // either one is missing, the document settings are used, or 500 at 1 pixel when there
            // is no document.
            int ArcSegments = 8;
            if (pixelSize == 0 && curveResolution > 0)
                ArcSegments = curveResolution;
            else
            {
                if (curveResolution == 0 || pixelSize == 0)
                {
                    curveResolution = 500;
                    pixelSize = 1;
                    if (Document != null)
                    {
                        curveResolution = Document.ActiveLayOut.CurveResolution;
                        pixelSize = Document.ActivePureDrawEntities.CurveResPixelSize;
                    }
                }
                // The segment count depends only on the base radius, so a helix whose top radius
                // is much larger is sampled at the base's density.
                ArcSegments = Globals.getArcNumSegments(curveResolution, pixelSize, mBaseRadius, Globals.VD_TWOPI);
            }
            // Turns is truncated and one is added, so a partial turn still gets a full set of
            // segments. For 8 segments and 2.5 turns this gives 8 × 3 = 24 segments.
            return Globals.GetHelixSamplePoints(ArcSegments * ((int)mTurns + 1), mBaseRadius, mTopRadius, mHeight, mTurns, mTwist == VdConstHelixTwist.ClockWise, mStartAngle);
        }
        /// <summary>
        /// Get the grip points of an object.
        /// </summary>
        /// <returns>gPoints.</returns> 
        public override gPoints GetGripPoints()
        {
            // Grip points are cached. MoveGripPointsAt drops the cache when its count no longer
            // matches GetValidGripPointsItems.
            if (mGipPoints != null)
                return mGipPoints;
            mGipPoints = new gPoints();
            if (RaiseOnGetGripPoints(mGipPoints))
                return mGipPoints;
            // Grip order is 0 for the base center, 1 for the end point at the top and 2 for the
            // start point at the base. Only the first grip is moved through the ECS matrix,
            // because getStartPoint and getEndPoint already return world coordinates.
            // MoveGripPointsAt depends on this order.
            gPoint _p = new gPoint();
            mGipPoints.Add(_p);
            ECSMatrix.Transform(mGipPoints);
            mGipPoints.Add(getEndPoint());
            mGipPoints.Add(getStartPoint());
            return mGipPoints;
        }
        /// <summary>
        /// Move the grip points by the defined vector (dx,dy,dz) the given indices.
        /// </summary>
        /// <param name="Indexes">Collection with grip points indexes.</param>
        /// <param name="dx">The x coordinate of the vector to move the grip points.</param>
        /// <param name="dy">The y coordinate of the vector to move the grip points.</param>
        /// <param name="dz">The z coordinate of the vector to move the grip points.</param> 
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            // The method does nothing when there are no indexes or the move vector is zero. An
            // event handler that returns true takes over the move entirely.
            if (Indexes == null || Indexes.Count == 0 || dx == 0.0 && dy == 0.0 && dz == 0.0)
                return;
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz))
                return;
            if (mGipPoints != null && mGipPoints.Count != GetValidGripPointsItems())
                mGipPoints = null;
            gPoints _gp = GetGripPoints();
            Matrix _m = new Matrix();
            _m.TranslateMatrix(dx, dy, dz);
            // The cached grips are transformed back into object coordinates in place. The code
            // below transforms each one forward again before adding the move vector.
            ECSMatrix.GetInvertion().Transform(_gp);
            // When every grip is selected, the whole helix is translated.
            if (Indexes.Count == _gp.Count)
                Transformby(_m);
            else
            {
                foreach (int _i in Indexes)
                {
                    switch (_i)
                    {
                        case 0: Transformby(_m); break;
                        case 1:
                            {
                                // This branch handles grip 1. The moved grip and the base center
                                // are taken back to object space, and the base point is raised by
                                // Height. TopRadius becomes the 3D distance between those two
                                // points.
                                gPoint _p = new gPoint(_gp[_i]);
                                _p = ECSMatrix.Transform(_p);
                                _p += new gPoint(dx, dy, dz);
                                Matrix _mat = ECSMatrix.GetInvertion();
                                _p = _mat.Transform(_p);
                                gPoint _basePoint = _mat.Transform(BaseCenter);
                                _basePoint += new gPoint(0, 0, Height);
                                TopRadius = gPoint.Distance3D(_p, _basePoint);
                                break;
                            }
                        case 2:
                            {
                                // This branch handles grip 2. BaseRadius becomes the planar
                                // distance from the base center, and StartAngle becomes the angle
                                // of the moved grip around that center, wrapped by FixAngle.
                                gPoint _p = new gPoint(_gp[_i]);
                                _p = ECSMatrix.Transform(_p);
                                _p += new gPoint(dx, dy, dz);
                                Matrix _mat = ECSMatrix.GetInvertion();
                                _p = _mat.Transform(_p);
                                gPoint _basePoint = _mat.Transform(BaseCenter);
                                BaseRadius = gPoint.Distance2D(_p, _basePoint);
                                StartAngle = Globals.FixAngle(_basePoint.GetAngle(_p));
                                break;
                            }
                    }
                }
            }
            Update();
        }
        /// <summary>
        /// Finds the OSNAP points of an object.
        /// </summary>
        /// <param name="object2viewcs">Transformation matrix from object space to viewport space. For internal use only.</param>
        /// <param name="mode">An vdConstants.OsnapModes enumeration, that defines the type of OSNAP.</param>
        /// <param name="pickPoi">The point in World Coordinate System that placed the pickbox or where we had pick the entity. </param>
        /// <param name="LastPoi">Last knows point. For internal use only.</param>
        /// <param name="SegCount">Geometry segment apporximating this object. For competability purposes only. For internal use only.</param>
        /// <param name="osnaps">A OsnapPoints collection that holds the OSNAP points that have been found, </param>
        /// <returns>bool.</returns>
        public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
        {
            int startCount = osnaps.Count;
            if (mode == OsnapMode.END)
            {
                // END snaps add the first and last sample points, which are passed with the ECS
                // matrix so OsnapPoint can place them. When no samples are available, nothing is
                // added.
                mSamplePoints = GetSamplePointsThis();
                if (mSamplePoints == null)
                    return (osnaps.Count != startCount);
                osnaps.AddItem(new OsnapPoint(mSamplePoints[0], mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
                osnaps.AddItem(new OsnapPoint(mSamplePoints.Last(), mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
            }
            else
                if (mode == OsnapMode.NEA)
            {
                mSamplePoints = GetSamplePointsThis();
                if (mSamplePoints == null)
                    return (osnaps.Count != startCount);
                // NEA snapping is handed to a polyline that is built on the fly from the object
                // space samples. It has no document, so it is never added to a drawing.
                vdPolyline _polyline = new vdPolyline(null, new Vertexes(mSamplePoints));
                return _polyline.getOsnapPoints(object2viewcs, mode, pickPoi, LastPoi, SegCount, osnaps);
            }
            return (osnaps.Count != startCount);
        }
        /// <summary>
        /// Draws this object..
        /// </summary>
        /// <param name="render">The render device .</param>
        /// <returns>The status of the operation.</returns>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            // The lock is the one BoundingBox also uses, because both write mSamplePoints.
            lock (this)
            {
                // ListStart returning true means the render is recording or replaying a cached
                // list, so the draw status is returned without drawing.
                if (ListStart(render))
                    return render.StatusDraw;
                vdRender.DrawStatus _status = base.Draw(render);
                if (_status == vdRender.DrawStatus.Successed)
                {
                    mSamplePoints = GetSamplePointsThis(render.CurveResolution, render.CurveResPixelSize);
                    // With fewer than two samples there is nothing to draw, and the status from
                    // base.Draw is returned.
                    if (mSamplePoints.Count > 1)
                    {
                        // The matrix is pushed only when it is not the identity, and every push is
                        // matched by a pop. The samples are in object space, so the render
                        // transforms them with this matrix.
                        bool pushed = !(ECSMatrix.IsUnitMatrix());
                        if (pushed)
                            render.PushMatrix(ECSMatrix);
                        render.DrawPLine(this, mSamplePoints, Thickness, vdRender.PolylineFlag.None);
                        if (pushed)
                            render.PopMatrix();
                        _status = render.StatusDraw;
                    }
                }
                AfterDraw(render);
                if (ListEnd(render))
                    _status = render.StatusDraw;
                return _status;
            }
        }
        /// <summary>
        /// Gets the start parameter .
        /// </summary>
        /// <returns>double.</returns>
        public override double getStartParam()
        {
            return 0.0;
        }
        /// <summary>
        /// Get the start 3D point of this object.
        /// </summary>
        /// <returns>gPoint.</returns>
        public override gPoint getStartPoint()
        {
            mSamplePoints = GetSamplePointsThis();
            if (mSamplePoints != null && mSamplePoints.Count > 0)
                return ECSMatrix.Transform(mSamplePoints[0]);
            return null;
        }
        /// <summary>
        /// Gets the end parameter.
        /// </summary>
        /// <returns>double.</returns>
        public override double getEndParam()
        {
            // The end parameter is the arc length of the sampled polyline, so the start and end
            // parameters run from 0 to Length.
            return Length();
        }
        /// <summary>
        /// Gets the end point.
        /// </summary>
        /// <returns>gPoint.</returns>
        public override gPoint getEndPoint()
        {
            mSamplePoints = GetSamplePointsThis();
            if (mSamplePoints != null && mSamplePoints.Count > 0)
                return ECSMatrix.Transform(mSamplePoints.Last());
            return null;
        }
        /// <summary>
        /// Tests if a given pick point is closer to left side of the curve or the right side.
        /// </summary>
        /// <param name="pt">3D point, usually is the picked point.</param>
        /// <returns>double.</returns>
        public override double TestOffsetSide(gPoint pt)
        {
            return 0;
        }
        internal override bool InternalsetDocumentDefaults()
        {
            return base.InternalsetDocumentDefaults();
        }
        /// <summary>
        /// Get the length of this object.
        /// </summary>
        /// <returns>double.</returns>
        public override double Length()
        {
            mSamplePoints = GetSamplePointsThis();
            // Length is measured along the chords between samples, so it changes with the sampling
            // resolution.
            return mSamplePoints.Length();
        }
        /// <summary>
        /// Get the planar Area of this object.
        /// </summary>
        /// <returns>double.</returns>
        public override double Area()
        {
            return 0;
        }
        /// <summary>
        /// Get the offset curves of this object.
        /// </summary>
        /// <param name="offsetDist">The distance in World Coordinate System to offset the curve.</param>
        /// <returns>vdCurves.</returns>
        public override vdCurves getOffsetCurve(double offsetDist)
        {
            return null;
        }
        /// <summary>
        /// Breaks a vdHelix into two parts.
        /// </summary>
        /// <param name="p1">The start point of the break.</param>
        /// <param name="p2">The end point of the break.</param>
        /// <param name="newEntity">When returns the vdHelix object that holds the rest part of the broken object.</param>
        /// <returns>bool.</returns>
        public override bool Break(gPoint p1, gPoint p2, out vdFigure newEntity)
        {
            newEntity = null;
            return false;
        }
        /// <summary>
        /// Extends a vdHelix object to meet a bounding edge.
        /// </summary>
        /// <param name="entities">A collection of entities.</param>
        /// <param name="pt">The picked point in World Coordinate System.</param>
        /// <returns>bool.</returns>
        public override bool Extend(vdSelection entities, gPoint pt)
        {
            return false;
        }
        /// <summary>
        /// Extends a vdHelix object to meet a bounding edge.
        /// </summary>
        /// <param name="entities">A collection of entities.</param>
        /// <param name="pt">The picked point in World Coordinate System.</param>
        /// <param name="ExtendBoundary">A boolean that defines if we need to extend the boundary to meet the vdHelix object.</param>
        /// <returns>bool.</returns>
        public override bool Extend(vdSelection entities, gPoint pt, bool ExtendBoundary)
        {
            return false;
        }
        /// <summary>
        /// Get the approximation vdPolyface of the curve.
        /// </summary>
        /// <param name="CurveResolution">The geometry segments for conic objects., the more the better.</param>
        /// <returns>vdPolyface.</returns>
        public override vdPolyface ToMesh(int CurveResolution)
        {
            return null;
        }
        /// <summary>
        /// Trim the curve by using boundary edges, the side closer to the picked point remains always.
        /// </summary>
        /// <param name="entities">Boundary entities collection.</param>
        /// <param name="pt">World Coordinate System point.</param>
        /// <param name="newEntity">The object that holds the trimmed part.</param>
        /// <returns>If function succeeds returns true otherwise false.</returns>
        public override bool Trim(vdSelection entities, gPoint pt, out vdCurve newEntity)
        {
            newEntity = null;
            return false;
        }
        /// <summary>
        /// Trim the curve by using boundary edges, the side closer to the picked point remains always.
        /// </summary>
        /// <param name="entities">Boundary entities collection.</param>
        /// <param name="pt">World Coordinate System point.</param>
        /// <param name="newEntity">The object that holds the trimmed part.</param>
        /// <param name="ExtendBoundary">by using this argument you can extend the boundary also.</param>
        /// <returns>If function succeeds returns true otherwise false.</returns>
        public override bool Trim(vdSelection entities, gPoint pt, out vdCurve newEntity, bool ExtendBoundary)
        {
            newEntity = null;
            return false;
        }
        /// <summary>
        /// Serialize this object. For internal use only.
        /// </summary>
        /// <param name="serializer">Serializer object.</param>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(mBaseCenter, "BaseCenter");
            serializer.Serialize(mBaseRadius, "BaseRadius");
            serializer.Serialize(mTopRadius, "TopRadius");
            serializer.Serialize(mHeight, "Height");
            serializer.Serialize(mTurnHeight, "TurnHeight");
            serializer.Serialize(mTurns, "Turns");
            // Twist and Constrain are written only when they differ from their defaults. On load,
            // a missing field leaves the default in place: CounterClockWise for Twist, and the
            // field initialiser's Turns for Constrain.
            if (mTwist != VdConstHelixTwist.CounterClockWise)
                serializer.Serialize(mTwist, "Twist");
            if (mConstrain != VdConstHelixConstrain.Turns)
                serializer.Serialize(mConstrain, "Constrain");
            serializer.Serialize(mStartAngle, "StartAngle");
        }
        /// <summary>
        /// Deserializes an object field. For internal use only.
        /// </summary>
        /// <param name="deserializer">DeSerializer object.</param>
        /// <param name="fieldname">The name of the field to deserialize.</param>
        /// <param name="value">A boject that holds the value of the field to deserialize.</param>
        /// <returns>true if the value is serialized otherwise false.</returns>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            // Fields are assigned directly, so loading raises no events, records no history and
            // does not recompute the Turns, Height and TurnHeight relation.
            if (fieldname == "BaseCenter")
                mBaseCenter = (gPoint)value;
            else if (fieldname == "BaseRadius")
                mBaseRadius = (double)value;
            else if (fieldname == "TopRadius")
                mTopRadius = (double)value;
            else if (fieldname == "Height")
                mHeight = (double)value;
            else if (fieldname == "TurnHeight")
                mTurnHeight = (double)value;
            else if (fieldname == "Turns")
                mTurns = (double)value;
            else if (fieldname == "Twist")
                mTwist = (VdConstHelixTwist)value;
            else if (fieldname == "Constrain")
                mConstrain = (VdConstHelixConstrain)value;
            else if (fieldname == "StartAngle")
                mStartAngle = (double)value;
            else return false;
            return true;
        }
        /// <summary>
        /// Internal use only.
        /// </summary>
        internal override bool IsCurveDepend
        {
            get
            {
                return true;
            }
        }
        public override int GetCompareHash()
        {
            // The hash combines the type and every geometric property with the 17 and 23
            // multiply-add pattern. Lengths and angles go through the tolerance-aware hash
            // helpers. unchecked lets the multiplication overflow and wrap.
            return unchecked(((((((((((17 * 23 + this.GetType().GetHashCode()) * 23 +
                Globals.GetCompareHash(BaseCenter)) * 23 +
                Globals.GetCompareHash(BaseRadius)) * 23 +
                Globals.GetCompareHash(TopRadius)) * 23 +
                Globals.GetCompareHash(Height)) * 23 +
                Globals.GetCompareHash(TurnHeight)) * 23 +
                Globals.GetCompareHash(Turns)) * 23 +
                Twist.GetHashCode()) * 23 +
                Constrain.GetHashCode()) * 23 +
                Globals.GetCompareHashAngle(StartAngle)));
        }
        #region Private Variables
        private gPoint mBaseCenter;
        private double mBaseRadius;
        private double mTopRadius;
        private double mHeight;
        private double mTurnHeight;
        private double mTurns;
        private VdConstHelixTwist mTwist;
        /// <summary>
        /// Turns is the default constraint, which matches the ScriptSerialize default and the value
        /// Serialize leaves out.
        /// </summary>
        private VdConstHelixConstrain mConstrain = VdConstHelixConstrain.Turns;
        private double mStartAngle;
        #endregion
        /// <summary>
        /// Recomputes one of Turns, Height and TurnHeight after another of them was set, so that
        /// Height stays equal to Turns times TurnHeight. The first switch selects the property that
        /// changed, and the inner switch selects the property Constrain says to keep. The fields
        /// are written directly, so no history entry, modify event or further InformProperties call
        /// is raised for the derived value. Dividing by a zero Turns or TurnHeight gives infinity
        /// or NaN under double arithmetic instead of throwing.
        /// </summary>
        void InformProperties(VdConstHelixConstrain propertychange)
        {
            switch (propertychange)
            {
                case VdConstHelixConstrain.Turns:
                    // Turns was set. With Height 10 and Turns 4, keeping Turns gives TurnHeight
                    // 2.5. Keeping Height 10 with Turns 4 gives TurnHeight 2.5. Keeping TurnHeight
                    // 2.5 gives Height 10.
                    switch (mConstrain)
                    {
                        case VdConstHelixConstrain.Turns:
                            // This branch keeps Turns, so the new Turns stays and TurnHeight is
                            // derived from Height.
                            mTurnHeight = mHeight / mTurns;
                            break;
                        case VdConstHelixConstrain.Height:
                            // This branch keeps Height and the new Turns, so TurnHeight is
                            // derived from them.
                            mTurnHeight = mHeight / mTurns;
                            break;
                        case VdConstHelixConstrain.TurnHeight:
                            mHeight = mTurnHeight * mTurns;
                            break;
                        default:
                            break;
                    }
                    break;
                // Height was set. Both the Turns and Height constraints keep Turns and derive
                // TurnHeight. With Height 12 and Turns 4, TurnHeight becomes 3.
                case VdConstHelixConstrain.Height:
                    switch (mConstrain)
                    {
                        case VdConstHelixConstrain.Turns:
                            mTurnHeight = mHeight / mTurns;
                            break;
                        case VdConstHelixConstrain.Height:
                            mTurnHeight = mHeight / mTurns;
                            break;
                        case VdConstHelixConstrain.TurnHeight:
                            // When TurnHeight is held, Turns follows the new Height instead. With
                            // Height 12 and TurnHeight 2, Turns becomes 6.
                            mTurns = mHeight / mTurnHeight;
                            break;
                        default:
                            break;
                    }
                    break;
                // TurnHeight was set. Keeping Turns rescales Height. With TurnHeight 3 and Turns
                // 4, Height becomes 12. The other two constraints keep Height and derive Turns.
                case VdConstHelixConstrain.TurnHeight:
                    switch (mConstrain)
                    {
                        case VdConstHelixConstrain.Turns:
                            mHeight = mTurnHeight * mTurns;
                            break;
                        case VdConstHelixConstrain.Height:
                            mTurns = mHeight / mTurnHeight;
                            break;
                        case VdConstHelixConstrain.TurnHeight:
                            mTurns = mHeight / mTurnHeight;
                            break;
                        default:
                            break;
                    }
                    break;
                default:
                    break;
            }
        }
    }
}
