/*
 * Two list controls edit an enum value in a drop-down: the caller passes the current value and
 * enum type to SetEnumValue, then reads EnumValue once the drop-down closes. EnumListBox keeps one
 * value, taken from the clicked name, and closes the drop-down through the stored editor service.
 * FlagCheckedListBox shows a box for each nonzero member and rebuilds the value as the OR of the
 * checked members whenever a box changes. It ignores the editor service, so the list stays open
 * while boxes are toggled.
 */
using System;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace MiviTro.Serialize
{
    /// <summary>The drop-down list FlagEnumUIEditor shows to edit an enum value.</summary>
    public interface IEnumDropDownControl : IDisposable
    {
        /// <summary>Fills the list with the values of enumType and selects value.</summary>
        void SetEnumValue(object value, Type enumType);
        /// <summary>The editor service that closes the drop-down.</summary>
        void SetWindowServiceProvider(IWindowsFormsEditorService service);
        /// <summary>The value chosen.</summary>
        Enum EnumValue { get; }
    }

    /// <summary>A single-choice list of the values of an enum; a click picks one and closes the drop-down.</summary>
    public class EnumListBox : ListBox, IEnumDropDownControl
    {
        Type mEnumType;
        Enum mValue;
        IWindowsFormsEditorService mService;

        public EnumListBox()
        {
            BorderStyle = BorderStyle.None;
            IntegralHeight = false;
        }

        public void SetEnumValue(object value, Type enumType)
        {
            mEnumType = enumType;
            mValue = value as Enum;
            Items.Clear();
            foreach (string name in Enum.GetNames(enumType))
            {
                int i = Items.Add(name);
                // A value whose text equals no member name leaves nothing selected.
                if (mValue != null && string.Compare(name, mValue.ToString(), StringComparison.Ordinal) == 0)
                    SelectedIndex = i;
            }
            // Shows at most twelve rows and scrolls beyond that: 20 names at ItemHeight 13 give
            // 12*13+4 = 160 pixels, and IntegralHeight false keeps that exact height.
            Height = Math.Min(Items.Count, 12) * ItemHeight + 4;
        }

        public void SetWindowServiceProvider(IWindowsFormsEditorService service)
        {
            mService = service;
        }

        public Enum EnumValue
        {
            get { return mValue; }
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            // A click with nothing selected keeps the previous value but still closes the
            // drop-down.
            if (mEnumType != null && SelectedItem != null)
                mValue = (Enum)Enum.Parse(mEnumType, (string)SelectedItem);
            if (mService != null)
                mService.CloseDropDown();
        }
    }

    /// <summary>A checked list of the values of a flags enum; the value is the OR of the checked ones.</summary>
    public class FlagCheckedListBox : CheckedListBox, IEnumDropDownControl
    {
        Type mEnumType;
        Enum mValue;
        bool mFilling;

        public FlagCheckedListBox()
        {
            CheckOnClick = true;
            BorderStyle = BorderStyle.None;
            IntegralHeight = false;
        }

        public void SetEnumValue(object value, Type enumType)
        {
            mEnumType = enumType;
            mValue = value as Enum;
            long current = mValue == null ? 0 : Convert.ToInt64(mValue);
            // While filling, any ItemCheck raised by adding pre-checked items leaves mValue as it
            // was given.
            mFilling = true;
            Items.Clear();
            foreach (string name in Enum.GetNames(enumType))
            {
                long bits = Convert.ToInt64(Enum.Parse(enumType, name));
                // A zero member would always look checked and adds no bits, so it gets no box.
                if (bits == 0)
                    continue;
                // A member is checked only when all its bits are set: for current 0b0110, member
                // 0b0010 is checked and 0b0011 is not.
                Items.Add(name, (current & bits) == bits);
            }
            mFilling = false;
            Height = Math.Min(Items.Count, 12) * ItemHeight + 4;
        }

        public void SetWindowServiceProvider(IWindowsFormsEditorService service)
        {
        }

        public Enum EnumValue
        {
            get { return mValue; }
        }

        protected override void OnItemCheck(ItemCheckEventArgs ice)
        {
            base.OnItemCheck(ice);
            if (mFilling || mEnumType == null)
                return;
            long result = 0;
            for (int i = 0; i < Items.Count; i++)
            {
                // ItemCheck fires before the box changes, so the clicked item's state comes from
                // NewValue.
                bool isChecked = i == ice.Index ? ice.NewValue == CheckState.Checked : GetItemChecked(i);
                if (isChecked)
                    result |= Convert.ToInt64(Enum.Parse(mEnumType, (string)Items[i]));
            }
            mValue = (Enum)Enum.ToObject(mEnumType, result);
        }
    }
}
