/*
 * Records freehand sketch strokes as lists of points. A click or the P key toggles the pen. While
 * the pen is down, each mouse move that takes the cursor more than one step from the stroke end
 * adds a point exactly one step toward the cursor. E toggles an erase mode that removes stroke-end
 * points the cursor passes over, and C closes the current stroke. A right click finishes the
 * action and Escape cancels it. Strokes and a rubber line from the stroke end to the cursor are
 * drawn in the colour passed to the constructor.
 */
using System.Linq;
using System.Windows.Forms;
using System.Drawing;

using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.CommandActions
{
    /// <summary>
    /// This action is used to pick points on screen with elastic lines.
    /// </summary>
    public class ActionSketch : BaseAction
    {
        /// <summary>
        /// Returns null when the pen is up, when there are no strokes, or when the newest stroke
        /// has no last vertex.
        /// </summary>
        private gPoint getCurrentPoint()
        {
            if (!mPen)
                return null;
            if (mDrawPolylines.Count == 0)
                return null;
            Vertex vx = mDrawPolylines[mDrawPolylines.Count - 1].Last();
            if (vx == null)
                return null;
            return vx.AsgPoint();
        }
        private gPoint mouseposition { get { return OrthoPoint; } }
        /// <summary>
        /// Distance in the UCS XY plane between the stroke end and the cursor, or 0 when there is
        /// no current point.
        /// </summary>
        private double getCurrentDistance()
        {
            gPoint gp = getCurrentPoint();
            if (gp == null)
                return 0;
            gp = mLayout.Document.World2UserMatrix.Transform(gp);
            gPoint mp = mLayout.Document.World2UserMatrix.Transform(mouseposition);
            return gp.Distance2D(mp);
        }
        /// <summary>
        /// Step length between sketched points, in drawing units.
        /// </summary>
        private double mDistance = 0.1;
        private Color mpolyactiondraw = Color.Red;
        private vdLayout mLayout;
        private bool mPen;
        private bool mErase;

        /// <summary>
        /// Each entry is one stroke; the last entry is the stroke being drawn, and a new empty
        /// entry is added after each pen-up or close.
        /// </summary>
        public Generics.vdArray<Vertexes> mDrawPolylines = new Generics.vdArray<Vertexes>();

        private ActionSketch() { }
        /// <param name="distance"></param>
        /// <param name="layout"></param>
        /// <param name="RubberLineColor"></param>
        public ActionSketch(double distance, vdLayout layout, Color RubberLineColor)
        {
            mLayout = layout;
            mDistance = distance;
            mPen = false;
            mpolyactiondraw = RubberLineColor;
            // Starts with one empty stroke so that the first click has a stroke to add to.
            AddNewLine();
        }
        public override bool UserWaiting => true;

        public override void OnIdle()
        {
            base.OnIdle();
            if (!IsVisible)
                return;
            if (!IsStarted)
                return;
            if (Render == null)
                return;
            if (!Render.ContainsMouse())
                return;
            // Finishes a preview that an earlier pass left incomplete.
            if (!isalldraw)
                Draw();
        }

        bool isalldraw = true;
        private void BreakDraw()
        {
            isalldraw = true;
            Render.BeginBreakCount(WinMessages.MessageManager.BreakMessageMethod.All);
            if (DrawEntities() == MiviTro.Render.vdRender.DrawStatus.Break)
                isalldraw = false;
            Render.EndBreakCount();
        }
        protected override void PureDraw()
        {
            base.PureDraw();

            BreakDraw();

            DrawRubberLine(true);
        }

        public override bool SendKeyEvents { get => false; }

        #region Inherited events
        public override void MouseLeave()
        {
            if (IsTouchScreen == true)
                return;
            base.MouseLeave();
        }
        public override void MouseUp(MouseEventArgs e)
        {
            // On touch screens the pen toggles on release instead of on press.
            if (IsTouchScreen)
                Click();
        }
        public override void MouseDown(MouseEventArgs e)
        {
            base.MouseDown(e);
            // A left press toggles the pen; a right press ends the action with the strokes drawn
            // so far.
            if (e.Button == MouseButtons.Left && !IsTouchScreen)
            {
                Click();
            }
            else if (e.Button == MouseButtons.Right)
                FinishAction(this);
        }
        public override void MouseMove(MouseEventArgs e, gPoint cursorpos, gPoint orthoPoint)
        {
            base.MouseMove(e, cursorpos, orthoPoint);

            gPoint cpoint = getCurrentPoint();
            if (!mErase)
            {
                if (cpoint == null)
                {
                    return;
                }
                if (!mPen)
                    return;
                // Each move adds at most one point. With a step of 0.1 and the cursor 0.35 away,
                // one point is added 0.1 toward the cursor, and later moves keep adding points
                // until the stroke end is within one step.
                if (this.getCurrentDistance() > mDistance)
                    this.AddPoint(this.FixPoint(mouseposition));
            }
            else
            {
                // Erase mode: when the stroke end lies in a box around the cursor widened by half
                // the scaled pick size, that point is removed. Sweeping back along a stroke
                // therefore erases it point by point.
                Box minipickbox = new Box();
                minipickbox.AddPoint(mouseposition);
                minipickbox.AddWidth(Render.GlobalProperties.PickSizeScaled * Render.PixelSize / 2);
                if (cpoint == null)
                {
                    return;
                }
                if (minipickbox.PointInBox(cpoint))
                {
                    if (mDrawPolylines.Count > 0 && mDrawPolylines.last().Count > 0)
                        mDrawPolylines.last().RemoveAt(mDrawPolylines.last().Count - 1);
                }
            }
        }

        public override void KeyDown(KeyEventArgs e)
        {
            base.KeyDown(e);
            gPoint cpoint = getCurrentPoint();

            if (e.KeyCode == Keys.Escape)
            {
                CancelAction(this);
            }
            if (e.KeyCode == Keys.P)
            {
                Click();
            }
            if (e.KeyCode == Keys.E)
            {
                mErase = !mErase;
                // When erase mode ends: with the pen up, it stays up. If the cursor is more than
                // one step from the stroke end, the pen is lifted and a new stroke started.
                // Otherwise drawing continues from that end.
                if (!mErase)
                {
                    if (cpoint == null)
                        mPen = false;
                    else if (this.getCurrentDistance() > mDistance)
                    {
                        mPen = false;
                        AddNewLine();
                    }
                    else
                        mPen = true;
                }
                Hide();
                Show();
            }
            if (e.KeyCode == Keys.C)      //Close
            {
                // A stroke needs more than two points to close, otherwise the key is ignored;
                // after closing, the pen is lifted and a new empty stroke started.
                if (mDrawPolylines.Count > 0 && mDrawPolylines.last().Count > 2)
                {
                    mDrawPolylines.last().makeClosed();
                }
                else
                    return;
                mPen = false;
                mErase = false;
                AddNewLine();
                Hide();
                Show();
            }
        }

        #endregion
        #region Methods
        private MiviTro.Render.vdRender.DrawStatus DrawEntities()
        {
            // Each stroke is drawn as its own polyline in the rubber line colour, under one pushed
            // pen style.
            Render.PushPenstyle(mpolyactiondraw, true);
            gPoints ptlist = null;
            foreach (Vertexes item in mDrawPolylines)
            {
                ptlist = new gPoints();
                foreach (Vertex gp in item)
                {
                    ptlist.Add(new gPoint(gp));
                }
                Render.DrawPLine(this, ptlist, 0);
            }
            Render.PopPenstyle();
            return MiviTro.Render.vdRender.DrawStatus.Successed;
        }
        private void Click()
        {
            // Pen-down and pen-up both add a point at the cursor; pen-up also starts a new stroke,
            // so each pair of clicks bounds one stroke.
            mPen = !mPen;
            if (mPen)
                this.AddPoint(mouseposition);
            else
            {
                this.AddPoint(mouseposition);
                AddNewLine();
            }
        }
        /// <summary>
        /// Draw the rubber line
        /// </summary>
        private void DrawRubberLine(bool hide)
        {
            gPoint cpoint = getCurrentPoint();
            // No rubber line is drawn in erase mode or while the pen is up.
            if (cpoint != null && !mErase)
            {
                Render.PushPenstyle(mpolyactiondraw, true);
                Render.DrawLine(this, cpoint, mouseposition);
                Render.PopPenstyle();
            }
        }
        private void AddNewLine()
        {
            mDrawPolylines.AddItem(new Vertexes());
        }
        private void AddPoint(gPoint pt)
        {
            if (mDrawPolylines.last() == null)
                return;
            mDrawPolylines.last().Add(pt);
        }
        /// <summary>
        /// Returns the point exactly one step from the stroke end toward the given point, worked
        /// out in the UCS and mapped back to world coordinates. With the end at (0,0), the cursor
        /// at (3,4) and a step of 0.1, the result is (0.06,0.08). It is called only after a current
        /// point has been found.
        /// </summary>
        private gPoint FixPoint(gPoint point)
        {
            gPoint fromUserGP = getCurrentPoint();
            gPoint endPoint = new gPoint();
            fromUserGP = mLayout.Document.World2UserMatrix.Transform(fromUserGP);
            point = mLayout.Document.World2UserMatrix.Transform(point);
            double angle = fromUserGP.GetAngle(point);

            endPoint = fromUserGP.Polar(angle, mDistance);
            endPoint = mLayout.Document.User2WorldMatrix.Transform(endPoint);
            return endPoint;
        }
        #endregion
    }
}
