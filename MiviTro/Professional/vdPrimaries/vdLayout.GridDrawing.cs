/*
 * Draws a layout's grid, adjusts cursor points for grid snapping, polar tracking and ortho
 * constraint, and lists the grips of a figure that fall inside a box. DrawGrid reads the grid and
 * snap settings of the render's owner view. It clips the visible area to the layout limits, works
 * in a frame shifted by the snap base and rotated by the snap angle, and draws either single
 * points or a hatched rectangle. GetMouseGridPos uses the same frame and the same isometric
 * spacing rule, read from the layout's Active snap properties, to move a point to a nearby grid
 * node. FixPolarTrackPoint and GetMouseOrthoPoint project a point, relative to a reference point,
 * onto a tracked angle or onto the closest visible axis. Like GetMouseGridPos, they hand back the
 * input or an unchanged copy when their mode is off or no projection is found.
 */
using System;
using System.Runtime.InteropServices;
using System.Drawing;
using System.Drawing.Imaging;

using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Serialize;
using MiviTro.Actions;
using MiviTro.DrawElements;
using MiviTro.Render;
using MiviTro.Professional;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.vdPrimaries
{
    /// <summary>
    /// <para>vdLayout implements vdLayout Class.</para>
    /// This class represents a Layout which can host figures.
    /// </summary>
    public partial class vdLayout : vdPrimary, IvdLayout
    {
        #region layoutvisuals

        /// <summary>
        /// Draws the grid either as a dot lattice, one point at a time, or as a rectangle hatched
        /// with two pattern lines that form solid lines or small crosses. IsBeforeDraw selects the
        /// pass. The switch lets Dot through only when IsBeforeDraw is false, and Cross or Solid
        /// only when it is true. Any other style falls through in both passes. Every render state
        /// the method changes is saved first and restored at the end.
        /// </summary>
        internal virtual void DrawGrid(vdRender render, bool IsBeforeDraw)
        {
            // Only an owner that implements IvdRenderingView carries grid settings; any other
            // owner, or grid mode off, draws nothing.
            IvdRenderingView ownerDraw = render.OwnerObject as IvdRenderingView;
            if (ownerDraw == null)
                return;
            if (!ownerDraw.GridMode) return;
            switch (ownerDraw.GridStyle)
            {
                case vdRender.GridDrawingStyle.Dot:
                    if (IsBeforeDraw)
                        return;
                    break;
                case vdRender.GridDrawingStyle.Cross:
                    if (!IsBeforeDraw)
                        return;
                    break;
                case vdRender.GridDrawingStyle.Solid:
                    if (!IsBeforeDraw)
                        return;
                    break;
                default:
                    break;
            }

            // The grid is confined to the layout Limits, and this box also caps the spacing growth
            // below and clips the drawn area later.
            Box box = new Box(this.Limits);


            #region gridcalcs
            // CellSize limits density: the loop below doubles the spacing while the number of
            // cells across the view exceeds CellSize times the pixel count, which means while a
            // cell spans fewer than about 4.5 pixels (1 / 0.22).
            Double CellSize = 0.22;

            Double dX = ownerDraw.GridSpaceX;
            Double dY = ownerDraw.GridSpaceY;
            // A zero grid spacing on an axis falls back to the snap spacing on that axis.
            if (dX == 0.0)
                dX = ownerDraw.SnapSpaceX;
            if (dY == 0.0)
                dY = ownerDraw.SnapSpaceY;
            Double dAngle = ownerDraw.SnapAngle;
            Double dSin = Globals.Sin(dAngle);
            Double dCos = Globals.Cos(dAngle);
            // For isometric dot grids the row step is halved and the column step is forced to dY *
            // 2 * 1.7320508..., unless it already matches within a relative 0.00001. For example,
            // dY 10 becomes 5 and dX becomes about 17.32.
            if (ownerDraw.GridStyle == vdRender.GridDrawingStyle.Dot)
            {
                if (ownerDraw.SnapStyle == vdRender.VdConstSnapStyle.SnapISOMETRIC)
                    dY = dY * 0.5;
                if (ownerDraw.SnapStyle == vdRender.VdConstSnapStyle.SnapISOMETRIC &&
                   Math.Abs(dY * 2.0 * 1.732050807568877 / dX - 1.0) > 0.00001)
                    dX = (dY * 2.0 * 1.732050807568877);
            }

            // dHgt is the view height in drawing units and dRatio is the pixel aspect, so dHgt *
            // dRatio is the view width.
            Double dHgt = render.ViewSize;
            Double dRatio = ((Double)render.Width) / ((Double)render.Height);
            int iWide = render.Width; int iHigh = render.Height;
            #endregion

            #region makes inicial distance obey border
            gPoint tPtY = new gPoint(0.0, 0.0, 1.0);
            gPoint tPtX = new gPoint();
            // For the fixed vector (0,0,1) this factor is exactly 1, so the first loop test is
            // false and only the two density tests drive the loop.
            tPtX.x = tPtY.z / Math.Sqrt(tPtY.x * tPtY.x + tPtY.y * tPtY.y + tPtY.z * tPtY.z);
            // Example: view height 100, 500 pixels high, dY 0.5 gives 200 cells, which is more
            // than 500 * 0.22 = 110, so dY doubles to 1; 100 cells is then below 110 and the loop
            // stops.
            while (Math.Abs(tPtX.x) < Globals.Sin(Globals.VD_PI_OVER_180) || Math.Abs(dHgt / (tPtX.x * dY)) > (iHigh * CellSize) || Math.Abs(dHgt * dRatio / (tPtX.x * dX)) > (iWide * CellSize))
            {
                // Doubling stops as soon as either spacing exceeds half the limits width or
                // height, even if the grid is still denser than the test above allows.
                if (Math.Abs(dX) > box.Width / 2.0 || Math.Abs(dY) > box.Height / 2.0) break;
                dX *= 2.0; dY *= 2.0;
            }
            #endregion

            #region calculate visible range in view
            // Each of the four corners is built from plus or minus half the width and height
            // around ViewCenter, and is mapped from view to world; go by the signs of the offsets
            // rather than the variable names.
            gPoint viewCenter = new gPoint(render.ViewCenter);

            gPoint tPtViewUpLeft = new gPoint();
            tPtViewUpLeft.x = viewCenter.x + 0.5 * dHgt * dRatio;
            tPtViewUpLeft.y = viewCenter.y + 0.5 * dHgt;
            gPoint ptViewUpLeft = render.ViewToRealWorldPoint(tPtViewUpLeft);

            gPoint tPtViewLowLeft = new gPoint();
            tPtViewLowLeft.x = viewCenter.x - 0.5 * dHgt * dRatio;
            tPtViewLowLeft.y = viewCenter.y - 0.5 * dHgt;
            gPoint ptViewLowLeft = render.ViewToRealWorldPoint(tPtViewLowLeft);

            gPoint tPtViewLowRight = new gPoint();
            tPtViewLowRight.x = viewCenter.x + 0.5 * dHgt * dRatio;
            tPtViewLowRight.y = viewCenter.y - 0.5 * dHgt;
            gPoint ptViewLowRight = render.ViewToRealWorldPoint(tPtViewLowRight);

            gPoint tPtViewUpRight = new gPoint();
            tPtViewUpRight.x = viewCenter.x - 0.5 * dHgt * dRatio;
            tPtViewUpRight.y = viewCenter.y + 0.5 * dHgt;
            gPoint ptViewUpRight = render.ViewToRealWorldPoint(tPtViewUpRight);

            // The corner points are then taken into the user coordinate system, where the grid
            // lies in the XY plane.
            viewCenter = World2UserMatrix.Transform(viewCenter);
            tPtViewUpLeft = World2UserMatrix.Transform(tPtViewUpLeft);
            ptViewUpLeft = World2UserMatrix.Transform(ptViewUpLeft);
            ptViewLowLeft = World2UserMatrix.Transform(ptViewLowLeft);
            ptViewLowRight = World2UserMatrix.Transform(ptViewLowRight);
            ptViewUpRight = World2UserMatrix.Transform(ptViewUpRight);
            #endregion

            #region calculate space to draw grid in real coordinates
            // These are the axis-aligned bounds of the four user-space corners, flattened to z 0;
            // a rotated view yields a box larger than the screen.
            gPoint ptViewMax = new gPoint();
            gPoint ptViewMin = new gPoint();
            ptViewMax.x = Math.Max(ptViewLowLeft.x, ptViewUpLeft.x);
            ptViewMax.x = Math.Max(ptViewMax.x, ptViewLowRight.x);
            ptViewMax.x = Math.Max(ptViewMax.x, ptViewUpRight.x);
            ptViewMax.y = Math.Max(ptViewLowLeft.y, ptViewUpLeft.y);
            ptViewMax.y = Math.Max(ptViewMax.y, ptViewLowRight.y);
            ptViewMax.y = Math.Max(ptViewMax.y, ptViewUpRight.y);
            ptViewMin.x = Math.Min(ptViewLowLeft.x, ptViewUpLeft.x);
            ptViewMin.x = Math.Min(ptViewMin.x, ptViewLowRight.x);
            ptViewMin.x = Math.Min(ptViewMin.x, ptViewUpRight.x);
            ptViewMin.y = Math.Min(ptViewLowLeft.y, ptViewUpLeft.y);
            ptViewMin.y = Math.Min(ptViewMin.y, ptViewLowRight.y);
            ptViewMin.y = Math.Min(ptViewMin.y, ptViewUpRight.y);
            ptViewMin.z = 0.0; ptViewMax.z = 0.0;
            #endregion

            #region check if view cannot show the grid
            gPoint tPtMax = new gPoint();
            gPoint tPtMin = new gPoint();
            tPtMin.x = box.Left; tPtMin.y = box.Bottom; tPtMin.z = 0.0;
            tPtMax.x = box.Right; tPtMax.y = box.Top; tPtMax.z = 0.0;
            // If the limits and the visible bounds do not overlap, nothing is drawn; touching
            // edges count as no overlap.
            if (tPtMin.x >= ptViewMax.x || tPtMin.y >= ptViewMax.y ||
                tPtMax.x <= ptViewMin.x || tPtMax.y <= ptViewMin.y)
                return;
            #endregion

            #region grid space not exceeding view
            // The visible bounds are clipped to the limits, so ptViewMin and ptViewMax now hold
            // the area the grid really covers.
            if (tPtMin.y > ptViewMin.y)
                ptViewMin.y = tPtMin.y;
            if (tPtMin.x > ptViewMin.x)
                ptViewMin.x = tPtMin.x;
            if (tPtMax.y < ptViewMax.y)
                ptViewMax.y = tPtMax.y;
            if (tPtMax.x < ptViewMax.x)
                ptViewMax.x = tPtMax.x;
            #endregion

            #region calculate in user coordinate system
            // The clipped corners are taken into the snap frame by offsetting them from SnapBase
            // and rotating them by minus SnapAngle. ptViewLowLeft and ptViewUpRight collect the
            // minimum and maximum over all four rotated corners.
            gPoint tBase = new gPoint(ownerDraw.SnapBase);
            tBase.z = 0.0;
            tPtViewUpLeft.x = (ptViewMin.x - tBase.x) * dCos + (ptViewMin.y - tBase.y) * dSin;
            tPtViewUpLeft.y = (tBase.x - ptViewMin.x) * dSin + (ptViewMin.y - tBase.y) * dCos;

            tPtViewLowLeft.x = (ptViewMax.x - tBase.x) * dCos + (ptViewMax.y - tBase.y) * dSin;
            tPtViewLowLeft.y = (tBase.x - ptViewMax.x) * dSin + (ptViewMax.y - tBase.y) * dCos;

            // Min and max of the first two corners seed the range; the next two blocks add the
            // corners (min.x, max.y) and (max.x, min.y), which widen it only when SnapAngle is not
            // zero.
            ptViewLowLeft.x = Math.Min(tPtViewUpLeft.x, tPtViewLowLeft.x);
            ptViewLowLeft.y = Math.Min(tPtViewUpLeft.y, tPtViewLowLeft.y);
            ptViewUpRight.x = Math.Max(tPtViewUpLeft.x, tPtViewLowLeft.x);
            ptViewUpRight.y = Math.Max(tPtViewUpLeft.y, tPtViewLowLeft.y);

            tPtViewUpLeft.CopyFrom(ptViewMin);
            tPtViewUpLeft.y = ptViewMax.y;
            ptViewLowRight.x = (tPtViewUpLeft.x - tBase.x) * dCos + (tPtViewUpLeft.y - tBase.y) * dSin;
            ptViewLowRight.y = (tBase.x - tPtViewUpLeft.x) * dSin + (tPtViewUpLeft.y - tBase.y) * dCos;
            ptViewLowLeft.x = Math.Min(ptViewLowLeft.x, ptViewLowRight.x);
            ptViewLowLeft.y = Math.Min(ptViewLowLeft.y, ptViewLowRight.y);
            ptViewUpRight.x = Math.Max(ptViewUpRight.x, ptViewLowRight.x);
            ptViewUpRight.y = Math.Max(ptViewUpRight.y, ptViewLowRight.y);

            tPtViewUpLeft.CopyFrom(ptViewMin);
            tPtViewUpLeft.x = ptViewMax.x;
            ptViewLowRight.x = (tPtViewUpLeft.x - tBase.x) * dCos + (tPtViewUpLeft.y - tBase.y) * dSin;
            ptViewLowRight.y = (tBase.x - tPtViewUpLeft.x) * dSin + (tPtViewUpLeft.y - tBase.y) * dCos;
            ptViewLowLeft.x = Math.Min(ptViewLowLeft.x, ptViewLowRight.x);
            ptViewLowLeft.y = Math.Min(ptViewLowLeft.y, ptViewLowRight.y);
            ptViewUpRight.x = Math.Max(ptViewUpRight.x, ptViewLowRight.x);
            ptViewUpRight.y = Math.Max(ptViewUpRight.y, ptViewLowRight.y);
            #endregion

            #region calculates drawing grid space and points
            // Isometric columns are half dX apart, so in that mode the x bounds are aligned to
            // half-steps.
            Double dGridX = dX;
            if (ownerDraw.SnapStyle == vdRender.VdConstSnapStyle.SnapISOMETRIC)
                dGridX *= 0.5;
            // Each bound is truncated to a whole number of steps toward zero. For example, 23.7
            // with a step of 5 gives (int)4.74 = 4, so the bound becomes 20. dAngle is reused here
            // only as the step count.
            dAngle = (int)(ptViewLowLeft.x / dGridX);
            ptViewLowLeft.x = dAngle * dGridX;
            dAngle = (int)(ptViewUpRight.x / dGridX);
            ptViewUpRight.x = dAngle * dGridX;
            dAngle = (int)(ptViewLowLeft.y / dY);
            ptViewLowLeft.y = dAngle * dY;
            dAngle = (int)(ptViewUpRight.y / dY);
            ptViewUpRight.y = dAngle * dY;
            // flipIsolef is the parity of the last step count computed above, which is the top row
            // bound. The dot loop toggles it on every row to offset alternate isometric rows.
            int flipIsolef = 0;
            if (decimal.Remainder((decimal)dAngle, 2) == 0)
                flipIsolef = 0;
            else
                flipIsolef = 1;
            tPtViewLowRight.z = 0.0;
            // The dot loop starts from the aligned lower-left corner in the snap frame, and
            // tPtViewLowRight serves as the output point at z 0.
            tPtViewUpLeft.CopyFrom(ptViewLowLeft);
            #endregion
            #region now draw the grid
            // Depth, buffer id and lighting are switched off and the color buffer on. Each call
            // returns the prior state, which is restored at the end of this method.
            bool depth = render.EnableDepthBuffer(false);
            bool bufferid = render.EnableBufferId(false);
            bool light = render.EnableLighting(false);
            bool color = render.EnableColorBuffer(true);

            // The palette is forced to TrueColor while the grid is drawn and put back after both
            // branches.
            vdRender.ColorDisplay colorPal = render.ColorPalette;
            render.ColorPalette = vdRender.ColorDisplay.TrueColor;
            // Drawing happens in user coordinates. This push is paired with the PopMatrix after
            // both branches.
            render.PushMatrix(User2WorldMatrix);
            // Non-dot styles build a two-line hatch pattern named GRID and fill a temporary
            // rectangle with it.
            if (ownerDraw.GridStyle != vdRender.GridDrawingStyle.Dot)
            {
                vdHatchPattern pattern = new vdHatchPattern();
                pattern.Name = "GRID";
                Double dAngleX, dAngleY, dHypoX, dHypoY;
                dAngleX = 0.0;
                dAngleY = 90.0;
                dHypoX = dX;
                dHypoY = dY;
                // Isometric snap replaces the default 0°/90° line pair with the pair for the
                // current iso plane, and both lines are spaced by dY. For example, IsoTOP uses 30°
                // and 150°.
                if (ownerDraw.SnapStyle == vdRender.VdConstSnapStyle.SnapISOMETRIC)
                {
                    switch (ownerDraw.SnapIso)
                    {
                        case vdRender.VdConstSnapIso.IsoLEFT:
                            dAngleX = 90.0;
                            dAngleY = 150.0;
                            dHypoX = dHypoY = dY;
                            break;
                        case vdRender.VdConstSnapIso.IsoRIGHT:
                            dAngleX = 90.0;
                            dAngleY = 30.0;
                            dHypoX = dHypoY = dY;
                            break;
                        case vdRender.VdConstSnapIso.IsoTOP:
                            dAngleX = 30.0;
                            dAngleY = 150.0;
                            dHypoX = dHypoY = dY;
                            break;
                        default:
                            break;
                    }
                }
                // Each pattern line at one angle receives, as its last two coordinates, the point
                // at the other angle and spacing: pnt1 for the dAngleX line and pnt2 for the
                // dAngleY line.
                gPoint base1 = new gPoint();
                gPoint pnt1 = base1.Polar(Globals.DegreesToRadians(dAngleY), dHypoY);
                gPoint pnt2 = base1.Polar(Globals.DegreesToRadians(dAngleX), dHypoX);
                Box rectDim = new Box(ptViewMin, ptViewMax);
                bool showboundary = true;

                vdRect tempRect;
                // Cross style gives each line a dash, a negative gap and a dash, so only a mark 8
                // pixels long around each multiple of the spacing is visible, and no boundary is
                // drawn. For example, PixelSize 0.1 and spacing 5 give 0.4, -4.2, 0.4, which add
                // up to 5.
                if (ownerDraw.GridStyle == vdRender.GridDrawingStyle.Cross)
                {
                    showboundary = false;
                    int Factor = 8;
                    // AddWidth enlarges the rectangle by 8 pixels' worth of drawing units, which
                    // applies to the cross style only.
                    rectDim.AddWidth(render.PixelSize * Factor);
                    pattern.PatternLines.AddItem(new grPatternLine(Globals.DegreesToRadians(dAngleX), base1.x, base1.y,
                        pnt1.x,
                        pnt1.y,
                      new double[] { render.PixelSize*Factor/2.0, -(dHypoX - render.PixelSize * Factor), render.PixelSize * Factor/2.0 }));
                    pattern.PatternLines.AddItem(new grPatternLine(Globals.DegreesToRadians(dAngleY), base1.x, base1.y,
                        pnt2.x,
                        pnt2.y,
                    new double[] { render.PixelSize * Factor/2.0, -(dHypoY - render.PixelSize * Factor), render.PixelSize * Factor/2.0 }));
                }
                else
                {
                    // Solid style uses empty dash arrays, so the pattern lines are continuous.
                    pattern.PatternLines.AddItem(new grPatternLine(Globals.DegreesToRadians(dAngleX), base1.x, base1.y, pnt1.x, pnt1.y,
                        new double[] { }));
                    pattern.PatternLines.AddItem(new grPatternLine(Globals.DegreesToRadians(dAngleY), base1.x, base1.y, pnt2.x, pnt2.y,
                        new double[] { }));
                }
                // The rectangle is a temporary figure created on each call. It is tied to the
                // document through SetUnRegisterDocument and given document defaults before its
                // own properties are set.
                tempRect = new vdRect();
                tempRect.SetUnRegisterDocument(this.Document);
                tempRect.setDocumentDefaults();
                tempRect.InsertionPoint = rectDim.Min;
                tempRect.Width = rectDim.Width;
                tempRect.Height = rectDim.Height;
                tempRect.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModePattern);
                // Placing the hatch origin at SnapBase and the hatch angle at SnapAngle aligns the
                // pattern with the same frame the snap code uses.
                tempRect.HatchProperties.HatchOrigin = new gPoint(tBase.x, tBase.y);
                tempRect.HatchProperties.HatchAngle = ownerDraw.SnapAngle;
                tempRect.HatchProperties.DrawBoundary = showboundary;
                tempRect.HatchProperties.HatchPattern = pattern;
                // The alpha of GridColor is copied into AlphaBlending, so a translucent grid color
                // stays translucent.
                vdColor colorrect = new vdColor(render.GlobalProperties.GridColor);
                colorrect.AlphaBlending = render.GlobalProperties.GridColor.A;
                tempRect.PenColor = colorrect;
                
               
                // Zero pen width, LW_0 and the Solid line type override whatever
                // setDocumentDefaults assigned.
                tempRect.PenWidth = 0.0;
                tempRect.LineWeight = VdConstLineWeight.LW_0;
                tempRect.LineType = Document.LineTypes.Solid;
                // A white pen style of width 1.0 is pushed around the draw and popped right after
                // it.
                render.PushPenstyle(Color.White, 1.0);

                // FixedShadeOnPenWidth is static and shared by all renders, so it is changed to
                // 0.006 only for this draw and its previous value is put back right after.
                float fs = vdRenderGlobalProperties.FixedShadeOnPenWidth;
                vdRenderGlobalProperties.FixedShadeOnPenWidth = 0.006f;

                tempRect.Draw(render);
                vdRenderGlobalProperties.FixedShadeOnPenWidth = fs;
                render.PopPenstyle();
            }
            else
            {
                // Dot style pushes a pen in the grid color and draws single points.
                vdGdiPenStyle pstyle = new vdGdiPenStyle(render.GlobalProperties.GridColor, 255, false, 25.0);
                render.PushPenstyle(pstyle);
                // Rows advance by dY from the bottom bound to the top. Columns advance by dX from
                // the left bound and are reset at the end of each row.
                while (tPtViewUpLeft.y <= ptViewUpRight.y)
                {
                    // In isometric mode every other row starts half a column further left, which
                    // gives the staggered lattice. Because x is reset from ptViewLowLeft.x on each
                    // row, the shift never accumulates.
                    if ((ownerDraw.SnapStyle == vdRender.VdConstSnapStyle.SnapISOMETRIC) && flipIsolef == 1)
                        tPtViewUpLeft.x -= (0.5 * dX);
                    flipIsolef = (flipIsolef == 0) ? 1 : 0;
                    while (tPtViewUpLeft.x <= ptViewUpRight.x)
                    {
                        // This is the inverse of the snap-frame transform: rotate by plus
                        // SnapAngle and add SnapBase back.
                        tPtViewLowRight.x = tPtViewUpLeft.x * dCos - tPtViewUpLeft.y * dSin + tBase.x;
                        tPtViewLowRight.y = tPtViewUpLeft.x * dSin + tPtViewUpLeft.y * dCos + tBase.y;

                        // The snap-frame range covers more than the clipped area when rotated, so
                        // each point is tested against the clipped box. The 0.000001 tolerance
                        // keeps points that lie on its edges.
                        if (tPtViewLowRight.x >= ptViewMin.x - 0.000001 && tPtViewLowRight.x <= ptViewMax.x + 0.000001 &&
                            tPtViewLowRight.y >= ptViewMin.y - 0.000001 && tPtViewLowRight.y <= ptViewMax.y + 0.000001)
                            render.DrawPoint(this, tPtViewLowRight);
                        tPtViewUpLeft.x += dX;
                    }
                    tPtViewUpLeft.x = ptViewLowLeft.x;
                    tPtViewUpLeft.y += dY;
                }
                render.PopPenstyle();
            }
            // Restoration runs in this order: the matrix, a flush of the OpenGL render if there is
            // one, the palette, and then the four buffer flags.
            render.PopMatrix();
            IvdOpenGLRender glrender = render.OpenGLRender;
            if (glrender != null)
                glrender.Flush(-1);
            render.ColorPalette = colorPal;
            render.EnableColorBuffer(color);
            render.EnableLighting(light);
            render.EnableDepthBuffer(depth);
            render.EnableBufferId(bufferid);
            #endregion
        }
        #endregion

        #region Functions for orthomode

        /// <summary>
        /// Moves a world point to a nearby grid node and returns a new point. It returns an
        /// unsnapped copy in any of these cases: snap is off; SnapToUserGetPointsOnly is set and
        /// the active action takes no point or is a selection; a spacing is not positive; or
        /// SnapInsidePickSize rejects the move.
        /// </summary>
        private gPoint GetMouseGridPos(gPoint _OldMousePos)
        {
            gPoint OldMousePos = new gPoint(_OldMousePos);
            if (!ActiveSnapMode) return OldMousePos;
            if ((ActiveSnapModeAffect & vdRender.SnapModeFlags.SnapToUserGetPointsOnly) != 0)
            {
                BaseAction action = OverAllActiveAction;
                if (action != null)
                {
                    bool isPointAction = (action.ValueTypeProp & (BaseAction.valueType.POINT | BaseAction.valueType.REFPOINT)) != 0;
                    bool isSelectAction = (action.ValueTypeProp & (BaseAction.valueType.OBJECTSELECT)) != 0;
                    if (!isPointAction || isSelectAction)
                        return OldMousePos;
                }
            }
            // A filter handler can replace the point through ref and return true; that point is
            // then returned without any grid snapping.
            if (Document.RaiseOnFilterSnapPoint(ref OldMousePos))
                return OldMousePos;
            // Snapping restarts from the original argument, taken into view space and then onto
            // the UCS plane at elevation 0.
            OldMousePos = Document.World2ViewMatrix.Transform(_OldMousePos);
            OldMousePos = this.ViewToRealUCSPoint(OldMousePos, 0.0);
            gPoint FixPnt = new gPoint(OldMousePos);
            gPoint NewMousePos = new gPoint(OldMousePos);
            double dfZ = 0.0;
            FixPnt.z = dfZ;
            NewMousePos.z = dfZ;
            gPoint TPt = new gPoint();
            gPoint temp = new gPoint();
            gPoint tempPt = new gPoint();
            vdRender.VdConstSnapStyle cstyle = ActiveSnapStyle;
            double dx = ActiveSnapSpaceX;
            double dy = ActiveSnapSpaceY;
            // Snap spacing is used unless either of its components is zero; in that case both
            // components come from the grid spacing.
            if (ActiveSnapSpaceX == 0.0 || ActiveSnapSpaceY == 0.0)
            {
                dx = ActiveGridSpaceX;
                dy = ActiveGridSpaceY;
            }
            // Each spacing is doubled until it is at least 2 pixels. For example, dx 0.5 at
            // PixelSize 0.4 is 1.25 pixels, so it becomes 1.0, which is 2.5 pixels. A zero or
            // negative spacing skips the loop and then fails the check below.
            while (dx > 0.0 && dx / ActiveActionRender.PixelSize < 2.0)
                dx = dx * 2;
            while (dy > 0.0 && dy / ActiveActionRender.PixelSize < 2.0)
                dy = dy * 2;
            if (dx / ActiveActionRender.PixelSize < 2.0 || dy / ActiveActionRender.PixelSize < 2.0)
                return new gPoint(_OldMousePos);
            // This is the same isometric rule as in the dot grid: rows are half dy apart and dx is
            // forced to dy * 2 * 1.7320508....
            if (cstyle == vdRender.VdConstSnapStyle.SnapISOMETRIC)
                dy = dy * 0.5;
            double dRotation = ActiveSnapAngle;

            double dSin = Globals.Sin(dRotation);
            double dCos = Globals.Cos(dRotation);

            TPt.x = ActiveSnapBase.x;
            TPt.y = ActiveSnapBase.y;

            TPt.z = FixPnt.z;
            if (cstyle == vdRender.VdConstSnapStyle.SnapISOMETRIC &&
                Math.Abs(dy * 2.0 * 1.732050807568877 / dx - 1.0) > 0.00001)
                dx = (dy * 2.0 * 1.732050807568877);
            // The point moves into the snap frame: offset from SnapBase and rotated by minus
            // SnapAngle.
            tempPt.x = (FixPnt.x - TPt.x) * dCos + (FixPnt.y - TPt.y) * dSin;
            tempPt.y = (TPt.x - FixPnt.x) * dSin + (FixPnt.y - TPt.y) * dCos;
            tempPt.z = FixPnt.z;
            FixPnt.CopyFrom(tempPt);

            // A point exactly on SnapBase is already a node and is left as it is.
            if (FixPnt.x != 0.0 || FixPnt.y != 0.0)
            {
                // The (int) cast truncates toward zero, so temp is the node between the point and
                // zero, and divx and divY are signed fractions in the range (-1, 1).
                double divx = (FixPnt.x / dx);
                double iTemp = (int)divx;
                divx -= iTemp;
                temp.x = iTemp * dx;
                double divY = (FixPnt.y / dy);
                iTemp = (int)divY;
                divY -= iTemp;
                temp.y = iTemp * dy;
                temp.z = FixPnt.z;
                // Rectangular mode rounds to the nearest node on each axis. With dx 10: x 27 gives
                // divx 0.7 and snaps to 30; x -27 gives -0.7 and snaps to -30; x 24 gives 0.4 and
                // snaps to 20.
                if (cstyle == vdRender.VdConstSnapStyle.SnapRECTANGULAR)
                {
                    if (divY <= -0.5) FixPnt.y = temp.y - dy;
                    else
                        if (divY >= 0.5) FixPnt.y = temp.y + dy;
                        else FixPnt.y = temp.y;
                    if (divx <= -0.5)
                        FixPnt.x = temp.x - dx;
                    else
                        if (divx >= 0.5)
                            FixPnt.x = temp.x + dx;
                        else
                            FixPnt.x = temp.x;
                }
                else
                {
                    // In isometric mode, iTemp now holds the truncated row index from the y
                    // division, and its parity decides which nodes lie near temp. Each test
                    // weights the x fraction three times as heavily as the y fraction and accepts
                    // a node when the weighted squared distance is at most 0.4375.
                    if (decimal.Remainder((decimal)iTemp, 2) != 0)
                    {
                        // On an odd row the candidates are, in order: the node in line with temp
                        // one row further from zero; the node one column and one row further out;
                        // and otherwise the half-column node on temp's own row.
                        if (divx * divx * 3 + Math.Abs(1 - divY) * Math.Abs(1 - divY) <= .4375)
                        {
                            FixPnt.x = temp.x;
                            if (FixPnt.y < 0.0)
                                FixPnt.y = temp.y - dy;
                            else
                                FixPnt.y = temp.y + dy;
                        }
                        else
                            if (Math.Abs(1 - divx) * Math.Abs(1 - divx) * 3 + Math.Abs(1 - divY) * Math.Abs(1 - divY) <= .4375)
                            {
                                if (FixPnt.x < 0.0)
                                    FixPnt.x = temp.x - dx;
                                else
                                    FixPnt.x = temp.x + dx;

                                if (FixPnt.y < 0.0)
                                    FixPnt.y = temp.y - dy;
                                else
                                    FixPnt.y = temp.y + dy;
                            }
                            else
                            {
                                FixPnt.y = temp.y;
                                if (FixPnt.x < 0.0)
                                    FixPnt.x = temp.x - 0.5 * dx;
                                else
                                    FixPnt.x = temp.x + 0.5 * dx;
                            }
                    }
                    else
                    {
                        // On an even row the candidates are, in order: temp itself; the next
                        // column on the same row; and otherwise the half-column node one row
                        // further from zero. For example, with dx 17.32 and dy 5, the point (1,
                        // 0.5) scores 3 * 0.0033 + 0.01 = 0.02 and snaps to temp.
                        if (divx * divx * 3 + divY * divY <= .4375)
                            FixPnt.CopyFrom(temp);
                        else
                            if ((1.0 - Math.Abs(divx)) * (1.0 - Math.Abs(divx)) * 3 + divY * divY <= .4375)
                            {
                                FixPnt.y = temp.y;
                                if (FixPnt.x < 0.0)
                                    FixPnt.x = temp.x - dx;
                                else
                                    FixPnt.x = temp.x + dx;
                            }
                            else
                            {
                                if (FixPnt.x < 0.0)
                                    FixPnt.x = temp.x - 0.5 * dx;
                                else
                                    FixPnt.x = temp.x + 0.5 * dx;
                                if (FixPnt.y < 0.0)
                                    FixPnt.y = temp.y - dy;
                                else
                                    FixPnt.y = temp.y + dy;
                            }
                    }
                }
            }
            // The point returns to drawing coordinates: rotated by plus SnapAngle, offset by
            // SnapBase, and then mapped through User2WorldMatrix.
            NewMousePos.x = FixPnt.x * dCos - FixPnt.y * dSin + TPt.x;
            NewMousePos.y = FixPnt.x * dSin + FixPnt.y * dCos + TPt.y;
            NewMousePos.z = dfZ;
            NewMousePos = Document.User2WorldMatrix.Transform(NewMousePos);
            // With SnapInsidePickSize set, the snap is kept only if the node is within half
            // PickSize pixels of the cursor on both screen axes. For example, PickSize 10 allows
            // less than 5 pixels.
            if ((this.ActiveSnapModeAffect & vdRender.SnapModeFlags.SnapInsidePickSize) != 0)
            {
                gPoint sdf = this.ActiveActionRender.World2Pixelmatrix.Transform(NewMousePos);
                gPoint sfdf = this.ActiveActionRender.World2Pixelmatrix.Transform(_OldMousePos);
                double dX = Math.Abs(sdf.x - sfdf.x);
                double dY = Math.Abs(sdf.y - sfdf.y);
                double pickSize = this.ActiveActionRender.GlobalProperties.PickSize * 0.5;
                if (dX >= pickSize || dY >= pickSize)
                    return new gPoint(_OldMousePos);

            }
            return NewMousePos;
        }

        

        /// <summary>
        /// Projects inpt onto a line through referencePoint at a tracked angle: either the action's
        /// parallel angle, a handler's angle, or a multiple of the polar increment. success stays
        /// false on every return before an angle is chosen.
        /// </summary>
        private gPoint FixPolarTrackPoint(BaseAction Action,  gPoint inpt, gPoint referencePoint, out bool success)
        {
            success = false;
            if (referencePoint == null)
                return inpt;
            double ptAngle = MiviTro.Geometry.Globals.GetAngle(referencePoint, inpt);
            double pixelsize = ActiveActionRender.PixelSize;
            double ptDist = referencePoint.Distance2D(inpt);
            // A cursor within 5 pixels of the reference point is returned unchanged.
            if (MiviTro.Geometry.Globals.AreEqual(ptDist, 0.0, pixelsize * 5.0))
                return inpt;
            // The tolerance is the angle that 16 pixels subtend at the cursor distance. PixelSize
            // 0.1 at distance 10 gives atan(0.16), about 0.159 rad or 9.1°, and a farther cursor
            // gets a tighter tolerance.
            double PolarTol = Math.Atan(16 * pixelsize / ptDist);
            // A non-negative ParalleAngle on the action takes priority and matches in either
            // direction. Keeping ParalleAngle itself for the opposite direction is enough, because
            // the projection below is onto the whole line.
            if (Action != null)
                if (Action.ParalleAngle >= 0.0)
                {
                    if (MiviTro.Geometry.Globals.AreEqualAngle(Action.ParalleAngle, ptAngle, PolarTol) ||
                        MiviTro.Geometry.Globals.AreEqualAngle(Action.ParalleAngle + DefConstants.rad180, ptAngle, PolarTol))
                    {
                        ptAngle = Action.ParalleAngle;
                        success = true;
                    }
                }
            if (!success)
            {
                // With polar tracking off or ortho mode on, the method ends here without snapping.
                if (!ActivePolarTrack)
                    return inpt;
                if (ActiveOrthoMode)
                    return inpt;
                bool caccept = false;
                // Handlers may set ptAngle and success themselves, or set caccept to skip the
                // built-in increment test.
                Document.RaisePolarTrackAngleValidate(referencePoint, inpt, PolarTol, ref ptAngle, ref success, ref caccept);
                if (!caccept && !success)
                {
                    // The increment is normalized by FixAngle. A zero increment would make %
                    // return NaN, so π is used instead.
                    double ActivePolarTrackAngle = Globals.FixAngle(this.ActivePolarTrackAngle);
                    if (Geometry.Globals.AreEqualAngle(ActivePolarTrackAngle, 0.0, Geometry.Globals.DefaultAngularEquality))
                    {
                        ActivePolarTrackAngle = Math.PI;
                    }
                    double SnapAngle = ActiveSnapAngle;
                    // With the lock on, the tolerance is half the increment, so every direction
                    // snaps except one lying exactly midway between two multiples.
                    if (this.ActivePolarTrackLock)
                    {
                        PolarTol = ActivePolarTrackAngle / 2.0;
                    }
                    // The angle is measured from SnapAngle and reduced modulo the increment. It
                    // snaps down if the remainder is within tolerance, or up if the gap to the
                    // next multiple is. With a 45° increment, SnapAngle 0 and a 9° tolerance, 48°
                    // leaves 3° and snaps to 45°, while 88° leaves 43°, a gap of 2°, and snaps to
                    // 90°.
                    double start_ang = MiviTro.Geometry.Globals.FixAngle(ptAngle - SnapAngle) % ActivePolarTrackAngle;
                    if (start_ang < PolarTol)
                    {
                        ptAngle = ptAngle - start_ang;
                        success = true;
                    }
                    else
                        if ((ActivePolarTrackAngle - start_ang) < PolarTol)
                        {
                            ptAngle = ptAngle + (ActivePolarTrackAngle - start_ang);
                            success = true;
                        }
                }
            }
            if (!success)
                return inpt;
            // The result is the foot of the perpendicular from inpt onto the tracked line: P2
            // gives a right-angle direction through inpt, and IntersectionLL2D writes the crossing
            // into p1. Any return other than 1 hands back inpt, and the result takes its z from
            // the reference point.
            gPoint p1 = referencePoint.Polar(ptAngle, ptDist);
            gPoint P2 = inpt.Polar(ptAngle + DefConstants.rad90, 1.0);
            if (MiviTro.Geometry.Globals.IntersectionLL2D(inpt, P2, referencePoint, p1, p1) != 1)
                return inpt;
            p1.z = referencePoint.z;
            return p1;
        }

        /// <summary>
        /// Constrains OldMousePos to the enabled axis through referencePoint that lies closest to
        /// it on screen, and sets OrthoFixed when it does. It returns an unchanged copy when there
        /// is no reference point, ortho mode is off, no axis qualifies, or no intersection is
        /// found.
        /// </summary>
        gPoint GetMouseOrthoPoint(BaseAction Action, gPoint OldMousePos, gPoint referencePoint, out bool OrthoFixed)
        {
            OrthoFixed = false;
            gPoint NewMousePos = new gPoint(OldMousePos);
            if (referencePoint == null)
                return NewMousePos;
            if (!ActiveOrthoMode)
                return NewMousePos;
            // Rectangular snap uses 90° and 0°; other styles use the pair for the iso plane, with
            // the IsoTOP pair as the default. Both angles are then rotated by SnapAngle.
            double OrthoIso0 = DefConstants.rad90;
            double OrthoIso1 = 0.0;
            if (this.ActiveSnapStyle != vdRender.VdConstSnapStyle.SnapRECTANGULAR)
            {
                switch (ActiveSnapIso)
                {
                    case vdRender.VdConstSnapIso.IsoLEFT:
                        OrthoIso0 = DefConstants.rad90;
                        OrthoIso1 = DefConstants.rad150;
                        break;
                    case vdRender.VdConstSnapIso.IsoTOP:
                        OrthoIso0 = DefConstants.rad30;
                        OrthoIso1 = DefConstants.rad150;
                        break;
                    case vdRender.VdConstSnapIso.IsoRIGHT:
                        OrthoIso0 = DefConstants.rad90;
                        OrthoIso1 = DefConstants.rad30;
                        break;
                    default:
                        OrthoIso0 = DefConstants.rad30;
                        OrthoIso1 = DefConstants.rad150;
                        break;
                }
            }
            OrthoIso0 += ActiveSnapAngle;
            OrthoIso1 += ActiveSnapAngle;
            // X1 (from OrthoIso1) serves the X flag, X2 (from OrthoIso0) serves the Y flag, and Z
            // is added. The axes, the cursor offset and the reference point go from user space
            // through world space to view space and are then flattened to screen XY.
            Vector ptAxisX1 = new Vector(OrthoIso1);
            Vector ptAxisX2 = new Vector(OrthoIso0);
            Vector ptAxisZ1 = new Vector(0.0, 0.0, 1.0);
            Vector ptRef = new Vector(OldMousePos - referencePoint);
            gPoint ptBase = new gPoint(referencePoint);
            Document.User2WorldMatrix.TransformVector(ptAxisX2);
            Document.World2ViewMatrix.TransformVector(ptAxisX2);
            Document.User2WorldMatrix.TransformVector(ptAxisX1);
            Document.World2ViewMatrix.TransformVector(ptAxisX1);
            Document.User2WorldMatrix.TransformVector(ptAxisZ1);
            Document.World2ViewMatrix.TransformVector(ptAxisZ1);
            Document.User2WorldMatrix.TransformVector(ptRef);
            Document.World2ViewMatrix.TransformVector(ptRef);
            ptBase = Document.User2WorldMatrix.Transform(ptBase);
            ptBase = Document.World2ViewMatrix.Transform(ptBase);
            Vector ptAxisX1XY = new Vector(ptAxisX1.x, ptAxisX1.y, 0);
            Vector ptAxisX2XY = new Vector(ptAxisX2.x, ptAxisX2.y, 0);
            Vector ptAxisZ1XY = new Vector(ptAxisZ1.x, ptAxisZ1.y, 0);
            Vector ptRefXY = new Vector(ptRef.x, ptRef.y, 0);

            double dist1 = Globals.distPointFromLine(ptRefXY, new gPoint(), ptAxisX1XY);
            double dist2 = Globals.distPointFromLine(ptRefXY, new gPoint(), ptAxisX2XY);
            double dist3 = Globals.distPointFromLine(ptRefXY, new gPoint(), ptAxisZ1XY);
            vdArray<double> dists = new vdArray<double>();
            // An axis joins the candidates only if its flag is set and its screen projection has
            // non-zero length, so an axis seen end-on, such as Z in a plan view, is skipped.
            if ((ActiveOrthoModeAxis & vdRender.OrthoModeAxisEnum.X) != 0)
                if (!Globals.AreEqual(ptAxisX1XY.Length, 0.0, Globals.DefaultVectorEquality))
                    dists.AddItem(dist1);
            if ((ActiveOrthoModeAxis & vdRender.OrthoModeAxisEnum.Y) != 0)
                if (!Globals.AreEqual(ptAxisX2XY.Length, 0.0, Globals.DefaultVectorEquality))
                    dists.AddItem(dist2);
            if ((ActiveOrthoModeAxis & vdRender.OrthoModeAxisEnum.Z) != 0)
                if (!Globals.AreEqual(ptAxisZ1XY.Length, 0.0, Globals.DefaultVectorEquality))
                    dists.AddItem(dist3);
            if (dists.Count > 0)
            {
                double min = dists[0];
                foreach (double item in dists)
                    min = Math.Min(min, item);
                gPoint tempPt = new gPoint();
                int iintersect = 0;
                int axis = -1;
                // The axis is picked by exact equality with the minimum, checked in the order Z,
                // X, Y. On a tie the earlier axis wins, because iintersect is no longer zero when
                // the later ones are reached.
                if ((ActiveOrthoModeAxis & vdRender.OrthoModeAxisEnum.Z) != 0)
                {
                    if (iintersect == 0 && min == dist3)
                    {
                        // For Z, the cursor offset is dropped perpendicularly onto the projected
                        // axis.
                        iintersect = Globals.IntersectionLL2D((gPoint)ptRef, gPoint.Polar((gPoint)ptRef, ptAxisZ1.Angle2DDirection() + DefConstants.rad90, 1.0), new gPoint(),
                                (gPoint)ptAxisZ1, tempPt);
                        if (iintersect != 0)
                        {
                            // getLineZatXY sets tempPt's depth to the axis line's depth at
                            // tempPt's XY position.
                            Globals.getLineZatXY(new gPoint(), ptAxisZ1, tempPt);
                            axis = 2;
                        }
                    }
                }
                if ((ActiveOrthoModeAxis & vdRender.OrthoModeAxisEnum.X) != 0)
                {
                    if (iintersect == 0 && min == dist1)
                    {
                        // For X, the offset slides along the projected X2 direction until it meets
                        // X1, rather than dropping perpendicularly; Y does the reverse.
                        iintersect = Globals.IntersectionLL2D((gPoint)ptRef, gPoint.Polar((gPoint)ptRef, ptAxisX2.Angle2DDirection(), 1.0), new gPoint(),
                            (gPoint)ptAxisX1, tempPt);
                        if (iintersect != 0)
                        {
                            Globals.getLineZatXY(new gPoint(), ptAxisX1, tempPt);
                            axis = 0;
                        }
                    }
                }
                if ((ActiveOrthoModeAxis & vdRender.OrthoModeAxisEnum.Y) != 0)
                {
                    if (iintersect == 0 && min == dist2)
                    {
                        iintersect = Globals.IntersectionLL2D((gPoint)ptRef, gPoint.Polar((gPoint)ptRef, ptAxisX1.Angle2DDirection(), 1.0), new gPoint(),
                            (gPoint)ptAxisX2, tempPt);
                        if (iintersect != 0)
                        {
                            Globals.getLineZatXY(new gPoint(), ptAxisX2, tempPt);
                            axis = 1;
                        }
                    }
                }
                if (iintersect != 0)
                {
                    // The intersection is relative to the reference point, so ptBase is added back
                    // before mapping view to world to user.
                    tempPt = tempPt + ptBase;
                    NewMousePos = Document.View2WorldMatrix.Transform(tempPt);
                    NewMousePos = Document.World2UserMatrix.Transform(NewMousePos);
                    // When OrthoIso1 ends up exactly zero, as with rectangular snap and SnapAngle
                    // 0, the coordinates off the chosen axis are copied from referencePoint to
                    // remove round-off from the matrix chain. Axis 1 keeps x and z, axis 0 keeps y
                    // and z, and axis 2 keeps x and y.
                    if (OrthoIso1 == 0.0)
                    {
                        if (axis == 1)
                        {
                            NewMousePos.x = referencePoint.x;
                            NewMousePos.z = referencePoint.z;
                        }
                        else
                            if (axis == 0)
                            {
                                NewMousePos.y = referencePoint.y;
                                NewMousePos.z = referencePoint.z;
                            }
                            else
                                if (axis == 2)
                                {
                                    NewMousePos.y = referencePoint.y;
                                    NewMousePos.x = referencePoint.x;
                                }
                    }
                    OrthoFixed = true;
                }
            }

            return NewMousePos;
        }
        #endregion

        #region GripEnhancements
        /// <summary>
        /// Returns the indexes of fig's grip points that fall inside box after transformation by
        /// the active render's current matrix.
        /// </summary>
        public Int32Array getGripIndexes(vdFigure fig, Box box)
        {
            Int32Array grips = new Int32Array();
            gPoints pts = fig.GetGripPoints();
            gPoint pt;
            int inx = 0;
            foreach (gPoint item in pts)
            {
                // Grips are mapped by ActiveRender.CurrentMatrix before the test, so box must be
                // given in that matrix's output space.
                pt = ActiveRender.CurrentMatrix.Transform(item);
                if (box.PointInBox(pt))
                    grips.AddItem(inx);
                // inx counts every grip, whether inside or not, so the returned values are
                // positions in GetGripPoints' order. A figure with no grips gives an empty array.
                inx++;
            }
            return grips;
        }
        #endregion
    }
}
