// Stands in for DevExpress (commercial WinForms/reporting suite): shared value types, enums and appearance objects
// (DevExpress.Utils, DevExpress.Drawing, DevExpress.Data). Written from the calls the VB parts make.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True = 0, False = 1, Default = 2 }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }
    public enum WordWrap { Default, Wrap, NoWrap }
    public enum Trimming { Default, None, Character, Word, EllipsisCharacter, EllipsisWord, EllipsisPath }
    public enum FormatType { None, Numeric, DateTime, Custom }
    public enum Locations { Default, Top, Bottom, Left, Right }

    /// <summary>A point in report units.</summary>
    public struct PointFloat
    {
        public PointFloat(float x, float y) { X = x; Y = y; }
        public float X { get; set; }
        public float Y { get; set; }
        public static implicit operator PointF(PointFloat p) => new PointF(p.X, p.Y);
        public static implicit operator PointFloat(PointF p) => new PointFloat(p.X, p.Y);
        public override string ToString() => "{X=" + X + ", Y=" + Y + "}";
    }

    public class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
        public VertAlignment VAlignment { get; set; }
        public WordWrap WordWrap { get; set; }
        public Trimming Trimming { get; set; }

        public StringFormat GetStringFormat()
        {
            var f = new StringFormat();
            f.Alignment = HAlignment == HorzAlignment.Center ? StringAlignment.Center : HAlignment == HorzAlignment.Far ? StringAlignment.Far : StringAlignment.Near;
            f.LineAlignment = VAlignment == VertAlignment.Top ? StringAlignment.Near : VAlignment == VertAlignment.Bottom ? StringAlignment.Far : StringAlignment.Center;
            if (WordWrap == WordWrap.NoWrap) f.FormatFlags |= StringFormatFlags.NoWrap;
            // Only EllipsisCharacter trimming reaches the StringFormat in this stub, and every
            // other Trimming value leaves the GDI+ default, whereas the suite's TextOptions turns
            // each Trimming value into its matching StringTrimming.
            if (Trimming == Trimming.EllipsisCharacter) f.Trimming = StringTrimming.EllipsisCharacter;
            return f;
        }

        public ContentAlignment ToContentAlignment()
        {
            int h = HAlignment == HorzAlignment.Center ? 1 : HAlignment == HorzAlignment.Far ? 2 : 0;
            int v = VAlignment == VertAlignment.Top ? 0 : VAlignment == VertAlignment.Bottom ? 2 : 1;
            return (ContentAlignment)(1 << (v * 4 + h));
        }
    }

    public class AppearanceOptions
    {
        public bool UseFont { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseBackColor { get; set; }
        public bool UseBorderColor { get; set; }
        public bool UseTextOptions { get; set; }
        public bool UseImage { get; set; }
    }

    /// <summary>Font, colours and text layout of an editor, grid cell or caption.</summary>
    public class AppearanceObject
    {
        Font font;
        Color foreColor = Color.Empty, backColor = Color.Empty;
        public event EventHandler Changed;
        public AppearanceOptions Options { get; } = new AppearanceOptions();
        public TextOptions TextOptions { get; } = new TextOptions();
        public Font Font { get => font ?? Control.DefaultFont; set { font = value; Options.UseFont = value != null; OnChanged(); } }
        public Color ForeColor { get => foreColor; set { foreColor = value; Options.UseForeColor = !value.IsEmpty; OnChanged(); } }
        public Color BackColor { get => backColor; set { backColor = value; Options.UseBackColor = !value.IsEmpty; OnChanged(); } }
        public Color BackColor2 { get; set; }
        public Color BorderColor { get; set; }
        public bool IsFontSet => font != null;
        FontStyle fontStyleDelta;
        public FontStyle FontStyleDelta { get => fontStyleDelta; set { fontStyleDelta = value; Options.UseFont = true; OnChanged(); } }
        static readonly Dictionary<Tuple<string, float, FontStyle>, Font> styledFonts = new Dictionary<Tuple<string, float, FontStyle>, Font>();
        /// <summary>The font with FontStyleDelta added, one shared font a style.</summary>
        public Font GetFont()
        {
            var f = Font;
            if (fontStyleDelta == FontStyle.Regular || (f.Style & fontStyleDelta) == fontStyleDelta) return f;
            var key = Tuple.Create(f.Name, f.Size, f.Style | fontStyleDelta);
            lock (styledFonts)
            {
                if (!styledFonts.TryGetValue(key, out var s)) styledFonts[key] = s = new Font(f.FontFamily, f.Size, key.Item3, f.Unit);
                return s;
            }
        }
        void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);

        /// <summary>
        /// This stub copies only the font, style delta, fore and back colours, three Use flags and
        /// the text options. BackColor2, BorderColor and the UseBorderColor, UseTextOptions and
        /// UseImage flags keep their old values, unlike the suite's Assign, which copies the whole
        /// appearance.
        /// </summary>
        public void Assign(AppearanceObject other)
        {
            if (other == null) return;
            font = other.font; fontStyleDelta = other.fontStyleDelta; foreColor = other.foreColor; backColor = other.backColor;
            Options.UseFont = other.Options.UseFont; Options.UseForeColor = other.Options.UseForeColor; Options.UseBackColor = other.Options.UseBackColor;
            TextOptions.HAlignment = other.TextOptions.HAlignment; TextOptions.VAlignment = other.TextOptions.VAlignment;
            TextOptions.WordWrap = other.TextOptions.WordWrap; TextOptions.Trimming = other.TextOptions.Trimming;
        }

        public void DrawString(GraphicsCache cache, string text, Rectangle bounds, StringFormat format)
        {
            using (var b = new SolidBrush(foreColor.IsEmpty ? Color.Black : foreColor))
                cache.Graphics.DrawString(text, GetFont(), b, bounds, format ?? TextOptions.GetStringFormat());
        }
        public void DrawString(GraphicsCache cache, string text, Rectangle bounds) => DrawString(cache, text, bounds, null);
        public void FillRectangle(GraphicsCache cache, Rectangle bounds)
        {
            using (var b = new SolidBrush(backColor.IsEmpty ? Color.White : backColor)) cache.Graphics.FillRectangle(b, bounds);
        }
    }

    /// <summary>Wraps the Graphics a custom-draw handler paints on.</summary>
    public class GraphicsCache
    {
        public GraphicsCache(Graphics g) { Graphics = g; }
        public Graphics Graphics { get; }
        public void FillRectangle(Brush brush, Rectangle r) => Graphics.FillRectangle(brush, r);
        public void FillRectangle(Color color, Rectangle r) { using (var b = new SolidBrush(color)) Graphics.FillRectangle(b, r); }
        public void DrawString(string s, Font font, Brush brush, Rectangle r, StringFormat f) => Graphics.DrawString(s, font, brush, r, f);
    }

    /// <summary>
    /// Empty in this stub, so it holds no title or content items, unlike the suite's SuperToolTip,
    /// which carries them for rich hints.
    /// </summary>
    public class SuperToolTip { }

    /// <summary>Shows tool tips for the controls that name it.</summary>
    public class ToolTipController : Component
    {
        readonly ToolTip tip = new ToolTip();
        public ToolTipController() { }
        public ToolTipController(IContainer container) { container?.Add(this); }
        public static ToolTipController DefaultController { get; } = new ToolTipController();
        public int InitialDelay { get => tip.InitialDelay; set => tip.InitialDelay = value; }
        public int AutoPopDelay { get => tip.AutoPopDelay; set => tip.AutoPopDelay = value; }
        public void SetToolTip(Control c, string text) => tip.SetToolTip(c, text);
        public void ShowHint(string text, Point screenPoint) { var f = Form.ActiveForm; if (f != null) tip.Show(text, f, f.PointToClient(screenPoint), tip.AutoPopDelay); }
        public void HideHint() { var f = Form.ActiveForm; if (f != null) tip.Hide(f); }
        protected override void Dispose(bool disposing) { if (disposing) tip.Dispose(); base.Dispose(disposing); }
    }
}

namespace DevExpress.Utils.Behaviors
{
    /// <summary>Holds behaviours attached to controls; the program attaches none that need work here.</summary>
    public class BehaviorManager : Component, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public BehaviorManager() { }
        public BehaviorManager(IContainer container) { container?.Add(this); }
    }
}

namespace DevExpress.Drawing
{
    [Flags] public enum DXFontStyle { Regular = 0, Bold = 1, Italic = 2, Underline = 4, Strikeout = 8 }
    public enum DXGraphicsUnit { World = 0, Display = 1, Pixel = 2, Point = 3, Inch = 4, Document = 5, Millimeter = 6 }
    public enum DXDashStyle { Solid, Dash, Dot, DashDot, DashDotDot, Custom }

    public class DXFontAdditionalProperty
    {
        public DXFontAdditionalProperty() { }
        public DXFontAdditionalProperty(string name, object value) { Name = name; Value = value; }
        public string Name { get; set; }
        public object Value { get; set; }
    }

    /// <summary>A font description that converts to and from System.Drawing.Font.</summary>
    public class DXFont
    {
        public DXFont(string name, float size) : this(name, size, DXFontStyle.Regular, DXGraphicsUnit.Point) { }
        public DXFont(string name, float size, DXFontStyle style) : this(name, size, style, DXGraphicsUnit.Point) { }
        public DXFont(string name, float size, DXFontStyle style, DXGraphicsUnit unit)
        { Name = name; Size = size; Style = style; Unit = unit; AdditionalProperties = new DXFontAdditionalProperty[0]; }
        public DXFont(string name, float size, DXFontStyle style, DXGraphicsUnit unit, byte gdiCharSet)
            : this(name, size, style, unit, new[] { new DXFontAdditionalProperty("GdiCharSet", gdiCharSet) }) { }
        public DXFont(string name, float size, DXFontStyle style, DXGraphicsUnit unit, DXFontAdditionalProperty[] additionalProperties)
            : this(name, size, style, unit) { AdditionalProperties = additionalProperties ?? new DXFontAdditionalProperty[0]; }
        public DXFont(DXFont prototype, DXFontStyle style) : this(prototype.Name, prototype.Size, style, prototype.Unit) { }

        public string Name { get; }
        public float Size { get; }
        public DXFontStyle Style { get; }
        public DXGraphicsUnit Unit { get; }
        public DXFontAdditionalProperty[] AdditionalProperties { get; }
        public bool Bold => (Style & DXFontStyle.Bold) != 0;
        public bool Italic => (Style & DXFontStyle.Italic) != 0;
        public bool Underline => (Style & DXFontStyle.Underline) != 0;
        public bool Strikeout => (Style & DXFontStyle.Strikeout) != 0;
        public float SizeInPoints => Unit == DXGraphicsUnit.Pixel ? Size * 72f / 96f : Unit == DXGraphicsUnit.Inch ? Size * 72f :
            Unit == DXGraphicsUnit.Millimeter ? Size * 72f / 25.4f : Unit == DXGraphicsUnit.Document ? Size * 72f / 300f : Size;

        public Font ToFont()
        {
            try { return new Font(Name, Size, (FontStyle)(int)Style, (GraphicsUnit)(int)Unit); }
            catch (ArgumentException) { return new Font(FontFamily.GenericSansSerif, Size, (FontStyle)(int)Style, (GraphicsUnit)(int)Unit); }
        }
        public static DXFont FromFont(Font f) => f == null ? null : new DXFont(f.Name, f.Size, (DXFontStyle)(int)f.Style, (DXGraphicsUnit)(int)f.Unit);
        public static implicit operator Font(DXFont f) => f?.ToFont();
        public static implicit operator DXFont(Font f) => FromFont(f);
        public override string ToString() => Name + ", " + Size + "pt" + (Style == DXFontStyle.Regular ? "" : ", " + Style);
    }

    public class DXMargins
    {
        public DXMargins() { }
        public DXMargins(float left, float right, float top, float bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public float Left { get; set; }
        public float Right { get; set; }
        public float Top { get; set; }
        public float Bottom { get; set; }
        public static implicit operator System.Drawing.Printing.Margins(DXMargins m) =>
            new System.Drawing.Printing.Margins((int)Math.Round(m.Left), (int)Math.Round(m.Right), (int)Math.Round(m.Top), (int)Math.Round(m.Bottom));
        public static implicit operator DXMargins(System.Drawing.Printing.Margins m) => new DXMargins(m.Left, m.Right, m.Top, m.Bottom);
    }
}

namespace DevExpress.Drawing.Printing
{
    /// <summary>
    /// This stub declares only six paper kinds, while the suite's DXPaperKind lists many more
    /// sizes. Their numbers agree with System.Drawing.Printing.PaperKind, so a cast between the two
    /// keeps the same size.
    /// </summary>
    public enum DXPaperKind { Custom = 0, Letter = 1, Legal = 5, A3 = 8, A4 = 9, A5 = 11 }
}

namespace DevExpress.Data
{
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }
}

namespace DevExpress.LookAndFeel
{
    public class UserLookAndFeel
    {
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel();
        public string SkinName { get; set; } = "Default";
        public bool UseDefaultLookAndFeel { get; set; } = true;
        /// <summary>
        /// In this stub only the name is stored and no control is repainted or restyled, whereas
        /// the suite's SetSkinStyle switches the applied skin for every control that follows the
        /// default look and feel.
        /// </summary>
        public void SetSkinStyle(string skinName) { SkinName = skinName; }
    }

    /// <summary>Holds the application-wide skin name; WinForms draws its own look here.</summary>
    public class DefaultLookAndFeel : Component
    {
        public DefaultLookAndFeel() { }
        public DefaultLookAndFeel(IContainer container) { container?.Add(this); }
        public UserLookAndFeel LookAndFeel => UserLookAndFeel.Default;
    }
}

namespace DevExpress.Images
{
    /// <summary>Named images of the suite's icon gallery; the gallery is not shipped, so each name gives a plain generated glyph.</summary>
    public class ImageResourceCache
    {
        public static ImageResourceCache Default { get; } = new ImageResourceCache();
        readonly Dictionary<string, Image> cache = new Dictionary<string, Image>(StringComparer.OrdinalIgnoreCase);
        public Image GetImage(string name)
        {
            if (name == null) return null;
            if (!cache.TryGetValue(name, out var img))
            {
                int size = name.Contains("16x16") ? 16 : 32;
                var bmp = new Bitmap(size, size);
                using (var g = Graphics.FromImage(bmp))
                {
                    g.Clear(Color.Transparent);
                    int h = name.GetHashCode();
                    using (var b = new SolidBrush(Color.FromArgb(255, 64 + (h & 0x7F), 64 + ((h >> 8) & 0x7F), 64 + ((h >> 16) & 0x7F))))
                        g.FillEllipse(b, 1, 1, size - 3, size - 3);
                }
                cache[name] = img = bmp;
            }
            return img;
        }
    }
}
