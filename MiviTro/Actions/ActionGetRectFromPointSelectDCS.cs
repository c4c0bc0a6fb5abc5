using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;
using System.Drawing;

namespace MiviTro.Actions
{
    /// <summary>
    ///Exposes an action that allows to select the objects of a drawing using a visual selection window.
    ///The selection window is updated and drawn when the mouse is moving.
    /// </summary>

    [ClassInterface(ClassInterfaceType.None)]
    [Guid("1AB2BF8C-2588-47e2-8292-7259A6A6B4E0")]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(IBaseAction))]
    public class ActionGetRectFromPointSelectDCS : ActionGetRectFromPointDCS
    {
        internal bool mUseTransparentFill;



        /// <summary>
        /// Creates an action that allows to select the objects of a drawing using a visual selection window. 
        /// The selection window is updated and drawn when the mouse is moving.
        /// </summary>
        public ActionGetRectFromPointSelectDCS(bool UseTransparentFill)
            : base()
        {
            mUseTransparentFill = UseTransparentFill;
        }


        /// <summary>
        /// Draws an optional translucent fill, then the outline, axes, pick box and reference
        /// cross, in that order, so the outline sits on top of the fill.
        /// </summary>
        protected virtual void DrawItems()
        {
            bool crossing;
            crossing = IsCrossing;
            Color fillColor = crossing ? Render.GlobalProperties.SelectingCrossColor : Render.GlobalProperties.SelectingWindowColor;


            gPoint vec = Render.CurrentMatrix.Transform(MouseLocation);
            gPoint vec2 = Render.CurrentMatrix.Transform(ReferencePoint);

            Box bb = new Box(vec2, vec);

            Render.PushToViewMatrix();
            Color rubColor = Render.GlobalProperties.RubberBandColor;
            // The fill is skipped when its colour is empty or equal to the background, because it
            // would not be visible.
            if (mUseTransparentFill && !vdRender.IsColorEmpty(fillColor))
                if (fillColor.ToArgb() != Render.BkColor.ToArgb())
                {
                    // The fill pen uses the selecting colour with the value 92, giving the
                    // translucent fill.
                    Render.PushPenstyle(new vdGdiPenStyle(fillColor, 92));
                    Render.DrawSolidBoundBox(this, bb);
                    Render.PopPenstyle();
                    // When a fill is drawn, the outline takes the fill colour so both match.
                    rubColor = fillColor;
                }

            vdglTypes.COLOR_MIX RubberBandDrawMode = Render.SetColorMixMode(vdglTypes.COLOR_MIX.Visible);
            // A crossing selection uses a dashed outline; a window selection uses a solid one.
            Render.PushPenstyle(new vdGdiPenStyle(Render.GetVisibleColor(rubColor), crossing ? LineType.DPI_Hidden : null, 1));
            Render.DrawBoundBox(this, bb);
            Render.PopPenstyle();
            Render.PopMatrix();

            DrawAxis();
            DrawPick();
            DrawCross(ReferencePoint);

            // Restores the mix mode that was saved before the outline was drawn.
            Render.SetColorMixMode(RubberBandDrawMode);
        }


        protected override void PureDraw()
        {
            DrawItems();
        }


        /// <summary>
        /// This selection mode means that all objects that either enclose or cross the selection window are selected.
        /// </summary>
        public virtual bool IsCrossing
        {
            get
            {
                // With either point missing, the selection counts as a window.
                if (ReferencePoint == null || MouseLocation == null)
                    return false;

                gPoint pt = Render.CurrentMatrix.Transform(ReferencePoint);
                gPoint pt2 = Render.CurrentMatrix.Transform(MouseLocation);
                // Dragging right to left in view space, or with no horizontal move, gives
                // crossing. For example, a reference x of 5 and a mouse x of 3 is crossing.
                return pt.x >= pt2.x;
            }
        }

        public override bool HideRubberLine
        {
            get
            {
                return true;
            }
        }
    }
}
