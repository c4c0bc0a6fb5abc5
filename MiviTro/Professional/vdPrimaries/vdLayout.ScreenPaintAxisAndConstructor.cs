/*
 * Carries several separate jobs of the layout: finding which of a figure's grip points fall inside
 * a region, drawing the overlay "screen paint" pass of the active actions, converting the mouse
 * position between pixel, view, world and user coordinates, and drawing the coordinate-system axis
 * glyph. The screen-paint and axis routines both switch render settings off for their drawing and
 * restore the saved values afterwards, so the caller's render state is left as it was. The
 * constructors and Dispose wire up and tear down the printer, drop target, render and grid helpers
 * in a fixed order. A set of Active* properties read and write each drafting setting on the active
 * viewport when there is one, and on the layout itself otherwise.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Actions;
using MiviTro.Professional.DragDrop;
using MiviTro.Professional.Constants;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.UndoRedo;
using System.Runtime.InteropServices.ComTypes;
using System.Drawing.Design;
using System.Drawing;
using static MiviTro.Professional.vdPrimaries.vdLayout;

namespace MiviTro.Professional.vdPrimaries
{
    public partial class vdLayout : vdPrimary, IInvalidate, IvdLayout
    {
        #region Grip Concept
        /// <summary>
        /// Returns the positions, within fig.GetGripPoints(), of the grips that lie inside points;
        /// the counter i advances for every grip, so an index stays valid even when earlier grips
        /// are skipped, and no hit gives an empty array.
        /// </summary>
        public Int32Array getGripIndexes(vdFigure fig, gPoints points)
        {

            Int32Array iArr = new Int32Array();
            gPoints grips = fig.GetGripPoints();
            gPoint pnt;
            int i = 0;
            foreach (gPoint pointGrip in grips)
            {
                // Each grip is mapped by ActiveRender's current matrix before the test, so points
                // must be given in the space that matrix maps into.
                pnt = ActiveRender.CurrentMatrix.Transform(pointGrip);
                if (points.IsPointInside(pnt)) iArr.AddItem(i);
                i++;
            }
            return iArr;
        }
        #endregion
        #region screen paint
        /// <summary>
        /// Runs functionDelegate as an overlay pass on render; it does nothing when screen paint is
        /// disabled, there is no document or control, or the document suppresses redraw, and all of
        /// these checks come before any render state is changed.
        /// </summary>
        internal void ScreenPaintWithDelegate(ActionWrapperRender render, ScreenPaintDelegate functionDelegate)
        {
            if (mDisableScreenPaint)
                return;

            if (Document == null) return;
            if (render.control == null) return;
            if (Document.DisableRedraw) return;

            // The previous screen mode is kept so it can be put back at the end, whatever path the
            // drawing took.
            bool OldScreenMode = render.SetScreenMode(true);

            bool bStarted = render.Started;

            // Clearing and starting the draw happens only when the caller has not already started
            // one, and only then is EndDraw called below, so a call made inside an open draw
            // leaves that draw open.
            if (bStarted == false)
            {
                render.ClearScreen();
                render.StartDraw(true);
            }
            // StartDraw may not succeed, so Started is read again; if it is still false the
            // delegate is skipped, but screen mode is still restored.
            if (render.Started)//apply again the check after startingdraw
            {
                // With the depth buffer off, the overlay is not hidden behind scene geometry; both
                // flags are put back to their saved values right after the delegate.
                bool OldzBuffState = render.EnableDepthBuffer(false);
                bool OldbuffIdSate = render.EnableBufferId(false);

                if (functionDelegate != null)
                    functionDelegate(render);

                render.EnableDepthBuffer(OldzBuffState);
                render.EnableBufferId(OldbuffIdSate);
                if (bStarted == false)
                    render.EndDraw();
            }
            render.SetScreenMode(OldScreenMode);
        }
        /// <summary>
        /// True as soon as any action in OverAllActiveActions reports screen paints; a null or
        /// empty list gives false.
        /// </summary>
        private bool ContainsScreenPaints()
        {
            if (OverAllActiveActions == null)
                return false;
            foreach (BaseAction action in OverAllActiveActions)
            {
                if (action.ContainsScreenPaints) return true;
            }
            return false;
        }
        /// <summary>
        /// Calls ScreenPaint on every active action in list order, so an action later in the list
        /// draws over the ones before it.
        /// </summary>
        private void ScreenPaintDrawOverAll(ActionWrapperRender render)
        {
            if (OverAllActiveActions != null)
            {
                foreach (BaseAction action in OverAllActiveActions)
                {
                    action.ScreenPaint(render);
                }
            }
        }
        /**
         * Set the disable flag, returns the previous flag value.
         * this way you set the value to true then later you put it back the way it was.
         */
        public bool SetDisableScreenPaint(bool bvalue)
        {
            bool retval = mDisableScreenPaint;
            // While this is true, ScreenPaintWithDelegate returns without touching the render, but
            // ScreenPaint still clears the screen when no action has screen paints.
            mDisableScreenPaint = bvalue;
            return retval;
        }
        /// <summary>
        /// When no active action has anything to draw, the screen is cleared so that an old overlay
        /// does not stay visible; otherwise all actions draw through ScreenPaintWithDelegate.
        /// </summary>
        internal void ScreenPaint(ActionWrapperRender render)
        {
            PrepareRenderStartDraw();

            if (!ContainsScreenPaints())
            {
                render.ClearScreen();
                return;
            }
            ScreenPaintWithDelegate(render, new vdLayout.ScreenPaintDelegate(ScreenPaintDrawOverAll));
        }

        #endregion
        /// <summary>
        /// Moves a world point into view space with the document's World2ViewMatrix, then hands it
        /// to ViewToRealUCSPoint at the given elevation.
        /// </summary>
        internal gPoint RealWorldToRealUCSPoint(gPoint realWorldPoint, double elevation)
        {
            gPoint viewPoint = Document.World2ViewMatrix.Transform(realWorldPoint);
            viewPoint = ViewToRealUCSPoint(viewPoint, elevation);
            return viewPoint;
        }
        /// <summary>
        /// Gives the cursor position in user coordinates for the active action. It returns the
        /// origin point when there is no action, no render, or the mouse is outside the render.
        /// </summary>
        internal gPoint CCS_CursorPos()
        {
            BaseAction mouseAction = OverAllActiveAction;
            if (mouseAction == null) return new gPoint();
            if (mouseAction.Render == null) return new gPoint();
            System.Drawing.Point gdiLocation = mouseAction.Render.MousePosition();
            if (!mouseAction.Render.ContainsMouse())
                return new gPoint();
            gPoint ortoLocation = new gPoint();
            // A hidden action has no tracked location, so the position is worked out from the
            // mouse pixel, and the world result rwLocation is thrown away; a visible action
            // supplies its osnap/ortho location instead.
            if (!mouseAction.IsVisible)
            {
                gPoint rwLocation = new gPoint();
                GetActiveActionMousePotionInWcs(mouseAction, gdiLocation, ref rwLocation, ref ortoLocation);
            }
            else
                ortoLocation = mouseAction.OsnapOrthoMouseLocation;
            // When the action carries a real Z value, the point is mapped straight by
            // World2UserMatrix and keeps its depth; otherwise it is projected through the view
            // onto the user plane at elevation 0.
            if (mouseAction.HasPointZValue)
                return Document.World2UserMatrix.Transform(ortoLocation);
            return RealWorldToRealUCSPoint(ortoLocation, 0);

        }
        /// <summary>
        /// Same chain as CursorPos, then converted into user coordinates at elevation 0.
        /// </summary>
        internal gPoint CursorPosCCS(System.Drawing.Point gdilocation)
        {
            gPoint pnt = CursorPos(gdilocation);
            return RealWorldToRealUCSPoint(pnt, 0);
        }
        /// <summary>
        /// Pixel to view to world through ActiveActionRender, with the world point finally passed
        /// through GetMouseGridPos.
        /// </summary>
        internal gPoint CursorPos(System.Drawing.Point gdilocation)
        {
            gPoint gdipnt = ActiveActionRender.Pixel2View(gdilocation);
            gPoint wrdpoint = ActiveActionRender.ViewToRealWorldPoint(gdipnt);
            return GetMouseGridPos(wrdpoint);

        }
        /// <summary>
        /// Unlike CursorPos, no grid step is applied. The mouse pixel comes from
        /// OverAllActiveAction's render but is converted with ActiveActionRender, and with no null
        /// checks both an active action and its render are required.
        /// </summary>
        internal gPoint CurrentCursorPosInWCS()
        {
            System.Drawing.Point gdilocation = OverAllActiveAction.Render.MousePosition();
            gPoint gdipnt = ActiveActionRender.Pixel2View(gdilocation);
            return ActiveActionRender.ViewToRealWorldPoint(gdipnt);
        }
        /// <summary>
        /// Draws an "X" as two diagonals of a 2*size square centred 2*size above the current
        /// origin; for size 3 the lines run (-3,-3)-(3,3) and (3,-3)-(-3,3) around (0,6). The push
        /// and pop are paired so the caller's matrix is unchanged.
        /// </summary>
        static void DrawAxis_Xstr(vdRender render, double size)
        {
            Matrix matr = new Matrix();
            matr.TranslateMatrix(0, size * 2, 0);
            render.PushMatrix(matr);

            gPoint startPnt = new gPoint(-size, -size);
            gPoint endPnt = new gPoint(size, size);
            render.DrawLine(null, startPnt, endPnt);
            startPnt = new gPoint(size, -size);
            endPnt = new gPoint(-size, size);
            render.DrawLine(null, startPnt, endPnt);
            render.PopMatrix();
        }
        /// <summary>
        /// Draws a "Y" as three strokes from its centre: one down by size and two up to
        /// (-size,size) and (size,size), with the centre shifted 2*size to the right.
        /// </summary>
        static void DrawAxis_Ystr(vdRender render, double size)
        {
            Matrix matr = new Matrix();
            matr.TranslateMatrix(size * 2, 0, 0);
            render.PushMatrix(matr);

            gPoint startPnt = new gPoint();
            gPoint endPnt = new gPoint(0, -size);
            render.DrawLine(null, startPnt, endPnt);
            endPnt = new gPoint(-size, size);
            render.DrawLine(null, startPnt, endPnt);
            endPnt = new gPoint(size, size);
            render.DrawLine(null, startPnt, endPnt);
            render.PopMatrix();
        }
        /// <summary>
        /// Draws a "Z" as top edge, diagonal and bottom edge as one chain, each stroke starting
        /// where the previous one ended, centred at (2*size, 2*size).
        /// </summary>
        static void DrawAxis_Zstr(vdRender render, double size)
        {
            Matrix matr = new Matrix();
            matr.TranslateMatrix(size * 2, size * 2, 0);
            render.PushMatrix(matr);


            gPoint startPnt = new gPoint(-size, size);
            gPoint endPnt = new gPoint(size, size);
            render.DrawLine(null, startPnt, endPnt);

            startPnt = endPnt;
            endPnt = new gPoint(-size, -size);
            render.DrawLine(null, startPnt, endPnt);

            startPnt = endPnt;
            endPnt = new gPoint(size, -size);
            render.DrawLine(null, startPnt, endPnt);

            render.PopMatrix();
        }
        /// <summary>
        /// Draws one solid arrow along local +Z. The shaft is a square of side 2/5 of _width, but
        /// never thinner than one pixel, rising to 2/3 of length and drawn as four side faces with
        /// no end caps. The head is a square pyramid of half-side _width from there up to an apex
        /// at length. For _width 5, length 30: the shaft half-side is 1 up to z 20, and the head
        /// has base half-side 5 with its apex at z 30.
        /// </summary>
        static void DrawAxis1(vdRender render, double _width, double length)
        {
            double xpixel = _width * 2.0 / 5.0;
            if (xpixel < render.PixelSize) xpixel = render.PixelSize;
            double apoleamount = length * 2.0 / 3.0;
            double advalue = xpixel / 2.0;

            //pyramid
            gPoint[] points = new gPoint[4];
            points[0] = new gPoint(-advalue, -advalue);
            points[1] = new gPoint(advalue, -advalue);
            points[2] = new gPoint(advalue, advalue);
            points[3] = new gPoint(-advalue, advalue);
            gPoints pnts = new gPoints();

            pnts.Add(new gPoint(points[0]));
            pnts.Add(new gPoint(points[0].x, points[0].y, points[0].z + apoleamount));
            pnts.Add(new gPoint(points[1].x, points[1].y, points[1].z + apoleamount));
            pnts.Add(new gPoint(points[1]));
            pnts.makeClosed();
            render.DrawSolidPolygon(null, pnts, vdRender.PolygonType.Simple);

            pnts = new gPoints();
            pnts.Add(new gPoint(points[1]));
            pnts.Add(new gPoint(points[1].x, points[1].y, points[1].z + apoleamount));
            pnts.Add(new gPoint(points[2].x, points[2].y, points[2].z + apoleamount));
            pnts.Add(new gPoint(points[2]));
            pnts.makeClosed();
            render.DrawSolidPolygon(null, pnts, vdRender.PolygonType.Simple);

            pnts = new gPoints();
            pnts.Add(new gPoint(points[2]));
            pnts.Add(new gPoint(points[2].x, points[2].y, points[2].z + apoleamount));
            pnts.Add(new gPoint(points[3].x, points[3].y, points[3].z + apoleamount));
            pnts.Add(new gPoint(points[3]));
            pnts.makeClosed();
            render.DrawSolidPolygon(null, pnts, vdRender.PolygonType.Simple);

            pnts = new gPoints();
            pnts.Add(new gPoint(points[3]));
            pnts.Add(new gPoint(points[3].x, points[3].y, points[3].z + apoleamount));
            pnts.Add(new gPoint(points[0].x, points[0].y, points[0].z + apoleamount));
            pnts.Add(new gPoint(points[0]));
            pnts.makeClosed();
            render.DrawSolidPolygon(null, pnts, vdRender.PolygonType.Simple);


            //pyramid''
            xpixel = _width;
            points[0] = new gPoint(-xpixel, -xpixel, apoleamount);
            points[1] = new gPoint(xpixel, -xpixel, apoleamount);
            points[2] = new gPoint(xpixel, xpixel, apoleamount);
            points[3] = new gPoint(-xpixel, xpixel, apoleamount);
            // Adds the last third, so the apex sits at the full length.
            apoleamount += length / 3 * 1;
            gPoint apole = new gPoint(0, 0, apoleamount);
            pnts = new gPoints();
            pnts.Add(new gPoint(points[0]));
            pnts.Add(new gPoint(points[1]));
            pnts.Add(new gPoint(apole));
            pnts.makeClosed();
            render.DrawSolidPolygon(null, pnts, vdRender.PolygonType.Simple);
            pnts = new gPoints();
            pnts.Add(new gPoint(points[1]));
            pnts.Add(new gPoint(points[2]));
            pnts.Add(new gPoint(apole));
            pnts.makeClosed();
            render.DrawSolidPolygon(null, pnts, vdRender.PolygonType.Simple);
            pnts = new gPoints();
            pnts.Add(new gPoint(points[2]));
            pnts.Add(new gPoint(points[3]));
            pnts.Add(new gPoint(apole));
            pnts.makeClosed();
            render.DrawSolidPolygon(null, pnts, vdRender.PolygonType.Simple);
            pnts = new gPoints();
            pnts.Add(new gPoint(points[3]));
            pnts.Add(new gPoint(points[0]));
            pnts.Add(new gPoint(apole));
            pnts.makeClosed();
            render.DrawSolidPolygon(null, pnts, vdRender.PolygonType.Simple);
        }
        /// <summary>
        /// Uses the render's scaled global axis width and size in place of explicit values.
        /// </summary>
        public void DrawCCSAxis(vdRender render,
                                  bool DrawXAxis, bool DrawYaxis, bool DrawZaxis,
                                  bool DrawStrings,
                                  System.Drawing.Color XAxisColor,
                                  System.Drawing.Color YAxisColor,
                                  System.Drawing.Color ZAxisColor, bool showUserCS, bool showOnOrigin)
        {
            DrawCCSAxis(render, DrawXAxis, DrawYaxis, DrawZaxis,
                             DrawStrings,
                             XAxisColor,
                             YAxisColor,
                             ZAxisColor, showUserCS, showOnOrigin, render.GlobalProperties.CSAxisWidthScaled, render.GlobalProperties.CSAxisSizeScaled);
        }
        /// <summary>
        /// Uses the document's User2WorldMatrix only when showUserCS is set, and identity
        /// otherwise; the letters take the palette's foreground colour.
        /// </summary>
        public void DrawCCSAxis(vdRender render,
                                  bool DrawXAxis, bool DrawYaxis, bool DrawZaxis,
                                  bool DrawStrings,
                                  System.Drawing.Color XAxisColor,
                                  System.Drawing.Color YAxisColor,
                                  System.Drawing.Color ZAxisColor, bool showUserCS, bool showOnOrigin, double axiswidth, double axislength)
        {
            Matrix user2world = new Matrix();
            if (showUserCS)
                user2world = new Matrix(Document.User2WorldMatrix);
            DrawCCSAxis(user2world, render, DrawXAxis, DrawYaxis, DrawZaxis, DrawStrings, render.Palette.Forground, XAxisColor, YAxisColor, ZAxisColor, showUserCS, showOnOrigin, axiswidth, axislength);
        }
        /// <summary>
        /// Same as the overload above, but the letter colour is passed in.
        /// </summary>
        public void DrawCCSAxis(vdRender render,
                                  bool DrawXAxis, bool DrawYaxis, bool DrawZaxis,
                                  bool DrawStrings, System.Drawing.Color StringsColor,
                                  System.Drawing.Color XAxisColor,
                                  System.Drawing.Color YAxisColor,
                                  System.Drawing.Color ZAxisColor, bool showUserCS, bool showOnOrigin, double axiswidth, double axislength)
        {
            Matrix user2world = new Matrix();
            if (showUserCS)
                user2world = new Matrix(Document.User2WorldMatrix);
            DrawCCSAxis(user2world, render, DrawXAxis, DrawYaxis, DrawZaxis, DrawStrings, StringsColor, XAxisColor, YAxisColor, ZAxisColor, showUserCS, showOnOrigin, axiswidth, axislength);
        }
        /// <summary>
        /// Draws the axis glyph at a fixed pixel size. Coordinate correction, depth, buffer id,
        /// lighting and texture are switched off, colour buffer, fill mode and true colour are
        /// switched on, and each old value is saved so it can be restored at the end. axiswidth and
        /// axislength are in pixels and are turned into drawing units through PixelSize.
        /// </summary>
        internal static void DrawCCSAxis(Matrix user2world,
                                  vdRender render,
                                  bool DrawXAxis, bool DrawYaxis, bool DrawZaxis,
                                  bool DrawStrings, System.Drawing.Color StringsColor,
                                  System.Drawing.Color XAxisColor,
                                  System.Drawing.Color YAxisColor,
                                  System.Drawing.Color ZAxisColor, bool showUserCS, bool showOnOrigin, double axiswidth, double axislength)
        {
            bool oldcoordValue = render.EnableCoordCorrection(false);
            bool oldzValue = render.EnableDepthBuffer(false);
            bool oldbuffIdStateValue = render.EnableBufferId(false);
            bool oldlightValue = render.EnableLighting(false);
            bool oldcolorBuffValue = render.EnableColorBuffer(true);
            bool oldtextureValue = render.EnableTexture(false);

            vdRender.PolygonModeEnum oldPolygonMode = render.PolygonMode;
            render.PolygonMode = vdRender.PolygonModeEnum.FILL;
            vdRender.ColorDisplay color = render.ColorPalette;
            render.ColorPalette = vdRender.ColorDisplay.TrueColor;

            var ul = render.UpperLeft;
            var wd = render.World2Pixelmatrix;
            var p2v = render.Pixel2ViewMatrix;
            int cW = render.Width;
            int cH = render.Height;

            double _width = render.PixelSize * axiswidth;
            double length = render.PixelSize * axislength;
            gPoint center = new gPoint();
            Matrix matr = new Matrix(user2world);
            gPoint point = new gPoint();
            point = user2world.Transform(point);
            Box bx = new Box();
            // Unprojecting the two ends of the normalized depth range gives the depth of both clip
            // planes; their midpoint is used below to place the glyph between them.
            var invProj = render.ProjectionMatrix.GetInvertion();
            var topScreen = invProj.projectTransform(0, 0, -1);
            var bottomScreen = invProj.projectTransform(0, 0, 1);
            point = wd.projectTransform(point);
            point.z = 0;
            // Despite its name, drawATOrigin is true when the origin pixel lies closer than
            // axislength to any edge of the viewport. For example, with UpperLeft (0,0), an
            // 800x600 window and axislength 40, an origin at pixel (20,300) gives 20-40 < 0, so it
            // is true.
            bool drawATOrigin = ((point.x - axislength) < ul.X) || ((point.x + axislength) > (ul.X + cW)) || ((point.y - axislength) < ul.Y) || ((point.y + axislength) > ul.Y + cH);
            // With showOnOrigin off, or with the origin too near an edge, the glyph is moved to
            // the lower-left corner, axislength pixels in from the left and bottom edges, and
            // keeps the user system's rotation.
            if (showOnOrigin == true && drawATOrigin || showOnOrigin == false)
                if (render.GraphicsContext != null && render.GraphicsContext.IsScrolling == false)
                {
                    point.x = ul.X + axislength;
                    point.y = ul.Y + cH - axislength;
                    point = p2v.projectTransform(point);
                    if (showUserCS)
                        point = ViewToRealUCSPoint(point, 0, render.View2Worldmatrix, user2world.GetInvertion(), render);
                    else
                        point = render.ViewToRealWorldPoint(point);
                    matr.IdentityMatrix();
                    matr.TranslateMatrix(point);
                    matr.Multiply(user2world);
                }
                else
                {
                    // While scrolling, or without a graphics context, the glyph stays at the
                    // origin, and the flag is cleared so the origin marker below is drawn when
                    // showOnOrigin is set.
                    drawATOrigin = false;
                }
            render.PushMatrix(matr);
            point = render.CurrentMatrix.Transform(new gPoint());
            // The current matrix's axes are normalised so that only the rotation and the position
            // remain; the glyph's size then depends only on the PixelSize-based width and length,
            // not on zoom.
            Matrix scal = new Matrix(render.CurrentMatrix);
            Vector xdir = scal.Xdir;
            xdir.Normalize();
            Vector ydir = scal.Ydir;
            ydir.Normalize();
            Vector zdir = scal.Zdir;
            zdir.Normalize();
            scal.Xdir = xdir;
            scal.Ydir = ydir;
            scal.Zdir = zdir;
            // This cancels the origin's own depth and moves the glyph to the mid-depth found
            // above.
            scal.TranslateMatrix(0, 0, -point.z + (topScreen.z + bottomScreen.z) / 2);
            render.SetCurrentMatrix(scal);
            if (DrawXAxis)
            {
                matr = new Matrix();
                // DrawAxis1 always draws along local Z, so this matrix turns local Z onto the
                // wanted axis; the Y and Z blocks below do the same with their own vectors.
                matr.ApplyECS2WCS(new Vector(1, 0, 0));
                render.PushPenstyle(XAxisColor, 0, null);
                render.PushMatrix(matr);
                DrawAxis1(render, _width, length);
                render.PopMatrix();
                if (DrawStrings)
                {
                    // The letter goes at 1.2 times the axis length along the axis, in
                    // screen-aligned view space so it faces the viewer. PushToViewMatrix and
                    // PushMatrix each add a level, which is why two PopMatrix calls follow.
                    center = new gPoint(length * 1.2, 0, 0);
                    center = render.CurrentMatrix.Transform(center);
                    matr.IdentityMatrix();
                    matr.TranslateMatrix(center);
                    render.PushToViewMatrix();
                    render.PushMatrix(matr);
                    render.PushPenstyle(StringsColor, 0, null);
                    DrawAxis_Xstr(render, _width);
                    render.PopPenstyle();
                    render.PopMatrix();
                    render.PopMatrix();
                }
                render.PopPenstyle();
            }
            if (DrawYaxis)
            {
                matr = new Matrix();
                matr.ApplyECS2WCS(new Vector(0, 1, 0));
                render.PushPenstyle(YAxisColor, 0, null);
                render.PushMatrix(matr);
                DrawAxis1(render, _width, length);

                render.PopMatrix();
                if (DrawStrings)
                {
                    center = new gPoint(0, length * 1.2, 0);
                    center = render.CurrentMatrix.Transform(center);
                    matr.IdentityMatrix();
                    matr.TranslateMatrix(center);
                    render.PushToViewMatrix();
                    render.PushMatrix(matr);
                    render.PushPenstyle(StringsColor, 0, null);
                    DrawAxis_Ystr(render, _width);
                    render.PopPenstyle();
                    render.PopMatrix();
                    render.PopMatrix();
                }
                render.PopPenstyle();
            }
            if (DrawZaxis)
            {
                matr = new Matrix();
                matr.ApplyECS2WCS(new Vector(0, 0, 1));
                render.PushPenstyle(ZAxisColor, 0, null);
                render.PushMatrix(matr);
                DrawAxis1(render, _width, length);

                render.PopMatrix();
                if (DrawStrings)
                {
                    center = new gPoint(0, 0, length * 1.2);
                    center = render.CurrentMatrix.Transform(center);
                    matr.IdentityMatrix();
                    matr.TranslateMatrix(center);
                    render.PushToViewMatrix();
                    render.PushMatrix(matr);
                    render.PushPenstyle(StringsColor, 0, null);
                    DrawAxis_Zstr(render, _width);
                    render.PopPenstyle();
                    render.PopMatrix();
                    render.PopMatrix();
                }
                render.PopPenstyle();
            }
            // When the glyph sits at the real origin, a small box of half-size 1.5*_width is drawn
            // there in the foreground colour to mark it.
            if (showOnOrigin && !drawATOrigin)
            {
                matr = new Matrix();
                bx = new Box();
                bx.AddPoint(new gPoint());
                bx.AddWidth(_width * 1.5);
                center = new gPoint(0, 0, 0);
                center = render.CurrentMatrix.Transform(center);
                matr.IdentityMatrix();
                matr.TranslateMatrix(center);
                render.PushToViewMatrix();
                render.PushMatrix(matr);
                render.PushPenstyle(render.Palette.Forground, 0, null);
                render.DrawBoundBox(null, bx);
                render.PopPenstyle();
                render.PopMatrix();
                render.PopMatrix();
            }
            // Removes the matrix pushed before the axes were drawn, so the matrix stack is back at
            // the caller's level.
            render.PopMatrix();



            var vdOpenGL = render.OpenGLRender;
            // Queued OpenGL drawing is flushed before the states are restored, while the overlay
            // settings are still in effect.
            vdOpenGL?.Flush(-1);
            render.ColorPalette = color;
            render.PolygonMode = oldPolygonMode;
            render.EnableTexture(oldtextureValue);
            render.EnableColorBuffer(oldcolorBuffValue);
            render.EnableLighting(oldlightValue);
            render.EnableDepthBuffer(oldzValue);
            render.EnableBufferId(oldbuffIdStateValue);
            render.EnableCoordCorrection(oldcoordValue);
        }
        /// <summary>
        ///  Draws the 3DAxis.
        ///
        /// In the MDI/SDI sample applications this method is used to draw the 3d axis on the Coordinate system.
        /// </summary>
        /// <param name="render">The vdRender to draw the axis.</param>
        /// <param name="DrawXAxis">if set to <c>true</c> [draw X axis].</param>
        /// <param name="DrawYaxis">if set to <c>true</c> [draw Yaxis].</param>
        /// <param name="DrawZaxis">if set to <c>true</c> [draw Zaxis].</param>
        /// <param name="DrawStrings">if set to <c>true</c> [draw strings].</param>
        /// <param name="XAxisColor">Color of the x axis.</param>
        /// <param name="YAxisColor">Color of the y axis.</param>
        /// <param name="ZAxisColor">Color of the z axis.</param>
        public void DrawCCSAxis(vdRender render,
                                  bool DrawXAxis, bool DrawYaxis, bool DrawZaxis,
                                  bool DrawStrings,
                                  System.Drawing.Color XAxisColor,
                                  System.Drawing.Color YAxisColor,
                                  System.Drawing.Color ZAxisColor)
        {
            // Turns on both the user coordinate system and origin placement.
            DrawCCSAxis(render, DrawXAxis, DrawYaxis, DrawZaxis, DrawStrings, XAxisColor, YAxisColor, ZAxisColor, true, true);
        }
        #region easy constructor
        /// <summary>
        /// Runs the parameterless constructor first, so printer, drop target, render and grid
        /// helpers exist before the document is attached.
        /// </summary>
        public vdLayout(vdDocument doc) : this()
        {
            SetUnRegisterDocument(doc);
        }
        /// <summary>
        /// The name is set after the document is attached by the chained constructor.
        /// </summary>
        public vdLayout(vdDocument doc, string name): this(doc)
        {
            Name = name;
        }
        #endregion
        #region Fields
        /// <summary>
        /// Per-layout drafting and display defaults; grid and snap spacing start at 1 in both
        /// directions, and ortho mode acts on all three axes.
        /// </summary>
        vdRenderGlobalProperties.SelectionPreviewFlags mSelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.DEFAULT;
        Rectangle mClipRect = Rectangle.Empty;
        Color mBkColorEx = Color.Empty;
        /// <summary>
        /// The layout's own render; the constructor makes the layout its owner and Dispose destroys
        /// it last.
        /// </summary>
        MultiRender mRender = new MultiRender();
        Matrix mWorld2UserMatrix = new Matrix();
        double mGridSpaceX = 1, mGridSpaceY = 1, mSnapSpaceX = 1, mSnapSpaceY = 1;
        gPoint mSnapBase = new gPoint();
        vdRender.SnapModeFlags mSnapModeAffect = vdRender.SnapModeFlags.SnapToUserGetPointsOnly;
        vdRender.OrthoModeAxisEnum mOrthoModeAxis = vdRender.OrthoModeAxisEnum.X | vdRender.OrthoModeAxisEnum.Y | vdRender.OrthoModeAxisEnum.Z;
        double mPolarTrackAngle = Math.PI / 4;//45 degrees angle
        bool mPolarTrackInfinityLineDraw = true;
        vdPrint mPrinter = new vdPrint();
        bool mVisibleOnForms = true;
        /// <summary>
        /// Stack of world-to-user matrices.
        /// </summary>
        Stack<Matrix> mWorld2UserStack = new Stack<Matrix>();
        /// <summary>
        /// Stack of zoomHistory entries.
        /// </summary>
        internal Stack<zoomHistory> zoomHistoryStack = new Stack<zoomHistory>();
        #endregion
    }
    #region vdLayout
    #region Constructor
    public partial class vdLayout : IBaseObject
    {
        /// <summary>
        /// Links the printer back to this layout, makes this layout the owner of its render, and
        /// creates the drop target and grid helper that hold a reference to it; Dispose undoes
        /// these links.
        /// </summary>
        public vdLayout()
        {
            Printer.InternalSetOwner(this);
            Printer.SetLayout(this);
            mDropImplement = new DropTarget(this);
            mRender.OwnerObject = this;
            mGridMeasured = new GridMeasured(this);
        }
        #endregion

        #region Dispose

        /// <summary>
        /// Dispose this class
        /// </summary>
        public override void Dispose()
        {
            // A layout that still has an owner is not torn down here. OnOwnerChanged calls Dispose
            // again once the owner is cleared, so the cleanup runs only for a layout without an
            // owner.
            if (Owner != null)
                return;


            //*** Cleanup layer sections etc.
            Sections.RemoveAll();

            // The action control is detached before the actions are removed. The render is
            // destroyed only after base.Dispose, as the last step.
            UpdateActionControl(null);

            mDropImplement.Dispose();

            mGridMeasured?.Dispose();
            mGridMeasured = null;

            Printer.InternalSetOwner(null);
            Printer.SetLayout(null);
            ActionRemoveAll(false, true);
            mEntities?.RemoveAll();
            base.Dispose();
            mRender.Destroy(false);
        }

        /// <summary>
        /// Clearing the owner is what triggers the real disposal of the layout.
        /// </summary>
        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
            if (Owner != null)
                return;

            Dispose();
        }
        #endregion
        #region vdLayout Proterties
        /// <summary>
        /// Like each Active* property below, this reads and writes the active viewport's setting
        /// when there is one, and the layout's own setting otherwise, so the same code works in
        /// both model and paper views.
        /// </summary>
        internal bool ActiveGridMode
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.GridMode;
                return GridMode;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.GridMode = value;
                else
                    GridMode = value;
            }
        }
        /// <summary>
        /// Horizontal grid spacing, taken from the viewport or the layout in the same way.
        /// </summary>
        internal double ActiveGridSpaceX
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.GridSpaceX;
                return GridSpaceX;

            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.GridSpaceX = value;
                else
                    GridSpaceX = value;
            }
        }
        /// <summary>
        /// Vertical grid spacing, taken from the viewport or the layout in the same way.
        /// </summary>
        internal double ActiveGridSpaceY
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.GridSpaceY;
                return GridSpaceY;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.GridSpaceY = value;
                else
                    GridSpaceY = value;
            }
        }
        /// <summary>
        /// The grid drawing style follows the same rule: the viewport's style when one is active.
        /// </summary>
        internal vdRender.GridDrawingStyle ActiveGridStyle
        {
            get
            {
                if (ActiveViewPort!=null)
                    return ActiveViewPort.GridStyle;
                return GridStyle;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.GridStyle = value;
                else
                    GridStyle = value;
            }
        }
        /// <summary>
        /// Ortho on/off goes to the active viewport first and to the layout otherwise.
        /// </summary>
        internal bool ActiveOrthoMode
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.OrthoMode;
                return OrthoMode;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.OrthoMode = value;
                else
                    OrthoMode= value;
            }
        }
        /// <summary>
        /// The set of axes ortho mode acts on; the layout's default covers X, Y and Z.
        /// </summary>
        internal vdRender.OrthoModeAxisEnum ActiveOrthoModeAxis
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.OrthoModeAxis;
                return OrthoModeAxis;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.OrthoModeAxis = value;
                else
                    OrthoModeAxis = value;
            }
        }
        /// <summary>
        /// Polar track lock follows the same viewport-first rule.
        /// </summary>
        internal bool ActivePolarTrackLock
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.PolarTrackLock;
                return PolarTrackLock;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.PolarTrackLock=value;
                else
                    PolarTrackLock = value;
            }
        }
        /// <summary>
        /// Whether the polar tracking infinite line is drawn; the layout's own default is true.
        /// </summary>
        internal bool ActivePolarTrackInfinityLineDraw
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.PolarTrackInfinityLineDraw;
                return PolarTrackInfinityLineDraw;
            }
            set
            {
                if(ActiveViewPort != null)
                    ActiveViewPort.PolarTrackInfinityLineDraw=value;
                else
                    PolarTrackInfinityLineDraw = value;
            }
        }
        /// <summary>
        /// Polar tracking on/off goes to the active viewport when one exists.
        /// </summary>
        internal bool ActivePolarTrack
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.PolarTrack;
                return PolarTrack;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.PolarTrack = value;
                else
                    PolarTrack = value;
            }
        }
        /// <summary>
        /// Polar tracking action flags, routed to the viewport or the layout in the same way.
        /// </summary>
        internal PolarTrackActionFlags ActivePolarTrackActionFlag
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.PolarTrackActionFlag;
                return PolarTrackActionFlag;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.PolarTrackActionFlag = value;
                else
                    PolarTrackActionFlag = value;
            }
        }
        /// <summary>
        /// The polar tracking angle in radians; the layout's default is PI/4.
        /// </summary>
        internal double ActivePolarTrackAngle
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.PolarTrackAngle;
                return PolarTrackAngle;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.PolarTrackAngle=value;
                else
                    PolarTrackAngle= value;
            }
        }
        /// <summary>
        /// The snap angle is read from and written to the active viewport first, falling back to
        /// the layout.
        /// </summary>
        internal double ActiveSnapAngle
        {
            get
            {
                if (ActiveViewPort != null)
                    return ActiveViewPort.SnapAngle;
                return SnapAngle;
            }
            set
            {
                if (ActiveViewPort != null)
                    ActiveViewPort.SnapAngle = value;
                else
                    SnapAngle =value;
            }
        }
        #endregion
    }
    #endregion
}
