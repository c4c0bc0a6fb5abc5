/*
 * Defines interactive view actions on top of BaseAction: one that paints a selection set in screen
 * mode while waiting for a typed string, a pan action, a free orbit rotation, and rotation actions
 * built on ActionUserDynamicRot. The base class routes mouse and key events to them, and they end
 * through FinishAction or CancelAction. Pan and orbit turn pixel deltas into either a new view
 * matrix or a scroll of the render, then invalidate it so it redraws. ActionPan and
 * ActionDynamicRot, when built from a base point, carry HOLDKEYANDMOUSEINPUT and finish on the
 * first mouse release instead of waiting for the user.
 */
using System;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Render;
using MiviTro.Professional.vdCollections;
using System.Windows;
using MiviTro.Actions;

namespace MiviTro.Professional.ActionUtility
{
    /// <exclude/>
	class ActionDrawScreenSelection : MiviTro.Actions.BaseAction 
	{
		vdSelection mSeleset;
		vdLayout mLayout;
		public override object Value
		{
			get
			{
				return this.mUserValue;
			}
		}

		public override bool UserWaiting
		{
			get 
			{
				return true;
			}
		}

		public override bool WaitingPoint
		{
			get
			{
				return false;
			}
		}

		/// <summary>
		/// Returns false only before Start. If the base parser accepts the text, its value is kept;
		/// otherwise the raw string becomes the user value, so every input finishes the action.
		/// </summary>
		public override bool Parse(string value, Matrix user2world, MiviTro.Geometry.LUnits lunits, MiviTro.Geometry.AUnits aunits)
		{
			if (!this.IsStarted)
				return false;
			if (base.Parse(value,user2world,lunits,aunits))
			{
				this.mIsParsed=true;
				FinishAction(this);
				return true;
			}
			else//accept anything
			{
                this.mUserValue = value;
				this.mIsParsed=true;
				FinishAction(this);
				return true;
			}
		}
		
		public ActionDrawScreenSelection(vdSelection Seleset,vdLayout layout)
		{
			this.mSeleset = Seleset;
            this.mLayout = layout;
			// Assigns STRING outright, so any flags set earlier on ValueTypeProp are replaced.
			this.ValueTypeProp=valueType.STRING;
		}

		public override bool DeActivated()
		{
			if (!base.DeActivated())
				return false;
            // Repaints the control so the screen-painted selection is wiped once the action is no
            // longer active.
            this.mLayout.RefreshGraphicsControl(this.Render.control);
			return true;
		}

		public override void Start()
		{
			base.Start();
		}

		protected override void End()
		{
			base.End ();
			this.mLayout.RefreshGraphicsControl(this.Render.control);
		}

		public override bool ContainsScreenPaints
		{
			get
			{
				// False for a null or empty selection, so the action asks for no screen paints
				// when there is nothing to draw.
				return this.mSeleset != null && this.mSeleset.Count > 0;
			}
		}

		public override void ScreenPaint(MiviTro.Actions.ActionWrapperRender render)
		{
			if (!this.IsStarted)
				return;
			base.ScreenPaint (render);

            // Remembers whether drawing was already under way and only starts and ends drawing
            // itself when it was not, so an enclosing draw pass is not closed early; screen mode
            // is set back to its old value at the end.
            bool oldstart=render.Started;
            bool oldShowDir = render.SetScreenMode(true);
            if (!oldstart)
                render.StartDraw(true);

            // If StartDraw did not leave the render started, nothing is drawn.
            if (render.Started)
            {
                foreach (vdFigure fig in this.mSeleset)
                    fig.Draw(render);

                if (!oldstart)
                    render.EndDraw();
            }
            render.SetScreenMode(oldShowDir);
		}

		public override void MouseDown(MouseEventArgs e)
		{
			base.MouseDown (e);
			// Right click returns the default value when one exists and cancels otherwise.
			if (e.Button==MouseButtons.Right &&   this.mDefaultValue != null)
			{
				this.mUserValue = this.mDefaultValue;
				FinishAction(this);
			}
			else if (e.Button==MouseButtons.Right)
			{
				CancelAction(this);
			}
		}

		public override void KeyDown(KeyEventArgs e)
		{
			base.KeyDown (e);
			// KeyValue 13 is Enter and 27 is Escape; Enter with no default value does nothing and
			// the action keeps waiting.
			if (e.KeyValue==13 && this.mDefaultValue != null)
			{
				this.mUserValue = this.mDefaultValue;
				FinishAction(this);
			}
			else if (e.KeyValue==27)
			{
				CancelAction(this);
			}
		}
	}
  
    /// <summary>
    /// ActionPan
    /// </summary>
    public sealed class ActionPan : MiviTro.Actions.BaseAction
    {
        private vdLayout mLayout;

        public ActionPan(vdLayout layout)
        {
            this.mLayout = layout;
            // Adds perspective support to the existing flags and turns off any fixed reference
            // point.
            this.ValueTypeProp |= valueType.SUPPORT_PERSPECTIVEMOD;
            this.FixPointLocation = FixPointLocationEnum.None;
        }

        public ActionPan(Point basePoint, vdLayout layout)
            : this(layout)
        {
            // Seeds the anchor with the base point and adds HOLDKEYANDMOUSEINPUT, so panning
            // begins from that point at once and ends on mouse up.
            this.GdiMouseLocation = new Point(basePoint.X,basePoint.Y);
            this.ValueTypeProp |= valueType.HOLDKEYANDMOUSEINPUT;
        }

        public override bool Parse(string value, Matrix user2world, MiviTro.Geometry.LUnits lunits, MiviTro.Geometry.AUnits aunits)
        {
            // Only an empty string finishes the pan; any other text is rejected.
            if (value == "")
            {
                this.mIsParsed = true;
                FinishAction(this);
                return true;
            }
            return false;
        }

        public override void KeyDown(KeyEventArgs e)
        {
            base.KeyDown(e);

            if (e.KeyValue == 13)
                FinishAction(this);
            if (e.KeyValue == 27)
                CancelAction(this);
        }

        private void SetCursor()
        {
			this.ShowCursor(MiviTro.Professional.Resources.ResourcesEx.handpan);
        }

        public override void Show()
        {
            base.Show();
            SetCursor();
        }

        public override bool ShowOnPaint
        {
            get
            {
                return false;
            }
        }

        public override void Start()
        {
            base.Start();
        }

        public override bool UsesDraw
        {
            get
            {
                return false;
            }
        }

        public override bool WaitingPoint
        {
            get
            {
                return false;
            }
        }

        /// <summary>
        /// Baseline of a perspective pan: the pixel where it began, the depth sampled there and the
        /// view matrix at that moment; a null startMat means no perspective baseline exists.
        /// </summary>
        private Point startpt;
        private double ZValue = 1;
        private Matrix startMat = null;
        private void StartPan()
        {
            startMat = null;
            if (Render.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
            {
                ZValue = 1;
                startpt = new Point(this.GdiMouseLocation.X, this.GdiMouseLocation.Y);
                // The pixel is offset by the render's UpperLeft before its depth is sampled.
                ZValue = Render.GetDepthAtPixel(startpt.X - Render.UpperLeft.X, startpt.Y - Render.UpperLeft.Y);
                startMat = new Matrix(Render.CurrentMatrix);
            }
        }

        private void scroll(int idx,int idy,MouseEventArgs e)
        {
            // Converts the pixel delta to drawing units, negating y because screen y grows
            // downward. With PixelSize 0.5, idx 10 and idy 4, dx is 5 and dy is -2, and the view
            // is scrolled by (-5, 2).
            double dx = Render.PixelSize * idx;
            double dy = Render.PixelSize * idy * -1;
            if (idx == 0 && idy == 0)
                return;

            mLayout.ActiveRender.BreakOnMessage = WinMessages.MessageManager.BreakMessageMethod.All;

            // IsModified is saved and restored so that panning never leaves the document marked as
            // modified; screen paint is disabled while grips are hidden on actions and restored
            // afterwards.
            bool oldmodified = mLayout.Document.IsModified;
            bool olddis = this.mLayout.SetDisableScreenPaint(!Render.GlobalProperties.ShowGripsOnActions);

            if (Render.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
            {
                // Both the start pixel and the current pixel are unprojected at the same sampled
                // depth, and the translation is applied to the saved start matrix, so the total
                // drag since the press is used rather than summing small steps.
                if (this.startMat != null)
                {
                    gPoint start = new gPoint(startpt.X, startpt.Y, ZValue);
                    gPoint end = new gPoint(e.X, e.Y, ZValue);
                    gPoint sstart = Render.UnprojectPixel2View(start);
                    gPoint send = Render.UnprojectPixel2View(end);
                    gPoint deldiff = send - sstart;
                    dx = deldiff.x;
                    dy = deldiff.y;
                    Matrix mat = new Matrix(this.startMat);
                    mat.TranslateMatrix(dx, 0.0, 0.0);
                    mat.TranslateMatrix(0.0, dy, 0.0);
                    mLayout.Document.World2ViewMatrix = mat;
                    Render.Invalidate(true);
                }
            }
            else
                mLayout.Document.ScrollActiveActionRenderView(-dx, -dy, true);

            this.mLayout.SetDisableScreenPaint(olddis);
            mLayout.Document.IsModified = oldmodified;
        }

        public override bool DeActivated()
        {
            if (!base.DeActivated())
                return false;
            // Refreshes only when grips are hidden, because in that case scroll disabled screen
            // paint during the pan.
            if (!Render.GlobalProperties.ShowGripsOnActions)
                mLayout.RefreshGraphicsControl(Render.control);
            return true;
        }

        protected override void End()
        {
            base.End();
        }

        public override bool UserWaiting
        {
            get
            {
                // A pan built from a base point is driven by the held button and is not waiting
                // for user input.
                if ((this.ValueTypeProp & valueType.HOLDKEYANDMOUSEINPUT) == valueType.HOLDKEYANDMOUSEINPUT)
                    return false;
                else
                    return true;
            }
        }

        public override void MouseDown(MouseEventArgs e)
        {
            base.MouseDown(e);

            // Without HOLDKEYANDMOUSEINPUT, a right click cancels and a left click sets a new
            // anchor; with it, the base point stays the anchor. StartPan runs on every press.
            if ((this.ValueTypeProp & valueType.HOLDKEYANDMOUSEINPUT) == 0)
            {
                if (e.Button == MouseButtons.Right)
                    CancelAction(this);
                if (e.Button == MouseButtons.Left)
                    GdiMouseLocation = new Point(e.X, e.Y);
            }

            StartPan();
        }

        public override void MouseUp(MouseEventArgs e)
        {
            base.MouseUp(e);

            // If the graphics context asks for a redraw, a full invalidate is issued with the
            // ActionDraw break method.
            if (Render.GraphicsContext != null && Render.GraphicsContext.NeedRedraw)
            {
                mLayout.ActiveRender.BreakOnMessage = WinMessages.MessageManager.BreakMessageMethod.ActionDraw;
                Render.Invalidate(true);
            }

            if ((this.ValueTypeProp & valueType.HOLDKEYANDMOUSEINPUT) != 0)
            {
                FinishAction(this);
            }
        }

        public override void MouseMove(MouseEventArgs e, gPoint cursorpos, gPoint orthoPoint)
        {
            if (!IsStarted)
                return;
            if (Render == null)
                return;

            // The deltas are measured against GdiMouseLocation before base.MouseMove runs. A move
            // made while MouseLocation is null is not scrolled.
            bool wasStarted = MouseLocation == null;
            int xdiff = e.X - GdiMouseLocation.X;
            int ydiff = e.Y - GdiMouseLocation.Y;

            base.MouseMove(e, cursorpos, orthoPoint);

            if (!ContainsMouse(e))
                return;
            if (wasStarted)
                return;

            // In hold mode the required button is the document's PanMouseButton masked by this
            // constant; otherwise the left button pans.
            MouseButtons mb = (this.ValueTypeProp & valueType.HOLDKEYANDMOUSEINPUT)!=0?(MouseButtons)(this.mLayout.Document.PanMouseButton.GetHashCode() & 7340032):MouseButtons.Left;
            if (e.Button == mb)
                    scroll(xdiff, ydiff, e);
        }
    } 

    /// <summary>
    /// Orbits the view around a pivot as the mouse moves; both Escape and a right click finish it
    /// instead of cancelling.
    /// </summary>
    class ActionDynamicRotEx : MiviTro.Actions.BaseAction
    {
        /// <summary>
        /// Clears the last position and the cached pivot, so the next move re-anchors and the pivot
        /// is computed again; called on deactivation and after a wheel event.
        /// </summary>
        void Update()
        {
            this.oldPos = Point.Empty;
            org = null;
        }
        Point oldPos = Point.Empty;
        gPoint org = null;
        public ActionDynamicRotEx()
        {
            this.ValueTypeProp |= valueType.SUPPORT_PERSPECTIVEMOD;
            this.ValueTypeProp |= valueType.HOLDKEYANDMOUSEINPUT;
            this.FixPointLocation = FixPointLocationEnum.None;
        }

        public override void KeyDown(KeyEventArgs e)
        {
            if (e.KeyValue == 27)
                FinishAction(this);
        }

        public override void MouseDown(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                this.FinishAction(this);
                return;
            }
            base.MouseDown(e);
        }

        public override void Hide()
        {
            base.Hide();
            oldPos = Point.Empty;
        }

        public override bool DeActivated()
        {
            bool ret=base.DeActivated();
            Update();
            return ret;
        }

        public override bool ShowOnPaint
        {
            get
            {
                return false;
            }
        }

        public override bool UsesDraw
        {
            get
            {
                return false;
            }
        }

        public override void Show()
        {
            base.Show();
            this.ShowCursor(MiviTro.Professional.Resources.ResourcesEx.rot3d);
        }

        public override void MouseWheel(MouseEventArgs e)
        {
            base.MouseWheel(e);
            Update();
        }

        /// <summary>
        /// Computes the pivot once and caches it. It starts at the view center, and in perspective
        /// the drawing extents are moved to view space. If the box reaches below the center's z and
        /// also above it, z becomes half of ZMin (ZMin -10, ZMax 4, center z 0 gives z -5); if the
        /// whole box lies below, the box midpoint becomes the pivot.
        /// </summary>
        private void GetOrigin()
        {
            if (org != null)
                return;

            if (this.Render == null)
                return;
            org = new gPoint(Render.ViewCenter);
            if (Render.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
            {
                Box bb=new Box(Render.DrawingExtents);
                bb.TransformBy(Render.CurrentMatrix);
                if (bb.ZMin < org.z)
                {
                    if (bb.ZMax > org.z)
                        org.z = bb.ZMin * 0.5;
                    else
                        org = bb.MidPoint;
                }
            }
        }

        public override void MouseMove(MouseEventArgs e, gPoint cursorpos, gPoint orthoPoint)
        {
            if (Render == null)
                return;
            if (!this.ContainsMouse(e))
                return;
            base.MouseMove(e, cursorpos, orthoPoint);
            
            Point currentPos = GdiMouseLocation;
            // The first move after a reset only records the position and does not rotate.
            if (oldPos.IsEmpty)
            {
                oldPos = currentPos;
                return;
            }

            GetOrigin();
            if (org == null)
                return;

            // The sign of the speed is ignored, and zero falls back to 1.
            double speed = Math.Abs(Render.GlobalProperties.SceneRotationSpeed);
            if (speed == 0)
                speed = 1;

            double dx = currentPos.X - oldPos.X;
            double dy = currentPos.Y - oldPos.Y;
            oldPos = currentPos;
            if (dx == 0 && dy == 0)
                return;

            // A drag across the full width turns 2π·speed about Y, and across the full height
            // π·speed about X; with width 800, speed 1 and dx 200 the angle is π/2.
            dx = speed * 2.0 * Math.PI * dx / Render.Width;
            dy = speed * Math.PI * dy / Render.Height;

            // Shifts the pivot to the origin, rotates about Y and then X, and shifts back, so the
            // scene turns about the pivot and not the world origin.
            Matrix oldMat = new Matrix(Render.CurrentMatrix);
            Matrix mat = new Matrix();
            mat.Multiply(oldMat);
            mat.TranslateMatrix(org * -1);
            mat.RotateYMatrix(dx);
            mat.RotateXMatrix(dy);
            mat.TranslateMatrix(org);

            Render.CurrentMatrix = mat;

            Render.BreakOnMessage = WinMessages.MessageManager.BreakMessageMethod.All;
            Render.Invalidate(true);
        }

        protected override void OnFinishAction()
        {
            base.OnFinishAction();
            // When the render is owned by a vdBaseObject, that object is told its World2ViewMatrix
            // changed.
            MiviTro.Professional.vdObjects.vdBaseObject bs = (Render.OwnerObject as MiviTro.Professional.vdObjects.vdBaseObject);
            if (bs!=null)
                bs.RaiseOnAfterModify("World2ViewMatrix");
        }
    }

    /// <summary>
    /// A rotation that is always driven by the left button and uses the given rotation type flag.
    /// </summary>
    class ActionDynamicRotScreenCube : ActionDynamicRot
    {
        public ActionDynamicRotScreenCube(Point basePoint, vdLayout layout,ActionUserDynamicRot.RotationTypeFlag flag)
            : base(basePoint, layout,MouseButtons.Left)
        {
            this.Rotationtype = flag;
        }
    }
    
    /// <summary>
    /// Rotation anchored at a base point; it reads that point as the mouse location on Start and
    /// finishes on the first mouse release.
    /// </summary>
    class ActionDynamicRot : ActionUserDynamicRot
    {
        Point mStartPos;
    
        public ActionDynamicRot(Point basePoint, vdLayout layout, MouseButtons mouseMoveButton)
            : base(layout, false, mouseMoveButton)
        {
            this.mStartPos = basePoint;
            this.ValueTypeProp |= valueType.HOLDKEYANDMOUSEINPUT;
        }

        public override void Start()
        {
            base.Start();
            // Runs after base.Start, then the reference properties are refreshed for the new
            // anchor.
            this.GdiMouseLocation = mStartPos;
            UpdateReferenceProperties();
        }

        public override void MouseUp(MouseEventArgs e)
        {
            base.MouseUp(e);
            this.FinishAction(this);
        }

    }
}
