/*
 * Gets a point in render view coordinates while drawing only the cursor axis, switching to Visible
 * color mixing for the draw and then restoring the previous mode.
 */
using System;
using System.Windows.Forms;
using MiviTro.Render;
using MiviTro.Geometry;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Actions
{
    /// <summary>
    /// Action that gets a point in render view coordinates and draws the cursor axis.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("BAC002B3-0F49-4b0c-A383-A1D2019FCFF8")]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(IBaseAction))]
    public class ActionGetPointDCS : ActionGetPoint
    {

        public ActionGetPointDCS()
            : base()
        {
        }

        protected override void PureDraw()
        {
            vdglTypes.COLOR_MIX lastmix = Render.SetColorMixMode(vdglTypes.COLOR_MIX.Visible);
            DrawAxis();
            Render.SetColorMixMode(lastmix);
        }

        public override ValuePointCoordinateSystem ValuePointCS
        {
            get
            {
                return ValuePointCoordinateSystem.RenderView;
            }
        }

        public override void DrawAxis()
        {

            // The axis is skipped for a non-startup action that selects objects when the global
            // setting hides the axis on select actions.
            if (!IsStartUpAction && Render.GlobalProperties.AxisVisibility == vdRenderGlobalProperties.AxisVisibilityFlag.HideOnSelectActions)
                if ((ValueTypeProp & valueType.OBJECTSELECT) == valueType.OBJECTSELECT)
                    return;

            // AxisSizeScaled is in pixels; multiplying it by PixelSize turns it into view units
            // for the half-length of each axis line.
            double dblLength = Render.GlobalProperties.AxisSizeScaled * Render.PixelSize;
            gPoint vec = Render.CurrentMatrix.Transform(MouseLocation);

            Render.PushPenstyle(Render.GlobalProperties.CursorAxisColor, true);

            // In perspective, the cross is drawn directly in GDI pixels around the mouse.
            // Otherwise it is drawn in view coordinates under the pushed view matrix, which is
            // popped again afterwards.
            if (IsPerspectiveOn)
            {
                Render.DrawGdiLine(GdiMouseLocation.X - Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0, GdiMouseLocation.X + Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0);
                Render.DrawGdiLine(GdiMouseLocation.X, GdiMouseLocation.Y - Render.GlobalProperties.AxisSizeScaled, 0, GdiMouseLocation.X, GdiMouseLocation.Y + Render.GlobalProperties.AxisSizeScaled, 0);
            }
            else
            {
                Render.PushToViewMatrix();
                Render.DrawLine(this, vec + new gPoint(-dblLength, 0), vec + new gPoint(dblLength, 0));
                Render.DrawLine(this, vec + new gPoint(0, -dblLength), vec + new gPoint(0, dblLength));
                Render.PopMatrix();
            }
            Render.PopPenstyle();
        }
    }
}
