/*
 * Exposes the view, grid, snap and naming settings of a layout. Most values are forwarded to a
 * render object that is created on first use, and the rest are kept in the layout's own fields.
 * Nearly every setter follows one sequence: return early if the value is unchanged, let
 * RaiseOnBeforeModify veto the change, record it with AddHistory, assign it, then call
 * RaiseOnAfterModify. ModiFyActiveViewport switches the active viewport: it deactivates the
 * overall active action, swaps the viewport while raising the document's layout events, and then
 * reactivates the action. The internal Active* snap properties send reads and writes to the active
 * viewport when there is one, and to the layout's own snap settings otherwise.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Drawing.Design;

using MiviTro.Geometry;
using MiviTro.Actions;
using MiviTro.Serialize;
using MiviTro.Generics;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.PropertyList;
using MiviTro.Render;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.vdPrimaries
{
	public partial class vdLayout:vdPrimary, IvdLayout
	{
		/// <summary>
		/// Get the collection of vdFigures drawn in this layout.
		/// </summary>
		[GlobalizedCategory("Collections")]
		[GlobalizedDisplayName("Entities")]
		[GlobalizedDescription("Get the collection of vdFigures drawn in this layout.")]
		[ScriptSerialize()]
		public virtual vdEntities Entities
		{
			get
			{
				// The collection is created only on first access and then reused, so this getter
				// never returns null.
				if (mEntities == null)
				{
					mEntities = new vdEntities();
					// The owner is set before the collection is returned, so the first caller
					// already sees this layout as its owner.
					mEntities.InternalSetOwner(this);
				}
				return mEntities;
			}
		}

		internal vdViewport[] GetViewports()
		{
			return Entities.GetViewports();
		}

		/// <summary>
		/// Builds a new array on each call, skipping null slots and viewports whose IsVisible is
		/// false. If no viewport qualifies, the result is empty.
		/// </summary>
		public vdArray<Iviewport> GetVisibleViewports()
		{
			vdViewport[] vpor = GetViewports();
			vdArray<Iviewport> vec = new vdArray<Iviewport>();
            
			for (int i=0;i<vpor.Length;i++)
			{
				Iviewport port = vpor[i];
				if (port != null)
				{
					if (port.IsVisible())
					{
						vec.AddItem(port);
					}
				}
			}
			return vec;
		}

		#region Properties

		/// <summary>
		/// Get/Set a value representing if the axis will be drawn.
		/// </summary>
		[NeedRefresh()]
		[GlobalizedCategory("View")]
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
				// An unchanged value returns here, so it neither raises events nor adds an undo
				// record.
				if (ShowUCSAxis.Equals(value))
					return;

				 // A false result from the before-modify event vetoes the change, leaving history
				 // and the render value untouched.
				 if (!RaiseOnBeforeModify("ShowUCSAxis",value))
					return;

				// History is recorded before the render value changes, and the after-modify event
				// fires only once the new value is in place.
				AddHistory("ShowUCSAxis",value);

				Render.ShowUCSAxis = value;

				RaiseOnAfterModify("ShowUCSAxis");
			}
		}

		/// <summary>
		/// Get/Set the view size of View Window in D.U.
		/// </summary>
		[NeedRedraw()]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("ViewSize")]
		[GlobalizedDescription("Get/Set the view size of View Window in D.U.")]
		[ScriptSerialize()]
        [TypeConverter(typeof(Geometry.DoubleLinearConverter))]
		public double ViewSize
		{
			get
			{
				return Render.ViewSize;
			}
			set
			{
				// This uses exact double equality, so a value that differs only in the last bit
				// still counts as a change and goes through events and history.
				if (ViewSize.Equals(value))
					return;


                if (!RaiseOnBeforeModify("ViewSize", value))
					return;

				AddHistory("ViewSize",value);

				Render.ViewSize = value;

				RaiseOnAfterModify("ViewSize");
			}
		}

		/// <summary>
		/// Get/Set the output color palette.
		/// </summary>
		[NeedRedraw()]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("ColorPalette")]
		[GlobalizedDescription("Get/Set the output color palette.")]
		[ScriptSerialize(vdRender.ColorDisplay.TrueColor)]
		public vdRender.ColorDisplay ColorPalette
		{
			get
			{
				return Render.ColorPalette;
			}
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
		[NeedRedraw()]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("RenderingFilter")]
		[GlobalizedDescription("Represents the filter effect that will be applied after the rendering results.")]
		public vdRender.RenderingFilterFlag RenderingFilter
		{
			get { return Render.RenderingFilter; }
			set 
			{ 
				// Unlike the other view setters, this one writes straight to the render object,
				// with no equality check, no before/after events and no AddHistory call.
				Render.RenderingFilter = value; 
			}
		}

		/// <summary>
		/// Get/Set the coordinates of the center point of view in Current Coordinate System.
		/// </summary>
		[NeedRedraw()]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("ViewCenter")]
		[GlobalizedDescription("Get/Set the coordinates of the center point of view in Current Coordinate System.")]
		[ScriptSerialize()]
		public gPoint ViewCenter
		{
			get
			{
				return Render.ViewCenter;
			}
			set
			{
				// The comparison uses a tolerance of 1e-8, so moving the center by less than that
				// is treated as no change.
				if (ViewCenter.AreEqual(value,1e-8))
					return;

				if (!RaiseOnBeforeModify("ViewCenter", value))
					return;

				AddHistory("ViewCenter", value);

				Render.ViewCenter=value;

				RaiseOnAfterModify("ViewCenter");
			}
		}

		/// <summary>
		/// Get/Set a value representing the render mode of the layout object(Wire 2d, render 3d etc...).
		/// </summary>
		[NeedRedraw()]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("RenderMode")]
		[GlobalizedDescription("Get/Set a value representing the render mode of the layout object(Wire 2d, render 3d etc...).")]
		[ScriptSerialize()]
		public vdRender.Mode RenderMode
		{
			get
			{
				return Render.RenderMode;
			}
			set
			{
				if (value == RenderMode)
					return;
				
                if (!RaiseOnBeforeModify("RenderMode", value))
					return;

				AddHistory("RenderMode",value);

				Render.RenderMode=value;

				RaiseOnAfterModify("RenderMode");
			}
		}
	
		/// <summary>
		/// Get/Set the World to View Transformation Matrix of the layout.
		/// Get a Matrix object that represents the transformation of WCS to current Device coordinate system.If World2ViewMatrix.Invertion() is called we have the View To World transformation.
		/// </summary>
		[BrowsableAttribute(false)]
		[ScriptSerialize()]
		public MiviTro.Geometry.Matrix World2ViewMatrix
		{
			get
			{
				// The world-to-view matrix is the render object's CurrentMatrix itself, so reading
				// it and inverting the result gives the view-to-world transform.
				return Render.CurrentMatrix;
			}
			set
			{
				if (World2ViewMatrix.Equals(value))
					return;

				if (!RaiseOnBeforeModify("World2ViewMatrix", value))
					return;

				AddHistory("World2ViewMatrix",value);

				Render.CurrentMatrix=value;

				RaiseOnAfterModify("World2ViewMatrix");
			}
		}


		/// <summary>
		/// Get the width size in D.U of the view window (= World Window). WWWidth/WWHeight = Aspect Ratio of View Window. 
		/// </summary>
		[BrowsableAttribute(false)]
		[ScriptSerialize()]
		public int DisplayWidth
		{
			get
			{
                // Read-only and taken from the render object; the layout keeps no width of its
                // own.
                return Render.Width;   
			}
		}
        
		/// <summary>
		/// Get the height size in D.U of the view window (= World Window). WWWidth/WWHeight = Aspect Ratio of View Window. 
		/// </summary>
		[BrowsableAttribute(false)]
		[ScriptSerialize()]
		public int DisplayHeight
		{
			get
			{
				return Render.Height;
			}
		}

		/// <summary>
		/// Get a vector object representing the view direction of the layout.
		/// </summary>
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("ViewDir")]
		[GlobalizedDescription("Get a vector object representing the view direction of the layout.")]
		public Vector ViewDir
		{
			get
			{
				return Render.ViewDir;
			}
		}

		/// <summary>
		/// Get the angle relative to the world to view plane.
		/// </summary>
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("TwistAngle")]
		[GlobalizedDescription("Get the angle relative to the world to view plane.")]
		[TypeConverter(typeof(DoubleAngularConverter))]
		public double TwistAngle
		{
			get
			{
				return Render.TwistAngle;
			}
		}

		/// <summary>
		/// Get/Set the background color of the vdLayout object.
		/// </summary>
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("BkColorEx")]
		[GlobalizedDescription("Get/Set the background color of the vdLayout object.")]
		[Editor(typeof(SystemColorEditorWithRedraw), typeof(UITypeEditor))]
		[ScriptSerialize()]
		public Color BkColorEx
		{
			get
			{
				return mBkColorEx;
			}
			set
			{
               
				// There is no equality check here, so assigning the current color still raises
				// both events and adds a history entry.
				if (!RaiseOnBeforeModify("BkColorEx",value))
                    return;

				AddHistory("BkColorEx",value);

				// The background color is stored in a field of this layout, not on the render
				// object as the gradient color is.
				mBkColorEx = value;

				RaiseOnAfterModify("BkColorEx");
			}
		}

		/// <summary>
		/// Get/Set the second color for gradient fading effect of the background.
		/// </summary>
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("BkGradientColor")]
		[GlobalizedDescription("Get/Set the second color for gradient fading effect of the background.")]
		[Editor(typeof(SystemColorEditorWithRedraw), typeof(UITypeEditor))]
		[ScriptSerialize()]
		public Color BkGradientColor
		{
			get
			{
				return Render.BkGradientColor;
			}
			set
			{
				// As with BkColorEx, setting an unchanged gradient color still goes through events
				// and history.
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
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("BkGradientAngle")]
		[GlobalizedDescription("Get/Set the background gradient direction angle.")]
		[Editor(typeof(getAngleUITypeEditor), typeof(UITypeEditor))]
		[TypeConverter(typeof(MiviTro.Geometry.DoubleAngularConverter))]
		[NeedRedraw()]
		[ScriptSerialize(0.0)]
		public double BkGradientAngle
		{
			get
			{
				return Render.BkGradientAngle;
			}
			set
			{
				// Angles are compared with Globals.AreEqualAngle rather than plain equality.
				if (Globals.AreEqualAngle(BkGradientAngle, value))
					return;

				if (!RaiseOnBeforeModify("BkGradientAngle", value))
					return;

				AddHistory("BkGradientAngle", value);

				Render.BkGradientAngle = value;

				RaiseOnAfterModify("BkGradientAngle");
			}
		}

		/// <summary>
		/// Get/Set the curve resolution of the vdLayout object.
		/// </summary>
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("CurveResolution")]
		[GlobalizedDescription("Get/Set the curve resolution of the vdLayout object.")]
		public int CurveResolution
		{
			get
			{
				return Render.CurveResolution;
			}
			set
			{
				if (CurveResolution.Equals(value))
					return;

				
                if (!RaiseOnBeforeModify("CurveResolution", value))
					return;

				AddHistory("CurveResolution", value);

				Render.CurveResolution=value;

				RaiseOnAfterModify("CurveResolution");
			}
		}

		/// <summary>
		/// Get the size in Drawing Units of one(1) window pixel.
		/// </summary>
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("PixelSize")]
		[GlobalizedDescription("Get the size in Drawing Units of one(1) window pixel.")]
		public double PixelSize
		{
			get
			{
				return Render.PixelSize;
			}
		}





		/// <summary>
		/// Represents the Lens Angle in degrees  of the vdLayout object.
		/// </summary>
		[TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("LensAngle")]
		[GlobalizedDescription("Represents the Lens Angle in degrees of the vdLayout object.")]
		[NeedRedraw()]
		[ScriptSerialize()]

		public double LensAngle
		{
			get
			{
				return this.Render.LensAngle;
			}
			set
			{
				if (LensAngle.Equals(value))
					return;



                if (!RaiseOnBeforeModify("LensAngle", value))
					return;

				AddHistory("LensAngle", value);

				// The value is converted to radians, passed through FixAngle, and converted back
				// to degrees before it is stored. History receives the value as given, while the
				// render keeps the adjusted one. Because the equality check above compares against
				// the adjusted value, a later assignment of the same raw input can still count as
				// a change.
				this.Render.LensAngle = Geometry.Globals.RadiansToDegrees(Geometry.Globals.FixAngle(Geometry.Globals.DegreesToRadians(value)));

				RaiseOnAfterModify("LensAngle");

			}
		}
	
		/// <summary>
		/// Get/Set the focal length of the layout.
		/// </summary>
		[NeedRedraw()]
		[TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("FocalLength")]
		[GlobalizedDescription("Get/Set the focal length of the layout.")]
		[ScriptSerialize()]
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
		/// Get/Set the perspective mode of the layout.
		/// </summary>
		[NeedRedraw()]
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("PerspectiveMod")]
		[GlobalizedDescription("Get/Set the perspective mode of the layout.")]
		[ScriptSerialize()]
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
		
		[BrowsableAttribute(false)]
		public  vdRender Render
		{
			get
			{
				// The render object is created as a MultiRender on first access and kept for the
				// life of the layout, so Render never returns null.
				if (mRender == null)
					mRender = new MultiRender();
				return mRender;
			}
		}

		[BrowsableAttribute(false)]
		public MiviTro.Geometry.Matrix World2UserMatrix
		{
			get
			{
				return mWorld2UserMatrix;
			}
			set
			{
				// This setter reads the field directly and updates the existing matrix object in
				// place through CopyFrom instead of replacing the field.
				if (mWorld2UserMatrix.Equals(value))
					return;

				if (!RaiseOnBeforeModify("World2UserMatrix", value))
					return;

				AddHistory("World2UserMatrix", value);

				mWorld2UserMatrix.CopyFrom(value);

				RaiseOnAfterModify("World2UserMatrix");
			}
		}

		[BrowsableAttribute(false)]
		public MiviTro.Geometry.Matrix Pixel2ViewMatrix
		{
			get
			{
				return Render.Pixel2ViewMatrix;
			}
		}

		[BrowsableAttribute(false)]
		public MiviTro.Geometry.Matrix User2WorldMatrix
		{
			get
			{
				// Computed on every read from World2UserMatrix, so it always follows the latest
				// user matrix.
				return World2UserMatrix.GetInvertion();
			}
		}

		[BrowsableAttribute(false)]
		public MiviTro.Geometry.Matrix View2WorldMatrix
		{
			get
			{
				return Render.View2Worldmatrix;
			}
		}

		/// <summary>
		/// Get/Set the snap style of the layout.The snap style affects the cursor-axis display.
		/// </summary>
		[NeedRefresh()]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SnapStyle")]
		[GlobalizedDescription("Get/Set the snap style of the layout.The snap style affects the cursor-axis display.")]
		public vdRender.VdConstSnapStyle SnapStyle
		{
			get
			{
				// The snap settings use the field mRender rather than the Render property, so
				// Render must already have created the render object before they are used.
				return mRender.ActionRender.SnapStyle;
			}
			set
			{
				if (SnapStyle.Equals(value))
					return;


                if (!RaiseOnBeforeModify("SnapStyle", value))
					return;

				AddHistory("SnapStyle",value);

				mRender.ActionRender.SnapStyle = value;

				RaiseOnAfterModify("SnapStyle");
			}
		}

		/// <summary>
		/// Get/Set the snap iso for the vdlayout object. The snap iso affects the cursor-axis display.
		/// </summary>
		[NeedRefresh()]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SnapIso")]
		[GlobalizedDescription("Get/Set the snap iso for the vdlayout object. The snap iso affects the cursor-axis display.")]
		public vdRender.VdConstSnapIso SnapIso
		{
			get
			{
				return mRender.ActionRender.SnapIso;
			}
			set
			{
				if (SnapIso.Equals(value))
					return;

				if (!RaiseOnBeforeModify("SnapIso", value))
					return;

				AddHistory("SnapIso",value);

				mRender.ActionRender.SnapIso = value;

				RaiseOnAfterModify("SnapIso");
			}
		}

		/// <summary>
		/// Get/Set the snap angle of the vdlayout object.The snap agnel affectes the grid angle and also the cursor-axis display angle.
		/// </summary>
		[NeedRefresh()]
		[Editor(typeof(getAngleUITypeEditor), typeof(UITypeEditor))]
        [TypeConverter(typeof(DoubleAngularConverter))]
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SnapAngle")]
		[GlobalizedDescription("Get/Set the snap angle of the vdlayout object.The snap agnel affectes the grid angle and also the cursor-axis display angle.")]
		public double SnapAngle
		{
			get
			{
				return mRender.ActionRender.SnapAngle;
			}
			set
			{
				// As with BkGradientAngle, angle equality is checked with Globals.AreEqualAngle.
				if (Globals.AreEqualAngle(SnapAngle, value))
					return;

				if (!RaiseOnBeforeModify("SnapAngle", value))
					return;

				AddHistory("SnapAngle",value);

				mRender.ActionRender.SnapAngle = value;

				RaiseOnAfterModify("SnapAngle");
			}
		}

		/// <summary>
		/// Get/Set if the default paper printer will be drawn at the active layout.
		/// </summary>
		[NeedRedraw()]
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("DisableShowPrinterPaper")]
		[GlobalizedDescription("Get/Set if the default paper printer will be drawn at the active layout.")]
		public bool DisableShowPrinterPaper
		{
			get
			{
				return mDisableShowPrinterPaper;
			}
			set
			{
				// A plain field assignment, with no events and no history entry.
				mDisableShowPrinterPaper = value;
			}
		}

		/// <summary>
		/// Get/Set the unique name of the vdlayout object.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("Name")]
		[GlobalizedDescription("Get/Set the unique name of the vdlayout object.")]
		[ScriptSerialize()]
		public string Name
		{
			get
			{
				// A null name is replaced by a fixed placeholder, which is stored in the field, so
				// the getter never returns null.
				if (mName == null)
					mName="Unonymus";
				return mName;
			}
			set
			{
				// The comparison ignores case. For example, renaming "Plan" to "PLAN" returns
				// here, so a change that only alters case is never applied.
				if (String.Compare(value,mName,true)==0)
					return;


                // The before-modify event fires before the name is validated, so a listener can
                // see a name that is then rejected by an exception.
                if (!RaiseOnBeforeModify("Name", value))
					return;

				// An invalid name throws instead of returning quietly, and nothing has been
				// recorded in history at this point.
				if (!InvalidTableNameException.IsTableNameValid(value))
					throw new InvalidTableNameException();

				// The uniqueness check runs only when the owner is a vdLayouts collection. A
				// layout without an owner, or with another kind of owner, accepts any valid name.
				if (Owner != null)
				{
					if (Owner is vdLayouts)
					{
						vdLayout tmpLayout = ((vdLayouts)Owner).FindName(value);
                       
						if (tmpLayout!=null)
						{
                            // Finding this same layout under the name is allowed; only a different
                            // layout with that name blocks the rename.
                            if (!object.ReferenceEquals(tmpLayout, this))
								throw new CannotRenameException( value);
						}
					}
				}

				AddHistory("Name",value);


				mName=value;

				RaiseOnAfterModify("Name");
			}
		}


		/// <summary>
		/// When more than one action is active, the current top action is cancelled. When only one
		/// is active and it is an ActionManager, grips are cleared and the manager is hidden only
		/// if clearGrips is true; otherwise nothing happens.
		/// </summary>
		internal void CancelAction(bool clearGrips)
		{
			BaseAction action=OverAllActiveAction;
			if (action!=null)
			{
				if (OverAllActiveActions.Count>1)
				{
					action.CancelAction(action);
				}
				else
				{
					ActionManager tmpActionManager=action as ActionManager;
					if (tmpActionManager!=null)
					{
						if (clearGrips)
						{
							tmpActionManager.ClearGrips();
							tmpActionManager.Hide();
						}
					}
				}
			}
		}
        /// <summary>
        /// Switches the active viewport. The running action is cancelled and deactivated first,
        /// then the viewport is swapped between the document's before-deactivated and activated
        /// events, and finally the action is reactivated on the new state.
        /// </summary>
        public void ModiFyActiveViewport(Iviewport vport)
        {
            vdViewport newvport = vport as vdViewport;
            // The argument is cast with 'as', so an Iviewport that is not a vdViewport becomes
            // null, which means switching to no viewport.
            if (object.ReferenceEquals(mActiveViewPort, newvport))
                return;

            BaseAction action = OverAllActiveAction;
            vdScreenCube3D screenBlkCube = null;
            if (action != null)
            {
                // Passing false cancels the action but keeps any grips of a single ActionManager.
                CancelAction(false);
                action.DeActivated();
                if (Document != null)	
                    screenBlkCube = Document.getScreenBlock();
                if (screenBlkCube != null)
                    screenBlkCube.Invalidate();
            }

            if (mActiveViewPort != null)
                mActiveViewPort.IsActive = false;

            // A viewport that is not in this layout's Entities is replaced by null, so the layout
            // ends up with no active viewport rather than a foreign one.
            bool found = Entities.FindItem(newvport);
            if(!found)
                        newvport = null;

            // The old viewport is updated after its IsActive flag is cleared, so the update
            // reflects the inactive state.
            if (mActiveViewPort != null)
                mActiveViewPort.Update();

            // The previous action layout is captured before mActiveViewPort changes, because
            // Document.ActionLayout is read again after the switch for the activated event.
            vdLayout prevlay = null;
            if (Document != null)
                prevlay = Document.ActionLayout;

            if (Document != null)
            Document.RaiseOnActionLayoutBeforeDeActivated(prevlay);
            mActiveViewPort = newvport;

            // The newly chosen viewport is forced visible before the activated event fires.
            if (mActiveViewPort != null)
                mActiveViewPort.visibility = vdFigure.VisibilityEnum.Visible;

            if (Document != null)
            Document.RaiseOnActionLayoutActivated(prevlay, Document.ActionLayout);

            if (mActiveViewPort != null)
            {
                mActiveViewPort.IsActive = true;
                mActiveViewPort.Update();
                // The order matters: the viewport is flagged active, then updated, then its render
                // properties are refreshed.
                mActiveViewPort.Render.UpdateProperties();
            }

            // The active action is read again because it may differ after the switch, and that
            // action is the one that gets Activated.
            action = OverAllActiveAction;
            if (action != null)
            {
                action.Activated();
                if (Document != null)	
                    screenBlkCube = Document.getScreenBlock();
                if (screenBlkCube != null)
                    screenBlkCube.Invalidate();

            }

        }
		/// <summary>
		/// A reference to the active vdViewport object of the model(vdLayout) object.
		/// </summary>
		[BrowsableAttribute(false)]
		public virtual vdViewport ActiveViewPort
		{
			get
			{
				// The model layout never reports an active viewport.
				if (IsModelLayout)
					return null;

				// A stored viewport that is turned off is reported as null, although the field
				// still holds it.
				if (mActiveViewPort!=null)
					if (!mActiveViewPort.IsOn)
						return null;
				return mActiveViewPort;
			}
			set
			{
                // Assignments on the model layout are ignored without raising any events.
                if(IsModelLayout)
                    return;
				// The comparison is against the getter, so assigning null while the stored
				// viewport is off counts as no change.
				if (ReferenceEquals(value,ActiveViewPort))
					return;

                if (!RaiseOnBeforeModify("ActiveViewPort", value))
					return;

				AddHistory("ActiveViewPort",value);

                ModiFyActiveViewport(value);

				RaiseOnAfterModify("ActiveViewPort");
			}
		}

		/// <summary>
		/// Get/Set the space mode of the layout.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("SpaceMode")]
		[GlobalizedDescription("Get/Set the space mode of the layout.")]
		public virtual VdConstSpaceMode SpaceMode
		{
			get
			{
				// The space mode is derived, not stored: paper when no active viewport is
				// reported, model otherwise.
				if (ActiveViewPort == null)
					return VdConstSpaceMode.SPACEMOD_PAPER;
				return VdConstSpaceMode.SPACEMOD_MODEL;
			}
			set
			{
				if (SpaceMode.Equals(value))
					return;

				if (!RaiseOnBeforeModify("SpaceMode", value))
					return;

				AddHistory("SpaceMode",value);

				// Paper mode clears the active viewport. Model mode looks for a viewport only when
				// the field is null, and picks the first one that is not null, not deleted and on.
				// If none qualifies, the mode stays paper, although history and the after-modify
				// event still fire.
				if (value == VdConstSpaceMode.SPACEMOD_PAPER)
				{
					ActiveViewPort = null;
				}
				else if (value==VdConstSpaceMode.SPACEMOD_MODEL)
				{
					if (mActiveViewPort==null)
					{
						foreach(vdViewport tmpViewPort in GetViewports())
						{
							if (tmpViewPort!=null)
							{
								if (!tmpViewPort.Deleted)
								{
									if (tmpViewPort.IsOn)
									{
										ActiveViewPort = tmpViewPort;
										break;
									}
								}
							}
						}
					}
				}


				RaiseOnAfterModify("SpaceMode");
			}
		}

		/// <summary>
		/// Get/Set a box representing the lower-left and upper-right limits of drawing for grid displaying.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("Limits")]
		[GlobalizedDescription("Get/Set a box representing the lower-left and upper-right limits of drawing for grid displaying.")]
		[ScriptSerialize()]
		[Editor(typeof(getUCSBoxUITypeEditor), typeof(UITypeEditor))]
		public Box Limits
		{
			get
			{
				// The default limits run from (0,0) to (12,9) and are created on first read.
				if (mLimits == null)
					mLimits = new Box(new gPoint(0.0, 0.0), new gPoint(12.0, 9.0));
                return mLimits;
			}
			set
			{
                if (!RaiseOnBeforeModify("Limits", value))
					return;

				AddHistory("Limits",value);

				// A new Box is built from the value, so later changes to the caller's box do not
				// reach the stored limits.
				mLimits = new Box( value);

				RaiseOnAfterModify("Limits");
			}
		}

		/// <summary>
		/// Get/Set a boolean value that if is true constrains cursor movement to the perpendicular.
		/// </summary>
		[GlobalizedCategory("Grid")]
		[GlobalizedDisplayName("OrthoMode")]
		[GlobalizedDescription("Get/Set a boolean value that if is true constrains cursor movement to the perpendicular.")]
		public bool OrthoMode
		{
			get
			{
				return mOrthoMode;
			}
			set
			{
				if (OrthoMode.Equals(value))
					return;

				if (!RaiseOnBeforeModify("OrthoMode", value))
					return;

				AddHistory("OrthoMode",value);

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
			get
			{
				return mOrthoModeAxis;
			}
			set
			{
				if (OrthoModeAxis.Equals(value))
					return;

				if (!RaiseOnBeforeModify("OrthoModeAxis", value))
					return;

				AddHistory("OrthoModeAxis",value);

				mOrthoModeAxis = value;

				RaiseOnAfterModify("OrthoModeAxis");

			}
		}

		/// <summary>
		/// Each of these Active* properties sends its read or write to the active viewport when one
		/// is reported, and to the layout's own setting otherwise, so snap changes apply to
		/// whichever space is current.
		/// </summary>
		internal gPoint ActiveSnapBase
		{
			get
			{
                if (ActiveViewPort != null)
                    return ActiveViewPort.SnapBase;
                return SnapBase;
            }
			set
			{
                if (ActiveViewPort != null)
                    ActiveViewPort.SnapBase = value;
				else
					SnapBase = value;

            }
		}

        internal vdRender.VdConstSnapIso ActiveSnapIso
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.SnapIso;
                return SnapIso;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.SnapIso = value;
                else
                    SnapIso = value;

            }
        }

		internal bool ActiveSnapMode
		{
			get
			{
                if (ActiveViewPort != null)
                    return ActiveViewPort.SnapMode;
                return SnapMode;
            }
			set
			{
                if (ActiveViewPort != null)
                    ActiveViewPort.SnapMode = value;
                else
                    SnapMode = value;

            }
		}

        internal vdRender.SnapModeFlags ActiveSnapModeAffect
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.SnapModeAffect;
                return SnapModeAffect;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.SnapModeAffect = value;
                else
                    SnapModeAffect = value;

            }
        }

		internal double ActiveSnapSpaceX
		{
			get
			{
                if (ActiveViewPort != null)
                    return ActiveViewPort.SnapSpaceX;
                return SnapSpaceX;
            }
			set
			{
                if (ActiveViewPort != null)
                    ActiveViewPort.SnapSpaceX=value;
                else
                    SnapSpaceX = value;
            }
		}

		internal double ActiveSnapSpaceY
		{
			get
			{
                if (ActiveViewPort != null)
                    return ActiveViewPort.SnapSpaceY;
                return SnapSpaceY;
            }
			set
			{
                if (ActiveViewPort != null)
                    ActiveViewPort.SnapSpaceY = value;
                else
                    SnapSpaceY = value;

            }
		}

        internal vdRender.VdConstSnapStyle ActiveSnapStyle
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.SnapStyle;
                return SnapStyle;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.SnapStyle = value;
                else
                    SnapStyle = value;
            }		
        }

		#endregion Properties


		[BrowsableAttribute(true)]
		public int RenderStatus
		{
			get
			{
				// The status comes from the render's ActiveRender.
				return Render.ActiveRender.Status;
			}
		}
	
        [BrowsableAttribute(false)]
		public virtual bool IsModel
		{
			get
			{
				// The layout counts as the model either when it is the document's Model or when it
				// shares the Model's Entities collection. With no Document, the result is false.
				if (Document!=null)
					if (((vdDocument)Document).Model == this || ((vdDocument)Document).Model.Entities==Entities)
						return true;
				return false;
			}
		}
	}
}
