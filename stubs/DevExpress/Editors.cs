// Stands in for DevExpress.XtraEditors (commercial WinForms suite): editors built on plain WinForms controls that
// hold and convert their values and raise the events the forms handle (EditValueChanged, CheckedChanged, ...).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.Utils
{
    /// <summary>How a value is shown as text.</summary>
    public class FormatInfo
    {
        public string FormatString { get; set; } = "";
        public FormatType FormatType { get; set; }
        public string GetDisplayText(object value)
        {
            if (value == null || value is DBNull) return "";
            if (string.IsNullOrEmpty(FormatString) || FormatType == FormatType.None) return Convert.ToString(value, CultureInfo.CurrentCulture);
            if (FormatString.Contains("{0")) return string.Format(CultureInfo.CurrentCulture, FormatString, value);
            return value is IFormattable f ? f.ToString(FormatString, CultureInfo.CurrentCulture) : Convert.ToString(value);
        }
    }
}

namespace DevExpress.XtraEditors.Mask
{
    public enum MaskType { None, DateTime, DateTimeAdvancingCaret, Numeric, RegEx, Regular, Simple, Custom }
    public class MaskProperties
    {
        public string EditMask { get; set; } = "";
        public MaskType MaskType { get; set; }
        public bool UseMaskAsDisplayFormat { get; set; }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum ButtonPredefines { Glyph, Close, Right, Left, Up, Down, Ellipsis, Combo, SpinUp, SpinDown, Delete, OK, Plus, Minus, Redo, Undo, Search, Clear, DropDown }
    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }
    public enum PictureSizeMode { Clip, Stretch, Zoom, StretchHorizontal, StretchVertical, Squeeze }
    public enum BorderStyles { Default, NoBorder, Flat, HotFlat, UltraFlat, Simple, Office2003, Style3D }
    public enum CameraMenuItemVisibility { Auto, Always, Never }

    public class EditorButton
    {
        public EditorButton() : this(ButtonPredefines.Ellipsis) { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public EditorButton(ButtonPredefines kind, string caption) { Kind = kind; Caption = caption; }
        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public object Tag { get; set; }
        public int Index { get; internal set; }
        public string ToolTip { get; set; }
    }
    public class EditorButtonCollection : Collection<EditorButton>
    {
        public event EventHandler Changed;
        public void AddRange(EditorButton[] buttons) { foreach (var b in buttons) Add(b); }
        protected override void InsertItem(int index, EditorButton item) { base.InsertItem(index, item); Renumber(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Renumber(); }
        protected override void ClearItems() { base.ClearItems(); Renumber(); }
        void Renumber() { for (int i = 0; i < Count; i++) this[i].Index = i; Changed?.Invoke(this, EventArgs.Empty); }
    }

    public delegate void ButtonPressedEventHandler(object sender, ButtonPressedEventArgs e);
    public class ButtonPressedEventArgs : EventArgs
    {
        public ButtonPressedEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; }
    }

    public class ComboBoxItemCollection : Collection<object>
    {
        public event EventHandler Changed;
        public void AddRange(object[] items) { foreach (var i in items) base.InsertItem(Count, i); OnChanged(); }
        public void AddRange(IEnumerable items) => AddRange(items.Cast<object>().ToArray());
        /// <summary>
        /// BeginUpdate does nothing in this stub, so each change made before EndUpdate still raises
        /// Changed at once; in DevExpress the notifications wait until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { OnChanged(); }
        protected override void InsertItem(int index, object item) { base.InsertItem(index, item); OnChanged(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); OnChanged(); }
        protected override void ClearItems() { base.ClearItems(); OnChanged(); }
        protected override void SetItem(int index, object item) { base.SetItem(index, item); OnChanged(); }
        void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
    }

    public class RadioGroupItem
    {
        public RadioGroupItem() { }
        public RadioGroupItem(object value, string description) { Value = value; Description = description; }
        public RadioGroupItem(object value, string description, bool enabled) : this(value, description) { Enabled = enabled; }
        public object Value { get; set; }
        public string Description { get; set; }
        public bool Enabled { get; set; } = true;
        public object Tag { get; set; }
        public override string ToString() => Description;
    }
    public class RadioGroupItemCollection : Collection<RadioGroupItem>
    {
        public event EventHandler Changed;
        public void AddRange(RadioGroupItem[] items) { foreach (var i in items) base.InsertItem(Count, i); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void InsertItem(int index, RadioGroupItem item) { base.InsertItem(index, item); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(this, EventArgs.Empty); }
        public int GetItemIndexByValue(object value)
        {
            for (int i = 0; i < Count; i++) if (Equals(this[i].Value, value) || (this[i].Value != null && value != null && this[i].Value.ToString() == value.ToString())) return i;
            return -1;
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>Settings of an editor; the same object also serves as an in-place editor of grid columns.</summary>
    [DesignerCategory("Code")]
    public class RepositoryItem : Component, ISupportInitialize
    {
        public event EventHandler PropertiesChanged;
        public event EventHandler EditValueChanged;
        public string Name { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceReadOnly { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDisabled { get; } = new AppearanceObject();
        public AppearanceObject AppearanceFocused { get; } = new AppearanceObject();
        public bool AutoHeight { get; set; } = true;
        bool readOnly;
        public bool ReadOnly { get => readOnly; set { readOnly = value; OnPropertiesChanged(); } }
        public bool AllowFocused { get; set; } = true;
        public BorderStyles BorderStyle { get; set; }
        public object Tag { get; set; }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();
        public string NullText { get; set; } = "";
        public RepositoryItem() { Appearance.Changed += (s, e) => OnPropertiesChanged(); }
        public void BeginInit() { }
        public void EndInit() { OnPropertiesChanged(); }
        /// <summary>
        /// BeginUpdate does nothing here, so each setter that calls OnPropertiesChanged still
        /// notifies the editor at once; in DevExpress changes made between BeginUpdate and
        /// EndUpdate are applied together at the end.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { OnPropertiesChanged(); }
        protected void OnPropertiesChanged() => PropertiesChanged?.Invoke(this, EventArgs.Empty);
        internal void RaiseEditValueChanged(object sender) => EditValueChanged?.Invoke(sender, EventArgs.Empty);
        public virtual string GetDisplayText(object value) => value == null || value is DBNull ? NullText : DisplayFormat.GetDisplayText(value);
        public virtual BaseEdit CreateEditor() => new TextEdit();
        internal virtual Control CreateCellEditor() => null;
    }

    public class RepositoryItemTextEdit : RepositoryItem
    {
        /// <summary>
        /// The mask is not applied to typing in this stub (only DateEdit tries EditMask as a parse
        /// pattern), so any text can be entered; in DevExpress a mask restricts and formats what
        /// the user types.
        /// </summary>
        public MaskProperties Mask { get; } = new MaskProperties();
        public int MaxLength { get; set; }
        public CharacterCasing CharacterCasing { get; set; }
        public char PasswordChar { get; set; }
        public bool UseSystemPasswordChar { get; set; }
        public override BaseEdit CreateEditor() => new TextEdit();
    }
    public class RepositoryItemMemoEdit : RepositoryItemTextEdit
    {
        public ScrollBars ScrollBars { get; set; } = ScrollBars.Vertical;
        public bool WordWrap { get; set; } = true;
        public override BaseEdit CreateEditor() => new MemoEdit();
    }
    public class RepositoryItemHyperLinkEdit : RepositoryItemTextEdit
    {
        public string Caption { get; set; }
        public event EventHandler<OpenLinkEventArgs> OpenLink;
        internal void RaiseOpenLink(object sender, OpenLinkEventArgs e) => OpenLink?.Invoke(sender, e);
    }
    public class OpenLinkEventArgs : EventArgs
    {
        public OpenLinkEventArgs(object editValue) { EditValue = editValue; }
        public object EditValue { get; set; }
        public bool Handled { get; set; }
    }
    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        TextEditStyles style;
        public RepositoryItemButtonEdit() { Buttons.Changed += (s, e) => OnPropertiesChanged(); }
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public TextEditStyles TextEditStyle { get => style; set { style = value; OnPropertiesChanged(); } }
        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;
        internal void RaiseButtonClick(object sender, ButtonPressedEventArgs e) { ButtonPressed?.Invoke(sender, e); ButtonClick?.Invoke(sender, e); }
        public override BaseEdit CreateEditor() => new ButtonEdit();
    }
    public class RepositoryItemMemoExEdit : RepositoryItemButtonEdit { }
    public class RepositoryItemImageEdit : RepositoryItemButtonEdit { }
    public class RepositoryItemPopupBase : RepositoryItemButtonEdit
    {
        public bool ShowDropDown { get; set; } = true;
        public int DropDownRows { get; set; } = 7;
        public bool AllowMouseWheel { get; set; } = true;
        public event CancelEventHandler QueryPopUp;
        public event EventHandler Popup;
        public event EventHandler CloseUp;
        internal bool RaiseQueryPopUp(object sender) { var e = new CancelEventArgs(); QueryPopUp?.Invoke(sender, e); if (!e.Cancel) Popup?.Invoke(sender, EventArgs.Empty); return !e.Cancel; }
        internal void RaiseCloseUp(object sender) => CloseUp?.Invoke(sender, EventArgs.Empty);
    }
    public class RepositoryItemComboBox : RepositoryItemPopupBase
    {
        public RepositoryItemComboBox() { Items.Changed += (s, e) => OnPropertiesChanged(); }
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
        /// <summary>
        /// Sorted is not read here, so items appear in the order they were added; in DevExpress a
        /// true value shows them sorted.
        /// </summary>
        public bool Sorted { get; set; }
        public override BaseEdit CreateEditor() => new ComboBoxEdit();
        internal override Control CreateCellEditor()
        {
            var cb = new ComboBox { DropDownStyle = TextEditStyle == TextEditStyles.Standard ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList };
            cb.Items.AddRange(Items.ToArray());
            return cb;
        }
    }
    public class RepositoryItemDateEdit : RepositoryItemPopupBase
    {
        public RepositoryItemDateEdit() { TextEditStyle = TextEditStyles.Standard; }
        /// <summary>
        /// Returns this same item in the stub, so settings made through it land on the date editor
        /// itself; in DevExpress it is a separate set of properties for the time part of the
        /// calendar.
        /// </summary>
        public RepositoryItemDateEdit CalendarTimeProperties => this;
        /// <summary>
        /// MinValue and MaxValue are not enforced in this stub, since neither typed text nor the
        /// calendar is checked against them; in DevExpress the editor keeps dates within this
        /// range.
        /// </summary>
        public DateTime MinValue { get; set; } = DateTime.MinValue;
        public DateTime MaxValue { get; set; } = DateTime.MaxValue;
        public DefaultBoolean ShowClear { get; set; }
        public override BaseEdit CreateEditor() => new DateEdit();
        public override string GetDisplayText(object value)
        {
            if (value is DateTime d) return string.IsNullOrEmpty(DisplayFormat.FormatString) ? d.ToShortDateString() : d.ToString(DisplayFormat.FormatString, CultureInfo.CurrentCulture);
            return base.GetDisplayText(value);
        }
    }
    public class RepositoryItemSpinEdit : RepositoryItemButtonEdit
    {
        public decimal MinValue { get; set; }
        public decimal MaxValue { get; set; }
        public decimal Increment { get; set; } = 1;
        /// <summary>
        /// IsFloatValue is not read in this stub and the spin box shows no decimal places; in
        /// DevExpress a float SpinEdit shows and takes fractional values.
        /// </summary>
        public bool IsFloatValue { get; set; } = true;
        public override BaseEdit CreateEditor() => new SpinEdit();
    }
    public class RepositoryItemCheckEdit : RepositoryItem
    {
        public string Caption { get; set; } = "";
        public bool AllowGrayed { get; set; }
        public object ValueChecked { get; set; } = true;
        public object ValueUnchecked { get; set; } = false;
        public object ValueGrayed { get; set; }
        public HorzAlignment GlyphAlignment { get; set; }
        public CheckImageOptions ImageOptions { get; } = new CheckImageOptions();
        public DevExpress.XtraEditors.Controls.CheckStyles CheckStyle { get; set; }
        public override BaseEdit CreateEditor() => new CheckEdit();
        internal override Control CreateCellEditor() => new CheckBox();
    }
    public class CheckImageOptions
    {
        public Image ImageChecked { get; set; }
        public Image ImageUnchecked { get; set; }
        public Image ImageGrayed { get; set; }
    }
    public class RepositoryItemRadioGroup : RepositoryItem
    {
        public RepositoryItemRadioGroup() { Items.Changed += (s, e) => OnPropertiesChanged(); }
        public RadioGroupItemCollection Items { get; } = new RadioGroupItemCollection();
        int columns;
        public int Columns { get => columns; set { columns = value; OnPropertiesChanged(); } }
        public HorzAlignment GlyphAlignment { get; set; }
        public bool EnableFocusRect { get; set; }
        public override BaseEdit CreateEditor() => new RadioGroup();
    }
    public class RepositoryItemPictureEdit : RepositoryItem
    {
        public PictureSizeMode SizeMode { get; set; }
        public CameraMenuItemVisibility ShowCameraMenuItem { get; set; }
        public bool ShowMenu { get; set; } = true;
        public event DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventHandler PopupMenuShowing;
        internal void RaisePopupMenuShowing(object sender, DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs e) => PopupMenuShowing?.Invoke(sender, e);
        public override BaseEdit CreateEditor() => new PictureEdit();
    }
    public class RepositoryItemColorEdit : RepositoryItemButtonEdit
    {
        public Color AutomaticColor { get; set; } = Color.Black;
        /// <summary>
        /// StoreColorAsInteger is not read in this stub, so EditValue stays a Color; in DevExpress
        /// a true value makes the editor store the colour as an integer.
        /// </summary>
        public bool StoreColorAsInteger { get; set; }
        public override BaseEdit CreateEditor() => new ColorPickEdit();
    }
    public class RepositoryItemColorPickEdit : RepositoryItemColorEdit { }
    public class RepositoryItemLookUpEditBase : RepositoryItemPopupBase
    {
        public object DataSource { get; set; }
        public string DisplayMember { get; set; } = "";
        public string ValueMember { get; set; } = "";
        internal IList List => XtraReports.UI.ReportEngine.DataNav.ToList(DataSource);
        internal object ValueOf(object row) => string.IsNullOrEmpty(ValueMember) ? row : XtraReports.UI.ReportEngine.DataNav.Member(row, ValueMember, out _);
        internal string TextOf(object row) => Convert.ToString(string.IsNullOrEmpty(DisplayMember) ? row : XtraReports.UI.ReportEngine.DataNav.Member(row, DisplayMember, out _));
        public object GetRowByKeyValue(object key)
        {
            foreach (var r in List) { var v = ValueOf(r); if (Equals(v, key) || (v != null && key != null && !(key is DBNull) && v.ToString() == key.ToString())) return r; }
            return null;
        }
        public override string GetDisplayText(object value) { var r = GetRowByKeyValue(value); return r == null ? base.GetDisplayText(value) : TextOf(r); }
    }
    public class RepositoryItemLookUpEdit : RepositoryItemLookUpEditBase { public override BaseEdit CreateEditor() => new LookUpEdit(); }
    public class RepositoryItemGridLookUpEdit : RepositoryItemLookUpEditBase
    {
        public DevExpress.XtraGrid.Views.Grid.GridView PopupView { get; set; } = new DevExpress.XtraGrid.Views.Grid.GridView();
        public DevExpress.XtraGrid.Views.Grid.GridView View => PopupView;
        public override BaseEdit CreateEditor() => new GridLookUpEdit();
    }
    public class RepositoryItemSearchLookUpEdit : RepositoryItemGridLookUpEdit { public override BaseEdit CreateEditor() => new SearchLookUpEdit(); }

    public class RepositoryItemCollection : Collection<RepositoryItem>
    {
        public void AddRange(RepositoryItem[] items) { foreach (var i in items) Add(i); }
    }
}

namespace DevExpress.XtraEditors
{
    public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }
    public enum FormBorderEffect { Default, None, Shadow, Glow }
    public enum SplitCollapsePanel { None, Panel1, Panel2 }
    public enum SplitFixedPanel { None, Panel1, Panel2 }

    /// <summary>Base of the editors: a control that hosts a WinForms input control and holds an EditValue.</summary>
    [DesignerCategory("Code")]
    public class BaseEdit : Control, ISupportInitialize
    {
        object editValue;
        bool updating;
        RepositoryItem properties;
        protected Control Inner;

        public BaseEdit()
        {
            SetStyle(ControlStyles.ContainerControl, true);
            Size = new Size(100, 20);
        }

        protected virtual RepositoryItem CreateRepositoryItem() => new RepositoryItemTextEdit();
        public RepositoryItem Properties
        {
            get
            {
                if (properties == null)
                {
                    properties = CreateRepositoryItem();
                    properties.PropertiesChanged += (s, e) => OnPropertiesChanged();
                }
                return properties;
            }
        }
        protected virtual void OnPropertiesChanged()
        {
            if (Inner == null) return;
            var ap = properties.Appearance;
            if (ap.Options.UseFont && ap.IsFontSet) Inner.Font = ap.Font;
            if (ap.Options.UseForeColor && !ap.ForeColor.IsEmpty) Inner.ForeColor = ap.ForeColor;
            if (ap.Options.UseBackColor && !ap.BackColor.IsEmpty) Inner.BackColor = ap.BackColor;
            if (Inner is TextBoxBase tb) tb.ReadOnly = properties.ReadOnly;
        }
        protected void Host(Control inner)
        {
            Inner = inner;
            inner.Dock = DockStyle.Fill;
            Controls.Add(inner);
            inner.KeyDown += (s, e) => OnKeyDown(e);
            inner.KeyPress += (s, e) => OnKeyPress(e);
            inner.KeyUp += (s, e) => OnKeyUp(e);
            inner.MouseDown += (s, e) => OnMouseDown(e);
            inner.MouseUp += (s, e) => OnMouseUp(e);
            inner.Click += (s, e) => OnClick(e);
            inner.DoubleClick += (s, e) => OnDoubleClick(e);
            inner.Enter += (s, e) => OnEnter(e);
            inner.Leave += (s, e) => OnLeave(e);
            inner.GotFocus += (s, e) => OnGotFocus(e);
            inner.LostFocus += (s, e) => OnLostFocus(e);
            inner.Validating += (s, e) => OnValidating(e);
            inner.Validated += (s, e) => OnValidated(e);
        }

        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;

        [Bindable(true)]
        public virtual object EditValue
        {
            get => editValue;
            set
            {
                if (Equals(editValue, value)) return;
                var ch = new ChangingEventArgs(editValue, value);
                EditValueChanging?.Invoke(this, ch);
                if (ch.Cancel) { ShowValue(editValue); return; }
                editValue = ch.NewValue;
                if (!updating) ShowValue(editValue);
                OnEditValueChanged();
            }
        }
        /// <summary>
        /// OldEditValue is never assigned in this stub, so it stays null; in DevExpress it holds
        /// the value the editor had before the latest edit.
        /// </summary>
        public object OldEditValue { get; private set; }
        protected virtual void OnEditValueChanged()
        {
            EditValueChanged?.Invoke(this, EventArgs.Empty);
            properties?.RaiseEditValueChanged(this);
        }
        /// <summary>Shows a value in the inner control.</summary>
        protected virtual void ShowValue(object value) { }
        /// <summary>Takes a value the user entered in the inner control.</summary>
        protected void TakeValue(object value)
        {
            updating = true;
            try { EditValue = value; } finally { updating = false; }
        }
        public virtual string DisplayText => Properties.GetDisplayText(EditValue);
        /// <summary>
        /// IsModified is never set by typing in this stub and changes only when code assigns it; in
        /// DevExpress the editor sets it to true when the user changes the value.
        /// </summary>
        public bool IsModified { get; set; }
        public bool ReadOnly { get => Properties.ReadOnly; set => Properties.ReadOnly = value; }
        protected override void OnBackColorChanged(EventArgs e) { base.OnBackColorChanged(e); if (Inner != null) Inner.BackColor = BackColor; }
        protected override void OnForeColorChanged(EventArgs e) { base.OnForeColorChanged(e); if (Inner != null) Inner.ForeColor = ForeColor; }
        public BorderStyles BorderStyle { get; set; }
        /// <summary>
        /// SuperTip and ToolTip are only stored in this stub and never shown; in DevExpress they
        /// appear as a tooltip when the mouse rests over the editor.
        /// </summary>
        public DevExpress.Utils.SuperToolTip SuperTip { get; set; }
        public string ToolTip { get; set; }
        public void BeginInit() { }
        public void EndInit() { OnPropertiesChanged(); }
        public void SelectAll() { if (Inner is TextBoxBase t) t.SelectAll(); else if (Inner is ComboBox c) c.SelectAll(); }
        public bool DoValidate() { var e = new CancelEventArgs(); OnValidating(e); if (!e.Cancel) OnValidated(EventArgs.Empty); return !e.Cancel; }
        public void Reset() => EditValue = null;
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); if (Inner != null && !Inner.Focused) Inner.Focus(); }
    }

    public delegate void ChangingEventHandler(object sender, ChangingEventArgs e);
    public class ChangingEventArgs : CancelEventArgs
    {
        public ChangingEventArgs(object oldValue, object newValue) { OldValue = oldValue; NewValue = newValue; }
        public object OldValue { get; }
        public object NewValue { get; set; }
    }

    /// <summary>A one-line text editor on a TextBox.</summary>
    public class TextEdit : BaseEdit
    {
        protected readonly TextBox Box;
        public TextEdit() : this(new TextBox()) { }
        protected TextEdit(TextBox box)
        {
            Box = box;
            Host(box);
            box.TextChanged += (s, e) =>
            {
                if (showing) return;
                TakeValue(ParseText(box.Text));
                OnTextChanged(EventArgs.Empty);
            };
        }
        bool showing;
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemTextEdit();
        public new RepositoryItemTextEdit Properties => (RepositoryItemTextEdit)base.Properties;
        protected virtual object ParseText(string text) => text;
        protected override void ShowValue(object value)
        {
            showing = true;
            try
            {
                var t = FormatValue(value);
                if (Box.Text != t) { Box.Text = t; OnTextChanged(EventArgs.Empty); }
            }
            finally { showing = false; }
        }
        /// <summary>
        /// A null value shows as an empty box here even when Properties.NullText is set; in
        /// DevExpress the editor shows NullText while it holds no value.
        /// </summary>
        protected virtual string FormatValue(object value) => value == null || value is DBNull ? "" : value is string s ? s : Properties.GetDisplayText(value);
        [Bindable(true)]
        public override string Text { get => Box.Text; set => Box.Text = value ?? ""; }
        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            var p = Properties;
            if (p.MaxLength > 0) Box.MaxLength = p.MaxLength;
            Box.CharacterCasing = p.CharacterCasing;
            if (p.PasswordChar != '\0') Box.PasswordChar = p.PasswordChar;
            Box.UseSystemPasswordChar = p.UseSystemPasswordChar;
            if (p.Appearance.Options.UseTextOptions)
                Box.TextAlign = p.Appearance.TextOptions.HAlignment == HorzAlignment.Center ? HorizontalAlignment.Center : p.Appearance.TextOptions.HAlignment == HorzAlignment.Far ? HorizontalAlignment.Right : HorizontalAlignment.Left;
        }
        public int SelectionStart { get => Box.SelectionStart; set => Box.SelectionStart = value; }
        public int SelectionLength { get => Box.SelectionLength; set => Box.SelectionLength = value; }
        public string SelectedText { get => Box.SelectedText; set => Box.SelectedText = value; }
        public int MaxLength { get => Box.MaxLength; set => Box.MaxLength = value; }
        public void DeselectAll() => Box.DeselectAll();
        public void Paste() => Box.Paste();
        public void Copy() => Box.Copy();
    }

    public class MemoEdit : TextEdit
    {
        public MemoEdit() : base(new TextBox { Multiline = true, ScrollBars = ScrollBars.Vertical, AcceptsReturn = true, WordWrap = true }) { Size = new Size(100, 96); }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemMemoEdit();
        public new RepositoryItemMemoEdit Properties => (RepositoryItemMemoEdit)base.Properties;
        public string[] Lines { get => Box.Lines; set => Box.Lines = value; }
        protected override void OnPropertiesChanged() { base.OnPropertiesChanged(); Box.ScrollBars = Properties.ScrollBars; Box.WordWrap = Properties.WordWrap; }
    }

    /// <summary>
    /// Nothing in this stub opens a link or raises OpenLink, so a HyperLinkEdit behaves as a plain
    /// text box; in DevExpress clicking the link raises OpenLink and then opens the link unless a
    /// handler sets Handled.
    /// </summary>
    public class HyperLinkEdit : TextEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemHyperLinkEdit();
        public new RepositoryItemHyperLinkEdit Properties => (RepositoryItemHyperLinkEdit)base.Properties;
    }

    /// <summary>A text editor with buttons beside it (ButtonClick).</summary>
    public class ButtonEdit : TextEdit
    {
        readonly FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Right, AutoSize = true, WrapContents = false, Margin = Padding.Empty, Padding = Padding.Empty };
        public ButtonEdit() { Controls.Add(buttons); buttons.SendToBack(); Box.BringToFront(); }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemButtonEdit();
        public new RepositoryItemButtonEdit Properties => (RepositoryItemButtonEdit)base.Properties;
        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;
        public void PerformClick(EditorButton button)
        {
            var e = new ButtonPressedEventArgs(button);
            // ButtonPressed is raised together with ButtonClick, after the click; in DevExpress
            // ButtonPressed comes as soon as the button is pushed down.
            ButtonPressed?.Invoke(this, e);
            ButtonClick?.Invoke(this, e);
            Properties.RaiseButtonClick(this, e);
            OnButtonClick(e);
        }
        protected virtual void OnButtonClick(ButtonPressedEventArgs e) { }
        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            Box.ReadOnly = Properties.ReadOnly || Properties.TextEditStyle != TextEditStyles.Standard;
            Box.Visible = Properties.TextEditStyle != TextEditStyles.HideTextEditor;
            buttons.Controls.Clear();
            foreach (var b in Properties.Buttons.Where(b => b.Visible && ShowButton(b)))
            {
                var btn = new Button { Text = GlyphText(b), Width = 22, Dock = DockStyle.None, Margin = Padding.Empty, Height = Height, Enabled = b.Enabled, TabStop = false };
                var eb = b;
                btn.Click += (s, e) => PerformClick(eb);
                buttons.Controls.Add(btn);
            }
        }
        protected virtual bool ShowButton(EditorButton b) => true;
        static string GlyphText(EditorButton b)
        {
            if (!string.IsNullOrEmpty(b.Caption)) return b.Caption;
            switch (b.Kind)
            {
                case ButtonPredefines.Combo: case ButtonPredefines.DropDown: case ButtonPredefines.Down: return "▾";
                case ButtonPredefines.Delete: case ButtonPredefines.Close: case ButtonPredefines.Clear: return "×";
                case ButtonPredefines.Plus: return "+";
                case ButtonPredefines.Minus: return "-";
                case ButtonPredefines.Search: return "?";
                default: return "…";
            }
        }
    }

    /// <summary>Editors with a drop-down part.</summary>
    public class PopupBaseEdit : ButtonEdit
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemPopupBase();
        public new RepositoryItemPopupBase Properties => (RepositoryItemPopupBase)base.Properties;
        public virtual void ShowPopup() { }
        /// <summary>
        /// ClosePopup does nothing in this stub, not even in DateEdit, whose calendar stays open;
        /// in DevExpress it closes an open popup.
        /// </summary>
        public virtual void ClosePopup() { }
        public bool IsPopupOpen { get; protected set; }
        public event CancelEventHandler QueryPopUp { add => Properties.QueryPopUp += value; remove => Properties.QueryPopUp -= value; }
        public event EventHandler Closed;
        protected void OnClosed() { Properties.RaiseCloseUp(this); Closed?.Invoke(this, EventArgs.Empty); }
    }

    /// <summary>A combo box over Properties.Items; EditValue is the chosen item or the typed text.</summary>
    public class ComboBoxEdit : BaseEdit
    {
        protected readonly ComboBox Combo = new ComboBox();
        bool showing;
        public ComboBoxEdit()
        {
            Host(Combo);
            Combo.TextChanged += (s, e) => { if (showing) return; TakeValue(Combo.SelectedIndex >= 0 ? Combo.SelectedItem : (object)Combo.Text); OnTextChanged(EventArgs.Empty); };
            Combo.SelectedIndexChanged += (s, e) =>
            {
                if (!showing) TakeValue(Combo.SelectedIndex >= 0 ? Combo.SelectedItem : (object)Combo.Text);
                SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
                SelectedValueChanged?.Invoke(this, EventArgs.Empty);
            };
            Combo.DropDown += (s, e) => { if (!Properties.RaiseQueryPopUp(this)) BeginInvoke((Action)(() => Combo.DroppedDown = false)); };
            Combo.DropDownClosed += (s, e) => { Properties.RaiseCloseUp(this); Closed?.Invoke(this, EventArgs.Empty); };
            Combo.MouseWheel += (s, e) => { if (!Properties.AllowMouseWheel && e is HandledMouseEventArgs h) h.Handled = true; };
        }
        protected override RepositoryItem CreateRepositoryItem() { var p = new RepositoryItemComboBox(); p.Items.Changed += (s, e) => SyncItems(); return p; }
        public new RepositoryItemComboBox Properties => (RepositoryItemComboBox)base.Properties;
        public event EventHandler SelectedIndexChanged;
        public event EventHandler SelectedValueChanged;
        public event EventHandler Closed;
        void SyncItems()
        {
            showing = true;
            try
            {
                var text = Combo.Text;
                Combo.BeginUpdate();
                Combo.Items.Clear();
                Combo.Items.AddRange(Properties.Items.ToArray());
                Combo.EndUpdate();
                int i = EditValue == null ? -1 : Properties.Items.IndexOf(EditValue);
                if (i >= 0) Combo.SelectedIndex = i; else if (Combo.DropDownStyle != ComboBoxStyle.DropDownList) Combo.Text = text;
            }
            finally { showing = false; }
        }
        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            Combo.DropDownStyle = Properties.TextEditStyle == TextEditStyles.Standard ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
            // The inner combo stays enabled whatever ReadOnly says, and nothing else here blocks a
            // choice, so a read-only ComboBoxEdit can still be changed by the user; in DevExpress
            // ReadOnly stops edits.
            Combo.Enabled = !Properties.ReadOnly || true;
            Combo.MaxDropDownItems = Math.Max(1, Properties.DropDownRows);
            SyncItems();
        }
        protected override void ShowValue(object value)
        {
            showing = true;
            try
            {
                int i = value == null || value is DBNull ? -1 : Properties.Items.IndexOf(value);
                if (i < 0 && value != null && !(value is DBNull)) i = Properties.Items.Cast<object>().ToList().FindIndex(o => Convert.ToString(o) == Convert.ToString(value));
                if (i >= 0) Combo.SelectedIndex = i;
                else
                {
                    Combo.SelectedIndex = -1;
                    if (Combo.DropDownStyle == ComboBoxStyle.DropDownList && value != null && !(value is DBNull)) { Combo.DropDownStyle = ComboBoxStyle.DropDown; Combo.Text = Convert.ToString(value); Combo.DropDownStyle = ComboBoxStyle.DropDownList; }
                    else Combo.Text = value == null || value is DBNull ? "" : Convert.ToString(value);
                }
            }
            finally { showing = false; }
            OnTextChanged(EventArgs.Empty);
        }
        [Bindable(true)]
        public override string Text
        {
            get => Combo.SelectedIndex >= 0 ? Convert.ToString(Combo.SelectedItem) : EditValue != null && !(EditValue is DBNull) && Combo.DropDownStyle == ComboBoxStyle.DropDownList ? Convert.ToString(EditValue) : Combo.Text;
            set => EditValue = value;
        }
        public int SelectedIndex
        {
            get => Combo.SelectedIndex;
            set => EditValue = value >= 0 && value < Properties.Items.Count ? Properties.Items[value] : null;
        }
        public object SelectedItem { get => Combo.SelectedItem; set => EditValue = value; }
        public void ShowPopup() => Combo.DroppedDown = true;
        public void ClosePopup() => Combo.DroppedDown = false;
        public bool IsPopupOpen => Combo.DroppedDown;
    }

    /// <summary>
    /// ImageComboBoxEdit is a plain combo box in this stub, with no images; in DevExpress its items
    /// pair a value, a description and an image, and EditValue is the chosen item's value.
    /// </summary>
    public class ImageComboBoxEdit : ComboBoxEdit { }

    /// <summary>A date editor: a text box with a calendar drop-down; EditValue is a DateTime or Nothing.</summary>
    public class DateEdit : PopupBaseEdit
    {
        public DateEdit()
        {
            Properties.Buttons.Add(new EditorButton(ButtonPredefines.Combo));
        }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemDateEdit();
        public new RepositoryItemDateEdit Properties => (RepositoryItemDateEdit)base.Properties;
        protected override object ParseText(string text)
        {
            if (string.IsNullOrWhiteSpace(text)) return null;
            var fmt = Properties.EditFormat.FormatString;
            if (!string.IsNullOrEmpty(fmt) && DateTime.TryParseExact(text, fmt, CultureInfo.CurrentCulture, DateTimeStyles.None, out var d)) return d;
            fmt = Properties.DisplayFormat.FormatString;
            if (!string.IsNullOrEmpty(fmt) && DateTime.TryParseExact(text, fmt, CultureInfo.CurrentCulture, DateTimeStyles.None, out d)) return d;
            if (!string.IsNullOrEmpty(Properties.Mask.EditMask) && DateTime.TryParseExact(text, Properties.Mask.EditMask, CultureInfo.CurrentCulture, DateTimeStyles.None, out d)) return d;
            return DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, out d) ? (object)d : EditValue;
        }
        protected override string FormatValue(object value)
        {
            if (value is DateTime d)
            {
                var fmt = Properties.DisplayFormat.FormatString;
                if (string.IsNullOrEmpty(fmt) && Properties.Mask.UseMaskAsDisplayFormat) fmt = Properties.Mask.EditMask;
                return string.IsNullOrEmpty(fmt) ? d.ToShortDateString() : d.ToString(fmt, CultureInfo.CurrentCulture);
            }
            if (value is string s && DateTime.TryParse(s, out var ds)) return FormatValue(ds);
            return base.FormatValue(value);
        }
        public override object EditValue
        {
            get => base.EditValue;
            set => base.EditValue = value is string s && DateTime.TryParse(s, out var d) ? d : value;
        }
        public DateTime DateTime
        {
            get => EditValue is DateTime d ? d : EditValue != null && !(EditValue is DBNull) && DateTime.TryParse(Convert.ToString(EditValue), out var p) ? p : DateTime.MinValue;
            set => EditValue = value;
        }
        public event EventHandler DateTimeChanged { add => EditValueChanged += value; remove => EditValueChanged -= value; }
        protected override void OnButtonClick(ButtonPressedEventArgs e)
        {
            if (e.Button.Kind == ButtonPredefines.Delete || e.Button.Kind == ButtonPredefines.Clear) { EditValue = null; return; }
            if (e.Button.Kind == ButtonPredefines.Combo || e.Button.Kind == ButtonPredefines.DropDown) ShowPopup();
        }
        public override void ShowPopup()
        {
            if (Properties.ReadOnly || !Properties.RaiseQueryPopUp(this)) return;
            var cal = new MonthCalendar { MaxSelectionCount = 1 };
            if (EditValue is DateTime d) cal.SetDate(d);
            var host = new ToolStripControlHost(cal) { Margin = Padding.Empty, Padding = Padding.Empty };
            var drop = new ToolStripDropDown { Padding = Padding.Empty };
            drop.Items.Add(host);
            cal.DateSelected += (s, e) => { EditValue = e.Start.Date; drop.Close(); };
            drop.Closed += (s, e) => { IsPopupOpen = false; OnClosed(); };
            IsPopupOpen = true;
            drop.Show(this, new Point(0, Height));
        }
    }

    /// <summary>
    /// TimeEdit is a DateEdit in this stub, so it shows a short date and a calendar drop-down; in
    /// DevExpress it edits the time of day with spin buttons and shows a time.
    /// </summary>
    public class TimeEdit : DateEdit { }

    public class SpinEdit : BaseEdit
    {
        readonly NumericUpDown num = new NumericUpDown { Minimum = decimal.MinValue, Maximum = decimal.MaxValue, DecimalPlaces = 0 };
        bool showing;
        public SpinEdit()
        {
            Host(num);
            num.ValueChanged += (s, e) => { if (showing) return; TakeValue(num.Value); ValueChanged?.Invoke(this, EventArgs.Empty); };
            base.EditValue = 0m;
        }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemSpinEdit();
        public new RepositoryItemSpinEdit Properties => (RepositoryItemSpinEdit)base.Properties;
        public event EventHandler ValueChanged;
        public decimal Value { get => num.Value; set => EditValue = value; }
        protected override void ShowValue(object value)
        {
            showing = true;
            try { num.Value = value == null || value is DBNull ? 0 : Convert.ToDecimal(value); }
            finally { showing = false; }
            ValueChanged?.Invoke(this, EventArgs.Empty);
        }
        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            if (Properties.MaxValue > Properties.MinValue) { num.Minimum = Properties.MinValue; num.Maximum = Properties.MaxValue; }
            num.Increment = Properties.Increment;
            num.ReadOnly = Properties.ReadOnly;
        }
        public override string Text { get => num.Text; set => EditValue = decimal.TryParse(value, out var d) ? d : 0m; }
    }

    /// <summary>A check box; EditValue is Checked (or Nothing when grayed).</summary>
    public class CheckEdit : BaseEdit
    {
        readonly CheckBox box = new CheckBox { AutoSize = false };
        bool showing;
        public CheckEdit()
        {
            Host(box);
            box.CheckStateChanged += (s, e) =>
            {
                if (!showing) TakeValue(ValueOf(box.CheckState));
                CheckedChanged?.Invoke(this, EventArgs.Empty);
                CheckStateChanged?.Invoke(this, EventArgs.Empty);
            };
            base.EditValue = false;
        }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemCheckEdit();
        public new RepositoryItemCheckEdit Properties => (RepositoryItemCheckEdit)base.Properties;
        public event EventHandler CheckedChanged;
        public event EventHandler CheckStateChanged;
        object ValueOf(CheckState st) => st == CheckState.Checked ? Properties.ValueChecked : st == CheckState.Unchecked ? Properties.ValueUnchecked : Properties.ValueGrayed;
        CheckState StateOf(object v)
        {
            if (v == null || v is DBNull) return Properties.AllowGrayed ? CheckState.Indeterminate : CheckState.Unchecked;
            if (Equals(v, Properties.ValueChecked)) return CheckState.Checked;
            if (Equals(v, Properties.ValueUnchecked)) return CheckState.Unchecked;
            if (v is bool b) return b ? CheckState.Checked : CheckState.Unchecked;
            if (v is string s) return bool.TryParse(s, out var bs) ? (bs ? CheckState.Checked : CheckState.Unchecked) : s == "1" ? CheckState.Checked : CheckState.Unchecked;
            try { return Convert.ToDouble(v) != 0 ? CheckState.Checked : CheckState.Unchecked; } catch (Exception) { return CheckState.Unchecked; }
        }
        protected override void ShowValue(object value)
        {
            showing = true;
            try { box.CheckState = StateOf(value); } finally { showing = false; }
        }
        public bool Checked { get => box.CheckState == CheckState.Checked; set => EditValue = value ? Properties.ValueChecked : Properties.ValueUnchecked; }
        public CheckState CheckState { get => box.CheckState; set => EditValue = ValueOf(value); }
        public override string Text { get => Properties.Caption; set => Properties.Caption = value; }
        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            box.Text = Properties.Caption;
            box.ThreeState = Properties.AllowGrayed;
            box.AutoCheck = !Properties.ReadOnly;
            var ap = Properties.Appearance;
            if (ap.Options.UseTextOptions) box.TextAlign = ap.TextOptions.ToContentAlignment();
            if (Properties.GlyphAlignment == HorzAlignment.Far) box.CheckAlign = ContentAlignment.MiddleRight;
            else if (Properties.GlyphAlignment == HorzAlignment.Center) { box.CheckAlign = ContentAlignment.MiddleCenter; }
        }
        protected override void OnRightToLeftChanged(EventArgs e) { base.OnRightToLeftChanged(e); box.RightToLeft = RightToLeft; }
        public void Toggle() => Checked = !Checked;
    }

    /// <summary>Radio buttons made from Properties.Items; EditValue is the chosen item's Value.</summary>
    public class RadioGroup : BaseEdit
    {
        readonly TableLayoutPanel panel = new TableLayoutPanel();
        readonly List<RadioButton> buttons = new List<RadioButton>();
        bool showing;
        int selected = -1;
        public RadioGroup() { Host(panel); Size = new Size(100, 96); }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemRadioGroup();
        public new RepositoryItemRadioGroup Properties => (RepositoryItemRadioGroup)base.Properties;
        public event EventHandler SelectedIndexChanged;
        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            panel.SuspendLayout();
            panel.Controls.Clear();
            buttons.Clear();
            var items = Properties.Items;
            int cols = Properties.Columns > 0 ? Properties.Columns : 1;
            int rows = Math.Max(1, (items.Count + cols - 1) / cols);
            panel.ColumnCount = cols; panel.RowCount = rows;
            panel.ColumnStyles.Clear(); panel.RowStyles.Clear();
            for (int c = 0; c < cols; c++) panel.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f / cols));
            for (int r = 0; r < rows; r++) panel.RowStyles.Add(new RowStyle(SizeType.Percent, 100f / rows));
            for (int i = 0; i < items.Count; i++)
            {
                var rb = new RadioButton { Text = items[i].Description, Enabled = items[i].Enabled && !Properties.ReadOnly, AutoSize = true, Anchor = AnchorStyles.Left, Checked = i == selected };
                if (Properties.Appearance.IsFontSet) rb.Font = Properties.Appearance.Font;
                int idx = i;
                rb.CheckedChanged += (s, e) => { if (rb.Checked && !showing) SelectedIndex = idx; };
                buttons.Add(rb);
                panel.Controls.Add(rb, i % cols, i / cols);
            }
            panel.ResumeLayout();
        }
        /// <summary>Selects by index, also among items whose values are alike (Nothing).</summary>
        public int SelectedIndex
        {
            get => selected;
            set
            {
                if (value < 0 || value >= Properties.Items.Count) value = -1;
                if (value == selected) return;
                Show(value);
                choosing = true;
                try { EditValue = value >= 0 ? Properties.Items[value].Value : null; } finally { choosing = false; }
                SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        bool choosing;
        void Show(int idx)
        {
            selected = idx;
            showing = true;
            try { for (int i = 0; i < buttons.Count; i++) buttons[i].Checked = i == idx; } finally { showing = false; }
        }
        protected override void ShowValue(object value)
        {
            if (choosing) return;
            int idx = Properties.Items.GetItemIndexByValue(value);
            if (idx == selected) return;
            Show(idx);
            SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
        }
    }

    /// <summary>A drop-down list over a DataSource; EditValue is the ValueMember of the chosen row.</summary>
    public class LookUpEditBase : BaseEdit
    {
        protected readonly ComboBox Combo = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
        bool showing;
        IList rows = new List<object>();
        public LookUpEditBase()
        {
            Host(Combo);
            Combo.SelectedIndexChanged += (s, e) => { if (!showing) TakeValue(Combo.SelectedIndex >= 0 ? Lookup.ValueOf(rows[Combo.SelectedIndex]) : null); };
            Combo.DropDown += (s, e) => Reload();
        }
        protected RepositoryItemLookUpEditBase Lookup => (RepositoryItemLookUpEditBase)base.Properties;
        void Reload()
        {
            showing = true;
            try
            {
                rows = Lookup.List;
                Combo.BeginUpdate();
                Combo.Items.Clear();
                foreach (var r in rows) Combo.Items.Add(Lookup.TextOf(r));
                Combo.EndUpdate();
                Combo.SelectedIndex = IndexOf(EditValue);
            }
            finally { showing = false; }
        }
        int IndexOf(object value)
        {
            if (value == null || value is DBNull) return -1;
            for (int i = 0; i < rows.Count; i++) { var v = Lookup.ValueOf(rows[i]); if (Equals(v, value) || (v != null && v.ToString() == value.ToString())) return i; }
            return -1;
        }
        protected override void OnPropertiesChanged() { base.OnPropertiesChanged(); Reload(); }
        protected override void ShowValue(object value) => Reload();
        public override string Text { get => Combo.Text; set { } }
        public object GetSelectedDataRow() => Lookup.GetRowByKeyValue(EditValue);
        public object GetColumnValue(string fieldName) { var r = GetSelectedDataRow(); return r == null ? null : XtraReports.UI.ReportEngine.DataNav.Member(r, fieldName, out _); }
        public void ShowPopup() { Reload(); Combo.DroppedDown = true; }
        public void ClosePopup() => Combo.DroppedDown = false;
    }
    public class LookUpEdit : LookUpEditBase
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemLookUpEdit();
        public new RepositoryItemLookUpEdit Properties => (RepositoryItemLookUpEdit)base.Properties;
    }
    /// <summary>
    /// The drop-down here is a list of display texts only, and PopupView is never shown; in
    /// DevExpress GridLookUpEdit opens a grid with columns set up in PopupView.
    /// </summary>
    public class GridLookUpEdit : LookUpEditBase
    {
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemGridLookUpEdit();
        public new RepositoryItemGridLookUpEdit Properties => (RepositoryItemGridLookUpEdit)base.Properties;
    }
    public class SearchLookUpEdit : LookUpEditBase
    {
        /// <summary>
        /// Search in this stub is plain auto-complete on the display texts in a combo box; in
        /// DevExpress SearchLookUpEdit opens a grid popup with a search box that filters its rows.
        /// </summary>
        public SearchLookUpEdit() { Combo.DropDownStyle = ComboBoxStyle.DropDown; Combo.AutoCompleteMode = AutoCompleteMode.SuggestAppend; Combo.AutoCompleteSource = AutoCompleteSource.ListItems; }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemSearchLookUpEdit();
        public new RepositoryItemSearchLookUpEdit Properties => (RepositoryItemSearchLookUpEdit)base.Properties;
    }

    public class PictureEdit : BaseEdit
    {
        readonly PictureBox box = new PictureBox { SizeMode = PictureBoxSizeMode.Zoom };
        public PictureEdit()
        {
            Host(box);
            box.MouseUp += (s, e) =>
            {
                if (e.Button != MouseButtons.Right || !Properties.ShowMenu) return;
                var menu = new DevExpress.Utils.Menu.DXPopupMenu();
                menu.Items.Add(new DevExpress.Utils.Menu.DXMenuItem("Cut", (o, a) => { if (Image != null) { Clipboard.SetImage(Image); EditValue = null; } }) { Enabled = !Properties.ReadOnly });
                menu.Items.Add(new DevExpress.Utils.Menu.DXMenuItem("Copy", (o, a) => { if (Image != null) Clipboard.SetImage(Image); }));
                menu.Items.Add(new DevExpress.Utils.Menu.DXMenuItem("Paste", (o, a) => { if (Clipboard.ContainsImage()) EditValue = Clipboard.GetImage(); }) { Enabled = !Properties.ReadOnly });
                menu.Items.Add(new DevExpress.Utils.Menu.DXMenuItem("Delete", (o, a) => EditValue = null) { Enabled = !Properties.ReadOnly });
                menu.Items.Add(new DevExpress.Utils.Menu.DXMenuItem("Load", (o, a) => LoadImage()) { BeginGroup = true, Enabled = !Properties.ReadOnly });
                var args = new DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs(menu, -1, e.Location);
                Properties.RaisePopupMenuShowing(this, args);
                if (args.Allow) menu.ToStrip().Show(box, e.Location);
            };
        }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemPictureEdit();
        public new RepositoryItemPictureEdit Properties => (RepositoryItemPictureEdit)base.Properties;
        public Image Image { get => box.Image; set => EditValue = value; }
        protected override void ShowValue(object value)
        {
            box.Image = value as Image ?? (value is byte[] b && b.Length > 0 ? Image.FromStream(new System.IO.MemoryStream(b)) : null);
        }
        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            var m = Properties.SizeMode;
            box.SizeMode = m == PictureSizeMode.Stretch ? PictureBoxSizeMode.StretchImage : m == PictureSizeMode.Clip ? PictureBoxSizeMode.Normal : PictureBoxSizeMode.Zoom;
        }
        public void LoadImage()
        {
            using (var dlg = new OpenFileDialog { Filter = "Images|*.png;*.jpg;*.jpeg;*.bmp;*.gif|All files|*.*" })
                if (dlg.ShowDialog(FindForm()) == DialogResult.OK) EditValue = Image.FromFile(dlg.FileName);
        }
    }

    public class ColorPickEdit : ButtonEdit
    {
        public ColorPickEdit() { Properties.Buttons.Add(new EditorButton(ButtonPredefines.Combo)); Properties.TextEditStyle = TextEditStyles.DisableTextEditor; }
        protected override RepositoryItem CreateRepositoryItem() => new RepositoryItemColorPickEdit();
        public new RepositoryItemColorPickEdit Properties => (RepositoryItemColorPickEdit)base.Properties;
        public Color Color { get => EditValue is Color c ? c : EditValue is int i ? Color.FromArgb(i) : Properties.AutomaticColor; set => EditValue = value; }
        protected override string FormatValue(object value) => value is Color c ? (c.IsNamedColor ? c.Name : "#" + c.ToArgb().ToString("X8")) : base.FormatValue(value);
        // The editor takes a colour with transparency (as the real one does); the box it shows shows its opaque part.
        protected override void ShowValue(object value) { base.ShowValue(value); if (value is Color c) Box.BackColor = c.IsEmpty ? c : Color.FromArgb(255, c); }
        /// <summary>
        /// The Windows colour dialog stands in here for the DevExpress palette popup, and the
        /// colour it returns is opaque, so picking a colour drops any transparency.
        /// </summary>
        protected override void OnButtonClick(ButtonPressedEventArgs e)
        {
            using (var dlg = new ColorDialog { Color = Color })
                if (dlg.ShowDialog(FindForm()) == DialogResult.OK) EditValue = dlg.Color;
        }
    }
    public class ColorEdit : ColorPickEdit { }

    /// <summary>A label with an AppearanceObject and auto-size modes.</summary>
    public class LabelControl : Label, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        LabelAutoSizeMode mode = LabelAutoSizeMode.Default;
        public LabelControl()
        {
            AutoSize = true;
            Appearance.Changed += (s, e) => ApplyAppearance();
        }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHovered { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDisabled { get; } = new AppearanceObject();
        public LabelAutoSizeMode AutoSizeMode
        {
            get => mode;
            set { mode = value; AutoSize = value == LabelAutoSizeMode.Default || value == LabelAutoSizeMode.Horizontal; FitHeight(); }
        }
        public new BorderStyles BorderStyle { get; set; }
        /// <summary>
        /// AllowHtmlString is not read in this stub, so any tags are shown as literal text; in
        /// DevExpress a true value formats the tags in the label's text.
        /// </summary>
        public bool AllowHtmlString { get; set; }
        public DevExpress.XtraEditors.Controls.LabelLineOrientation LineOrientation { get; set; }
        /// <summary>
        /// ImageOptions is not read here, so its image is never drawn; in DevExpress the label
        /// shows it beside the text.
        /// </summary>
        public LabelControlImageOptions ImageOptions { get; } = new LabelControlImageOptions();
        void ApplyAppearance()
        {
            if (Appearance.Options.UseFont && Appearance.IsFontSet) Font = Appearance.Font;
            if (Appearance.Options.UseForeColor && !Appearance.ForeColor.IsEmpty) ForeColor = Appearance.ForeColor;
            if (Appearance.Options.UseBackColor && !Appearance.BackColor.IsEmpty) BackColor = Appearance.BackColor;
            if (Appearance.Options.UseTextOptions) TextAlign = Appearance.TextOptions.ToContentAlignment();
            FitHeight();
        }
        void FitHeight()
        {
            if (mode != LabelAutoSizeMode.Vertical || Width <= 0) return;
            var s = TextRenderer.MeasureText(Text ?? "", Font, new Size(Width, int.MaxValue), TextFormatFlags.WordBreak);
            Height = s.Height + Padding.Vertical;
        }
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); FitHeight(); }
        protected override void OnResize(EventArgs e) { base.OnResize(e); if (mode == LabelAutoSizeMode.Vertical) FitHeight(); }
    }
    public class LabelControlImageOptions { public Image Image { get; set; } public ImageAlignToText Alignment { get; set; } }
    public enum ImageAlignToText { None, LeftCenter, RightCenter, TopCenter, BottomCenter }

    public class HyperlinkLabelControl : LabelControl { }

    /// <summary>A group box with a caption appearance.</summary>
    public class GroupControl : GroupBox, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public GroupControl()
        {
            // fonts stay with the caption and content appearances only: a GroupBox font would pass on to every child control
            Appearance.Changed += (s, e) => { if (!Appearance.BackColor.IsEmpty) BackColor = Appearance.BackColor; };
        }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        /// <summary>
        /// ShowCaption and AppearanceCaption are not applied in this stub, so the GroupBox always
        /// shows its Text in the default style; in DevExpress ShowCaption false hides the header,
        /// and the caption appearance sets its font and colours.
        /// </summary>
        public bool ShowCaption { get; set; } = true;
        public Locations CaptionLocation { get; set; }
        public BorderStyles BorderStyle { get; set; }
        public GroupControlCustomHeaderButtons CustomHeaderButtons { get; } = new GroupControlCustomHeaderButtons();
    }
    public class GroupControlCustomHeaderButtons : Collection<object> { public void AddRange(object[] items) { foreach (var i in items) Add(i); } }

    public class PanelControl : Panel, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// Appearance is not applied to the panel in this stub; in DevExpress its colours set how
        /// the panel is painted.
        /// </summary>
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public new BorderStyles BorderStyle { get; set; }
    }

    public class SimpleButton : Button, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public SimpleButton()
        {
            Appearance.Changed += (s, e) =>
            {
                if (Appearance.Options.UseFont && Appearance.IsFontSet) Font = Appearance.Font;
                if (Appearance.Options.UseForeColor && !Appearance.ForeColor.IsEmpty) ForeColor = Appearance.ForeColor;
                if (Appearance.Options.UseBackColor && !Appearance.BackColor.IsEmpty) BackColor = Appearance.BackColor;
            };
            ImageOptions.Changed += (s, e) => Image = ImageOptions.Image;
        }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public SimpleButtonImageOptions ImageOptions { get; } = new SimpleButtonImageOptions();
        /// <summary>
        /// This maps to TabStop only, so clicking the button still gives it focus; in DevExpress
        /// AllowFocus false keeps the button from taking focus at all.
        /// </summary>
        public bool AllowFocus { get => TabStop; set => TabStop = value; }
        public DevExpress.XtraEditors.Controls.PaintStyles PaintStyle { get; set; }
    }
    public class SimpleButtonImageOptions
    {
        Image image;
        public event EventHandler Changed;
        public Image Image { get => image; set { image = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public ImageAlignToText ImageToTextAlignment { get; set; }
    }

    /// <summary>A button that opens its DropDownControl (a PopupMenu or a context menu) below itself.</summary>
    public class DropDownButton : SimpleButton
    {
        public object DropDownControl { get; set; }
        public bool ShowArrowButton { get; set; } = true;
        public event EventHandler ArrowButtonClick;
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (DropDownControl == null) return;
            int x = Width - 12, y = Height / 2 - 2;
            e.Graphics.FillPolygon(SystemBrushes.ControlText, new[] { new Point(x, y), new Point(x + 7, y), new Point(x + 3, y + 4) });
        }
        /// <summary>
        /// ShowArrowButton is not read here: whenever DropDownControl is set, the arrow is drawn
        /// and a release in the right 16 pixels opens the drop-down; in DevExpress a false
        /// ShowArrowButton hides the separate arrow part.
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs mevent)
        {
            base.OnMouseUp(mevent);
            if (DropDownControl != null && mevent.X > Width - 16) { ArrowButtonClick?.Invoke(this, EventArgs.Empty); ShowDropDown(); }
        }
        public void ShowDropDown()
        {
            var p = new Point(0, Height);
            if (DropDownControl is DevExpress.XtraBars.PopupMenu pm) pm.ShowPopup(PointToScreen(p));
            else if (DropDownControl is ContextMenuStrip cms) cms.Show(this, p);
        }
    }

    public class SplitGroupPanel : Panel, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public Locations CaptionLocation { get; set; }
        public bool ShowCaption { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    /// <summary>Two panels with a splitter (Horizontal = side by side).</summary>
    public class SplitContainerControl : Control, ISupportInitialize
    {
        readonly SplitContainer split = new SplitContainer { Dock = DockStyle.Fill };
        SplitCollapsePanel collapse;
        public SplitContainerControl()
        {
            Controls.Add(split);
            split.Panel1.Controls.Add(Panel1);
            split.Panel2.Controls.Add(Panel2);
            split.SplitterMoved += (s, e) => SplitterPositionChanged?.Invoke(this, EventArgs.Empty);
        }
        public SplitGroupPanel Panel1 { get; } = new SplitGroupPanel { Dock = DockStyle.Fill };
        public SplitGroupPanel Panel2 { get; } = new SplitGroupPanel { Dock = DockStyle.Fill };
        public bool Horizontal { get => split.Orientation == Orientation.Vertical; set => split.Orientation = value ? Orientation.Vertical : Orientation.Horizontal; }
        public bool IsSplitterFixed { get => split.IsSplitterFixed; set => split.IsSplitterFixed = value; }
        public int SplitterPosition
        {
            get => FixedPanel == SplitFixedPanel.Panel2 ? (Horizontal ? split.Width : split.Height) - split.SplitterDistance - split.SplitterWidth : split.SplitterDistance;
            set
            {
                int total = Horizontal ? split.Width : split.Height;
                int d = FixedPanel == SplitFixedPanel.Panel2 ? total - value - split.SplitterWidth : value;
                if (d > 0 && d < total) try { split.SplitterDistance = d; } catch (Exception) { }
            }
        }
        public SplitFixedPanel FixedPanel
        {
            get => split.FixedPanel == System.Windows.Forms.FixedPanel.Panel1 ? SplitFixedPanel.Panel1 : split.FixedPanel == System.Windows.Forms.FixedPanel.Panel2 ? SplitFixedPanel.Panel2 : SplitFixedPanel.None;
            set => split.FixedPanel = value == SplitFixedPanel.Panel1 ? System.Windows.Forms.FixedPanel.Panel1 : value == SplitFixedPanel.Panel2 ? System.Windows.Forms.FixedPanel.Panel2 : System.Windows.Forms.FixedPanel.None;
        }
        public SplitCollapsePanel CollapsePanel { get => collapse; set => collapse = value; }
        public bool Collapsed
        {
            get => collapse == SplitCollapsePanel.Panel1 ? split.Panel1Collapsed : collapse == SplitCollapsePanel.Panel2 && split.Panel2Collapsed;
            set { if (collapse == SplitCollapsePanel.Panel1) split.Panel1Collapsed = value; else if (collapse == SplitCollapsePanel.Panel2) split.Panel2Collapsed = value; }
        }
        public BorderStyles BorderStyle { get; set; }
        public event EventHandler SplitterPositionChanged;
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class SeparatorControl : Control, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public SeparatorControl() { Size = new Size(100, 20); }
        public Orientation LineOrientation { get; set; } = Orientation.Horizontal;
        public Color LineColor { get; set; } = Color.Silver;
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            using (var p = new Pen(LineColor))
                if (LineOrientation == Orientation.Horizontal) e.Graphics.DrawLine(p, Padding.Left, Height / 2, Width - Padding.Right, Height / 2);
                else e.Graphics.DrawLine(p, Width / 2, Padding.Top, Width / 2, Height - Padding.Bottom);
        }
    }

    public class XtraForm : Form
    {
        public FormBorderEffect FormBorderEffect { get; set; }
        public FormIconOptions IconOptions { get; } = new FormIconOptions();
        /// <summary>
        /// Every form here returns the one shared default, so a skin set through one form's
        /// LookAndFeel changes all of them; in DevExpress each form has its own object, which
        /// follows the default only while UseDefaultLookAndFeel is true.
        /// </summary>
        public LookAndFeel.UserLookAndFeel LookAndFeel => DevExpress.LookAndFeel.UserLookAndFeel.Default;
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        protected override void OnLoad(EventArgs e) { if (IconOptions.Icon != null) Icon = IconOptions.Icon; base.OnLoad(e); }
    }
    public class FormIconOptions
    {
        public Icon Icon { get; set; }
        public Image Image { get; set; }
        public bool ShowIcon { get; set; } = true;
    }

    public class XtraUserControl : UserControl
    {
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    public static class XtraMessageBox
    {
        public static DialogResult Show(string text) => MessageBox.Show(text);
        public static DialogResult Show(string text, string caption) => MessageBox.Show(text, caption);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons) => MessageBox.Show(text, caption, buttons);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => MessageBox.Show(text, caption, buttons, icon);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton def) => MessageBox.Show(text, caption, buttons, icon, def);
        public static DialogResult Show(IWin32Window owner, string text) => MessageBox.Show(owner, text);
        public static DialogResult Show(IWin32Window owner, string text, string caption) => MessageBox.Show(owner, text, caption);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons) => MessageBox.Show(owner, text, caption, buttons);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => MessageBox.Show(owner, text, caption, buttons, icon);
    }

    public class ListBoxControl : ListBox, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    public class CheckedListBoxControl : CheckedListBox, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public CheckedListBoxControl() { CheckOnClick = true; }
        public int CheckedItemsCount => CheckedItems.Count;
        public void CheckAll() { for (int i = 0; i < Items.Count; i++) SetItemChecked(i, true); }
        public void UnCheckAll() { for (int i = 0; i < Items.Count; i++) SetItemChecked(i, false); }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum LabelLineOrientation { Default, Horizontal, Vertical }
    public enum PaintStyles { Default, Light }
    public enum CheckStyles { Standard, Radio, UserDefined }
}
