/*
 * Runs an interactive first-person camera that moves the view from keyboard and mouse input until
 * the user finishes it. Start records the view matrix, center and size as one undo group and then
 * recenters the view. After that, OnIdle calls Navigate repeatedly, which applies mouse-look and
 * the movement keys held in keysPressed. KeyDown and KeyUp only update that key table or adjust
 * speed and fly mode, so motion happens on idle ticks. EnableTimer and DisableTimer swap the
 * document's timer settings in and out, with saveTimeBreakForDraw holding the value to restore.
 */
using System;
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.WinMessages;
using WinForms = System.Windows.Forms;

namespace MiviTro.Professional.ActionUtility
{
    internal class WalkThroughAction : BaseAction
    {
        private vdDocument.WalkThroughKeysClass WalkThroughKeys => document.WalkThroughKeys;
        private vdDocument document => mLayout.Document;

        /// <summary>
        /// A value of -1 means no step was given, and InitStart then derives one from the view
        /// depth.
        /// </summary>
        private double mStepMovement = -1.0;
        private bool flyMode = false;
        /// <summary>
        /// Indexed by key code. An entry stays true from KeyDown until KeyUp, or until DisableTimer
        /// clears the table.
        /// </summary>
        bool[] keysPressed = new bool[256];
        private int saveTimerInterval = 200;
        private vdLayout mLayout;
        /// <summary>
        /// Zero means the timer settings are not swapped in. EnableTimer acts only at zero, and
        /// DisableTimer restores only when the value is non-zero.
        /// </summary>
        private int saveTimeBreakForDraw;
        public WalkThroughAction(vdLayout layout, double stepMovement)
        {
            mLayout = layout;
            saveTimerInterval = document.TimerInterval;
            mStepMovement = stepMovement;
            this.ValueTypeProp |= valueType.HOLDKEYANDMOUSEINPUT | valueType.LOCKTIMER | valueType.SUPPORT_PERSPECTIVEMOD | valueType.IGNORE_OSNAPS;
            this.FixPointLocation = FixPointLocationEnum.None;
        }

        public int timerInterval
        {
            get
            {
                if (this.Render == null || this.Render.ControlRender.ActiveRender.IsOpenGLRender)
                    return 0;
                return this.Render.GlobalProperties.TimerBreakForDraw;
            }
        }

        public int timerBreakForDraw
        {
            get { 
                return timerInterval;
            }
        }

        void InitStart()
        {
            // The current matrix absorbs the negated view center before ViewCenter is zeroed, so
            // from here on the offset lives in CurrentMatrix.
            this.Render.CurrentMatrix.TranslateMatrix(this.Render.ViewCenter * -1.0);
            this.Render.ViewCenter = new gPoint();
            Vector v = this.Render.GetNearFarHeight();
            double depth = v.x - v.y;
            // When no step was given, it becomes 1% of x minus y from GetNearFarHeight: x 500 and
            // y 100 give a step of 4.
            if (mStepMovement == -1)
                mStepMovement = depth * 0.01;
            // FreezeEvents stays set until FinishAction or CancelAction clears it.
            FreezeEvents = true;
        }

        private void Redraw()
        {
            if (!this.Render.GraphicsContext.NeedRedraw)
                return;
            mLayout.ActiveRender.BreakOnMessage = MessageManager.BreakMessageMethod.All;
            this.Render.Invalidate(true);
        }

        void ClearAllKeys()
        {
            for (int i = 0; i < keysPressed.GetLength(0); i++)
                keysPressed[i] = false;
        }

        void EnableTimer()
        {
            if (saveTimeBreakForDraw == 0)
            {
                // The cursor is centred on the view before mouse-look starts, because RotateCamera
                // measures turns as the cursor's offset from that centre.
                WinForms.Cursor.Position = MidPoint;
                if (this.Render != null && this.Render.control != null && !this.Render.control.Focused)
                    this.Render.control.Focus();

                if (saveTimeBreakForDraw != 0)
                    return;

                // Both timer values come from timerInterval, so with OpenGL or no render they are
                // set to 0.
                document.TimerInterval = timerInterval;
                saveTimeBreakForDraw = document.GlobalRenderProperties.TimerBreakForDraw;
                document.GlobalRenderProperties.TimerBreakForDraw = timerBreakForDraw;
            }
        }

        void DisableTimer()
        {
            if (saveTimeBreakForDraw == 0)
                return;
            // Keys are cleared first because the table would otherwise still mark a key held when
            // the mouse or focus left, and that key would keep moving the camera on re-entry.
            ClearAllKeys();
            document.GlobalRenderProperties.TimerBreakForDraw = saveTimeBreakForDraw;
            document.TimerInterval = saveTimerInterval;
            saveTimeBreakForDraw = 0;
        }

        System.Drawing.Point MidPoint
        {
            get
            {
                return this.Render.control.PointToScreen(new System.Drawing.Point(this.Render.UpperLeft.X + this.Render.Width / 2, this.Render.UpperLeft.Y + this.Render.Height / 2));
            }
        }

        private bool IsPerspective => this.Render.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON;

        void Navigate()
        {
            if (!this.IsFocused)
                return;

            // Starting from the context's NeedRedraw keeps a pending redraw alive even when no key
            // is held.
            bool needRedraw = this.Render.GraphicsContext.NeedRedraw;
            int factor = 1;

            needRedraw |= this.RotateCamera();

            // Holding Shift triples every step except the ViewSize change made without
            // perspective.
            if ((WinForms.Control.ModifierKeys & WinForms.Keys.Shift) != 0)
                factor = 3;

            if (keysPressed[(int)WalkThroughKeys.Forward])
            {
                // Without perspective, forward shrinks ViewSize by one step instead of moving. In
                // fly mode the camera moves along the view Z axis. In walk mode the view's Z
                // direction is taken to world space, its world z is zeroed so the move stays
                // level, and it is brought back before scaling.
                if (!IsPerspective)
                    this.Render.ViewSize += -mStepMovement;
                else if (flyMode)
                    this.Render.CurrentMatrix.TranslateMatrix(0, 0, mStepMovement * factor);
                else
                {
                    Vector v = new Vector(0, 0, 1);
                    this.Render.View2Worldmatrix.TransformVector(v);
                    v.z = 0;
                    this.Render.CurrentMatrix.TransformVector(v);
                    v *= mStepMovement * factor;
                    this.Render.CurrentMatrix.TranslateMatrix(v.x, v.y, v.z);
                }

                needRedraw = true;
            }
            else if (keysPressed[(int)WalkThroughKeys.Backward])
            {
                // Backward is checked only when Forward is not held, and it mirrors Forward with
                // the signs reversed.
                if (!IsPerspective)
                    this.Render.ViewSize += mStepMovement;
                else if (flyMode)
                    this.Render.CurrentMatrix.TranslateMatrix(0, 0, -mStepMovement * factor);
                else
                {
                    Vector v = new Vector(0, 0, 1);
                    this.Render.View2Worldmatrix.TransformVector(v);
                    v.z = 0;
                    this.Render.CurrentMatrix.TransformVector(v);
                    v *= -mStepMovement * factor;
                    this.Render.CurrentMatrix.TranslateMatrix(v.x, v.y, v.z);
                }

                needRedraw = true;
            }

            // Sidesteps translate along the view X axis, and Left takes priority over Right.
            if (keysPressed[(int)WalkThroughKeys.SidestepLeft])
            {
                this.Render.CurrentMatrix.TranslateMatrix(mStepMovement * factor, 0, 0);
                needRedraw = true;
            }
            else if (keysPressed[(int)WalkThroughKeys.SidestepRight])
            {
                this.Render.CurrentMatrix.TranslateMatrix(-mStepMovement * factor, 0, 0);
                needRedraw = true;
            }

            // Key codes 33 and 34 (PageUp and PageDown in WinForms Keys) also trigger these
            // branches. In walk mode only the world z part of the view's Y direction is kept, so
            // the camera moves along the world vertical; fly mode moves along the view Y axis
            // instead.
            if (keysPressed[(int)WalkThroughKeys.Down] || keysPressed[33])
            {
                if (flyMode)
                {
                    this.Render.CurrentMatrix.TranslateMatrix(0, -mStepMovement * factor, 0);
                    needRedraw = true;
                }
                else
                {
                    Vector v = new Vector(0, 1, 0);
                    this.Render.View2Worldmatrix.TransformVector(v);
                    v.y = 0;
                    v.x = 0;
                    this.Render.CurrentMatrix.TransformVector(v);
                    v *= -mStepMovement * factor;
                    this.Render.CurrentMatrix.TranslateMatrix(v.x, v.y, v.z);
                    needRedraw = true;
                }
            }
            else if (keysPressed[(int)WalkThroughKeys.Up] || keysPressed[34])
            {
                if (flyMode)
                {
                    this.Render.CurrentMatrix.TranslateMatrix(0, mStepMovement * factor, 0);
                    needRedraw = true;
                }
                else
                {
                    Vector v = new Vector(0, 1, 0);
                    this.Render.View2Worldmatrix.TransformVector(v);
                    v.y = 0;
                    v.x = 0;
                    this.Render.CurrentMatrix.TransformVector(v);
                    v *= mStepMovement * factor;
                    this.Render.CurrentMatrix.TranslateMatrix(v.x, v.y, v.z);
                    needRedraw = true;
                }
            }
            // The accumulated flag is stored before Redraw, which invalidates only when the flag
            // is true.
            this.Render.GraphicsContext.NeedRedraw = needRedraw;
            Redraw();
        }

        bool RotateCamera()
        {
            System.Drawing.Point center = MidPoint;
            System.Drawing.Point mouse = WinForms.Cursor.Position;
            // When the cursor rests at the centre there is no turn, and the caller's redraw flag
            // is left as it was.
            if (Math.Abs(center.X - mouse.X) == 0 && Math.Abs(center.Y - mouse.Y) == 0)
                return false;
            double verticalLense = this.Render.LensAngle;
            double horizontaLense = this.Render.HorizontalLensAngle;

            // Pixel offsets become degrees in proportion to the lens angle across the view. With
            // an 800-pixel width, a 60-degree horizontal lens and a 40-pixel offset, the turn is 3
            // degrees.
            double rotateAngleHoriz = ((center.X - mouse.X) * horizontaLense) / this.Render.Width;
            double rotateAngleVert = ((center.Y - mouse.Y) * verticalLense) / this.Render.Height;

            // The angles are converted from degrees and negated before rotating about the matrix's
            // Zdir and its X axis.
            this.Render.CurrentMatrix.RotateAboutAxis(this.Render.CurrentMatrix.Zdir, Globals.DegreesToRadians(-rotateAngleHoriz));
            this.Render.CurrentMatrix.RotateXMatrix(Globals.DegreesToRadians(-rotateAngleVert));

            // Re-centring the cursor makes the next call measure only new mouse motion.
            WinForms.Cursor.Position = center;
            return true;
        }

        public override void Start()
        {
            base.Start();
            // The view matrix, centre and size are stored as one group before InitStart alters
            // them.
            document.UndoHistory.StoreUndoGroup(true, "WalkThrough");
            document.UndoHistory.Store(document, "World2ViewMatrix", document.World2ViewMatrix);
            document.UndoHistory.Store(document, "ViewCenter", document.ViewCenter);
            document.UndoHistory.Store(document, "ViewSize", document.ViewSize);
            document.UndoHistory.StoreUndoGroup(false, "WalkThrough");
            InitStart();
        }

        public override bool Activated()
        {
            if (!base.Activated())
                return false;
            EnableTimer();
            return true;
        }
        public override bool DeActivated()
        {
            // Timer settings are restored before the base call, so they come back even if the base
            // refuses deactivation.
            DisableTimer();
            if (!base.DeActivated())
                return false;
            return true;
        }

        public override void MouseEnter()
        {
            base.MouseEnter();
            EnableTimer();
        }
        public override void MouseLeave()
        {
            DisableTimer();
            base.MouseLeave();
        }

        public override void GotFocus()
        {
            base.GotFocus();
            EnableTimer();
        }

        public override void LostFocus()
        {
            DisableTimer();
            base.LostFocus();
        }

        public override void OnIdle()
        {
            Navigate();
        }
        public override void FinishAction(BaseAction Action)
        {
            // Events are unfrozen before the base finish runs, pairing with the freeze set in
            // InitStart.
            FreezeEvents = false;
            base.FinishAction(Action);
        }
        public override void CancelAction(BaseAction Action)
        {
            FreezeEvents = false;
            base.CancelAction(Action);
        }
        protected override void End()
        {
            base.End();
        }

        public override bool KeepFocus => true;
        public override bool SendKeyEvents => false;
        public override bool ShowOnPaint => false;
        public override bool UsesDraw => false;

        public override void MouseClick(WinForms.MouseEventArgs e)
        {
            base.MouseClick(e);
            if (e.Button == WinForms.MouseButtons.Right)
                FinishAction(this);
        }

        public override void KeyDown(WinForms.KeyEventArgs e)
        {
            int keyIndex = (int)e.KeyCode;
            // A key already marked held returns early, so repeated KeyDown events change nothing.
            if (keysPressed[keyIndex])
                return;
            if (e.KeyData == WinForms.Keys.Escape)
                FinishAction(this);
            if (e.KeyData == WalkThroughKeys.MovementSpeedIncrease)
            {
                // Speed keys scale the step by 1.3 or 0.7, so a step of 4 becomes 5.2 or 2.8.
                // These keys and the fly toggle return before being marked held.
                mStepMovement *= 1.3;
                return;
            }
            else if (e.KeyData == WalkThroughKeys.MovementSpeedDecrease)
            {
                mStepMovement *= 0.7;
                return;
            }
            else if (e.KeyData == WalkThroughKeys.Fly)
            {
                if (flyMode)
                    flyMode = false;
                else
                    flyMode = true;
                return;
            }

            keysPressed[keyIndex] = true;
        }

        public override void KeyUp(WinForms.KeyEventArgs e)
        {
            int keyIndex = (int)e.KeyCode;
            keysPressed[keyIndex] = false;
        }

        public override void MouseWheel(WinForms.MouseEventArgs e)
        {
            base.MouseWheel(e);
            if (!ContainsMouse(e))
                return;
            // The conditional compares -mStepMovement * Delta with zero. With a positive step, a
            // delta of 120 moves by -step along view Y and a delta of -120 moves by +step; the
            // size of Delta does not matter.
            this.Render.CurrentMatrix.TranslateMatrix(0.0, -mStepMovement * e.Delta < 0.0 ? -mStepMovement : mStepMovement, 0.0);
            this.Render.GraphicsContext.NeedRedraw = true;
            Redraw();
        }

        public override void MouseMove(WinForms.MouseEventArgs e, gPoint cursorpos, gPoint orthoPoint)
        {
            base.MouseMove(e, cursorpos, orthoPoint);
        }
    }
}
