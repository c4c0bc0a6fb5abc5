using System.Collections.Generic;
using System.Drawing;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using vdControls.Combos;

namespace vdLayersComboBox
{
    /// <summary>Layer picker: lists the document's layers with their colors and sets the chosen one active.</summary>
    public class vdLayersCombo : vdComboBase
    {
        vdDocument mDocument;

        /// <summary>The document whose layers are listed.</summary>
        public vdDocument LayersDocument
        {
            get { return mDocument; }
            set { mDocument = value; FillItems(); }
        }

        /// <summary>Font of the listed layers.</summary>
        public Font LayerFont
        {
            get { return ItemFont; }
            set { ItemFont = value; }
        }

        protected override System.Collections.IEnumerable GetItems()
        {
            List<object> items = new List<object>();
            if (mDocument == null) return items;
            foreach (vdLayer layer in mDocument.Layers)
                if (!layer.Deleted) items.Add(layer);
            return items;
        }

        protected override object GetCurrent() { return mDocument == null ? null : mDocument.ActiveLayer; }

        protected override void ItemChosen(object item)
        {
            if (mDocument != null) mDocument.ActiveLayer = (vdLayer)item;
        }

        protected override string ItemText(object item) { return ((vdLayer)item).Name; }

        protected override void DrawIcon(Graphics g, Rectangle box, object item)
        {
            vdLayer layer = (vdLayer)item;
            // A layer that is off or frozen shows a gray frame only.
            if (layer.On && !layer.Frozen && layer.PenColor != null)
            {
                using (SolidBrush brush = new SolidBrush(layer.PenColor.SystemColor)) g.FillRectangle(brush, box);
                g.DrawRectangle(Pens.Black, box);
            }
            else
                g.DrawRectangle(Pens.Gray, box);
        }
    }
}
