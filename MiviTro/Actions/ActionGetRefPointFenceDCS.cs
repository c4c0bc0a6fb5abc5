/*
 * Draws a fence or polygon selection in progress, in world coordinates. The stored vertices plus
 * the current ortho point form a polyline, which is closed and optionally filled when requested.
 * The pen is dashed when the caller marks the fence as crossing, so crossing is fixed by the
 * constructor rather than by drag direction.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;

using System.Drawing;

namespace MiviTro.Actions
{
    /// <summary>
    /// Exposes an action that allows to select the objects of a drawing using a visual selection window.
    /// The selection window is updated and drawn when the mouse is moving.
    /// </summary>

    [ClassInterface(ClassInterfaceType.None)]
    [Guid("FC7EF11C-EEB6-4e7e-86B8-A04E84FE7041")]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(IBaseAction))]
    public class ActionGetRefPointFenceDCS : ActionGetRectFromPointSelectDCS
    {
        /// <summary>
        /// Vertices already placed; this may be null, in which case only the live point is drawn.
        /// </summary>
        gPoints mPOINTS;
        bool mbclose;
        bool mbiscrossing;

        public ActionGetRefPointFenceDCS(gPoints pts, bool bclose, bool biscrossing, bool UseTransparentFill = false)
            : base(UseTransparentFill)
        {
            mPOINTS = pts;
            mbclose = bclose;
            mbiscrossing = biscrossing;
            mFixPointLocation = BaseAction.FixPointLocationEnum.All;
        }


        public override bool IsCrossing
        {
            get
            {
                return mbiscrossing;
            }
        }

        public override ValuePointCoordinateSystem ValuePointCS
        {
            get
            {
                return MiviTro.Actions.ValuePointCoordinateSystem.World;
            }
        }

        protected override void DrawItems()
        {
            bool crossing;
            crossing = IsCrossing;

            Color fillColor = crossing ? Render.GlobalProperties.SelectingCrossColor : Render.GlobalProperties.SelectingWindowColor;
            Color rubColor = Render.GlobalProperties.RubberBandColor;

            // Builds the drawn list from Clone of the stored vertices, or from a new list when
            // there are none, then appends OrthoPoint as the live last vertex.
            gPoints pts2 = mPOINTS != null ? mPOINTS.Clone(false, false) : new gPoints();
            pts2.Add(OrthoPoint);
            // Closing needs at least two stored vertices, so with the live point the shape has
            // three or more corners; a single stored vertex stays an open segment.
            if (mbclose && mPOINTS != null && mPOINTS.Count > 1)
                pts2.makeClosed();

            // Only a closed fence is filled, and only with a non-empty fill color that differs
            // from the background.
            if (mUseTransparentFill && mbclose && !vdRender.IsColorEmpty(fillColor))
                if (fillColor.ToArgb() != Render.BkColor.ToArgb())
                {
                    Render.PushPenstyle(new vdGdiPenStyle(fillColor, 92));
                    Render.DrawSolidPolygon(this, pts2, vdRender.PolygonType.Simple);
                    Render.PopPenstyle();
                    rubColor = fillColor;
                }

            // No view matrix is pushed here because the points are in world coordinates; only the
            // axis follows the outline before the mix mode is restored.
            vdglTypes.COLOR_MIX RubberBandDrawMode = Render.SetColorMixMode(vdglTypes.COLOR_MIX.Visible);
            Render.PushPenstyle(new vdGdiPenStyle(Render.GetVisibleColor(rubColor), crossing ? LineType.DPI_Hidden : null, 1));
            Render.DrawPLine(this, pts2);
            Render.PopPenstyle();

            DrawAxis();

            Render.SetColorMixMode(RubberBandDrawMode);
        }
    }
}
