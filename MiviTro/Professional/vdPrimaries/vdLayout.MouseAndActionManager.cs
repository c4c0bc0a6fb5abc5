/*
 * Routes mouse, wheel, enter/leave and resize messages from the host control to the layout's
 * running actions, and keeps the view, viewports and undo history consistent while doing so. Each
 * handler asks GetActionForWindowMessage for the target action and forwards the event to it,
 * sometimes after changing the active layout, active viewport or zoom first. The running action
 * stack and render come from the active viewport when there is one, otherwise from the layout
 * itself, so most lookups go through OverAllActiveActions, ActiveRender and ActiveActionRender.
 * Helper conversions project view or world points onto a UCS or ECS plane at a given elevation for
 * cursor positioning.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.Professional.vdCollections;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdFigures;
using MiviTro.Actions;
using MiviTro.Serialize;
using MiviTro.Professional.Constants;
using MiviTro.Professional.ActionUtility;
using MiviTro.Professional.UndoRedo;

namespace MiviTro.Professional.vdPrimaries
{
	public partial class vdLayout : vdPrimary, IInvalidate, IvdLayout, IvdRenderingView
	{
		/// <summary>
		/// Forwards a mouse move to the action after GetFixMousePos has adjusted the pixel position
		/// and computed the cursor and ortho points.
		/// </summary>
		private void  MouseMoveImp(BaseAction Action, MouseEventArgs e, bool IsIdle)
		{
			if (Action == null)
				return;
			// While a single action is editing a grip, moves smaller than half the scaled grip
			// size from the last recorded mouse location are ignored, so the grip does not jitter.
			if (Action.IsGripLocation && OverAllActiveActions != null && OverAllActiveActions.Count == 1)
			{
				if (Globals.AreEqual(Action.GdiMouseLocation, new Point(e.X, e.Y),Action.Render.GlobalProperties.GripSizeScaled / 2))
					return;
			}
			
			gPoint cursorpos = new gPoint();gPoint orthoPoint = new gPoint();
			Point mPoint = new Point(e.X, e.Y);
			bool polarTOn=GetFixMousePos(Action, ref mPoint, ref cursorpos,ref orthoPoint, true);
			// The action receives the adjusted pixel position rather than the raw one, with
			// button, clicks and wheel delta kept.
			System.Windows.Forms.MouseEventArgs newE = new MouseEventArgs(e.Button, e.Clicks, mPoint.X, mPoint.Y, e.Delta);
			Action.IsPolarTrackOn=polarTOn;
			Action.MouseMove(newE, cursorpos, orthoPoint);
		}

		public virtual void MouseClick(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			// A click on an inactive layout makes it the document's active layout before the
			// action is looked up.
			if (Document != null && !IsActive)
				Document.ActiveLayOut = this;
			
			BaseAction Action = GetActionForWindowMessage(sender,MessageType.MouseClick ,e);
			if (Action == null)
			{
				return;
			}
			Action.MouseClick(e);
		}
		public virtual void MouseDoubleClick(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			if (Document != null && !IsActive)
				Document.ActiveLayOut = this;
			
			BaseAction Action = GetActionForWindowMessage(sender, MessageType.MouseDoubleClick, e);
			if (Action == null)
			{
				return;
			}
			vdViewport ActiveVPort = ActiveViewPort;
			if (e.Button == System.Windows.Forms.MouseButtons.Left)
			{
				// A left double click picks a figure first through the action's filter and then at
				// the mouse point; with no figure, the viewport under the point becomes the
				// candidate.
				vdFigure fig= getFilterSelect(Action, vdDocument.LockLayerMethodEnum.EnableGetObjectGrip, VdConstFilterFig.FILTERFIG_GETEPOINTNTITY);
				if (fig==null)
					fig = GetEntityFromPoint(new Point(e.X, e.Y), Render.GlobalProperties.PickSizeScaled, true, vdDocument.LockLayerMethodEnum.EnableGetObjectGrip);
				if (fig == null)
					ActiveVPort = GetViewportFromPoint(new Point(e.X, e.Y));
				else if (fig is vdViewport)
				{
					ActiveVPort = fig as vdViewport ;
				}
			}
			// If the double click selects a different viewport, it only switches viewports and the
			// action never sees the event; a non-viewport figure leaves the candidate unchanged,
			// so the action gets it.
			if (ActiveViewPort != ActiveVPort)
			{
				ActiveViewPort = ActiveVPort;
				return;
			}
			Action.MouseDoubleClick(e);
		}

		internal void ShowCursor(System.Windows.Forms.Cursor cur)
		{
			// The cursor in place before the first non-null call is saved only once, so repeated
			// calls keep the original; passing null restores it and forgets it.
			if (cur != null)
			{
				if (saveCursor == null)
					saveCursor = BaseAction.GetControlWindowCursor (Render.GraphicsContext.control);
				BaseAction.SetControlWindowCursor(Render.GraphicsContext.control, cur);
			}
			else
			{
				if (saveCursor != null)
					BaseAction.SetControlWindowCursor(Render.GraphicsContext.control, saveCursor);
				saveCursor = null;
			}
		}
		
		public virtual void MouseEnter(object sender, System.EventArgs e)
		{
			BaseAction Action = GetActionForWindowMessage(sender, MessageType.MouseEnter, e);
			if (Action == null)
				return;
			System.Windows.Forms.Control control = ActiveActionRender.control;
			// With auto focus enabled, entering the window gives the action's control keyboard
			// focus if it lacks it.
			if (Document.EnableAutoFocus && control != null && !control.Focused)
				control.Focus();
			Action.MouseEnter();
		}
		public virtual void MouseLeave(object sender, System.EventArgs e)
		{
			BaseAction Action = GetActionForWindowMessage(sender, MessageType.MouseLeave, e);
			if (Action != null)
				Action.MouseLeave();
		}

		internal void DoMouseWheelZoom(System.Windows.Forms.MouseEventArgs e,IvdRenderingView rview)
		{
			// With no view given, zooms the active viewport or the layout; a split layout instead
			// zooms the viewport under the mouse when there is one.
			if (rview == null)
			{
				rview = (ActiveViewPort == null) ? (IvdRenderingView)this : (IvdRenderingView)ActiveViewPort;
				if ((this) is vdLayoutSplit)
				{
					vdViewport vp = GetViewportFromPoint(e.Location);
					if (vp != null)
						rview = vp;
				}
			}
			if (rview == null)
				return;

			Point MousePos = new Point(e.X, e.Y);
			// Perspective zoom moves the camera along the view Z axis instead of scaling ViewSize,
			// then shifts it in X and Y so the point under the mouse stays under the mouse.
			if (rview.Render.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON){

				var HeightVector = rview.Render.GetNearFarHeight();
				double _totalHeight = HeightVector.x - HeightVector.y;
				// The near/far height difference scales the step; a zero difference is replaced by
				// 1 so the 5% floor below is not zero.
				if (Globals.AreEqual(_totalHeight,0.0,Globals.Default3DMatrixEquality))
					_totalHeight = 1.0;
				
				Matrix pMatrix = rview.Render.GetProjectionMatrix();
				//Point was transformed only forward
				//calculate the distance for z on mouse point
				gPoint p1 = null;
				double z1 = 1.0;
				Point p = new Point (MousePos.X ,MousePos.Y );
				// The mouse pixel, made relative to the render's upper left corner, is turned into
				// a 3D point whose projected depth z1 is used for both the mouse and the view
				// center points.
				p1 = rview.Render.GetPixel3dProjection(new Point(p.X - rview.Render.UpperLeft.X, p.Y - rview.Render.UpperLeft.Y), -1.0);
				if (p1 != null) //Project
					z1 = rview.Render.ProjectTransform(p1, rview.Render.CurrentMatrix, pMatrix).z;
				gPoint pp1 = new gPoint(p.X , p.Y , z1 );
				gPoint pp2 = new gPoint(rview.Render.UpperLeft.X + rview.Render.Width * 0.5, rview.Render.UpperLeft.Y + rview.Render.Height * 0.5, z1);
				//UnProject with only projection matrix (no World transformation has been applied)
				gPoint pw1 = rview.Render.UnProjectTransform (pp1,null,pMatrix);
				gPoint pw2 = rview.Render.UnProjectTransform(pp2, null,pMatrix);

				gPoint pOrig = rview.Render.UnProjectTransform(new gPoint(0.0,0.0,0.0), null,pMatrix);
				// Step size is the wheel direction times (MouseWheelZoomScale - 1) times the depth
				// distance, floored at 5% of the height; with scale 1.2, positive delta and dz 10
				// the camera moves +2 along Z.
				double z = (e.Delta < 0 ? -1 : 1) * (Document.MouseWheelZoomScale - 1);
				double dz = pOrig.z - pw1.z;

				if (dz < 0.05 * _totalHeight)
					dz = _totalHeight * 0.05;
				z *= dz;

				// The center-minus-mouse offset is applied before the Z move, and the new offset,
				// measured after the Z move, is subtracted afterwards.
				gPoint diffPoint2 = pw2 - pw1;
				double lastX2 = diffPoint2.x;
				double lastY2 = diffPoint2.y;

				Matrix myTransform = new Matrix(rview.Render.CurrentMatrix);				
				myTransform.TranslateMatrix(lastX2, lastY2, 0);
				myTransform.TranslateMatrix(0, 0, z); //Help Zz direction
				rview.Render.CurrentMatrix = myTransform;

				//Position the mouse position 
				pMatrix = rview.Render.GetProjectionMatrix();
				if (p1 != null) //Project
					z1 = rview.Render.ProjectTransform(p1, myTransform, pMatrix).z;
				pp1 = new gPoint(p.X, p.Y, z1);
				pp2 = new gPoint(rview.Render.UpperLeft.X + rview.Render.Width * 0.5, rview.Render.UpperLeft.Y + rview.Render.Height * 0.5,z1);
				pw1 = rview.Render.UnProjectTransform(pp1, null, pMatrix);
				pw2 = rview.Render.UnProjectTransform(pp2, null, pMatrix);

				diffPoint2 = pw2 - pw1;
				lastX2 = diffPoint2.x;
				lastY2 = diffPoint2.y;
				myTransform.TranslateMatrix(-lastX2, -lastY2, 0);
				rview.World2ViewMatrix = myTransform;
				return;
			}

			// Orthographic zoom: the view point under the mouse is recorded before ViewSize
			// changes; a negative delta multiplies ViewSize by the scale and a positive one
			// divides by it.
			gPoint pointPreMousePos = rview.Render.Pixel2ViewMatrix.projectTransform(new gPoint( MousePos.X , MousePos.Y ));
			rview.ViewSize *= e.Delta < 0 ? (Document.MouseWheelZoomScale) : (1 / Document.MouseWheelZoomScale);
			// Setting ViewCenter to the origin and reading the mouse point again gives the mouse's
			// offset from the center at the new size; subtracting it from the old point puts the
			// same drawing point back under the cursor, e.g. old (10,5) and offset (3,2) give
			// center (7,3).
			rview.ViewCenter = new gPoint(0.0, 0.0, 0.0);
			rview.ViewCenter = rview.Render.Pixel2ViewMatrix.projectTransform(new gPoint( MousePos.X , MousePos.Y ));
			rview.ViewCenter = new gPoint(pointPreMousePos.x - rview.ViewCenter.x, pointPreMousePos.y - rview.ViewCenter.y);
		}
		
		public virtual void MouseWheel(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			BaseAction Action = GetActionForWindowMessage(sender, MessageType.MouseWheel, e);
			if (Action == null)
			{
				return;
			}
			// Wheel zoom runs only when the scale is not 1 and the action is a rectangle select or
			// does not hold both key and mouse input.
			if (Document.MouseWheelZoomScale != 1.0)
			{
				if (  Action is ActionGetRectFromPointSelectDCS  ||
					((Action.ValueTypeProp & BaseAction.valueType.HOLDKEYANDMOUSEINPUT) != BaseAction.valueType.HOLDKEYANDMOUSEINPUT))
				{
					bool docModified = Document.IsModified ;
					IvdRenderingView rview=(ActiveViewPort == null) ? (IvdRenderingView)this : (IvdRenderingView)ActiveViewPort;
					if ((this) is vdLayoutSplit)
					{
						vdViewport vp = GetViewportFromPoint(e.Location);
						if (vp != null)
							rview = vp;
					}
					else
					{
						 // For a plain layout, a wheel event outside the action's area returns
						 // without zooming and without forwarding the wheel to the action.
						 if (!Action.ContainsMouse(e))
							 return;

					}
					rview.Render.UpdateProperties();
					rview.AddCurentZoomToHistory("WheelMouseButton");
					bool undohistoryChange = false;
					// When the latest undo entry is already a pan or wheel zoom, undo recording is
					// pushed off so consecutive wheel steps do not add new entries; it is popped
					// back after the zoom.
					if (Document.UndoHistory.LatestUndoHistoryValue != null && Document.UndoHistory.LatestUndoHistoryValue.Xprop != null && Document.UndoHistory.LatestUndoHistoryValue.Xprop.Equals("ActionPanOrWheelZoom"))
					{
						Document.UndoHistory.PushEnable(false);
						undohistoryChange = true;
					}
					Document.UndoHistory.StoreUndoGroup(true,"ZOOM");
					DoMouseWheelZoom(e,rview);
					Document.UndoHistory.StoreUndoGroup(false, "ZOOM");
					if (undohistoryChange)
						Document.UndoHistory.PopEnable();
					// Tagging the newest entry lets the next wheel or pan step find it and skip
					// recording.
					if (Document.UndoHistory.Enable && Document.UndoHistory.LatestUndoHistoryValue != null)
						Document.UndoHistory.LatestUndoHistoryValue.Xprop = "ActionPanOrWheelZoom";
					
					// Zooming must not mark the document as modified, so the flag saved before the
					// zoom is restored.
					Document.IsModified = docModified;

					rview.Render.BreakOnMessage = MiviTro.WinMessages.MessageManager.BreakMessageMethod.ActionDraw ;
					rview.Render.Invalidate(true);
				}
			}
			Action.MouseWheel(e);
		}

		internal bool IsPerspectiveActive 
		{
			get { return ActiveRender.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON; }
		}
		/// <summary>
		/// Get/Set a value in Drawing Units used to add a Zvalue to mouse position relative to Current UCS.
		/// </summary>
		[GlobalizedCategory("Grid"),GlobalizedDisplayName("MouseElevation"),
		GlobalizedDescription("Get/Set a value in Drawing Units used to add a Zvalue to mouse position relative to Current UCS.")]
		public double MouseElevation
		{
			get { return mElevation; } set { mElevation = value; }
		}
		
		private bool  GetActiveActionMousePotionInWcs(BaseAction Action, System.Drawing.Point p, ref gPoint cursorpos, ref gPoint orthoPoint)
		{
			// Computes the world cursor point and the ortho/polar adjusted point for the action
			// and returns whether polar tracking snapped it.
			cursorpos=CursorPos(new Point(p.X, p.Y));
			// In perspective the adjusted point is the raw cursor point copied into the caller's
			// object, with no ortho or polar snapping.
			if (PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
			{
				orthoPoint.CopyFrom(cursorpos);
				return false ;
			}
			bool polarOn = false;
			bool ortho = false;
			orthoPoint = RealWorldToRealUCSPoint(cursorpos,Document.MouseElevation);
			// A non-zero mouse elevation means the point carries its own Z value.
			Action.HasPointZValue = ( Document.MouseElevation != 0  );
			if (!IsPerspectiveActive && Action.FixPointLocation!= BaseAction.FixPointLocationEnum.None)
			{
				gPoint refpnt =  Action.ReferencePoint  == null ? null : Document.World2UserMatrix.Transform(Action.ReferencePoint);
				// The reference point, in user coordinates, is dropped while the action waits for
				// a point unless its value type includes REFPOINT, so ortho and polar then work
				// without it.
				if (refpnt != null && Action.WaitingPoint && (Action.ValueTypeProp & BaseAction.valueType.REFPOINT) != BaseAction.valueType.REFPOINT)
					refpnt = null;
				// The cursor is projected onto the plane at the reference point's Z, or at the
				// mouse elevation when there is no reference point.
				gPoint p1 = RealWorldToRealUCSPoint(cursorpos, refpnt != null ? refpnt.z : Document.MouseElevation);
				if ((Action.FixPointLocation & BaseAction.FixPointLocationEnum.OthoMode) == BaseAction.FixPointLocationEnum.OthoMode)
				{
					p1 = GetMouseOrthoPoint(Action, p1, refpnt, out ortho);
				}
				// Polar tracking runs after ortho, so it receives the ortho-adjusted point when
				// both modes are on.
				if ((Action.FixPointLocation & BaseAction.FixPointLocationEnum.PolarTrack) == BaseAction.FixPointLocationEnum.PolarTrack)
				{
					p1 = FixPolarTrackPoint(Action, p1, refpnt, out polarOn);
				}
				if (polarOn || ortho)
				{
					Action.HasPointZValue = true;
					orthoPoint.CopyFrom(p1);
				}
			}

			// The result was built in UCS coordinates and is returned in world coordinates.
			orthoPoint = Document.User2WorldMatrix.Transform(orthoPoint);;
			Action.IsPolarTrackOn=polarOn;
			// The ortho flag is updated only when polar tracking did not snap.
			if (!polarOn)
				Action.IsOrthoPointFixed = ortho;
			return polarOn;
		}

		
		
		public void Resize(System.Windows.Forms.Control control)
		{
			if (control == null) return;
			// A zero width or height control is ignored so the height ratio below never divides by
			// zero.
			if (control.Width == 0 || control.Height == 0)  return ;
			int width = this.Render.Width;
			int height = this.Render.Height;
			double pSize = this.Render.PixelSize ;
			// When the resize event is not handled and zoom on resize is disabled, the drawing
			// keeps its pixel scale instead of stretching.
			if (Document != null && !this.Document.RaiseOnResizeControlWindow(control.Width , control.Height) && Document.DisableZoomOnResize)
			{
				// The center shifts by half the pixel growth times the pixel size, plus in X and
				// minus in Y; ViewSize grows with the height ratio, e.g. height 400 to 500 turns
				// ViewSize 100 into 125.
				if (width >= 5 && height >= 5)
				{
					this.Render.ViewCenter = new gPoint((this.Render.ViewCenter.x + (pSize * (control.Width - width)) * 0.5),
						(this.Render.ViewCenter.y - (pSize * (control.Height - height)) * 0.5));
					this.Render.ViewSize *= (double)control.Height / height;
				}
			}
			Document.GlobalRenderProperties.Update();
			this.Invalidate();
		}

		internal MiviTro.Professional.Actions.ActionManager GetActionManager()
		{
			if (OverAllActiveActions == null || OverAllActiveActions.Count == 0)
				return null;
			// Stack.ToArray lists items from top to bottom, so the last element is the
			// bottom-most, first pushed action, taken as the manager.
			return  OverAllActiveActions.ToArray()[OverAllActiveActions.Count - 1] as MiviTro.Professional.Actions.ActionManager;
		}

		private  void ClearActionManagerGripsItem(System.Collections.Stack actionsItem) 
		{
			if (actionsItem == null)
				return ;
			object[] o = actionsItem.ToArray();
			if (o == null || o.Length == 0)
				return ;
			// As in GetActionManager, the bottom-most stack item is the one checked for an
			// ActionManager.
			ActionManager am = o[o.Length - 1] as ActionManager;
			if (am == null)
				return;
			am.ClearGrips();
		}

		internal virtual void DrawOverAllAxis(MiviTro.Render.vdRender render)
		{
			IvdRenderingView currVdRenderingView = render.OwnerObject as IvdRenderingView;
			if (currVdRenderingView == null)
				return;
			// A custom render type name containing "debug1" suppresses the overlay.
			if (Document != null && Document.GlobalRenderProperties.CustomRenderTypeName.Contains("debug1"))
				return;

			// The inverse of World2UserMatrix is passed as the user-to-world matrix that places
			// the axis.
			Matrix world2User= currVdRenderingView.World2UserMatrix.GetInvertion ();
			DrawOverAllAxis(render, Document, world2User);
		}

		private static void DrawOverAllAxis(MiviTro.Render.vdRender render, vdDocument document, Matrix user2world)
		{
			// In perspective the overlay event is raised but no UCS axis is drawn.
			if (render.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
			{
				document.RaiseOnDrawOverAll(render);
				return;
			}

			// The axis is drawn only when no handler reports that it drew the overlay and both the
			// render and the document allow the UCS axis.
			if (!document.RaiseOnDrawOverAll(render))
				if (render.ShowUCSAxis) //Draw Axis
				{
					if (document == null || document.ShowUCSAxis)
						DrawCCSAxis(user2world, render, true, true, true, true,
							 render.Palette.Forground, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, true, true,
							 render.GlobalProperties.CSAxisWidthScaled, render.GlobalProperties.CSAxisSizeScaled);
				}
		}
		internal void ClearActionManagerGrips() 
		{
			// Clears the layout's own action manager grips, hides grips on every entity, and
			// clears the grips of each viewport's action stack.
			ClearActionManagerGripsItem(Actions);
			foreach (vdFigure fig in Entities)
			{
				fig.ShowGrips = false;
				if (fig is vdViewport)
				{
					ClearActionManagerGripsItem((fig as vdViewport).Actions);
				}
			}
		}
		internal override void UpdateActionControl(System.Windows.Forms.Control control)
		{
			if (control != null)
			{
				if (Document != null)
				{
					// A control other than the document's existing action control gets its own
					// bitmap graphics context, drawn with the layout's background color or the
					// palette background when that is empty.
					if (Document.ActionControl != null && control != Document.ActionControl)
					{
						this.Render.GraphicsContext = new BitmapWrapper();
						Color bkColor = BkColorEx;
						if (vdRender.IsColorEmpty (bkColor)) 
							bkColor = Document.Palette.Background;
						this.Render.GraphicsContext.Create(control, this, bkColor);
					}
					else
					{
						// Otherwise the control becomes the document's action control and the
						// layout shares the global graphics context.
						Document.ActionControl = control;
						this.Render.GraphicsContext = Document.GlobalRenderProperties.GraphicsContext;
					}
				}
				this.Render.Width = control.Width;
				this.Render.Height = control.Height;
				this.Render.UpdateProperties();
			}
			else
				this.ActionRemoveAll(true, true);
			int cnt = Entities.Count;
			for (int i=0; i < cnt; i++)
			{
				vdViewport vp = Entities[i] as vdViewport;
				if (vp != null)
				{
					vp.UpdateActionControl(control);
				}
			}
		}
		/// <summary>
		/// Returns the helper Action Utitlity class, which overrides default Action's user interface on each platform.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public MiviTro.Professional.ActionUtility.Utility ActionUtility
		{
			get { if (mActionUtility == null) mActionUtility = new MiviTro.Professional.ActionUtility.Utility(this); return mActionUtility; }
		}
		/// <summary>
		/// Returns true when the layout is active.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public bool IsActive
		{
			get { if (Document == null) return false; return Document .ActiveLayOut  == this; }
		}
		/// <summary>
		/// Get/Set if actions are on freeze mode
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public bool FreezeActions
		{
			// An inactive layout always reports its actions as frozen; the active one follows the
			// document setting.
			get { 
				if (!IsActive)
					return true;
				if (Document != null)
					return Document.FreezeActions;
				return false; 
			}
		}

		public vdEntities LayoutOrViewPortEntities()
		{
			// With an active viewport the model entities are returned, since the viewport shows
			// model space.
			if (ActiveViewPort == null)
				return Entities;
			return Document.Model.Entities;
		}
		/// <summary>
		/// Gets the active Render .
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public vdRender ActiveRender
		{
			get
			{
				vdRender rend = Render ;
				if (ActiveViewPort != null)
					rend = ActiveViewPort.Render;
				return rend;
			}
		}

		/// <summary>
		/// Gets the active Action Render .
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public ActionWrapperRender ActiveActionRender
		{
			get
			{
				ActionWrapperRender rend = mRender.ActionRender;
				if (ActiveViewPort != null)
					rend = ActiveViewPort.ActiveActionRender;
				return rend;
			}
		}

		/// <summary>
		/// Returns all running action stack , if ActionAutoClone is on return the stack executed at the active action otherwise returns stack for all actions.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[System.Xml.Serialization.XmlIgnore ]
		[ComVisible(false)]
		public System.Collections.Stack OverAllActiveActions  
		{
			get 
			{
				// Returns null with no document, no or a cleared graphics context, or frozen
				// actions, so inactive layouts expose no running actions.
				if (Document == null)
					return null ;
				if (Render.GraphicsContext == null)
					return null;
				if (Render.GraphicsContext.IsClear)
					return null;
				if (FreezeActions )
					return null;

				System.Collections.Stack actions = Actions;
				if (ActiveViewPort != null)
					actions = ActiveViewPort.Actions ;
				return actions; 
			}
		}
		/// <summary>
		/// Returns the on going  Action instance if any , Null if not any Action is running.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[System.Runtime.InteropServices.ComVisible(false)]
		public BaseAction  OverAllActiveAction
		{
			get 
			{
				System.Collections.Stack actionsStack = OverAllActiveActions;
				if (actionsStack == null || actionsStack.Count == 0)
					return null;
				// The top of the stack is the action that currently receives input.
				return (BaseAction)actionsStack.Peek() ; 
			}
		}

		/// <summary>
		/// Converts a world point to real drawing point ECS , this is elevation regardless if perspective is on or not.
		/// if perspective is on ECS is the world coordinates because perspective has a unique world coordinate system in space.
		/// </summary>
		internal static gPoint WorldToRealECSPoint(gPoint thisPoint, Matrix World2EcsMatrix)
		{
			// Transforms the point, then slides it along the matrix's Z direction until it meets
			// the plane z = 0; e.g. (1,2,4) with Zdir (0.5,0,2) gives t = -2 and (0,2,0).
			gPoint retuPoint = World2EcsMatrix.Transform(thisPoint);
			double elevation = 0.0;
			Vector realZdir = World2EcsMatrix.Zdir;

			// When the Z direction has no Z component, the line never crosses the plane and the
			// transformed point is returned unprojected.
			if (!Globals.AreEqual(realZdir.z,0.0,Globals.DefaultLinearEquality))
			{
				double temp = (elevation - retuPoint.z) / realZdir.z;
				retuPoint.x = temp * realZdir.x + retuPoint.x;
				retuPoint.y = temp * realZdir.y + retuPoint.y;
				retuPoint.z = elevation;
			}
			return retuPoint;
		}
		/// <summary>
		/// Converts a view point to real ECS drawing point , this is elevation ( z = 0.0 ) regardless if perspective is on or not.
		/// if perspective is on ECS is the world coordinates because perspective has a unique world coordinate system in space.
		/// </summary>
		internal gPoint ViewToRealECSPoint(gPoint thisPoint, Matrix World2EcsMatrix)
		{
			// Combines the document's view-to-world matrix with the given world-to-ECS matrix,
			// then applies the same plane projection at z = 0.
			Matrix tempMatrix=new Matrix(this.Document.View2WorldMatrix) ;
			tempMatrix.Multiply(World2EcsMatrix);
			gPoint retuPoint = tempMatrix.Transform(thisPoint);
			double elevation = 0.0;
			Vector realZdir = tempMatrix.Zdir;

			if (!Globals.AreEqual(realZdir.z,0.0,Globals.DefaultLinearEquality))
			{
				double temp = (elevation - retuPoint.z) / realZdir.z;
				retuPoint.x = temp * realZdir.x + retuPoint.x;
				retuPoint.y = temp * realZdir.y + retuPoint.y;
				retuPoint.z = elevation;
			}
			return retuPoint;
		}
		
		/// <summary>
		/// Converts a view point to real UCS drawing point , activ layout aware , this is elevation ( z = 0 )
		/// </summary>
		internal static gPoint ViewToRealUCSPoint(gPoint thisPoint,double elevation,Matrix View2WorldMatrix, Matrix World2UserMatrix,vdRender render)
		{
           // In perspective the world point is returned directly, without projecting onto the UCS
           // plane.
           if (render.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
                return View2WorldMatrix.Transform(thisPoint);
			return ViewToRealUCSPoint(thisPoint, View2WorldMatrix, World2UserMatrix, elevation);
		}
		
		internal gPoint ViewToRealUCSPoint(gPoint thisPoint,double elevation)
		{
			// Uses the document's matrices and the active render, so an active viewport's
			// perspective setting decides the branch.
			return ViewToRealUCSPoint(thisPoint,elevation,Document.View2WorldMatrix,Document.World2UserMatrix,ActiveRender);
		}
		internal static gPoint ViewToRealUCSPoint(gPoint thisPoint,Matrix view2WorldMatrix,Matrix world2UserMatrix,double elevation)
		{
			Matrix tempMatrix=new Matrix(view2WorldMatrix) ;
			tempMatrix.Multiply(world2UserMatrix);
			gPoint retuPoint = tempMatrix.Transform(thisPoint);
			Vector realZdir=tempMatrix.Zdir;
			
			if(!Globals.AreEqual(realZdir.z,0.0,Globals.DefaultLinearEquality))
			{
				// Solves for the parameter along Zdir that brings Z to the requested elevation and
				// moves X and Y by the same parameter.
				double temp=(elevation-retuPoint.z)/realZdir.z;
				retuPoint.x=temp*realZdir.x+retuPoint.x;
				retuPoint.y=temp*realZdir.y+retuPoint.y;
				retuPoint.z = elevation;
			}
			return retuPoint;
		}
        /// <summary>
        /// Get/Set the style that used to draw the grid.
        /// </summary>
        [NeedRedraw, GlobalizedCategory("Grid"), GlobalizedDisplayName("GridStyle"),
        GlobalizedDescription("Get/Set the style that used to draw the grid."),ScriptSerialize  ]
        public vdRender.GridDrawingStyle GridStyle
		{
			get { return mGridDrawingStyle; }
			set
			{
				// Nothing happens when the value is unchanged; a handler can cancel the change,
				// and history is added before the field is assigned, with the after-modify event
				// last.
				if (!GridStyle.Equals(value))
				{
					if (!RaiseOnBeforeModify("GridStyle", value))
						return;
					this.AddHistory("GridStyle", value);
					mGridDrawingStyle = value;
					RaiseOnAfterModify("GridStyle");
				}
			}
		}
		/// <summary>
		/// Get the object used to draw a grid on this object rendering area.
		/// </summary>
		[GlobalizedCategory("Grid"), GlobalizedDisplayName("GridMeasure"),
		GlobalizedDescription("Get the object used to draw a grid on this object rendering area.")]
        public virtual GridMeasured GridMeasure
        {
            get { return mGridMeasured; }
        }
	
		void Update3DRenderDrawingExtents(vdRender render)
		{
			// Only grid-like and "TicherStyle" grids add the layout limits, moved to world
			// coordinates, to the drawing extents, so the grid is counted in the extents; other
			// styles add nothing.
			if (!ActiveGridMode)
				return;
			switch (ActiveGridStyle )
			{
				case vdRender.GridDrawingStyle.GridLike:
				case vdRender.GridDrawingStyle.TicherStyle:
					Geometry.Box bx =new Box(Limits )  ;
					bx.TransformBy(User2WorldMatrix);
					render.DrawingExtents.AddBox(bx);
				break;
			}
		}

	}
}
