/*
 * Holds a named set of pattern lines (angle, origin, offset, dashes) for linetypes and fills, and
 * mirrors them into a native pattern handle obtained through vdgl. GetBindPtr builds that handle
 * lazily and caches it; Update only marks it stale and Dispose deletes it, so after changing
 * _patterns a caller must call Update before the next GetBindPtr for the change to reach the
 * native side. Names listed in IsByDpiy mark patterns whose line spacing ModifyByDpiY recomputes
 * from dpi, pixel size and view scale. IsSolid decides when a fill can be drawn solid, and
 * CreateSolidForRender builds a one-line pattern spaced one pixel apart.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Render;

namespace MiviTro.DrawElements
{
    /// <summary>
    /// Represents a pattern element that is used for linetypes and fill
    /// </summary>
    public class grPattern : MiviTro.Render.BaseObject
    {
        static internal grPattern defaulPatternDpi = new grPatternHorizontal();
        internal vdglTypes.FLAG_ELEMENT GL_ListElementFlag = vdglTypes.FLAG_ELEMENT.NOT_BINDED;
        bool BindNeedUpdate = false;
        /// <summary>
        /// Native pattern handle; IntPtr.Zero means nothing has been bound yet or it was deleted by
        /// UpdateBinds(true).
        /// </summary>
        IntPtr BindPtr = IntPtr.Zero;

        /// <summary>
        /// Gets the bind ptr.
        /// </summary>
        /// <param name="vdrawGlContext">The vdraw gl context.</param>
        /// <returns>IntPtr</returns>
        public IntPtr GetBindPtr(IntPtr vdrawGlContext)
        {
            // The cached handle is reused only if one exists and Update has not been called since
            // it was built.
            if (BindPtr != IntPtr.Zero && !BindNeedUpdate)
            {
                return BindPtr;
            }

            BindNeedUpdate = false;
            // The current handle (zero on the first call) is passed in and the returned handle
            // replaces it; the last byte argument is 1 only for the by-dpi names.
            BindPtr = vdgl.BindPattern(vdrawGlContext, BindPtr, IsByDpiy() ? (byte)1 : (byte)0);
            foreach (grPatternLine plines in _patterns)
            {
                // Dashes are copied into a plain double[] because the native call takes an array
                // plus an explicit count.
                double[] dash = new double[plines.Dashes.Count];
                for (int i = 0; i < plines.Dashes.Count; i++)
                {
                    dash[i] = plines.Dashes[i];
                }
                vdgl.AddPatternLine(vdrawGlContext, BindPtr, plines.Angle, plines.Origin.x, plines.Origin.y, plines.Offset.x, plines.Offset.y, (uint)plines.Dashes.Count, dash);
            }

            return BindPtr;
        }

        /// <summary>
        /// Updates the binds.
        /// </summary>
        /// <param name="isDisposing">if set to <c>true</c> [is disposing].</param>
        public void UpdateBinds(bool isDisposing)
        {
            // Disposing deletes the native pattern and clears the flag so that a later GetBindPtr
            // starts from a zero handle; otherwise the rebuild is deferred to the next GetBindPtr.
            if (isDisposing)
            {
                vdgl.DeletePattern(BindPtr);
                BindPtr = IntPtr.Zero;
                BindNeedUpdate = false;
            }
            else
            {
                BindNeedUpdate = true;
            }
        }

        /// <summary>
        /// Updates
        /// </summary>
        public void Update()
        {
            UpdateBinds(false);
        }

        /// <summary>
        /// Releses all resources of the pattern.
        /// </summary>
        public override void Dispose()
        {
            // The base object is released first, then the native pattern is deleted.
            base.Dispose();
            UpdateBinds(true);
        }

        string _name = "Default";
        /// <summary>
        /// Gets or sets the name of the pattern.
        /// </summary>
        /// <value>The name.</value>
        public string Name
        {
            get
            {
                return _name;
            }
            set
            {
                // Null, empty or whitespace-only names are ignored, so the field keeps its
                // previous value, "Default" until a real name is set.
                if (value == null || value.Trim() == "") return;
                _name = value;
            }
        }

        /// <summary>
        /// Gets the pattern lines.
        /// </summary>
        public grPatternLines _patterns = new grPatternLines();

        /// <summary>
        /// Initializes a new instance of the <see cref="grPattern"/> class.
        /// </summary>
        public grPattern()
        {
        }

        /// <summary>
        /// Goes through the Name setter, so a blank name leaves the pattern named "Default".
        /// </summary>
        public grPattern(string name)
        {
            Name = name;
        }

        /// <summary>
        /// Case-insensitive match against nine fixed names; ModifyByDpiY changes only patterns
        /// named here, and IsSolid(render) never treats them as solid.
        /// </summary>
        public bool IsByDpiy()
        {
            return
                (String.Compare(_name, "u10", StringComparison.InvariantCultureIgnoreCase) == 0) ||
                (String.Compare(_name, "u20", StringComparison.InvariantCultureIgnoreCase) == 0) ||
                (String.Compare(_name, "u22", StringComparison.InvariantCultureIgnoreCase) == 0) ||
                (String.Compare(_name, "u11", StringComparison.InvariantCultureIgnoreCase) == 0) ||
                (String.Compare(_name, "u33", StringComparison.InvariantCultureIgnoreCase) == 0) ||
                (String.Compare(_name, "U10_45", StringComparison.InvariantCultureIgnoreCase) == 0) ||
                (String.Compare(_name, "U10_135", StringComparison.InvariantCultureIgnoreCase) == 0) ||
                (String.Compare(_name, "U10_90", StringComparison.InvariantCultureIgnoreCase) == 0) ||
                (String.Compare(_name, "U10_45_135", StringComparison.InvariantCultureIgnoreCase) == 0);
        }

        /// <summary>
        /// Queries the object if it can be considered solid.
        /// </summary>
        public bool IsSolid()
        {
            // A pattern with no lines has nothing to hatch, so it counts as solid whatever its
            // name.
            return
                _patterns.Count == 0 ||
              (String.Compare(_name, "solid", StringComparison.InvariantCultureIgnoreCase) == 0) ||
                (String.Compare(_name, "", StringComparison.InvariantCultureIgnoreCase) == 0)
                ;
        }

        /// <summary>
        /// Checks in order: a by-dpi name is never solid, even with no lines; a pattern solid by
        /// IsSolid() is solid; while the render is creating a list no screen-size test is made and
        /// false is returned; otherwise each line's spacing is measured in pixels.
        /// </summary>
        internal bool IsSolid(vdRender render)
        {
            if (IsByDpiy()) return false;
            bool isSolid = IsSolid();
            if (isSolid) return true;

            if (render.IsCreatingList) return false;

            Matrix transMat = new Matrix();
            MatrixProperties prop = render.CurrentMatrix.Properties;

            double pixelsize = render.PixelSize;
            float dpi = render.DpiY;
            foreach (grPatternLine pl in this._patterns)
            {
                // The offset between neighbouring lines is rotated by the negative line angle,
                // then mapped through the inverse of that rotation combined with the current view
                // matrix; v.Length below is read after this transform.
                gPoint dd = new gPoint(pl.Offset);
                transMat.IdentityMatrix();
                transMat.RotateZMatrix(-pl.Angle);
                dd = transMat.Transform(dd);
                Vector v = new Vector(dd.x, dd.y, 0.0);

                transMat.Invert();
                transMat.Multiply(render.CurrentMatrix);
                transMat.TransformVector(v, false);

                // Spacing in pixels is the view-space length divided by the pixel size. Example:
                // MinPatternLineOffset 0.01, PrintPreviewScaleOverAll 1 and dpi 96 give a
                // threshold of 0.96 pixels; one line spaced more densely than that makes the whole
                // pattern solid.
                if ((v.Length / pixelsize) < vdRenderGlobalProperties.MinPatternLineOffset * render.PrintPreviewScaleOverAll * dpi)
                {
                    isSolid = true;
                }

                if (isSolid) return true;
            }
            return false;
        }

        /// <summary>
        /// Modify the patterns with dashes for better displaying in different dpi
        /// </summary>
        /// <param name="render">A MiviTro.Render.vdRender instance</param>
        /// <param name="PatternLineOffset">The pattern offset in milimeters</param>
        internal void ModifyByDpiY(vdRender render, double PatternLineOffset)
        {
            // Without a render the defaults are 96 dpi, pixel size 1 and a new MatrixProperties
            // created in the overload below.
            if (!IsByDpiy()) return;
            double pixelsize = 1.0;
            float dpi = 96.0f;
            MatrixProperties prop = null;
            //this is the case of dwg's ByDpi pattern , that needs for display:
            if (render != null)
            {
                dpi = render.DpiY;
                pixelsize = render.PixelSize;
                prop = render.CurrentMatrix.Properties;
            }

            this.ModifyByDpiY(dpi, pixelsize, PatternLineOffset, prop);
        }

        /// <summary>
        /// Modify the patterns with dashes for better displaying in different dpi
        /// </summary>
        /// <param name="dpi">The dpi to display the pattern at</param>
        /// <param name="pixelsize">The pixelsize</param>
        /// <param name="PatternLineOffset">The pattern offset in milimeters. If 0 is passed the value from MiviTro.Render.vdRenderGlobalProperties.FixedPatternLineOffset will be used</param>
        /// <param name="matprops">The vdRender.CurrentMatrix.Properties of vdraw.</param>
        public void ModifyByDpiY(float dpi, double pixelsize, double PatternLineOffset, MatrixProperties matprops)
        {
            if (!IsByDpiy()) return;
            // A zero offset is replaced by the global FixedPatternLineOffset.
            if (PatternLineOffset == 0.0) PatternLineOffset = vdRenderGlobalProperties.FixedPatternLineOffset;

            if (matprops == null) matprops = new MatrixProperties();
            double sx = matprops.Scales.x;
            double sy = matprops.Scales.y;
            float pixelsperinchd = dpi;

            gPoint px = new gPoint();
            gPoint scalex = new gPoint();
            gPoint scaley = new gPoint();

            // scalex and scaley are the pixel size along the rotated view axes, divided by the
            // axis scales; sx and sy must be nonzero.
            scalex.x = Math.Cos(matprops.Zangle) * pixelsize / sx;
            scalex.y = Math.Sin(matprops.Zangle) * pixelsize / sx;
            scaley.x = Math.Cos(matprops.Zangle + Globals.HalfPI) * pixelsize / sy;
            scaley.y = Math.Sin(matprops.Zangle + Globals.HalfPI) * pixelsize / sy;

            // Because cos² + sin² = 1, lx reduces to pixelsize / sx and ly to pixelsize / sy, so
            // Zangle does not change them.
            double lx = Math.Sqrt(scalex.x * scalex.x + scalex.y * scalex.y);
            double ly = Math.Sqrt(scaley.x * scaley.x + scaley.y * scaley.y);

            // Example: pixel size 0.5, sx 1, dpi 96 and offset 0.1 give lx = 0.5 × 96 × 0.1 = 4.8
            // drawing units.
            lx = lx * pixelsperinchd * PatternLineOffset;
            ly = ly * pixelsperinchd * PatternLineOffset;
            if ((String.Compare(this._name, "u10", StringComparison.InvariantCultureIgnoreCase) == 0))
            {
                // The offset (-sin a · lx, cos a · ly) is perpendicular to a line drawn at angle
                // a; for a = 0 it is (0, ly), so the next line sits ly above. Each branch expects
                // _patterns to hold every line it indexes, and two-value Dashes where it writes
                // dashes, or the indexing throws.
                _patterns[0].Offset.x = lx * -Math.Sin(_patterns[0].Angle);
                _patterns[0].Offset.y = ly * Math.Cos(_patterns[0].Angle);
                return;
            }
            if ((String.Compare(this._name, "u20", StringComparison.InvariantCultureIgnoreCase) == 0))
            {
                _patterns[0].Offset.x = lx * -Math.Sin(_patterns[0].Angle);
                _patterns[0].Offset.y = ly * Math.Cos(_patterns[0].Angle);
                _patterns[1].Offset.x = lx * -Math.Sin(_patterns[1].Angle);
                _patterns[1].Offset.y = ly * Math.Cos(_patterns[1].Angle);
                return;
            }
            if ((String.Compare(this._name, "u22", StringComparison.InvariantCultureIgnoreCase) == 0))
            {
                _patterns[0].Offset.x = lx * -Math.Sin(_patterns[0].Angle);
                _patterns[0].Offset.y = ly * Math.Cos(_patterns[0].Angle);
                // Dash and gap are each lx long, so a dash repeats every 2·lx.
                _patterns[0].Dashes[0] = lx;
                _patterns[0].Dashes[1] = -lx;
                _patterns[1].Offset.x = lx * -Math.Sin(_patterns[1].Angle);
                _patterns[1].Offset.y = ly * Math.Cos(_patterns[1].Angle);
                _patterns[1].Dashes[0] = lx;
                _patterns[1].Dashes[1] = -lx;
                return;
            }
            if ((String.Compare(this._name, "u11", StringComparison.InvariantCultureIgnoreCase) == 0))
            {
                _patterns[0].Origin.x = 0.0;
                _patterns[0].Origin.y = 0.0;
                _patterns[0].Offset.x = 1.0 * lx * -Math.Sin(_patterns[0].Angle);
                _patterns[0].Offset.y = 1.0 * ly * Math.Cos(_patterns[0].Angle);
                // Half-lx dash, half-lx gap; the second line starts a quarter lx to the right and
                // a quarter ly down, so its dashes are staggered.
                _patterns[0].Dashes[0] = 0.5 * lx;
                _patterns[0].Dashes[1] = -0.5 * lx;
                _patterns[1].Origin.x = 0.25 * lx;
                _patterns[1].Origin.y = -0.25 * ly;
                _patterns[1].Offset.x = 1.0 * lx * -Math.Sin(_patterns[1].Angle);
                _patterns[1].Offset.y = 1.0 * ly * Math.Cos(_patterns[1].Angle);
                _patterns[1].Dashes[0] = 0.5 * lx;
                _patterns[1].Dashes[1] = -0.5 * lx;
                return;
            }

            if ((String.Compare(this._name, "u33", StringComparison.InvariantCultureIgnoreCase) == 0))
            {

                _patterns[0].Origin.x = 0.0;
                _patterns[0].Origin.y = 0.0;
                _patterns[0].Offset.x = 1.0 * lx * -Math.Sin(_patterns[0].Angle);
                _patterns[0].Offset.y = 1.0 * ly * Math.Cos(_patterns[0].Angle);
                // Each of the four lines draws 1/8 of lx and skips 7/8, a period of lx; the third
                // and fourth lines start 1/8 ly higher or 1/8 lx to the right.
                _patterns[0].Dashes[0] = 0.125 * lx;
                _patterns[0].Dashes[1] = -0.875 * lx;
                _patterns[1].Origin.x = 0.0;
                _patterns[1].Origin.y = 0.0;
                _patterns[1].Offset.x = 1.0 * lx * -Math.Sin(_patterns[1].Angle);
                _patterns[1].Offset.y = 1.0 * ly * Math.Cos(_patterns[1].Angle);
                _patterns[1].Dashes[0] = 0.125 * lx;
                _patterns[1].Dashes[1] = -0.875 * lx;
                _patterns[2].Origin.x = 0.0;
                _patterns[2].Origin.y = 0.125 * ly;
                _patterns[2].Offset.x = 1.0 * lx * -Math.Sin(_patterns[2].Angle);
                _patterns[2].Offset.y = 1.0 * ly * Math.Cos(_patterns[2].Angle);
                _patterns[2].Dashes[0] = 0.125 * lx;
                _patterns[2].Dashes[1] = -0.875 * lx;
                _patterns[3].Origin.x = 0.125 * lx;
                _patterns[3].Origin.y = 0.0;
                _patterns[3].Offset.x = 1.0 * lx * -Math.Sin(_patterns[3].Angle);
                _patterns[3].Offset.y = 1.0 * ly * Math.Cos(_patterns[3].Angle);
                _patterns[3].Dashes[0] = 0.125 * lx;
                _patterns[3].Dashes[1] = -0.875 * lx;
                return;
            }

            // These four branches set offsets only and do not return early; since the names
            // differ, at most one of them matches.
            if ((String.Compare(this._name, "U10_45", StringComparison.InvariantCultureIgnoreCase) == 0))
            {
                _patterns[0].Offset.x = lx * -Math.Sin(_patterns[0].Angle);
                _patterns[0].Offset.y = ly * Math.Cos(_patterns[0].Angle);
            }

            if ((String.Compare(this._name, "U10_135", StringComparison.InvariantCultureIgnoreCase) == 0))
            {
                _patterns[0].Offset.x = lx * -Math.Sin(_patterns[0].Angle);
                _patterns[0].Offset.y = ly * Math.Cos(_patterns[0].Angle);
            }

            if ((String.Compare(this._name, "U10_90", StringComparison.InvariantCultureIgnoreCase) == 0))
            {
                _patterns[0].Offset.x = lx * -Math.Sin(_patterns[0].Angle);
                _patterns[0].Offset.y = ly * Math.Cos(_patterns[0].Angle);
            }

            if ((String.Compare(this._name, "U10_45_135", StringComparison.InvariantCultureIgnoreCase) == 0))
            {
                _patterns[0].Offset.x = lx * -Math.Sin(_patterns[0].Angle);
                _patterns[0].Offset.y = ly * Math.Cos(_patterns[0].Angle);
                _patterns[1].Offset.x = lx * -Math.Sin(_patterns[1].Angle);
                _patterns[1].Offset.y = ly * Math.Cos(_patterns[1].Angle);
            }
        }


        /// <summary>
        /// Builds a pattern of one continuous line (no dashes) whose spacing is one pixel in
        /// drawing units, lx = pixelsize / sx and ly = pixelsize / sy, for the current view.
        /// </summary>
        internal static grPattern CreateSolidForRender(double pixelsize, MatrixProperties matprops)
        {

            double sx = matprops.Scales.x;
            double sy = matprops.Scales.y;
            gPoint px = new gPoint();
            gPoint scalex = new gPoint();
            gPoint scaley = new gPoint();

            scalex.x = Math.Cos(matprops.Zangle) * pixelsize / sx;
            scalex.y = Math.Sin(matprops.Zangle) * pixelsize / sx;
            scaley.x = Math.Cos(matprops.Zangle + Globals.HalfPI) * pixelsize / sy;
            scaley.y = Math.Sin(matprops.Zangle + Globals.HalfPI) * pixelsize / sy;

            double lx = Math.Sqrt(scalex.x * scalex.x + scalex.y * scalex.y);
            double ly = Math.Sqrt(scaley.x * scaley.x + scaley.y * scaley.y);

            scalex.SetValue(pixelsize, 0.0, 0);
            scaley.SetValue(pixelsize, pixelsize, 0);
            // The view rotation and scales are undone so that the direction from px to scalex is
            // the screen-horizontal direction expressed in drawing coordinates.
            Matrix tmp = new Matrix(); tmp.RotateZMatrix(-matprops.Zangle);
            tmp.ScaleMatrix(1.0 / sx, 1.0 / sy, 1.0);
            px = tmp.Transform(px);
            scalex = tmp.Transform(scalex);
            scaley = tmp.Transform(scaley);

            // That direction becomes the line angle, so the fill lines run horizontally on screen;
            // the offset below is perpendicular to it, as in ModifyByDpiY.
            double angl = Globals.GetAngle(px, scalex);
            grPattern ret = new grPattern();
            ret._patterns.AddItem(new grPatternLine(angl, 0.0, 0.0, -Math.Sin(angl) * lx, Math.Cos(angl) * ly, new double[0], false));
            return ret;
        }

    }
}
