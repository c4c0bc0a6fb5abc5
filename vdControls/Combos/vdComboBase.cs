using System;
using System.Drawing;
using System.Windows.Forms;

namespace vdControls.Combos
{
    /// <summary>
    /// Common ground of the document pickers (colors, layers, line types, line weights): a user control whose
    /// first child is an owner-drawn drop-down list. Each item is drawn as an optional icon and its text.
    /// </summary>
    public abstract class vdComboBase : UserControl
    {
        readonly ComboBox mCombo = new ComboBox();
        Color mBackgroundColor = Color.White;
        Color mTextColor = Color.Black;
        Color mSelectedColor = SystemColors.Highlight;
        bool mShowIconImage = true;
        Font mItemFont;
        bool mFilling;

        protected vdComboBase()
        {
            mCombo.DropDownStyle = ComboBoxStyle.DropDownList;
            mCombo.DrawMode = DrawMode.OwnerDrawFixed;
            mCombo.Dock = DockStyle.Fill;
            mCombo.DrawItem += Combo_DrawItem;
            mCombo.SelectionChangeCommitted += Combo_SelectionChangeCommitted;
            mCombo.DropDown += delegate { FillItems(); };
            Controls.Add(mCombo);
        }

        /// <summary>The inner drop-down list (also the first child control).</summary>
        protected ComboBox Combo { get { return mCombo; } }

        /// <summary>The form that owns the application; kept for the dialogs a picker may open.</summary>
        public Form ApplicationsMainForm { get; set; }

        /// <summary>Back color of the drawn items.</summary>
        public Color BackgroundColor
        {
            get { return mBackgroundColor; }
            set { mBackgroundColor = value; mCombo.Invalidate(); }
        }

        /// <summary>Color of the items' text.</summary>
        public Color TextColor
        {
            get { return mTextColor; }
            set { mTextColor = value; mCombo.Invalidate(); }
        }

        /// <summary>When true each item is drawn with its icon (color swatch, line sample) before its text.</summary>
        public bool ShowIconImage
        {
            get { return mShowIconImage; }
            set { mShowIconImage = value; mCombo.Invalidate(); }
        }

        /// <summary>Back color of the selected (highlighted) item.</summary>
        protected Color SelectedItemColor
        {
            get { return mSelectedColor; }
            set { mSelectedColor = value; mCombo.Invalidate(); }
        }

        /// <summary>Font of the drawn items; the control's font when not set.</summary>
        protected Font ItemFont
        {
            get { return mItemFont ?? Font; }
            set
            {
                mItemFont = value;
                if (value != null) mCombo.ItemHeight = Math.Max(value.Height, 13);
                mCombo.Invalidate();
            }
        }

        /// <summary>Reloads the items from the document, so changes made elsewhere show.</summary>
        public override void Refresh()
        {
            FillItems();
            base.Refresh();
        }

        /// <summary>Clears and refills the list from the document and selects the current value.</summary>
        protected void FillItems()
        {
            if (mFilling) return;
            mFilling = true;
            try
            {
                mCombo.BeginUpdate();
                mCombo.Items.Clear();
                foreach (object item in GetItems()) mCombo.Items.Add(item);
                SelectCurrent();
            }
            finally
            {
                mCombo.EndUpdate();
                mFilling = false;
            }
        }

        /// <summary>Selects the item equal to the current value, adding it when the list lacks it.</summary>
        protected void SelectCurrent()
        {
            object current = GetCurrent();
            if (current == null) { mCombo.SelectedIndex = -1; return; }
            for (int i = 0; i < mCombo.Items.Count; i++)
            {
                if (IsSame(mCombo.Items[i], current)) { mCombo.SelectedIndex = i; return; }
            }
            mCombo.SelectedIndex = mCombo.Items.Add(current);
        }

        /// <summary>The items to list, in order.</summary>
        protected abstract System.Collections.IEnumerable GetItems();
        /// <summary>The value shown as selected, or null.</summary>
        protected abstract object GetCurrent();
        /// <summary>Takes the item the user picked.</summary>
        protected abstract void ItemChosen(object item);
        /// <summary>Text drawn for an item.</summary>
        protected virtual string ItemText(object item) { return item == null ? "" : item.ToString(); }
        /// <summary>Draws the icon of an item in the given box.</summary>
        protected virtual void DrawIcon(Graphics g, Rectangle box, object item) { }
        protected virtual bool IsSame(object listed, object current) { return Equals(listed, current); }

        void Combo_SelectionChangeCommitted(object sender, EventArgs e)
        {
            if (mFilling || mCombo.SelectedIndex < 0) return;
            ItemChosen(mCombo.SelectedItem);
        }

        void Combo_DrawItem(object sender, DrawItemEventArgs e)
        {
            if (e.Index < 0 || e.Index >= mCombo.Items.Count) return;
            object item = mCombo.Items[e.Index];
            bool selected = (e.State & DrawItemState.Selected) == DrawItemState.Selected;
            using (SolidBrush back = new SolidBrush(selected ? mSelectedColor : mBackgroundColor))
                e.Graphics.FillRectangle(back, e.Bounds);
            Rectangle textBox = e.Bounds;
            if (mShowIconImage)
            {
                Rectangle icon = new Rectangle(e.Bounds.Left + 2, e.Bounds.Top + 2, 30, Math.Max(e.Bounds.Height - 4, 1));
                DrawIcon(e.Graphics, icon, item);
                textBox = new Rectangle(icon.Right + 4, e.Bounds.Top, Math.Max(e.Bounds.Right - icon.Right - 4, 1), e.Bounds.Height);
            }
            TextRenderer.DrawText(e.Graphics, ItemText(item), ItemFont, textBox, mTextColor,
                TextFormatFlags.Left | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
        }
    }
}
