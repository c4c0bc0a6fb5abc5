/*
 * Draws a rubber-band rectangle in render view coordinates. Start records the reference point and
 * its GDI pixel position, and PureDraw outlines the box from that point to the mouse before
 * handing on to the base drawing. In perspective views, the rectangle and the cursor axis are
 * drawn in GDI pixels, using the pixel reference taken at Start. Otherwise the geometry is first
 * transformed to view coordinates.
 */
using System;
using MiviTro.Geometry;
using System.Windows.Forms;
using MiviTro.Render;
using MiviTro.Serialize;
using System.Runtime.InteropServices;
using System.Drawing;

namespace MiviTro.Actions
{
    /// <summary>
    /// Get the reference <see cref="MiviTro.Geometry.gPoint"/> from the current view point for dcs render.
    /// GDI points referenced to the rendering device, usually the display
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("99C3A91C-DDA8-4a8f-92B7-89B9777214AD")]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(IBaseAction))]
    public class ActionGetRectFromPointDCS : ActionGetRefPoint
    {
        /// <summary>
        /// Pixel position of the reference point, captured once in Start and read only by the
        /// perspective branch of PureDraw; it stays Point.Empty until Start runs.
        /// </summary>
        Point mGdiReference = Point.Empty;

        public ActionGetRectFromPointDCS()
            : base()
        {
            mFixPointLocation = FixPointLocationEnum.None;
        }

        /// <summary>
        /// Start the action getting the initial <see cref="MiviTro.Geometry.gPoint"/>.
        /// This method also raises the OnStart event.
        /// </summary>
        public override void Start()
        {
            base.Start();

            // This must follow base.Start so that ReferencePoint is set before the world-to-pixel
            // matrix converts it.
            mGdiReference = Render.World2Pixelmatrix.Transform2GDIPoint(ReferencePoint);
           
        }

        /// <summary>
        /// Returns the first <see cref="MiviTro.Geometry.gPoint"/> of the selection
        /// </summary>
        public override gPoint ReferencePoint
        {
            get
            {
                return base.ReferencePoint;
            }
        }


        public override ValuePointCoordinateSystem ValuePointCS
        {
            get
            {
                return ValuePointCoordinateSystem.RenderView;
            }
        }


        /// <summary>
        /// True when the "rubberband" must not be drawn (GDI Shapes, Zoom Window), false otherwise.
        /// </summary>
        public override bool HideRubberLine
        {
            get
            {
                return true;
            }
        }

        /// <summary>
        /// Draws the axis lines
        /// </summary>
        public override void DrawAxis()
        {

            if (!IsStartUpAction && Render.GlobalProperties.AxisVisibility == vdRenderGlobalProperties.AxisVisibilityFlag.HideOnSelectActions)
                if ((ValueTypeProp & valueType.OBJECTSELECT) == valueType.OBJECTSELECT)
                    return;

            // Half-length of each axis line: AxisSizeScaled pixels converted to view units by
            // PixelSize.
            double dblLength = Render.GlobalProperties.AxisSizeScaled * Render.PixelSize;

            Render.PushPenstyle(Render.GlobalProperties.CursorAxisColor, true);

            if (IsPerspectiveOn)
            {
                Render.DrawGdiLine(GdiMouseLocation.X - Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0, GdiMouseLocation.X + Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0);
                Render.DrawGdiLine(GdiMouseLocation.X, GdiMouseLocation.Y - Render.GlobalProperties.AxisSizeScaled, 0, GdiMouseLocation.X, GdiMouseLocation.Y + Render.GlobalProperties.AxisSizeScaled, 0);
            }
            else
            {
                // The mouse is moved into view coordinates, each endpoint is offset there, and the
                // endpoints are then projected to pixels for PixelLineDraw.
                gPoint vec = Render.CurrentMatrix.Transform(MouseLocation);

                Render.PixelLineDraw(Render.View2PixelMatrix.projectTransform(vec + new gPoint(-dblLength, 0)), Render.View2PixelMatrix.projectTransform(vec + new gPoint(dblLength, 0)));
                Render.PixelLineDraw(Render.View2PixelMatrix.projectTransform((vec + new gPoint(0, -dblLength))), Render.View2PixelMatrix.projectTransform((vec + new gPoint(0, dblLength))));
            }
            Render.PopPenstyle();
        }


        protected override void PureDraw()
        {
            // SetColorMixMode returns the previous mode, which is restored after the rectangle is
            // drawn and before base.PureDraw runs.
            vdglTypes.COLOR_MIX mix = Render.SetColorMixMode(vdglTypes.COLOR_MIX.Visible);

            gPoint vec = Render.CurrentMatrix.Transform(MouseLocation);
            gPoint vec2 = Render.CurrentMatrix.Transform(ReferencePoint);

            Render.PushPenstyle(Render.GlobalProperties.RubberBandColor, true);
            if (IsPerspectiveOn)
            {
                // In perspective, both corners are GDI pixels: the mouse comes from
                // GdiMouseLocation and the reference from mGdiReference, so this branch relies on
                // Start having run.
                vec = new gPoint(GdiMouseLocation.X, GdiMouseLocation.Y);
                Point pt = mGdiReference;

                vec2 = new gPoint(pt.X , pt.Y);
                Box bb = new Box(vec2, vec);

                // The four lines trace the bottom, right, top and left edges of the box, and the
                // casts truncate the coordinates to whole pixels.
                Render.DrawGdiLine((int)bb.Left, (int)bb.Bottom, 0.0, (int)bb.Right, (int)bb.Bottom, 0.0);
                Render.DrawGdiLine((int)bb.Right, (int)bb.Bottom, 0.0, (int)bb.Right, (int)bb.Top, 0.0);
                Render.DrawGdiLine((int)bb.Right, (int)bb.Top, 0.0, (int)bb.Left, (int)bb.Top, 0.0);
                Render.DrawGdiLine((int)bb.Left, (int)bb.Top, 0.0, (int)bb.Left, (int)bb.Bottom, 0.0);
            }
            else
            {
                // Outside perspective, the box is built in view coordinates, so it is drawn under
                // the view matrix.
                Box bb = new Box(vec2, vec);

                Render.PushToViewMatrix();
                Render.DrawBoundBox(this, bb);
                Render.PopMatrix();
            }
            Render.PopPenstyle();
            Render.SetColorMixMode(mix);
            base.PureDraw();
        }

     
    }
}
