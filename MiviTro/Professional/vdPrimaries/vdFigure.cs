namespace MiviTro.Professional.vdPrimaries
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Drawing.Design;
    using System.Runtime.InteropServices;
    using System.Threading;
    using MiviTro.Actions;
    using MiviTro.Generics;
    using MiviTro.Geometry;
    using MiviTro.Geometry.GpcWrapper;
    using MiviTro.Professional.Actions;
    using MiviTro.Professional.Constants;
    using MiviTro.Professional.PropertyList;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Render;
    using MiviTro.Serialize;

    /// <summary>
    /// The base for all the vdFigures.
    /// </summary>
    /// <remarks>
    /// <para>
    /// vdFigure class defines the general drawing entities of the vdFigures
    /// classes such as vdLayer, vdColor, and a number of properties for all the
    /// vdFigures derived objects. vdFigure could be treat also as an abstract
    /// class.
    /// </para>
    /// </remarks>
    [Guid("18F3DFA0-2330-4D02-ABAA-1BF4D636942C")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(MiviTro.Professional.vdPrimaries.IvdFigure))]
    public abstract class vdFigure : MiviTro.Professional.vdObjects.vdPrimary, MiviTro.Professional.UndoRedo.IUpdate, MiviTro.Professional.UndoRedo.IInvalidate, MiviTro.Professional.vdPrimaries.IvdFigure, MiviTro.Serialize.IUrl, MiviTro.Serialize.IToolTip, MiviTro.Render.IDraw3DFlag, MiviTro.Serialize.ISupport_grLayer, MiviTro.Geometry.IObjectToWorldMatrix, MiviTro.Render.IRenderListItem, MiviTro.Render.IBoundingBox, ICompareHash
    {
        /// <summary>
        /// Custom event to be used by commands.
        /// </summary>
        internal event vdDocument.MoveGripPointsAtEventHandler OnMoveGripPointsAtEx;

        /// <summary>
        /// Raises object's on draw event.
        /// </summary>
        /// <remarks>Returns true if the drawing should be processed or false otherwise.</remarks>
        /// <param name="render">The vdRender object.</param>
        /// <returns>Returns true if the drawing should be processed or false otherwise.</returns>
        public virtual bool RaiseOnDraw(MiviTro.Render.vdRender render)
        {
            if (null == this.Document)
                return true;

            return this.Document.RaiseOnDrawFigure(this, render);
        }

        /// <summary>
        /// Raises object's on draw event.
        /// </summary>
        /// <remarks>Returns true if the drawing should be processed or false otherwise.</remarks>
        /// <param name="render">The vdRender object.</param>
        /// <returns>Returns true if the drawing should be processed or false otherwise.</returns>
        public virtual void RaiseOnDrawAfter(MiviTro.Render.vdRender render)
        {
            if (null != this.Document)
                this.Document.RaiseOnDrawAfterFigure(this, render);
        }

        /// <summary>
        /// Raises object's on GetGripPoints event.
        /// </summary>
        /// <returns>Return True to use GetGripPoints.</returns>
        public bool RaiseOnGetGripPoints(gPoints grippoints)
        {
            if (null == this.Document)
                return false;

            return this.Document.RaiseOnGetGripPoints(this, grippoints);
        }

        /// <summary>
        /// Raises object's on MoveGripPointsAt event.
        /// </summary>
        /// <remarks>Returns true if the MoveGripPointsAt method should be processed or false otherwise.</remarks>
        /// <returns>Returns true if the MoveGripPointsAt method should be processed or false otherwise.</returns>
        public bool RaiseOnMoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            if (null != OnMoveGripPointsAtEx)
            {
                bool cancel = false;
                OnMoveGripPointsAtEx(this, Indexes, dx, dy, dz, ref cancel);
                if (cancel)
                    return cancel;
            }

            if (null == this.Document)
                return false;

            return this.Document.RaiseOnMoveGripPointsAt(this, Indexes, dx, dy, dz);
        }

        #region InternalProperties

        /// <summary>
        /// holds some boolean/enum values for vdFigure
        /// </summary>
        /// <remarks>
        /// bit flags are used instead of fields because of tha large number of figures (hundreds of thousands its is used)
        /// </remarks>
        private byte bitFlag = (byte)(VisibilityEnum.Visible.GetHashCode() * 4 | TransparencyMethodEnum.Default.GetHashCode() * 8);
        //bit0 -> HighLight
        private bool mHighLight { get { return (bitFlag & (1 << 0)) != 0; } set { bitFlag |= 1 << 0; if (!value) bitFlag ^= 1 << 0; } }
        //bit1 -> ShowGrips
        private bool mShowGrips { get { return (bitFlag & (1 << 1)) != 0; } set { bitFlag |= 1 << 1; if (!value) bitFlag ^= 1 << 1; } }
        //bit2 -> visibility
        private VisibilityEnum mVisibility { get { return (VisibilityEnum)((bitFlag & 1 << 2) / (1 << 2)); } set { bitFlag |= 1 << 2; bitFlag ^= 1 << 2; bitFlag |= (byte)(value.GetHashCode() * (1 << 2)); } }
        //bit3-4 -> TransparencyMethod 
        private TransparencyMethodEnum mTransparencyMethod { get { return (TransparencyMethodEnum)((bitFlag & 3 << 3) / (1 << 3)); } set { bitFlag |= 3 << 3; bitFlag ^= 3 << 3; bitFlag |= (byte)(value.GetHashCode() * (1 << 3)); } }


        internal Draw3DFlagEnum mDraw3DFlag { get { return (Draw3DFlagEnum)this._mDraw3DFlag; } set { this._mDraw3DFlag = (byte)value; } }
        //bit0-1 -> mDraw3DFlag 
        private byte _mDraw3DFlag = (byte)Draw3DFlagEnum.Default.GetHashCode();

        /// <summary>
        /// Width and scale are stored as float to save space. Values round-trip through double, so
        /// they can lose precision beyond about seven significant digits.
        /// </summary>
        private float _mPenWidth = 0;
        private double mPenWidth 
        { 
            get
            {
                return _mPenWidth;
            }
            set 
            { 
                _mPenWidth = (float)value; 
            } 
        }
        private float _mLineTypeScale = 1;
        private double mLineTypeScale
        {
            get
            {
                return _mLineTypeScale;
            }
            set
            {
                _mLineTypeScale = (float)value;
            }
        }
        #endregion

        #region Class Data

        protected Box mBoundBox = new Box();

        /// <summary>
        /// <para>
        /// Used internally. The vdFigure object’s local coordinate system (ECS).
        /// </para>
        /// <para>
        /// Each vdFigure has its own local coordinate system, which is defined by a
        /// matrix. All of the geometry data that comprises a vdFigure object is stored
        /// relative to the local coordinate system, and this is referred to as the
        /// object coordinate system.
        /// </para>
        /// </summary>
        /// <seealso cref="MiviTro.Geometry.Matrix"/>
        /// <seealso cref="vdFigure.BoundingBox"/>
        protected Matrix mEcsMatrix;

        // contains the current Layer of the vdFigure
        /// <summary>
        /// The layer of the vdFigure.
        /// </summary>
        [IgnoreFromObjectWalker]
        protected vdLayer mLayer;

        /// <summary>
        /// The vdFigure’s vdColor.
        /// </summary>
        /// <seealso cref="MiviTro.Professional.vdObjects.vdColor"/>
        [IgnoreFromObjectWalker]
        protected vdColor mPenColor;

        /// <summary>
        /// Contains all the gripPoints for the DrawEntity.
        /// </summary>
        protected gPoints mGipPoints;

        // contains the current LineType of the vdFigure
        /// <summary>
        /// The LineType of the vdFigure.
        /// </summary>
        [IgnoreFromObjectWalker]
        protected vdLineType mLineType;
        private VdConstLineWeight mLineWeight = VdConstLineWeight.LW_BYLAYER;

        // contains the current URL of the vdFigure
        private string mURL;

        // contains the current TooTip of the vdFigure
        private string mToolTip;

        private byte mFadeEffect;

        /// <summary>
        /// Internal field for Groups.
        /// </summary>
        [IgnoreFromObjectWalker]
        internal vdGroups BelongsTo;

        /// <summary>
        /// Do not use.
        /// </summary>
        [IgnoreFromObjectWalker]
        private vdGdiPenStyle mgdipenstyle;

        /// <summary>
        /// vdFigure draw flag.
        /// </summary>
        private byte mDrawCount;

        /// <summary>
        /// vdFigure list commands flag.
        /// </summary>
        private byte mListCount;

        /// <summary>
        /// Do not use.
        /// </summary>
        private IntPtr mList = IntPtr.Zero;

        #endregion

        public vdFigure()
            : base()
        {
        }

        /// <summary>
        /// Gets/Sets the value indicating if the objec should be highlighted or not.
        /// When the property is True the lines of the object will be drawn as dashed.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("HighLight")]
        [GlobalizedDescription("Get/Set the value indicating if the lines of the object will be drawn as dashed.")]
        public bool HighLight
        {
            get { return mHighLight; }
            set
            {
                if (HighLight.Equals(value)) return;
                if (false == this.RaiseOnBeforeModify("HighLight", value)) return;

                this.AddHistory("HighLight", value);
                mHighLight = value;
                this.RaiseOnAfterModify("HighLight");
            }
        }

        /// <summary>
        /// Used internally. Gets the fig's bounding box.
        /// </summary>
        [Browsable(false)]
        public virtual Box BoundingBox
        {
            get { return this.mBoundBox; }
        }

        /// <summary>
        /// Used internally. Gets the fig's local coordinate system.
        /// </summary>
        [Browsable(false)]
        public virtual Matrix ECSMatrix
        {
            get { return Matrix.Identity; }
        }

        /// <summary>
        /// Gets a value indicating if the visibility should be false after a delete operation.
        /// </summary>
        public override bool Deleted
        {
            get { return base.Deleted; }
            set
            {
                base.Deleted = value;
                if (this.Deleted)
                    mShowGrips = false;
            }
        }

        /// <summary>
        /// Internal use.
        /// </summary>
        /// <remarks>
        /// Gets/Sets the figure's internal list pointer.
        /// </remarks>
        [Browsable(false)]
        public IntPtr DrawingList
        {
            get { return this.mList; }
        }

        /// <summary>
        /// Get/Set the color Fading effect.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("FadeEffect")]
        [GlobalizedDescription("Get/Set the color Fading effect.")]
        public virtual byte FadeEffect
        {
            get
            {
                vdDocument currentDocument = Document;
                if (currentDocument != null && currentDocument.LockLayerFadeEffect != 0 && Layer != null && Layer.Lock)
                    return currentDocument.LockLayerFadeEffect;

                // The stored fade is clamped to 0..99 (0x63). When the figure's layer is locked
                // and the document sets a non-zero LockLayerFadeEffect, that document value wins
                // instead.
                return Math.Max((byte)0, Math.Min(this.mFadeEffect, (byte)0x63));
            }
            set
            {
                if (FadeEffect.Equals(value)) return;
                if (false == this.RaiseOnBeforeModify("FadeEffect", value)) return;

                this.AddHistory("FadeEffect", value);
                mFadeEffect = value;
                this.RaiseOnAfterModify("FadeEffect");
            }
        }

        /// <summary>
        /// This keeps the layer's reference list consistent. The figure is removed from the old
        /// layer, and it is registered with the new one only while it has an owner. An unowned
        /// figure is never listed, and OnOwnerChanged adds it later.
        /// </summary>
        private void ModifyLayer(vdLayer newLayer)
        {
            if (mLayer != null)
                mLayer.RemoveReferenceObject(this);

            mLayer = newLayer;

            if (Owner != null && mLayer != null)
                mLayer.AddReferenceObject(this);
        }

        /// <summary>
        /// Get/Set the <see cref="vdLayer"/> object of the vdFigure.
        /// </summary>
        /// <seealso cref="vdLayer"/>
        [TypeConverterAttribute(typeof(LayerTypeConverterNoExpand))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Layer")]
        [GlobalizedDescription("Get/Set the vdLayer object of the vdFigure.")]
        [ScriptSerialize("0")]
        public virtual vdLayer Layer
        {
            get { return mLayer; }
            set
            {
                if (mLayer == value) return;
                if (false == this.RaiseOnBeforeModify("Layer", value)) return;

                // A live figure that is assigned a deleted layer revives that layer so it is not
                // left referencing a deleted table entry.
                if (!Deleted && value != null && value.Deleted)
                    value.Deleted = false;

                this.AddHistory("Layer", value);
                ModifyLayer(value);
                this.RaiseOnAfterModify("Layer");
            }
        }

        /// <summary>
        /// Get/Set the Visibility of the object.
        /// </summary>
        /// <seealso cref="VisibilityEnum"/>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("visibility")]
        [GlobalizedDescription("Get/Set the Visibility of the object.")]
        [ScriptSerialize(VisibilityEnum.Visible)]
        public VisibilityEnum visibility
        {
            get { return mVisibility; }
            set
            {
                if (visibility.Equals(value)) return;
                if (false == this.RaiseOnBeforeModify("visibility", value)) return;

                this.AddHistory("visibility", value);
                mVisibility = value;
                this.RaiseOnAfterModify("visibility");
            }
        }

        /// <summary>
        /// Get/Set the <see cref="MiviTro.Professional.vdObjects.vdColor"/> object that the vdFigure
        /// will be drawn with.
        /// </summary>
        /// <seealso cref="MiviTro.Professional.vdObjects.vdColor"/>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("PenColor")]
        [GlobalizedDescription("Get/Set the vdColor object that the vdFigure will be drawn with.")]
        [ScriptSerialize("ByLayer")]
        public vdColor PenColor
        {
            get
            {
                if (mPenColor == null)
                {
                    mPenColor = new vdColor();
                    mPenColor.InternalSetOwner(this);
                }
                return mPenColor;
            }
            set
            {
                if (false == this.RaiseOnBeforeModify("PenColor", value)) return;

                this.AddHistory("PenColor", value);
                // The color is copied into this figure's own vdColor rather than shared. There is
                // no equality short-circuit, so every set raises the modify events and adds
                // history.
                PenColor.CopyFrom(value);
                this.RaiseOnAfterModify("PenColor");
            }
        }

        /// <summary>
        /// Get/Set the <see cref="vdLineType"/> object that the vdFigure
        /// will be drawn with.
        /// </summary>
        /// <seealso cref="vdLineType"/>
        [TypeConverterAttribute(typeof(LineTypeConverterNoExpand))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LineType")]
        [GlobalizedDescription("Get/Set the vdLinetype object that the vdFigure will be drawn with.")]
        [ScriptSerialize("BYLAYER")]
        public vdLineType LineType
        {
            get { return mLineType; }
            set
            {
                if (mLineType == value) return;
                if (false == this.RaiseOnBeforeModify("LineType", value)) return;
                
                //if it was in the deleted dictionary take it out 
                if (!Deleted && value != null && value.Deleted)
                    value.Deleted = false;

                this.AddHistory("LineType", value);
                mLineType = value;
                this.RaiseOnAfterModify("LineType");
            }
        }

        /// <summary>
        /// <para>
        /// Get/Set the PenWidth in Drawing Units of the object.
        /// </para>
        /// <para>
        /// If the value is non zero the object will
        /// be drawn with a line width of this value specified in Drawing Units.
        /// If the value is zero it will be drawn with the current LineWeight value,
        /// which can be zero and in this case it will be draw as continuous with a
        /// constant width of one pixel (pen Width of zero).
        /// </para>
        /// </summary>
        [TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleLinearConverter))]
        [EditorAttribute(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("PenWidth")]
        [GlobalizedDescription("Get/Set the PenWidth in Drawing Units of the object.")]
        [ScriptSerialize(0.0D)]
        public double PenWidth
        {
            get { return this.mPenWidth; }
            set
            {
                if (Globals.AreEqualLength(PenWidth, value)) return;
                if (false == this.RaiseOnBeforeModify("PenWidth", value)) return;

                this.AddHistory("PenWidth", value);
                mPenWidth = (float)value;
                this.RaiseOnAfterModify("PenWidth");
            }
        }

        /// <summary>
        /// Get/Set a string representing the URL of the object.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("URL")]
        [GlobalizedDescription("Get/Set a string representing the URL of the object.")]
        [ScriptSerialize("")]
        public string URL
        {
            get
            {
                if (this.mURL == null)
                    this.mURL = "";
                return this.mURL;
            }
            set {
                // Calling value.Equals here throws NullReferenceException when value is null.
                // Comparing through the getter maps a stored null to "".
                if (this.URL.Equals(value)) return;
                if (false == this.RaiseOnBeforeModify("URL", value)) return;

                this.AddHistory("URL", value);
                if (value == null)
                    mURL = null;
                else
                    mURL = new string(value.ToCharArray());
                this.RaiseOnAfterModify("URL");
            }
        }

        /// <summary>
        /// Get/Set a string representing the Tooltip of the object.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ToolTip")]
        [GlobalizedDescription("Get/Set a string representing the Tooltip of the object.")]
        [ScriptSerialize("")]
        public string ToolTip
        {
            get
            {
                if (this.mToolTip == null)
                    this.mToolTip = "";
                return this.mToolTip;
            }
            set
            {
                if (this.ToolTip.Equals(value)) return;
                if (this.RaiseOnBeforeModify("ToolTip", value) == false) return;

                this.AddHistory("ToolTip", value);
                if (value == null)
                    mToolTip = null;
                else
                    mToolTip = new String(value.ToCharArray());

                this.RaiseOnAfterModify("ToolTip");
            }
        }

        /// <summary>
        /// Get/Set The Linetype scale of the object.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LineTypeScale")]
        [GlobalizedDescription("Get/Set The Linetype scale of the object.")]
        [TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleLinearConverterDecimalDefault))]
        [ScriptSerialize(1.0D)]
        public double LineTypeScale
        {
            get { return this.mLineTypeScale; }
            set 
            {
                if (Globals.AreEqualScale(LineTypeScale, value)) return;
                if (false == this.RaiseOnBeforeModify("LineTypeScale", value)) return;

                this.AddHistory("LineTypeScale", value);
                mLineTypeScale = value;
                this.RaiseOnAfterModify("LineTypeScale");
            }
        }

        /// <summary>
        /// Get/Set The LineWeight of the object.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LineWeight")]
        [GlobalizedDescription("Get/Set The LineWeight of the object.")]
        [ScriptSerialize(VdConstLineWeight.LW_BYLAYER)]
        public VdConstLineWeight LineWeight
        {
            get { return this.mLineWeight; }
            set 
            {
                if (LineWeight.Equals(value)) return;
                if (false == this.RaiseOnBeforeModify("LineWeight", value)) return;

                this.AddHistory("LineWeight", value);
                mLineWeight = value;
                this.RaiseOnAfterModify("LineWeight");
            }
        }

        /// <summary>
        /// Gets/Sets a property value used when drawing an object in 3d.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Draw3DFlag")]
        [GlobalizedDescription("Get/Set a property value used when drawing an object in 3d.")]
        public virtual Draw3DFlagEnum Draw3DFlag
        {
            get { return mDraw3DFlag; }
            set
            {
                if (Draw3DFlag.Equals(value)) return;
                if (false == this.RaiseOnBeforeModify("Draw3DFlag", value)) return;

                this.AddHistory("Draw3DFlag", value);
                mDraw3DFlag = value;
                this.RaiseOnAfterModify("Draw3DFlag");
            }
        }

        /// <summary>
        /// Gets/Sets the property value indicating if the grips of the object will be drawn.
        /// A renderer should draw the grips if it is possible and the document property EnableGrips is True.
        /// </summary>
        [Browsable(false)]
        public virtual bool ShowGrips
        {
            get { return mShowGrips; }
            set
            {
                // Grip visibility is transient. It raises modify events but is never added to undo
                // history and is never serialized.
                if (mShowGrips == value) return;
                if (false == this.RaiseOnBeforeModify("ShowGrips", value)) return;

                mShowGrips = value;
                this.RaiseOnAfterModify("ShowGrips");
            }
        }

        /// <summary>
        /// Gets/Sets a value that represents from where the transparency of the object will be taken.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("TransparencyMethod")]
        [GlobalizedDescription("Get/Set a value that represents from where the transparency of the object will be taken.")]
        [ScriptSerialize(TransparencyMethodEnum.Default)]
        public virtual TransparencyMethodEnum TransparencyMethod
        {
            get { return mTransparencyMethod; }
            set
            {
                if (TransparencyMethod.Equals(value)) return;
                if (false == this.RaiseOnBeforeModify("TransparencyMethod", value)) return;

                this.AddHistory("TransparencyMethod", value);
                mTransparencyMethod = value;
                this.RaiseOnAfterModify("TransparencyMethod");
            }
        }


        /// <summary>
        /// Returns the nearest point to the specified <see cref="gPoint"/> on the vdFigure.
        /// </summary>
        /// <param name="givenPoint">The <see cref="gPoint"/> wihich is used to find the nearest point on the vdFigure.</param>
        /// <returns>Returns the nearest <see cref="gPoint"/> to the specified <see cref="gPoint"/> on the vdFigure.</returns>
        public virtual gPoint getClosestPointTo(gPoint givenPoint)
        {
            return getOsnapNearest(givenPoint, OsnapMode.NEA);
        }

        /// <summary>
        /// Returns the nearest point to the specified <see cref="gPoint"/> in the given osnapmode on the figure.
        /// </summary>
        /// <param name="givenPoint">The <see cref="gPoint"/> wihich is used to find the nearest point on the figure.</param>
        /// <param name="omode">The osnap mode used to find the nearest point.</param>
        /// <returns>Returns the nearest <see cref="gPoint"/> to the specified <see cref="gPoint"/> in the given osnapmode on the figure.</returns>
        public gPoint getOsnapNearest(gPoint givenPoint, MiviTro.Geometry.OsnapMode omode)
        {
            MiviTro.Geometry.gPoint ptTest = givenPoint;

            MiviTro.Professional.vdCollections.vdOsnapPoints osnaps = new MiviTro.Professional.vdCollections.vdOsnapPoints(null, givenPoint);

            // The global point and linear tolerances are tightened to 1e-8 for the snap search and
            // then restored. Because the values are shared statics, this is not thread-safe, and
            // an exception inside getOsnapPoints would leave them changed.
            double EQUAL_TPLERANCE = MiviTro.Geometry.Globals.DefaultPointEquality;
            MiviTro.Geometry.Globals.DefaultPointEquality = 1.0E-08;

            double oldtol = MiviTro.Geometry.Globals.DefaultLinearEquality;
            MiviTro.Geometry.Globals.DefaultLinearEquality = 1.0E-08;

            bool success = this.getOsnapPoints(this.ECSMatrix, omode, givenPoint, null, -1, osnaps);

            MiviTro.Geometry.Globals.DefaultPointEquality = EQUAL_TPLERANCE;
            MiviTro.Geometry.Globals.DefaultLinearEquality = oldtol;
            if (!success)
                return null;

            // On success the first snap point is returned; osnaps is assumed to be non-empty when
            // getOsnapPoints returns true.
            return new MiviTro.Geometry.gPoint(osnaps[0]);
           
        }

        /// <summary>
        /// Used internally. Returns the nearest point on the vdFigure relative to the
        /// point in given as a parameter in User Coordinate System.
        /// </summary>
        /// <param name="Document">the <see cref="vdDocument"/>.</param>
        /// <param name="givenPoint">the gPoint that is given.</param>
        /// <returns>the nearest <see cref="gPoint"/> on the vdFigure relative to the point
        /// given as a parameter in User Coordinate System.</returns>
        internal gPoint getUserPointNearest(vdDocument Document, gPoint givenPoint)
        {
            if (Document == null) Document = this.Document;
            if (Document == null) return null;

            gPoint ptTest = Document.User2WorldMatrix.Transform(givenPoint);

            double EQUAL_TPLERANCE = MiviTro.Geometry.Globals.DefaultPointEquality;
            MiviTro.Geometry.Globals.DefaultPointEquality = 1.0E-08;

            double oldtol = MiviTro.Geometry.Globals.DefaultLinearEquality;
            MiviTro.Geometry.Globals.DefaultLinearEquality = 1.0E-08;

            vdCurve cur = this as vdCurve;
            // A curve point that already lies on the curve is kept as it is. Otherwise the nearest
            // snap is found in view space, which turns the user-space point into a screen-nearest
            // one.
            if ((cur == null) || (!cur.PointOnCurve(ptTest, false)))
            {
                double topclen = 0.0;
                if (cur != null)
                {
                    // Thickness is zeroed temporarily so the nearest-snap search uses the flat
                    // curve, and it is restored afterwards.
                    topclen = cur.Thickness;
                    cur.Thickness = 0.0;
                }
                MiviTro.Professional.vdCollections.vdOsnapPoints osnaps = new MiviTro.Professional.vdCollections.vdOsnapPoints(null, Document.World2ViewMatrix.Transform(ptTest));
                this.getOsnapPoints(this.ECSMatrix * Document.World2ViewMatrix, OsnapMode.NEA, osnaps.Origin, null, -1, osnaps);
                // If no snap is found in view space, the code falls back to the world-space
                // nearest point, which may be null.
                if (osnaps.Count > 0) ptTest = Document.View2WorldMatrix.Transform(osnaps[0]);
                else ptTest = this.getClosestPointTo(ptTest);
                if (cur != null)
                    cur.Thickness = topclen;
            }

            MiviTro.Geometry.Globals.DefaultPointEquality = EQUAL_TPLERANCE;
            MiviTro.Geometry.Globals.DefaultLinearEquality = oldtol;

            if (ptTest == null)
                return null;

            ptTest = Document.World2UserMatrix.Transform(ptTest);
            return ptTest;
        }

        /// <summary>
        /// Used internally. Explodes the vdFigure object.
        /// </summary>
        /// <returns>Returns the vdFigure if successfull, returns null otherwise.</returns>
        public virtual vdEntities Explode()
        {
            return null;
        }

        /// <summary>
        /// Used internally.
        /// Tests if the given vdFigure given as parameter intersects with the vdFigure
        /// according to the VdConstInters.
        /// </summary>
        /// <param name="pEntity">The <see cref="vdFigure"/> that is going to be tested if intersects its self.</param>
        /// <param name="intersectOption">The <see cref="MiviTro.Professional.Constants.VdConstInters"/> enum.</param>
        /// <param name="intPoints">(out) all the Intersection points.</param>
        /// <returns>true if the given vdFigure given as parameter intersects with the vdFigure
        /// according to the VdConstInters, false otherwise.</returns>
        public virtual bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, MiviTro.Geometry.gPoints intPoints)
        {
            return false;
        }

        /// <summary>
        /// Returns a list of available/possible osnap Points given a Mode on the vdFigure.
        /// </summary>
        /// <param name="mode">(in) The OsnapMode.</param>
        /// <param name="pickPoi">the pickpoint.</param>
        /// <param name="LastPoi">the last point.</param>
        /// <param name="SegCount">the segment count.</param>
        /// <param name="osnaps">(out) the osnapPoints.</param>
        /// <returns>Returns true in success false otherwise.</returns>
        public virtual bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, MiviTro.Geometry.OsnapPoints osnaps)
        {
            return false;
        }

        /// <summary>
        /// <para>Used internally. Moves the GripPoints of the specified indexes using the amount specified.</para>
        /// <para>This method is used by the S_STRETCH command internally.</para>
        /// </summary>
        /// <param name="Indexes">The indexes of the <see cref="MiviTro.Geometry.gPoints"/> that are going to be moved.</param>
        /// <param name="dx">The x displacement amount.</param>
        /// <param name="dy">The y displacement amount.</param>
        /// <param name="dz">The z displacement amount.</param>
        /// <seealso cref="MiviTro.Geometry.gPoints"/>
        public virtual void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            // A handler that sets cancel, or a document handler that returns true, takes over the
            // grip move. Otherwise the base behaviour translates the whole figure by the offset
            // (dx, dy, dz).
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz))
                return;

            Matrix translate = new Matrix();
            translate.TranslateMatrix(dx, dy, dz);
            this.Transformby(translate);
        }

        /// <summary>
        /// Returns the GripPoints of the vdFigure . 
        /// </summary>
        /// <returns>the <see cref="gPoints"/>.</returns>
        /// <seealso cref="MiviTro.Geometry.gPoints"/>
        public virtual gPoints GetGripPoints()
        {
            // Grip points are cached until Update clears mGipPoints. The base class only asks
            // document handlers to fill the list.
            if (this.mGipPoints != null)
                return mGipPoints;

            mGipPoints = new gPoints();
            this.RaiseOnGetGripPoints(mGipPoints);
            return mGipPoints;
        }

        /// <summary>
        /// Used Internally.
        /// </summary>
        internal virtual int GetValidGripPointsItems()
        {
            return 0;
        }

        /// <summary>
        /// Transforms the vdFigure with the Matrix passed as a parameter.
        /// </summary>
        /// <param name="mat">the <see cref="Matrix"/> by which the vdFigure will be transformed.</param>
        public virtual void Transformby(MiviTro.Geometry.Matrix mat)
        {
            MatrixProperties matProperties = mat.Properties;
            // The pen width scales with the transform. For example, a uniform scale of 2 turns a
            // width of 0.5 into 1.0.
            this.PenWidth *= matProperties.GetScaleXY();
            if (this.mXProperties != null)
                this.mXProperties.Transformby(mat);
            this.Update();
        }
        
        /// <summary>
        /// Draws the vdFigure with vdRender.
        /// </summary>
        /// <param name="render">the vdRender object.</param>
        /// <returns>True if successfull, false otherwise.</returns>
        public virtual vdRender.DrawStatus Draw(vdRender render)
        {
            return this.PrepareBeforeDraw(render);
        }

        /// <summary>
        /// Used internally. Tests if the vdFigure is visible in Tile mode.
        /// </summary>
        /// <param name="object2World"></param>
        /// <remarks></remarks>
        /// <returns></returns>
        public virtual bool Is3dSectionVisible(Matrix object2World)
        {
            if (!this.IsVisible())
                return false;
            if (this.Document == null)
                return false;
            MiviTro.Render.RenderSelect.RenterSelectObjectArray selections = null;
            vdEntities Entities = new vdEntities();
            Entities.AddItem(this);

            Box blk = new Box(this.BoundingBox);
            vdRender render = this.Document.ActiveLayOut.ActiveRender;

            // The bounding box is projected to pixels and grown by 2 px on each side. The figure
            // counts as visible only if a crossing selection of that rectangle picks this figure
            // first.
            Rectangle rec = blk.GetTransformRectangle(render.World2Pixelmatrix);
            rec.Inflate(2, 2);
            Point[] pts = new Point[] { new Point(rec.Left, rec.Top), new Point(rec.Right , rec.Top ) , new Point(rec.Right , rec.Bottom ), new Point(rec.Left , rec.Bottom )};
            this.Document.ActiveLayOut.Select3d(false, vdglTypes.ScanFlag.NONE, OsnapMode.NONE, Entities, vdDocument.LockLayerMethodEnum.EnableAll, MiviTro.Render.RenderSelect.SelectingMode.CrossingWindowPolygon, false, pts, false, true, out selections);

            if (selections == null)
                return false;
            if (selections.Count == 0)
                return false;
            if (selections[0].Outer() != this )
                return false;

            return true;
        }

        /// <summary>
        /// Checks if the vdFigure is visible on the screen.
        /// </summary>
        /// <remarks>
        /// <para>
        /// The vdFigure is visible on screen if the following conditions are met: the
        /// layer that the vdFigure resides in is turned on, the object’s BoundingBox
        /// is not empty, the object’s pen color is not 0,0,0 (the model space color is
        /// not set to black color).
        /// </para>
        /// </remarks>
        /// <returns>True if the vdFigure is visible false otherwise.</returns>
        public bool VisibleOnScreen() {
            if (!this.IsVisible())
                return false;
            if (this.Document == null)
                return false;
            vdRender render = this.Document.ActiveLayOut.ActiveRender;
            if (!render.IsBoundaryClip(this.BoundingBox))
               return false;

            MiviTro.Render.RenderSelect.RenterSelectObjectArray results = null;
            vdEntities Entities = new vdEntities();
            Entities.AddItem(this);
            Rectangle ClnInfo = render.ClientRectangle;
            Point[] Pt = new Point[] { new Point(ClnInfo.Left, ClnInfo.Top), new Point(ClnInfo.Right, ClnInfo.Top), new Point(ClnInfo.Right, ClnInfo.Bottom), new Point(ClnInfo.Left, ClnInfo.Bottom) };
            this.Document.ActiveLayOut.Select3d(false,vdglTypes.ScanFlag.NONE, OsnapMode.NONE, Entities, vdDocument.LockLayerMethodEnum.EnableAll, MiviTro.Render.RenderSelect.SelectingMode.CrossingWindowPolygon, false, Pt, false, true, out results);

            if (results == null)
                return false;
            if (results.Count == 0)
                return false;
            if (results[0].Outer() != this )
                return false;

            return true;
        }

        /// <summary>
        /// Checks if the vdFigure is visible on the screen.
        /// </summary>
        /// <remarks>
        /// <para>
        /// The vdFigure is visible on screen if the following conditions are met: the
        /// layer that the vdFigure resides in is turned on, the object’s BoundingBox
        /// is not empty, the object’s pen color is not 0,0,0 (the model space color is
        /// not set to black color).
        /// </para>
        /// </remarks>
        /// <returns>True if the vdFigure is visible false otherwise.</returns>
        public virtual bool IsVisible()
        {
            return PureIsVisible();
        }

        bool PureIsVisible()
        {
            if (this.Deleted)
                return false;

            if (this.Layer == null)
                return false;

            vdDocument thisDocument = this.Document;
            if (thisDocument == null)
                return false;
            if (!thisDocument.IsFigVisible(this))
                return false;

            if (this.BoundingBox.IsEmpty)
                return false;
            if (this.BoundingBox.IsNaN)
                return false;
            return true;
        }

        public virtual void Invalidate()
        {
            if (null == Document)
                return;
            if (null == Document.ActiveActionRender)
                return;
            if (!IsVisible())
                return;

            var inflatedBox = new Box(this.BoundingBox);
            var deltaInflate = Document.ActiveActionRender.PixelSize;
            // When grips are shown, the repaint area is grown to cover the grip points plus half a
            // grip size, so old grip squares are erased. An infinite box is not grown.
            if (!inflatedBox.IsInfinity && mShowGrips)
            {
                //inflate box to forse updated grips be included in invalid area
                inflatedBox.AddPoints(GetGripPoints());
                deltaInflate += Document.ActiveActionRender.PixelSize * Document.ActiveActionRender.GlobalProperties.GripSizeScaled / 2;
            }

            Document.Invalidate(inflatedBox, deltaInflate);
        }

        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            if (args.IsObjectFound) return;
            if (Deleted) return;
            args.AddItem(this.Layer);
            if (Layer != null)
                Layer.GetTableDependecies(args);

            args.AddItem(LineType);
            if (LineType != null)
                LineType.GetTableDependecies(args);
            PenColor.GetTableDependecies(args);
            if (this is MiviTro.Professional.vdObjects.IvdHatchFigure)
            {
                MiviTro.Professional.vdObjects.IvdHatchFigure hatch = this as MiviTro.Professional.vdObjects.IvdHatchFigure;
                if (hatch.HatchProperties != null)
                    hatch.HatchProperties.GetTableDependecies(args);
            }
        }


        /// <summary>
        /// Used internally. Returns the outline of the figure .
        /// </summary>
        /// <returns>the <see cref="gPoints"/>.</returns>
        /// <seealso cref="MiviTro.Geometry.gPoints"/>
        public virtual MiviTro.Geometry.gPoints GetOutLine()
        {
            BoundingBoxRender render = new BoundingBoxRender(0.01);
            render.StartDraw(true);
            if (render.Started)
            {
                this.Draw(render);
                render.EndDraw();
            }
            return render.Points.GetOutlineBoundary();
        }

        //overriden methods

        /// <summary>
        /// Used internally. Set the vdFigure's owner.
        /// </summary>
        /// <param name="owner">the <see cref="MiviTro.Professional.vdObjects.vdBaseObject"/>.</param>
        public override void InternalSetOwner(MiviTro.Professional.vdObjects.vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // A PenColor the figure owns follows the ownership state. It loses its owner when the
            // figure is detached and is re-owned by the figure otherwise.
            vdBaseObject clrOwner = owner == null ? null : this;
            //set the Current value for the PenColor(this is allways owned by the figure if its value is created)
            if (mPenColor != null)
                mPenColor.InternalSetOwner(clrOwner);
        }

        public void MatchProperties_base(vdPrimary _from, vdDocument thisdocument)
        {
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);

            vdFigure figure = _from as vdFigure;
            if (figure == null) return;

            PenColor = figure.PenColor;
            // Table items from another document are copied into this document. The code falls back
            // to the standard layer and the solid line type when a copy fails, so the figure never
            // points at a foreign table.
            if (this.Document != null && this.Document != figure.Document)
            {
                Layer = this.Document.Layers.InsertCopyOf(figure.Layer);
                if (Layer == null)
                    Layer = this.Document.Layers.Standard;
                LineType = this.Document.LineTypes.InsertCopyOf(figure.LineType);
                if (this.LineType == null)
                    this.LineType = this.Document.LineTypes.Solid;
                if (figure.PenColor.MaterialImage != null)
                {
                    if (figure.PenColor.MaterialImage.Document != this.Document)
                        this.PenColor.MaterialImage = this.Document.Images.InsertCopyOf(figure.PenColor.MaterialImage);
                }
            }
            else
            {
                if (figure.Layer != null)
                {
                    Layer = figure.Layer;
                }
                if (figure.LineType != null)
                {
                    LineType = figure.LineType;
                }
            }
            this.visibility = figure.visibility;
            this.PenWidth = figure.PenWidth;
            this.URL = figure.URL;
            this.ToolTip = figure.ToolTip;
            this.LineTypeScale = figure.LineTypeScale;
            this.LineWeight = figure.LineWeight;
            this.Draw3DFlag = figure.Draw3DFlag;
            this.TransparencyMethod = figure.TransparencyMethod;
            // The raw fade value is copied directly instead of through FadeEffect, so the
            // locked-layer override in the getter is not baked in and no history is recorded.
            this.mFadeEffect = figure.mFadeEffect;
        }

        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            this.MatchProperties_base(_from, thisdocument);
        }

        /// <summary>
        /// IsUpdated is true when the box is empty and not yet calculated. The rest of the code
        /// treats that state as the bounding box still pending after Update.
        /// </summary>
        internal bool IsUpdated { get { return this.mBoundBox.IsEmpty && !this.mBoundBox.IsCalculated; } }//BoundingBox is created after Update

        protected override void OnDocumentSelected(vdDocument document)
        {
            base.OnDocumentSelected(document);
            if (!IsUpdated)
                Update();
            // This re-registers the layer reference, because the owner may have been set before a
            // document existed.
            ModifyLayer(mLayer);
        }

        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister)) return false;

            PenColor.SetDocument(document, isDocumentUnregister);

            // Line type and layer are imported into the new document when they belong to another
            // one. This uses this.Document, which assumes base.SetDocument has already assigned
            // it.
            if (mLineType != null && mLineType.Document != this.Document)
                mLineType = this.Document.LineTypes.InsertCopyOf(mLineType);
            if (mLayer != null && mLayer.Document != this.Document)
                ModifyLayer(Document.Layers.InsertCopyOf(mLayer));

            if (this is MiviTro.Serialize.IvdProxyFigure && document != null)
            {
                document.ProxyClasses.Add(this.GetType());
            }
            return true;
        }
        public override void InitializeProperties()
        {
            this.PenColor.ByLayer = true;
            this.mVisibility = VisibilityEnum.Visible;
            this._mPenWidth = 0;
            this.mURL = "";
            this.mToolTip = "";
            this.mLineTypeScale = 1.0D;
            this.mLineWeight = VdConstLineWeight.LW_BYLAYER;
            this.mDraw3DFlag = Draw3DFlagEnum.Default;

            this.mShowGrips = false;

            this.mFadeEffect = 0;
            base.InitializeProperties();
        }

        //set all the current default document settings to this (primary)
        internal override bool InternalsetDocumentDefaults()
        {
            if (!base.InternalsetDocumentDefaults())
                return false;
            vdLayer layer = this.Document.ActiveLayer;
            if (layer == null)
                layer = Document.Layers.Standard;
            ModifyLayer(layer);
            PenColor.CopyFrom(Document.ActivePenColor);
            this.mLineType = this.Document.ActiveLineType;
            if (this.mLineType == null)
                this.mLineType = Document.LineTypes.Solid;
            this._mPenWidth = (float)Document.ActivePenWidth;
            this.mLineWeight = Document.ActiveLineWeight;

            return true;
        }      

        /// <summary>
        /// Used internally. Calls the OnFigureModified method which calculates the drawing
        /// entity's grip points, its extends and its internal matrix if there is one.
        /// </summary>
        /// <remarks>Do not call this method.</remarks>
        public override void Update()
        {
            base.Update();
            // Update drops the cached pen style, the grips and the bounding box. It then makes the
            // owning block refresh its references, or the collection refresh its bounds, so
            // extents stay current.
            this.mgdipenstyle = null;
            this.mGipPoints = null;
            this.mBoundBox.Empty();

            if (Owner is vdEntities)
            {
                vdEntities ents = Owner as vdEntities;
                if (ents.Owner != null && ents.Owner is vdBlock)
                {
                    (ents.Owner as vdBlock).UpdateReferenceObjects();
                }
                else ents.UpdateBounds();
            }
            else if (Owner is vdAttribs)
            {
                vdAttribs attr = Owner as vdAttribs;
                if (attr.Owner != null && attr.Owner is vdInsert)
                {
                    vdInsert ins = attr.Owner as vdInsert;
                    vdBlock block = ins.Block;
                    if (block != null && !block.FreezeUpdateReferenceObjects)
                        ins.Update();
                }
            }
            this.mEcsMatrix = null;

            // A native display list is emptied and flagged for rebuild rather than deleted. Only
            // DeleteList frees it.
            if (mList != IntPtr.Zero)
            {
                if (this.Document != null)
                    this.Document.TopMostDocumet.OnDeleteFigureList(this);
                MiviTro.Render.vdgl.EmptyList(mList);
                MiviTro.Render.vdgl.MarkListForUpdate(mList);
            }
        }

        void PureDeleteList()
        {
            if (mList != IntPtr.Zero)
            {
                MiviTro.Render.vdgl.DeleteList(mList);
                mList = IntPtr.Zero;
            }
        }
        internal virtual void DeleteList()
        {
            Update();
            PureDeleteList();
        }

        /// <summary>
        /// Releases all the unmanaged resources used by an object.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            // An owned figure keeps its table references and list; only an unowned figure releases
            // them.
            if (Owner != null)
                return;

            mPenColor = null;
            mLayer = null;
            mLineType = null;
            DeleteList();
        }

        /// <summary>
        /// Used internally.
        /// </summary>
        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
            if (mLayer == null) return;
            if (Owner == null)
            {
                mLayer.RemoveReferenceObject(this);
                DeleteList();
            }
            else
                mLayer.AddReferenceObject(this);
        }

        /// <summary>
        /// Used internally.
        /// </summary>
        public override string ToString()
        {
            return GlobalizedDictionary.Dictionary[this.GetType().Name];
        }

        /// <summary>
        /// Used internally. Draws the vdFigure with the vdRender given as a parameter.
        /// </summary>
        /// <param name="render">the vdRender object.</param>
        public void DrawGrips(MiviTro.Render.vdRender render)
        {
            if (!this.mShowGrips)
                return;
            if (!IsVisible())
                return;

            gPoints gPs = this.GetGripPoints();
            Matrix saved = new Matrix(render.CurrentMatrix);
            render.PushToViewMatrix();

            if (Document != null)
            {

                if (!Document.RaiseOnFigureDrawGrips(this, render))
                {
                    gPoint ptInView;
                    Box gripBox = new Box();
                    // dpix is half the grip size in view units. For example, a pixel size of 0.1
                    // with a scaled grip size of 10 gives a half-width of 0.5.
                    double dpix = render.PixelSize * Document.ActiveActionRender.GlobalProperties.GripSizeScaled / 2;
                    int i = 0;
                    foreach (gPoint g in gPs)
                    {
                        if (render.IsSectionVisible(g))
                        {
                            // Grips are transformed by the matrix saved before PushToViewMatrix,
                            // so they map to view coordinates.
                            ptInView = saved.Transform(g);
                            gripBox.Empty();
                            gripBox.AddPoint(ptInView);
                            gripBox.AddWidth(dpix);
                            this.DrawGrip(i, gripBox, render);

                            // The index counts only grips that are drawn. Hidden grips do not
                            // advance it, so the index may differ from the grip-list position.
                            i++;
                        }
                    }
                }
            }
            render.PopMatrix();
        }

        /// <summary>
        /// Used internally.
        /// </summary>
        internal vdRender.DrawStatus PureDrawGrips(vdRender render)
        {
            if (!this.mShowGrips)
                return vdRender.DrawStatus.Successed;
            if (!IsVisible())
                return vdRender.DrawStatus.Successed;

            if (Document != null)
            {

                if (!Document.RaiseOnFigureDrawGrips(this, render))
                {
                    gPoints gPs = this.GetGripPoints();
                    bool isInGroup = InGroup() && Document.GroupGrips != vdDocument.GroupGripsEnum.AllEntities;
                    if (isInGroup)
                        render.PushPenstyle(render.GlobalProperties.GroupGripColor, 0);

                    int i = 0;
                    foreach (gPoint g in gPs)
                    {
                        if (render.IsSectionVisible(g))
                        {
                            this.PureDrawGrip(i, render.CurrentMatrix.Transform(g), render);
                            // On a timer break the group grip pen pushed above is popped before
                            // returning.
                            if (render.StatusDraw == vdRender.DrawStatus.Break)
                            {
                                if (isInGroup)
                                    render.PopPenstyle();
                                return vdRender.DrawStatus.Break;
                            }
                            i++;
                        }
                    }
                    if (isInGroup)
                        render.PopPenstyle();
                }
            }
            return vdRender.DrawStatus.Successed;
        }

        /// <summary>
        /// Used internally.
        /// </summary>
        protected virtual void DrawGrip(int index, Box GripBox, vdRender render)
        {
            Point p = render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint);
            if (!render.Contains(p))
                return;
            if (!render.DrawGdiBox(p, render.GlobalProperties.GripSizeScaled))
            {
                render.PushToViewMatrix();
                render.DrawBoundBox(this, GripBox);
                render.PopMatrix();
            }
        }

        /// <summary>
        /// Used internally.
        /// </summary>
        internal void PureDrawGrip(int index, gPoint ptInView, vdRender render)
        {

            double gripDelta = render.PixelSize * render.GlobalProperties.GripSizeScaled * 0.5;
            gPoint delat = new gPoint(gripDelta, gripDelta);

            DrawGrip(index, new Box(ptInView - delat, ptInView + delat), render);
        }     

        internal virtual bool SelectPenWidth(vdGdiPenStyle rendPenStyle, vdRender render, vdFigure fig)
        {
            bool retval = true;
            MiviTro.Professional.vdObjects.vdDocument currentdocument = this.Document;
            if (currentdocument == null)
                return retval;

            // PenWidth is always applied first. A positive value wins, and a zero value falls
            // through to line-weight resolution.
            rendPenStyle.SetStdWidth(PenWidth);//+2009-07-30 not else case
            if (PenWidth > 0)
                return retval;
            VdConstLineWeight lwwidth = LineWeight;
            if (VdConstLineWeight.LW_0 == lwwidth)
            {
                //The object should be drawn with 0 linewidth if PenWidth==0 and LineWeight==LW_0
                rendPenStyle.SetStdWidth(0);
                return retval;
            }

            if (VdConstLineWeight.LW_DOCUMENTDEFAULT == lwwidth)
            {
                lwwidth = currentdocument.LineWeight;
            }

            if (VdConstLineWeight.LW_BYLAYER == lwwidth)
            {
                if (this.Layer != null)
                {
                    // An entity on the standard layer inside a block takes its line weight from
                    // the inserting figure's layer, unless the document asks for by-block line
                    // weight. A false return means the result depends on the container and must
                    // not be cached.
                    if (this.Layer == currentdocument.Layers.Standard)
                    {
                        if (((fig != null) && (fig.Layer != null)))
                        {
                            if ((currentdocument.BlockStdLayerOper & (MiviTro.Professional.vdObjects.vdDocument.BlockStdLayerOperFlag.BlockLineWeight)) == 0)
                            {
                                lwwidth = fig.Layer.LineWeight;
                                retval = false;//+2009-07-30 for this figure since is in zero layer and into insert trev to use the fig property
                            }
                            else
                            {
                                lwwidth = VdConstLineWeight.LW_BYBLOCK;
                            }
                        }
                        else
                            lwwidth = this.Layer.LineWeight;
                    }
                    else
                        lwwidth = Layer.LineWeight;
                }
            }
            if (lwwidth == VdConstLineWeight.LW_BYBLOCK)
            {
                rendPenStyle.SetLwWidth(0);
                rendPenStyle.ByBlockProperties |= vdGdiPenStyle.ByblockTypeEnum.LineWeight;

                return retval;
            }

            if (lwwidth == VdConstLineWeight.LW_DOCUMENTDEFAULT)
                lwwidth = currentdocument.LineWeight;
            // Negative line-weight codes that remain after resolution are treated as zero width.
            if (lwwidth < 0)
                lwwidth = VdConstLineWeight.LW_0;
            if (lwwidth == VdConstLineWeight.LW_0)
            {
                rendPenStyle.SetStdWidth(0);
                return retval;
            }
            rendPenStyle.SetLwWidth((int)lwwidth);

            return retval;
        }

        internal double CurrentLinetypeHeight()
        {
            if (mgdipenstyle == null)
                return 0;
            return mgdipenstyle.LineType.Segments.MaxTextHeight() * mgdipenstyle.LineTypeScale * 2;
        }

        /// <summary>
        /// Used internally.
        /// </summary>
        internal virtual bool GetGdiPenStyle(vdGdiPenStyle rendPenStyle, vdRender render, vdFigure fig)
        {
            bool retval = true;
            vdDocument currentdocument = this.Document;
            if (currentdocument == null)
                return false;

            // While a locked pen style is set, for example during selection preview, the render's
            // own style is not overwritten.
            if (render != null && rendPenStyle == render.PenStyle && render.LockPenStyle != null)
                return false;
           
            retval = SelectPenWidth(rendPenStyle, render, fig);

            if (LineType != null)
            {
                if (this.LineType == currentdocument.LineTypes.ByLayer)
                {
                    vdLayer lyr = this.Layer;
                    if (fig != null && fig is MiviTro.Professional.vdFigures.vdInsert)
                    {
                        vdLayer stdLayer = currentdocument.Layers.Standard;
                        if (Layer == stdLayer)
                        {
                            if ((currentdocument.BlockStdLayerOper & (vdDocument.BlockStdLayerOperFlag.BlockLineType)) == 0)
                            {
                                lyr = fig.Layer;
                                retval = false;
                            }
                            else
                                lyr = null;
                        }
                    }

                    // Standard-layer entities in an insert take the line type from the insert's
                    // layer. When the document asks for by-block line type, lyr is null and the
                    // style is left untouched.
                    if (lyr != null)
                        rendPenStyle.LineType = lyr.LineType.mgrLineType; //+2009-04-02
                    // The effective pattern scale is the figure scale times the document scale.
                    // For example, 0.5 × 2 = 1.
                    rendPenStyle.LineTypeScale = (LineTypeScale * currentdocument.LineTypeScale);
                }
                else if (this.LineType != currentdocument.LineTypes.ByBlock)
                {
                    rendPenStyle.LineType = this.LineType.mgrLineType;
                    rendPenStyle.LineTypeScale = (LineTypeScale * currentdocument.LineTypeScale);
                }
            }

            // get the pencolor
            if (PenColor.ByLayer && Layer != null)
            {
                vdLayer lyr = this.Layer;
                if (fig != null && fig is MiviTro.Professional.vdFigures.vdInsert)
                {
                    vdLayer stdLayer = currentdocument.Layers.Standard;
                    if (Layer == stdLayer)
                    {
                        if ((currentdocument.BlockStdLayerOper & (MiviTro.Professional.vdObjects.vdDocument.BlockStdLayerOperFlag.BlockColor)) == 0)
                        {
                            lyr = fig.Layer;
                            retval = false;
                        }
                        else
                            lyr = null;
                    }
                }

                if (lyr != null)
                    lyr.PenColor.CopyToPenStyle(rendPenStyle);
            }
            else if (!PenColor.ByBlock)
                PenColor.CopyToPenStyle(rendPenStyle);

            // get the color mix
            if (TransparencyMethod == TransparencyMethodEnum.ByBlock)
                rendPenStyle.ByBlockProperties |= vdGdiPenStyle.ByblockTypeEnum.AlphaBlending;
            else if (TransparencyMethod == TransparencyMethodEnum.ByLayer)
            {
                if (Layer != null)
                    rendPenStyle.AlphaBlending = Layer.PenColor.AlphaBlending;
            }
            else if (TransparencyMethod == TransparencyMethodEnum.KeepOwn)
                rendPenStyle.AlphaBlending = PenColor.AlphaBlending;

            return retval;
        }

        public void AfterDraw(vdRender render)
        {
            // This counter mirrors the increment in PrepareBeforeDraw. The pops below run only
            // when the outermost draw ends, and only if this figure is on top of the render's
            // DrawFigureList, so the stacks stay balanced.
            mDrawCount--;
            if (mDrawCount > 0)
                return;

            vdDocument doc = Document;
            if (doc == null)
                return;
            if (render is BoundingBoxRender)
                return;

            vdFigure f = null;
            if (render != null && render.DrawFigureList.Count > 0)
                f = render.DrawFigureList.Peek() as vdFigure;
            if (f != this)
                return;

            render.PopDrawFigureList();

            this.RaiseOnDrawAfter(render);

            // This re-enables undo history, which PrepareBeforeDraw disabled so that property
            // changes made while drawing are not recorded.
            doc.UndoHistory.PopEnable();
            if (!render.IsCreatingList)
            {
                if (IsDrawHighlight(render) && render.LockPenStyle == null)
                    render.PopHighLightFilter();
            }

            // The pen and fade-effect pops match the pushes in PrepareBeforeDraw and must stay in
            // reverse order of those pushes.
            render.PopPenstyle(); // Clean the stored pen.
            render.PopFadeEffect();
            

        }

        private bool IsDrawHighlight(vdRender render)
        {
            return (this.mHighLight || (render.GlobalProperties.HighLightPerspectiveGrips && (render.PerspectiveMod == MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectON) && this.ShowGrips));
        }
        internal virtual bool PushAlignMatrix(vdRender render)
        {
            return false;
        }

        internal virtual bool BeforeDrawList(vdRender render, IRenderList renderList, bool IsListStart)
        {
            return this.RaiseOnDraw(render);
        }

        internal virtual void AfterDrawList(vdRender render, IRenderList renderList, bool IsListStart)
        {
            this.RaiseOnDrawAfter(render);
        }

        internal virtual bool DrawList(vdRender render, IRenderList renderList, bool IsStart)
        {
            if (this.mList == IntPtr.Zero)
                return false;
            if (MiviTro.Render.vdgl.IsListNeedUpdate(mList))
                return false;
            if ((renderList.SupportLists & SupportListFlag.Draw) == 0)
                return false;

            // The highlight filter is pushed only at list depth 0, so nested list draws do not
            // stack filters.
            bool highLight = IsDrawHighlight(render) && render.LockPenStyle == null;

            if (renderList.CurentListDepth == 0)
            {
                if (highLight)
                    render.PushHighLightFilter(vdRender.HighLightFilter.On);
            }

            int id = -1;
            if (this.BeforeDrawList(render, renderList, IsStart))
            {
                id = renderList.DrawList(this);
            }

            this.AfterDrawList(render, renderList, IsStart);
            if (renderList.CurentListDepth == 0)
            {
                if (highLight)
                    render.PopHighLightFilter();
            }

            // A negative id means the list was not drawn, and the caller then draws directly.
            return (id >= 0);
        }

        public bool ListStart(vdRender render)
        {
            if ((this.Draw3DFlag & Draw3DFlagEnum.ExcludeFromList) != 0) return false;

            // mListCount nests list recording. Only the first ListStart tries to replay an
            // up-to-date list or open a new recording; later calls just count.
            if (this.mListCount == 0)
            {
                IRenderList renderList = render as IRenderList;
                if (renderList != null)
                {
                    if (this.DrawList(render, renderList, true))
                        return true;
                    if ((renderList.SupportLists & SupportListFlag.Create) != 0)
                    {
                        if (this.mList == IntPtr.Zero)
                            this.mList = renderList.GenList();
                        if (this.mList != IntPtr.Zero)
                            renderList.NewList(this);
                    }
                }
            }
            mListCount++;
            return false;
        }

        public bool ListEnd(vdRender render)
        {
            if ((this.Draw3DFlag & Draw3DFlagEnum.ExcludeFromList) != 0) return false;

            mListCount--;
            // The list is closed and replayed only after every nested draw and list start has
            // unwound.
            if ((mDrawCount > 0) || (mListCount > 0))
                return false;

            IRenderList renderList = render as IRenderList;
            if (renderList != null && (renderList.SupportLists & SupportListFlag.Create) != 0)
            {
                if (this.mList != IntPtr.Zero)
                {
                    renderList.EndList(this);
                    return this.DrawList(render, renderList, false);
                }
            }
            return false;
        }
        /// <summary>
        /// Used Internally.
        /// </summary>
        public virtual bool SupportOpenGLPrimitives(IvdOpenGLRender openglrender)
        {
            return false;
        }
        /// <summary>
        /// Used Internally.
        /// </summary>
        public virtual void OnDrawOpenGLPrimitives(IvdOpenGLRender openglrender)
        {

        }
        /// <summary>
        /// Used internally.
        /// </summary>
        public vdGdiPenStyle GetRenderPenStyle(vdRender render)
        {
            if (mgdipenstyle == null)
            {
                mgdipenstyle = new vdGdiPenStyle(render);
                vdFigure fig = null;
                if (render != null)
                    fig = ((render.DrawFigureList.Count > 0) ? (render.DrawFigureList.Peek() as vdFigure) : null);

                this.GetGdiPenStyle(mgdipenstyle, render, fig);
            }
            return mgdipenstyle;
        }

        /// <summary>
        /// Used internally.
        /// </summary>
        public System.Drawing.Color GetRenderColor(vdRender render)
        {
            return this.GetRenderPenStyle(render).GetFinalColor(render);
        }


        internal bool checkLayerOnOffVisibility(vdRender render, vdFigure fig)
        {
            //If renderer is PDF then BlockLayFlagEnum.RespectOnOff is ignored so draw the figure
            if (render is RenderFormats.PdfRender)
                return true;

            //If renderer is Bounding Box then render the figure
            if (render is BoundingBoxRender)
                return true;

            if (!(this is vdInsert))
            {
                // Standard-layer entities inside a standard-layer container are hidden if any
                // non-standard container on the draw stack is off. Otherwise the container's own
                // layer decides, and fig is assumed non-null there.
                if(Layer == Document.Layers.Standard)
                { 
                    if(fig.Layer != null && fig.Layer == Document.Layers.Standard)
                    { 
                        if (Layer != null && !Layer.On) 
                            return false;

                        foreach (vdFigure fg in render.DrawFigureList)
                        {
                            if (fg.Layer != null && fg.Layer != Document.Layers.Standard && !fg.Layer.On)
                                return false;
                        }
                    }
                    else
                    { 
                        if (fig.Layer != null && !fig.Layer.On)
                            return false;
                    }
                }
                else
                {
                    if (Layer != null && !Layer.On)
                        return false;
                }
            }
            return true;//it is an insert take it in account per line while drawing
        }

        /// <summary>
        /// Used internally.
        /// </summary>
        public vdRender.DrawStatus PrepareBeforeDraw(vdRender render)
        {
            // mDrawCount counts nested draws of the same figure. Only the outermost call (count 1)
            // pushes the pen, the fade effect, the highlight filter and the draw-figure entry.
            // Nested calls return Successed at once, so every Draw must be paired with exactly one
            // AfterDraw.
            mDrawCount++;
            if (mDrawCount > 1)
                return vdRender.DrawStatus.Successed;

            vdDocument doc = Document;
            if (doc == null)
                return vdRender.DrawStatus.Failed;

            // Bounding-box renders take no pen or undo state, so AfterDraw also returns early for
            // them; the two early exits must stay symmetric.
            if (render is BoundingBoxRender)
                return vdRender.DrawStatus.Successed;
            vdFigure fig = null;
            if ((render != null) && (render.DrawFigureList.Count > 0))
                fig = (render.DrawFigureList.Peek() as vdFigure);

            // Tooltip picking skips a non-insert figure when tooltips and urls are both disabled,
            // or when neither this figure nor its container has any tooltip or url text.
            if (render is MiviTro.Render.RenderSelect && ((MiviTro.Render.RenderSelect)render).IsToolTipSelecting && !(this is vdInsert))
            {
                if (!(doc.EnableToolTips || Document.EnableUrls) || ((this.ToolTip == "") && (this.URL == "")) && (
                    (fig == null) || ((fig.ToolTip == "") && (fig.URL == ""))))
                    return vdRender.DrawStatus.Failed;
            }

            doc.UndoHistory.PushEnable(false);

            bool hideInvisible = false;
            if (!render.IsCreatingList)
            {
                if (IsDrawHighlight(render) && render.LockPenStyle == null)
                    render.PushHighLightFilter(vdRender.HighLightFilter.On);
            }
            // If GetGdiPenStyle reports that the style depends on the containing figure (for
            // example an insert on the standard layer), the style is pushed for this draw but the
            // cache is cleared afterwards. Otherwise a later draw inside a different insert would
            // reuse a pen resolved against the wrong container.
            bool isftExist = true;//+2020-11-10
            if (mgdipenstyle == null)
            {
                mgdipenstyle = new vdGdiPenStyle(render);
                isftExist = GetGdiPenStyle(mgdipenstyle, render, fig);
            }


            render.PushPenstyle(mgdipenstyle, false); // stores the pen to the stack.

            if (!isftExist)// +2020-11-10 to avoid keeping it when the insert changes
                mgdipenstyle = null;

            render.PushFadeEffect(this.FadeEffect);

            // Viewports and lights are never hidden by their layer's On state. PDF renders and
            // anything inside or being an insert skip this check as well, because inserts resolve
            // layer visibility per line through checkLayerOnOffVisibility.
            if (this is MiviTro.Professional.vdFigures.vdViewport || this is MiviTro.Professional.vdFigures.vdLight)
            {
                hideInvisible = false;
            }
            else if (!(render is RenderFormats.PdfRender) && !(fig is MiviTro.Professional.vdFigures.vdInsert) && !(this is MiviTro.Professional.vdFigures.vdInsert) && (Layer != null && !Layer.On))
            {
                hideInvisible = true;
            }
            // The figure is pushed onto the draw list even when it is about to be hidden. This
            // keeps AfterDraw's pop balanced, since AfterDraw still runs for a hidden or cancelled
            // figure.
            vdRender.DrawStatus retval = render.PushDrawFigureList(this);
            if (hideInvisible) return vdRender.DrawStatus.Failed;
            if (!RaiseOnDraw(render))
                return vdRender.DrawStatus.UserCancel;
            return retval;
        }

        #region Save/Load

        /// <summary>
        /// Serialize the vdFigure object using the Serializer argument given as a parameter.
        /// </summary>
        /// <param name="serializer">the <see cref="Serializer"/> object.</param>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);

            serializer.Serialize(this.Layer, "Layer");

            // Properties equal to their defaults are not written. DeSerialize relies on
            // InitializeProperties having set those defaults.
            if (this.mVisibility != VisibilityEnum.Visible)
                serializer.Serialize(this.mVisibility, "visibility");

            serializer.Serialize(this.mPenColor, "PenColor");
            serializer.Serialize(this.mLineType, "LineType");

            if (mPenWidth != 0)
                serializer.Serialize(this.mPenWidth, "PenWidth");
            if (this.mURL != "")
                serializer.Serialize(this.mURL, "URL");
            if (this.mToolTip != "")
                serializer.Serialize(this.mToolTip, "ToolTip");
            if (this.mLineTypeScale != 1)
                serializer.Serialize(this.mLineTypeScale, "LineTypeScale");
            serializer.Serialize(this.mLineWeight, "LineWeight");
            if (this.Draw3DFlag != Draw3DFlagEnum.Default)
                serializer.Serialize(this.Draw3DFlag, "Draw3DFlag");

            if (this.TransparencyMethod != TransparencyMethodEnum.Default)
                serializer.Serialize(this.mTransparencyMethod, "TransparencyMethod");

            if (this.mFadeEffect != 0)
                serializer.Serialize((object)this.mFadeEffect, "FadeEffect");


            // Proxy figures may also be saved exploded, so readers without the proxy class can
            // still display their geometry.
            if (this is MiviTro.Serialize.IvdProxyFigure && Document != null && Document.ExplodeCustomObjectsOnSave)
            {
                vdEntities ents = Explode();
                if (ents != null && ents.Count > 0 && Document != null)
                    serializer.Serialize(ents, "DrawEntities");
            }
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if (fieldname == "Layer")
                this.ModifyLayer((vdLayer)value);
            else if (fieldname == "visibility")
                this.mVisibility = (VisibilityEnum)value;
            else if (fieldname == "PenColor")
                this.mPenColor = (vdColor)value;
            else if (fieldname == "LineType")
                this.mLineType = (vdLineType)value;
            else if (fieldname == "PenWidth")
                this.mPenWidth = (double)value;
            else if (fieldname == "URL")
                this.mURL = (string)value;
            else if (fieldname == "ToolTip")
                this.mToolTip = (string)value;
            else if (fieldname == "LineTypeScale")
                this.mLineTypeScale = (double)value;
            else if (fieldname == "LineWeight")
                this.mLineWeight = (VdConstLineWeight)value;
            else if (fieldname == "Draw3DFlag")
                this.mDraw3DFlag = (Draw3DFlagEnum)value;
            else if (fieldname == "TransparencyMethod")
                this.mTransparencyMethod = (TransparencyMethodEnum)value;
            else if (fieldname == "FadeEffect")
                this.mFadeEffect = (byte)value;
            else if (fieldname == "ProxyMatrix" && !(this is vdProxyFigure))//130 support of old drawings transformed insert
            {
                Matrix matrix = (Matrix)value;
                this.Transformby(matrix);
            }
            else
                return false;
            return true;
        }


        #endregion

        #region Group Methods
        /// <summary>
        /// Returns true if the vdFigure belongs to a created vdGroup in the document.
        /// </summary>
        /// <returns>True if the vdFigure belongs to a created vdGroup in the document.</returns>
        public bool InGroup()
        {
            // The figure counts as grouped only if at least one of its groups is not deleted.
            bool inG = BelongsTo != null && BelongsTo.Count > 0;
            if (!inG) return inG;
            foreach (object grp in BelongsTo)
            {
                if (!((vdGroup)grp).Deleted) return true;
            }
            return false;
        }
        /// <summary>
        /// used internally 
        /// </summary>
        /// <param name="group"></param>
        internal void AddToGroup(vdGroup group)
        {
            if (BelongsTo == null)
                BelongsTo = new MiviTro.Professional.vdCollections.vdGroups();
            BelongsTo.AddItem(group);
        }
        /// <summary>
        /// used internally
        /// </summary>
        /// <param name="group"></param>
        /// <returns></returns>
        internal bool RemoveFromGroup(vdGroup group)
        {
            if (BelongsTo == null)
                return false;
            return BelongsTo.RemoveItem(group);
        }
        /// <summary>
        /// used internally
        /// </summary>
        internal void RemoveFromAllGroups()
        {
            if (BelongsTo == null)
                return;
            BelongsTo.RemoveAll();
        }
        /// <summary>
        /// used internally Recursivelymethod for filling a selection with the entities
        /// of the <see cref="vdGroups"/> of the a <see cref="vdFigure"/>.
        /// </summary>
        /// <param name="selset">the <see cref="vdSelection"/>.</param>
        /// <returns>True on success false otherwise.</returns>
        internal int GetGroupEntities(ref vdSelection selset, vdSelection.AddItemCheck checking)
        {
            // IgnoreGroups is set while adding, so that AddItem does not recurse back into group
            // expansion. It is reset before returning.
            selset.IgnoreGroups = true;
            if (BelongsTo != null && Document != null && !Document.Groups.IgnoreGroups)
            {
                foreach (vdGroup g in BelongsTo)
                {
                    if (!g.Selectable || g.Deleted) continue;
                    foreach (vdFigure fig in g)
                    {
                        if (!selset.FindItem(fig))
                            selset.AddItem(fig, true, checking);
                    }
                }
            }
            selset.AddItem(this, true, checking);
            if (this is MiviTro.Professional.vdCollections.ISupportResolveReferenceObjects)
                ((MiviTro.Professional.vdCollections.ISupportResolveReferenceObjects)this).OnAddToSameSelection(selset);
            selset.IgnoreGroups = false;
            return selset.Count;
        }
        /// <summary>
        /// used internally Recursivelymethod for filling a selection with the entities
        /// of the <see cref="vdGroups"/> of the a <see cref="vdFigure"/>.
        /// </summary>
        /// <param name="selset">the <see cref="vdSelection"/>.</param>
        /// <returns>True on success false otherwise.</returns>
        internal int RemoveGroupEntities(ref vdSelection selset)
        {
            selset.IgnoreGroups = true;
            if (BelongsTo != null && Document != null && !Document.Groups.IgnoreGroups)
            {
                foreach (vdGroup g in BelongsTo)
                {
                    if (!g.Selectable || g.Deleted) continue;
                    foreach (vdFigure fig in g)
                    {
                        selset.RemoveItem(fig);
                    }
                }
            }

            selset.RemoveItem(this);
            selset.IgnoreGroups = false;
            return selset.Count;
        }

        public void MatchGroupObjects(vdFigure fig)
        {
            if (this.BelongsTo == null)
                return;
            foreach (vdGroup g in BelongsTo)
            {
                if (g.Deleted) continue;
                g.AddItem(fig);
            }
        }
        #endregion

        #region special draw selection and graphics

        /// <summary>
        /// Used internally. Imediately draws an object always in the foreground.
        /// </summary>
        internal virtual vdRender.DrawStatus DrawSelectedHilight(BaseAction action, vdRender vportrender = null)
        {
            vdRender render = action.Render;
            bool fltpop = false;
            if (!vdRender.IsColorEmpty(render.GlobalProperties.SelectionPreviewColor))
            {
                Color precolor = render.GlobalProperties.SelectionPreviewColor;
                // A preview color with zero alpha draws nothing and returns the current status.
                if (precolor.A == 0)
                    return render.StatusDraw;
                if (render.Palette != null)
                    precolor = render.GetVisibleColor(precolor);

                vdGdiPenStyle clrp;
                if (mgdipenstyle != null)
                    clrp = new vdGdiPenStyle(mgdipenstyle);
                else
                    clrp = new vdGdiPenStyle();
                clrp.color = precolor;
                clrp.AlphaBlending = precolor.A;
                vdText txt = this as vdText;
                double penwidt = clrp.GetPixelWidth(render);
                if ((txt != null && txt.Style != null) && (clrp.PenWidthTypeProp == vdGdiPenStyle.PenWidthType.Std))
                    penwidt = penwidt * txt.Height / txt.Style.GrTextStyle.Ascent;

                // The highlight pen is two pixels wider than the figure's pen, converted to
                // line-weight units. For example, at 96 dpi a 1 px pen gives 2540×3/96 ≈ 79.4.
                double pwval = 2540.0 * (2 + penwidt) / (render.DpiY);
                clrp.SetLwWidth(pwval);
                render.LockPenStyle = clrp;
                fltpop = true;
            }
            vdRender.DrawStatus retval = Draw(render);
            if (fltpop)
            {
                render.LockPenStyle = null;
            }
            return retval;
        }
        internal void InternalDrawSelectedHilight(IvdRenderingView view, vdRenderGlobalProperties.SelectionPreviewFlags selectionpreviewFlag, BaseAction.BaseActionMouseEventArgs args)
        {
            vdRender render = args.Sender.Render;
            if (render == null)
                return;
            vdDocument doc = this.Document;
            if (doc == null)
                return;

            bool EnableToolTip = doc.EnableToolTips,
                EnableUrls = doc.EnableUrls;
            bool GripSnap = doc.GripSnap;
            // Tooltips, urls and grip snapping are turned off during the preview draw and restored
            // at the end, so the preview triggers none of them.
            doc.GripSnap = false;
            doc.EnableToolTips = false;
            doc.EnableUrls = false;
            doc.PushFreezeActionsTrue();

            bool Started = render.Started;
            if (!Started)
                render.StartDraw(true);

            if (render.Started)
            {
                vdglTypes.COLOR_MIX mix;
                if ((selectionpreviewFlag & vdRenderGlobalProperties.SelectionPreviewFlags.USE_XOR) != 0)
                    mix = args.Sender.Render.SetColorMixMode(vdglTypes.COLOR_MIX.Visible);
                else
                    mix = args.Sender.Render.SetColorMixMode(vdglTypes.COLOR_MIX.None);
                // The draw-break timer is swapped for the preview limit and restored, so a slow
                // preview stops early.
                int mre = render.GlobalProperties.TimerBreakForDraw;
                render.GlobalProperties.TimerBreakForDraw = render.GlobalProperties.SelectionPreviewBreakDrawTime;
                MouseOverDraw(view, selectionpreviewFlag, args);
                if ((selectionpreviewFlag & vdRenderGlobalProperties.SelectionPreviewFlags.USE_XOR) == 0)
                {
                    args.Sender.DrawAxis();
                    args.Sender.DrawPick();
                }
                render.GlobalProperties.TimerBreakForDraw = mre;
                args.Sender.Render.SetColorMixMode(mix);
                if (!Started)
                    render.EndDraw();
            }

            doc.PopFreezeActions();
            doc.GripSnap = GripSnap;
            doc.EnableToolTips = EnableToolTip;
            doc.EnableUrls = EnableUrls;
        }
        internal virtual void MouseOverDraw(IvdRenderingView view, vdRenderGlobalProperties.SelectionPreviewFlags selectionpreviewFlag, BaseAction.BaseActionMouseEventArgs args)
        {
            vdRender render = args.Sender.Render;
            if (render == null)
                return;
            vdDocument doc = this.Document;
            if (doc == null)
                return;

            vdRender.DrawStatus entityDrawStatus = vdRender.DrawStatus.Failed;
            if ((this.Layer != null) && this.Layer.Lock && ((doc.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableSelectionPreviewDraw) != vdDocument.LockLayerMethodEnum.EnableSelectionPreviewDraw))
            {
                entityDrawStatus = vdRender.DrawStatus.Successed;
                return;
            }

            vdFigure.FigureMouseEventArgs eargs = new FigureMouseEventArgs(this, FigureMouseEventArgs.FigureMouseAction.MouseOverDraw, view, args);
            Document.RaiseFigureMouseOver(eargs);
            if (eargs.Cancel)
                entityDrawStatus = eargs.ActionRender.StatusDraw;
            else
            {
                if ((selectionpreviewFlag & (vdRenderGlobalProperties.SelectionPreviewFlags.HIGHLIGHT_OFF)) != vdRenderGlobalProperties.SelectionPreviewFlags.HIGHLIGHT_OFF)
                {
                    bool snap = (selectionpreviewFlag & vdRenderGlobalProperties.SelectionPreviewFlags.ON_HIGHLIGHT_OFF) != vdRenderGlobalProperties.SelectionPreviewFlags.ON_HIGHLIGHT_OFF;
                    if (snap)
                        render.PushHighLightFilter(vdRender.HighLightFilter.On);
                    vdRender.DisplayMode displayex = render.Display;
                    if (displayex == MiviTro.Render.vdRender.DisplayMode.SCREEN_ACTION)
                    {
                        render.Display = vdRender.DisplayMode.SCREEN_ACTION_HIGHLIGHT;
                    }
                    vdSelection selSet = new vdSelection();
                    selSet.FreezeEvents = true;
                    selSet.SetUnRegisterDocument(doc);
                    doc.LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.HighLight);
                    GetGroupEntities(ref selSet, vdSelection.AddItemCheck.Nochecking);
                    foreach (vdFigure fig in selSet)
                    {
                        entityDrawStatus = ActionEntity.MultiViewDraw(args.Sender, fig.DrawSelectedHilight);//->new draw to draw in all view actions
                        if (entityDrawStatus != vdRender.DrawStatus.Successed)
                            break;
                    }

                    doc.LockLayerMethodStack.Pop();
                    render.Display = displayex;
                    if (snap)
                        render.PopHighLightFilter();

                    render.PushPenstyle(render.GlobalProperties.GripColor, 0, null);
                    this.PureDrawGrips(render);
                    render.PopPenstyle();
                }
            }
            args.EntityDrawStatus = entityDrawStatus;
        }
        internal virtual bool MouseEnter(IvdRenderingView view, BaseAction.BaseActionMouseEventArgs args)
        {
            FigureMouseEventArgs vdargs = new FigureMouseEventArgs(this, FigureMouseEventArgs.FigureMouseAction.MouseEnter, view, args);
            Document.RaiseFigureMouseOver(vdargs);
            if (vdargs.Cancel)
                return false;
            return true;
        }
        internal virtual void MouseLeave(IvdRenderingView view, BaseAction.BaseActionMouseEventArgs args)
        {
            FigureMouseEventArgs vdargs = new FigureMouseEventArgs(this, FigureMouseEventArgs.FigureMouseAction.MouseLeave, view, args);
            Document.RaiseFigureMouseOver(vdargs);
        }
        internal virtual void MouseMove(IvdRenderingView view, BaseAction.BaseActionMouseEventArgs args)
        {
            FigureMouseEventArgs vdargs = new FigureMouseEventArgs(this, FigureMouseEventArgs.FigureMouseAction.MouseMove, view, args);
            Document.RaiseFigureMouseOver(vdargs);
        }
        internal virtual void MouseDoubleClick(IvdRenderingView view, BaseAction.BaseActionMouseEventArgs args)
        {
            FigureMouseEventArgs vdargs = new FigureMouseEventArgs(this, FigureMouseEventArgs.FigureMouseAction.MouseDoubleClick, view, args);
            Document.RaiseFigureMouseOver(vdargs);
        }
        internal virtual void MouseDown(IvdRenderingView view, BaseAction.BaseActionMouseEventArgs args)
        {
            FigureMouseEventArgs vdargs = new FigureMouseEventArgs(this, FigureMouseEventArgs.FigureMouseAction.MouseDown, view, args);
            Document.RaiseFigureMouseOver(vdargs);
        }
        internal virtual void MouseUp(IvdRenderingView view, BaseAction.BaseActionMouseEventArgs args)
        {
            FigureMouseEventArgs vdargs = new FigureMouseEventArgs(this, FigureMouseEventArgs.FigureMouseAction.MouseUp, view, args);
            Document.RaiseFigureMouseOver(vdargs);
        }
        [ComVisible(true)]
        [ClassInterface(ClassInterfaceType.None)]
        [ComDefaultInterface(typeof(IFigureMouseEventArgs))]
        [Guid("80D933B0-539A-412d-97AE-0A3588FB2A71")]
        public class FigureMouseEventArgs : IFigureMouseEventArgs
        {
            [ComVisible(true)]
            public enum FigureMouseAction : int {
                MouseEnter,
                MouseLeave,
                MouseMove,
                MouseDown,
                MouseUp,
                MouseOverDraw,
                MouseDoubleClick,
            }

            [ComVisible(true)]
            [Flags]
            public enum FigureMouseButtons : int {
                None = 0,
                /// <summary>
                /// These bit values match the Windows Forms MouseButtons values, so the cast from
                /// MouseArgs.Button is direct.
                /// </summary>
                Left = 1048576,
                Right = 2097152,
                Middle = 4194304,
                XButton1 = 8388608,
                XButton2 = 16777216,
            }
            bool mCancel;
            IvdRenderingView mView;
            BaseAction.BaseActionMouseEventArgs margs;
            FigureMouseEventArgs.FigureMouseAction mMouseAction;
            vdFigure mEntity;

            internal FigureMouseEventArgs(vdFigure entity, FigureMouseAction mouseaction, IvdRenderingView view, BaseAction.BaseActionMouseEventArgs args)
            {
                mEntity = entity;
                mView = view;
                margs = args;
                mMouseAction = mouseaction;
            }
            /// <summary>
            /// should draw with vdActionMouseOverDraw.DrawSelection method?
            /// </summary>
            public bool Cancel { get { return mCancel; } set { mCancel = value; } }

            public FigureMouseAction MouseAction { get { return mMouseAction; } }

            /// <summary>
            /// the mouse buttons of the event
            /// </summary>
            public FigureMouseButtons MouseButtons { get { return (FigureMouseButtons)margs.MouseArgs.Button; } }

            /// <summary>
            /// the current vdRender object
            /// </summary>
            public vdRender ActionRender { get { return margs.Sender.Render; } }

            /// <summary>
            /// X screen point
            /// </summary>
            public int X { get { return margs.MouseArgs.X; } }

            /// <summary>
            /// Y screen point
            /// </summary>
            public int Y { get { return margs.MouseArgs.Y; } }

            /// <summary>
            /// the first parent entity that contansin the target entity
            /// </summary>
            public vdFigure Entity { get { return mEntity; } }

            /// <summary>
            /// the selected segmaent index child entity element
            /// </summary>
            public int SelectedSegment
            {
                get
                {
                    if (Entity == null)
                        return -1;
                    MiviTro.Render.RenderSelect.RenterSelectObject treeviewfig = margs.InnerEntityTree;
                    if (treeviewfig == null)
                        return -1;
                    // The segment index of the first selected segment is taken; segments is
                    // assumed non-empty.
                    return treeviewfig.segments[0].segmentIndex;
                }
            }

            /// <summary>
            /// the sub entity entity
            /// </summary>
            public vdFigure InnerEntity
            {
                get
                {
                    MiviTro.Render.RenderSelect.RenterSelectObject treeviewfig = margs.InnerEntityTree;
                    if (treeviewfig == null || treeviewfig.mFigStackItem.Length < 2)
                        return Entity;
                    // With two or more stack items, the first one is the innermost child entity.
                    return treeviewfig.mFigStackItem[0].mFigure as vdFigure;
                }
            }

            /// <summary>
            /// the sub entity transformation
            /// is not used if the sub entity is null
            /// </summary>
            public Matrix GetInnerEntityMatrix()
            {
                MiviTro.Render.RenderSelect.RenterSelectObject treeviewfig = margs.InnerEntityTree;
                if (treeviewfig == null || treeviewfig.mFigStackItem.Length < 2)
                    return new Matrix();
                vdFigure f = (treeviewfig.mFigStackItem[0].mFigure as vdFigure);
                // The result maps from the inner entity's object space to world space: inverse
                // ECS, then the stack transform, then view to world.
                return f.ECSMatrix.GetInvertion() * treeviewfig.mFigStackItem[0].mMatrix * this.ActionRender.View2Worldmatrix;
            }
        }
        [ComVisible(true)]
        [Guid("613FCB85-C88D-416c-8C86-5382D80847E5")]
        public interface IFigureMouseEventArgs
        {
            bool Cancel { get; set; }
            vdFigure.FigureMouseEventArgs.FigureMouseAction MouseAction { get; }

            vdFigure.FigureMouseEventArgs.FigureMouseButtons MouseButtons { get; }
            /// <summary>
            /// the current vdRender object
            /// </summary>
            vdRender ActionRender { get; }
            /// <summary>
            /// X screen point
            /// </summary>
            int X { get; }
            /// <summary>
            /// Y screen point
            /// </summary>
            int Y { get; }
            /// <summary>
            /// the first parent entity that contansin the target entity
            /// </summary>
            vdFigure Entity { get; }
        }
        #endregion

        #region Static methods and properties

        [ComVisible(true)]
        [TypeConverterAttribute(typeof(EnumTypeConverter))]
        [EditorAttribute(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
        public enum VisibilityEnum { Visible, Invisible }

        /// <summary>
        /// The options for the fill of the transparency properties from the figures and the layer.
        /// </summary>
        [ComVisible(true)]
        [TypeConverterAttribute(typeof(EnumTypeConverter))]
        [EditorAttribute(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
        public enum TransparencyMethodEnum { ByLayer, ByBlock, Default, KeepOwn }
        #endregion

        /// <summary>
        /// Used internally.
        /// </summary>
        MiviTro.Serialize.IgrLayer MiviTro.Serialize.ISupport_grLayer.Layer { get { return Layer; } }//interface use


        internal static MiviTro.Professional.vdFigures.vdPolyface ToMesh(vdFigure tobeConverted, MiviTro.Generics.vdArray<MiviTro.Geometry.gPoints> regions, double thickness, bool Faces, bool EdgeVisibility)
        {
            MiviTro.Professional.vdFigures.vdPolyface polyface = new MiviTro.Professional.vdFigures.vdPolyface();
            polyface.SetUnRegisterDocument(tobeConverted.Document);
            polyface.setDocumentDefaults();
            ClippingPolyFace retPolyFace = Globals.ConvertToMesh(regions, thickness, Faces, EdgeVisibility);
            if (retPolyFace == null)
                return null;
            foreach (MiviTro.Geometry.Vertex v in retPolyFace.vertices)
            {
                polyface.VertexList.Add(v.VertexPoint);
            }
            polyface.FaceList.AddRange(retPolyFace.facelist);
            polyface.ClearVerticies();
            polyface.Transformby(tobeConverted.ECSMatrix);
            polyface.MatchProperties(tobeConverted, null);

            //match hatch properties if have
            vdHatchProperties hProp = null;
            MiviTro.Professional.vdObjects.IvdHatchFigure hfObj = tobeConverted as MiviTro.Professional.vdObjects.IvdHatchFigure;
            if (hfObj != null)
                hProp = hfObj.HatchProperties;
            if (Faces && hProp != null)
            {
                if (hProp.FillMode != MiviTro.Professional.Constants.VdConstFill.VdFillModeNone)
                {
                    if (hProp.FillMode == MiviTro.Professional.Constants.VdConstFill.VdFillModeImage)
                    {
                        System.Drawing.Color clr = polyface.PenColor.SystemColor;
                        // An image fill keeps the color that will actually be drawn. A by-layer
                        // color is resolved now, because the polyface will carry its own material
                        // color.
                        if (polyface.PenColor.ByLayer)
                            clr = tobeConverted.Layer.PenColor.SystemColor;
                        polyface.PenColor.SystemColor = clr;
                        polyface.PenColor.MaterialImage = hProp.HatchImage;
                        polyface.PenColor.MaterialMatrix = hProp.HatchImageMatrix();
                    }
                    else if (!hProp.FillColor.ByBlock)
                        polyface.PenColor.CopyFrom(hProp.FillColor);
                }
            }

            return polyface;
        }



        #region special functions
        /// <summary>
        /// Used Internally.
        /// </summary>
        internal virtual bool IsCurveDepend
        {
            get
            {
                return false;
            }
        }
        internal virtual void UpdateCurveResolution()
        {
            if (IsCurveDepend)
                Update();
        }

        #endregion

        #region "PixelId compare functions"

        /// <summary>
        /// Used internally.
        /// </summary>
        [Browsable(false)]
        public virtual uint PixelIDFlag
        {
            get
            {
                if (this.Layer == null)
                    return 0;
                // Bit 0 of the pixel id marks a figure on a locked layer.
                return (uint)(this.Layer.Lock ? 0x01 : 0x00);
            }
        }

        #endregion

        #region "Selection add/remove validation functions"

        /// <summary>
        /// Used Internally.
        /// </summary>
        public virtual bool AddToSelection(vdSelection set, bool checkExisting, MiviTro.Professional.vdCollections.vdSelection.AddItemCheck checking)
        {
            return true;
        }

        /// <summary>
        /// Used Internally.
        /// </summary>
        public virtual int GetCompareHash()
        {
            return 0;
        }

        #endregion


        #region ICompareHash Members
        /// <summary>
        /// Used Internally.
        /// </summary>
        int ICompareHash.GetCompareHashCode()
        {
            return GetCompareHash();
        }

        #endregion
    }//public abstract class vdFigure
}//namespace
