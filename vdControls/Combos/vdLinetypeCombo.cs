using System;
using System.Collections.Generic;
using System.Drawing;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using vdControls.Combos;

namespace vdLinetypeComboBox
{
    /// <summary>Line type picker: lists the document's line types with a sample and sets the chosen one active.</summary>
    public class vdLinetypeCombo : vdComboBase
    {
        vdDocument mDocument;

        /// <summary>The document whose line types are listed.</summary>
        public vdDocument LinetypesDocument
        {
            get { return mDocument; }
            set { mDocument = value; FillItems(); }
        }

        /// <summary>Font of the listed line types.</summary>
        public Font LinetypeFont
        {
            get { return ItemFont; }
            set { ItemFont = value; }
        }

        protected override System.Collections.IEnumerable GetItems()
        {
            List<object> items = new List<object>();
            if (mDocument == null) return items;
            foreach (vdLineType lt in mDocument.LineTypes)
                if (!lt.Deleted) items.Add(lt);
            return items;
        }

        protected override object GetCurrent() { return mDocument == null ? null : mDocument.ActiveLineType; }

        protected override void ItemChosen(object item)
        {
            if (mDocument != null) mDocument.ActiveLineType = (vdLineType)item;
        }

        protected override string ItemText(object item) { return ((vdLineType)item).Name; }

        /// <summary>Draws the dash pattern across the box: dashes (positive lengths), gaps (negative), dots (0).</summary>
        protected override void DrawIcon(Graphics g, Rectangle box, object item)
        {
            vdLineType lt = (vdLineType)item;
            int y = box.Top + box.Height / 2;
            List<double> dashes = new List<double>();
            double total = 0;
            if (lt.Segments != null)
                foreach (LineTypeSegment seg in lt.Segments) { dashes.Add(seg.DashLen); total += Math.Abs(seg.DashLen); }
            if (dashes.Count == 0 || total <= 0)
            {
                g.DrawLine(Pens.Black, box.Left, y, box.Right, y);
                return;
            }
            // One pattern is scaled to a third of the box, so the sample shows it about three times.
            double scale = box.Width / 3.0 / total;
            float x = box.Left;
            while (x < box.Right)
            {
                foreach (double d in dashes)
                {
                    float len = (float)(Math.Abs(d) * scale);
                    float end = Math.Min(x + len, box.Right);
                    if (d > 0) g.DrawLine(Pens.Black, x, y, end, y);
                    else if (d == 0) g.FillRectangle(Brushes.Black, x, y, 1, 1);
                    x = (d == 0) ? x + 2 : end;
                    if (x >= box.Right) break;
                }
            }
        }
    }
}
