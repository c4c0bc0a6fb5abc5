/*
 * Lets the user drag a freehand lasso to select drawing objects. Start seeds a point list with the
 * reference point in view coordinates. Each MouseMove appends the cursor once it is farther than
 * mDistance from the last vertex, and DrawItems renders the list as a polyline under the view
 * matrix. The direction of the first stroke picks window or crossing mode, and the Space key then
 * cycles through window, crossing and fence modes. Mode decides both the fill color, through
 * IsCrossing, and the pen, which is dashed for crossing and fence.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;
using System.Windows.Forms;

using System.Drawing;

namespace MiviTro.Actions
{
    /// <summary>
    ///Exposes an action that allows to select the objects of a drawing using a visual selection window.
    ///The selection window is updated and drawn when the mouse is moving.
    /// </summary>

    [ClassInterface(ClassInterfaceType.None)]
    [Guid("6D4A0E42-535A-4088-8C1F-9027CD25CDDC")]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(IBaseAction))]
    public class ActionGetLassoFromPointSelectDCS : ActionGetRectFromPointDCS
    {
        /// <summary>
        /// Lasso vertices in view coordinates, oldest first; the last one is where the next
        /// distance check is measured from.
        /// </summary>
        public gPoints retpts;

        internal bool mUseTransparentFill;
        public enum ModeEnum
        {
            SelectingCross,
            SelectingWindow,
            Fence
        }
        public ModeEnum Mode;
        /// <summary>
        /// Minimum step, in view units, between consecutive lasso vertices; smaller mouse moves add
        /// nothing.
        /// </summary>
        public double mDistance = 0.2;
        /// <summary>
        /// Creates an action that allows to select the objects of a drawing using a visual selection window. 
        /// The selection window is updated and drawn when the mouse is moving.
        /// </summary>
        public ActionGetLassoFromPointSelectDCS(bool UseTransparentFill)
            : base()
        {
            mUseTransparentFill = UseTransparentFill;
            retpts = new gPoints();
        }

        /// <summary>
        /// This selection mode means that all objects that either enclose or cross the selection window are selected.
        /// </summary>
        public virtual bool IsCrossing
        { 
            get 
            { 
                return Mode == ModeEnum.SelectingCross;
            } 
        }
        private gPoint getCurrentPoint()
        {
            // Returns null when there are no vertices yet, which makes MouseMove ignore movement
            // before Start.
            if (retpts == null)
                return null;
            if (retpts.Count == 0)
                return null;
            return retpts.Last();
        }
        private double getCurrentDistance()
        {
            gPoint poi = getCurrentPoint();
            if (poi == null)
                return 0;
            return poi.Distance2D(Render.CurrentMatrix.Transform(MouseLocation));
        }
        /// <summary>
        /// Returns the point at the given distance from the last vertex toward point. MouseMove
        /// passes the full distance to the cursor, so the result lands on the cursor itself: last
        /// (0,0), cursor (0.3,0.4) and distance 0.5 give (0.3,0.4). A last vertex must exist.
        /// </summary>
        private gPoint FixPoint(gPoint point, double distance)
        {
            gPoint posi = getCurrentPoint();
            point = Render.CurrentMatrix.Transform(point);
            double angle = posi.GetAngle(point);
            return posi.Polar(angle, distance);
        }
        void SelectMode()
        {
            if (retpts.Count < 2)
                return;
            gPoint pt1 = retpts[0];
            gPoint pt2 = retpts[1];
            // Compares the first two vertices: a first step leftward or straight up or down gives
            // crossing, and a rightward one gives window; for example, (5,0) then (4.8,0) is
            // crossing.
            if (pt1.x >= pt2.x)
                Mode = ModeEnum.SelectingCross;
            else
                Mode = ModeEnum.SelectingWindow;
        }
        public override void MouseMove(MouseEventArgs e, gPoint cursorpos, gPoint orthoPoint)
        {
            base.MouseMove(e, cursorpos, orthoPoint);
            gPoint lastpoint = getCurrentPoint();
            if (lastpoint == null)
                return;
            double dist = getCurrentDistance();
            if (dist > mDistance)
            {
                retpts.Add(FixPoint(MouseLocation, dist));
                // Mode is set from the drag only once, when the second vertex arrives; later
                // changes come from the Space key.
                if (retpts.Count == 2)
                    SelectMode();

            }

        }
        public override void KeyDown(KeyEventArgs e)
        {
            base.KeyDown(e);
            if (e.KeyCode == Keys.Space)
            {
                // Cycles window, crossing, fence and back to window, then redraws so the new style
                // shows at once.
                if (Mode == ModeEnum.SelectingWindow)
                    Mode = ModeEnum.SelectingCross;
                else if (Mode == ModeEnum.SelectingCross)
                    Mode = ModeEnum.Fence;
                else if (Mode == ModeEnum.Fence)
                    Mode = ModeEnum.SelectingWindow;
                Draw();
            }
        }
        public override void Start()
        {
            base.Start();
            retpts.Add(Render.CurrentMatrix.Transform(ReferencePoint));
        }
        public override bool HideRubberLine
        {
            get
            {
                return true;
            }
        }
        protected override void PureDraw()
        {
            DrawItems();
        }
        protected virtual void DrawItems()
        {
            Color fillColor = IsCrossing ? Render.GlobalProperties.SelectingCrossColor : Render.GlobalProperties.SelectingWindowColor;


            Render.PushToViewMatrix();
            Color rubColor = Render.GlobalProperties.RubberBandColor;
            // Filling needs a non-empty fill color that differs from the background, at least
            // three vertices to enclose an area, and window or crossing mode, so a fence is never
            // filled.
            if (mUseTransparentFill && !vdRender.IsColorEmpty(fillColor))
                if (fillColor.ToArgb() != Render.BkColor.ToArgb())
                    if (retpts.Count > 2 && (Mode == ModeEnum.SelectingCross || Mode == ModeEnum.SelectingWindow))
                    {
                        Render.PushPenstyle(new vdGdiPenStyle(fillColor, 92));
                        Render.DrawSolidPolygon(this, retpts, vdRender.PolygonType.Simple);
                        Render.PopPenstyle();
                        rubColor = fillColor;
                    }

            vdglTypes.COLOR_MIX RubberBandDrawMode = Render.SetColorMixMode(vdglTypes.COLOR_MIX.Visible);
            // The pen is dashed for crossing and fence and solid for window.
            Render.PushPenstyle(new vdGdiPenStyle(Render.GetVisibleColor(rubColor), Mode == ModeEnum.SelectingCross || Mode == ModeEnum.Fence ? LineType.DPI_Hidden : null, 1));
            if (retpts.Count > 1)
                Render.DrawPLine(this, retpts);
            Render.PopPenstyle();
            Render.PopMatrix();

            DrawAxis();
            DrawPick();
            DrawCross(ReferencePoint);

            // Restores the mix mode saved before the outline, after the axis, pick box and cross
            // have all been drawn with Visible mixing.
            Render.SetColorMixMode(RubberBandDrawMode);
        }
    }
}
