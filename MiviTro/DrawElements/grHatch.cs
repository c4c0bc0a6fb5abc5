/*
 * Fills or hatches a region bounded by the child elements. The children's sampled outlines are
 * cached as contours on first use and reused until Update clears them. Draw picks a path from the
 * hatch mode, the pattern, the renderer type, the contour count and the clipping limits. It can
 * hand the contours straight to a vdrawglRender, clip them with PolygonClipper and draw each
 * clipped polygon or triangle, or run a scanline over the children with DrawPatternLines. Both
 * scanline routines rotate the boundary into a pattern line's frame, step horizontal lines by the
 * offset's y component and draw spans between paired crossings.
 */
using System;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Render;
using System.Collections.Generic;
using System.Drawing;

namespace MiviTro.DrawElements
{

    /// <summary>
    /// Graphic element whose Childs are the hatch boundaries, each cast to grElement and sampled
    /// into one contour.
    /// </summary>
    public class grHatch : grElement
    {
        /// <summary>
        /// Holds one clipping operation per child contour, matched by index when contours are
        /// sorted for the clipper. When it is empty, GetSubPolygons, isSingleClipping and the
        /// AutoNormal branch of Draw fill it with one XOr per child, so it stays filled after the
        /// first draw.
        /// </summary>
        public vdArray<ClippingOperation> operationFlag = new vdArray<ClippingOperation>();  

        /// <summary>
        /// Backing field of Origin. It may be null, which CorrectionOrigin and the scanline
        /// routines treat as no origin shift.
        /// </summary>
        gPoint mOrigin;

        public gPoint Origin
        {
            get
            {
                return mOrigin;
            }
            set
            {
                mOrigin = value;
            }
        }

        /// <summary>
        /// UpdateGL_ListElementFlag divides the larger side of the children's sample box by this to
        /// get the smallest line spacing it accepts before asking the GL list for a solid fill.
        /// </summary>
        private static int GLTotalLineItems_PixelHeight = 3000;
        /// <summary>
        /// Most hatch lines a single pattern line may produce across the boundary box in
        /// UpdateGL_ListElementFlag before the solid fill flag is set.
        /// </summary>
        public static int GLTotalLineItems = 100000;
        /// <summary>
        /// Passed to IsPatternSolid as the most scanlines a pattern line may need across one
        /// clipped polygon under OpenGL before the hatch is filled solid instead.
        /// </summary>
        public static int MaxOpeglPatternLines = 500;

        //2^12 CP_SEGMENTS SIZE
        public static int TotalCountourSegments = 4096;
        /// <summary>
        /// Most contours accepted for clipping. Above it, or with any contour over
        /// TotalCountourSegments points, GetSubPolygons returns null and Draw does not build a
        /// clipping object.
        /// </summary>
        public static int TotalClipCountours = 50;

        /// <summary>
        /// True when every contour keeps a constant z within tolerance. Each contour is compared
        /// only with its own first point, so contours at different heights still count as 2D. It is
        /// recomputed only together with the contours.
        /// </summary>
        private bool mIsAll2d = true;

        /// <summary>
        /// Selects among the drawing paths in Draw, and sets how DrawPatternLines merges crossings
        /// from several children.
        /// </summary>
        public vdRender.HatchingMethod HatchMode;

        /// <summary>
        /// Fill pattern; null is treated as a solid fill. Empty disposes it. The GL paths set its
        /// GL_ListElementFlag before drawing and reset it to None afterwards.
        /// </summary>
        public grPattern _pattern;

        /// <summary>
        /// These four caches stay valid until Update nulls them; none of them notices changes to
        /// Childs or operationFlag on its own.
        /// </summary>
        vdArray<gPoints> mInputCountours; //Temporary inputCountours
        vdArray<gPoints> mPolygons; //Temporary Polygons clipped polygons
        vdArray<gPoints> mPolygonsTriangle; //Temporary PolygonsTriangle clipped triangles
        /// <summary>
        /// Holds either a PolygonClipper object or, after the SolidTriangulation branch of Draw, a
        /// plain string that only marks the cache as filled, so no clipper object is built for that
        /// boundary.
        /// </summary>
        object mClippingObject; //Temporary used in calculations

        public  grHatch()
        {

        }


        /// <summary>
        /// Same test Draw runs first for a solid fill: true when there is no pattern or the pattern
        /// reports itself solid for this render.
        /// </summary>
        public bool IsDrawSolid(vdRender render)
        {
           return TestFillAsSolid(render);
        }

        /// <summary>
        /// Drops every cached contour, polygon, triangle set and clipping object, so the next call
        /// resamples the children. Call it after the boundaries or flags change.
        /// </summary>
        public override void Update()
        {
            base.Update();
            mInputCountours = null;
            mPolygons = null;
            mPolygonsTriangle = null;
            mClippingObject = null;
        }


        /// <summary>
        /// Update runs first so no cache keeps the removed children's geometry. The pattern is
        /// disposed before its reference is dropped.
        /// </summary>
        public void Empty()
        {
            Update();
            operationFlag.RemoveAll();
            Childs.RemoveAll();
            if (_pattern != null)
                _pattern.Dispose();
            _pattern = null;
        }

        /// <summary>
        /// Contours are sampled only when none are cached, so the arguments take effect only on the
        /// first call after Update.
        /// </summary>
        public vdArray<gPoints> GetOutlineCountours(int curveResolution, double pixelSize)
        {
            CalcInputCountours(curveResolution, pixelSize);
            return mInputCountours;
        }

        /// <summary>
        /// Returns the cached clipped polygons when present. Otherwise it samples contours and
        /// returns null when there are more than TotalClipCountours contours or any has more than
        /// TotalCountourSegments points; for example 51 boundaries, or one boundary with 5000
        /// points, give null. Flags default to XOr per child, the clipping object is built once,
        /// and the result is null when no clipping object comes back.
        /// </summary>
        public vdArray<gPoints> GetSubPolygons(int curveResolution, double pixelSize)
        {
            if (mPolygons != null)
                return mPolygons;

            CalcInputCountours(curveResolution, pixelSize);

            if (mInputCountours != null)
            {
                if (mInputCountours.Count > TotalClipCountours) //limit the input bounnder numebers 
                    return null;
            }

            //limit items in each bounndary
            foreach (gPoints obj in mInputCountours)
            {
                if (obj.Count > TotalCountourSegments)  // total maximum
                    return null;
            }

            if (operationFlag.Count == 0)
            {
                foreach (var ent in Childs)
                {
                    operationFlag.AddItem(ClippingOperation.XOr);
                }
            }

            if (mClippingObject == null)
            {
                mClippingObject = getCountoursPolygonObject(mInputCountours, operationFlag, true);
            }
            
            if (mClippingObject != null)
                mPolygons = PolygonClipper.getCountours(mClippingObject, mInputCountours);

            return mPolygons;
        }


        /// <summary>
        /// Passes the hatch itself as sender.
        /// </summary>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            return Draw(this, render);
        }

        /// <summary>
        /// Samples each child once at the given resolution and caches the list. A cached list is
        /// returned untouched, whatever resolution or tolerance is passed. A zero equality falls
        /// back to Globals.DefaultCompareZEquality. Once any contour is found with varying z, the
        /// rest are only sampled and not tested.
        /// </summary>
        void CalcInputCountours(int curveResolution, double pixelSize, double equality = 0.0)
        {
            if (mInputCountours == null)
            {
                if (equality == 0)
                    equality = Globals.DefaultCompareZEquality;
                mIsAll2d = true;

                mInputCountours = new vdArray<gPoints>();
                foreach (var item in Childs)
                {
                    grElement element = (grElement)item;
                    gPoints sampleCountour = element.GetSamplePoints(curveResolution, pixelSize);

                    //to speedout le' look if the general countourn is 2d
                    if (mIsAll2d)
                    {
                        // firstZ takes the first point's z. A contour with no points leaves the
                        // flag unchanged.
                        double firstZ = 0;
                        int counter = 0;
                        foreach (gPoint pt in sampleCountour)
                        {
                            if (counter == 0)
                                firstZ = pt.z;
                            else if (!Globals.AreEqual(pt.z, firstZ, equality))
                            {
                                mIsAll2d = false;
                                break;
                            }
                            counter++;
                        }
                    }
                    mInputCountours.AddItem(sampleCountour);
                }
            }
        }

        /// <summary>
        /// Passes zero resolution and pixel size. When no contours are cached, this call caches
        /// contours sampled at those values and later draws reuse them. With cached contours the
        /// tolerance is ignored.
        /// </summary>
        public bool Is2D(double equality = 0)
        {
            CalcInputCountours(0, 0, equality);
            return mIsAll2d;
        }

        /// <summary>
        /// Returns Origin unchanged for a missing or solid pattern, even when it is null. For a
        /// real pattern it computes Origin + (-(Origin + pmin) + bmin), which equals bmin - pmin,
        /// where pmin is the pattern-line origin minimum and bmin the contour minimum. It uses that
        /// point only when it lies more than 100000 from the XY origin: pmin (5,5) and bmin
        /// (200000,300) return (199995,295), while a boundary near the origin keeps Origin. The
        /// boundary box comes from the cached contours, so they count only when already sampled.
        /// </summary>
        private gPoint CorrectionOrigin()
        {
            if (_pattern == null || _pattern.IsSolid())
                return Origin;

            gPoint origin = new gPoint();
            gPoint mmorigin = new gPoint();
            if (Origin != null)
            {
                origin = new gPoint(Origin);
                mmorigin = new gPoint(Origin);
            }

            //now style origin for patterns
            Box box = new Box();
            foreach (grPatternLine patline in _pattern._patterns)
            {
                box.AddPoint(patline.Origin);
            }
            // When the pattern-line origins form a normal box its minimum is subtracted as well;
            // otherwise only Origin is negated.
            if (box.IsNormal)
            {
                origin = (mmorigin + box.Min) * -1;
            }
            else
                origin = mmorigin * -1;


            box = new Box();

            if (mInputCountours != null)
            {
                foreach (gPoints pts in mInputCountours)
                {
                    box.AddPoints(pts);
                }
            }

            if (box.IsNormal)
                origin += box.Min;

            if (origin.Distance2D(new gPoint()) > 100000)
                return mmorigin + origin;
            return mmorigin;
        }

        /// <summary>
        /// True only under OpenGL with a non-DPI pattern, when some pattern line would need more
        /// than maxItems scanlines across some clipped polygon; Draw then fills the hatch solid.
        /// Each polygon is moved by the hatch origin, the line origin and its own first z, then
        /// rotated by the negative angle, and its y span is divided by the rotated offset's y. A
        /// span of 1000 with spacing 1 needs 1000 lines, above the 500 Draw passes. mPolygons is
        /// computed first when missing, even if the method then returns false.
        /// </summary>
        private bool IsPatternSolid(vdRender render, gPoint HatchOrigin, int maxItems)
        {
           if (mPolygons == null)
                mPolygons = PolygonClipper.getCountours(mClippingObject, mInputCountours);

            if (!render.IsOpenGLRender || _pattern == null || mPolygons == null)
                return false;

            if (_pattern.IsByDpiy())
                return false;
            foreach (grPatternLine patternLine in _pattern._patterns)
            {
                foreach (gPoints pts in mPolygons)
                {
                    if (pts == null || pts.Count == 0)
                        continue;

                    // matrixAux only rotates. The offset is rotated with it so that its y
                    // component is the spacing between the horizontal scanlines.
                    Matrix matrixAux = new Matrix();
                    Matrix m = new Matrix();
                    gPoint offset = new gPoint(patternLine.Offset);

                    if (HatchOrigin != null)
                        m.TranslateMatrix(-HatchOrigin.x, -HatchOrigin.y, -HatchOrigin.z);
                    //move the hatch orign
                    m.TranslateMatrix(-patternLine.Origin.x, -patternLine.Origin.y, -pts[0].z);

                    //take a rotation matrix
                    matrixAux.RotateZMatrix(-patternLine.Angle);
                    //transform the Offset to point to take the y component
                    offset = matrixAux.Transform(offset);
                    //create a rotation transform for the points
                    if (!Globals.AreEqual(offset.y, 0, 1e-6))
                    {
                        m.Multiply(matrixAux);
                        gPoints mpts2 = pts.GetTransformCopy(m);
                        //caluclate the max min y vector...
                        gPoint minmax = null;
                        MinMaxY(mpts2, ref minmax);
                        if (Math.Abs((minmax.y - minmax.x) / offset.y) > maxItems)
                            return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Checks the same limits as GetSubPolygons: true when there are at most TotalClipCountours
        /// contours and none exceeds TotalCountourSegments points. An empty list passes. In Draw, a
        /// true result keeps the clipper path open.
        /// </summary>
        public static bool TestToTalItemsClip(vdArray<gPoints> inputCountours)
        {
            bool Istest = true; //test to TotalItems Clipping 
            if (inputCountours.Count <= TotalClipCountours)
            {
                foreach (var item in inputCountours)
                {
                    if (item.Count > TotalCountourSegments)
                    {
                        Istest = false;
                        break;
                    }
                }
            }
            else
                Istest = false;
            return Istest;
        }

        /// <summary>
        /// True when the contours combine by a single rule: no flags (which are then filled with
        /// XOr per child), exactly one flag, or all flags XOr. Mixed flags, such as XOr plus
        /// another operation, return false.
        /// </summary>
        private bool isSingleClipping()
        {
            if (operationFlag.Count == 0)
            {
                foreach (var ent in Childs)
                {
                    operationFlag.AddItem(ClippingOperation.XOr);
                }
                return true;
            }
            else if (operationFlag.Count == 1)
                return true;

            foreach (var op in operationFlag)
            {
                if ((ClippingOperation)op != ClippingOperation.XOr)
                    return false;
            }
            return true;
        }

       /// <summary>
       /// Draws the hatch and returns Successed, Break or the render's StatusDraw. Contours are
       /// sampled at the render's curve resolution and the origin is corrected before any path is
       /// chosen. Break is returned when StatusDraw reports it or the message queue has input,
       /// which stops the drawing loops early.
       /// </summary>
       public vdRender.DrawStatus Draw(object sender, vdRender render)
        {
            vdRender.DrawStatus status = vdRender.DrawStatus.Successed;
            // With no boundaries there is nothing to fill, and the caches are not touched.
            if (Childs.Count == 0)
                return vdRender.DrawStatus.Successed;

            CalcInputCountours(render.CurveResolution, render.CurveResPixelSize);
            gPoint HatchOrigin = CorrectionOrigin();

            // True means the contours are within the clipper limits, not that they were clipped.
            // Later steps clear it to send the hatch around the clipper.
            bool isItemsClipped = TestToTalItemsClip(mInputCountours);
            bool AutoLinear = false;
            // A single contour is handled by mode before the general paths. A branch here either
            // returns, fills the cached triangles, or sets AutoLinear.
            if (mInputCountours.Count == 1)
            {
                #region hatch with pattern or not glrender
                // LinearView with a real pattern draws pattern lines in view space. AutoLinear
                // carries this into the toview argument of DrawPatternLines and into the GL flags.
                if (HatchMode == vdRender.HatchingMethod.LinearView
                    && _pattern != null && !_pattern.IsSolid())
                {
                    AutoLinear = true;
                }
                else if (HatchMode == vdRender.HatchingMethod.SolidTriangulation &&
                    (_pattern == null || _pattern.IsSolid()))
                {
                    // A contour with varying z is triangulated only once. The normal points to -z
                    // for a positive signed area and to +z otherwise. The string placed in
                    // mClippingObject keeps the clipper object from being built below, so the
                    // solid branch later draws these cached triangles. A flat contour is left to
                    // the general paths.
                    if (mPolygonsTriangle == null)
                    {
                        if (!mInputCountours[0].Is2D(Globals.DefaultCompareZEquality))
                        {
                            double area = mInputCountours[0].Area();
                            Vector normal = new Vector(0, 0, area > 0 ? -1 : 1);

                            gTriangles triangles = mInputCountours[0].Triangulate(normal);
                            mPolygonsTriangle = new vdArray<gPoints>();

                            foreach (gTriangle tr in triangles)
                            {
                                gPoints pts = new gPoints();
                                pts.Add(tr.P1);
                                pts.Add(tr.P2);
                                pts.Add(tr.P3);
                                mPolygonsTriangle.AddItem(pts);
                            }
                            mClippingObject = "Single3dSolidBoundary";
                        }
                    }
                }
                else if (!isItemsClipped || HatchMode == vdRender.HatchingMethod.SolidFill2d
                    && (_pattern == null || _pattern.IsSolid()))
                {
                    if (render.ActiveRender is vdrawglRender)
                    {
                        UpdateGL_ListElementFlag(render);
                        ((vdrawglRender)render.ActiveRender).DrawHatchedPolyPolygon(sender, mInputCountours, _pattern, HatchOrigin);
                        if (_pattern != null)
                            _pattern.GL_ListElementFlag = vdglTypes.FLAG_ELEMENT.None;
                        return vdRender.DrawStatus.Successed;
                    }
                }
                else if (HatchMode == vdRender.HatchingMethod.AutoNormal
                    && mPolygonsTriangle == null && (!mInputCountours[0].Is2D(Globals.DefaultCompareZEquality)))
                {
                    gPoints inputAux = mInputCountours[0].Clone() as gPoints;
                    Vector normal = inputAux.GetNormal();
                    // A missing normal falls back to a default Vector.
                    if (normal == null)
                        normal = new Vector();
                    Matrix wcs2ecs = new Matrix();
                    wcs2ecs.ApplyWCS2ECS(normal);

                    Matrix inversion = wcs2ecs.GetInvertion();

                    wcs2ecs.Transform(inputAux);

                    vdArray<gPoints> inpts = new vdArray<gPoints>();
                    inpts.AddItem(inputAux);
                    if (operationFlag.Count == 0)
                    {
                        foreach (var ent in Childs)
                        {
                            operationFlag.AddItem(ClippingOperation.XOr);
                        }
                    }
                    mClippingObject = getCountoursPolygonObject(inpts, operationFlag, true);

                    mPolygonsTriangle = PolygonClipper.getCountoursTriangles(mClippingObject, inpts);
                    if (mPolygonsTriangle != null)
                    {
                        foreach (gPoints polyPts in mPolygonsTriangle)
                        {
                            //auto normalized points
                            foreach (gPoint pt in polyPts)
                            {
                                foreach (gPoints inpt in inpts)
                                {
                                    if (inpt.SetZAtPoint2d(pt))
                                        break;
                                }

                            }
                            inversion.Transform(polyPts);
                        }
                        mPolygons = new vdArray<gPoints>();
                        foreach (gPoints polyPts in mPolygonsTriangle)
                        {
                            Matrix m = new Matrix();
                            gPoints pts = m.Transform(polyPts, true);
                            pts.makeClosed();
                            mPolygons.AddItem(pts);
                        }

                    }
                }
                #endregion 
            }

            // When the contours are within limits, combine by a single rule and the hatching is
            // linear (AutoLinear, Linear, or Auto with a real pattern), the clipper is skipped.
            // The clipper stays in use only for one contour on a 2D wire render that is not a
            // vdrawglRender.
            if (isItemsClipped)
            {
                if (isSingleClipping())
                {
                    if (AutoLinear || HatchMode == vdRender.HatchingMethod.Linear ||
                        ((HatchMode == vdRender.HatchingMethod.Auto) && (_pattern != null && !_pattern.IsSolid())))
                    {
                        if (mInputCountours.Count > 1 || (!render.IsWire2d || render.ActiveRender is vdrawglRender))
                            isItemsClipped = false;
                    }
                }
            }
            //getcountoursPolygon object
            if (mClippingObject == null && isItemsClipped)
            {
                mClippingObject = getCountoursPolygonObject(mInputCountours, operationFlag, true);
            }

            // The fill counts as solid when the pattern says so, or when OpenGL would need too
            // many lines. The second test runs only when the first is false.
            bool IsSolidPattern = TestFillAsSolid(render) ||
                IsPatternSolid(render, HatchOrigin, MaxOpeglPatternLines);

            // A single patterned contour on a non-GL render that has a clipping object but skips
            // the clipper is drawn by scanline over the children instead of over the clipped
            // polygons.
            bool HatchViewOpengl = false;
            if (!isItemsClipped && mClippingObject != null && !IsSolidPattern && mInputCountours.Count == 1
                && !(render.ActiveRender is vdrawglRender))
                HatchViewOpengl = true;

            // Clipper path: patterned fills draw per clipped polygon, and solid fills draw
            // triangles.
            if (mClippingObject != null && !HatchViewOpengl)
            {
                if (!IsSolidPattern)
                {
                    if (mPolygons == null) //if mPolygons are not created
                        mPolygons = PolygonClipper.getCountours(mClippingObject, mInputCountours);

                    if (mPolygons != null)
                    {
                        if (_pattern != null)
                        {
                            // Under GL each clipped polygon goes out as its own poly-polygon, with
                            // FROM_TRIANGL_STRIP added to the pattern's list flag. The flag is
                            // reset afterwards, and the status is read once at the end.
                            if (render.ActiveRender is vdrawglRender)
                            {
                                UpdateGL_ListElementFlag(render);
                                if (_pattern != null)
                                    _pattern.GL_ListElementFlag |= vdglTypes.FLAG_ELEMENT.FROM_TRIANGL_STRIP;
                                foreach (gPoints polyPts in mPolygons)
                                {
                                    vdArray<gPoints> polygonAux = new vdArray<gPoints>();
                                    polygonAux.AddItem(polyPts);
                                    ((vdrawglRender)render.ActiveRender).DrawHatchedPolyPolygon(sender, polygonAux, _pattern, HatchOrigin);
                                }
                                if (_pattern != null)
                                    _pattern.GL_ListElementFlag = vdglTypes.FLAG_ELEMENT.None;
                                status = render.StatusDraw;
                            }
                            else
                            {
                                // The pattern is rescaled for the render's DPI first. Then every
                                // pattern line is drawn across every polygon, and Break leaves
                                // both loops.
                                _pattern.ModifyByDpiY(render, vdRenderGlobalProperties.FixedPatternLineOffset * render.PrintPreviewScaleOverAll);

                                foreach (grPatternLine patternLine in _pattern._patterns)
                                {
                                    foreach (gPoints polyPoints in mPolygons)
                                    {
                                        if (status == vdRender.DrawStatus.Break || !render.IsMessageQueEmpty())
                                        {
                                            status = vdRender.DrawStatus.Break;
                                            break;
                                        }
                                        status = DrawPatternLineForBoundary(sender, render, HatchOrigin, patternLine, polyPoints, AutoLinear);
                                    }
                                    if (status == vdRender.DrawStatus.Break)
                                        break;
                                }
                            }
                        }
                    }
                }
                else
                {
                    // Triangles come from the clipper unless already cached, including by the
                    // single-contour branches above. Each is drawn as a triangle strip after a
                    // check for Break.
                    if (mPolygonsTriangle == null)  //if mPolygonsTriangle are not created
                        mPolygonsTriangle = PolygonClipper.getCountoursTriangles(mClippingObject, mInputCountours);

                    if (mPolygonsTriangle != null)
                    {
                        foreach (gPoints pts in mPolygonsTriangle)
                        {
                            status = render.StatusDraw;
                            if (status == vdRender.DrawStatus.Break || !render.IsMessageQueEmpty())
                            {
                                status = vdRender.DrawStatus.Break;
                                break;
                            }
                            render.DrawSolidPolygon(sender, pts, vdRender.PolygonType.TriangleStrip);
                        }
                    }
                }
            }//opengl  
            else if (render.ActiveRender is vdrawglRender)
            {
                UpdateGL_ListElementFlag(render);
                vdglTypes.FLAG_ELEMENT flag = vdglTypes.FLAG_ELEMENT.FILL_ALWAYS;
                if (AutoLinear)
                    flag |= vdglTypes.FLAG_ELEMENT.HATCHVIEW;
                else if (HatchMode != vdRender.HatchingMethod.Linear)
                    flag |= vdglTypes.FLAG_ELEMENT.CLOSE_FIGURE;

                grPattern pattern = _pattern;
                if (IsSolidPattern && HatchMode == vdRender.HatchingMethod.Linear && !Is2D())
                    flag |= vdglTypes.FLAG_ELEMENT.HATCHVIEW;
                else if (!AutoLinear)  //auto linear solid drawing hack for speed
                {
                    if (HatchMode == vdRender.HatchingMethod.Linear)
                        flag |= vdglTypes.FLAG_ELEMENT.HATCHLINEAR;
                    else
                        flag |= vdglTypes.FLAG_ELEMENT.COMPLEX_POLY;
                    if (IsSolidPattern)
                        pattern = null;
                }
                // The pattern's own list flag, set by UpdateGL_ListElementFlag, is merged in and
                // then reset to None.
                if (pattern != null)
                    flag |= pattern.GL_ListElementFlag;
                ((vdrawglRender)render.ActiveRender).DrawHatchedPolyPolygon(sender, mInputCountours, pattern, HatchOrigin, flag, false, null);
                if (pattern != null)
                    pattern.GL_ListElementFlag = vdglTypes.FLAG_ELEMENT.None;
            }
            else if (!IsSolidPattern || AutoLinear)
            {
                grPattern pattern = _pattern;
                if (AutoLinear && IsSolidPattern)
                {
                    pattern = grPattern.defaulPatternDpi;
                    AutoLinear = true;
                }
                pattern.ModifyByDpiY(render, vdRenderGlobalProperties.FixedPatternLineOffset * render.PrintPreviewScaleOverAll);
                

                foreach (grPatternLine patternLine in pattern._patterns)
                {
                    if (status == vdRender.DrawStatus.Break || !render.IsMessageQueEmpty())
                    {
                        status = vdRender.DrawStatus.Break;
                        break;
                    }

                    status = DrawPatternLines(sender, render, patternLine, HatchOrigin, AutoLinear);
                }
            }
            else
            {
                // Solid fill without GL or the clipper: one contour is drawn as a simple polygon.
                // Several contours are filled with dense solid pattern lines, whose crossings pair
                // across all children.
                if (mInputCountours.Count == 1)
                {
                    render.DrawSolidPolygon(sender, mInputCountours[0], vdRender.PolygonType.Simple);
                    status = render.StatusDraw;
                }
                else
                    status = DrawSolidChilds(sender, render);
            }
            return status;
        }

        /// <summary>
        /// Builds the PolygonClipper object. A requested sort is dropped when every flag is the
        /// same. With mixed flags, the contours are reordered together with their flags so that
        /// operations with the higher hash code come first. A single flag, or no sort, passes the
        /// lists unchanged.
        /// </summary>
        static object getCountoursPolygonObject(vdArray<gPoints> inputCountours, vdArray<ClippingOperation> operationFlag, bool sorted)
        {
            if (sorted && operationFlag.Count>0)
            {
                bool foundDiff = false;
                ClippingOperation first = operationFlag[0];
                for (int i = 1; i < operationFlag.Count; i++)
                {
                    if (operationFlag[i] != first)
                    {
                        foundDiff = true;
                        break;
                    }
                }
                if (!foundDiff)
                    sorted = false;
            }

            if (operationFlag.Count == 1 || !sorted)
                return PolygonClipper.getCountoursPolygonObject(inputCountours, operationFlag);
            vdArray<gPoints> sort_inputCountours;
            vdArray<ClippingOperation> sort_operationFlags;
            gPointsFlaged.SortItems(inputCountours, operationFlag, out sort_inputCountours, out sort_operationFlags);
            return PolygonClipper.getCountoursPolygonObject(sort_inputCountours, sort_operationFlags);
        }

        /// <summary>
        /// Fills all children solid at scale 1.
        /// </summary>
        private vdRender.DrawStatus DrawSolidChilds(object sender, vdRender render)
        {
            return DrawSolidChilds(sender, render, 1.0);
        }

        public vdRender.DrawStatus DrawSolidChilds(vdRender render)
        {
            return DrawSolidChilds(this, render);
        }

        /// <summary>
        /// Builds a solid pattern sized from the render's pixel size times scale and the current
        /// matrix properties. Its first line is drawn across every child with no hatch origin;
        /// scale 2, for example, sizes it for twice the pixel size.
        /// </summary>
        private vdRender.DrawStatus DrawSolidChilds(object sender, vdRender render, double scale)
        {
            MatrixProperties prop = render.CurrentMatrix.Properties;
            grPattern SolidPattern = grPattern.CreateSolidForRender(render.PixelSize * scale, prop);
            return DrawPatternLines(sender, render, SolidPattern._patterns[0], null, false);
        }

        public vdRender.DrawStatus DrawSolidChilds(vdRender render, double scale)
        {
            return DrawSolidChilds(this, render, scale);
        }

        /// <summary>
        /// Draws a fill-style pattern inside a closed polygon through a throw-away hatch whose only
        /// child is a polyline built from pts and closed. The pattern is scaled for DPI, and the
        /// pen is replaced by one built from the current color and restored afterwards. Every
        /// pattern line is then scanned across the polygon until Break. The origin is corrected
        /// without sampled contours, so the boundary box does not contribute.
        /// </summary>
        public static vdRender.DrawStatus FillPolygon(object sender, vdRender render, PSFillStyleFlag fillstyle, gPoints pts)
        {
            vdRender.DrawStatus status = vdRender.DrawStatus.Successed;

            grHatch hatch = new grHatch();

            grPLine pline = new grPLine(pts);
            pline.Points.makeClosed();//closed polygon
            hatch.Childs.AddItem(pline);

            switch (fillstyle)
            {
                case PSFillStyleFlag.Checkerboard: hatch._pattern = new grPatternBoxes(); break;
                case PSFillStyleFlag.Crosshatch: hatch._pattern = new grPatternCross(); break;
                case PSFillStyleFlag.Diamonds: hatch._pattern = new grPatternDiagCross(); break;
                case PSFillStyleFlag.HorizontalBars: hatch._pattern = new grPatternHorizontal(); break;
                case PSFillStyleFlag.SlantLeft: hatch._pattern = new grPatternFDiagonal(); break;
                case PSFillStyleFlag.SlantRight: hatch._pattern = new grPatternBDiagonal(); break;
                case PSFillStyleFlag.SquareDots: hatch._pattern = new grPatternSquareDots(); break;
                case PSFillStyleFlag.VerticalBars: hatch._pattern = new grPatternVertical(); break;
            }

            hatch._pattern.ModifyByDpiY(render, vdRenderGlobalProperties.FixedPatternLineOffset * render.PrintPreviewScaleOverAll);

            gPoint HatchOrigin = hatch.CorrectionOrigin();
            render.PushPenstyle(new vdGdiPenStyle(render.PenStyle.color, 255));
            foreach (grPatternLine patternLine in hatch._pattern._patterns)
            {
                if (status == vdRender.DrawStatus.Break || !render.IsMessageQueEmpty())
                {
                    status = vdRender.DrawStatus.Break;
                    break;
                }
                status = hatch.DrawPatternLines(sender, render, patternLine, HatchOrigin, false);
            }
            render.PopPenstyle();

            return status;
        }

        /// <summary>
        /// A null pattern draws nothing and reports Successed. Otherwise only its first pattern
        /// line is drawn across the children.
        /// </summary>
        internal vdRender.DrawStatus DrawSolidChilds(object sender, vdRender render , grPattern Solidpattern)
        {
            vdRender.DrawStatus status = vdRender.DrawStatus.Successed;
            if (Solidpattern != null)
            {
                status = DrawPatternLines(sender, render, Solidpattern._patterns[0], null, false);

            }
            return status;
        }



        /// <summary>
        /// Sets the pattern's GL list flag to COMPLEX_POLY_GL_SOLID_HATCH when a display list is
        /// being built and the non-solid, non-DPI pattern is too dense for the boundary; otherwise
        /// the flag stays None. The larger side of the children's sample box over
        /// GLTotalLineItems_PixelHeight gives a threshold. A line whose spacing is under three
        /// times that, or that needs more than GLTotalLineItems lines, triggers the flag: a
        /// 30000-wide box gives 10, so a spacing of 20 (under 30) turns it solid.
        /// </summary>
        private void UpdateGL_ListElementFlag(vdRender render)
        {
            if (_pattern == null)
                return;

            _pattern.GL_ListElementFlag = vdglTypes.FLAG_ELEMENT.None;

            if (!render.IsCreatingList)
                return;

            if (_pattern.IsSolid())
                return;

            if (_pattern.IsByDpiy())
                return;

            Box box = new Box();
            foreach (grElement child in Childs)
            {
                box.AddPoints(child.GetSamplePoints(render.CurveResolution, render.CurveResPixelSize));
            }

            if (box.IsEmpty)
                return;

            //Factor by screen size
            double maxLenOnScreenPxs = Math.Max(box.Width, box.Height);
            double maxlineHeightOnScreenPxs = maxLenOnScreenPxs / GLTotalLineItems_PixelHeight;

            int i = 0;
            foreach (grPatternLine patternLine in _pattern._patterns)
            {
                // dy reads Offset.x and dx reads Offset.y, so the projection is |sin(-a)·Offset.x
                // + cos(-a)·Offset.y|. For angle 0 and Offset (0,20) it is 20.
                double dy = patternLine.Offset.x;
                double dx = patternLine.Offset.y;

                double cos = Math.Cos(-patternLine.Angle);
                double project = Math.Abs(Math.Sin(-patternLine.Angle) * dy + cos * dx);
                if (project < (maxlineHeightOnScreenPxs*3) || (int)(maxLenOnScreenPxs / project) > GLTotalLineItems)
                {
                    // i only marks that a line failed. Setting it past GLTotalLineItems makes the
                    // test below true.
                    i = GLTotalLineItems * 2;
                    break;
                }
            }
            if (i > GLTotalLineItems)
                _pattern.GL_ListElementFlag = vdglTypes.FLAG_ELEMENT.COMPLEX_POLY_GL_SOLID_HATCH;
        }

        /// <summary>
        /// A null pattern counts as solid.
        /// </summary>
        private bool TestFillAsSolid(vdRender render)
        {
            if (_pattern == null)
                return true;
            return _pattern.IsSolid(render);
        }

        /// <summary>
        /// Packs the minimum y into inpt.x and the maximum y into inpt.y. An existing result is
        /// widened, so calls over several point sets accumulate. With a null inpt and no points it
        /// stays null, which callers check.
        /// </summary>
        private static void MinMaxY(gPoints pts, ref gPoint inpt)
        {
            if (inpt == null && pts.Count > 0)
                inpt = new gPoint(pts[0].y, pts[0].y);

            foreach (gPoint pt in pts)
            {
                if (pt.y < inpt.x)
                    inpt.x = pt.y;
                if (pt.y > inpt.y)
                    inpt.y = pt.y;
            }
        }

        /// <summary>
        /// Draws in world space with no sender.
        /// </summary>
        public static vdRender.DrawStatus DrawPatternLineForBoundary(vdRender render, gPoint HatchOrigin, grPatternLine patLine, gPoints boundary)
        {
            return DrawPatternLineForBoundary(null, render, HatchOrigin, patLine, boundary);
        }

        /// <summary>
        /// Scanline fill of one boundary for one pattern line. The boundary is transformed in place
        /// into the line's frame: hatch origin, line origin, first point's z, rotation by the
        /// negative angle, plus the view matrix when toview. It is mapped back with the inverse at
        /// the end. Empty boundaries, zero-area ones while printing, and lines with zero spacing
        /// draw nothing.
        /// </summary>
        internal static vdRender.DrawStatus DrawPatternLineForBoundary(object sender, vdRender render, gPoint HatchOrigin, grPatternLine patLine, gPoints boundary, bool toview = false)
        {
            vdRender.DrawStatus status = vdRender.DrawStatus.Successed;
            if (boundary == null || boundary.Count == 0)
                return status;

            if(render.IsPrinting && Globals.AreEqual(boundary.Area(), 0, Globals.DefaultAreaEquality))
                return status;

            gPoints points; //points at actual Horizodal line
            Matrix matrix = new Matrix();
            Matrix matrixAux = new Matrix();
            Matrix transform;

            double actualY = 0;
            int iteration = 0;

            Matrix viewMatrix = null;
            // toview maps the origin into view coordinates, so a null origin becomes the view
            // image of (0,0,0).
            if (toview)
            {
                if (HatchOrigin == null)
                    HatchOrigin = new gPoint();
                viewMatrix = render.CurrentMatrix;
                HatchOrigin = viewMatrix.Transform(HatchOrigin);
            }

            gPoint offset = new gPoint(patLine.Offset);
            if (HatchOrigin != null)
                matrixAux.TranslateMatrix(-HatchOrigin.x, -HatchOrigin.y, -HatchOrigin.z);

            //move the hatch orign
            matrixAux.TranslateMatrix(-patLine.Origin.x, -patLine.Origin.y, -boundary[0].z);

            //take a rotation matrix
            matrix.RotateZMatrix(-patLine.Angle);
            //transform the Offset to point to take the y component
            offset = matrix.Transform(offset);
            if (Globals.AreEqual(offset.y, 0, 1e-6))
                return status;

            //create a rotation transform for the points
            matrixAux.Multiply(matrix);
            transform = matrixAux;

            if (toview)
                transform = viewMatrix * matrixAux;

            transform.Transform(boundary);

            gPoint minmax = null;
            MinMaxY(boundary, ref minmax);

            actualY = 0;
            iteration = 0;

            if (minmax == null)
                return status;

            // The first line sits on a multiple of the spacing at or below the range. With min y
            // 7.3 and spacing 2, 7.3 % 2 is 1.3, giving 6 - 2 = 4, then lines at 4, 6, 8 and so on
            // while at most max y. C# % keeps the dividend's sign, so a min of -7.3 gives -7.3 +
            // 1.3 - 2 = -8. A negative spacing starts at or above max y and steps down.
            if (offset.y > 0)
            {
                actualY = minmax.x - (minmax.x % offset.y) - offset.y;
                while (actualY > minmax.x)
                    actualY -= offset.y;
            }
            else
            {
                actualY = minmax.y - (minmax.y % offset.y) - offset.y;
                while (actualY < minmax.y)
                    actualY -= offset.y;
            }

            //iteration of the pattern line
            //should be calculated the number of Horizontal lines step back
            double ditx = actualY / offset.y;

            if (ditx < 0)
                ditx -= 0.5;
            else
                ditx += 0.5;
            //half up in C++ 
            iteration = (int)ditx;

            // The inverse of the frame transform is pushed, after the view matrix when toview, so
            // spans computed in the frame are drawn at their real positions. Both are popped after
            // the loop.
            Matrix invers = matrixAux.GetInvertion();
            if (toview)
                render.PushToViewMatrix();
            render.PushMatrix(invers);
            Matrix invers2 = invers;
            if (toview)
                invers2 = transform.GetInvertion();

            // Spans use a copy of the current pen without a line type. It is popped after the
            // loop.
            vdGdiPenStyle pen = new vdGdiPenStyle(render.PenStyle);
            pen.LineType = null;
            render.PushPenstyle(pen);
            while (offset.y > 0 ? actualY <= minmax.y : actualY >= minmax.x)
            {
                points = new gPoints();
                boundary.GetHorizodalLinePoints(points, actualY);

                // An odd crossing count loses its last point so that the rest pair up as inside
                // spans: crossings 0, 3, 7 and 10 draw 0–3 and 7–10.
                if (points.Count % 2 == 1)
                    points.RemoveLast();
                points.shortAscendingX();

                // While printing, a line whose crossings span at most 1.49 pixels is skipped.
                if (render.IsPrinting && points.Count >= 2 && points[0].Distance2D(points.Last()) / render.PixelSize <= 1.49)
                {
                }
                else
                {
                    for (int i = 0; i < points.Count - 1; i += 2)
                    {
                        status = render.StatusDraw;
                        if (status == vdRender.DrawStatus.Break || !render.IsMessageQueEmpty())
                        {
                            status = vdRender.DrawStatus.Break;
                            break;
                        }
                        patLine.Draw(sender, render, points[i], points[i + 1], offset.x * iteration);//offsetX style for tan filds
                    }
                }
                if (status == vdRender.DrawStatus.Break)
                    break;
                actualY += offset.y;
                iteration++;
            }
            render.PopPenstyle();

            if (toview)
                render.PopMatrix();
            render.PopMatrix();
            // Restores the caller's boundary coordinates. invers2 includes the view matrix when
            // toview.
            invers2.Transform(boundary);

            return status;
        }
        /// <summary>
        /// Pairs a contour with its clipping operation so both move together when sorted. The
        /// private parameterless constructor creates the comparer instance.
        /// </summary>
        class gPointsFlaged: IComparer<gPointsFlaged>
        {
            gPoints mpts;
            ClippingOperation moperationFlag = ClippingOperation.XOr;
            private gPointsFlaged()
            {
            }
            private gPointsFlaged(gPoints pts, ClippingOperation op)
            {
                moperationFlag = op;
                mpts = pts;
            }
            /// <summary>
            /// Expects at least as many flags as contours, and returns new lists in sorted order.
            /// </summary>
            public static void SortItems(vdArray<gPoints> inputCountours, vdArray<ClippingOperation> operationFlags, out vdArray<gPoints> sort_inputCountours, out vdArray<ClippingOperation> sort_operationFlags)
            {
                vdArray<gPointsFlaged> objs = new vdArray<gPointsFlaged>();
                for (int i = 0; i < inputCountours.Count; i++)
                {
                    objs.AddItem(new gPointsFlaged(inputCountours[i], operationFlags[i]));
                }
                objs.Sort(new gPointsFlaged());
                sort_inputCountours = new vdArray<gPoints>();
                sort_operationFlags = new vdArray<ClippingOperation>();

                for (int i= 0;i< objs.Count; i++)
                {
                    sort_inputCountours.AddItem(objs[i].mpts);
                    sort_operationFlags.AddItem(objs[i].moperationFlag);
                }
            }

            /// <summary>
            /// Reference-equal items compare equal. Otherwise the item whose flag has the larger
            /// hash code sorts first: hash codes 0 for x and 2 for y give 1, putting y before x.
            /// </summary>
            public int Compare(gPointsFlaged x, gPointsFlaged y)
            {
                if (x == y) return 0;
                int ret = y.moperationFlag.GetHashCode() - x.moperationFlag.GetHashCode();

                if (ret == 0)
                    return 0;
                if (ret > 0)
                    return 1;
                return -1;
            }
        }

        /// <summary>
        /// Scanline fill over all children together for one pattern line. Each child's sample
        /// points are transformed in place into the line's frame, with no z shift here, and their y
        /// range is gathered. The scan loop samples again without transforming, and the end applies
        /// the inverse, so the code treats each child's samples as one stored set moved back and
        /// forth. Zero spacing draws nothing.
        /// </summary>
        private vdRender.DrawStatus DrawPatternLines(object sender, vdRender render, grPatternLine patLine, gPoint HatchOrigin, bool toview)
        {
            vdRender.DrawStatus status = vdRender.DrawStatus.Successed;

            gPoints mpts; // the boundary points test
            gPoints mpts2; //points at actual Horizodal line
            gPoints mpts3;
            Matrix matrix = new Matrix();
            Matrix matrixAux = new Matrix();
            Matrix transform;

            double actualY = 0;
            int iteration = 0;
            Matrix viewMatrix = null;
            if (toview)
            {
                viewMatrix = render.CurrentMatrix;
                if (HatchOrigin == null)
                    HatchOrigin = new gPoint();
                HatchOrigin = viewMatrix.Transform(HatchOrigin);
            }

            gPoint offset = new gPoint(patLine.Offset);

            if (HatchOrigin != null)
                matrixAux.TranslateMatrix(-HatchOrigin.x, -HatchOrigin.y, -HatchOrigin.z);
            //move the hatch orign
            matrixAux.TranslateMatrix(-patLine.Origin.x, -patLine.Origin.y, 0);

            //take a rotation matrix
            matrix.RotateZMatrix(-patLine.Angle);
            //transform the Offset to point to take the y component
            offset = matrix.Transform(offset);
            if (Globals.AreEqual(offset.y, 0, 1e-6))
                return status;

            //create a rotation transform for the points
            matrixAux.Multiply(matrix);
            transform = matrixAux;
            if (toview)
                transform = viewMatrix * matrixAux;

            gPoint minmax = null;

            foreach (var o in Childs)
            {
                mpts = ((grElement)o).GetSamplePoints(render.CurveResolution, render.CurveResPixelSize);
                transform.Transform(mpts);
                MinMaxY(mpts, ref minmax);
            }

            actualY = 0;
            iteration = 0;

            if (minmax == null)
                return status;

            if (offset.y > 0)
            {
                actualY = minmax.x - (minmax.x % offset.y) - offset.y;
                while (actualY > minmax.x)
                    actualY -= offset.y;
            }
            else
            {
                actualY = minmax.y - (minmax.y % offset.y) - offset.y;
                while (actualY < minmax.y)
                    actualY -= offset.y;
            }

            //iteration of the pattern line
            //should be calculated the number of Horizontal lines step back
            double ditx = actualY / offset.y;

            if (ditx < 0)
                ditx -= 0.5;
            else
                ditx += 0.5;
            //half up in C++ 
            iteration = (int)ditx;

            Matrix invers = matrixAux.GetInvertion();


            if (toview)
                render.PushToViewMatrix();
            render.PushMatrix(invers);

            Matrix invers2 = invers;
            if (toview)
                invers2 = transform.GetInvertion();

            vdGdiPenStyle pen = new vdGdiPenStyle(render.PenStyle);
            pen.LineType = null;
            render.PushPenstyle(pen);
     
            while (offset.y > 0 ? actualY <= minmax.y : actualY >= minmax.x)
            {
                mpts2 = new gPoints();
                foreach (var o in Childs)
                {
                    mpts = ((grElement)o).GetSamplePoints(render.CurveResolution, render.CurveResPixelSize);
                    // Linear, view-space or single-child hatching merges every child's crossings
                    // into one list, sorted and de-duplicated as it grows, so a shared crossing
                    // counts once. Otherwise each child with at least three points is
                    // de-duplicated only within itself before its crossings are appended, so a
                    // point shared by two children stays twice.
                    if (HatchMode == vdRender.HatchingMethod.Linear || toview || Childs.Count == 1)
                    {
                        if (mpts.Count >= 2)
                        {
                            mpts.GetHorizodalLinePoints(mpts2, actualY);
                            mpts2.shortAscendingX();
                            mpts2.RemoveEqualPoints();
                        }
                    }
                    else
                    {
                        if (mpts.Count >= 3)
                        {
                            mpts3 = new gPoints();
                            mpts.GetHorizodalLinePoints(mpts3, actualY);
                            mpts3.shortAscendingX();
                            mpts3.RemoveEqualPoints();
                            foreach (gPoint pt in mpts3)
                                mpts2.Add(pt);
                        }
                    }
                }
                mpts2.shortAscendingX();
                if (HatchMode == vdRender.HatchingMethod.Linear || toview)
                    mpts2.RemoveEqualPoints();

                //if my hatch is a linear then i can draw if i can't draw the hatch with bouderies
                //it is really a simple pattern with more filling lines
                for (int i = 0; i < mpts2.Count - 1; i += 2)
                {
                    status = render.StatusDraw;
                    if (status == vdRender.DrawStatus.Break || !render.IsMessageQueEmpty())
                    {
                        status = vdRender.DrawStatus.Break;
                        break;
                    }
                    patLine.Draw(sender, render, mpts2[i], mpts2[i + 1], offset.x * iteration);//offsetX style for tan filds
                }
                if (status == vdRender.DrawStatus.Break)
                    break;
                actualY += offset.y;
                iteration++;
            }
            render.PopPenstyle();

            if (toview)
                render.PopMatrix();
            render.PopMatrix();
            foreach (var o in Childs)
            {
                mpts = ((grElement)o).GetSamplePoints(render.CurveResolution, render.CurveResPixelSize);
                invers2.Transform(mpts);
            }
            return status;
        }

        /// <summary>
        /// Screen rectangle of the children's sample points projected through the render's
        /// World2Pixelmatrix, truncated to int. Sampling uses PixelSize rather than
        /// CurveResPixelSize.
        /// </summary>
        public Rectangle GetViewRectangle(vdRender render)
        {
            Box box = new Box();

            foreach (var child in Childs)
            {
                gPoints pts = ((grElement)child).GetSamplePoints(render.CurveResolution, render.PixelSize);
                foreach (gPoint pt2d in pts)
                {
                    box.AddPoint(render.World2Pixelmatrix.projectTransform(pt2d));
                }
            }
            return new Rectangle((int)box.Min.x, (int)box.Min.y, (int)box.Width, (int)box.Height);
        }

        /// <summary>
        /// Bounding box of every child sampled at zero resolution and zero pixel size.
        /// </summary>
        public Box GetBoundingBox()
        {
            Box box = new Box();

            foreach (var child in Childs)
            {
                gPoints pts = ((grElement)child).GetSamplePoints(0, 0);
                box.AddPoints(pts);
            }
            return box;
        }

        /// <summary>
        /// Draws each boundary element itself, ignoring the returned status.
        /// </summary>
        public void DrawChildPerigrams(vdRender render)
        {
            foreach (grElement child in Childs)
            {
                child.Draw(render);
            }
        }
    }
}
