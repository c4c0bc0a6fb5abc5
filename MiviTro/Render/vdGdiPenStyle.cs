namespace MiviTro.Render
{
    using System;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using MiviTro.Geometry;
    using MiviTro.Generics;
    using Matrix = MiviTro.Geometry.Matrix;

    /// <summary>
    /// The pen a render draws with: colour and transparency, line type and scale, width (in
    /// drawing units or as a line weight), an optional material image and the printing style.
    /// </summary>
    [ComVisible(false)]
    public class vdGdiPenStyle : BaseObject
    {
        public const string classname = "vdGdiPenStyle";
        #region Enums
        /// <summary>Which properties are taken from the pen of the containing block.</summary>
        [Flags]
        public enum ByblockTypeEnum
        {
            None = 0,
            Color = 1,
            LineType = 2,
            LineWeight = 4,
            AlphaBlending = 8,
            All = Color | LineType | LineWeight | AlphaBlending,
        }
        /// <summary>How the width of the pen is given.</summary>
        public enum PenWidthType
        {
            /// <summary>A width in drawing units.</summary>
            Std = 0,
            /// <summary>A line weight in hundredths of a millimetre.</summary>
            LineWeight = 1,
        }
        public enum GradientType
        {
            None = 0,
            Linear = 1,
            LinearInverted = 2,
            Spherical = 3,
            SphericalInverted = 4,
            HemiSpherical = 5,
            HemiSphericalInverted = 6,
        }
        #endregion

        #region Fields
        Color mColor = Color.Black;
        byte mAlphaBlending = 255;
        LineType mLineType = LineType.SolidDefault;
        double mLineTypeScale = 1.0;
        double mWidth;
        PenWidthType mPenWidthType = PenWidthType.Std;
        ImageBind mMaterialBind;
        Matrix mMaterialMatrix;
        vdGdiPenStyleMaterialExtra mExtra = vdGdiPenStyleMaterialExtra.CreateDefault();
        int mIndexId = -1;
        ByblockTypeEnum mByBlockProperties = ByblockTypeEnum.None;
        MiviTro.Professional.vdObjects.vdPrintStyle mPrintingExtra;
        bool mIsImageRepeated = true;
        #endregion

        #region Construction
        public vdGdiPenStyle()
        {
        }
        /// <summary>A copy of the pen the render draws with now.</summary>
        public vdGdiPenStyle(vdRender render)
        {
            if (render != null) CopyFrom(render.PenStyle);
        }
        /// <summary>A copy of the render's pen; with byBlock every property is taken from the block.</summary>
        public vdGdiPenStyle(vdRender render, bool byBlock)
            : this(render)
        {
            if (byBlock) mByBlockProperties = ByblockTypeEnum.All;
        }
        public vdGdiPenStyle(vdGdiPenStyle from)
        {
            CopyFrom(from);
        }
        public vdGdiPenStyle(Color color, byte alphaBlending)
        {
            mColor = color;
            mAlphaBlending = alphaBlending;
        }
        /// <summary>
        /// A pen of the colour; with isStdWidth the width is in drawing units, else a line
        /// weight.
        /// </summary>
        public vdGdiPenStyle(Color color, byte alphaBlending, bool isStdWidth, double width)
            : this(color, alphaBlending)
        {
            if (isStdWidth) SetStdWidth(width);
            else SetLwWidth(width);
        }
        public vdGdiPenStyle(Color color, LineType lineType, double lineTypeScale)
            : this(color, color.A)
        {
            mLineType = lineType;
            mLineTypeScale = lineTypeScale;
        }
        public void CopyFrom(vdGdiPenStyle from)
        {
            if (from == null || ReferenceEquals(from, this)) return;
            mColor = from.mColor;
            mAlphaBlending = from.mAlphaBlending;
            mLineType = from.mLineType;
            mLineTypeScale = from.mLineTypeScale;
            mWidth = from.mWidth;
            mPenWidthType = from.mPenWidthType;
            mMaterialBind = from.mMaterialBind;
            mMaterialMatrix = from.mMaterialMatrix == null ? null : new Matrix(from.mMaterialMatrix);
            mExtra = from.mExtra;
            mIndexId = from.mIndexId;
            mByBlockProperties = from.mByBlockProperties;
            mPrintingExtra = from.mPrintingExtra;
            mIsImageRepeated = from.mIsImageRepeated;
        }
        /// <summary>
        /// A copy of this pen whose ByBlock properties are taken from the block pen.
        /// </summary>
        public vdGdiPenStyle ApplyByBlock(vdGdiPenStyle blockPen)
        {
            if (mByBlockProperties == ByblockTypeEnum.None || blockPen == null) return this;
            vdGdiPenStyle ret = new vdGdiPenStyle(this);
            if ((mByBlockProperties & ByblockTypeEnum.Color) != 0)
            {
                ret.mColor = blockPen.mColor;
                ret.mIndexId = blockPen.mIndexId;
                ret.mMaterialBind = blockPen.mMaterialBind;
                ret.mMaterialMatrix = blockPen.mMaterialMatrix;
            }
            if ((mByBlockProperties & ByblockTypeEnum.LineType) != 0)
            {
                ret.mLineType = blockPen.mLineType;
                ret.mLineTypeScale = blockPen.mLineTypeScale;
            }
            if ((mByBlockProperties & ByblockTypeEnum.LineWeight) != 0)
            {
                ret.mWidth = blockPen.mWidth;
                ret.mPenWidthType = blockPen.mPenWidthType;
            }
            if ((mByBlockProperties & ByblockTypeEnum.AlphaBlending) != 0)
                ret.mAlphaBlending = blockPen.mAlphaBlending;
            ret.mByBlockProperties = blockPen.mByBlockProperties;
            return ret;
        }
        #endregion

        #region Properties
        public Color color { get { return mColor; } set { mColor = value; } }
        /// <summary>0 transparent .. 255 opaque.</summary>
        public byte AlphaBlending { get { return mAlphaBlending; } set { mAlphaBlending = value; } }
        /// <summary>The line type the pen draws with; none (as hatch pattern lines set) is the solid default.</summary>
        public LineType LineType { get { return mLineType; } set { mLineType = value ?? LineType.SolidDefault; } }
        public double LineTypeScale { get { return mLineTypeScale; } set { mLineTypeScale = value; } }
        public PenWidthType PenWidthTypeProp { get { return mPenWidthType; } }
        /// <summary>The width as set: drawing units or line weight.</summary>
        public double Width { get { return mWidth; } }
        public double PenWidth { get { return mWidth; } }
        public ByblockTypeEnum ByBlockProperties { get { return mByBlockProperties; } set { mByBlockProperties = value; } }
        /// <summary>The index of the colour in the palette, -1 for a true colour.</summary>
        public int IndexId { get { return mIndexId; } set { mIndexId = value; } }
        public ImageBind MaterialBind { get { return mMaterialBind; } set { mMaterialBind = value; } }
        public Matrix MaterialMatrix { get { return mMaterialMatrix; } set { mMaterialMatrix = value; } }
        public vdGdiPenStyleMaterialExtra Extra { get { return mExtra; } set { mExtra = value; } }
        public bool IsImageRepeated { get { return mIsImageRepeated; } set { mIsImageRepeated = value; } }
        /// <summary>The print style applied to this pen when printing, or null.</summary>
        public MiviTro.Professional.vdObjects.vdPrintStyle PrintingExtra { get { return mPrintingExtra; } set { mPrintingExtra = value; } }
        /// <summary>True for the palette index of the background colour.</summary>
        public bool IsBackgroundColor { get { return mIndexId == 255; } }
        /// <summary>True for the palette index 7, the colour drawn opposite to the background.</summary>
        public bool IsForgroundColor { get { return mIndexId == 7; } }
        #endregion

        #region Width
        /// <summary>Sets the width in drawing units.</summary>
        public void SetStdWidth(double width)
        {
            mPenWidthType = PenWidthType.Std;
            mWidth = Math.Max(0.0, width);
        }
        /// <summary>Sets a line weight in hundredths of a millimetre (negative values keep the default).</summary>
        public void SetLwWidth(double lineweight)
        {
            mPenWidthType = PenWidthType.LineWeight;
            mWidth = lineweight < 0 ? 0.0 : lineweight;
        }
        /// <summary>Sets a line weight; the render (may be null) is not needed to keep it.</summary>
        public void SetLwWidth(double lineweight, vdRender render)
        {
            SetLwWidth(lineweight);
        }
        /// <summary>
        /// Sets a line weight; the values that go with it (a DoubleArray of the pen's colour index
        /// and its layer's print weight) are not needed to keep it.
        /// </summary>
        public void SetLwWidth(double lineweight, object values)
        {
            SetLwWidth(lineweight);
        }
        /// <summary>The width in pixels on the render (at least 0).</summary>
        public float GetPixelWidth(vdRender render)
        {
            if (mWidth <= 0.0 || render == null) return 0f;
            if (mPenWidthType == PenWidthType.LineWeight)
            {
                if (render.GlobalProperties != null && !render.GlobalProperties.LineWeightDisplay && !render.IsPrinting) return 0f;
                // hundredths of a millimetre to pixels at the render resolution
                return (float)(mWidth / 100.0 / Globals.INCH_MM * render.DpiY * render.PrintPreviewScaleOverAll);
            }
            double ps = render.PixelSize;
            if (ps <= 0.0) return 0f;
            return (float)(mWidth * render.CurrentMatrixScale() / ps);
        }
        /// <summary>
        /// The colour painted for this pen on the render; colour 7 (the foreground of the render's palette)
        /// takes the colour that shows on a background of the render's own, the paper of a print or export.
        /// </summary>
        public Color GetFinalColor(vdRender render)
        {
            if (render == null) return FromArgb(mAlphaBlending, mColor);
            vdGdiPenStyles palette = render.Palette;
            bool foreground = palette != null && palette.Count > 6 && !vdRender.IsColorEmpty(render.BkColor) && palette[6].color.ToArgb() == mColor.ToArgb();
            return render.GetFinalColor(foreground ? render.GetVisibleColor(mColor) : mColor, mAlphaBlending);
        }
        #endregion

        #region Colour helpers
        public static Color FromArgb(byte alpha, Color color)
        {
            return Color.FromArgb(alpha, color.R, color.G, color.B);
        }
        public static Color FromArgb(byte red, byte green, byte blue)
        {
            return Color.FromArgb(255, red, green, blue);
        }
        public static Color FromArgb(byte alpha, byte red, byte green, byte blue)
        {
            return Color.FromArgb(alpha, red, green, blue);
        }
        /// <summary>The luminance grey of the colour, keeping its alpha.</summary>
        public static Color GetGrayColor(Color color)
        {
            int g = (int)Math.Round(color.R * 0.299 + color.G * 0.587 + color.B * 0.114);
            if (g > 255) g = 255;
            return Color.FromArgb(color.A, g, g, g);
        }
        #endregion

        public override bool Equals(object obj)
        {
            vdGdiPenStyle p = obj as vdGdiPenStyle;
            if (p == null) return false;
            return p.mColor.ToArgb() == mColor.ToArgb() && p.mAlphaBlending == mAlphaBlending && Equals(p.mLineType, mLineType)
                && p.mLineTypeScale == mLineTypeScale && p.mWidth == mWidth && p.mPenWidthType == mPenWidthType
                && ReferenceEquals(p.mMaterialBind, mMaterialBind) && p.mByBlockProperties == mByBlockProperties && p.mIndexId == mIndexId;
        }
        public override int GetHashCode()
        {
            return mColor.ToArgb() ^ mAlphaBlending ^ mWidth.GetHashCode() ^ mIndexId;
        }
    }

    /// <summary>
    /// The palette of a render: one pen per colour index, plus the background colour.
    /// </summary>
    [ComVisible(false)]
    public class vdGdiPenStyles : vdArray<vdGdiPenStyle>
    {
        public const string classname = "vdGdiPenStyles";
        Color mBackground = Color.White;
        public Color Background { get { return mBackground; } set { mBackground = value; } }
        /// <summary>
        /// Sets the background; the pens of the foreground index (7) take the colour that shows
        /// on it.
        /// </summary>
        public void SetBkColorFixForground(Color background)
        {
            if (vdRender.IsColorEmpty(background)) return;
            mBackground = background;
            Color fg = Forground;
            foreach (vdGdiPenStyle p in this)
                if (p != null && p.IsForgroundColor) p.color = Color.FromArgb(p.color.A, fg);
        }
        /// <summary>The colour drawn for index 7: black on a light background, white on a dark one.</summary>
        public Color Forground
        {
            get
            {
                return vdRender.ColorDistance(mBackground, Color.Black) > vdRender.ColorDistance(mBackground, Color.White) ? Color.Black : Color.White;
            }
        }
    }
}
