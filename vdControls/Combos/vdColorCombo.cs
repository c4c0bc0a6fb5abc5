using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Professional.vdObjects;
using vdControls.Combos;

namespace vdColorComboBox
{
    /// <summary>
    /// Color picker: ByLayer, ByBlock, the document palette's first entries and "More colors..." (a color dialog).
    /// While no UserColor is given it shows and sets the document's active pen color; once a caller gives a
    /// UserColor it is a plain picker whose choice is read back from UserColor.
    /// </summary>
    public class vdColorCombo : vdComboBase
    {
        const string MoreColors = "More colors...";
        const int PaletteEntriesShown = 8;
        vdDocument mDocument;
        vdColor mUserColor;

        /// <summary>The document whose palette and active pen color the picker lists.</summary>
        public vdDocument ColorDocument
        {
            get { return mDocument; }
            set { mDocument = value; FillItems(); }
        }

        /// <summary>The chosen color; the document's active pen color while the caller gave none.</summary>
        public vdColor UserColor
        {
            get
            {
                if (mUserColor == null && mDocument != null) return mDocument.ActivePenColor;
                return mUserColor;
            }
            set { mUserColor = value; FillItems(); }
        }

        /// <summary>Font of the listed colors.</summary>
        public Font ColorFont
        {
            get { return ItemFont; }
            set { ItemFont = value; }
        }

        protected override System.Collections.IEnumerable GetItems()
        {
            List<object> items = new List<object>();
            items.Add(new vdColor(vdColor.ColorType.ByLayer));
            items.Add(new vdColor(vdColor.ColorType.ByBlock));
            if (mDocument != null && mDocument.Palette != null)
            {
                for (int i = 1; i < Math.Min(mDocument.Palette.Count, PaletteEntriesShown); i++)
                {
                    vdColor c = new vdColor();
                    c.Palette = mDocument.Palette;
                    c.ColorIndex = (short)i;
                    items.Add(c);
                }
            }
            items.Add(MoreColors);
            return items;
        }

        protected override object GetCurrent() { return UserColor; }

        protected override bool IsSame(object listed, object current)
        {
            vdColor c = listed as vdColor;
            return c != null && c.Equals((vdColor)current);
        }

        protected override void ItemChosen(object item)
        {
            vdColor chosen = item as vdColor;
            if (chosen == null)
            {
                using (ColorDialog dialog = new ColorDialog())
                {
                    vdColor current = UserColor;
                    if (current != null) dialog.Color = current.SystemColor;
                    if (dialog.ShowDialog(ApplicationsMainForm) != DialogResult.OK) { SelectCurrent(); return; }
                    chosen = new vdColor(dialog.Color);
                }
            }
            if (mUserColor == null && mDocument != null)
                mDocument.ActivePenColor = chosen;
            else
                mUserColor = (vdColor)chosen.Clone();
            FillItems();
        }

        protected override void DrawIcon(Graphics g, Rectangle box, object item)
        {
            vdColor c = item as vdColor;
            if (c == null) return;
            // ByLayer and ByBlock take their color from elsewhere: drawn as an empty frame.
            if (!c.ByLayer && !c.ByBlock)
            {
                using (SolidBrush brush = new SolidBrush(c.SystemColor)) g.FillRectangle(brush, box);
            }
            g.DrawRectangle(Pens.Black, box);
        }
    }
}
