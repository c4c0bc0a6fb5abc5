/*
 * Defines two serializable classes: vdTab, a bare length value, and vdPoint, a point entity drawn
 * as a small marker whose shape comes from the document's point style mode. vdPoint builds its
 * marker in unit-size local coordinates in Segments and caches it. ECSMatrix places that marker in
 * world space by scaling it by the point size, applying the extrusion and moving it to the
 * insertion point. BoundingBox, GetGripPoints, Explode and Draw all combine these two pieces. Each
 * property setter runs a before-modify veto, then records history, stores the value and raises an
 * after-modify event.
 */
using System;
using System.Collections.Generic;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using System.Runtime.InteropServices;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Generics;
using System.ComponentModel;
using MiviTro.Professional.PropertyList;
using System.Drawing;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// this class describes a tab with a length
    /// </summary>
    public sealed class vdTab : IVDSerialise
    {
        public const string classname = "vdTab";
        #region local field
        /// <summary>
        /// Defaults to 0, so a tab made with the parameterless constructor has zero length until it
        /// is set or deserialized.
        /// </summary>
        double mLength = 0;
        #endregion

        #region Constructors

        /// <summary>
        /// Create a new tab.
        /// </summary>
        public vdTab()
        {
        }

        /// <summary>
        /// Create a new tab with the given length.
        /// </summary>
        /// <param name="length"></param>
        public vdTab(double length)
        {
            // The length is stored as given, with no range check, so zero or negative values are
            // kept.
            mLength = length;
        }
        #endregion

        #region Public properties
        /// <summary>
        /// Get/Set the length of the tab.       
        /// </summary>
        public double Length
        {
            get { return mLength; }
            set
            {
                // Unlike vdPoint's properties, this setter raises no events and records no
                // history.
                mLength = value;
            }
        }
        #endregion

        #region Methods

        /// <summary>
        /// Serialize the vdTab to the MiviTro serializer.	
        /// </summary>
        /// <param name="serializer">The mivitro serializer object.</param>
        public void Serialize(Serializer serializer)
        {
            // Writes under the field name "Length", which DeSerialize matches exactly.
            serializer.Serialize(mLength, "Length");
        }

        /// <summary>
        /// Desirialize the vdTab by the MiviTro deSserialzer 
        /// </summary>
        /// <param name="deserializer">The mivitro derserializer object.</param>
        /// <param name="fieldname">The field name to be read by the deserializer.</param>
        /// <param name="value">The value that read from the serializer.</param>
        /// <returns></returns>
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Only "Length" is accepted, and it is unboxed straight to double, so a value boxed as
            // any other type throws InvalidCastException.
            if (fieldname == "Length")
                Length = (double)value;
            else
                return false;
            // Returning true tells the caller the field was consumed; false leaves any other field
            // for the caller to handle.
            return true;
        }
        #endregion
    }

    /// <summary>
    /// Point entity class. This class describes a point entity.
    /// </summary>
    [Guid("A6A64848-3F0B-41F4-B999-41A4555ED956")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdPoint))]
    public class vdPoint : vdFigure, IvdPoint
    {
        public const string classname = "vdPoint"; 
        #region Local Fields
        /// <summary>
        /// Null until the ExtrusionVector getter creates it or DeSerialize assigns it. Dispose can
        /// set it back to null.
        /// </summary>
        MiviTro.Geometry.Vector mExtrusionVector;
        /// <summary>
        /// Null until the InsertionPoint getter creates it or DeSerialize assigns it. Dispose can
        /// set it back to null.
        /// </summary>
        MiviTro.Geometry.gPoint mInsertionPoint;
        /// <summary>
        /// Cached marker outlines in unit local coordinates. Null means Segments rebuilds them on
        /// its next call, and Update sets it back to null.
        /// </summary>
        [IgnoreFromObjectWalker()]
        MiviTro.Generics.vdArray<MiviTro.Geometry.gPoints> mSegments = null;

        private bool mAlignToView = false;
        /// <summary>
        /// Zero has a meaning in GetPointSize: with a negative style size, a zero AlignToViewSize
        /// makes the marker scale with the view size.
        /// </summary>
        private int mAlignToViewSize = 0;
        #endregion

        #region vdPoint Constructors
        /// <summary>
        /// Constructs a vdPoint entity.
        /// </summary>
        public vdPoint() { }

        /// <summary>
        /// Constructs a vdPoint entity. The vdPoint object created is appended to the vdDocument passed.
        /// </summary>
        /// <param name="doc">The vdDocument that the point entity is appended.</param>
        public vdPoint(vdDocument doc)
            : this()
        {
            // The document is set before setDocumentDefaults runs, so that call already sees it.
            SetUnRegisterDocument(doc);
            setDocumentDefaults();
        }

        /// <summary>
        /// Constructs a vdPoint entity appended to the vdDocument. 
        /// Also defines the insertion point. 
        /// </summary>
        /// <param name="doc">The vdDocument that the point entity is appended.</param>
        /// <param name="insertionpoint">The insertion point.</param>
        public vdPoint(vdDocument doc, MiviTro.Geometry.gPoint insertionpoint)
            : this(doc) { InsertionPoint = insertionpoint; }
        #endregion

        #region Public Properties
        /// <summary>
        /// Overrides vdFigure.Dispose
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override void Dispose()
        {
            // Base disposal runs first.
            base.Dispose();

            // A point that still has an owner keeps its vector and point objects. Only an
            // ownerless point drops them, and the getters recreate fresh ones if they are read
            // afterwards.
            if (Owner != null) return;
            mExtrusionVector = null;
            mInsertionPoint = null;
        }

        /// <summary>
        /// Overrides vdFigure.ECSMatrix
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override MiviTro.Geometry.Matrix ECSMatrix
        {
            get
            {
                // The matrix is built once and then reused until mEcsMatrix is reset elsewhere.
                if (mEcsMatrix != null)
                    return mEcsMatrix;
                // Scaling comes first so the marker is sized in its own plane, and translation
                // comes last so the insertion point itself is not scaled. For example, with size 2
                // and insertion point (10,0,0), under an extrusion that leaves the plane
                // unrotated, local (0.5,0.5) becomes (1,1) and then (11,1,0).
                double mul = GetPointSize();
                mEcsMatrix = new Matrix();
                // Z is left at 1 because the marker outlines are flat.
                mEcsMatrix.ScaleMatrix(mul, mul, 1);
                mEcsMatrix.ApplyECS2WCS(this.ExtrusionVector);
                mEcsMatrix.TranslateMatrix(InsertionPoint.x, InsertionPoint.y, InsertionPoint.z);
                return mEcsMatrix;
            }
        }

        /// <summary>
        /// With no document the size is 1. A negative document size is relative: if AlignToViewSize
        /// is 0 it is a percentage of the view size, so -5 with ViewSize 200 gives 10. Otherwise,
        /// or with no document, its absolute value is used, so -5 gives 5.
        /// </summary>
        private double GetPointSize()
        {

            double size = (Document != null) ? Document.PointStyleSize : 1.0;
            if (size < 0)
            {
                if (Document != null && this.AlignToViewSize == 0)
                    size = Document.ActionLayout.ViewSize * Math.Abs(size) / 100;
                else
                    size = Math.Abs(size);
            }
            return size;
        }

        /// <summary>
        /// Gets/Sets the way the point align to the view
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("AlignToView")]
        [GlobalizedDescription("Defines if the plane of the object is relative to the current view")]
        public bool AlignToView
        {
            get { return mAlignToView; }
            set
            {
                // Setting the same value does nothing. RaiseOnBeforeModify can veto the change.
                // History is added before the field changes, and the after-modify event follows
                // it.
                if (this.mAlignToView == value)
                    return;
                if (!RaiseOnBeforeModify("AlignToView", value))
                    return;
                AddHistory("AlignToView", value);
                mAlignToView = value;
                RaiseOnAfterModify("AlignToView");
            }
        }

        /// <summary>
        /// Get/Set the align to view size in millimeters
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("AlignToViewSize")]
        [GlobalizedDescription("Get/Set the height of the object in output Device millimeters")]
        [ScriptSerialize((object)0)]
        public int AlignToViewSize
        {
            get { return mAlignToViewSize; }
            set
            {
                // Follows the same sequence as AlignToView: equal values are skipped, the change
                // can be vetoed, and history comes before the store.
                if (this.mAlignToViewSize == value)
                    return;

                if (!RaiseOnBeforeModify("AlignToViewSize", value))
                    return;
                AddHistory("AlignToViewSize", value);
                mAlignToViewSize = value;
                RaiseOnAfterModify("AlignToViewSize");
            }
        }

        /// <summary>
        /// Overrides vdFigure.BoundingBox
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override MiviTro.Geometry.Box BoundingBox
        {
            get
            {
                // Double-checked locking: the outer test avoids locking once the box is built, and
                // the inner test stops a second waiting thread from rebuilding it.
                if (mBoundBox.IsEmpty)
                {
                    lock (this)
                    {
                        if (mBoundBox.IsEmpty)
                        {
                            // The local origin is added so the box also covers the point's own
                            // location.
                            mBoundBox.AddPoint(new gPoint());
                            vdArray<gPoints> lspoints = Segments();
                            // With no segments (no document, or the NoFill style) the box is
                            // emptied again and returned empty from inside the lock.
                            if (lspoints.Count == 0)
                            {
                                mBoundBox.Empty();
                                return mBoundBox;
                            }
                            foreach (MiviTro.Geometry.gPoints srout in lspoints)
                                mBoundBox.AddBox(srout.GetBox());

                            // The widening happens before the transform, so it is in local units
                            // and is scaled by the point size too. For example, PenWidth 0.2 with
                            // linetype height 0 adds 0.1 on each side.
                            mBoundBox.AddWidth(Math.Max(PenWidth, CurrentLinetypeHeight()) / 2);
                            mBoundBox.TransformBy(ECSMatrix);
                            mBoundBox.AlignToView = this.AlignToView;
                        }
                        return mBoundBox;
                    }
                }
                else
                    return mBoundBox;
            }
        }

        /// <summary>
        /// Get/Set the extrusion vector of the vdPoint object.
        /// </summary>
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("ExtrusionVector")]
        [GlobalizedDescription("Get/Set the extrusion vector of the vdPoint object.")]
        [ScriptSerialize]
        public MiviTro.Geometry.Vector ExtrusionVector
        {
            get
            {
                // The getter never returns null.
                if (mExtrusionVector == null)
                    mExtrusionVector = new Vector();
                return mExtrusionVector;
            }
            set
            {
                // The value is compared with the current vector, which is created if absent, so an
                // equal value raises no event and records no history.
                if (ExtrusionVector.Equals(value))
                    return;

                if (!RaiseOnBeforeModify("ExtrusionVector", value))
                    return;
                AddHistory("ExtrusionVector", value);
                // The field keeps its own instance and is updated through CopyFrom; the object
                // passed in is not stored as the field.
                ExtrusionVector.CopyFrom(value);
                RaiseOnAfterModify("ExtrusionVector");
            }
        }

        /// <summary>
        /// Get/Set the insertion point in World Coordinate System(WCS).
        /// </summary>
        [EditorAttribute(typeof(PropertyList.vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("InsertionPoint")]
        [GlobalizedDescription("Get/Set the insertion point in World Coordinate System(WCS).")]
        [ScriptSerialize]
        public MiviTro.Geometry.gPoint InsertionPoint
        {
            get
            {
                // The getter never returns null.
                if (mInsertionPoint == null)
                    mInsertionPoint = new gPoint();
                return mInsertionPoint;
            }
            set
            {
                // Equal points are skipped before any event or history is recorded.
                if (InsertionPoint.AreEqual(value))
                    return;
                if (!RaiseOnBeforeModify("InsertionPoint", value))
                    return;
                AddHistory("InsertionPoint", value);
                // The field keeps its own instance, updated through CopyFrom, rather than storing
                // the caller's object.
                InsertionPoint.CopyFrom(value);
                RaiseOnAfterModify("InsertionPoint");
            }
        }
        #endregion//End Public properties


        #region Public Methods
        /// <summary>
        /// Overrides vdFigure.getOsnapPoint
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override bool getOsnapPoints(MiviTro.Geometry.Matrix object2viewcs, MiviTro.Geometry.OsnapMode mode, MiviTro.Geometry.gPoint pickPoi, MiviTro.Geometry.gPoint LastPoi, int SegCount, MiviTro.Geometry.OsnapPoints  osnaps)
        {
            // NONE returns false without touching osnaps.
            if (mode == MiviTro.Geometry.OsnapMode.NONE)
                return false;
            // The result is true only if this call added an item, and only NODE mode adds one: the
            // local origin, placed through ECSMatrix.
            int iCount = osnaps.Count;
            if (mode == MiviTro.Geometry.OsnapMode.NODE)
                osnaps.AddItem(new OsnapPoint(new gPoint(), mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
            return (!(osnaps.Count == iCount));
        }

        /// <summary>
        /// Overrides vdFigure.MatchProperties
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override void MatchProperties(MiviTro.Professional.vdObjects.vdPrimary _from, MiviTro.Professional.vdObjects.vdDocument thisdocument)
        {
            // Matching a point to itself returns at once.
            if ((object)this == (object)_from)
                return;
            base.MatchProperties(_from, thisdocument);
            // A source that is not a vdPoint contributes only the base properties.
            vdPoint _fromPoint = _from as vdPoint;
            if (_fromPoint == null)
                return;
            // These assignments go through the setters, so each real change raises events and
            // records history, while equal values are skipped.
            this.ExtrusionVector = _fromPoint.ExtrusionVector;
            this.InsertionPoint = _fromPoint.InsertionPoint;
            this.AlignToView = _fromPoint.AlignToView;
            this.AlignToViewSize = _fromPoint.AlignToViewSize;
        }

        /// <summary>
        /// Overrides vdFigure.MoveGripPointAt
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override void MoveGripPointsAt(MiviTro.Geometry.Int32Array Indexes, double dx, double dy, double dz)
        {
            // Missing indexes or a zero offset change nothing.
            if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0))
                return;
            // A handler that returns true has handled the move, so the default move is skipped.
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz))
                return;
            // Whichever index is passed, the whole point is translated, since it has only one
            // grip.
            MiviTro.Geometry.Matrix mt = new MiviTro.Geometry.Matrix();
            mt.TranslateMatrix(dx, dy, dz);
            Transformby(mt);
            // Update clears the segment cache after the move.
            Update();
        }

        /// <summary>
        /// Overrides vdFigure.GetGripPoints()
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override MiviTro.Geometry.gPoints  GetGripPoints()
        {

            // Grips are cached once built.
            if (mGipPoints != null)
                return mGipPoints;
            mGipPoints = new gPoints();
            // When a handler fills the list and returns true, its points are returned without the
            // ECS transform.
            if (RaiseOnGetGripPoints(mGipPoints))
                return mGipPoints;
            // The single grip is the local origin mapped to world space, which matches the count
            // of 1 given by GetValidGripPointsItems.
            mGipPoints.Add(new gPoint());
            ECSMatrix.Transform(mGipPoints);
            return mGipPoints;
        }

        internal override int GetValidGripPointsItems()
        {
            // A point exposes exactly one grip.
            return 1;
        }

        internal override bool SetDocument(MiviTro.Professional.vdObjects.vdDocument document, bool isDocumentUnregister)
        {
            // Defers entirely to the base and passes on its result.
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;
            return true;
        }

        /// <summary>
        /// Overrides vdFigure.InitializeProperties
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override void InitializeProperties()
        {
            // Init ExtrusionVector.
            ExtrusionVector.CopyFrom(new Vector());
            // Init InsertionPoint.
            InsertionPoint.CopyFrom(new gPoint());
            // The fields are set directly, bypassing the setters, so no events or history are
            // raised. The vector and point are reset in place through CopyFrom, keeping the same
            // instances.
            mAlignToView = false;
            mAlignToViewSize = 0;
            base.InitializeProperties();
        }

        /// <summary>
        /// Overrides vdFigure.InternalSetOwner
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override void InternalSetOwner(MiviTro.Professional.vdObjects.vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
        }

        /// <summary>
        /// Overrides vdFigure.ToString
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override string ToString()
        {
            // The display name is looked up by runtime type name, so a subclass needs its own
            // dictionary entry.
            return GlobalizedDictionary.Dictionary[this.GetType().Name];
        }
        #endregion //End Public methods

        #region overrides
        /// <summary>
        /// Builds the marker in unit local coordinates; ECSMatrix sizes and places it later. The
        /// style is treated as bit flags: the CircularFill and BigSquareFill outlines are tested
        /// and removed first, then the remaining value must equal one inner shape exactly for that
        /// shape to be added.
        /// </summary>
        vdArray<gPoints> Segments()
        {
            if (mSegments != null)
                return mSegments;
            mSegments = new vdArray<gPoints>();
            // With no document an empty list is cached, so the point has an empty bounding box and
            // draws nothing until Update clears the cache.
            if (Document == null)
                return mSegments;

            int Style = Document.PointStyleMode;
            // NoFill is compared against the whole mode before any flags are removed.
            if (Style == vdDocument.PointStyle.NoFill)
                return mSegments;

            // A circle of radius 0.5 gives a diameter of 1 unit, the same as the square's side.
            // Its sample points depend on curve resolution, which is why UpdateCurveResolution
            // refreshes the cache.
            if ((Style & vdDocument.PointStyle.CircularFill) == vdDocument.PointStyle.CircularFill)
            {
                vdCircle aCircle = new vdCircle();
                aCircle.SetUnRegisterDocument(Document);
                aCircle.Radius = 0.5;
                mSegments.AddItem(aCircle.GetSamplePoints(0, 0));
                // Subtracting is valid here only because the bit was just confirmed to be set; it
                // leaves the remaining flags for the tests below.
                Style -= vdDocument.PointStyle.CircularFill;
            }
            if ((Style & vdDocument.PointStyle.BigSquareFill) == vdDocument.PointStyle.BigSquareFill)
            {
                // A closed square with side 1 centred on the origin; the first corner is repeated
                // to close the outline.
                gPoints pnts = new gPoints();
                pnts.Add(new gPoint(-0.5, -0.5, 0));
                pnts.Add(new gPoint(0.5, -0.5, 0));
                pnts.Add(new gPoint(0.5, 0.5, 0));
                pnts.Add(new gPoint(-0.5, 0.5, 0));
                pnts.Add(new gPoint(-0.5, -0.5, 0));
                mSegments.AddItem(pnts);
                Style -= vdDocument.PointStyle.BigSquareFill;
            }

            if (Style == vdDocument.PointStyle.PointFill)
            {
                // Two identical origin points: Draw recognises this equal pair and calls DrawPoint
                // instead of drawing a polyline.
                gPoints srout = new gPoints();
                srout.Add(new gPoint());
                srout.Add(new gPoint());
                mSegments.AddItem(srout);
            }
            if (Style == vdDocument.PointStyle.PlusSignFill)
            {
                // The arms reach ±1, so the cross spans 2 units, twice the circle and square size.
                gPoints srout = new gPoints();
                srout.Add(new gPoint(-1, 0, 0));
                srout.Add(new gPoint(1, 0, 0));
                mSegments.AddItem(srout);
                srout = new gPoints();
                srout.Add(new gPoint(0, -1, 0));
                srout.Add(new gPoint(0, 1, 0));
                mSegments.AddItem(srout);
            }
            if (Style == vdDocument.PointStyle.ExSignFill)
            {
                // Diagonals run from corner to corner of the ±1 square, so the X is also 2 units
                // wide.
                gPoints srout = new gPoints();
                srout.Add(new gPoint(-1, -1, 0));
                srout.Add(new gPoint(1, 1, 0));
                mSegments.AddItem(srout);
                srout = new gPoints();
                srout.Add(new gPoint(-1, 1, 0));
                srout.Add(new gPoint(1, -1, 0));
                mSegments.AddItem(srout);
            }
            if (Style == vdDocument.PointStyle.VerticalLineFill)
            {
                // A vertical tick from the origin up one unit.
                gPoints srout = new gPoints();
                srout.Add(new gPoint(0, 0, 0));
                srout.Add(new gPoint(0, 1, 0));
                mSegments.AddItem(srout);
            }
            return mSegments;
        }

        /// <summary>
        /// Overrides vdFigure.Update
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override void Update()
        {
            // The segments are dropped after the base update, so the next Segments call reads the
            // current point style mode.
            base.Update();
            mSegments = null;
        }

        /// <summary>
        /// Overrides vdFigure.Explode
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override MiviTro.Professional.vdCollections.vdEntities Explode()
        {
            // The result is bound to the same document as this point.
            MiviTro.Professional.vdCollections.vdEntities ents = new MiviTro.Professional.vdCollections.vdEntities();
            ents.SetUnRegisterDocument(this.Document);
            if (Document != null)
            {
                // While the polylines are built and matched, extended-property matching is set to
                // None and undo recording is disabled. Both are popped in the same order after the
                // loop.
                Document.PushMatchXproperties(MiviTro.Professional.vdObjects.vdDocument.MatchXpropertiesFlag.None);
                Document.UndoHistory.PushEnable(false);
            }
            foreach (MiviTro.Geometry.gPoints srout in Segments())
            {
                // Each segment becomes a polyline that copies this entity's properties and is
                // moved to world space by ECSMatrix, so a view-relative size is fixed at its value
                // at the moment of exploding.
                vdPolyline pline = new vdPolyline(Document, new Vertexes(srout));
                pline.MatchProperties(this, Document);
                pline.Transformby(ECSMatrix);
                ents.AddItem(pline);
            }
            if (Document != null)
            {
                Document.PopMatchXproperties();
                Document.UndoHistory.PopEnable();
            }
            return ents;
        }

        /// <summary>
        /// Overrides vdFigure.Transform
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override void Transformby(MiviTro.Geometry.Matrix mat)
        {
            // An identity matrix changes nothing, so it returns before any events or history.
            if (mat.IsUnitMatrix()) return;
            InsertionPoint = mat.Transform(InsertionPoint);
            // The vector is cloned so it is transformed apart from the current one. Otherwise the
            // setter's Equals check would compare the vector with itself and skip the event and
            // history.
            Vector mExtrusionVector = this.ExtrusionVector.Clone() as Vector;
            mat.TransformVector(mExtrusionVector);
            this.ExtrusionVector = mExtrusionVector;
            // The base transform runs after this point's own fields have been updated.
            base.Transformby(mat);
        }

        /// <summary>
        /// Passes the insertion point, extrusion, AlignToViewSize and twice the point size. The
        /// return value tells callers whether a matching PopAlignToView is needed.
        /// </summary>
        internal override bool PushAlignMatrix(vdRender render)
        {
            vdRender.MatrixPushFlag flags = vdRender.MatrixPushFlag.None;
            if (AlignToView)
                flags |= vdRender.MatrixPushFlag.AlignToView;
            if (!render.GlobalProperties.StrechText)
                flags |= vdRender.MatrixPushFlag.SupportNoStrechText;
            return render.PushAlignToView(flags, InsertionPoint, ExtrusionVector, AlignToViewSize, GetPointSize() * 2, 0);

        }

        /// <summary>
        /// Overrides vdFigure.Draw
        /// <see cref="vdFigure">vdFigure</see>
        /// </summary>
        public override vdRender.DrawStatus Draw(MiviTro.Render.vdRender render)
        {
            // Locks on the same object as BoundingBox.
            lock (this)
            {
                vdRender.DrawStatus _stat = vdRender.DrawStatus.Successed;
                bool isValidMatrix = false;
                bool mIsCreatingList = false;
                // When no display list is being built, the align matrix is pushed before ListStart
                // and popped at the end. Otherwise it is pushed and popped inside, between
                // ListStart and ListEnd.
                if (!render.IsCreatingList)
                {
                    mIsCreatingList = true;
                    isValidMatrix = PushAlignMatrix(render);
                }
                // When ListStart returns true the body is skipped, and only the final align pop
                // can run.
                if (!ListStart(render))
                {
                    _stat = base.Draw(render);
                    if (_stat == vdRender.DrawStatus.Successed)
                    {
                        if (!mIsCreatingList)
                            isValidMatrix = PushAlignMatrix(render);

                        // The ECS matrix is pushed so the unit segments are drawn at world size
                        // and position, and it is popped once they are drawn.
                        render.PushMatrix(ECSMatrix);
                        foreach (MiviTro.Geometry.gPoints pnts in Segments())
                        {
                            // An equal two-point pair is the PointFill marker and is drawn as a
                            // single point.
                            if (pnts.Count == 2 && pnts[0].AreEqual(pnts[1]))
                                render.DrawPoint(this, pnts[0]);
                            else
                                render.DrawPLine(this, pnts);
                        }
                        render.PopMatrix();
                        if ((!mIsCreatingList) && (isValidMatrix))
                            render.PopAlignToView();
                        _stat = render.StatusDraw;
                    }
                    // AfterDraw runs even when the base draw did not succeed.
                    this.AfterDraw(render);
                    if (ListEnd(render))
                        _stat = render.StatusDraw;
                }
                // This pop pairs with the push made before ListStart, and runs only if that push
                // succeeded.
                if ((mIsCreatingList) && (isValidMatrix))
                    render.PopAlignToView();
                return _stat;
            }
        }
        #endregion

        #region File Methods
        /// <summary>
        /// Serialize the object to the MiviTro serializer.
        /// </summary>
        /// <param name="serializer">The mivitro serializer object.</param>
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            // Base fields are written first. The insertion point is always written, while the
            // fields below are written only when they differ from their defaults.
            base.Serialize(serializer);
            // serialize Insertion Point
            serializer.Serialize(mInsertionPoint, "InsertionPoint");
            // The extrusion is omitted when Is001 holds. On load an absent field leaves
            // mExtrusionVector alone, and the getter creates it when it is read.
            if (!this.ExtrusionVector.Is001())
                serializer.Serialize(mExtrusionVector, "ExtrusionVector");
            // Written only when true, and AlignToViewSize only when non-zero, so defaults take no
            // space.
            if (mAlignToView)
                serializer.Serialize(mAlignToView, "AlignToView");
            if (mAlignToViewSize != 0)
                serializer.Serialize(mAlignToViewSize, "AlignToViewSize");
        }

        /// <summary>
        /// Desirialize the vdFigure by the MiviTro deSserialzer
        /// </summary>
        /// <param name="deserializer">The mivitro derserializer object.</param>
        /// <param name="fieldname">The field name to be read by the deserializer.</param>
        /// <param name="value">The value that read from the serializer.</param>
        /// <returns></returns>
        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            // The base class gets the first chance at each field.
            bool desirialized = base.DeSerialize(deserializer, fieldname, value);
            if (desirialized) return true;

            // Values are assigned directly, bypassing the setters, so no events or history are
            // raised. Each cast requires the exact boxed type.
            if (fieldname == "InsertionPoint")
                mInsertionPoint = (gPoint)value;
            else if (fieldname == "ExtrusionVector")
                mExtrusionVector = (Vector)value;
            else if (fieldname == "AlignToView")
                mAlignToView = (bool)value;
            else if (fieldname == "AlignToViewSize")
                mAlignToViewSize = (int)value;
            else
                return false;
            return true;
        }

        /// <summary>
        /// Only the circle's sample points depend on curve resolution, so only the CircularFill
        /// style forces a rebuild.
        /// </summary>
        internal override void UpdateCurveResolution()
        {
            if (Document != null && (Document.PointStyleMode & vdDocument.PointStyle.CircularFill) != 0)
                Update();
        }
        #endregion

        public override int GetCompareHash()
        {
            // Unchecked arithmetic lets the multiply-and-add wrap on overflow instead of throwing.
            unchecked
            {
                int hash = 17;
                hash = hash * 23 + this.GetType().GetHashCode();
                // Only the type and insertion point feed the hash, so two points at the same place
                // with different extrusion or align settings hash equal.
                hash = hash * 23 + Globals.GetCompareHash(InsertionPoint);
                return hash;
            }
        }


    }
}
