/*
 * Turns the view interactively: mouse drags over the drawing area rebuild the render's current
 * matrix as a rotation about a pivot point (org), chosen by UpdateOrigin in Start, on a press of
 * the drive button and after arrow-key moves. A press captures a reference (mouse point, sphere
 * vector and a copy of the matrix) through UpdateReferenceProperties. MouseMoveAction then derives
 * the new matrix from that reference, according to the rotation type and the global rotation
 * speed. Each drag redraw briefly subscribes the guide-circle overlay to the document's
 * draw-over-all event. With continuous orbit on, a 50 ms timer keeps multiplying the last
 * incremental rotation (matRot) into the view while no mouse button is held. Start records the
 * view matrix and center in an undo group, and finishing notifies the owner object that its view
 * matrix changed.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.WinMessages;
using MiviTro.Render;
using MiviTro.Professional.vdObjects;
using BreakMessageMethod = MiviTro.WinMessages.MessageManager.BreakMessageMethod;
namespace MiviTro.Professional.ActionUtility
{
    internal class ActionUserDynamicRot : BaseAction
    {
        /// <summary>
        /// Default uses the trackball sphere over the whole render and draws a guide circle. Cube
        /// and compass measure the drag inside the view cube rectangle when that rectangle is not
        /// empty.
        /// </summary>
        internal enum RotationTypeFlag
        {
            Default = 0,
            cube,
            compass
        }
        RotationTypeFlag mRotationtype;
        public RotationTypeFlag Rotationtype
        {
            get { return mRotationtype; }
            set { mRotationtype = value; }
        }
        /// <summary>
        /// The button that drives rotation. A press with it captures a new pivot and reference, and
        /// moves rotate only while it is held. With None, no press takes that path.
        /// </summary>
        MouseButtons mMouseMoveButton = MouseButtons.Left;
        private vdLayout mLayout;
        /// <summary>
        /// GDI mouse position at the last reference capture. Drag offsets and angles are measured
        /// from here.
        /// </summary>
        private Point mRefpoint; //in gdi
        /// <summary>
        /// Sphere vector of the reference point from ScreenToVector. Classic mode rotates from this
        /// vector to the current cursor vector.
        /// </summary>
        private Vector s_vDown = new Vector(); //3D
        /// <summary>
        /// Sphere radius as a fraction of half the smaller side. For an 800x600 area the radius is
        /// 0.85*600/2 = 255 pixels.
        /// </summary>
        private double m_fRadius = 0.85;
        /// <summary>
        /// Snapshot of the render matrix at reference time. Moves rebuild the view from this copy
        /// instead of piling onto the live matrix.
        /// </summary>
        private Matrix curmat = new Matrix();
        /// <summary>
        /// Pivot the rotations translate away from and back to. It is recomputed by UpdateOrigin.
        /// </summary>
        private gPoint org = new gPoint();
        /// <summary>
        /// True once a reference has been captured. MouseMoveAction captures one lazily while it is
        /// false.
        /// </summary>
        private bool mbUpdateReferenceProperties;
        public override bool Activated()
        {
            bool retVal= base.Activated();
            if(retVal)
            {
                // A 50 ms interval gives about 20 orbit steps per second. The timer starts only
                // when continuous orbit was requested.
                mTimer.Interval = 50;
                mTimer.Tick += new EventHandler(mTimer_Tick);
                mTimer.Enabled = m_continuous_orbit;
            }
            return retVal;
        }
        /// <summary>
        /// The last incremental rotation about org built by a drag, which the timer replays. While
        /// it is null the timer does nothing, and every press clears it so a click stops an orbit.
        /// </summary>
        Matrix matRot = null;
        void mTimer_Tick(object sender, EventArgs e)
        {
            if (!IsStarted|| Render == null)
                return;
            // Any held mouse button pauses the orbit, so the user's drag is not mixed with the
            // replayed step.
            if (System.Windows.Forms.Control.MouseButtons!=MouseButtons.None)
                return;
            if (matRot == null)
                return;
            // Post-multiplying by the same step each tick advances the view by a constant amount
            // per tick.
            Render.CurrentMatrix *= matRot;
            Redraw(BreakMessageMethod.All);
        }
        public override bool DeActivated()
        {
            if (!base.DeActivated())
                return false;
            // A new delegate of the same target and method removes the handler added in Activated,
            // because delegate equality compares target and method.
            mTimer.Tick -= new EventHandler(mTimer_Tick);
            mTimer.Enabled = false;
            Redraw(BreakMessageMethod.ActionDraw);
            return true;
        }
        Timer mTimer = new Timer();
        bool m_continuous_orbit;
        /// <summary>
        /// User Rotation Action 
        /// Contstructor 
        /// </summary>
        /// <param name="layout"></param>
        public ActionUserDynamicRot(vdLayout layout, bool continuous_orbit, MouseButtons mouseMoveButton)
        {
            mMouseMoveButton = mouseMoveButton;
            m_continuous_orbit = continuous_orbit;
            mLayout = layout;
            // Perspective changes are allowed while the action runs. The second flag lets
            // MouseDown hand the pan button to a nested pan action.
            ValueTypeProp |= valueType.SUPPORT_PERSPECTIVEMOD;
            ValueTypeProp |= valueType.HOLDKEYANDMOUSEINPUT;
            FixPointLocation = FixPointLocationEnum.None;
        }

        /// <summary>
        /// Returns the QuaternionAxisToAxis
        /// </summary>
        /// <param name="pvFrom"></param>
        /// <param name="pvTo"></param>
        /// <returns></returns>
        static Quaternion QuaternionAxisToAxis(Vector pvFrom,
                                                 Vector pvTo)
        {
            // Builds a quaternion that turns pvFrom onto pvTo. The classic and speed-negative
            // paths use it.
            return (new Quaternion(pvFrom, pvTo));
        }

        /// <summary>
        /// Returns the maps from  screen coords to 3dSphere coords
        /// </summary>
        /// <param name="sx"></param>
        /// <param name="sy"></param>
        /// <returns></returns>
        Vector ScreenToVector(int sx, int sy)
        {
            // Starts from the whole render. Non-default types switch to the view cube rectangle,
            // the same way MouseMoveAction does.
            int x = Render.Width;
            int y = Render.Height;
            Point p = this.Render.UpperLeft;
            var viewRect= mLayout.Document.ViewCube.ViewRect;
            if(mRotationtype!=RotationTypeFlag.Default&& !viewRect.IsEmpty)
            {
                p.X += viewRect.Location.X;
                p.Y += viewRect.Location.Y;
                x = viewRect.Width;
                y = viewRect.Height;
            }
            int min=Math.Min(x, y);
            // Makes the point relative to the area's upper-left corner.
            sx -= p.X;
            sy -= p.Y;
            // Maps to sphere units centered on the area, with x negated and y growing downward.
            // For 800x600 at (0,0), the click (400,300) gives s=0, t=0, and the click (655,300)
            // gives s=-255/255=-1. The x/2 term is integer division.
            double s = -(sx - x / 2) / (m_fRadius *min/2);
            double t = (sy - y / 2) / (m_fRadius *min/2);

            double wsqr = 0;
            double svlensqr = s * s + t * t;
            // Points outside the circle are pulled onto its rim with z=0. For example (2,0)
            // becomes (1,0,0). Callers read z==0 as outside the circle.
            if (svlensqr > 1.0f)
            {
                double norm = 1.0f / Math.Sqrt(svlensqr);
                s *= norm;
                t *= norm;
            }
            else
                wsqr = Math.Sqrt(1.0f - svlensqr);

            return (new Vector(s, t, wsqr));
        }

        /// <summary>
        /// Gets if the action uses waiting point
        /// </summary>
        public override bool UserWaiting
        {
            get
            {
                return true;
            }
        }
        /// <summary>
        /// Gets if the action waits a point
        /// </summary>
        public override bool WaitingPoint
        {
            get
            {
                return false;    
            }
        }
        /// <summary>
        /// Gets that the page should be redraw after each moveevent
        /// </summary>
        public override bool ShowOnPaint
        {
            get
            {
                return false; 
            }
        }
        void PureDrawCircle(vdRender render)
        {
            // The circle is drawn only in Default mode, only on the render owned by the same
            // object as this action's render, and only with a positive rotation speed.
            if (mRotationtype != RotationTypeFlag.Default)
                return;
            if (render.OwnerObject != this.Render.OwnerObject)
                return;
            if (render.GlobalProperties.SceneRotationSpeed <= 0)
                return;

            gPoints gs = null;
            if (render.GlobalProperties.SceneRotationSpeed > 0)
            {
                // The radius matches ScreenToVector: for a 800x600 render the circle has a 255
                // pixel radius around the render center. The arc is closed so the polyline joins
                // up.
                int w = Math.Min(render.Width, render.Height);
                double distance = m_fRadius * w * 0.5;
                int segments = Globals.getArcNumSegments(render.CurveResolution, 1, distance, GlobalsConstants.TWOPI);
                gs = Globals.GetArcSamplePoints(segments, distance, 0, GlobalsConstants.TWOPI);
                gs.Translate(render.UpperLeft.X + render.Width * 0.5, render.UpperLeft.Y + render.Height * 0.5, 0.0);
                gs.makeClosed();
            }
            // Message breaking, coordinate correction, depth, id buffer, lighting and texture are
            // switched off so the flat overlay draws unconditionally. Each previous state is
            // restored afterwards so later drawing is unchanged.
            BreakMessageMethod brm = render.BreakOnMessage;
            render.BreakOnMessage = BreakMessageMethod.None;
            bool cnfg = render.EnableCoordCorrection(false);
            bool zbuf = render.EnableDepthBuffer(false);
            bool bid = render.EnableBufferId(false);
            bool lit = render.EnableLighting(false);
            bool tex = render.EnableTexture(false);
            bool pix = render.EnableColorBuffer(true);

            // Locking to the pixel matrix makes the translated pixel coordinates draw as screen
            // positions. The lock is released before the states are restored.
            render.LockToPixelMatrix();
            render.PushPenstyle(new vdGdiPenStyle(render.GlobalProperties.UserDynamicRotColor, 255, false, 0.0));
            render.DrawPLine(this, gs);
            render.PopPenstyle();
            render.UnLockToPixelMatrix();
            render.EnableColorBuffer(pix);
            render.EnableTexture(tex);
            render.EnableDepthBuffer(zbuf);
            render.EnableBufferId(bid);
            render.EnableLighting(lit);
            render.EnableCoordCorrection(cnfg);
            render.BreakOnMessage = brm;
        }
        /// <summary>
        /// Gets if the action uses the draw routine 
        /// </summary>
        public override bool UsesDraw
        {
            get
            {
                return false;
            }
        }
        void SetCursor(bool IsInsideCircle)
        {
            // A negative speed selects turntable rotation and its own cursor, whatever the mouse
            // position.
            if (Render.GlobalProperties.SceneRotationSpeed < 0)
            {
                ShowCursor(MiviTro.Professional.Resources.ResourcesEx.rot3d_v);
                return;
            }

            if (mRotationtype != RotationTypeFlag.Default)
            {
                ShowCursor(MiviTro.Professional.Resources.ResourcesEx.rot3d);
                return;
            }
            // In Default mode the cursor tells whether a drag would use the sphere (inside) or the
            // rim (outside).
            if (!IsInsideCircle)
                ShowCursor(MiviTro.Professional.Resources.ResourcesEx.rot3d_2);
            else
                ShowCursor(MiviTro.Professional.Resources.ResourcesEx.rot3d);
        }
        /// <summary>
        /// Should repaint the active controlpoint
        /// </summary>
        public override void Show()
        {
            base.Show();
            if (IsStarted && Render != null)
            {
                // The circle is drawn directly unless an orbit is replaying a rotation. A draw
                // pass is opened if none is running, and only a pass opened here is ended.
                if (!this.mTimer.Enabled||matRot==null)
                {
                    bool started = Render.Started;
                    if (!started)
                        Render.StartDraw(true);
                    if (Render.Started)
                    {
                        PureDrawCircle(Render);
                        if (!started)
                        Render.EndDraw();
                    }
                    Render.Refresh();
                }
            }
            SetCursor(true);
        }
        void Document_OnDrawOverAll(object sender, vdRender render, ref bool cancel)
        {
            PureDrawCircle(render);
        }
        /// <summary>
        /// Starts the action
        /// </summary>
        public override void Start()
        {
            // The history entries are bracketed in one undo group, so a single undo restores the
            // view from before the action.
            this.mLayout.Document.UndoHistory.StoreUndoGroup(true, "ZOOM");
            // The active viewport's matrix and center are recorded when one exists; otherwise the
            // layout's are.
            if (mLayout.ActiveViewPort != null)
            {
                mLayout.ActiveViewPort.AddHistoryEx("World2ViewMatrix", mLayout.ActiveViewPort.World2ViewMatrix);
                mLayout.ActiveViewPort.AddHistoryEx("ViewCenter", mLayout.ActiveViewPort.ViewCenter);
            }
            else
            {
                mLayout.AddHistoryEx("World2ViewMatrix", mLayout.World2ViewMatrix);
                mLayout.AddHistoryEx("ViewCenter", mLayout.ViewCenter);
            }
            this.mLayout.Document.UndoHistory.StoreUndoGroup(false, "ZOOM");
            base.Start();
            // Runs after base.Start because UpdateOrigin returns early without a render.
            UpdateOrigin();
        }
        protected void UpdateOrigin()
        {
            if (Render == null)
                return;
            // Clearing org lets the Default branch tell below whether a picked point was found.
            org = null;
            Box box;
            if (mRotationtype != RotationTypeFlag.Default)
            {
                org = new gPoint(Render.ViewCenter);
                // Drawing extents are brought into the current view space so they compare with the
                // view center.
                box = new Box(Render.DrawingExtents);
                box.TransformBy(Render.CurrentMatrix);
                if (Render.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectOFF)
                {
                    // Parallel view: the extents' middle is the pivot when it is inside the clip
                    // bounds. Otherwise the view center keeps its x and y and takes the middle's
                    // depth.
                    if (Render.ClipBounds.Contains(box.MidPoint))
                        org = box.MidPoint;
                    else
                        org.z = box.MidPoint.z;
                }
                else
                {
                    // Perspective view: with extents from z -10 to 5 and org.z 0 the box spans the
                    // center, so org.z becomes -5. A box lying wholly below org.z gives its middle
                    // instead. When ZMin is not below org.z the view center stays.
                    if (box.ZMin < org.z)
                    {
                        if (box.ZMax > org.z)
                            org.z = box.ZMin * 0.5;
                        else
                            org = box.MidPoint;
                    }
                }
            }
            else
            {
                // In picked-point mode the mouse position, made relative to the render, is
                // projected to 3D. When no pixel is hit exactly, the nearest hit within 6 scaled
                // pixels is searched. The hit is then brought into view space by the current
                // matrix.
                if (this.Render.GlobalProperties.DynamicRotFlag == vdRenderGlobalProperties.DynamicRotFlags.RelativeToPickedPoint
                    && Render.ControlRender != null)
                {
                    Point spp = Render.MousePosition();
                    spp.X -= Render.UpperLeft.X;
                    spp.Y -= Render.UpperLeft.Y;
                    gPoint pt3d = Render.GetPixel3dProjection(spp, -1);
                    if (pt3d == null)
                        pt3d = Render.GetNearestPixel3dProjection(spp, (int)(vdRenderGlobalProperties.ScaledPixelValue * 6.0), false);
                    if (pt3d != null)
                        org = Render.CurrentMatrix.Transform(pt3d);
                }
                // Without a picked point, the same extents rules as above choose the pivot, with
                // the perspective test written the other way round.
                if (org == null)
                {
                    org = new gPoint(Render.ViewCenter);
                    box = new Box(Render.DrawingExtents);
                    box.TransformBy(Render.CurrentMatrix);
                    if (this.Render.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
                    {
                        if (box.ZMin < org.z)
                        {
                            if (box.ZMax > org.z)
                                org.z = box.ZMin * 0.5;
                            else
                                org = box.MidPoint;
                        }
                    }
                    else
                    {
                        if (this.Render.ClipBounds.Contains(box.MidPoint))
                            org = box.MidPoint;
                        else
                            org.z = box.MidPoint.z;
                    }
                }
            }
        }
        /// <summary>
        /// Raised when a key is pressed
        /// </summary>
        /// <param name="e"></param>
        public override void KeyDown(KeyEventArgs e)
        {
            Matrix mat = null;
            // Arrow keys act only in perspective mode; every other mode just checks for Escape.
            if (Render.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
            {
                if (e.KeyValue == (int)Keys.Up)
                {
                    mat = new Matrix(Render.CurrentMatrix);
                    // Up and Down move along view z by 1% of the extents' diagonal. A 500-unit
                    // diagonal gives 5 units per press.
                    double dist = Render.DrawingExtents.Min.Distance3D(Render.DrawingExtents.Max) / 100;
                    mat.TranslateMatrix(0, 0, dist);
                }
                else if (e.KeyValue == (int)Keys.Down)
                {
                    mat = new Matrix(Render.CurrentMatrix);
                    double dist = Render.DrawingExtents.Min.Distance3D(Render.DrawingExtents.Max) / 100;
                    mat.TranslateMatrix(0, 0, -dist);
                }
                else if (e.KeyValue == (int)Keys.Left)
                {
                    mat = new Matrix(Render.CurrentMatrix);
                    // Left and Right turn 10 degrees about Y through the view center, by moving
                    // the center to the origin, rotating and moving it back.
                    mat.TranslateMatrix(Render.ViewCenter * -1);
                    mat.RotateYMatrix(-Globals.DegreesToRadians(10));
                    mat.TranslateMatrix(Render.ViewCenter * 1);
                }
                else if (e.KeyValue == (int)Keys.Right)
                {
                    mat = new Matrix(Render.CurrentMatrix);
                    mat.TranslateMatrix(Render.ViewCenter * -1);
                    mat.RotateYMatrix(Globals.DegreesToRadians(10));
                    mat.TranslateMatrix(Render.ViewCenter * 1);
                }
            }
            if (mat != null)
            {
                this.Render.CurrentMatrix = mat;
                // The pivot and reference are renewed so a drag already in progress continues from
                // the changed matrix.
                UpdateOrigin();
                UpdateReferenceProperties();
                // The overlay handler is attached only for this redraw, so other redraws do not
                // draw the circle.
                mLayout.Document.OnDrawOverAll+=new vdDocument.DrawOverAllEventHandler(Document_OnDrawOverAll);
                Redraw(BreakMessageMethod.All);
                mLayout.Document.OnDrawOverAll-=new vdDocument.DrawOverAllEventHandler(Document_OnDrawOverAll);
            }
            if (e.KeyValue == (int)Keys.Escape)
                FinishAction(this);
        }
        protected void UpdateReferenceProperties()
        {
            // Snapshots the mouse point, its sphere vector and the matrix. Every later move
            // measures from this snapshot.
            mRefpoint = GdiMouseLocation;
            s_vDown = this.ScreenToVector(GdiMouseLocation.X, GdiMouseLocation.Y);
            curmat.CopyFrom(Render.CurrentMatrix);
            mbUpdateReferenceProperties = true;
        }
        /// <summary>
        /// Raised when mouse is pressed to the designer drawings area
        /// </summary>
        /// <param name="e"></param>
        public override void MouseDown(MouseEventArgs e)
        {
            // Any press stops a running orbit.
            matRot = null;
            // The drive button captures a new pivot and reference and skips the base handling.
            if (e.Button == mMouseMoveButton && mMouseMoveButton != MouseButtons.None)
            {
                UpdateOrigin();
                UpdateReferenceProperties();
                return;
            }
            // The pan button, when held input is enabled, starts a nested pan action and forwards
            // the press to it. If the pan does not start, the press reaches the base handler.
            if ((int)e.Button == (int)mLayout.Document.PanMouseButton && (ValueTypeProp & valueType.HOLDKEYANDMOUSEINPUT) == valueType.HOLDKEYANDMOUSEINPUT)
            {
                ActionPan p = new ActionPan(new Point(e.X, e.Y), mLayout);
                mLayout.ActionAdd(p);
                if (p.IsStarted)
                {
                    p.MouseDown(e);
                    return;
                }
            }
            else if (e.Button != MouseButtons.None)
            {
                // Any other button ends the rotation.
                FinishAction(this);
            }
            base.MouseDown(e);
        }
        /// <summary>
        /// Raised when mouse wheel is rotated when the mouse is on the designer drawings area
        /// </summary>
        /// <param name="e"></param>
        public override void MouseWheel(MouseEventArgs e)
        {
            // The wheel zooms only with no button held and a zoom scale other than 1. The redraw
            // includes the circle overlay.
            if (e.Button == MouseButtons.None && mLayout.Document.MouseWheelZoomScale != 1.0)
            {
                mLayout.DoMouseWheelZoom(e, null);
                mLayout.Document.OnDrawOverAll += new vdDocument.DrawOverAllEventHandler(Document_OnDrawOverAll);
                Redraw(BreakMessageMethod.ActionDraw);
                mLayout.Document.OnDrawOverAll -= new vdDocument.DrawOverAllEventHandler(Document_OnDrawOverAll);
            }
            base.MouseWheel(e);
        }
        /// <summary>
        /// Raised when mouse is moved to the designer drawings area
        /// </summary>
        /// <param name="e"></param>
        public override void MouseMove(MouseEventArgs e, gPoint cursorpos, gPoint orthoPoint)
        {
            MouseMoveAction(e, cursorpos, orthoPoint);
        }
        protected void MouseMoveAction(MouseEventArgs e, gPoint cursorpos, gPoint orthoPoint)
        {
            base.MouseMove(e, cursorpos, orthoPoint);
            if (Render == null)
                return;
            // Moves outside the drawing area are ignored after the base handling.
            if (!ContainsMouse(e))
                return;
            Point p = GdiMouseLocation;
            Vector vCurCursor = ScreenToVector(p.X, p.Y);
            // The cursor shape follows whether the point maps inside the circle.
            SetCursor(vCurCursor.z != 0.0);
            if (e.Button != mMouseMoveButton)
                return;
            // A move that arrives with no prior press captures its reference here, so the first
            // such move does not rotate.
            if (!mbUpdateReferenceProperties)
                UpdateReferenceProperties();
            double x = Render.Width;
            double y = Render.Height;
            Point ul = this.Render.UpperLeft;
            Rectangle viewRect = mLayout.Document.ViewCube.ViewRect;
            // Cube and compass measure within the view cube rectangle, the same way as
            // ScreenToVector.
            if (mRotationtype != RotationTypeFlag.Default && !viewRect.IsEmpty)
            {
                ul.X += viewRect.Location.X;
                ul.Y += viewRect.Location.Y;
                x = viewRect.Width;
                y = viewRect.Height;
            }
            // Moves that stay within one pixel of the reference are ignored.
            if (Globals.AreEqual(mRefpoint, p, 1))
                return;
            double speed = Render.GlobalProperties.SceneRotationSpeed;
            var speedProps = Render.GlobalProperties.SceneRotationProps;
            // A speed near zero counts as 1, which selects cube and classic behaviour.
            if (Globals.AreEqual(speed, 0, 0.0001))
                speed = 1;
            if (this.mRotationtype != RotationTypeFlag.Default && Render != null && ContainsMouse(e) && speed > 0)
            {
                // Compass always uses this branch. Cube uses it only at speed exactly 1; otherwise
                // cube falls through to the speed rules below.
                if (mRotationtype == RotationTypeFlag.compass || speed == 1)
                {
                    double tx = e.X - ul.X;
                    double ty = e.Y - ul.Y;
                    double r = 1;
                    double len = Math.Min(x, y) * r;
                    // The drag offset is scaled by the smaller side. A 60-pixel drag to the right
                    // in a 600-pixel-wide area gives dx=-0.1.
                    double dx = -(tx - (mRefpoint.X - ul.X)) / len;
                    double dy = (ty - (mRefpoint.Y - ul.Y)) / len;
                    Matrix mat = new Matrix(curmat);
                    mat.TranslateMatrix(org * -1);
                    if (mRotationtype == RotationTypeFlag.cube)
                    {
                        double dz = 0.0f;
                        double r1 = dx * dx + dy * dy;
                        // An offset longer than one unit cannot be lifted onto the sphere. The
                        // reference is renewed instead, and this move is dropped.
                        if (r1 > 1.0f)
                        {
                            UpdateReferenceProperties();
                            return;
                        }
                        // Lifts the offset onto the unit sphere: (-0.1,0) gets dz≈0.995. The
                        // rotation turns +z onto that vector and is applied to the snapshot around
                        // org.
                        dz = Math.Sqrt(1.0f - r1);
                        Vector vfrom = new Vector(dx, dy, dz);
                        Vector vto = new Vector(0, 0, 1);
                        Quaternion q = new Quaternion(vto, vfrom);
                        mat.Multiply(new Matrix(q));
                    }
                    else
                    {
                        // Compass measures both points as angles about the area's center.
                        double dx1 = -(mRefpoint.X - ul.X - x / 2) / len;
                        double dy1 = (mRefpoint.Y - ul.Y - y / 2) / len;
                        double dx2 = -(p.X - ul.X - x / 2) / len;
                        double dy2 = (p.Y - ul.Y - y / 2) / len;
                        gPoint pt = new gPoint(dx1, dy1);
                        gPoint pt2 = new gPoint(dx2, dy2);
                        double a1 = Globals.GetAngle(new gPoint(), pt);
                        double angleABC = Globals.GetAngle(new gPoint(), pt2) - a1;
                        // The difference is wrapped into [-π, π]. Going from 170° to -170° gives
                        // -340°, which becomes +20°.
                        if (Math.Abs(angleABC) > GlobalsConstants.PI)//check for differenet quadrants!
                        {
                            if (angleABC > 0)
                                angleABC -= GlobalsConstants.TWOPI;
                            else
                                angleABC += GlobalsConstants.TWOPI;
                        }
                        // The roll axis is the view's z direction, and the angle is flipped when
                        // that axis points to negative z. Speed scales only the size of the angle,
                        // not its sign.
                        var dir= Render.CurrentMatrix.Zdir;
                        if(dir.z<0)
                            angleABC *= -1;
                        mat.RotateAboutAxis(dir, Math.Abs(speed) * angleABC);
                    }
                    mat.TranslateMatrix(org);
                    this.Render.CurrentMatrix = mat;
                    // Compass renews the reference on each move, so angles add up step by step.
                    // Cube keeps its anchor and rotates absolutely from the snapshot.
                    if (mRotationtype == RotationTypeFlag.compass)
                        UpdateReferenceProperties();
                    goto Output;
                }
            }
            Matrix matZ;
            if (speed != 1) //use compass rules to do 3d rot by speed,axis is spce z or worlds z (a-la autocad) 
            {
                if (speed < 0)
                {
                    // Turntable mode: horizontal drag turns about the mapped world up axis and
                    // vertical drag tilts about X. At speed -1 on an 800-wide area, a 200-pixel
                    // drag turns π/2, and a drag over the full height tilts π.
                    double defRotSpeed = Math.Abs(speed);
                    double angleY = defRotSpeed * GlobalsConstants.TWOPI * (p.X - mRefpoint.X) / x;
                    double angleX = defRotSpeed * Math.PI * (p.Y - mRefpoint.Y) / y;
                    Matrix curmatW = new Matrix(curmat);
                    // When the view z direction has an x part or points to negative y, the working
                    // copy gets the inverse of the turn from that direction to one with x removed
                    // and y made non-negative, applied about org.
                    if (!Globals.AreEqual(curmatW.Zdir.x, 0.0, Globals.DefaultVectorEquality) || (curmatW.Zdir.y <= 0.0) && !Globals.AreEqual(curmatW.Zdir.y, 0.0, Globals.DefaultVectorEquality))
                    {
                        Quaternion qW = QuaternionAxisToAxis(curmatW.Zdir, new Vector(0, curmatW.Zdir.y * (curmatW.Zdir.y < 0 ? -1 : 1), curmatW.Zdir.z));
                        curmatW.TranslateMatrix(org * -1);
                        curmatW.Multiply(new Matrix(qW).GetInvertion());
                        curmatW.TranslateMatrix(org);
                    }
                    Vector vWorld = new Vector(0, 0, 1);
                    curmatW.TransformVector(vWorld, true);
                    // newmatW is the full new view. matRot collects only the increment about org,
                    // so the timer can replay it.
                    Matrix newmatW = new Matrix();
                    newmatW.Multiply(curmatW);
                    matRot = new Matrix();
                    newmatW.TranslateMatrix(org * -1);
                    matRot.TranslateMatrix(org * -1);
                    newmatW.RotateAboutAxis(vWorld, angleY);
                    matRot.RotateAboutAxis(vWorld, angleY);
                    newmatW.RotateXMatrix(angleX);
                    matRot.RotateXMatrix(angleX);
                    // If the tilt leaves the z direction with an x part or a negative y, the tilt
                    // is undone for this move.
                    if (!Globals.AreEqual(newmatW.Zdir.x, 0.0, Globals.DefaultVectorEquality) || (newmatW.Zdir.y <= 0.0) && !Globals.AreEqual(newmatW.Zdir.y, 0.0, Globals.DefaultVectorEquality))
                    {
                        newmatW.RotateXMatrix(-angleX);
                        matRot.RotateXMatrix(-angleX);
                    }
                    // With topRestrict, a view whose z direction has dropped below zero is turned
                    // back by the angle of (|y|, |z|).
                    if ((newmatW.Zdir.z < 0.0) && speedProps == vdRenderGlobalProperties.SceneRotationPropsEnum.topRestrict)
                    {
                        Vector s = new Vector(Math.Abs(newmatW.Zdir.y), Math.Abs(newmatW.Zdir.z), 0.0);
                        double angle2 = Globals.getAngleDir(s.x, s.y);
                        newmatW.RotateXMatrix(angle2);
                        matRot.RotateXMatrix(angle2);
                    }
                    newmatW.TranslateMatrix(org);
                    matRot.TranslateMatrix(org);
                    this.Render.CurrentMatrix = newmatW;
                    // The reference is renewed so the next move's angles count from here.
                    UpdateReferenceProperties();
                }
                else
                {
                    // Positive speeds other than 1 use the guide circle: the points are scaled by
                    // the circle radius and taken relative to the area's center.
                    double radius = m_fRadius * Math.Min(x, y) / 2;
                    double dx1 = -(mRefpoint.X - ul.X - x / 2) / radius;
                    double dy1 = (mRefpoint.Y - ul.Y - y / 2) / radius;
                    double dx2 = -(p.X - ul.X - x / 2) / radius;
                    double dy2 = (p.Y - ul.Y - y / 2) / radius;
                    double radius1 = dx1 * dx1 + dy1 * dy1;
                    double sqrt1 = Math.Sqrt(radius1);
                    gPoint pt = new gPoint(dx1, dy1);
                    gPoint pt2 = new gPoint(dx2, dy2);
                    // When the reference lies inside the circle, the view rotates about the
                    // in-plane axis perpendicular to the drag, by speed*π*dist/2. At speed 2, a
                    // drag of one radius turns π. The reference is kept, so the rotation is
                    // absolute from the snapshot.
                    if (sqrt1 <= 1)
                    {
                        double dist = gPoint.Distance2D(pt, pt2);
                        Vector ortho = new Vector(Globals.GetAngle(pt, pt2) + GlobalsConstants.PIDIV2);
                        Matrix newmatW = new Matrix();
                        newmatW.Multiply(curmat);
                        matRot = new Matrix();
                        matRot.TranslateMatrix(org * -1);
                        matRot.RotateAboutAxis(ortho, -1 * speed * Math.PI * dist / 2);
                        matRot.TranslateMatrix(org);
                        this.Render.CurrentMatrix = newmatW * matRot;
                    }
                    else
                    {
                        // When the reference lies outside the circle, the view rolls about screen
                        // Z by the wrapped angle times speed.
                        double a1 = Globals.GetAngle(new gPoint(), pt);
                        double angleABC = Globals.GetAngle(new gPoint(), pt2) - a1;
                        if (Math.Abs(angleABC) > GlobalsConstants.PI)//check for differenet quadrants!
                        {
                            if (angleABC > 0)
                                angleABC -= GlobalsConstants.TWOPI;
                            else
                                angleABC += GlobalsConstants.TWOPI;
                        }
                        Matrix newmatW = new Matrix();
                        newmatW.Multiply(curmat);
                        matRot = new Matrix();
                        matRot.TranslateMatrix(org * -1);
                        matRot.RotateZMatrix(speed * angleABC);
                        matRot.TranslateMatrix(org);
                        this.Render.CurrentMatrix = newmatW * matRot;
                        // After more than π/4 of roll the reference is renewed, so later angles
                        // are measured from the new position.
                        if (Math.Abs(angleABC) > Math.PI / 4)
                        {
                            UpdateReferenceProperties();
                        }
                    }
                }
            }
            else //clasic mode
            if ((s_vDown.z != 0 && vCurCursor.z == 0) || (s_vDown.z == 0 && vCurCursor.z != 0))
            {
                UpdateReferenceProperties();
            }
            else
            {
                // The rotation turns the reference vector onto the cursor vector. On the rim
                // (x²+y² ≈ 1) the direction is reversed.
                Quaternion q = QuaternionAxisToAxis(s_vDown, vCurCursor);
                if (Globals.AreEqual(vCurCursor.x * vCurCursor.x + vCurCursor.y * vCurCursor.y, 1.0f, 1e-08))
                    q = QuaternionAxisToAxis(vCurCursor, s_vDown);

                // The increment about org is applied to the snapshot and kept in matRot for the
                // orbit. The reference then moves to this point, so classic drags accumulate step
                // by step.
                Matrix newmat = new Matrix();
                newmat.Multiply(curmat);
                matRot = new Matrix();
                matRot.TranslateMatrix(org * -1);
                matRot.Multiply(new Matrix(q));
                matRot.TranslateMatrix(org);
                this.Render.CurrentMatrix = newmat * matRot;
                mRefpoint.X = p.X;
                mRefpoint.Y = p.Y;
                UpdateReferenceProperties();
            }
        Output:
            mLayout.Document.OnDrawOverAll+=new vdDocument.DrawOverAllEventHandler(Document_OnDrawOverAll);
            this.Redraw(BreakMessageMethod.All);
            mLayout.Document.OnDrawOverAll-=new vdDocument.DrawOverAllEventHandler(Document_OnDrawOverAll);
        }
        protected void Redraw(BreakMessageMethod brMethod)
        {
            // The break-on-message mode is set on the layout's active render before the action's
            // render is invalidated.
            mLayout.ActiveRender.BreakOnMessage = brMethod;
            Render.Invalidate(true);
        }
        /// <summary>
        /// Finishes the action and notifies the owner object 
        /// that its view matrix was modified 
        /// </summary>
        protected override void OnFinishAction()
        {
            base.OnFinishAction();
            // The owner is told that its World2ViewMatrix changed when it is a vdBaseObject.
            vdBaseObject d = Render.OwnerObject as vdBaseObject;
            if (d != null)
                d.RaiseOnAfterModify("World2ViewMatrix");
        }
    }
}
