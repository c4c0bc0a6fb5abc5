/*
 * Implements a paper-space viewport figure that shows the model entities through a rectangular or
 * curve-shaped window on its layout. Most settings are stored on a private VportMultiRender
 * (mRender) and changed through undoable setters that raise before/after modify events and record
 * history. Draw first checks that the window render shows a flat, untwisted top view, then splits
 * the viewport into tiles, renders the model per tile into an off-screen or shared render,
 * composites the result, and finally outlines the boundary. The viewport also keeps a stack of
 * user actions whose events it forwards to the owning layout or document, a UCS stack, a zoom
 * history stack, and per-viewport layer and figure visibility filters used while drawing, zooming
 * and exploding.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Serialization;
using System.Collections.Generic;
using System.Drawing;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Render;
using MiviTro.Actions;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using System.Runtime.InteropServices;
namespace MiviTro.Professional.vdFigures
{
	/// <summary>
	/// vdViewport contains and displays the model entities into a specific display area specified by its center and its width and height.
	/// </summary>
	[Guid("6D26AFB9-B8B1-44B3-859F-16F801654389")]
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdViewport))]
	public sealed class vdViewport : vdFigure, IvdViewport, IvdRenderingView, IgrPrinterProperties, IHasDocument, IBaseActionContainer, IFrozenLayers, Iviewport, ISupportResolveReferenceObjects
	{
	    public const string classname = "vdViewport";
		#region Member Variables
		/// <summary>
		/// Lazily created stack of BaseAction objects: the top is the active action, and the bottom
		/// is normally the startup action pushed by InitActions.
		/// </summary>
		Stack m_Actions;
		/// <summary>
		/// Handle stored by SetClipHandle while a file is read; the ClipObj getter resolves it to a
		/// vdCurve once a Document is available.
		/// </summary>
		vdHandle mClipHandleForOpenVDF;
		/// <summary>
		/// Curve that bounds the viewport in place of the Center/Width/Height rectangle; while it
		/// is set, its grip-move event is handled by mClipObj_OnMoveGripPointsAtEx (see Connect and
		/// Disconnect).
		/// </summary>
		vdCurve mClipObj;
		/// <summary>
		/// Created lazily by the Sections property, which also sets this viewport as its owner.
		/// </summary>
		[IgnoreFromObjectWalker]
		vdSectionClips mSections;

		/// <summary>
		/// Background color cleared behind the model content in Draw; Serialize does not write
		/// Color.Empty.
		/// </summary>
		Color mBkColorEx = Color.Empty;
		/// <summary>
		/// Cached extents of the drawn model entities; Update resets it to an empty box so that the
		/// next Draw recomputes it.
		/// </summary>
		Box mDrawingExtents = new Box();
		/// <summary>
		/// Holds the view center, view size, matrices, snap settings and viewport rectangle; many
		/// public properties read and write straight through to it.
		/// </summary>
		VportMultiRender mRender = new VportMultiRender();
		/// <summary>
		/// UCS matrix handed to every action through action_OnWorldToUserMatrix; its setter copies
		/// values into this instance instead of replacing the reference.
		/// </summary>
		MiviTro.Geometry.Matrix mWorld2UserMatrix = new MiviTro.Geometry.Matrix();
		/// <summary>
		/// Names of layers frozen only in this viewport, checked by CheckFigureVisibility.
		/// </summary>
		TableNameArray mFrozenLayerList = new TableNameArray();

		bool mGridMode, mIsOn = true;
		double mGridSpaceX = 1.0, mGridSpaceY = 1.0;
		vdRender.GridDrawingStyle mGridDrawingStyle;

		bool mOrthoMode;
		vdRender.OrthoModeAxisEnum mOrthoModeAxis = vdRender.OrthoModeAxisEnum.X | vdRender.OrthoModeAxisEnum.Y | vdRender.OrthoModeAxisEnum.Z;
		MiviTro.Professional.Actions.PolarTrackActionFlags mPolarTrackActionFlag;
		bool mPolarTrackLock, mPolarTrackInfinityLineDraw = true, mPolarTrack;
		double mPolarTrackAngle = 0.7853981633974;

		bool mSnapMode;
		gPoint mSnapBase = new gPoint();
		vdRender.SnapModeFlags mSnapModeAffect = vdRender.SnapModeFlags.SnapToUserGetPointsOnly;
		double mSnapSpaceX = 1.0, mSnapSpaceY = 1.0;

		/// <summary>
		/// Names of model sections that AppliedSections leaves out for this viewport.
		/// </summary>
		TableNameArray mIgnoreModelSections = new TableNameArray();
		vdRenderGlobalProperties.SelectionPreviewFlags mSelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.DEFAULT;
		/// <summary>
		/// UCS history: UCS(Matrix) pushes each new matrix and UCSPrevious pops it; see UCS(Matrix)
		/// for how the first entry gets there.
		/// </summary>
		Stack<MiviTro.Geometry.Matrix> mWorld2UserStack = new Stack<MiviTro.Geometry.Matrix>();

		/// <summary>
		/// Created in the constructor with this viewport as its owner; Dispose disposes it and sets
		/// it to null.
		/// </summary>
		[IgnoreFromObjectWalker]
		GridMeasured mGridMeasured;

		/// <summary>
		/// Backs MouseElevation, whose setter records no history and raises no events.
		/// </summary>
		double mElevation;
		/// <summary>
		/// Clone of a source clip curve, made by MatchProperties when the clip is not shared. Grips
		/// and the outline use it until ClipObj is assigned, and the ClipObj setter clears it.
		/// </summary>
		vdCurve mTmpClone;
        /// <summary>
        /// Number of grip-move subscriptions on mClipObj; Connect and Disconnect keep it at 0 or 1.
        /// </summary>
        int connections = 0;
		vdViewport.ViewportVisibilityLogicFlag mViewportVisibilityLogic;
		/// <summary>
		/// Set by FilterDrawEntities and cleared by ReleaseTmpProperties. While it is true,
		/// CheckFigureVisibility accepts every figure, because the entity list has already been
		/// filtered.
		/// </summary>
		bool mIsShowOnlyVisibleFigures;
		/// <summary>
		/// Figures always shown inside this viewport, whatever their own visibility.
		/// </summary>
		vdHandleList mVisibleFigures = new vdHandleList();
		/// <summary>
		/// When not empty, only the layers named here are shown, and the frozen checks are skipped.
		/// </summary>
		TableNameArray mVisibleLayerList = new TableNameArray();
        #endregion

		#region Constructors
		/// <summary>
		/// Default constructor. Initializes a new instance of the vdViewport object.
		/// </summary>
		public vdViewport()
			: base()
		{
			// The render gets its owner before any property reaches it; the UCS axis starts hidden
			// for viewports.
			mRender.OwnerObject = this;
			mRender.ShowUCSAxis = false;
			mGridMeasured = new GridMeasured(this);
		}

		/// <summary>
		/// Constructor. Initializes a new instance of the vdViewport object with the specified document as an owner.
		/// </summary>
		/// <param name="doc" type="MiviTro.Professional.vdObjects.vdDocument">
		///Represents the document owner for the new vdViewport object.
		///</param>
		public vdViewport(MiviTro.Professional.vdObjects.vdDocument doc)
			: this()
		{
			// The document is attached without registering, then the document defaults are
			// applied.
			SetUnRegisterDocument(doc);
			setDocumentDefaults();
		}
		#endregion

		/// <summary>
		/// True only when the viewport sits in a vdEntities collection whose Lock flag is set; any
		/// other owner, including null, gives false.
		/// </summary>
		internal bool isLock
        {
			get
			{
                vdEntities entities = this.Owner as vdEntities;
                if (entities != null)
                    return entities.Lock;

                return false;
			}
		}

		/// <summary>
		/// While the owning entities are locked, Deleted always reads false and assignments are
		/// ignored, so a locked viewport cannot be deleted through this property.
		/// </summary>
		public override bool Deleted
		{
			get
			{
				if (isLock)
					return false;
				return base.Deleted;
			}
			set
			{
				if (isLock)
					return;
				base.Deleted = value;
			}
		}
		#region IviewportObject Properties

		#region Grid Properties
		/// <summary>
		/// Determines whether the viewport will display the model entities or not.
		/// </summary>
		[NeedRedraw]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("IsOn")]
		[GlobalizedDescription("Determines whether the viewport will display the model entities or not.")]
		public bool IsOn
		{
			get { return mIsOn; }
			set
			{
				if (IsOn.Equals(value))
					return;

				// Every undoable setter in this class follows this order: return when the value is
				// unchanged, let RaiseOnBeforeModify veto the change (a veto leaves no history
				// entry), call AddHistory before the field is written, then raise
				// RaiseOnAfterModify.
				if (!RaiseOnBeforeModify("IsOn", value))
					return;

				AddHistory("IsOn", value);
				mIsOn = value;
				RaiseOnAfterModify("IsOn");
			}
		}

		/// <summary>
		/// Get/Set a boolean value representing the display of the grid dots.
		/// </summary>
		[NeedRedraw]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("GridMode")]
		[GlobalizedDescription("Get/Set a boolean value representing the display of the grid dots.")]
		public bool GridMode
		{
			get { return mGridMode; }
			set
			{
				if (GridMode.Equals(value))
					return;

				if (!RaiseOnBeforeModify("GridMode", value))
					return;

				AddHistory("GridMode", value);
				mGridMode = value;
				RaiseOnAfterModify("GridMode");
			}
		}

		/// <summary>
		/// Get/Set the space between the grid dots in the x direction.
		/// </summary>
		[Editor(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[NeedRefresh]
		[TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("GridSpaceX")]
		[GlobalizedDescription("Get/Set the space between the grid dots in the x direction.")]
		public double GridSpaceX
		{
			get { return mGridSpaceX; }
			set
			{
				// Unlike SnapSpaceX and SnapSpaceY, this setter has no guard against zero, so a
				// zero grid spacing is accepted.
				if (GridSpaceX.Equals(value))
					return;

				if (!RaiseOnBeforeModify("GridSpaceX", value))
					return;

				AddHistory("GridSpaceX", value);
				mGridSpaceX = value;
				RaiseOnAfterModify("GridSpaceX");
			}
		}

		/// <summary>
		/// Get/Set the space between the grid dots in the y direction.
		/// </summary>
		[Editor(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[NeedRefresh]
		[TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("GridSpaceY")]
		[GlobalizedDescription("Get/Set the space between the grid dots in the y direction.")]
		public double GridSpaceY
		{
			get { return mGridSpaceY; }
			set
			{
				if (GridSpaceY.Equals(value))
					return;


				if (!RaiseOnBeforeModify("GridSpaceY", value))
					return;

				AddHistory("GridSpaceY", value);
				mGridSpaceY = value;
				RaiseOnAfterModify("GridSpaceY");
			}
		}

		/// <summary>
		/// Get/Set the style that used to draw the grid.
		/// </summary>
		[NeedRedraw]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("GridStyle")]
		[GlobalizedDescription("Get/Set the style that used to draw the grid.")]
		public vdRender.GridDrawingStyle GridStyle
		{
			get { return mGridDrawingStyle; }
			set
			{
				if (GridStyle.Equals(value))
					return;

				if (!RaiseOnBeforeModify("GridStyle", value))
					return;

				AddHistory("GridStyle", value);
				mGridDrawingStyle = value;
				RaiseOnAfterModify("GridStyle");
			}
		}
		#endregion

		#region Ortho Properties
		/// <summary>
		/// Get/Set a boolean value that if is true constrains cursor movement to the perpendicular.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("OrthoMode")]
		[GlobalizedDescription("Get/Set a boolean value that if is true constrains cursor movement to the perpendicular.")]
		public bool OrthoMode
		{
			get { return mOrthoMode; }
			set
			{
				if (OrthoMode.Equals(value))
					return;

				if (!RaiseOnBeforeModify("OrthoMode", value))
					return;

				AddHistory("OrthoMode", value);
				mOrthoMode = value;
				RaiseOnAfterModify("OrthoMode");
			}
		}

		/// <summary>
		/// Defines the axis where the Ortho is limited on.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("OrthoModeAxis")]
		[GlobalizedDescription("Defines the axis where the Ortho is limited on.")]
		public vdRender.OrthoModeAxisEnum OrthoModeAxis
		{
			get { return mOrthoModeAxis; }
			set
			{
				if (OrthoModeAxis.Equals(value))
					return;

				if (!RaiseOnBeforeModify("OrthoModeAxis", value))
					return;

				AddHistory("OrthoModeAxis", value);
				mOrthoModeAxis = value;
				RaiseOnAfterModify("OrthoModeAxis");
			}
		}
		#endregion

		#region PolarTrack Properties
		/// <summary>
		/// Get/Set the polar track lock property .If true constrains cursor movement only to the PolarTrackAngle direction.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("PolarTrackLock")]
		[GlobalizedDescription("Get/Set the polar track lock property .If true constrains cursor movement only to the PolarTrackAngle direction.")]
		public bool PolarTrackLock
		{
			get { return mPolarTrackLock; }
			set
			{
				if (PolarTrackLock.Equals(value))
					return;

				if (!RaiseOnBeforeModify("PolarTrackLock", value))
					return;

				AddHistory("PolarTrackLock", value);
				mPolarTrackLock = value;
				RaiseOnAfterModify("PolarTrackLock");
			}
		}

		/// <summary>
		/// Get/Set the draw of the infinity line. If true the infinity line will be rendered.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("PolarTrackInfinityLineDraw")]
		[GlobalizedDescription("Get/Set the draw of the infinity line. If true the infinity line will be rendered.")]
		public bool PolarTrackInfinityLineDraw
		{
			get { return mPolarTrackInfinityLineDraw; }
			set
			{
				if (PolarTrackInfinityLineDraw.Equals(value))
					return;

				if (!RaiseOnBeforeModify("PolarTrackInfinityLineDraw", value))
					return;

				AddHistory("PolarTrackInfinityLineDraw", value);
				mPolarTrackInfinityLineDraw = value;
				RaiseOnAfterModify("PolarTrackInfinityLineDraw");
			}
		}

		/// <summary>
		/// Get/Set a boolean value that enables/disables the PolarTrackAngle functionality.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("PolarTrack")]
		[GlobalizedDescription("Get/Set a boolean value that enables/disables the PolarTrackAngle functionality.")]
		public bool PolarTrack
		{
			get { return mPolarTrack; }
			set
			{
				if (PolarTrack.Equals(value))
					return;

				if (!RaiseOnBeforeModify("PolarTrack", value))
					return;

				AddHistory("PolarTrack", value);
				mPolarTrack = value;
				RaiseOnAfterModify("PolarTrack");
			}
		}

		/// <summary>
		/// Additional flags that controls the PolarTrack with user actions.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("PolarTrackActionFlag")]
		[GlobalizedDescription("Additional flags that controls the PolarTrack with user actions.")]
		public MiviTro.Professional.Actions.PolarTrackActionFlags PolarTrackActionFlag
		{
			get { return mPolarTrackActionFlag; }
			set
			{
				if (PolarTrackActionFlag.Equals(value))
					return;

				if (!RaiseOnBeforeModify("PolarTrackActionFlag", value))
					return;

				AddHistory("PolarTrackActionFlag", value);
				mPolarTrackActionFlag = value;
				RaiseOnAfterModify("PolarTrackActionFlag");
			}
		}

        /// <summary>
        /// Get/Set the polar track angle in radians.
        /// </summary>
        [Editor(typeof(MiviTro.Professional.PropertyList.getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[TypeConverter(typeof(DoubleAngularConverter))]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("PolarTrackAngle")]
		[GlobalizedDescription("Get/Set the polar track angle in radians.")]
		public double PolarTrackAngle
		{
			get { return mPolarTrackAngle; }
			set
			{
				// Compared with AreEqualAngle, so a new angle equal to the current one within the
				// angular tolerance is not recorded.
				if (MiviTro.Geometry.Globals.AreEqualAngle(PolarTrackAngle, value))
					return;

				if (!RaiseOnBeforeModify("PolarTrackAngle", value))
					return;

				AddHistory("PolarTrackAngle", value);
				mPolarTrackAngle = value;
				RaiseOnAfterModify("PolarTrackAngle");
			}
		}
		#endregion

		#region Snap Properties
		/// <summary>
		/// Get/Set the snap angle of the vdlayout object.The snap agnel affectes the grid angle and also the cursor-axis display angle.
		/// </summary>
		[NeedRefresh]
		[Editor(typeof(MiviTro.Professional.PropertyList.getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[TypeConverter(typeof(DoubleAngularConverter))]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SnapAngle")]
		[GlobalizedDescription("Get/Set the snap angle of the vdlayout object.The snap agnel affectes the grid angle and also the cursor-axis display angle.")]
		public double SnapAngle
		{
			// Stored on the action render rather than in a field of this class; ActionAdd gives
			// that same render object to every action.
			get {return this.mRender.ActionRender.SnapAngle; }
			set
			{
				if (MiviTro.Geometry.Globals.AreEqualAngle(SnapAngle, value))
					return;

				if (!RaiseOnBeforeModify("SnapAngle", value))
					return;

				AddHistory("SnapAngle", value);
				this.mRender.ActionRender.SnapAngle = value;
				RaiseOnAfterModify("SnapAngle");
			}
		}

		/// <summary>
		/// Get/Set the snap base point.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SnapBase")]
		[GlobalizedDescription("Get/Set the snap base point.")]
		public gPoint SnapBase
		{
			get { return mSnapBase; }
			set
			{
				// AreEqual compares coordinates, so another gPoint with the same coordinates is
				// ignored. The instance passed in is stored as is, not copied.
				if (SnapBase.AreEqual(value))
					return;

				if (!RaiseOnBeforeModify("SnapBase", value))
					return;

				AddHistory("SnapBase", value);
				mSnapBase = value;
				RaiseOnAfterModify("SnapBase");
			}
		}

		/// <summary>
		/// Get/Set the snap iso for the vdlayout object. The snap iso affects the cursor-axis display.
		/// </summary>
		[NeedRefresh]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SnapIso")]
		[GlobalizedDescription("Get/Set the snap iso for the vdlayout object. The snap iso affects the cursor-axis display.")]
		public vdRender.VdConstSnapIso SnapIso
		{
			// Like SnapAngle and SnapStyle, the value lives on the action render that actions draw
			// with.
			get {return this.mRender.ActionRender.SnapIso; }
			set
			{
				if (SnapIso.Equals(value))
					return;

				if (!RaiseOnBeforeModify("SnapIso", value))
					return;

				AddHistory("SnapIso", value);
                this.mRender.ActionRender.SnapIso = value;
				RaiseOnAfterModify("SnapIso");
			}
		}

		/// <summary>
		/// Defines how Snap affects mouse movements.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SnapModeAffect")]
		[GlobalizedDescription("Defines how Snap affects mouse movements.")]
		[ScriptSerialize]
		public vdRender.SnapModeFlags SnapModeAffect
		{
			get { return mSnapModeAffect; }
			set
			{
				if (SnapModeAffect.Equals(value))
					return;

				if (!RaiseOnBeforeModify("SnapModeAffect", value))
					return;

				AddHistory("SnapModeAffect", value);
				mSnapModeAffect = value;
				RaiseOnAfterModify("SnapModeAffect");
			}
		}

		/// <summary>
		/// Get/Set a boolean value that enables/disables the mouse movement snaping.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SnapMode")]
		[GlobalizedDescription("Get/Set a boolean value that enables/disables the mouse movement snaping.")]
		public bool SnapMode
		{
			get { return mSnapMode; }
			set
			{
				if (SnapMode.Equals(value))
					return;

				if (!RaiseOnBeforeModify("SnapMode", value))
					return;

				AddHistory("SnapMode", value);
				mSnapMode = value;
				RaiseOnAfterModify("SnapMode");
			}
		}

		/// <summary>
		/// Get/Set the distance that the mouse snaps in x direction.
		/// </summary>
		[Editor(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SnapSpaceX")]
		[GlobalizedDescription("Get/Set the distance that the mouse snaps in x direction.")]
		public double SnapSpaceX
		{
			get { return mSnapSpaceX; }
			set
			{
				if (SnapSpaceX.Equals(value))
					return;

				// A spacing equal to zero within DefaultLinearEquality is silently ignored, so
				// this setter never stores a zero snap spacing.
				if (MiviTro.Geometry.Globals.AreEqual(value, 0.0 , MiviTro.Geometry.Globals.DefaultLinearEquality))
					return;

				if (!RaiseOnBeforeModify("SnapSpaceX", value))
					return;

				AddHistory("SnapSpaceX", value);
				mSnapSpaceX = value;
				RaiseOnAfterModify("SnapSpaceX");
			}
		}

		/// <summary>
		/// Get/Set the distance that the mouse snaps in y direction.
		/// </summary>
		[Editor(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SnapSpaceY")]
		[GlobalizedDescription("Get/Set the distance that the mouse snaps in y direction.")]
		public double SnapSpaceY
		{
			get { return mSnapSpaceY; }
			set
			{
				if (SnapSpaceY.Equals(value))
					return;

				// Same zero guard as SnapSpaceX.
				if (MiviTro.Geometry.Globals.AreEqual(value, 0.0 , MiviTro.Geometry.Globals.DefaultLinearEquality))
					return;

				if (!RaiseOnBeforeModify("SnapSpaceY", value))
					return;

				AddHistory("SnapSpaceY", value);
				mSnapSpaceY = value;
				RaiseOnAfterModify("SnapSpaceY");
			}
		}

		/// <summary>
		/// Get/Set the snap style of the layout.The snap style affects the cursor-axis display.
		/// </summary>
		[NeedRefresh]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SnapStyle")]
		[GlobalizedDescription("Get/Set the snap style of the layout.The snap style affects the cursor-axis display.")]
		public vdRender.VdConstSnapStyle SnapStyle
		{
			get {return this.mRender.ActionRender.SnapStyle; }
			set
			{
				if (SnapStyle.Equals(value))
					return;

				if (!RaiseOnBeforeModify("SnapStyle", value))
					return;

				AddHistory("SnapStyle", value);
                this.mRender.ActionRender.SnapStyle = value;
				RaiseOnAfterModify("SnapStyle");
			}
		}
		#endregion

		#region Visibility Properties

		/// <summary>
		/// Get/Set a boolean value that Ignores or not the default frozen property of document layers.
		/// </summary>
		[Browsable(false)]
		[GlobalizedCategory("Visibilty")]
		[GlobalizedDisplayName("IgnoreFrozenLayers")]
		[GlobalizedDescription("Get/Set a boolean value that Ignores or not the default frozen property of document layers.")]
		[ScriptSerialize]
		public bool IgnoreFrozenLayers
		{
			get
			{
				// This property has no field of its own; it reads one bit of
				// ViewportVisibilityLogic.
				return (ViewportVisibilityLogic & ViewportVisibilityLogicFlag.IgnoreDefaultFrozenLayers) != 0;
			}
			set
			{
				if (IgnoreFrozenLayers.Equals(value))
					return;

				if (!RaiseOnBeforeModify("IgnoreFrozenLayers", value))
					return;

				AddHistory("IgnoreFrozenLayers", value);

				// Here the bit is known to differ from value, so XOR flips it, and for true the OR
				// keeps it set. Example: logic 3 with value false gives 3 ^ 1 = 2; logic 2 with
				// value true gives 3. Each assignment goes through the ViewportVisibilityLogic
				// setter, which raises its own events and history.
				ViewportVisibilityLogic ^= ViewportVisibilityLogicFlag.IgnoreDefaultFrozenLayers;
				if (value) ViewportVisibilityLogic |= ViewportVisibilityLogicFlag.IgnoreDefaultFrozenLayers;

				RaiseOnAfterModify("IgnoreFrozenLayers");
			}
		}

		#endregion

		/// <summary>
		/// Links the render to the owning layout's render the first time a rectangle property needs
		/// it. It does nothing without a layout or once a layout render is already set.
		/// </summary>
		private void EnsureRenderproperties()
		{
			vdLayout layout = OwnerLayout();
			if (mRender.LayoutRender == null && layout != null)
			{
				mRender.LayoutRender = layout.Render;
			}
		}

		/// <summary>
		/// Get the object used to draw a grid on this object rendering area. 
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("GridMeasure")]
		[GlobalizedDescription("Get the object used to draw a grid on this object rendering area.")]
		public GridMeasured GridMeasure
		{
			get
			{
				return mGridMeasured;
			}
		}

		/// <summary>
		/// Get/Set a value representing if the axis will be drawn.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("ShowUCSAxis")]
		[GlobalizedDescription("Get/Set a value representing if the axis will be drawn.")]
		public bool ShowUCSAxis
		{
			get
			{
                return Render.ShowUCSAxis;
			}
			set
			{
				if (ShowUCSAxis.Equals(value))
					return;

				if (!RaiseOnBeforeModify("ShowUCSAxis", value))
					return;

				AddHistory("ShowUCSAxis", value);
                Render.ShowUCSAxis = value;
				RaiseOnAfterModify("ShowUCSAxis");
			}
		}

		/// <summary>
		/// Represents the Lens Angle in degrees of the vdViewport object.
		/// </summary>
		[TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("LensAngle")]
		[GlobalizedDescription("Represents the Lens Angle in degrees of the vdViewport object.")]
		[ScriptSerialize]
		public double LensAngle
		{
			get
			{
                return Render.LensAngle;
			}
			set
			{
				if (LensAngle.Equals(value))
					return;
				if (!RaiseOnBeforeModify("LensAngle", value))
					return;
				AddHistory("LensAngle", value);
                // The degrees value is turned into radians, normalized by FixAngle and turned back
                // into degrees, so the stored angle can differ from the one assigned. The equality
                // check above compares the raw value.
                Render.LensAngle = MiviTro.Geometry.Globals.RadiansToDegrees(MiviTro.Geometry.Globals.FixAngle(MiviTro.Geometry.Globals.DegreesToRadians(value)));
				RaiseOnAfterModify("LensAngle");
			}
		}

		/// <summary>
		/// Get/Set the focal length of the layout.
		/// </summary>
		[TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("FocalLength")]
		[GlobalizedDescription("Get/Set the focal length of the layout.")]
		[ScriptSerialize]
		public double FocalLength
		{
			get
			{
                return Render.FocalLength;
			}
			set
			{
				if (FocalLength.Equals(value))
					return;
				if (!RaiseOnBeforeModify("FocalLength", value))
					return;
				AddHistory("FocalLength", value);
                Render.FocalLength = value;
				RaiseOnAfterModify("FocalLength");
			}
		}

		/// <summary>
		/// Represents if the vdViewport object has Perspective Mode On or Off .
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("PerspectiveMod")]
		[GlobalizedDescription("Represents if the vdViewport object has Perspective Mode On or Off.")]
		[ScriptSerialize]
		public vdRender.VdConstPerspectiveMod PerspectiveMod
		{
			get
			{
                return Render.PerspectiveMod;
			}
			set
			{
				if (PerspectiveMod.Equals(value))
					return;
				if (!RaiseOnBeforeModify("PerspectiveMod", value))
					return;
				AddHistory("PerspectiveMod", value);
                Render.PerspectiveMod = value;
				RaiseOnAfterModify("PerspectiveMod");
			}
		}

		/// <summary>
		/// Represents the BoundingBox of the vdViewport object.
		/// </summary>
		[Browsable(false)]
		[ScriptSerialize]
		public override Box BoundingBox
		{
			// Computed lazily under a lock on this viewport: the boundary points (clip curve
			// samples or the five rectangle corners) are added to mBoundBox and moved by
			// ECSMatrix. A non-empty cached box is returned without taking the lock.
			get
			{
				Box res;
				if (mBoundBox.IsEmpty)
				{
					lock (this)
					{
						if (mBoundBox.IsEmpty || ClipObj!=null)
						{
							mBoundBox.AddPoints(ClipBoundaryPoints);
							mBoundBox.TransformBy(ECSMatrix);
						}
						res = mBoundBox;
					}
				}
				else
				{
					return mBoundBox;
				}
				return res;
			}
		}

		/// <summary>
		/// Returns the active actionwrapper render.
		/// </summary>
		[Browsable(false)]
		public ActionWrapperRender ActiveActionRender
		{
			get { return mRender.ActionRender; }
		}
		/// <summary>
		/// Represents the vdRender object that is owned by the vdViewport object.
		/// </summary>
		[Browsable(false)]
		public vdRender Render
		{
			get { return mRender; }
		}

		/// <summary>
		/// Get the status of the current rendering activity.Returns 1 if is in progress else 0 if it is finished..
		/// </summary>
		[Browsable(true)]
		public int RenderStatus
		{
            get { return Render.ActiveRender.Status; }
		}

		/// <summary>
		/// Get/Set a value in Drawing Units used to add a Zvalue to mouse position relative to Current UCS.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("MouseElevation")]
		[GlobalizedDescription("Get/Set a value in Drawing Units used to add a Zvalue to mouse position relative to Current UCS.")]
		public double MouseElevation
		{
            // Plain field access: no history and no modify events.
            get { return mElevation; }
            set { mElevation = value; }
		}

		/// <summary>
		/// Represents the World2UserMatrix matrix of the vdViewport object.
		/// </summary>
		[Browsable(false)]
		public MiviTro.Geometry.Matrix World2UserMatrix
		{
			get { return mWorld2UserMatrix; }
			set
			{
				if (World2UserMatrix.Equals(value))
					return;

				if (!RaiseOnBeforeModify("World2UserMatrix", value))
					return;

				AddHistory("World2UserMatrix", value);
				// CopyFrom writes the values into the existing matrix, so references already
				// handed out see the change and the caller's matrix stays separate.
				mWorld2UserMatrix.CopyFrom(value);
				RaiseOnAfterModify("World2UserMatrix");
			}
		}

		/// <summary>
		/// Represents the View2WorldMatrix matrix of the viewport.
		/// </summary>
		[Browsable(false)]
		public MiviTro.Geometry.Matrix View2WorldMatrix
		{
            get { return Render.View2Worldmatrix; }
		}

		/// <summary>
		/// Get/Set in Display Coordinative System the Size of the Model View that is presented in the Height of the vdViewport object.
		/// </summary>
		[TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("ViewSize")]
		[GlobalizedDescription("Get/Set in Display Coordinative System the Size of the Model View that is presented in the Height of the vdViewport object.")]
		[ScriptSerialize]
		public double ViewSize
		{
			// Model view height shown across the viewport's height; ViewportScale and
			// MoveGripPointsAt derive it from Height.
			get { return Render.ViewSize; }
			set
			{
				if (ViewSize.Equals(value))
					return;
				if (!RaiseOnBeforeModify("ViewSize", value))
					return;
				AddHistory("ViewSize", value);
				Render.ViewSize = value;
				RaiseOnAfterModify("ViewSize");
			}
		}
		/// <summary>
		/// Get/Set the output color palette.
		/// </summary>
		[NeedRedraw]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("ColorPalette")]
		[GlobalizedDescription("Get/Set the output color palette.")]
		[ScriptSerialize(vdRender.ColorDisplay.TrueColor)]
		public vdRender.ColorDisplay ColorPalette
		{
			get { return Render.ColorPalette; }
			set
			{
				if (ColorPalette == value)
					return;
				if (!RaiseOnBeforeModify("ColorPalette", value))
					return;
				AddHistory("ColorPalette", value);
				Render.ColorPalette = value;
				RaiseOnAfterModify("ColorPalette");
			}
		}

		/// <summary>
		/// Represents the filter effect that will be applied after the rendering results.
		/// </summary>
		[NeedRedraw]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("RenderingFilter")]
		[GlobalizedDescription("Represents the filter effect that will be applied after the rendering results.")]
		public vdRender.RenderingFilterFlag RenderingFilter
		{
			get { return Render.RenderingFilter; }
			set
			{
				// Assigned straight to the render, with no history and no modify events.
				Render.RenderingFilter = value;
			}
		}

		/// <summary>
		/// Get/Set the view center of the vdViewport object.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("ViewCenter")]
		[GlobalizedDescription("Get/Set the view center of the vdViewport object.")]
		[ScriptSerialize]
		public gPoint ViewCenter
		{
			get { return Render.ViewCenter; }
			set
			{
				// Changes within a tolerance of 1e-8 are treated as no change.
				if (ViewCenter.AreEqual(value,1e-8))
					return;

				if (!RaiseOnBeforeModify("ViewCenter", value))
					return;

				AddHistory("ViewCenter", value);
				Render.ViewCenter = value;
				RaiseOnAfterModify("ViewCenter");
			}
		}

		/// <summary>
		/// Extends the viewport to fit all the layout if this value is true.
		/// </summary>
		[NeedRedraw]
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("ViewMaximized")]
		[GlobalizedDescription("Extends the viewport to fit all the layout if this value is true.")]
		public bool ViewMaximized
		{
			get
			{
				// Links the layout render first so the flag is read with the layout's context in
				// place.
				EnsureRenderproperties();
				return mRender.ViewMaximized;
			}
			set
			{
				if (ViewMaximized.Equals(value))
					return;

				if (!RaiseOnBeforeModify("ViewMaximized", value))
					return;

				AddHistory("ViewMaximized", value);
				mRender.ViewMaximized = value;
				// Update refreshes the clip box and clears the cached extents after the flag
				// changes.
				this.Update();
				RaiseOnAfterModify("ViewMaximized");
			}
		}

		/// <summary>
		/// Gets the viewportsize/viewport's height.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("ViewportScale")]
		[GlobalizedDescription("Gets the viewportsize/viewport's height.")]
		public double ViewportScale
		{
			get
			{
				EnsureRenderproperties();
				return mRender.VportScale;
			}
			set
			{
				EnsureRenderproperties();
				// Setting the scale changes ViewSize, not the rectangle: ViewSize = VportHeight ×
				// scale. Example: height 10 and scale 5 give ViewSize 50, so 50 model units fill
				// the 10-unit-high viewport.
				ViewSize = mRender.VportHeight*value;
			}
		}
		/// <summary>
		/// Get/Set the render mode for the vdViewport object.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("RenderMode")]
		[GlobalizedDescription("Get/Set the render mode for the vdViewport object.")]
		[ScriptSerialize]
		public vdRender.Mode RenderMode
		{
			get { return Render.RenderMode; }
			set
			{
				if (RenderMode.Equals(value))
					return;

				if (!RaiseOnBeforeModify("RenderMode", value))
					return;

				AddHistory("RenderMode", value);
                Render.RenderMode = value;
				RaiseOnAfterModify("RenderMode");
			}
		}

		/// <summary>
		/// Get/Set the MODEL VIEW matrix (World Coordinate System o World2ViewMatrix).
		/// </summary>
		[Browsable(false)]
		[ScriptSerialize]
		public MiviTro.Geometry.Matrix World2ViewMatrix
		{
            // The model view matrix is the render's CurrentMatrix; the getter returns the render's
            // own object.
            get { return Render.CurrentMatrix; }
			set
			{
                if (World2ViewMatrix.Equals(value))
					return;
				if (!RaiseOnBeforeModify("World2ViewMatrix", value))
					return;
				AddHistory("World2ViewMatrix", value);
                Render.CurrentMatrix = value;
				RaiseOnAfterModify("World2ViewMatrix");
			}
		}
		/// <summary>
		/// Get/Set The Background of the vdViewport object.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("BkColorEx")]
		[GlobalizedDescription("Get/Set The Background of the vdViewport object.")]
		[Editor(typeof(MiviTro.Professional.vdObjects.SystemColorEditorWithRedraw), typeof(System.Drawing.Design.UITypeEditor))]
		[ScriptSerialize]
		public System.Drawing.Color BkColorEx
		{
			get { return mBkColorEx; }
			set
			{
				// There is no equality check, so assigning the same color still raises events and
				// records history; BkGradientColor behaves the same way.
				if (!RaiseOnBeforeModify("BkColorEx", value))
					return;

				AddHistory("BkColorEx", value);
				mBkColorEx = value;
				RaiseOnAfterModify("BkColorEx");
			}
		}

		/// <summary>
		/// Get/Set the second color for gradient fading effect of the background.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("BkGradientColor")]
		[GlobalizedDescription("Get/Set the second color for gradient fading effect of the background.")]
		[Editor(typeof(MiviTro.Professional.vdObjects.SystemColorEditorWithRedraw), typeof(System.Drawing.Design.UITypeEditor))]
		[ScriptSerialize]
		public System.Drawing.Color BkGradientColor
		{
            get { return Render.BkGradientColor; }
			set
			{
				if (!RaiseOnBeforeModify("BkGradientColor", value))
					return;

				AddHistory("BkGradientColor", value);
				Render.BkGradientColor = value;
				RaiseOnAfterModify("BkGradientColor");
			}
		}

		/// <summary>
		/// Get/Set the background gradient direction angle.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("BkGradientAngle")]
		[GlobalizedDescription("Get/Set the background gradient direction angle.")]
		[Editor(typeof(MiviTro.Professional.PropertyList.getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[TypeConverter(typeof(DoubleAngularConverter))]
		[NeedRedraw]
		[ScriptSerialize(0.0)]
		public double BkGradientAngle
		{
            get { return Render.BkGradientAngle; }
			set
			{
				if (MiviTro.Geometry.Globals.AreEqualAngle(BkGradientAngle, value))
					return;

				if (!RaiseOnBeforeModify("BkGradientAngle", value))
					return;

				AddHistory("BkGradientAngle", value);
                Render.BkGradientAngle = value;
				RaiseOnAfterModify("BkGradientAngle");
			}
		}

		/// <summary>
		/// Get the Display Width of the vdViewport object.
		/// </summary>
		[Browsable(false)]
		public int DisplayWidth
		{
            get { return Render.Width; }
		}

		/// <summary>
		/// Get the Display Height of the vdViewport object.
		/// </summary>
		[Browsable(false)]
		public int DisplayHeight
		{
            get { return Render.Height; }
		}

		/// <summary>
		/// Get the View Direction Vector of the vdViewport object.
		/// </summary>
		[Browsable(false)]
		public Vector ViewDir
		{
			get { return Render.ViewDir; }
		}

		/// <summary>
		/// Get the twist angle of the vdViewport object.
		/// </summary>
		[TypeConverter(typeof(DoubleAngularConverter))]
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("TwistAngle")]
		[GlobalizedDescription("Get the twist angle of the vdViewport object.")]
		public double TwistAngle
		{
			get { return Render.TwistAngle; }
		}

		#endregion
		#region Generic Non Scriptable Properties

        /// <summary>
        /// Get/Set the position of the viewport.
        /// </summary>
        [Editor(typeof(MiviTro.Professional.PropertyList.vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Center")]
        [GlobalizedDescription("Get/Set the position of the viewport.")]
        public gPoint Center
        {
            get
            {
                EnsureRenderproperties();
                return mRender.Center;
            }
            set
            {
                // Center, Width and Height describe the rectangle on the layout. None of them
                // checks for equality, and each setter calls Update so the clip box and cached
                // extents follow the change.
                if (!RaiseOnBeforeModify("Center", value))
                    return;

                AddHistory("Center", value);
                mRender.Center = value;
                this.Update();
                RaiseOnAfterModify("Center");
            }
        }

        /// <summary>
        /// Get/Set the width of the viewport.
        /// </summary>
        [Editor(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Width")]
        [GlobalizedDescription("Get/Set the width of the viewport.")]
        public double Width
        {
            get
            {
                EnsureRenderproperties();
                return mRender.VportWidth;
            }
            set
            {
                if (!RaiseOnBeforeModify("Width", value))
                    return;

                AddHistory("Width", value);
                mRender.VportWidth = value;
                this.Update();
                RaiseOnAfterModify("Width");
            }
        }

        /// <summary>
        /// Get/Set the height of the viewport.
        /// </summary>
        [Editor(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Height")]
        [GlobalizedDescription("Get/Set the height of the viewport.")]
        public double Height
        {
            get
            {
                EnsureRenderproperties();
                return mRender.VportHeight;
            }
            set
            {
                if (!RaiseOnBeforeModify("Height", value))
                    return;

                AddHistory("Height", value);
                mRender.VportHeight = value;
                this.Update();
                RaiseOnAfterModify("Height");
            }
        }

		/// <summary>
		/// Get/Set the vdCurve object in which the viewport is.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("ClipObj")]
		[GlobalizedDescription("Get/Set the vdCurve object in which the viewport is.")]
		public vdCurve ClipObj
		{
			get
			{
				// Deferred resolution: a handle stored by SetClipHandle is looked up the first
				// time the clip is requested while a Document exists, and only while mClipObj is
				// still null.
				if (mClipHandleForOpenVDF != null)
				{
					if (mClipObj == null && Document!=null)
					{
                        // Disconnect and Connect move the grip-move subscription onto the resolved
                        // curve, and ModifyClipObj refreshes the render's clip box from it.
                        Disconnect();
						mClipObj = Document.FindFromHandle(mClipHandleForOpenVDF, typeof(vdCurve)) as vdCurve;
                        Connect();
                        ModifyClipObj();
					}
				}
				return mClipObj;
			}
			set
			{
                // The pending clone from MatchProperties is dropped on every assignment, even when
                // the value does not change.
                mTmpClone = null;
                // Both sides are cast to object, so this is a reference comparison and any
                // equality overload on vdCurve is not used.
                if ((ClipObj as object) == (value as object)) return;

				if (!RaiseOnBeforeModify("ClipObj", value))
					return;

				AddHistory("ClipObj", value);

				Disconnect();
				mClipObj = value; 
				Connect();
                ModifyClipObj();

                // Clearing the handle keeps the getter from replacing an explicitly assigned
                // curve, null included, with the one named in the file.
                mClipHandleForOpenVDF = null;
				Update();
				RaiseOnAfterModify("ClipObj");
			}
		}

        /// <summary>
        /// Recomputes mRender.ClipBox, the box around the clip curve in world coordinates. It stays
        /// null when there is no curve, when the curve's extrusion is not the Z axis, or when the
        /// box has zero width or height.
        /// </summary>
        internal void ModifyClipObj()
        {
            mRender.ClipBox = null;
            if (mClipObj != null && this.mClipObj.ExtrusionVector.Is001())
            {
                MiviTro.Geometry.gPoints points = null;
                // Sampling uses the layout render's curve resolution and pixel size when a layout
                // render is linked, otherwise 0 and 0.
                if(mRender.LayoutRender!=null)
                    points = mClipObj.GetSamplePointsThis(this.mRender.LayoutRender.CurveResolution, this.mRender.LayoutRender.CurveResPixelSize);
                else points = mClipObj.GetSamplePointsThis(0, 0);
                // The samples are in the curve's ECS; this transform puts them in world
                // coordinates.
                points = mClipObj.ECSMatrix.Transform(points, false);
                if (points != null)
                {
                    mRender.ClipBox = points.GetBox();
                }
                
                if (mRender.ClipBox != null)
                {
                    // A degenerate box, for example from samples that all lie on one horizontal
                    // line, has zero height and is discarded.
                    if (mRender.ClipBox.Width == 0 || mRender.ClipBox.Height == 0)
                        mRender.ClipBox = null;
                }
            }
        }

		#endregion
		#region Generic Scriptable Properties
		/// <summary>
		/// Represents a boolean value if the edges of the 3dFace object will be shown.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("ShowHidenEdges")]
		[GlobalizedDescription("Get/Set a boolean value representing if the edges of the 3dFace object will be shown.")]
		[ScriptSerialize]
		public bool ShowHidenEdges
		{
			get { return Render.ShowHidenEdges; }
			set
			{
				if (ShowHidenEdges.Equals(value))
					return;

				if (!RaiseOnBeforeModify("ShowHidenEdges", value))
					return;

				AddHistory("ShowHidenEdges", value);
                Render.ShowHidenEdges = value;
				RaiseOnAfterModify("ShowHidenEdges");
			}
		}

		/// <summary>
		/// Get the Color for the edges of all faces.
		/// </summary>
		[NeedRedraw]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("EdgeColor")]
		[GlobalizedDescription("Get/Set the display color for edges of all faces.")]
		[ScriptSerialize]
		public System.Drawing.Color EdgeColor
		{
            get { return Render.EdgeColor; }
			set
			{
				if (EdgeColor.Equals(value))
					return;

				if (!RaiseOnBeforeModify("EdgeColor", value))
					return;

				AddHistory("EdgeColor", value);
				Render.EdgeColor = value;
				RaiseOnAfterModify("EdgeColor");
			}
		}

		/// <summary>
		/// Get/Set a string array contaning the names of the layers to be frozen in the view.
		/// </summary>
		[GlobalizedCategory("Visibilty")]
		[GlobalizedDisplayName("FrozenLayerList")]
		[GlobalizedDescription("Get/Set a string array contaning the names of the layers to be frozen in the view.")]
		[Editor(typeof(vdFrozenListEditor), typeof(System.Drawing.Design.UITypeEditor))]
		public StringArray FrozenLayerList
		{
			get { return mFrozenLayerList; }
			set
			{
				// Reference equality: assigning the same StringArray does nothing. Any other array
				// is copied item by item into the existing list, so references to FrozenLayerList
				// stay valid.
				if (value == mFrozenLayerList)
					return;

				if (!RaiseOnBeforeModify("FrozenLayerList", value))
					return;

				AddHistory("FrozenLayerList", value);
				mFrozenLayerList.RemoveAll();
				// A null value leaves the list empty.
				if (value == null) 
					return;
				foreach (string n in value)
				{
					mFrozenLayerList.AddItem(n);
				}
				RaiseOnAfterModify("FrozenLayerList");
			}
		}

		/// <summary>
		/// Get/Set a string array contaning the names of the Document Model Sections not to be applied.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("IgnoreModelSections")]
		[GlobalizedDescription("Get/Set a string array contaning the names of the Document Model Sections not to be applied.")]
		[Editor(typeof(vdIgnoreModelSectionsListEditor), typeof(System.Drawing.Design.UITypeEditor))]
		public StringArray IgnoreModelSections
		{
			get { return mIgnoreModelSections; }
			set
			{
				// Same copy-in behaviour as FrozenLayerList: the existing list is emptied and
				// refilled.
				if (value == mIgnoreModelSections)
					return;

				if (!RaiseOnBeforeModify("IgnoreModelSections", value))
					return;

				AddHistory("IgnoreModelSections", value);
				mIgnoreModelSections.RemoveAll();
				if (value == null)
					return;
				foreach (string n in value)
				{
					mIgnoreModelSections.AddItem(n);
				}
				RaiseOnAfterModify("IgnoreModelSections");
			}
		}

		/// <summary>
		/// Returns the Sections Clipping collection .
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("Sections")]
		[GlobalizedDescription("Returns the Sections Clipping collection .")]
		[ScriptSerialize]
		public vdSectionClips Sections
		{
			get
			{
				// Created on first access and owned by this viewport.
				if (mSections == null)
				{
					mSections = new vdSectionClips();
					mSections.InternalSetOwner(this);
				}
				return mSections;
			}
		}
		#endregion

		#region Non Serializable Properties
		/// <summary>
		/// Returns the render of the layout.
		/// </summary>
		public vdRender LayoutRender
		{
			get
			{
				// Null when the viewport has no owning layout.
				vdLayout layout = OwnerLayout();
				if (layout == null)
					return null;
				return layout.Render;
			}
		}

        /// <summary>
        /// Returns a new gPoints on each call, in the viewport's ECS. With a clip curve, and when
        /// the maximized view is not in use, these are the curve's sample points moved by the
        /// curve's ECSMatrix. Otherwise, or when sampling yields no points, they form the closed
        /// rectangle around Center.
        /// </summary>
        public gPoints ClipBoundaryPoints
        {
            get
            {
                gPoints pts = new gPoints();

                if (ClipObj != null && CanDrawViewMaximized == false)
                {
                    vdLayout layout = this.OwnerLayout();
                    int curveReso =  (layout != null ? layout.CurveResolution : 0);
                    double pixelSize =  (layout != null ? layout.PixelSize : 0.0);

                    gPoints sampleptsclip = this.ClipObj.GetSamplePointsThis(curveReso, pixelSize);

                    pts.AddRange(sampleptsclip);

                    this.ClipObj.ECSMatrix.Transform(pts);
                }

                if (pts.Count > 0) return pts;

                // Five points close the rectangle by repeating the first. Example: Center (10,20),
                // Width 4 and Height 2 give (8,19), (12,19), (12,21), (8,21), (8,19).
                for (int i = 0; i < 5; i++)
                    pts.Add(new gPoint());

                pts[0].x = Center.x - Width / 2.0;
                pts[0].y = Center.y - Height / 2.0;

                pts[1].x = Center.x + Width / 2.0;
                pts[1].y = Center.y - Height / 2.0;

                pts[2].x = Center.x + Width / 2.0;
                pts[2].y = Center.y + Height / 2.0;

                pts[3].x = Center.x - Width / 2.0;
                pts[3].y = Center.y + Height / 2.0;

                pts[4].x = Center.x - Width / 2.0;
                pts[4].y = Center.y - Height / 2.0;

                return pts;
            }
        }

		/// <summary>
		/// True when the polygon's absolute area equals its bounding-box area within
		/// DefaultAreaEquality, which holds for an axis-aligned rectangle. Example: a 4x2 rectangle
		/// has box area 8 and polygon area 8; a triangle spanning the same box has area 4 and
		/// fails.
		/// </summary>
		internal bool IsClipBoundaryPointsSimple(MiviTro.Geometry.gPoints pts)
		{
			MiviTro.Geometry.Box box = pts.GetBox();
			return MiviTro.Geometry.Globals.AreEqual(box.Width * box.Height, Math.Abs(pts.Area()), MiviTro.Geometry.Globals.DefaultAreaEquality);
		}

		/// <summary>
		/// The maximized view is used only when the flag is set, this is the active viewport of a
		/// paper-space layout, and that layout looks straight down Z.
		/// </summary>
		internal bool CanDrawViewMaximized
		{
			get
			{
				vdLayout layout = this.OwnerLayout();
				return this.ViewMaximized && this.IsActive && layout != null && layout.World2ViewMatrix.Zdir.Is001();
			}
		}

		/// <summary>
		/// True only when the owning layout is in paper space and names this viewport as its
		/// ActiveViewPort; checkIfLayoutIsActive also requires the layout itself to be active.
		/// </summary>
		internal bool IsActiveEx( bool checkIfLayoutIsActive)
		{
			vdLayout layout = this.OwnerLayout();
			if (layout == null)
				return false;

			if (checkIfLayoutIsActive && layout.IsActive == false)
				return false;

			if (layout.SpaceMode != VdConstSpaceMode.SPACEMOD_PAPER)
				return false;

			if (layout.ActiveViewPort == this)
				return true;
			return false;
		}
		
		/// <summary>
		/// The getter works out activity from the layout, while the setter only writes the render's
		/// IsViewportActive flag, so setting this does not change what the getter returns.
		/// </summary>
		internal bool IsActive 
		{
			get 
			{
				return this.IsActiveEx(false);
			}
			set { this.mRender.IsViewportActive = value; }
		}
		#endregion


		#region ActionManager

		/// <summary>
		/// Represents the Object Status Stack.
		/// </summary>
		[XmlIgnore]
		[Browsable(false)]
		public Stack Actions
		{
			get
			{
				if (m_Actions == null) m_Actions = new Stack();
				return m_Actions;
			}
		}

		/// <summary>
		/// Represnts the current active action .
		/// </summary>
		[Browsable(false)]
		public BaseAction ActiveAction
		{
			get
			{
				if (Actions == null || Actions.Count == 0) return null;
				if (Actions == null) return null;
				// Peek returns the top of the stack, which is the most recently added action.
				return (BaseAction)Actions.Peek();
			}
		}

		#endregion

		/// <summary>
		/// Shares the layout render's global properties and graphics context, so this viewport's
		/// render draws on the layout's control.
		/// </summary>
		internal override void UpdateActionControl(System.Windows.Forms.Control control)
		{
			vdLayout layout = OwnerLayout();
			if (layout != null)
			{
				this.Render.GlobalProperties = layout.Render.GlobalProperties;
				this.Render.GraphicsContext = layout.Render.GraphicsContext;
                this.Render.Update();
			}
		}

		protected override void OnOwnerChanged()
		{
			base.OnOwnerChanged();
			// The render is destroyed once the viewport is detached from any owner.
			if (Owner == null)
			{
				this.Render.Destroy(false);
			}
		}

		#region Action Handling
		/// <summary>
		/// Adds the specified action.
		/// </summary>
		/// <param name="action">The action.</param>
		public void ActionAdd(BaseAction action)
		{
			// The current top action may refuse to give way, and then the new action is neither
			// started nor pushed. Otherwise the current action is deactivated and hidden but stays
			// on the stack below the new one.
			if (ActiveAction != null)
			{
				if (!ActiveAction.AllowDeactivateFromAction(action)) 
					return;
				ActiveAction.DeActivated();
				ActiveAction.Hide();
			}

			action.SetsupportObjectSnapObject(this.Document);
			// The document's osnap mode overrides the action's own unless the document asks to
			// preserve it.
			if (this.Document != null && this.Document.OsnapModePreserve == false)
				action.OsnapOverrideMode = this.Document.osnapMode;

			// Actions draw on the action render and get the UCS through
			// action_OnWorldToUserMatrix, which is hooked before Start.
			action.Render = mRender.ActionRender;
			action.OnWorldToUserMatrix += new BaseAction.WorldToUserMatrix(action_OnWorldToUserMatrix);
			action.Start();

			// Owner is set and the action is pushed only after Start, so it becomes ActiveAction
			// from this point.
			action.Owner = this;
			this.Actions.Push(action);

			// Cancel and finish both go to FinishAction, which pops the action. The remaining
			// handlers forward input and drawing to the owning layout or document.
			action.OnCancel += new BaseAction.ActionCancel(FinishAction);
			action.OnFinish += new BaseAction.ActionFinish(FinishAction);
			action.OnDrawOsnaps += new BaseAction.DrawOsnapsEventHandler(action_OnDrawOsnaps);
			action.OnDraw += new BaseAction.ActionDraw(action_OnDraw);
			action.OnShow += new BaseAction.OnShowEventHandler(action_OnShow);
			action.OnHide += new BaseAction.OnHideEventHandler(action_OnHide);
			action.OnJobLoopEx += new BaseAction.JobLoopExEventHandler(action_OnJobLoop);
			action.OnDrawAfter += new BaseAction.ActionDrawAfter(action_OnDrawAfter);
			action.OnGetFixPosition += new BaseAction.OnGetFixPositionEventHandler(action_OnGetFixPosition);
			action.OnMouseMove += new BaseAction.ActionMouseEventHandler(action_OnMouseMove);
			action.OnMouseEnter += new BaseAction.ActionMouseEventHandler(action_OnMouseEnter);
			action.OnMouseLeave += new BaseAction.ActionMouseEventHandler(action_OnMouseLeave);
			action.OnTimerIdle += new BaseAction.ActionMouseEventHandler(action_OnTimerIdle);
			action.OnMouseDown += new BaseAction.ActionMouseEventHandler(action_OnMouseDown);
			action.OnMouseUp += new BaseAction.ActionMouseEventHandler(action_OnMouseUp);
			action.OnMouseDoubleClick += new BaseAction.ActionMouseEventHandler(action_OnMouseDoubleClick);

			vdLayout layout = this.OwnerLayout();
            // The action is activated only when this viewport is the active one of an active paper
            // layout, the document is registered, and the layout has OverAllActiveActions.
            if (this.IsActiveEx(true) && this.IsDocumentRegister && layout!=null && layout.OverAllActiveActions != null)
			{
				action.Activated();
			}

			if (this.Document != null)
			{     
				this.Document.RaiseActionAdded(action);
			}

			// These checks run after the action has been pushed and started. It is cancelled when
			// the file forbids it, when perspective is on and the action lacks
			// SUPPORT_PERSPECTIVEMOD, or when a RaiseActionStart handler returns true.
			if (this.Document != null && !this.Document.FileProperties.IsActionAllowed(action))
			{
				action.CancelAction(action);
				this.Document.RaiseGenericError("Action", "File does not have permission to Edit");
				return;

			}
			else if (this.Render.PerspectiveMod == MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectON && (action.ValueTypeProp & MiviTro.Actions.BaseAction.valueType.SUPPORT_PERSPECTIVEMOD) != MiviTro.Actions.BaseAction.valueType.SUPPORT_PERSPECTIVEMOD)
			{
				action.CancelAction(action);
				this.Document.RaiseGenericError("'ActionAdd:'", "Perspective mode does not support this action");
				return;


			}
			else if (this.Document != null && this.Document.RaiseActionStart("BaseAction_" + action.GetType().Name))
			{
				action.CancelAction(action);
			}
       
        }

		/// <summary>
		/// Get/Set the hilight preview method of entities that are over the mouse position.
		/// </summary>
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("SelectionPreview")]
		[GlobalizedDescription("Get/Set the hilight preview method of entities that are over the mouse position.")]
		public vdRenderGlobalProperties.SelectionPreviewFlags SelectionPreview
		{
			get { return mSelectionPreview; }
			// Plain field access, not recorded in history.
			set { mSelectionPreview = value; }
		}

        public void Refresh()
        {
            vdLayout layout = this.OwnerLayout();
            if (layout == null) return;
            layout.RefreshGraphicsControl(null);
        }

		#endregion

		#region Event Handlers
		void ActionSelectionPreview_OnTimerPassed(object sedner)
		{
			(sedner as ActionWrapperRender).Refresh();
			
		}

		/// <summary>
		/// Each mouse handler forwards to the owning layout and is ignored while the viewport has
		/// no layout.
		/// </summary>
		void action_OnMouseLeave(BaseAction.BaseActionMouseEventArgs args)
		{
			vdLayout layout = OwnerLayout();
            if (layout == null) return;

            layout.action_OnMouseLeave(args);
		}

		void action_OnMouseEnter(BaseAction.BaseActionMouseEventArgs args)
		{
			vdLayout layout = OwnerLayout();
            if (layout == null) return;

            layout.action_OnMouseEnter(args);
		}

		void action_OnTimerIdle(BaseAction.BaseActionMouseEventArgs args)
		{
			vdLayout layout = OwnerLayout();
            if (layout == null) return;
            layout.action_OnTimerIdle(args);
		}

		void action_OnMouseMove(BaseAction.BaseActionMouseEventArgs args)
		{
			vdLayout layout = OwnerLayout();
            if (layout == null) return;
            layout.action_OnMouseMove(args);
		}

		void action_OnMouseDown(BaseAction.BaseActionMouseEventArgs args)
		{
			vdLayout layout = OwnerLayout();
            if (layout == null) return;

            layout.action_OnMouseDown(args);
		}

		void action_OnMouseDoubleClick(BaseAction.BaseActionMouseEventArgs args)
		{
			vdLayout layout = OwnerLayout();
            if (layout == null) return;

            layout.action_OnMouseDoubleClick(args);
		}

		void action_OnMouseUp(BaseAction.BaseActionMouseEventArgs args)
		{
			vdLayout layout = OwnerLayout();
            if (layout == null) return;
 
            layout.action_OnMouseUp(args);
		}

		/// <summary>
		/// The positions are passed by ref so the layout can change the mouse and ortho points the
		/// action will use.
		/// </summary>
		void action_OnGetFixPosition(BaseAction theAction, ref Point gdiMouseLocation, ref MiviTro.Geometry.gPoint mouseLocation, ref MiviTro.Geometry.gPoint orthoPoint)
		{
			vdLayout layout = OwnerLayout();
			if (layout == null) return;

          layout.action_OnGetFixPosition(theAction, ref gdiMouseLocation, ref mouseLocation, ref orthoPoint);
		}
		void action_OnDrawAfter(BaseAction theAction, bool isHideMode)
		{
			vdLayout layout = OwnerLayout();
			if (layout == null) return;
            layout.action_OnDrawAfter(theAction, isHideMode);
		}

		/// <summary>
		/// The layout may set cancel to stop the action's own drawing.
		/// </summary>
		void action_OnDraw(BaseAction theAction, bool isHideMode, ref bool cancel)
		{
			vdLayout layout = OwnerLayout();
			if (layout == null) return;

            layout.action_OnDraw(theAction, isHideMode, ref cancel);
		}

		

		/// <summary>
		/// Document handlers decide whether the action's message loop cancels; without a document,
		/// cancel keeps the value it came in with.
		/// </summary>
		void action_OnJobLoop(BaseAction theAction, MiviTro.WinMessages.MessageManager.MSG msg, ref bool cancel)
		{
			if (Document != null)
			{
				cancel = Document.RaiseOnActionJobLoop(theAction, msg);
			}
		}

		void action_OnHide(BaseAction theAction)
		{
			vdLayout layout = OwnerLayout();
			if (layout == null) return;

            layout.action_OnHide(theAction);
		}

		void action_OnShow(BaseAction theAction)
		{
			vdLayout layout = OwnerLayout();
			if (layout == null) return;

            layout.action_OnShow(theAction);
		}

		void action_OnDrawOsnaps(BaseAction theAction, MiviTro.Geometry.OsnapMode mode, vdRender render, ref bool cancel)
		{
			if (Document != null)
			{
				cancel = Document.RaiseOnActionDrawOsnap(mode, render);
			}
        }

		/// <summary>
		/// Gives each action the values of this viewport's UCS, copied into the action's own matrix
		/// instance.
		/// </summary>
		void action_OnWorldToUserMatrix(BaseAction theAction, ref MiviTro.Geometry.Matrix world2user)
		{
			world2user.CopyFrom(World2UserMatrix);
		}


		/// <summary>
		/// Pops actions until n remain. With KeepBaseAction the bottom action, normally the startup
		/// one, survives; otherwise the stack is emptied.
		/// </summary>
		internal void ActionRemoveAll(bool KeepBaseAction)
		{
			int n = 0;
			if (KeepBaseAction) n = 1;
			while (Actions.Count > n)
			{
				ActionRemoveLast();
			}
		}

		/// <summary>
		/// Removes the last action
		/// </summary>
		/// <param name="finalize">if true the action is cancelled and disposed</param>
		public void ActionRemoveLast(bool finalize = true)
		{
			BaseAction action = ActiveAction;
			if (action != null)
			{
				action.DeActivated();

				// The finish and cancel handlers are removed before CancelAction, so nothing
				// raised during cancellation can reach FinishAction and pop a second action.
				action.OnCancel -= new BaseAction.ActionCancel(FinishAction);
				action.OnFinish -= new BaseAction.ActionFinish(FinishAction);
				if (finalize)
				{
					action.CancelAction(action);
				}
				action.OnShow -= new BaseAction.OnShowEventHandler(action_OnShow);
				action.OnHide -= new BaseAction.OnHideEventHandler(action_OnHide);
				action.OnDraw -= new BaseAction.ActionDraw(action_OnDraw);
				action.OnDrawAfter -= new BaseAction.ActionDrawAfter(action_OnDrawAfter);
				action.OnDrawOsnaps -= new BaseAction.DrawOsnapsEventHandler(action_OnDrawOsnaps);
				action.OnWorldToUserMatrix -= new BaseAction.WorldToUserMatrix(action_OnWorldToUserMatrix);
				action.OnJobLoopEx -= new BaseAction.JobLoopExEventHandler(action_OnJobLoop);
				action.OnGetFixPosition -= new BaseAction.OnGetFixPositionEventHandler(action_OnGetFixPosition);
				action.OnMouseMove -= new BaseAction.ActionMouseEventHandler(action_OnMouseMove);
				action.OnMouseEnter -= new BaseAction.ActionMouseEventHandler(action_OnMouseEnter);
				action.OnMouseLeave -= new BaseAction.ActionMouseEventHandler(action_OnMouseLeave);
				action.OnTimerIdle -= new BaseAction.ActionMouseEventHandler(action_OnTimerIdle);
				action.OnMouseDown -= new BaseAction.ActionMouseEventHandler(action_OnMouseDown);
				action.OnMouseUp -= new BaseAction.ActionMouseEventHandler(action_OnMouseUp);
				action.OnMouseDoubleClick -= new BaseAction.ActionMouseEventHandler(action_OnMouseDoubleClick);

				// Only a finalized removal with a document hides the render and raises the finish
				// event.
				if (Document != null & finalize)
				{
					try
					{
                        // Stack.ToArray lists the top first, so index 1 is the action about to
                        // become active; when it does not use Draw, the removed action's render is
                        // hidden. Errors here are swallowed so the finish event still fires.
                        if (this.Actions.Count > 1 && (Actions.ToArray()[1] as MiviTro.Actions.BaseAction).UsesDraw == false)
							action.Render.Hide();
					}
					catch
					{
					}
					Document.RaiseOnActionFinish(action);
				}
				// The action is detached and, when finalizing, disposed; with finalize false the
				// caller keeps a usable action.
				action.Owner = null;
				if (finalize) action.Dispose();
			}
			// The pop happens last, and whichever action is now on top is reactivated.
			if (Actions != null && Actions.Count > 0)
			{
				Actions.Pop();
				if (ActiveAction != null)
					ActiveAction.Activated();
			}
		}

		/// <summary>
		/// Seeds an empty stack with a startup action: a document InitBaseAction handler may supply
		/// one, otherwise an ActionManager for the layout is created, and the STARTUP flag is added
		/// before ActionAdd. With a non-empty stack it only reactivates the top action when this
		/// viewport is active.
		/// </summary>
		internal void InitActions()
		{
            if (Actions.Count == 0)
            {
                MiviTro.Actions.BaseAction action = null;
                vdLayout layout = this.OwnerLayout();
                // Without a layout nothing is pushed, so the stack stays empty until a later call.
                if (layout == null) return;

                if (Document != null)
                    Document.InitBaseAction(this, ref action);

                if (action == null)
                    action = new MiviTro.Professional.Actions.ActionManager(layout, this);
                action.ValueTypeProp |= MiviTro.Actions.BaseAction.valueType.STARTUP;
                ActionAdd(action);
            }
            else
            {
                if (this.IsActiveEx(true) && this.IsDocumentRegister && this.ActiveAction != null)
                {
                    this.ActiveAction.Activated();

                }
            }
		}

		/// <summary>
		/// When RaiseFilterActionPoint returns false, the action is restarted and stays on the
		/// stack, so a handler can reject the picked point. Otherwise the osnap point filter is
		/// cleared and the action is removed and disposed.
		/// </summary>
		void FinishAction(BaseAction action)
		{
			if (Document != null)
			{
				if (!Document.RaiseFilterActionPoint(action))
				{
					action.Start();
					return;
				}
				Document.mOsnapPointFilter = null;
			}
			ActionRemoveLast(true);
		}
		#endregion

		#region Serializable Members

		/// <summary>
		/// Supports cloning, creating a new entity of the same type and copying not referenced members of this viewport, setting the document owner for the new entity.
		/// </summary>
		/// <param name="_from" type="MiviTro.Professional.vdObjects.vdPrimary">
		///Represents the base vdViewport object being cloned.
		///</param>
		/// <param name="thisdocument" type="MiviTro.Professional.vdObjects.vdDocument">
		///Represents the document owner for the cloned vdViewport object.
		///</param>
		public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
		{
			// Copying from itself would empty Sections below while iterating the same collection.
			if (this == _from) return;
			
			base.MatchProperties(_from, thisdocument);
			vdViewport from = _from as vdViewport;
			if (from == null) return;

			// Each assignment goes through its undoable setter, so every property that differs
			// gets its own history entry, and Center, Width and Height each call Update.
			ViewSize = from.ViewSize;
			ViewCenter = from.ViewCenter;
			RenderMode = from.RenderMode;
			World2ViewMatrix = from.World2ViewMatrix;
			BkColorEx = from.BkColorEx;
			BkGradientColor = from.BkGradientColor;
			BkGradientAngle = from.BkGradientAngle;
			Center = from.Center;
			Width = from.Width;
			Height = from.Height;

			// With PrimaryFlag 4 both viewports share the same clip curve. Otherwise a clone for
			// thisdocument is kept in mTmpClone for grips and the outline, and ClipObj is left
			// unchanged.
			if (from.ClipObj != null)
			{
				if (this.PrimaryFlag == 4)
				{
					this.ClipObj = from.ClipObj;
	            }
				else
				{
					mTmpClone = from.ClipObj.Clone(thisdocument) as vdCurve;
				}
			}
			ShowHidenEdges = from.ShowHidenEdges;
			EdgeColor = from.EdgeColor;
			ColorPalette = from.ColorPalette;
			RenderingFilter = from.RenderingFilter;

			ViewportVisibilityLogic = from.ViewportVisibilityLogic;
			IgnoreModelSections = from.IgnoreModelSections;
			IsOn = from.IsOn;

			// The sections are replaced by clones of the source's sections, not by shared
			// instances.
			Sections.RemoveAll();
			foreach (vdSectionClip sectionClip in from.Sections)
			{
				Sections.AddItem(sectionClip.Clone() as vdSectionClip);
			}

			// With a document, the source's frozen and visible layer names and its visible figures
			// are appended to this viewport's existing lists.
			if (Document != null)
			{
				foreach (string frozen in from.FrozenLayerList)
				{
					FrozenLayerList.AddItem(frozen);
				}
				foreach (string ignoreClip in from.IgnoreModelSections)
				{
					IgnoreModelSections.AddItem(ignoreClip);
				}

				foreach (string visbleLayers in from.VisibleLayerList)
				{
					VisibleLayerList.AddItem(visbleLayers);
				}

				foreach (IVDHandle visibleOBJ in from.VisibleFigures)
				{
					VisibleFigures.AddItem(visibleOBJ);
				}
	        }
			

			// Grid and snap values go through their setters, so a zero SnapSpaceX or SnapSpaceY in
			// the source is skipped by the setter guard.
			PerspectiveMod = from.PerspectiveMod;
			GridMode = from.GridMode;
			GridSpaceX =from. GridSpaceX;
			GridSpaceY = from.GridSpaceY;

            SnapMode = from.SnapMode;
            SnapModeAffect = from.SnapModeAffect;
			SnapAngle = from.SnapAngle;
			SnapIso = from.SnapIso;
			SnapBase = from.SnapBase;
			SnapSpaceX = from.SnapSpaceX;
			SnapSpaceY = from.SnapSpaceY;
            SnapStyle = from.SnapStyle;
		}

		/// <summary>
		/// Sets the new ClipObj.
		/// </summary>
		/// <param name="handle">Handle to the new ClipObj.</param>
		public void SetClipHandle(vdHandle handle)
		{
			// Assigning ClipObj clears mClipHandleForOpenVDF, so the handle has to be stored
			// afterwards; the ClipObj getter resolves it later.
			this.ClipObj = null;
			mClipHandleForOpenVDF = handle;
		}

        /// <summary>
        /// Removes the grip-move handler from the current clip curve when one is subscribed.
        /// Callers disconnect before changing mClipObj, so the counter refers to the curve being
        /// released.
        /// </summary>
        void Disconnect()
        {
            if (connections > 0)
            {
                if (this.mClipObj != null)
                {
                    this.mClipObj.OnMoveGripPointsAtEx -= new MiviTro.Professional.vdObjects.vdDocument.MoveGripPointsAtEventHandler(mClipObj_OnMoveGripPointsAtEx);
                    connections--;
                }
            }
        }

        /// <summary>
        /// Subscribes at most once; the counter stops a second Connect from adding the handler
        /// twice to the same curve.
        /// </summary>
        void Connect()
        {
            if (connections == 0)
            {
                if (this.mClipObj != null)
                {
                    this.mClipObj.OnMoveGripPointsAtEx += new MiviTro.Professional.vdObjects.vdDocument.MoveGripPointsAtEventHandler(mClipObj_OnMoveGripPointsAtEx);
                    connections++;
                }
            }
        }

        /// <summary>
        /// Sets cancel for grip moves raised on the clip curve. MoveGripPointsAt disconnects this
        /// handler around its own move of the curve so that move goes through.
        /// </summary>
        void mClipObj_OnMoveGripPointsAtEx(object sender, Int32Array Indexes, double dx, double dy, double dz, ref bool cancel)
        {
            cancel = true;
        }

		/// <summary>
		/// Moves the grip points.
		/// </summary>
		/// <param name="Indexes">The indexes.</param>
		/// <param name="dx">The dx.</param>
		/// <param name="dy">The dy.</param>
		/// <param name="dz">The dz.</param>
		public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
		{
			// Does nothing when there are no indexes or the offset is zero; a
			// RaiseOnMoveGripPointsAt handler that returns true also stops it.
			if (Indexes == null || Indexes.Count == 0 || (dx == 0.0 && dy == 0.0 && dz == 0.0))
				return;
			if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz)) return;

			// A cached grip list whose count no longer matches the current boundary is dropped.
			if (mGipPoints != null && mGipPoints.Count != GetValidGripPointsItems())
			{
				mGipPoints = null;
			}

			gPoints grips = GetGripPoints();

			// Moving every grip at once is a plain translation of the whole viewport.
			if (Indexes.Count == grips.Count)
			{
				MiviTro.Geometry.Matrix tmp = new MiviTro.Geometry.Matrix();
				tmp.TranslateMatrix(dx, dy, dz);
				this.Transformby(tmp);
			}
			else
			{
				// A partial grip move is grouped into one undo step.
				if (Document != null) Document.UndoHistory.StoreUndoGroup(true);
				// scale is paper height per model view size and is held fixed, so resizing the
				// frame does not zoom the model. Example: Height 10 and ViewSize 50 give 0.2.
				double scale = Height / ViewSize;

				if (ClipObj != null)
				{
					// The clip curve is moved with the cancel handler detached. The change in
					// Center after Update is divided by scale, so the view pans by the matching
					// model distance, and ViewSize is rebuilt from the new Height.
					gPoint prevCenter = new gPoint(Center);
					Disconnect();
					ClipObj.MoveGripPointsAt(Indexes, dx, dy, dz);
					Connect();
                    this.Update();
					double deltax = (Center.x - prevCenter.x);
					double deltay = (Center.y - prevCenter.y);

					ViewSize = Height / scale;
					ViewCenter = ViewCenter + new gPoint((1 / scale) * deltax, (1 / scale) * deltay );
				}
				else if (mTmpClone != null)
				{
					mTmpClone.MoveGripPointsAt(Indexes, dx, dy, dz);
				}
				else
				{
					// Grips 0 to 3 are the rectangle corners in ClipBoundaryPoints order:
					// bottom-left, bottom-right, top-right, top-left. Index 4, the repeated
					// closing point, matches no case. Example: grip 2 moved by (2,4) with Width 8,
					// Height 10 and scale 0.2 gives Width 10, Height 14, Center +(1,2), ViewSize
					// 70 and ViewCenter +(5,10).
					foreach (int i in Indexes)
					{
						switch (i)
						{
							case 0:
								this.Width -= dx;
								this.Height -= dy;
								break;
							case 1:
								this.Width += dx;
								this.Height -= dy;
								break;
							case 2:
								this.Width += dx;
								this.Height += dy;
								break;
							case 3:
								this.Width -= dx;
								this.Height += dy;
								break;
						}
					}
					// Abs keeps the size positive when a corner is dragged past the opposite side.
					this.Width = Math.Abs(this.Width);
					this.Height = Math.Abs(this.Height);
					this.Center = this.Center + new gPoint(dx / 2.0, dy / 2.0);

					ViewSize = Height / scale;

					ViewCenter = ViewCenter + new gPoint((1 / scale) * (dx / 2.0), (1 / scale) * (dy / 2.0));

				}

				if (Document != null) Document.UndoHistory.StoreUndoGroup(false);
			}
			Update();
		}
		/// <summary>
		/// Gets a vdCollection object containing the list of points related to the grip locations on viewport edges (vdPoint objects).
		/// </summary>
		/// <returns>vdCollection object containing vdPoint objects related to the current grip locations.</returns>
		public override gPoints GetGripPoints()
		{
			// A RaiseOnGetGripPoints handler that returns true supplies the grips itself.
			// Otherwise grips come from the clip curve, then the pending clone, then the five
			// rectangle points, the same order GetValidGripPointsItems counts in.
			mGipPoints = new gPoints();
			if (RaiseOnGetGripPoints(mGipPoints))
				return mGipPoints;

			if (ClipObj != null)
			{
				mGipPoints = this.ClipObj.GetGripPoints();
			}
			else if (mTmpClone != null)
			{
				mGipPoints = mTmpClone.GetGripPoints();
			}
			else
			{
				mGipPoints.AddRange(ClipBoundaryPoints); 
			}
			
			return mGipPoints;
		}

		/// <summary>
		/// Counts grips in the same order GetGripPoints builds them, which lets MoveGripPointsAt
		/// detect a stale cached grip list.
		/// </summary>
		internal override int GetValidGripPointsItems()
		{
			int res = 0;
			if (ClipObj != null)
			{
				res += ClipObj.GetValidGripPointsItems();
			}
			else if (mTmpClone != null)
			{
				res += mTmpClone.GetValidGripPointsItems();
			}
			else
			{
				res += ClipBoundaryPoints.Count;
			}
			return res;
		}

		/// <summary>
		/// Internal Set, not to use it. Sets the document owner for the vdViewport object.
		/// </summary>
		public override void InternalSetOwner(vdBaseObject owner)
		{
			base.InternalSetOwner(owner);
			// Sections are owned by this viewport while it is attached and by nothing once it is
			// detached; detaching also releases the grid owner and the clip-curve subscription.
			vdBaseObject newOwner = (owner == null ? null : this);

			this.Sections.InternalSetOwner(newOwner);

			if (owner == null)
			{
				this.mGridMeasured.InternalSetOwner(null);
                Disconnect();
			}
		}
		
		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			// Stops when the base refuses. Otherwise it passes the document to sections and grid,
			// shares render properties from the layout (or uses the document's globals without a
			// layout), seeds the action stack and subscribes to the clip curve.
			if(!base.SetDocument(document, isDocumentUnregister)) return false;
			this.Sections.SetDocument(document, isDocumentUnregister);
			if (this.GridMeasure != null) this.GridMeasure.SetDocument(document, isDocumentUnregister);

			if (Document != null)
			{
				vdLayout layout = OwnerLayout();
				if (layout != null)
				{
					mRender.GlobalProperties = layout.Render.GlobalProperties;
					mRender.GraphicsContext = layout.Render.GraphicsContext;
				}
				else
				{
					mRender.GlobalProperties = this.Document.GlobalRenderProperties;
				}
			}
			InitActions();

            Connect();
			return true;
		}

		/// <summary>
		/// Initializes the properties of the vdViewport object.
		/// </summary>
		public override void InitializeProperties()
		{
			// Resets through the undoable setters, then lets the base reset its part; the lists
			// are emptied in place.
			Center = new gPoint();
			Width = 1;
			Height = 1;
			ClipObj = null;
			// IdentityMatrix and CopyFrom act on the objects the getters return, so they bypass
			// the setters' history and events.
			World2ViewMatrix.IdentityMatrix();
			RenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
			ShowHidenEdges = false;
			EdgeColor = System.Drawing.Color.Empty;
			ViewCenter.CopyFrom(new gPoint());
			ViewSize = 1.0;

			VisibleFigures.RemoveAll();
			FrozenLayerList.RemoveAll();
			VisibleLayerList.RemoveAll();
			ViewportVisibilityLogic = ViewportVisibilityLogicFlag.Default;
			IgnoreModelSections.RemoveAll();
			Sections.RemoveAll();
			BkColorEx = Color.Empty;
			BkGradientColor = Color.Empty;
			BkGradientAngle = 0.0;
			IsOn = true;
            
			base.InitializeProperties();
		}

		public override void Update()
		{
			base.Update();
			// Empty extents make Draw and ZoomAll recompute them. The clip curve is updated first
			// so ModifyClipObj samples its current shape.
			mDrawingExtents = new Box();
			if (ClipObj != null)
			{
				ClipObj.Update();
                ModifyClipObj();
			}
		}

		/// <summary>
		/// Releases the resources used by the vdViewport.
		/// </summary>
		public override void Dispose()
		{
			base.Dispose();
			// A viewport that is still owned is disposed only at base level; its sections, grid,
			// actions and clip subscription are released only once it is detached.
			if (Owner != null) return;
			Sections.RemoveAll();
			if (mGridMeasured != null)
			{
				mGridMeasured.Dispose();
			}
			mGridMeasured = null;
			ActionRemoveAll(false);
			Disconnect();
		}

		public override string ToString()
		{
			return GlobalizedDictionary.Dictionary[this.GetType().Name];
		}

		public override bool IsVisible()
		{

			if (this.Deleted) return false;
			if (Document == null) return false;
			if (visibility == VisibilityEnum.Invisible) return false;
			// An empty bounding box, a missing layout or a model layout also makes the viewport
			// invisible.
			if (BoundingBox.IsEmpty) return false;

			vdLayout layout = OwnerLayout();
			if (layout == null || layout.IsModel)
				return false;
			return true;
		}

		#region UCS Routines
		private void AddCurrentWorld2UserToStack()
		{
			mWorld2UserStack.Push(new MiviTro.Geometry.Matrix(this.World2UserMatrix));
		}

		/// <summary>
		/// Sets the UCS based on a certain type
		/// </summary>
		/// <param name="ucsType">prev,view,world</param>
		public void UCS(string ucsType)
		{
			// The comparison ignores case: WORLD sets identity, VIEW takes the current
			// World2ViewMatrix and PREV steps back. Any other text, including null, does nothing.
			if (ucsType != null && string.Compare(ucsType, "WORLD", true) == 0)
			{
				this.UCS(new MiviTro.Geometry.Matrix());
			}
			else if (ucsType != null && string.Compare(ucsType, "VIEW", true) == 0)
			{
				this.UCS(World2ViewMatrix);
			}
			else if (ucsType != null && string.Compare(ucsType, ("PREV"), true) == 0)
			{
				this.UCSPrevious();
			}
		}

		/// <summary>
		/// Set the UCS absed to a matrix
		/// </summary>
		/// <param name="mat">The new UCS</param>
		public void UCS(MiviTro.Geometry.Matrix mat)
		{
			// The first call pushes the UCS in force before it, so UCSPrevious can return to it.
			// Example starting at identity I: UCS(A) leaves the stack as I, A, and UCS(B) leaves
			// I, A, B.
			if (mWorld2UserStack.Count == 0)
				mWorld2UserStack.Push(new MiviTro.Geometry.Matrix(this.World2UserMatrix));
			this.World2UserMatrix = mat;
			AddCurrentWorld2UserToStack();
		}

		/// <summary>
		/// Set the UCS based on new orgin, xDir, YDir
		/// </summary>
		public void UCS(gPoint origin, gPoint xdir, gPoint ydir)
		{
			// The axes are normalized but not made perpendicular; SetFrom receives them as given.
			MiviTro.Geometry.Vector x = new MiviTro.Geometry.Vector(xdir - origin);
			x.Normalize();

			MiviTro.Geometry.Vector y = new MiviTro.Geometry.Vector(ydir - origin);
			y.Normalize();

			MiviTro.Geometry.Matrix userMatrix = new MiviTro.Geometry.Matrix();
			userMatrix.SetFrom(origin, x, y);
			UCS(userMatrix);
		}

		/// <summary>
		/// Chages the UCS based on last stored UCS
		/// </summary>
		public void UCSPrevious()
		{
			if (mWorld2UserStack.Count == 0) return;
			mWorld2UserStack.Pop();
			MiviTro.Geometry.Matrix m = new MiviTro.Geometry.Matrix();
			if (mWorld2UserStack.Count > 0)
				m = mWorld2UserStack.Peek();
			this.World2UserMatrix = m;
		}

		#endregion

		/// <summary>
		/// The settings of the document the viewport belongs to.
		/// </summary>
		public IDocumentProperties DocProperties
		{
			get { return Document; }
		}

		#region VDraw2 Routines
		/// <summary>
		/// Add current zoom to the zoom history.
		/// </summary>
		public void AddCurentZoomToHistory()
		{
			AddCurentZoomToHistory("");
		}
		/// <summary>
		/// Add current zoom to the zoom history.
		/// </summary>
		/// <param name="commandid">If the last command add to zoom history is the same is ignoring new one</param>
		public void AddCurentZoomToHistory(string commandid)
		{
			lock (this)
			{
				// The method locks on this viewport, as ZoomPrevious does. A non-empty commandid
				// equal to the top entry's id is skipped, so repeated steps of one command store a
				// single entry; the empty id used by the parameterless overload is never skipped.
				if (commandid != "" && zoomHistoryStack.Count > 0 && zoomHistoryStack.Peek().CommandId == commandid)
					return;
				zoomHistory lastZoom = new zoomHistory(ViewCenter, ViewSize, World2ViewMatrix);
				lastZoom.CommandId = commandid;
				this.zoomHistoryStack.Push(lastZoom);
			}
		}
		/// <summary>
		/// Represents the zoom history stack
		/// </summary>
		internal Stack<zoomHistory> zoomHistoryStack = new Stack<zoomHistory>();

		/// <summary>
		/// Removes last zoom from history and changes the layout with previous one
		/// </summary>
		/// <returns>false if there is no zoom in history</returns>
		public bool ZoomPrevious()
		{
			lock (this)
			{
				// Returns false when the history is empty; otherwise restores center, size and
				// view matrix inside one "ZOOM" undo group.
				if (zoomHistoryStack.Count == 0) return false;

				zoomHistory lastZoom = zoomHistoryStack.Pop();
				if (Document != null)
                    Document.UndoHistory.StoreUndoGroup(true, "ZOOM");
				ViewCenter = lastZoom.ViewCenter;
				ViewSize = lastZoom.ViewSize;
				World2ViewMatrix = lastZoom.World2ViewMatrix;
				if (Document != null)
					Document.UndoHistory.StoreUndoGroup(false, "ZOOM");
				return true;
			}
		}

		/// <summary>
		/// Zooms the window to selected area
		/// </summary>
		public void ZoomWindow(gPoint w1, gPoint w2)
		{
			// The current view is saved first. ViewSize becomes the render's fitting size for the
			// box of the two corners, and ViewCenter becomes their midpoint; ZoomAll passes
			// corners in view coordinates.
			AddCurentZoomToHistory();
			if (Document != null)
				Document.UndoHistory.StoreUndoGroup(true, "ZOOM");
			ViewSize = this.Render.GetFittingViewSize(new Box(w1, w2));
			ViewCenter = gPoint.MidPoint(w1, w2);

			if (Document != null)
				Document.UndoHistory.StoreUndoGroup(false, "ZOOM");
		}

		/// <summary>
		/// Zoom with provided factor
		/// </summary>
		public void ZoomScale(double scalefactor)
		{
			AddCurentZoomToHistory();
			Document.UndoHistory.StoreUndoGroup(true, "ZOOM");
			// ViewSize is multiplied, so a factor of 2 shows twice the model height and 0.5 shows
			// half.
			ViewSize *= scalefactor;
			// With perspective on, the view center's Z moves by res × (scalefactor − 1), where res
			// is near minus far from the render. Example: res 10 and factor 2 raise z by 10. A res
			// at or below DefaultCompareZEquality leaves z unchanged.
			if (this.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
			{
				gPoint newCenter = new gPoint(ViewCenter);
				Vector nearfar = this.Render.GetNearFarHeight();
				double res = nearfar.x - nearfar.y;
				if (res > MiviTro.Geometry.Globals.DefaultCompareZEquality)
				{
					newCenter.z += res * scalefactor - res;
				}

				ViewCenter = newCenter;
			}
			Document.UndoHistory.StoreUndoGroup(false, "ZOOM");

		}

		/// <summary>
		/// Zooms to entire extents of drawing.
		/// </summary>
		public void ZoomAll()
		{
			if (Document == null) return;
			// The viewport's frozen layers are pushed on the document for the extents calculation
			// and popped before the limits are added.
			Document.PushLayoutFrozenLayers(this);

			// FilterDrawEntities may set the show-only flag, so ReleaseTmpProperties follows the
			// bounding-box calculation.
			vdEntities entities = FilterDrawEntities();
			if (entities == null)
				entities = Document.Model.Entities;

			Box ven = new Box(entities.GetBoundingBoxClone(true, false));
            ReleaseTmpProperties();
			mDrawingExtents = new Box(ven);

			Document.PopLayoutFrozenLayers();
			// The model limits are converted from user to world coordinates and merged with the
			// extents, so the zoom covers both.
			Box limits = new Box(Document.Model.Limits);
			limits.TransformBy(Document.Model.User2WorldMatrix);

			ven.AddBox(limits);
			ven.TransformBy(this.World2ViewMatrix);

			ZoomWindow(ven.Min, ven.Max);

		}

		/// <summary>
		/// Zooms the object that were changed in his extends
		/// </summary>
		public void ZoomExtents()
		{
			// Unlike ZoomAll, this ignores the model limits, and it falls back to ZoomAll when the
			// entities have no extents.
			if (Document == null) return;
			Document.PushLayoutFrozenLayers(this);
			vdEntities entities = this.FilterDrawEntities();
			if(entities==null) entities = Document.Model.Entities;
			Box ext = new Box(entities.GetBoundingBoxClone(true, false));
            ReleaseTmpProperties();
			mDrawingExtents = new Box(ext);
			Document.PopLayoutFrozenLayers();
			if (ext.IsEmpty)
			{
				ZoomAll();
				return;
			}

			// The extents are moved into view coordinates with the render's current matrix before
			// fitting.
			ext.TransformBy(Render.CurrentMatrix);

			gPoint currentCenter;
			double currentSize = this.Render.GetFittingViewSize(ext, out currentCenter);

			// The previous view is saved only after the fit has been computed.
			AddCurentZoomToHistory();
			Document.UndoHistory.StoreUndoGroup(true, "ZOOM");

			ViewCenter = currentCenter;
			ViewSize = currentSize;

			Document.UndoHistory.StoreUndoGroup(false, "ZOOM");
		}

		/// <summary>
		/// Set the propoerties of the viewport from a saved view
		/// </summary>
		public void SetFromView(MiviTro.Professional.vdPrimaries.vdView view)
		{
			// Each value goes through its undoable setter, and the view matrix is applied last.
			ViewCenter = view.ViewCenter;
			LensAngle = view.ViewLensAngle;
			FocalLength = view.ViewFocalLength;
			PerspectiveMod = view.ViewPerspectiveMod;
			RenderMode = view.ViewRenderMode;
			ViewSize = view.ViewSize;
			World2ViewMatrix = view.ViewWorldToViewMatrix;
		}


		#endregion

		#region Internal Functions
		/// <summary>
		/// Gets the layout that owns the viewport
		/// </summary>
		public vdLayout OwnerLayout()
		{
			// A viewport lives in an entities collection whose owner is the layout; any other
			// owner chain, or a missing document, gives null.
			if (Document == null) return null;
			if (Owner == null) return null;
			if (Owner.Owner == null || !(Owner.Owner is vdLayout))
				return null;
			return (vdLayout)Owner.Owner;
		}

		/// <summary>
		/// Draws the model straight into the window render instead of a bitmap: it clips to the
		/// boundary, sets the scale multiplier to ViewportScale, and builds a matrix that maps this
		/// viewport's view onto the rectangle around Center. Everything pushed or changed is
		/// restored in finally, even when drawing throws.
		/// </summary>
		MiviTro.Render.vdRender.DrawStatus DrawTransparent(vdRender WindowRender)
		{

            MiviTro.Render.vdRender.DrawStatus status = WindowRender.StatusDraw;
			double saveScale = WindowRender.VportScaleMultiplier;
			WindowRender.PushClipPerigram(WindowRender.CurrentMatrix, ClipBoundaryPoints, MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection);
			WindowRender.VportScaleMultiplier = this.ViewportScale;
			WindowRender.ActiveRender.VportScaleMultiplier = this.ViewportScale;
			WindowRender.PushMatrix(new MiviTro.Geometry.Matrix());
			MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
			// The steps are a translation by −ViewCenter, a scale by 1/ViewportScale, and a
			// translation to Center as seen by the window render; the viewport's own view matrix
			// is then multiplied in front.
			mat.TranslateMatrix(new gPoint() - this.ViewCenter);
			mat.ScaleMatrix(1.0 / this.ViewportScale, 1.0 / this.ViewportScale, 1.0);
			mat.TranslateMatrix(WindowRender.CurrentMatrix.Transform(this.Center));
            WindowRender.SetCurrentMatrix(this.Render.CurrentMatrix * mat);
			WindowRender.Refresh();

			Color savedClrFortrans = WindowRender.BkColor;
			object o = WindowRender.ForceSetOwnerObject(this);
			try
			{
				// A RaiseOnDrawBackground handler that returns true draws the background itself;
				// otherwise BkColorEx clears it.
				if (!Document.RaiseOnDrawBackground(WindowRender))
					WindowRender.Clear(BkColorEx);

                status = Document.Model.PureDrawEntities(FilterDrawEntities(), this, WindowRender, null, false);

				
			}
			finally
			{
                WindowRender.BkColor = savedClrFortrans;
				WindowRender.ForceSetOwnerObject(o);
				this.ReleaseTmpProperties();
				WindowRender.PopMatrix();
				WindowRender.VportScaleMultiplier = saveScale;
				WindowRender.ActiveRender.VportScaleMultiplier = saveScale;
				WindowRender.PopClipPerigram();
                WindowRender.UpdateProperties();
				WindowRender.Refresh();
                // Only a status other than Successed is copied back to the window render.
                if (status != MiviTro.Render.vdRender.DrawStatus.Successed) WindowRender.StatusDraw = status;
			}
			return status;
		}

		/// <summary>
		/// A translation by −ViewCenter followed by a scale of 1/ViewportScale; unlike
		/// DrawTransparent it adds neither the view matrix nor the Center offset.
		/// </summary>
		internal MiviTro.Geometry.Matrix GetViewPortToLayoutMatrix()
		{
			MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
			mat.TranslateMatrix(ViewCenter * (-1));
			mat.ScaleMatrix(1d / ViewportScale, 1d / ViewportScale, 1d);
			return mat;
		}

		/// <summary>
		/// Copies the render's content to its control under a lock on that control, with the
		/// render's timer stopped during the copy and restarted after it.
		/// </summary>
		internal void RefreshGraphics(vdRender render)
		{
			if (render == null) return;
			if (Document == null) return;

			if (render.GraphicsContext == null || (object)render.GraphicsContext.control == null)
				return;
			lock (render.GraphicsContext.control)
			{
				render.InitTimer(false);
				render.Refresh(render.GraphicsContext.ControlGraphics, render.OwnerGraphicsOffset.X,render.OwnerGraphicsOffset.Y);
				render.InitTimer(true);
			}
		}

		/// <summary>
		/// Hooked to the clip render in Draw when the window render has timer events on.
		/// </summary>
		private void render_OnTimerPassed(object sender)
		{
			RefreshGraphics(sender as vdRender);
		}

	


		/// <summary>
		/// Collects the enabled model sections not named in IgnoreModelSections, then this
		/// viewport's enabled sections. The size check runs before each add, so at most seven are
		/// returned. Example: ten enabled model sections give the first seven and no viewport
		/// sections.
		/// </summary>
		public vdSectionClips AppliedSections()
		{
			vdSectionClips res = new vdSectionClips();

			foreach (vdSectionClip sectionClipModel in this.Document.Model.Sections)
            {
                if (IgnoreModelSections.Contains(sectionClipModel.Name, true) == false && sectionClipModel.Enable)
                {
                    if (res.Count > 6)
                        break;
                    res.AddItem(sectionClipModel);
                }
            }

			foreach (vdSectionClip sectionClipViewport in this.Sections)
			{
				if(sectionClipViewport.Enable)
				{
					if (res.Count > 6)
						break;
				res.AddItem(sectionClipViewport);
				}
			}
			return res;
		}


		#endregion
		#endregion

		#region PushPopFrozenLayers

		/// <summary>
		/// Each call should be matched by PopFrozenLayers, which pops the document's frozen-layer
		/// state.
		/// </summary>
		public void PushFrozenLayers()
		{
			Document.PushLayoutFrozenLayers(this);
		}

		public void PopFrozenLayers()
		{
			Document.PopLayoutFrozenLayers();
		}
		#endregion

		#region private Members
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("ShareLists")]
        [GlobalizedDescription("Controls the sharing of opengl lists for viewport entities.")]
        [NeedRedraw]
        public MiviTro.Professional.vdObjects.vdDocument.ShareListsEnum ShareLists
        {
            // Not undoable; when drawing, DocumentDefault defers to Document.ShareLists.
            get { return this.mShareLists; }
            set { this.mShareLists = value; }
        }
        MiviTro.Professional.vdObjects.vdDocument.ShareListsEnum mShareLists =MiviTro.Professional.vdObjects.vdDocument.ShareListsEnum.DocumentDefault;
        /// <summary>
        /// Image boxes recorded per tile while a render format scans, keyed by window render id,
        /// viewport id and tile index, and replayed on the next non-scan pass.
        /// </summary>
        System.Collections.Generic.Dictionary<string, MiviTro.Geometry.Box> mRenderFormatBinds = new System.Collections.Generic.Dictionary<string, Box>();
		
        #endregion

		/// <summary>
		/// Draws this vdViewport object using the specified window render.
		/// </summary>
		public override vdRender.DrawStatus Draw(vdRender WindowRender)
		{
			// Drawing fails without a document; in a model layout nothing is drawn and success is
			// returned.
			if (Document == null) return vdRender.DrawStatus.Failed;
			vdRender.DrawStatus status = vdRender.DrawStatus.Successed;

			vdLayout layout = OwnerLayout();
			if (layout != null && layout.IsModel)
				return status;


			// The base draw runs first; content and frame are drawn only when it succeeds.
			MiviTro.Render.vdRender.DrawStatus viewportStatus = base.Draw(WindowRender);

			if (viewportStatus == vdRender.DrawStatus.Successed)
			{
				this.ModifyClipObj();
				// The maximized view applies only on screen output.
				bool canDrawViewMaximized = this.CanDrawViewMaximized && WindowRender.Display == vdRender.DisplayMode.SCREEN;

				double angle, length, posRot;
				Vector vector;

				// vector is the view direction and posRot the twist taken from the window matrix;
				// the check below needs a straight top view with no twist.
				WindowRender.CurrentMatrix.GetWorldToViewProperties(out vector, out angle, out length, out posRot);

				bool isSlectMode = WindowRender.Display == MiviTro.Render.vdRender.DisplayMode.SCREEN_SELECT;

				#region Render Content
				// Model content is rendered only for a viewport that is on, in a flat, untwisted,
				// non-perspective view without edge drawing or blending, and not for action,
				// selection or 3D primitive renders. Otherwise only the frame below is drawn.
				if (layout != null && IsOn && !(WindowRender is ActionWrapperRender) && isSlectMode == false
					&& vector.Equals(0.0, 0.0, 1.0, MiviTro.Geometry.Globals.DefaultVectorEquality)
					&& Geometry.Globals.AreEqualAngle(posRot, 0.0)
					&& WindowRender.IsPerspectiveModeOn == false
					&& WindowRender.IsDrawEdgeOn == false
					&& WindowRender.IsBlendingOn == false
					&& !(WindowRender is RenderFormats.PrimitiveRender3d))
				{

					// The window render serves as the layout render while drawing, so the
					// rectangle properties read its values; it is reset to null at the end.
					this.Render.LayoutRender = WindowRender;
					

					// The tile loop overwrites saveViewSize, saveCenter, saveTopleft and the
					// sizes, so savepureViewSize and the "2" copies restore the render afterwards.
					double saveViewSize = ViewSize;
					gPoint saveCenter = new gPoint(ViewCenter);
					Point saveTopleft = new Point(this.Render.UpperLeft.X, this.Render.UpperLeft.Y);
					int saveWidth = this.Render.Width, saveHeight = this.Render.Height;
					double savepureViewSize = this.Render.Pure_ViewSize;
					gPoint saveCenter2 = new gPoint(ViewCenter);
					Point saveTopleft2 = new Point(this.Render.UpperLeft.X, this.Render.UpperLeft.Y);
					int saveWidth2 = this.Render.Width, saveHeight2 = this.Render.Height;

					bool canUseProgressMeter = WindowRender.CanUseProgressMeter;

					if (saveWidth > 0 && saveHeight > 0)
					{
						// An empty cached model box triggers a full bounding-box calculation and
						// clears mDrawingExtents so it is rebuilt below.
						Box existingExtends = new Box(Document.Model.Entities.InternalGetBoundingBox());
						if (existingExtends.IsEmpty)
						{
							Document.Model.Entities.GetBoundingBox(true, true, canUseProgressMeter);
							mDrawingExtents = new Box();
						}

						// Modify events and undo recording are suspended and the viewport's frozen
						// layers applied; all three are undone after drawing.
						Document.FreezeModifyEvents.Push(true);
						Document.UndoHistory.PushEnable(false);
						Document.PushLayoutFrozenLayers(this);
						// dontTrusOpengl selects the GDI+ bitmap path. It is set for the
						// Wire2dGdiPlus mode and for 2D wireframe printing with
						// PrintAsAPIWhenPossible, and cleared whenever perspective is on.
						bool dontTrusOpengl = this.Render.RenderMode == vdRender.Mode.Wire2dGdiPlus;
						if (this.Render.IsWire2d && WindowRender.PrinterObject != null && ((MiviTro.Professional.vdObjects.vdPrint)WindowRender.PrinterObject).PrintAsAPIWhenPossible == true)
						{
							dontTrusOpengl = true;//opengl are not ok for maximun zoom
						}

						if (this.Render.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
							dontTrusOpengl = false;

						// Drawing without an off-screen bitmap is used when printing through a
						// non-OpenGL render with dontTrusOpengl set, and always when scanning
						// entities.
						bool dontUseMemDc = WindowRender.ActiveRender is MiviTro.Render.vdrawglRender == false && WindowRender.IsPrinting == true && dontTrusOpengl;

						if (WindowRender.Display == MiviTro.Render.vdRender.DisplayMode.SCAN_ENTITIES)
							dontUseMemDc = true;

						if (dontUseMemDc)
						{
							status = this.DrawTransparent(WindowRender);
						}
						else
						{
							// The extents are rebuilt when empty or when the model box was just
							// recalculated.
							if (mDrawingExtents.IsEmpty || existingExtends.IsEmpty)
								mDrawingExtents = Document.Model.Entities.GetBoundingBoxClone(true, canUseProgressMeter);

							Box drawingExtentsSave = new Box(mDrawingExtents);

							
							// The boundary and whether it is a plain rectangle are computed once
							// and reused by every tile for clipping and compositing.
							gPoints clipPointsSave = this.ClipBoundaryPoints;
							bool simplePerigram = IsClipBoundaryPointsSimple(clipPointsSave);

							// The GDI+ bitmap path needs a GDI+ window render, no perspective and
							// dontTrusOpengl; a vdLayoutSplit on screen never uses it.
							bool useBitmap = WindowRender.ActiveRender is MiviTro.Render.GDIPlusRender && this.Render.IsPerspectiveModeOn == false && dontTrusOpengl;
							if (useBitmap)
							{
								if (WindowRender.OwnerObject is MiviTro.Professional.vdPrimaries.vdLayoutSplit && WindowRender.Display == MiviTro.Render.vdRender.DisplayMode.SCREEN)
									useBitmap = false;
							}
							#region clip rendering
							// dontdrawbmp keeps the bitmap decision for the compositing step: on
							// the bitmap path tiles draw straight onto the window's bitmap, so no
							// copy is needed.
							bool dontdrawbmp = useBitmap;

							RenderFormats.RenderFormat rfRend = WindowRender as RenderFormats.RenderFormat;
							string imageidtag = WindowRender.Id.ToString() + this.Id.ToString();
							string imageid = imageidtag;
							int loopindex = 0;
							int gridSizeSave = this.Render.GlobalProperties.MaxBmpMemorySize;
							int maxMemUsage = 0;
							// When printing, the memory budget comes from MaxBmpMemorySize: values
							// at or below 65535 are replaced by 67108864, and the result is capped
							// at 268435456. Example: a setting of 1000 becomes 67108864. When not
							// printing, 0 is passed.
							if (WindowRender.IsPrinting)
							{
								maxMemUsage = this.Render.GlobalProperties.MaxBmpMemorySize;
								if (maxMemUsage <= 65535)
									maxMemUsage = 67108864;
								maxMemUsage = Math.Min(maxMemUsage,268435456);
							}


							Size maxrendering = new Size(0, 0);
							// OpenGL printing with a window handle also limits tile size to the
							// layout's MaxRenderingScreenSize; otherwise 0 by 0 is passed.
							if (WindowRender.IsPrinting && this.Render.IsOpenGLRender && this.Render.WindowControlHandle!=IntPtr.Zero)
							{
								maxrendering=layout.Render.GlobalProperties.MaxRenderingScreenSize;
							}

							// SplitRender divides the viewport's pixel area into tiles, each with
							// its own view center, view size and offset. maxMemUsage is passed by
							// ref, and the value that comes back is kept in MaxBmpMemorySize until
							// it is restored after the loop.
							MiviTro.Generics.vdArray<MiviTro.Professional.Utilities.vdRenderViewProperties> res = MiviTro.Professional.Utilities.vdGlobals.SplitRender(new MiviTro.Professional.Utilities.vdRenderViewProperties(saveViewSize, saveCenter, saveWidth, saveHeight,new Point(0,0),this.Render.PerspectiveMod), ref maxMemUsage,maxrendering.Width,maxrendering.Height);
							this.Render.GlobalProperties.MaxBmpMemorySize = maxMemUsage;

							Point savedUpperLeft = new Point(saveTopleft.X,saveTopleft.Y);
							
							// A scanning render format starts a fresh set of image binds.
							if (rfRend != null && rfRend.IsScanMode)
							{
								this.mRenderFormatBinds.Clear();
							}


							foreach (MiviTro.Professional.Utilities.vdRenderViewProperties resItem in res)
							{
								// Each tile's offset is relative to the viewport's saved
								// upper-left corner.
								loopindex++;
								saveWidth = resItem.mWidth;
								saveHeight = resItem.mHeight;
								saveTopleft = new Point(savedUpperLeft.X + resItem.mUL.X, savedUpperLeft.Y + resItem.mUL.Y);
								saveCenter = resItem.mViewCenter;
								saveViewSize = resItem.mViewSize;

								imageid = imageidtag + "_" + loopindex.ToString();
								MiviTro.Render.vdRender clipRender = null;
								// A non-scanning render format draws no geometry here unless the
								// bitmap path is used: it replays the image recorded for this tile
								// during scanning, clipped to the boundary, and clipRender stays
								// null.
								if (rfRend != null && rfRend.IsScanMode == false && dontdrawbmp == false)
								{
									if (mRenderFormatBinds.ContainsKey(imageid))
									{
										WindowRender.PushClipPerigram(WindowRender.CurrentMatrix, clipPointsSave, MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection);
										Box ext = mRenderFormatBinds[imageid];
										Matrix mat = new Matrix();
										mat.TranslateMatrix(ext.Min);
										WindowRender.PushToViewMatrix();
										WindowRender.PushMatrix(mat);
										WindowRender.DrawImage(imageid, null, ext.Width, ext.Height);
										WindowRender.PopMatrix();
										WindowRender.PopMatrix();
										WindowRender.PopClipPerigram();
									}
								}
								else
								{

									if (useBitmap)
									{
										// The bitmap path draws with a fresh GDI+ render straight
										// into the window's memory bitmap and graphics, at the
										// tile's position.
										clipRender = new GDIPlusRender(null);
										clipRender.MatchProperties(this.Render);
										clipRender.GlobalProperties = Document.GlobalRenderProperties;
										clipRender.MemoryBitmap = WindowRender.MemoryBitmap;
										clipRender.graphics = WindowRender.graphics;

										clipRender.UpperLeft = saveTopleft;
										clipRender.Width = saveWidth;
										clipRender.Height = saveHeight;
										clipRender.OwnerGraphicsOffset = new Point(0, 0);

									}
									else
									{
										// The other paths render into a bitmap sized to the
										// visible part of the tile: the whole tile when
										// SplitRender made several (div > 1), otherwise its
										// intersection with the client area. Example: a tile at
										// (−50,0) sized 200x100 in an 800x600 client gives a
										// 150x100 bitmap.
										Rectangle clientClipRect = new Rectangle(saveTopleft.X, saveTopleft.Y, saveWidth, saveHeight);
										Rectangle frameClientRect = WindowRender.ClientRectangle;
										Rectangle intersectrect = Rectangle.Empty;
										if (resItem.div > 1)
											intersectrect = clientClipRect;

										if (intersectrect.IsEmpty && clientClipRect.IntersectsWith(frameClientRect))
										{
											intersectrect = clientClipRect;
											intersectrect.Intersect(frameClientRect);                                    
										}
										if (intersectrect.IsEmpty == false)
										{
											bool canDrawRegion = true;
											Rectangle ivalidrect = Rectangle.Empty;
											// With a single tile and a pending invalid rectangle,
											// only the invalid part is redrawn, shifted into tile
											// coordinates. Example: a tile at (100,50) with
											// invalid rectangle (150,60,20,20) gives
											// (50,10,20,20). An invalid area outside the tile
											// skips the tile.
											if (WindowRender.IvalidateRect.IsEmpty == false && resItem.div == 1)
											{
												ivalidrect = WindowRender.IvalidateRect;
												ivalidrect.Intersect(intersectrect);
												if (ivalidrect.IsEmpty || ivalidrect.Width == 0 || ivalidrect.Height == 0)
												{
													canDrawRegion = false;
												}
												else
												{
													ivalidrect.Offset(-Math.Max(0, saveTopleft.X), -Math.Max(0, saveTopleft.Y));
												}
											}
											if (canDrawRegion)
											{

												// On screen with a window handle, the viewport's own
												// render is reused; otherwise a temporary
												// MultiRender copies its properties and is destroyed
												// after drawing.
												if (WindowRender.WindowControlHandle != IntPtr.Zero && WindowRender.Display == vdRender.DisplayMode.SCREEN)
												{
													this.mRender.IsDrawable = true;
													clipRender = this.Render;
												}
												else
												{
													clipRender = new MultiRender();
													clipRender.MatchProperties(this.Render);
													clipRender.GlobalProperties = Document.GlobalRenderProperties;
												}

												clipRender.UpperLeft = new Point(0, 0);
												clipRender.Width = saveWidth;
												clipRender.Height = saveHeight;

												// The offset places a single tile's bitmap when it
												// is composited; split tiles use saveTopleft at
												// compositing time instead.
												clipRender.OwnerGraphicsOffset = saveTopleft;
												if (resItem.div > 1)
													clipRender.OwnerGraphicsOffset = new Point(0, 0);

												clipRender.IvalidateRect = ivalidrect;
												clipRender.MemoryBitmap = new Bitmap(intersectrect.Width, intersectrect.Height, MiviTro.Render.BitmapWrapper.DefaultPixelFormat);
												clipRender.MemoryBitmap.SetResolution(WindowRender.DpiY, WindowRender.DpiY);
												clipRender.graphics = Graphics.FromImage(clipRender.MemoryBitmap);
											}
										}

									}
								}

								if (clipRender != null)
								{
									// While the tile draws, the window timer is stopped and the
									// window render unlocked and refreshed; the timer restarts
									// after cleanup, and the render is locked again at the end of
									// the iteration.
									WindowRender.InitTimer(false);

									if (WindowRender.IsLock)
										WindowRender.UnLock();
									WindowRender.Refresh();

                                    MiviTro.Render.vdRender.MatchGraphicsProperties(clipRender.graphics, WindowRender.graphics);
									
                                    clipRender.ViewCenter = saveCenter;
                                    clipRender.ViewSize = saveViewSize;

									// ActivePureDrawEntities is set only around assigning
									// DrawingExtents to the clip render.
									Document.ActivePureDrawEntities = clipRender;
									clipRender.DrawingExtents = drawingExtentsSave;
									Document.ActivePureDrawEntities = null;

									// The window's palette is shared with the viewport render and,
									// for a separate clip render, copied to it together with the
									// window's background color.
									this.Render.Palette = WindowRender.Palette;
									if ((Object)this.Render != (Object)clipRender)
									{
										clipRender.Palette = this.Render.Palette;
										clipRender.BkColor = WindowRender.BkColor;
									}


									MiviTro.Render.vdRender.ColorDisplay clDispSaved = clipRender.ColorPalette;
									// A Default palette inherits the window's for this draw, and
									// the original value is restored after drawing.
									if (clipRender.ColorPalette == MiviTro.Render.vdRender.ColorDisplay.Default)
										clipRender.ColorPalette = WindowRender.ColorPalette;

									clipRender.Display = WindowRender.Display;
									// The viewport's break-on-message method wins when it is set,
									// otherwise the window's is used; after drawing the viewport's
									// is reset to None.
									if (this.Render.BreakOnMessage != MiviTro.WinMessages.MessageManager.BreakMessageMethod.None)
									{
										clipRender.BreakOnMessage = this.Render.BreakOnMessage;
									}
									else
									{
										clipRender.BreakOnMessage = WindowRender.BreakOnMessage;
									}
									clipRender.OwnerObject = this;
									clipRender.Init();

									vdRender.Mode saveRenderMode = Document.Model.Render.RenderMode;

									// The model render temporarily takes this viewport's render
									// mode and is initialised. For an OpenGL clip render, a
									// Lock/UnLock pair is issued on the model render when its
									// context is not yet created.
									Document.Model.Render.RenderMode = this.Render.RenderMode;
									Document.Model.Render.Init();

									if (clipRender.IsOpenGLRender && Document.Model.Render.IsContextCreated == false)
									{
										Document.Model.Render.Lock();
										Document.Model.Render.UnLock();
									}

									// With sharing on, the clip render shares display lists with
									// the model render; otherwise it shares only with itself.
									MiviTro.Professional.vdObjects.vdDocument.ShareListsEnum shareListSave = this.ShareLists;
									if (shareListSave == MiviTro.Professional.vdObjects.vdDocument.ShareListsEnum.DocumentDefault)
										shareListSave = Document.ShareLists;
									if (shareListSave == MiviTro.Professional.vdObjects.vdDocument.ShareListsEnum.On)
									{
										//share lists
										MiviTro.Render.vdRender.ShareLists(Document.Model.Render.ActiveRender, clipRender.ActiveRender);
									}
									else
									{
										MiviTro.Render.vdRender.ShareLists(clipRender.ActiveRender, clipRender.ActiveRender);
									}

                                    clipRender.StartDraw(true);

									if (clipRender.Started)
									{
										if (useBitmap)
										{
											// On the bitmap path the boundary clip is pushed on
											// the clip render, mapped through World2Pixelmatrix
											// times Pixel2ViewMatrix; the other paths clip when
											// compositing.
											clipRender.PushClipPerigram(WindowRender.World2Pixelmatrix*clipRender.Pixel2ViewMatrix, clipPointsSave, MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection);
										}

										if (this.GridMeasure != null)
											this.GridMeasure.StartRendering(clipRender);
										try
										{
											if (WindowRender.IsTimerEventOn())
											{
												clipRender.OnTimerPassed += new vdRender.TimerPassed(render_OnTimerPassed);
												clipRender.InitTimer(true);
											}

											// A background handler that returns true draws the
											// background; otherwise BkColorEx clears the tile, and
											// the palette then adjusts foreground colors to that
											// background.
											if (!Document.RaiseOnDrawBackground(clipRender))
												clipRender.Clear(BkColorEx);

											if (this.Render.Palette != null)
											{
												this.Render.Palette.SetBkColorFixForground(clipRender.BkColor);
											}

											// Drawing exceptions are reported through
											// RaiseGenericError instead of escaping, so the
											// cleanup below still runs.
											status = Document.Model.PureDrawEntities(FilterDrawEntities(), this, clipRender, null, canUseProgressMeter);
											ReleaseTmpProperties();
											
										}
										catch (Exception ex)
										{
											Document.RaiseGenericError("vdViewport.Draw",ex.Message);
										}

										if (useBitmap)
										{
											clipRender.PopClipPerigram();
										}

                                        clipRender.EndDraw();
										if ((Object)this.Render != (Object)clipRender)
										{
											// A separate clip render's extents are copied back to
											// the viewport render.
											this.Render.DrawingExtents = clipRender.DrawingExtents;
										}


										clipRender.OnTimerPassed -= new vdRender.TimerPassed(render_OnTimerPassed);
										clipRender.InitTimer(false);
										this.Render.BreakOnMessage = MiviTro.WinMessages.MessageManager.BreakMessageMethod.None;
										if(this.Render.GraphicsContext!=null)
											this.Render.GraphicsContext.NeedRedraw = status == vdRender.DrawStatus.Break;
										this.Render.StatusDraw = status;
										if (status != vdRender.DrawStatus.Successed) WindowRender.StatusDraw = status;
									}

									clipRender.ColorPalette = clDispSaved;

									Document.Model.Render.RenderMode = saveRenderMode;
									WindowRender.UpdateProperties();

									
									// Compositing runs only when the tile was not drawn straight
									// onto the window's bitmap.
									if (useBitmap == false)
									{

									  if (useBitmap == false)
									  {
										WindowRender.PushClipPerigram(WindowRender.CurrentMatrix, clipPointsSave, MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection);
									  }
									  if (dontdrawbmp == false)
									  {
										  // A render format receives the tile as an ImageBind
										  // copied from the bitmap; its pixel box is mapped into
										  // view coordinates and stored under imageid for later
										  // replay.
										  if (rfRend != null)
										  {
											  
											
											  WindowRender.Lock();
											  
											  ImageBind image = null;

											  image = new ImageBind();
											  
											  image.SelectImage(new Bitmap(clipRender.MemoryBitmap));
											  image.InterpolationMode = ImageBind.ImageInterpolationMode.NearestNeighbor;
											  
											  
											  
											  MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();

											  // Split tiles are stretched back to their original
											  // pixel size and placed at the tile corner; a single
											  // tile only needs its offset.
											  if (resItem.div > 1)
											  {
												  mat.ScaleMatrix((double)resItem.mOriginalWidth / (double)(image.Width), (double)resItem.mOriginalHeight / (double)(image.Height), 1.0);
												  mat.TranslateMatrix((double)saveTopleft.X, (double)saveTopleft.Y, 0.0);
											  }
											  else
											  {
												  mat.TranslateMatrix(Math.Max(0, clipRender.OwnerGraphicsOffset.X), (double)Math.Max(0, clipRender.OwnerGraphicsOffset.Y), 0.0);
											  }

											  mat.Multiply(WindowRender.Pixel2ViewMatrix) ;

											  MiviTro.Geometry.Box sz = new Box(new gPoint(),new gPoint(image.Width,image.Height));
											  sz.TransformBy(mat);
											  mat = new Matrix();
											  mat.TranslateMatrix(sz.Min);
											  WindowRender.PushToViewMatrix();
											  WindowRender.PushMatrix(mat);
											  WindowRender.DrawImage(imageid, image, sz.Width, sz.Height);
											  this.mRenderFormatBinds.Add(imageid, sz);
											  WindowRender.PopMatrix();
											  WindowRender.PopMatrix();
											  WindowRender.UnLock();

										  }
										  else
										  {

											  // For GDI output the clip region is saved and, when
											  // the boundary is a plain rectangle, reset; the
											  // saved region is restored after the copy.
											  System.Drawing.Region saveClipRegion = WindowRender.graphics.Clip;
											  if (simplePerigram)
											  {
												  WindowRender.graphics.ResetClip();
											  }
											  if (resItem.div == 1)
											  {
												  // A partial redraw copies only the invalid
												  // rectangle, using SourceCopy and nearest-neighbour
												  // settings, so destination pixels are replaced
												  // without blending; the previous Graphics settings
												  // are restored afterwards.
												  if (clipRender.IvalidateRect.IsEmpty == false)
												  {
													  Rectangle rect = clipRender.IvalidateRect;

													  rect.Offset(Math.Max(0, clipRender.OwnerGraphicsOffset.X), Math.Max(0, clipRender.OwnerGraphicsOffset.Y));
													  System.Drawing.Graphics g = WindowRender.graphics;
													  System.Drawing.Drawing2D.CompositingMode saveMode = g.CompositingMode;
													  System.Drawing.Drawing2D.PixelOffsetMode savePixelOffsetMode = g.PixelOffsetMode;
													  System.Drawing.Drawing2D.SmoothingMode saveSmoothingMode = g.SmoothingMode;
													  System.Drawing.Drawing2D.CompositingQuality saveQuality = g.CompositingQuality;
													  System.Drawing.Drawing2D.InterpolationMode saveInterpMode = g.InterpolationMode;


													  g.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceCopy;
													  g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality;
													  g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed;
													  g.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighSpeed;
													  g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor;

													  WindowRender.graphics.DrawImage(clipRender.MemoryBitmap, rect, clipRender.IvalidateRect, GraphicsUnit.Pixel);
													  g.CompositingMode = saveMode;
													  g.PixelOffsetMode = savePixelOffsetMode;
													  g.SmoothingMode = saveSmoothingMode;
													  g.CompositingQuality = saveQuality;
													  g.InterpolationMode = saveInterpMode;

												  }
												  else
												  {
													  // Copies the whole tile at its offset; the last
													  // argument is true only when the clip render has a
													  // clear color and the boundary is a plain rectangle.
													  vdRender.DrawImageUnscaled(WindowRender.graphics, clipRender.MemoryBitmap, Math.Max(0, clipRender.OwnerGraphicsOffset.X), Math.Max(0, clipRender.OwnerGraphicsOffset.Y), !clipRender.IsClearColorEmpty && simplePerigram);

												  }
											  }
											  else
											  {
												  if (resItem.div > 1)
												  {
													  // A split tile's bitmap is stretched into its
													  // original width and height at the tile corner.
													  WindowRender.graphics.DrawImage(clipRender.MemoryBitmap, new Rectangle(saveTopleft.X, saveTopleft.Y, resItem.mOriginalWidth, resItem.mOriginalHeight),
													  0, 0, clipRender.MemoryBitmap.Width, clipRender.MemoryBitmap.Height, GraphicsUnit.Pixel);
												  }
												  else
												  {
													  vdRender.DrawImageUnscaled(WindowRender.graphics, clipRender.MemoryBitmap, Math.Max(0, clipRender.OwnerGraphicsOffset.X), Math.Max(0, clipRender.OwnerGraphicsOffset.Y), !clipRender.IsClearColorEmpty && simplePerigram);
												  }

											  }
											  WindowRender.graphics.Clip = saveClipRegion;
										  }
									  }
									  if (useBitmap == false)
									  {
										  WindowRender.PopClipPerigram();
									  }
									  // The tile's own bitmap and graphics are disposed here; on
									  // the bitmap path they belong to the window render and are
									  // only unlinked below.
									  clipRender.graphics.Dispose();
									  clipRender.MemoryBitmap.Dispose();
									}
									clipRender.graphics = null;
									clipRender.MemoryBitmap = null;

									// A temporary clip render is destroyed; the viewport's own
									// render is kept.
									if ((Object)clipRender != (Object)this.Render)
									{
										clipRender.Destroy(false);
										clipRender.OwnerObject = null;
									}
									clipRender.IvalidateRect = Rectangle.Empty;
									WindowRender.InitTimer(true);
								}
								this.mRender.IsDrawable = false;

								// The window render is locked again after each tile, and an OpenGL
								// render refreshes its pixels.
								if (!WindowRender.IsLock)
								{
									WindowRender.Lock();
									if (WindowRender.IsOpenGLRender)
									((WindowRender.ActiveRender as MiviTro.Render.IvdOpenGLRender)).UpdatePixels(null, 0.0, 0.0);
								}
							}


							// After a non-scan pass the replayed binds are discarded.
							if (rfRend!=null && rfRend.IsScanMode == false)
							{
								this.mRenderFormatBinds.Clear();
							}
							this.Render.GlobalProperties.MaxBmpMemorySize = gridSizeSave;
							#endregion
						}
						Document.PopLayoutFrozenLayers();
						Document.FreezeModifyEvents.Pop();
						Document.UndoHistory.PopEnable();
					}

					// The window render is unlinked and the viewport render gets its pre-draw view
					// and pixel geometry back.
					this.Render.LayoutRender = null;

					this.Render.ViewSize = savepureViewSize;
					this.Render.ViewCenter = saveCenter2;
					this.Render.OwnerGraphicsOffset = new Point(0, 0);
					this.Render.UpperLeft = saveTopleft2;
					this.Render.Width = saveWidth2;
					this.Render.Height = saveHeight2;
				}
				#endregion

				// The frame is skipped while the maximized view is in use.
				if (canDrawViewMaximized == false)
				{
					// In selection mode the boundary is drawn filled as well as outlined, so a
					// pick inside the viewport hits it.
					if (isSlectMode)
					{
						WindowRender.DrawSolidPolygon(this, ClipBoundaryPoints, vdRender.PolygonType.Simple);
						WindowRender.DrawPLine(this, ClipBoundaryPoints, 0);
					}
					else if (Layer == null || Layer.Frozen == false || Document.ActiveLayOut.ActiveViewPort == this)
					{
						// The frame is drawn when the layer is missing or not frozen, or for the
						// active viewport, and never inside a vdLayoutSplit layout.
						if (layout == null ||!(layout is vdLayoutSplit))
						{
							lock (this)
							{
								vdGdiPenStyle penStyleSaved = new vdGdiPenStyle();
								penStyleSaved.CopyFrom(WindowRender.PenStyle);

								// The active viewport's frame is drawn at twice the pixel size.
								if (Document.ActiveLayOut.ActiveViewPort == this)
								{
									penStyleSaved.SetStdWidth(WindowRender.PixelSize * 2);
								}
								WindowRender.PushPenstyle(penStyleSaved);

								gPoints clip = ClipBoundaryPoints;
								// A pending clone from MatchProperties supplies the outline until
								// ClipObj is assigned.
								if (this.mTmpClone != null)
								{
									clip = this.mTmpClone.GetSamplePoints(0, 0);
									this.mTmpClone.ECSMatrix.Transform(clip);				
								}

								WindowRender.DrawPLine(this, clip);
								WindowRender.PopPenstyle();
							}
						}
					}
				}

			}
			AfterDraw(WindowRender);
			// A Break from content drawing is returned; otherwise the base draw's status is, so
			// other content failures reach only WindowRender.StatusDraw.
			if (status == MiviTro.Render.vdRender.DrawStatus.Break) return status;
			return viewportStatus;
		}

        /// <summary>
        /// Transforms this vdViewport object using the specified vdMatrix object.
        /// </summary>
        public override void Transformby(MiviTro.Geometry.Matrix mat)
		{
			// Identity matrices are ignored. Center is moved by mat, and Width and Height are
			// multiplied by the XY scale of ECSMatrix*mat before the base transforms the ECS.
			// Example: a uniform scale of 2 with an identity ECS turns 4x2 into 8x4.
			if (mat.IsUnitMatrix()) 
				return;


			MiviTro.Geometry.MatrixProperties newMat =  (this.ECSMatrix*mat).Properties;
			Center = mat.Transform(Center);
			Width *= newMat.GetScaleXY();
			Height *= newMat.GetScaleXY();

			base.Transformby(mat);
		}

		void ISupportResolveReferenceObjects.OnAddToSameSelection(vdSelection selset)
		{
			// Selecting the viewport also adds its clip curve to the selection without checks.
			selset.AddItem(this.ClipObj, true, vdSelection.AddItemCheck.Nochecking);
		}

		public override bool getOsnapPoints(Geometry.Matrix object2viewcs, Geometry.OsnapMode mode, Geometry.gPoint pickPoi, Geometry.gPoint LastPoi, int SegCount, Geometry.OsnapPoints osnaps)
		{
			if (mClipObj != null) return false;
			if (mode == Geometry.OsnapMode.NONE) return false;
			int ct = osnaps.Count;
			// SegCount picks one rectangle edge in ClipBoundaryPoints order (0 bottom, 1 right, 2
			// top, 3 left), or all four with −1; any other value returns false.
			if (SegCount > 3) return false;
			MiviTro.Geometry.linesegments segments = new Geometry.linesegments();

			MiviTro.Geometry.gPoint seg1 = null;
			MiviTro.Geometry.gPoint seg2 = null;

			MiviTro.Geometry.gPoints pts = new Geometry.gPoints();
			pts.AddRange(ClipBoundaryPoints);

			switch (SegCount)
			{
				case 0:
					seg1 = new MiviTro.Geometry.gPoint(pts[0]);
					seg2 = new MiviTro.Geometry.gPoint(pts[1]);
					segments.AddItem(new Geometry.linesegment(seg1, seg2));
					break;

				case 1:
					seg1 = new MiviTro.Geometry.gPoint(pts[1]);
					seg2 = new MiviTro.Geometry.gPoint(pts[2]);
					segments.AddItem(new Geometry.linesegment(seg1, seg2));
					break;

				case 2:
					seg1 = new MiviTro.Geometry.gPoint(pts[2]);
					seg2 = new MiviTro.Geometry.gPoint(pts[3]);
					segments.AddItem(new Geometry.linesegment(seg1, seg2));
					break;
				case 3:
					seg1 = new MiviTro.Geometry.gPoint(pts[3]);
					seg2 = new MiviTro.Geometry.gPoint(pts[4]);
					segments.AddItem(new Geometry.linesegment(seg1, seg2));
					break;
				case -1:
					segments.AddItem(new Geometry.linesegment(pts[0], pts[1]));
					segments.AddItem(new Geometry.linesegment(pts[1], pts[2]));
					segments.AddItem(new Geometry.linesegment(pts[2], pts[3]));
					segments.AddItem(new Geometry.linesegment(pts[3], pts[4]));
					break;
				default:
					return false;
			}

			foreach (Geometry.linesegment ls in segments)
			{
				seg1 = ls.mp1;
				seg2 = ls.mp2;


				// Undo is disabled while the temporary vdLine is built. Its end points are moved
				// to the world by ECSMatrix, and the matrix passed on is the inverse ECS times
				// object2viewcs.
				if (Document != null) Document.UndoHistory.PushEnable(false);
				vdLine ln = new vdLine();

				ln.StartPoint = this.ECSMatrix.Transform(seg1);
				ln.EndPoint = this.ECSMatrix.Transform(seg2);

				MiviTro.Geometry.Matrix invecsmat = new MiviTro.Geometry.Matrix(this.ECSMatrix.GetInvertion());
				invecsmat.Multiply(object2viewcs);

				if (Document != null) Document.UndoHistory.PopEnable();

				ln.getOsnapPoints(invecsmat, mode, pickPoi, LastPoi, -1, osnaps);
			}

			// True when any osnap point was added.
			return ct != osnaps.Count;

}


		/// <summary>
		/// Serialize members to the specified serializer
		/// </summary>
		/// <param name="serializer"></param>
		public override void Serialize(Serializer serializer)
		{
			// Default or empty values are left out: unit matrices, empty background colors, a zero
			// gradient angle, default visibility logic, empty lists and DocumentDefault share
			// lists. On reading, those fields keep the constructor's values.
			base.Serialize(serializer);
			
			serializer.Serialize(this.Render.ColorPalette, "ColorPalette");
			serializer.Serialize(RenderingFilter, "RenderingFilter");
			serializer.Serialize(ViewSize, "ViewSize");
			serializer.Serialize(ViewCenter, "ViewCenter");
			serializer.Serialize(RenderMode, "RenderMode");
			if (!World2ViewMatrix.IsUnitMatrix())
				serializer.Serialize(World2ViewMatrix, "World2ViewMatrix");

			if (!World2UserMatrix.IsUnitMatrix())
				serializer.Serialize(World2UserMatrix, "World2UserMatrix");

			if (!vdRender.IsColorEmpty(BkColorEx)) serializer.Serialize(BkColorEx.ToArgb(), "BkColorEx");
			if (!vdRender.IsColorEmpty(BkGradientColor)) serializer.Serialize(BkGradientColor.ToArgb(), "BkGradientColor");
			if (BkGradientAngle != 0.0) serializer.Serialize(BkGradientAngle, "BkGradientAngle");
			serializer.Serialize(Center, "Center");
			serializer.Serialize(Width, "Width");
			serializer.Serialize(Height, "Height");

			// The field is written directly, so a handle that has not been resolved yet is not
			// looked up here.
			serializer.Serialize(mClipObj, "ClipObj");
			serializer.Serialize(LensAngle, "LensAngle");
			serializer.Serialize(FocalLength, "FocalLength");
			serializer.Serialize(PerspectiveMod, "PerspectiveMod");

			serializer.Serialize(ShowUCSAxis, "ShowUCSAxis");
			// Grid, ortho, polar and snap fields are written under their field names, and
			// DeSerialize reads them back into the fields directly.
			serializer.Serialize(mGridMode, "mGridMode");
			serializer.Serialize(mGridSpaceX, "mGridSpaceX");
			serializer.Serialize(mGridSpaceY, "mGridSpaceY");
			serializer.Serialize(mGridDrawingStyle, "GridStyle");


			serializer.Serialize(mOrthoMode, "mOrthoMode");
			serializer.Serialize(mOrthoModeAxis, "mOrthoModeAxis");

			serializer.Serialize(mPolarTrackLock, "mPolarTrackLock");
			serializer.Serialize(mPolarTrack, "mPolarTrack");
			serializer.Serialize(mPolarTrackActionFlag, "mPolarTrackActionFlag");
			serializer.Serialize(mPolarTrackAngle, "mPolarTrackAngle");

			serializer.Serialize(SnapAngle, "SnapAngle");
			serializer.Serialize(mSnapBase, "mSnapBase");
			serializer.Serialize(SnapIso, "SnapIso");
			serializer.Serialize(mSnapMode, "mSnapMode");
			serializer.Serialize(mSnapModeAffect, "mSnapModeAffect");
			serializer.Serialize(mSnapSpaceX, "mSnapSpaceX");
			serializer.Serialize(mSnapSpaceY, "mSnapSpaceY");
			serializer.Serialize(SnapStyle, "SnapStyle");

			serializer.Serialize(GridMeasure, "GridMeasure");

			serializer.Serialize(ViewMaximized, "ViewMaximized");
			serializer.Serialize(ActionProperties, "ActionProperties");

			if (this.ViewportVisibilityLogic != vdViewport.ViewportVisibilityLogicFlag.Default)
				serializer.Serialize(ViewportVisibilityLogic, "ViewportVisibilityLogic");

			serializer.Serialize(IsOn, "IsOn");

			// Each layer name is a separate entry under the same field name, and DeSerialize
			// appends them one at a time.
			if (FrozenLayerList != null && FrozenLayerList.Count > 0)
			{
				foreach (string frozen in FrozenLayerList)
				{
					serializer.Serialize(frozen, "FrozenLayerName");
				}
			}

			if(IgnoreModelSections != null && IgnoreModelSections.Count > 0)
			{
				foreach(string sectionignore in IgnoreModelSections)
				{
					serializer.Serialize(sectionignore, "IgnoreModelSectionName");
                }
            }

			if(Sections != null && Sections.Count > 0)
			{
				serializer.Serialize(Sections, "Sections");
            }

			if (VisibleLayerList != null && VisibleLayerList.Count > 0)
			{
				foreach (string visibleLayer in VisibleLayerList)
				{
					serializer.Serialize(visibleLayer, "VisibleLayerName");
				}
			}

			if (VisibleFigures.Count > 0)
			{				
				serializer.Serialize(VisibleFigures, "VisibleFigures");
		    }

            if (this.mShareLists != MiviTro.Professional.vdObjects.vdDocument.ShareListsEnum.DocumentDefault)
                serializer.Serialize(this.mShareLists, "ShareLists");
		}

		/// <summary>
		/// DeSerializes members from the specified deserializer
		/// </summary>
		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			// Returns true when the base or one of the branches took the field. Entries named
			// after m-fields write the fields directly, skipping events and history; the others go
			// through the setters.
			if (base.DeSerialize(deserializer, fieldname, value)) return true;

			// IsBlackAndWhite, IgnoreFrozenLayers and mPolarTrackFlag are read here although
			// Serialize does not write them.
			if (fieldname == "IsBlackAndWhite")
				this.Render.IsBlackAndWhite = (bool)value;

			else if (fieldname == "ColorPalette")
				this.Render.ColorPalette = (vdRender.ColorDisplay)value;

			else if (fieldname == "RenderingFilter")
				RenderingFilter = (vdRender.RenderingFilterFlag)value;

			else if (fieldname == "ViewSize") 
				ViewSize = (double)value;

			else if (fieldname == "ViewCenter") 
				ViewCenter = (gPoint)value;

			else if (fieldname == "RenderMode") 
				RenderMode = (vdRender.Mode)value;
			else if (fieldname == "ActionProperties") 
				ActionProperties = (vdRenderGlobalProperties.ActionFlags)value;

			else if (fieldname == "World2ViewMatrix") 
				World2ViewMatrix = (MiviTro.Geometry.Matrix)value;

			else if (fieldname == "World2UserMatrix") 
				World2UserMatrix = (MiviTro.Geometry.Matrix)value;

			
			else if (fieldname == "BkColorEx") 
				BkColorEx = System.Drawing.Color.FromArgb((int)value);

			else if (fieldname == "BkGradientColor") 
				BkGradientColor = System.Drawing.Color.FromArgb((int)value);

			else if (fieldname == "BkGradientAngle") 
				BkGradientAngle = (double)value;

			else if (fieldname == "Center") 
				Center = (gPoint)value;

			else if (fieldname == "Width") 
				Width = (double)value;

			else if (fieldname == "Height") 
				Height = (double)value;

			else if (fieldname == "ClipObj")
			{
				// A curve is used as is; a proxy figure counts only when it wraps exactly one
				// entity, and that entity becomes the clip if it is a vdCurve.
				vdCurve clipObj = value as vdCurve;
				if (clipObj != null)
				{
					ClipObj = clipObj;
				}
                else if (value is MiviTro.Serialize.IvdProxyFigure)
				{
					MiviTro.Professional.vdPrimaries.vdProxyFigure pr = value as MiviTro.Professional.vdPrimaries.vdProxyFigure;
					if (pr != null && pr.DrawEntities != null && pr.DrawEntities.Count == 1)
					{
						clipObj = pr.DrawEntities[0] as vdCurve;
						ClipObj = clipObj;
					}
				}
			}
			else if (fieldname == "LensAngle") 
				LensAngle = (double)value;
			else if (fieldname == "FocalLength") 
				FocalLength = (double)value;
			else if (fieldname == "PerspectiveMod") 
				PerspectiveMod = (vdRender.VdConstPerspectiveMod)value;
			else if (fieldname == "ShowUCSAxis") 
				ShowUCSAxis =  (bool)value;
			else if (fieldname == "mGridMode") 
				mGridMode = (bool)value;
			else if (fieldname == "mGridSpaceX") 
				mGridSpaceX = (double)value;
			else if (fieldname == "mGridSpaceY") 
				mGridSpaceY = (double)value;
			else if (fieldname == "GridStyle") 
				mGridDrawingStyle = (vdRender.GridDrawingStyle)value;
			else if (fieldname == "mOrthoMode") 
				mOrthoMode = (bool)value;
			else if (fieldname == "mOrthoModeAxis") 
				mOrthoModeAxis = (vdRender.OrthoModeAxisEnum)value;
			else if (fieldname == "mPolarTrackLock") 
				mPolarTrackLock = (bool)value;

			else if (fieldname == "mPolarTrack") 
				mPolarTrack = (bool)value;
			else if (fieldname == "mPolarTrackAngle") 
				mPolarTrackAngle = (double)value;
			else if (fieldname == "mPolarTrackFlag" || fieldname == "mPolarTrackActionFlag") 
				mPolarTrackActionFlag = (MiviTro.Professional.Actions.PolarTrackActionFlags)value;
			else if (fieldname == "SnapAngle") 
				SnapAngle = (double)value;
			else if (fieldname == "mSnapBase") 
				mSnapBase = (gPoint)value;
			else if (fieldname == "SnapIso") 
				SnapIso = (vdRender.VdConstSnapIso)value;
			else if (fieldname == "mSnapMode") 
				mSnapMode = (bool)value;
			else if (fieldname == "mSnapModeAffect") 
				mSnapModeAffect = (vdRender.SnapModeFlags)value;
			else if (fieldname == "mSnapSpaceX") 
				mSnapSpaceX = (double)value;
			else if (fieldname == "mSnapSpaceY") 
				mSnapSpaceY = (double)value;
			else if (fieldname == "SnapStyle") 
				SnapStyle = (vdRender.VdConstSnapStyle)value;
			else if (fieldname == "GridMeasure") 
				this.mGridMeasured.CopyFrom((GridMeasured)value);
			else if (fieldname == "ViewMaximized") 
				ViewMaximized = (bool)value;
			else if (fieldname == "IgnoreFrozenLayers")
				IgnoreFrozenLayers = (bool)value;
			else if (fieldname == "ViewportVisibilityLogic")
				ViewportVisibilityLogic = (ViewportVisibilityLogicFlag)value;
			else if (fieldname == "IsOn") 
				 IsOn = (bool)value;

			else if (fieldname == "FrozenLayerName") 
				mFrozenLayerList.AddItem((string)value);
			else if (fieldname == "IgnoreModelSectionName") 
				mIgnoreModelSections.AddItem((string)value);
			else if (fieldname == "VisibleLayerName") 
				VisibleLayerList.AddItem((string)value);
			else if (fieldname == "VisibleFigures") 
				mVisibleFigures= (vdHandleList)value;
			else if (fieldname == "Sections") 
				mSections= (vdSectionClips)value;

			else if (fieldname == "ShareLists")
				mShareLists = (vdDocument.ShareListsEnum)value;
			else
				return false;
			return true;
		}

		#region IvdLayout Members
		/// <summary>
		/// Gets the print scale value for this layout.
		/// </summary>
		public double PrintScaleValue
		{
			get
			{
				vdLayout layout = this.OwnerLayout();
				// Returns −1 when the viewport has no owning layout.
				if (layout == null) return -1;

				return layout.PrintScaleValue;
			}
		}


		/// <summary>
		/// Gets a boolean value indicating if this layout is the model or not.
		/// </summary>
		[Browsable(false)]
		public bool IsModelLayout
		{
			get { return false; }
		}

		/// <summary>
		/// Gets a boolean value indicating if this layout is a viewport or not.
		/// </summary>
		[Browsable(false)]
		public bool IsViewPort
		{
			get { return true; }
		}

		/// <summary>
		/// Gets a boolean value indicating if this layout contains viewports or not.
		/// </summary>
		[Browsable(false)]
		public bool ContainsViewPorts
		{
			get { return false; }
		}

		/// <summary>
		/// Gets the bounding box of the entities inside this layout.
		/// </summary>
		public Box GetExtents()
		{
			// Same extents logic as ZoomAll, without the model limits; it also refreshes
			// mDrawingExtents.
			Document.PushLayoutFrozenLayers(this);

			vdEntities entities = this.FilterDrawEntities();
            if (entities == null)
                entities = Document.Model.Entities;

            Box ven = new Box(entities.GetBoundingBoxClone(true, false));
            ReleaseTmpProperties();
			mDrawingExtents = new Box(ven);

			Document.PopLayoutFrozenLayers();

			return ven;
        }

        #endregion

		#region Viewport Visibility Properties
		/// <summary>
		/// Determines the visibility logic for a viewport.
		/// </summary>
		[GlobalizedCategory("Visibilty")]
		[GlobalizedDisplayName("ViewportVisibilityLogic")]
		[GlobalizedDescription("Get/Set entities visibilty logic for a viewport.")]
		public vdViewport.ViewportVisibilityLogicFlag ViewportVisibilityLogic
		{
			get { return mViewportVisibilityLogic; }
			set
			{
				if (ViewportVisibilityLogic.Equals(value))
					return;

				if (!RaiseOnBeforeModify("ViewportVisibilityLogic", value))
					return;

				AddHistory("ViewportVisibilityLogic", value);
				mViewportVisibilityLogic = value;
				RaiseOnAfterModify("ViewportVisibilityLogic");
			}
		}

		/// <summary>
		/// Contains an array of Figures that will be always visible inside this viewport indepent their visibility.
		/// </summary>
		[GlobalizedCategory("Visibilty")]
		[GlobalizedDisplayName("VisibleFigures")]
		[GlobalizedDescription("Contains an array of Figures that will be always visible inside this viewport indepent their visibility.")]
		[Editor(typeof(MiviTro.Generics.vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
		public vdHandleList VisibleFigures
		{
			// Read-only; the list is edited in place.
			get { return mVisibleFigures; }
		}
		/// <summary>
		/// Get/Set a string array contaning the names of the layers to be visible in the viewport.
		/// </summary>
		[GlobalizedCategory("Visibilty")]
		[GlobalizedDisplayName("VisibleLayerList ")]
		[GlobalizedDescription("Get/Set a string array contaning the names of the layers to be visible in the viewport.")]
		[Editor(typeof(vdVisibleLayerListEditor), typeof(System.Drawing.Design.UITypeEditor))]
		public StringArray VisibleLayerList
		{
			get { return mVisibleLayerList; }
			set
			{
				// Same copy-in behaviour as FrozenLayerList: reference equality check, then clear
				// and refill.
				if (value == mVisibleLayerList)
					return;

				if (!RaiseOnBeforeModify("VisibleLayerList", value))
					return;

				AddHistory("VisibleLayerList", value);
				mVisibleLayerList.RemoveAll();
				if (value == null)
					return;
				foreach (string n in value)
				{
					mVisibleLayerList.AddItem(n);
				}
				RaiseOnAfterModify("VisibleLayerList");
			}
		}

		#endregion

		[Flags]
		[ComVisible(true)]
		[TypeConverter(typeof(global::MiviTro.Serialize.EnumTypeConverter))]
		[Editor(typeof(global::MiviTro.Serialize.FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public enum ViewportVisibilityLogicFlag
        {
            /// <summary>
            /// Flag values combine: 3 sets both bits.
            /// </summary>
            Default = 0,
            /// <summary>
            /// Ignore the frozen layers seting in DataBase Model
            /// </summary>
            IgnoreDefaultFrozenLayers = 1, 

            /// <summary>
            /// Shows only the objects that are contained in VisibleFigures Array
            /// </summary>
            ShowOnlyVisibleFigures = 1<<1
        }

		#region Non Scriptable Properties

		/// <summary>
		/// Clears the flag set by FilterDrawEntities; callers such as ZoomAll, GetExtents and Draw
		/// call it after using the filtered list.
		/// </summary>
		internal void ReleaseTmpProperties()
		{
			this.mIsShowOnlyVisibleFigures = false;
		}

		/// <summary>
		/// Returns null unless ShowOnlyVisibleFigures is set and VisibleFigures is not empty;
		/// callers then fall back to all model entities. Otherwise it builds a new list of those
		/// figures and sets mIsShowOnlyVisibleFigures.
		/// </summary>
		internal vdEntities FilterDrawEntities()
		{
            vdEntities entities = null;
			if (VisibleFigures.Count > 0 && (this.ViewportVisibilityLogic & vdViewport.ViewportVisibilityLogicFlag.ShowOnlyVisibleFigures) != 0)
			{
				mIsShowOnlyVisibleFigures = true;
				entities = new vdEntities();
				foreach (vdFigure fig in VisibleFigures)
				{
					// Null entries and figures owned by any collection other than the model's
					// entities are left out.
					if (fig != null && fig.Owner == Document.Model.Entities)
						entities.AddItem(fig);
				}
			}
			return entities;
		}

		/// <summary>
		/// Checks each figure in order: everything passes while the filtered list is active; listed
		/// VisibleFigures pass; under ShowOnlyVisibleFigures nothing else passes; invisible figures
		/// fail; then VisibleLayerList decides when it is not empty; otherwise the document's
		/// frozen state (unless ignored) and FrozenLayerList decide.
		/// </summary>
		internal bool CheckFigureVisibility(vdFigure fig)
		{
			if (mIsShowOnlyVisibleFigures)
				return true;

			if (VisibleFigures.Contains(fig))
				return true;

			if (VisibleFigures.Count > 0 && (this.ViewportVisibilityLogic & vdViewport.ViewportVisibilityLogicFlag.ShowOnlyVisibleFigures) !=0)
				return false;			

			bool v = fig.visibility == vdPrimaries.vdFigure.VisibilityEnum.Visible;

			if (!v) return v;

			vdLayer ol = fig.Layer;
			if (VisibleLayerList != null && VisibleLayerList.Count > 0)
			{
                // In a document that is not top-most, layer names are matched with the file name
                // (without extension) and "|" in front; for a file named site, layer Walls is
                // matched as "site|Walls".
                if (Document.IsTopMostDocumet)
                    v = VisibleLayerList.Contains(ol.Name, true);
                else
                    v = VisibleLayerList.Contains(vdGlobals.GetFileNameWithoutExtensionNoCopy(Document.FileName) + "|" + ol.Name, true);
				return v;
			}

			// From here v means hidden. Example: a layer frozen in the document with
			// IgnoreDefaultFrozenLayers set starts as not hidden, and is hidden again only if
			// FrozenLayerList names it.
			v = ol.Frozen;
			if (v && (this.ViewportVisibilityLogic & vdViewport.ViewportVisibilityLogicFlag.IgnoreDefaultFrozenLayers) != 0) v = false;
			
			if (!v && FrozenLayerList != null)
			{
                if (Document.IsTopMostDocumet)
                    v = FrozenLayerList.Contains(ol.Name, true);
                else
                    v = FrozenLayerList.Contains(vdGlobals.GetFileNameWithoutExtensionNoCopy(Document.FileName) + "|" + ol.Name, true);
			}
			return !v;
		}

		/// <summary>
		/// Explodes the viewport into an insert of a new block holding the visible model entities, clipped by the viewport boundary.
		/// </summary>
		public override vdEntities Explode()
		{
			// Without a document or owning layout, an empty collection is returned.
			vdEntities ret = new vdEntities();
			ret.SetUnRegisterDocument(Document);
			if (Document != null)
			{
				vdLayout layout = this.OwnerLayout();
				if (layout != null)
				{
					// The block name is built from the layout name and this viewport's handle,
					// then made unique among the document's blocks.
					string uix = Document.Blocks.getUniqueTableName(string.Format("model_{0}_{1}",layout.Name,this.Handle.ToString()));
					vdBlock block=Document.Blocks.Add(uix);
					Document.UndoHistory.PushEnable(false);
					Document.PushLayoutFrozenLayers(this);
					vdEntities entities = this.FilterDrawEntities();
					if(entities == null)
                        entities = Document.Model.Entities;

					// Maps model coordinates into paper space: the view matrix, a shift by
					// −ViewCenter, a scale of 1/ViewportScale on all three axes, then a move to
					// Center.
					Matrix matrix = new Matrix();
					matrix.Multiply(World2ViewMatrix);
					matrix.TranslateMatrix(new gPoint() - ViewCenter);
					matrix.ScaleMatrix(1 / ViewportScale, 1 / ViewportScale, 1 / ViewportScale);
					matrix.TranslateMatrix(Center);


					// Visible figures are copied into the new block through
					// ResolveReferenceObjects, skipping any that were already added as references
					// of other figures.
					ResolveReferenceObjects res = new ResolveReferenceObjects(block.Entities, entities, 0);
					foreach(vdFigure fig in entities)
					{
						if (fig.IsVisible() && res.GetNewAddedOfItem(fig) == null)
						{
							res.AddReference(fig, false, false);
						}

					}
					vdInsert ins = new vdInsert(Document,block,new gPoint(),0.0,1.0,1.0,1.0);
					ins.Transformby(matrix);
					// The insert is clipped by a polyline through ClipBoundaryPoints that takes
					// this viewport's properties.
					vdPolyline pl = new vdPolyline(Document, ClipBoundaryPoints);
					pl.MatchProperties(this, Document);
					ins.ClipBoundary = pl;
					ret.AddItem(ins);

					Document.PopLayoutFrozenLayers();
					Document.UndoHistory.PopEnable();
				}
			}
			return ret;
		}
 

		/// <summary>
		/// Points the copy at the duplicate of the source's clip curve that referenceObjects
		/// registers.
		/// </summary>
		void ISupportResolveReferenceObjects.ResolveReferences(MiviTro.Professional.vdPrimaries.vdFigure sourcefigure, ResolveReferenceObjects referenceObjects)
		{
            vdViewport source = sourcefigure as vdViewport;
			ClipObj = referenceObjects.AddReference(source.ClipObj) as vdCurve;
		}

		/// <summary>
		/// Controls some of BaseAction operations.
		/// </summary>
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("ActionProperties")]
		[GlobalizedDescription("Controls some of BaseAction operations.")]
		public vdRenderGlobalProperties.ActionFlags ActionProperties
		{
			get { return this.Render.ActionProperties; }
			set
			{
				if (ActionProperties.Equals(value))
					return;

				if (!RaiseOnBeforeModify("ActionProperties", value))
					return;
				AddHistory("ActionProperties", value);
				this.Render.ActionProperties = value;
				RaiseOnAfterModify("ActionProperties");
			}
		}
		#endregion
    }
}
