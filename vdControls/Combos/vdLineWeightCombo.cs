using System;
using System.Collections.Generic;
using System.Drawing;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;
using vdControls.Combos;

namespace vdLineWeightComboBox
{
    /// <summary>Raised when the user picks a line weight.</summary>
    public delegate void LineWeightSelectedEventHandler(object sender);

    /// <summary>
    /// Line weight picker: ByLayer, ByBlock, Default and the widths in hundredths of a millimetre, each with a
    /// sample line. While no UserLineWeight is given it shows and sets the document's active line weight; once
    /// a caller gives one it is a plain picker whose choice is read back from UserLineWeight.
    /// </summary>
    public class vdLineWeightCombo : vdComboBase
    {
        vdDocument mDocument;
        VdConstLineWeight mUserLineWeight = VdConstLineWeight.LW_BYLAYER;
        bool mUserGiven;

        public vdLineWeightCombo()
        {
            SelectedItemColor = Color.LightBlue;
        }

        /// <summary>Raised after the user picked a line weight.</summary>
        public event LineWeightSelectedEventHandler LineWeightSelected;

        /// <summary>The document whose active line weight the picker shows.</summary>
        public vdDocument LineWeightDocument
        {
            get { return mDocument; }
            set { mDocument = value; FillItems(); }
        }

        /// <summary>The chosen line weight; the document's active one while the caller gave none.</summary>
        public VdConstLineWeight UserLineWeight
        {
            get
            {
                if (!mUserGiven && mDocument != null) return mDocument.ActiveLineWeight;
                return mUserLineWeight;
            }
            set { mUserLineWeight = value; mUserGiven = true; FillItems(); }
        }

        /// <summary>Font of the listed line weights.</summary>
        public Font LineWeightFont
        {
            get { return ItemFont; }
            set { ItemFont = value; }
        }

        /// <summary>How many line weights the open list shows before it scrolls.</summary>
        public int MaxNumberOfLineWeightsShown
        {
            get { return Combo.MaxDropDownItems; }
            set { Combo.MaxDropDownItems = Math.Max(1, value); }
        }

        /// <summary>Back color of the highlighted line weight.</summary>
        public Color SelectedLineWeightColor
        {
            get { return SelectedItemColor; }
            set { SelectedItemColor = value; }
        }

        protected override System.Collections.IEnumerable GetItems()
        {
            List<object> items = new List<object>();
            items.Add(VdConstLineWeight.LW_BYLAYER);
            items.Add(VdConstLineWeight.LW_BYBLOCK);
            items.Add(VdConstLineWeight.LW_DOCUMENTDEFAULT);
            List<int> widths = new List<int>();
            foreach (VdConstLineWeight w in Enum.GetValues(typeof(VdConstLineWeight)))
                if ((int)w >= 0) widths.Add((int)w);
            widths.Sort();
            foreach (int w in widths) items.Add((VdConstLineWeight)w);
            return items;
        }

        protected override object GetCurrent() { return UserLineWeight; }

        protected override void ItemChosen(object item)
        {
            VdConstLineWeight chosen = (VdConstLineWeight)item;
            if (!mUserGiven && mDocument != null)
                mDocument.ActiveLineWeight = chosen;
            else
                mUserLineWeight = chosen;
            if (LineWeightSelected != null) LineWeightSelected(this);
        }

        protected override string ItemText(object item)
        {
            VdConstLineWeight w = (VdConstLineWeight)item;
            switch (w)
            {
                case VdConstLineWeight.LW_BYLAYER: return "ByLayer";
                case VdConstLineWeight.LW_BYBLOCK: return "ByBlock";
                case VdConstLineWeight.LW_DOCUMENTDEFAULT: return "Default";
            }
            return ((int)w / 100.0).ToString("0.00") + " mm";
        }

        /// <summary>Draws a line as thick as the weight at 96 dpi (at least one pixel).</summary>
        protected override void DrawIcon(Graphics g, Rectangle box, object item)
        {
            int w = (int)(VdConstLineWeight)item;
            float px = w > 0 ? Math.Max(1f, (float)(w / 100.0 / 25.4 * 96.0)) : 1f;
            px = Math.Min(px, box.Height);
            using (Pen pen = new Pen(TextColor, px))
                g.DrawLine(pen, box.Left, box.Top + box.Height / 2f, box.Right, box.Top + box.Height / 2f);
        }
    }
}
