using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using MiviTro.Render;

namespace MiviTro.Professional.Actions
{
    /// <summary>
    /// Look and place of the tooltip that actions show beside the cursor (object tooltips, osnap
    /// and polar tracking texts), and its drawing into the render's surface.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IToolTipDisplayProps))]
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class ToolTipDisplayProps : IToolTipDisplayProps
    {
        /// <summary>Where the tooltip stands relative to the cursor.</summary>
        public enum JustifyFlag
        {
            Right_Top = 0,
            Right_Bottom = 1,
            Left_Top = 2,
            Left_Bottom = 3,
        }

        /// <summary>Kinds of action during which the tooltip is not shown.</summary>
        [Flags]
        public enum VisibilityFlag
        {
            Visible = 0,
            HideOnPointActions = 1,
            HideOnSelectActions = 2,
            Hidden = HideOnPointActions | HideOnSelectActions,
        }

        JustifyFlag mJustify = JustifyFlag.Right_Top;
        VisibilityFlag mVisibility = VisibilityFlag.Visible;
        bool mUseReverseOrder = false;
        int mGap = 2;
        Font mFont = new Font("Arial", 8.25f, System.Drawing.FontStyle.Regular);
        Color mTextColor = Color.Black;
        Color mBkColor = Color.FromArgb(255, 255, 225);
        Color mFrameColor = Color.Gray;
        Point mToolTipOffset = new Point(16, 16);

        public ToolTipDisplayProps()
        {
        }

        public ToolTipDisplayProps(JustifyFlag justify)
        {
            mJustify = justify;
        }

        public bool UseReverseOrder { set { mUseReverseOrder = value; } get { return mUseReverseOrder; } }
        public JustifyFlag Justify { set { mJustify = value; } get { return mJustify; } }
        public VisibilityFlag visibility { set { mVisibility = value; } get { return mVisibility; } }
        /// <summary>Pixels between the text and the frame.</summary>
        public int Gap { get { return mGap; } set { mGap = Math.Max(0, value); } }
        public Font FontStyle { get { return mFont; } set { if (value != null) mFont = value; } }
        public Color TextColor { get { return mTextColor; } set { mTextColor = value; } }
        public Color BkColor { get { return mBkColor; } set { mBkColor = value; } }
        public Color FrameColor { get { return mFrameColor; } set { mFrameColor = value; } }
        /// <summary>Distance in pixels from the cursor to the tooltip.</summary>
        public Point ToolTipOffset { get { return mToolTipOffset; } set { mToolTipOffset = value; } }

        public void SetOffsetXY(int x, int y)
        {
            mToolTipOffset = new Point(x, y);
        }

        /// <summary>
        /// Sets the font, the justification and the colours at once; a colour is given as an HTML
        /// name or value ("Red", "#FF0000") or as "r,g,b"; an empty or unreadable one is left as is.
        /// </summary>
        public void Modify(string FontFamilyName, int FontSize, int FontStyle, int Aligment, string TextColor, string BkColor, string FrameColor)
        {
            try
            {
                mFont = new Font(string.IsNullOrEmpty(FontFamilyName) ? mFont.FontFamily.Name : FontFamilyName,
                    FontSize > 0 ? FontSize : mFont.Size, (System.Drawing.FontStyle)FontStyle);
            }
            catch
            {
            }
            if (Enum.IsDefined(typeof(JustifyFlag), Aligment))
                mJustify = (JustifyFlag)Aligment;
            mTextColor = ParseColor(TextColor, mTextColor);
            mBkColor = ParseColor(BkColor, mBkColor);
            mFrameColor = ParseColor(FrameColor, mFrameColor);
        }

        static Color ParseColor(string value, Color defaultColor)
        {
            if (string.IsNullOrEmpty(value))
                return defaultColor;
            string[] parts = value.Split(',');
            int r, g, b;
            if (parts.Length == 3 && int.TryParse(parts[0], out r) && int.TryParse(parts[1], out g) && int.TryParse(parts[2], out b))
                return Color.FromArgb(Math.Min(255, Math.Max(0, r)), Math.Min(255, Math.Max(0, g)), Math.Min(255, Math.Max(0, b)));
            try
            {
                return ColorTranslator.FromHtml(value);
            }
            catch
            {
                return defaultColor;
            }
        }

        /// <summary>
        /// Draws the text in a framed box beside the cursor position (in pixels of the render's
        /// surface). Lines are split at line breaks; with UseReverseOrder the last line comes first.
        /// </summary>
        public void Draw(vdRender render, Point cursor, string text)
        {
            if (render == null || string.IsNullOrEmpty(text) || mVisibility == VisibilityFlag.Hidden)
                return;
            Graphics g = render.graphics;
            if (g == null)
                return;
            string[] lines = text.Replace("\r\n", "\n").Split('\n');
            if (mUseReverseOrder)
                Array.Reverse(lines);
            string str = string.Join(Environment.NewLine, lines);
            SizeF size = g.MeasureString(str, mFont);
            int w = (int)Math.Ceiling(size.Width) + 2 * mGap;
            int h = (int)Math.Ceiling(size.Height) + 2 * mGap;
            int x = cursor.X, y = cursor.Y;
            switch (mJustify)
            {
                case JustifyFlag.Right_Top: x += mToolTipOffset.X; y -= mToolTipOffset.Y + h; break;
                case JustifyFlag.Right_Bottom: x += mToolTipOffset.X; y += mToolTipOffset.Y; break;
                case JustifyFlag.Left_Top: x -= mToolTipOffset.X + w; y -= mToolTipOffset.Y + h; break;
                case JustifyFlag.Left_Bottom: x -= mToolTipOffset.X + w; y += mToolTipOffset.Y; break;
            }
            Rectangle rc = new Rectangle(x, y, w, h);
            using (SolidBrush bk = new SolidBrush(mBkColor))
                g.FillRectangle(bk, rc);
            using (Pen frame = new Pen(mFrameColor))
                g.DrawRectangle(frame, rc);
            using (SolidBrush fore = new SolidBrush(mTextColor))
                g.DrawString(str, mFont, fore, x + mGap, y + mGap);
        }

        public override string ToString()
        {
            return mJustify.ToString();
        }
    }
}
