namespace MiviTro.DrawElements
{
    using System;
    using System.Drawing;
    using System.Drawing.Drawing2D;
    using System.Drawing.Text;
    using MiviTro.Geometry;
    using MiviTro.Generics;
    using MiviTro.Render;
    using Matrix = MiviTro.Geometry.Matrix;

    /// <summary>
    /// A drawing element: a piece of geometry (polyline, spline, face, text) that can measure
    /// itself, give its sample points and draw itself on a render.
    /// </summary>
    public abstract class grElement : MiviTro.Render.BaseObject, IDrawable
    {
        grElements mChilds;
        /// <summary>The elements this one is made of (the outlines of a hatch or a glyph).</summary>
        public grElements Childs
        {
            get
            {
                if (mChilds == null) mChilds = new grElements();
                return mChilds;
            }
            set { mChilds = value; }
        }
        /// <summary>The extents of the element.</summary>
        public virtual Box GetBox()
        {
            gPoints pts = GetSamplePoints(0, 0);
            return pts == null ? new Box() : pts.GetBox();
        }
        /// <summary>The length along the element.</summary>
        public virtual double GetLength()
        {
            gPoints pts = GetSamplePoints(0, 0);
            return pts == null ? 0.0 : pts.Length();
        }
        /// <summary>The points that approximate the element at the resolution and pixel size.</summary>
        public virtual gPoints GetSamplePoints(int curveResolution, double pixelSize)
        {
            return new gPoints();
        }
        /// <summary>Recomputes what the element caches.</summary>
        public virtual void Update()
        {
        }
        public abstract vdRender.DrawStatus Draw(vdRender render);
    }

    /// <summary>A list of drawing elements.</summary>
    public class grElements : vdArray<grElement>
    {
        public const string classname = "grElements";
    }

    /// <summary>A curve element.</summary>
    public abstract class grCurve : grElement
    {
    }

    /// <summary>
    /// A polyline whose vertexes carry bulges: each bulged segment is an arc.
    /// </summary>
    public class grBulgePline : grCurve
    {
        /// <summary>The vertexes with their bulges.</summary>
        public Vertexes _Vertexes = new Vertexes();
        /// <summary>True when the last vertex joins the first.</summary>
        public bool _isclosed;
        /// <summary>The cached sample points; null until computed.</summary>
        protected gPoints mSamplePoints;

        public grBulgePline()
        {
        }
        public grBulgePline(Vertexes vertexes)
        {
            if (vertexes != null) _Vertexes.AddRange(vertexes);
        }
        /// <summary>
        /// The arc of the bulge of v1 toward v2: its center, radius and angles. False for a
        /// straight segment.
        /// </summary>
        public static bool bulge2Arc(Vertex v1, Vertex v2, ref gPoint center, ref double radius, ref double startAngle, ref double endAngle)
        {
            gPoint c; double r, sa, ea;
            if (!Globals.Bulge2Arc(v1, v2, out c, out r, out sa, out ea)) return false;
            center = c; radius = r; startAngle = sa; endAngle = ea;
            return true;
        }
        public override Box GetBox()
        {
            return GetSamplePoints(0, 0).GetBox();
        }
        public override double GetLength()
        {
            return GetSamplePoints(0, 0).Length();
        }
        public override gPoints GetSamplePoints(int curveResolution, double pixelSize)
        {
            if (_Vertexes.Count == 0) return new gPoints();
            gPoints pts = _Vertexes.GetSamplePoints(curveResolution, pixelSize);
            if (_isclosed && pts.Count > 1 && !pts[0].AreEqual(pts[pts.Count - 1])) pts.Add(new gPoint(pts[0]));
            return pts;
        }
        public override void Update()
        {
            mSamplePoints = null;
        }
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            render.DrawPLine(this, GetSamplePoints(render.CurveResolution, render.CurveResPixelSize));
            return render.StatusDraw;
        }
    }

    /// <summary>
    /// A glyph of a <see cref="grFont"/>: its outlines (closed polylines, in font units where
    /// the ascent is the text height), its box and the advance to the next glyph.
    /// </summary>
    public class grChar : grElement
    {
        public double _gmCellIncX;
        public double _gmCellIncY;
        public double _xMin;
        public double _yMin;
        public double _xMax;
        public double _yMax;

        public override gPoints GetSamplePoints(int curveResolution, double pixelSize)
        {
            gPoints ret = new gPoints();
            foreach (grElement e in Childs) ret.AddRange(e.GetSamplePoints(curveResolution, pixelSize));
            return ret;
        }
        public override Box GetBox()
        {
            return new Box(new gPoint(_xMin, _yMin, 0), new gPoint(_xMax, _yMax, 0));
        }
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            return Draw(render, null);
        }
        /// <summary>Draws the outlines; with a pattern the glyph is filled (even-odd).</summary>
        public vdRender.DrawStatus Draw(vdRender render, grPattern pattern)
        {
            if (pattern == null)
            {
                foreach (grElement e in Childs) e.Draw(render);
                return render.StatusDraw;
            }
            System.Collections.Generic.List<gPoints> contours = new System.Collections.Generic.List<gPoints>();
            foreach (grElement e in Childs)
            {
                gPoints pts = e.GetSamplePoints(render.CurveResolution, render.CurveResPixelSize);
                if (pts != null && pts.Count > 2) contours.Add(pts);
            }
            render.DrawPolyPolygon(this, contours);
            return render.StatusDraw;
        }
    }

    /// <summary>A list of glyphs.</summary>
    public class grChars : vdArray<grChar>
    {
        public const string classname = "grChars";
    }

    /// <summary>
    /// A TrueType font file read through GDI+: its glyphs as outline elements, scaled so the
    /// ascent of the font is 1.
    /// </summary>
    public class grFont : MiviTro.Render.BaseObject
    {
        const float EmSize = 1000f;
        PrivateFontCollection mCollection;
        FontFamily mFamily;
        System.Collections.Generic.Dictionary<int, grChar> mChars = new System.Collections.Generic.Dictionary<int, grChar>();
        public double _Ascent = 1.0;
        public double _Descent = 0.0;
        Box mShapeBox = new Box();

        /// <summary>Reads the font file; throws when it is no font.</summary>
        public grFont(string filename)
        {
            mCollection = new PrivateFontCollection();
            mCollection.AddFontFile(filename);
            if (mCollection.Families.Length == 0) throw new ArgumentException("No font in " + filename);
            mFamily = mCollection.Families[0];
            FontStyle st = mFamily.IsStyleAvailable(FontStyle.Regular) ? FontStyle.Regular : FontStyle.Bold;
            double em = mFamily.GetEmHeight(st);
            double asc = mFamily.GetCellAscent(st);
            double desc = mFamily.GetCellDescent(st);
            // font units of EmSize, scaled so the ascent is 1
            mScale = 1.0 / (EmSize * asc / em);
            _Ascent = 1.0;
            _Descent = -desc / asc;
            mStyle = st;
        }
        double mScale;
        FontStyle mStyle;
        public bool IsNull() { return mFamily == null; }
        /// <summary>The box of all glyphs made so far (font units).</summary>
        public Box ShapeBox { get { return mShapeBox; } }
        /// <summary>The number of glyphs the font has outlines for (in the basic multilingual plane).</summary>
        public int NumGlyphChars()
        {
            return mFamily == null ? 0 : 1;
        }
        /// <summary>The glyph of the character, or null when the font draws nothing for it.</summary>
        public grChar getCharCode(int code)
        {
            if (mFamily == null || code < 0 || code > 0xFFFF) return null;
            grChar ch;
            if (mChars.TryGetValue(code, out ch)) return ch;
            ch = MakeChar((char)code);
            mChars[code] = ch;
            return ch;
        }
        grChar MakeChar(char c)
        {
            grChar ch = new grChar();
            using (GraphicsPath path = new GraphicsPath())
            using (StringFormat sf = new StringFormat(StringFormat.GenericTypographic))
            {
                sf.FormatFlags |= StringFormatFlags.MeasureTrailingSpaces;
                path.AddString(c.ToString(), mFamily, (int)mStyle, EmSize, new PointF(0, 0), sf);
                double ascentUnits = 1.0 / mScale;
                path.Flatten(new System.Drawing.Drawing2D.Matrix(), 1.0f);
                PointF[] pts = path.PathPoints.Length == 0 ? new PointF[0] : path.PathPoints;
                byte[] types = path.PathPoints.Length == 0 ? new byte[0] : path.PathTypes;
                Vertexes cur = null;
                Box box = new Box();
                for (int i = 0; i < pts.Length; i++)
                {
                    byte t = (byte)(types[i] & 0x07);
                    if (t == 0 || cur == null)
                    {
                        cur = new Vertexes();
                        grSPline spl = new grSPline();
                        spl._Vertexes = cur;
                        ch.Childs.AddItem(spl);
                    }
                    // GDI+ y runs down from the top of the cell; glyph y runs up from the base line.
                    double x = pts[i].X * mScale;
                    double y = (ascentUnits - pts[i].Y) * mScale;
                    cur.Add(x, y, 0.0, 0.0);
                    box.AddPoint(x, y, 0.0);
                    if ((types[i] & 0x80) != 0 && cur.Count > 0)
                    {
                        cur.Add(cur[0].x, cur[0].y, 0.0, 0.0);
                        cur = null;
                    }
                }
                using (Bitmap b = new Bitmap(1, 1))
                using (Graphics g = Graphics.FromImage(b))
                using (Font f = new Font(mFamily, EmSize, mStyle, GraphicsUnit.Pixel))
                {
                    SizeF sz = g.MeasureString(c.ToString(), f, new PointF(0, 0), sf);
                    ch._gmCellIncX = sz.Width * mScale;
                }
                ch._gmCellIncY = 0.0;
                if (!box.IsEmpty)
                {
                    ch._xMin = box.Left; ch._yMin = box.Bottom; ch._xMax = box.Right; ch._yMax = box.Top;
                    mShapeBox.AddBox(box);
                }
            }
            return ch;
        }
        public override void Dispose()
        {
            if (mCollection != null) mCollection.Dispose();
            mCollection = null;
            mFamily = null;
        }
    }
}
