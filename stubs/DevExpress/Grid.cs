// Stands in for DevExpress.XtraGrid (commercial WinForms suite): GridControl/GridView/BandedGridView on a WinForms
// DataGridView bound to the DataSource; row handles are the grid's row indexes. Also DevExpress.Data.Filtering.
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
using DevExpress.Data;
using DevExpress.Data.Filtering;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraReports.UI.ReportEngine;

namespace DevExpress.Data.Filtering
{
    public enum BinaryOperatorType { Equal, NotEqual, Greater, Less, LessOrEqual, GreaterOrEqual, Like }
    public enum GroupOperatorType { And, Or }

    /// <summary>A filter condition over named fields.</summary>
    public abstract class CriteriaOperator
    {
        public abstract bool Fit(Func<string, object> field);
        public abstract string ToDataViewFilter();
        public static CriteriaOperator And(params CriteriaOperator[] operands) => new GroupOperator(GroupOperatorType.And, operands);
        public static CriteriaOperator And(IEnumerable<CriteriaOperator> operands) => new GroupOperator(GroupOperatorType.And, operands.ToArray());
        public static CriteriaOperator Or(params CriteriaOperator[] operands) => new GroupOperator(GroupOperatorType.Or, operands);
        public static CriteriaOperator Or(IEnumerable<CriteriaOperator> operands) => new GroupOperator(GroupOperatorType.Or, operands.ToArray());
        public static string ToString(CriteriaOperator c) => c?.ToString() ?? "";
        public override string ToString() => ToDataViewFilter();
    }
    public class BinaryOperator : CriteriaOperator
    {
        public BinaryOperator(string propertyName, object value) : this(propertyName, value, BinaryOperatorType.Equal) { }
        public BinaryOperator(string propertyName, object value, BinaryOperatorType type) { PropertyName = propertyName; Value = value; OperatorType = type; }
        public string PropertyName { get; }
        public object Value { get; }
        public BinaryOperatorType OperatorType { get; }
        public override bool Fit(Func<string, object> field)
        {
            int c = Ops.Compare(field(PropertyName), Value);
            switch (OperatorType)
            {
                case BinaryOperatorType.NotEqual: return c != 0;
                case BinaryOperatorType.Greater: return c > 0;
                case BinaryOperatorType.Less: return c < 0;
                case BinaryOperatorType.LessOrEqual: return c <= 0;
                case BinaryOperatorType.GreaterOrEqual: return c >= 0;
                // Like is done here by trimming the outer % signs from the value and finding the
                // rest anywhere in the field's text, ignoring case. A value of 'ab%' therefore
                // also matches "xab". In DevExpress, % is a wildcard at its own position in the
                // pattern, so 'ab%' matches only text that starts with "ab".
                case BinaryOperatorType.Like: return Ops.Str(field(PropertyName)).IndexOf(Ops.Str(Value).Trim('%'), StringComparison.CurrentCultureIgnoreCase) >= 0;
                default: return c == 0;
            }
        }
        public override string ToDataViewFilter()
        {
            string op = OperatorType == BinaryOperatorType.NotEqual ? "<>" : OperatorType == BinaryOperatorType.Greater ? ">" : OperatorType == BinaryOperatorType.Less ? "<" :
                OperatorType == BinaryOperatorType.LessOrEqual ? "<=" : OperatorType == BinaryOperatorType.GreaterOrEqual ? ">=" : OperatorType == BinaryOperatorType.Like ? "LIKE" : "=";
            string v = Value == null ? "NULL" : Value is string s ? "'" + s.Replace("'", "''") + "'" : Value is bool b ? (b ? "True" : "False") :
                Value is DateTime d ? "#" + d.ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) + "#" : Convert.ToString(Value, CultureInfo.InvariantCulture);
            return "[" + PropertyName + "] " + op + " " + v;
        }
    }
    public class GroupOperator : CriteriaOperator
    {
        public GroupOperator(GroupOperatorType type, params CriteriaOperator[] operands) { OperatorType = type; Operands = operands.Where(o => o != null).ToList(); }
        public GroupOperator(params CriteriaOperator[] operands) : this(GroupOperatorType.And, operands) { }
        public GroupOperatorType OperatorType { get; }
        public List<CriteriaOperator> Operands { get; }
        public override bool Fit(Func<string, object> field) =>
            Operands.Count == 0 || (OperatorType == GroupOperatorType.And ? Operands.All(o => o.Fit(field)) : Operands.Any(o => o.Fit(field)));
        public override string ToDataViewFilter() =>
            string.Join(OperatorType == GroupOperatorType.And ? " AND " : " OR ", Operands.Select(o => "(" + o.ToDataViewFilter() + ")"));
    }
}

namespace DevExpress.Utils.Menu
{
    public class DXMenuItem
    {
        public DXMenuItem() { }
        public DXMenuItem(string caption) { Caption = caption; }
        public DXMenuItem(string caption, EventHandler click) { Caption = caption; Click += click; }
        public DXMenuItem(string caption, EventHandler click, Image image) : this(caption, click) { Image = image; }
        public string Caption { get; set; }
        public Image Image { get; set; }
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool BeginGroup { get; set; }
        public object Tag { get; set; }
        public event EventHandler Click;
        internal void OnClick() => Click?.Invoke(this, EventArgs.Empty);
    }
    public class DXMenuCheckItem : DXMenuItem
    {
        public DXMenuCheckItem() { }
        public DXMenuCheckItem(string caption, bool check) : base(caption) { Checked = check; }
        public bool Checked { get; set; }
    }
    public class DXSubMenuItem : DXMenuItem
    {
        public DXSubMenuItem() { }
        public DXSubMenuItem(string caption) : base(caption) { }
        public DXMenuItemCollection Items { get; } = new DXMenuItemCollection();
    }
    public class DXMenuItemCollection : Collection<DXMenuItem> { }
    public class DXPopupMenu : DXSubMenuItem
    {
        internal ContextMenuStrip ToStrip()
        {
            var m = new ContextMenuStrip();
            Fill(m.Items, Items);
            return m;
        }
        static void Fill(ToolStripItemCollection target, IEnumerable<DXMenuItem> items)
        {
            foreach (var it in items.Where(i => i.Visible))
            {
                if (it.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                var ti = new ToolStripMenuItem(it.Caption, it.Image) { Enabled = it.Enabled };
                if (it is DXMenuCheckItem ci) ti.Checked = ci.Checked;
                var item = it;
                ti.Click += (s, e) => item.OnClick();
                if (it is DXSubMenuItem sub) Fill(ti.DropDownItems, sub.Items);
                target.Add(ti);
            }
        }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public enum FixedStyle { None, Left, Right }
    public class OptionsColumn
    {
        internal Action Changed;
        bool allowEdit = true, readOnly;
        public bool AllowEdit { get => allowEdit; set { allowEdit = value; Changed?.Invoke(); } }
        public bool ReadOnly { get => readOnly; set { readOnly = value; Changed?.Invoke(); } }
        public bool AllowSort { get; set; } = true;
        public DefaultBoolean AllowSortValue { get; set; }
        public bool AllowMove { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public bool FixedWidth { get; set; }
        public bool AllowShowHide { get; set; } = true;
        public bool AllowIncrementalSearch { get; set; } = true;
        public DefaultBoolean AllowMerge { get; set; }
        public bool AllowGroup { get; set; } = true;
        public bool AllowFocus { get; set; } = true;
        public bool Printable { get; set; } = true;
        public bool ShowInCustomizationForm { get; set; } = true;
        public bool ShowInExpressionEditor { get; set; } = true;
        public bool TabStop { get; set; } = true;
        public bool ShowCaption { get; set; } = true;
    }
    public class OptionsColumnFilter
    {
        public bool AllowFilter { get; set; } = true;
        public bool AllowAutoFilter { get; set; } = true;
        public bool FilterBySortField { get; set; }
        public bool ImmediateUpdateAutoFilter { get; set; } = true;
    }

    /// <summary>A column of a grid view: the data field it shows, its caption, order, width and in-place editor.</summary>
    public class GridColumn
    {
        string caption, fieldName = "";
        int visibleIndex = -1, width = 75;
        bool visible;
        public GridColumn() { OptionsColumn.Changed = () => OwnerView?.ApplyReadOnly(this); }
        internal ColumnView OwnerView;
        public ColumnView View => OwnerView;
        public string Name { get; set; }
        public string FieldName { get => fieldName; set { fieldName = value ?? ""; Changed(); } }
        public string Caption { get => caption ?? fieldName; set { caption = value; Changed(); } }
        public string CustomizationCaption { get; set; }
        public string ToolTip { get; set; }
        public bool Visible { get => visible; set { visible = value; if (value && visibleIndex < 0) visibleIndex = OwnerView?.Columns.Count(c => c.Visible && c != this) ?? 0; if (!value) visibleIndex = -1; Changed(); } }
        public int VisibleIndex { get => visible ? visibleIndex : -1; set { visibleIndex = value; visible = value >= 0; Changed(); } }
        public int Width { get => width; set { width = value; Changed(); } }
        public int MinWidth { get; set; } = 20;
        public int MaxWidth { get; set; }
        public int AbsoluteIndex => OwnerView?.Columns.IndexOf(this) ?? -1;
        RepositoryItem edit;
        public RepositoryItem ColumnEdit { get => edit; set { edit = value; Changed(); } }
        public RepositoryItem RealColumnEdit => edit;
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public OptionsColumnFilter OptionsFilter { get; } = new OptionsColumnFilter();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public bool AllowSummaryMenu { get; set; } = true;
        public UnboundColumnType UnboundType { get; set; }
        /// <summary>
        /// UnboundExpression is stored but never evaluated in this stub, unlike DevExpress, which
        /// computes the column from the expression. Here an unbound column gets its values only
        /// from the CustomUnboundColumnData handler.
        /// </summary>
        public string UnboundExpression { get; set; }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FixedStyle Fixed { get; set; }
        /// <summary>
        /// SortOrder and SortIndex are stored but never applied to the rows here, unlike
        /// DevExpress, which sorts the view by them.
        /// </summary>
        public ColumnSortOrder SortOrder { get; set; }
        public int SortIndex { get; set; } = -1;
        public object Tag { get; set; }
        public Type ColumnType { get; internal set; } = typeof(object);
        public bool IsUnbound => UnboundType != UnboundColumnType.Bound;
        /// <summary>
        /// BestFit does nothing in this stub, unlike DevExpress, which resizes the column to fit
        /// its content.
        /// </summary>
        public void BestFit() { }
        void Changed() => OwnerView?.OnColumnsChanged();
        public override string ToString() => Caption;
    }
    public enum ColumnSortOrder { None, Ascending, Descending }

    public class GridColumnCollection : Collection<GridColumn>
    {
        readonly ColumnView view;
        public GridColumnCollection(ColumnView view) { this.view = view; }
        public void AddRange(GridColumn[] columns) { foreach (var c in columns) Add(c); }
        public GridColumn AddField(string fieldName) { var c = new GridColumn { FieldName = fieldName, Name = "col" + fieldName }; Add(c); return c; }
        public GridColumn AddVisible(string fieldName) { var c = AddField(fieldName); c.Visible = true; return c; }
        public GridColumn AddVisible(string fieldName, string caption) { var c = AddVisible(fieldName); c.Caption = caption; return c; }
        public GridColumn ColumnByFieldName(string fieldName) => this.FirstOrDefault(c => string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase));
        public GridColumn ColumnByName(string name) => this.FirstOrDefault(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
        public GridColumn this[string fieldName] => ColumnByFieldName(fieldName) ?? ColumnByName(fieldName);
        protected override void InsertItem(int index, GridColumn item) { item.OwnerView = view; base.InsertItem(index, item); view?.OnColumnsChanged(); }
        protected override void RemoveItem(int index) { this[index].OwnerView = null; base.RemoveItem(index); view?.OnColumnsChanged(); }
        protected override void ClearItems() { base.ClearItems(); view?.OnColumnsChanged(); }
    }
}

namespace DevExpress.XtraGrid
{
    public class EmbeddedNavigator
    {
        public Padding Margin { get; set; }
        public bool Visible { get; set; }
    }

    /// <summary>Hosts a view (GridView) over a DataSource, drawn by a DataGridView.</summary>
    public class GridControl : UserControl, ISupportInitialize
    {
        BaseView mainView;
        object dataSource;
        internal readonly DataGridView Grid = new DataGridView
        {
            Dock = DockStyle.Fill, AutoGenerateColumns = false, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect, RowHeadersWidth = 24, BackgroundColor = SystemColors.Window,
            EditMode = DataGridViewEditMode.EditOnEnter, MultiSelect = false
        };
        internal readonly Panel BandHeader = new Panel { Dock = DockStyle.Top, Height = 0 };
        int updateLevel;

        public GridControl()
        {
            Controls.Add(Grid);
            Controls.Add(BandHeader);
            Grid.DataError += (s, e) => e.ThrowException = false;
            Grid.KeyDown += (s, e) => OnKeyDown(e);
        }
        public BaseView MainView
        {
            get => mainView;
            set
            {
                mainView = value;
                if (value != null) { value.GridControl = this; if (!ViewCollection.Contains(value)) ViewCollection.Add(value); value.Attach(); }
            }
        }
        public BaseView DefaultView => mainView;
        public ViewCollection ViewCollection { get; } = new ViewCollection();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public EmbeddedNavigator EmbeddedNavigator { get; } = new EmbeddedNavigator();
        /// <summary>
        /// UseEmbeddedNavigator and EmbeddedNavigator are never read here, so no record navigator
        /// is shown, unlike DevExpress.
        /// </summary>
        public bool UseEmbeddedNavigator { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public GridLevelTree LevelTree { get; } = new GridLevelTree();
        public object DataSource
        {
            get => dataSource;
            set { dataSource = value; DataSourceChanged?.Invoke(this, EventArgs.Empty); RefreshDataSource(); }
        }
        /// <summary>
        /// DataMember is stored but not used when binding, unlike DevExpress, where it selects a
        /// list inside DataSource. Here rows always come from DataSource itself.
        /// </summary>
        public string DataMember { get; set; }
        public event EventHandler DataSourceChanged;
        public void RefreshDataSource() { if (updateLevel == 0) (mainView as ColumnView)?.Rebind(); }
        public void BeginUpdate() => updateLevel++;
        public void EndUpdate() { if (--updateLevel <= 0) { updateLevel = 0; RefreshDataSource(); } }
        public void BeginInit() { }
        public void EndInit() { RefreshDataSource(); }
        public void ForceInitialize() => RefreshDataSource();
        public void ShowPrintPreview() => (mainView as ColumnView)?.ShowPrintPreview();
        public void Print() => (mainView as ColumnView)?.Print();
        public void ExportToXlsx(string path) => (mainView as ColumnView)?.ExportToXlsx(path);
        /// <summary>
        /// ExportToXls writes an XLSX file here, even when the path ends in .xls. DevExpress writes
        /// the older XLS format.
        /// </summary>
        public void ExportToXls(string path) => ExportToXlsx(path);
        public void ExportToPdf(string path) => (mainView as ColumnView)?.ExportToPdf(path);
        public void ExportToCsv(string path) => (mainView as ColumnView)?.ExportToCsv(path);
        public BaseView FocusedView => mainView;
    }
    public class ViewCollection : Collection<BaseView> { public void AddRange(BaseView[] views) { foreach (var v in views) if (!Contains(v)) Add(v); } }
    public class GridLevelTree { }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public enum ScrollVisibility { Auto, Always, Never }
    public enum ShowFilterPanelMode { Default, ShowAlways, Never }

    [DesignerCategory("Code")]
    public class BaseView : Component, ISupportInitialize
    {
        public BaseView() { }
        public GridControl GridControl { get; set; }
        public string Name { get; set; }
        public void BeginInit() { }
        public virtual void EndInit() { }
        internal virtual void Attach() { }
        public virtual void LayoutChanged() { }
        public virtual void RefreshData() { }
        public event KeyEventHandler KeyDown;
        public event KeyEventHandler KeyUp;
        public event KeyPressEventHandler KeyPress;
        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event MouseEventHandler MouseDown;
        public event MouseEventHandler MouseUp;
        public event MouseEventHandler MouseMove;
        public event EventHandler GotFocus;
        public event EventHandler LostFocus;
        internal void RaiseKeyDown(KeyEventArgs e) => KeyDown?.Invoke(this, e);
        internal void RaiseKeyUp(KeyEventArgs e) => KeyUp?.Invoke(this, e);
        internal void RaiseKeyPress(KeyPressEventArgs e) => KeyPress?.Invoke(this, e);
        internal void RaiseClick(EventArgs e) => Click?.Invoke(this, e);
        internal void RaiseDoubleClick(EventArgs e) => DoubleClick?.Invoke(this, e);
        internal void RaiseMouseDown(MouseEventArgs e) => MouseDown?.Invoke(this, e);
        internal void RaiseMouseUp(MouseEventArgs e) => MouseUp?.Invoke(this, e);
        internal void RaiseMouseMove(MouseEventArgs e) => MouseMove?.Invoke(this, e);
        internal void RaiseGotFocus() => GotFocus?.Invoke(this, EventArgs.Empty);
        internal void RaiseLostFocus() => LostFocus?.Invoke(this, EventArgs.Empty);
    }

    public delegate void RowCellCustomDrawEventHandler(object sender, RowCellCustomDrawEventArgs e);
    public class RowCellCustomDrawEventArgs : EventArgs
    {
        internal RowCellCustomDrawEventArgs(GraphicsCache cache, Rectangle bounds, AppearanceObject appearance, int rowHandle, GridColumn column, object cellValue, string displayText, object cell)
        { Cache = cache; Bounds = bounds; Appearance = appearance; RowHandle = rowHandle; Column = column; CellValue = cellValue; DisplayText = displayText; Cell = cell; }
        public GraphicsCache Cache { get; }
        public Graphics Graphics => Cache.Graphics;
        public Rectangle Bounds { get; }
        public AppearanceObject Appearance { get; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object CellValue { get; }
        public string DisplayText { get; set; }
        public bool Handled { get; set; }
        public object Cell { get; }
        /// <summary>
        /// DefaultDraw does nothing in this stub, unlike DevExpress, which paints the cell with the
        /// default look when a handler calls it.
        /// </summary>
        public void DefaultDraw() { }
    }

    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);
    public class CellValueChangedEventArgs : EventArgs
    {
        public CellValueChangedEventArgs(int rowHandle, GridColumn column, object value) { RowHandle = rowHandle; Column = column; Value = value; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object Value { get; }
    }

    public delegate void CustomColumnDataEventHandler(object sender, CustomColumnDataEventArgs e);
    public class CustomColumnDataEventArgs : EventArgs
    {
        public CustomColumnDataEventArgs(GridColumn column, int listSourceRowIndex, object value, bool isGetData, object row)
        { Column = column; ListSourceRowIndex = listSourceRowIndex; Value = value; IsGetData = isGetData; Row = row; }
        public GridColumn Column { get; }
        public int ListSourceRowIndex { get; }
        public object Value { get; set; }
        public bool IsGetData { get; }
        public bool IsSetData => !IsGetData;
        public object Row { get; }
    }

    public delegate void PrintInitializeEventHandler(object sender, PrintInitializeEventArgs e);
    public class PrintInitializeEventArgs : EventArgs
    {
        public PrintInitializeEventArgs(XtraPrinting.PrintingSystemBase ps) { PrintingSystem = ps; }
        public XtraPrinting.PrintingSystemBase PrintingSystem { get; }
    }

    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);
    public class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prev, int focused) { PrevFocusedRowHandle = prev; FocusedRowHandle = focused; }
        public int PrevFocusedRowHandle { get; }
        public int FocusedRowHandle { get; }
    }

    public delegate void FocusedColumnChangedEventHandler(object sender, FocusedColumnChangedEventArgs e);
    public class FocusedColumnChangedEventArgs : EventArgs
    {
        public FocusedColumnChangedEventArgs(GridColumn prev, GridColumn focused) { PrevFocusedColumn = prev; FocusedColumn = focused; }
        public GridColumn PrevFocusedColumn { get; }
        public GridColumn FocusedColumn { get; }
    }

    public class GridViewAppearances
    {
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject FocusedCell { get; } = new AppearanceObject();
        public AppearanceObject SelectedRow { get; } = new AppearanceObject();
        public AppearanceObject EvenRow { get; } = new AppearanceObject();
        public AppearanceObject OddRow { get; } = new AppearanceObject();
        public AppearanceObject BandPanel { get; } = new AppearanceObject();
        public AppearanceObject Empty { get; } = new AppearanceObject();
        public AppearanceObject GroupPanel { get; } = new AppearanceObject();
        public AppearanceObject FooterPanel { get; } = new AppearanceObject();
    }

    /// <summary>A bridge that lets code treat the grid's in-place editing control as an editor (EditValue, Text).</summary>
    public class GridCellEditor : BaseEdit
    {
        readonly DataGridView grid;
        internal GridCellEditor(DataGridView grid) { this.grid = grid; }
        internal Control EditingControl => grid.EditingControl;
        public override object EditValue
        {
            get => grid.CurrentCell is DataGridViewCheckBoxCell cb ? cb.EditedFormattedValue : grid.IsCurrentCellInEditMode ? grid.CurrentCell?.EditedFormattedValue : grid.CurrentCell?.Value;
            set { if (grid.CurrentCell != null) { if (grid.EditingControl != null) grid.EditingControl.Text = Convert.ToString(value); else grid.CurrentCell.Value = value; } }
        }
        public override string Text { get => grid.EditingControl?.Text ?? Convert.ToString(grid.CurrentCell?.Value); set { if (grid.EditingControl != null) grid.EditingControl.Text = value; } }
    }

    /// <summary>Views with columns: binding, row handles, cell values, focus, filter and the cell events.</summary>
    public class ColumnView : BaseView
    {
        internal IList Source = new List<object>();
        internal IList Visible = new List<object>();
        CriteriaOperator filter;
        bool activeFilterEnabled = true;
        int updateLevel;
        bool binding;
        GridCellEditor activeEditor;
        int lastFocused = int.MinValue;
        bool cellEditing, settingValue;
        object editStartValue;
        GridColumn lastFocusedColumn;

        public ColumnView() { Columns = CreateColumnCollection(); }
        protected virtual GridColumnCollection CreateColumnCollection() => new GridColumnCollection(this);
        public GridColumnCollection Columns { get; }
        protected DataGridView Grid => GridControl?.Grid;

        // events
        public event RowCellCustomDrawEventHandler CustomDrawCell;
        public event RowCellClickEventHandler RowCellClick;
        public event CellValueChangedEventHandler CellValueChanged;
        public event CellValueChangedEventHandler CellValueChanging;
        public event RowCellStyleEventHandler RowCellStyle;
        public event CancelEventHandler ShowingEditor;
        public event EventHandler ShownEditor;
        public event EventHandler HiddenEditor;
        public event CustomRowCellEditEventHandler CustomRowCellEdit;
        public event CustomColumnDataEventHandler CustomUnboundColumnData;
        public event PrintInitializeEventHandler PrintInitialize;
        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event FocusedColumnChangedEventHandler FocusedColumnChanged;
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public event EventHandler DataSourceChanged;
        public event EventHandler ColumnWidthChanged;

        public AppearanceObject AppearanceDummy { get; } = new AppearanceObject();
        public object DataSource => GridControl?.DataSource;
        public virtual void OnColumnsChanged() { if (updateLevel == 0 && !binding && Grid != null) BuildColumns(); }
        internal override void Attach()
        {
            var g = Grid;
            if (g == null) return;
            g.CellPainting += OnCellPainting;
            g.CellFormatting += OnCellFormatting;
            g.CellMouseClick += (s, e) => { if (e.RowIndex >= 0) RaiseRowCellClick(e, 1); };
            g.CellMouseDoubleClick += (s, e) => { if (e.RowIndex >= 0) RaiseRowCellClick(e, 2); };
            g.CellValueChanged += (s, e) =>
            {
                if (binding || e.RowIndex < 0 || e.ColumnIndex < 0) return;
                if (settingValue) { OnGridCellValueChanged(e.RowIndex, e.ColumnIndex); return; }
                if (!cellEditing) return;
                var now = g.Rows[e.RowIndex].Cells[e.ColumnIndex].Value;
                if (Equals(now, editStartValue) || (Ops.IsNull(now) && Ops.IsNull(editStartValue))) return;
                editStartValue = now;
                OnGridCellValueChanged(e.RowIndex, e.ColumnIndex);
            };
            g.CellBeginEdit += (s, e) => { cellEditing = !e.Cancel; editStartValue = e.RowIndex >= 0 && e.ColumnIndex >= 0 ? g.Rows[e.RowIndex].Cells[e.ColumnIndex].Value : null; };
            g.CellEndEdit += (s, e) => cellEditing = false;
            g.CurrentCellDirtyStateChanged += (s, e) => { if (g.CurrentCell is DataGridViewCheckBoxCell || g.CurrentCell is DataGridViewComboBoxCell) g.CommitEdit(DataGridViewDataErrorContexts.Commit); };
            g.CellBeginEdit += (s, e) =>
            {
                var col = ColumnOf(e.ColumnIndex);
                if (col != null && (!col.OptionsColumn.AllowEdit || col.OptionsColumn.ReadOnly)) { e.Cancel = true; return; }
                var c = new CancelEventArgs();
                ShowingEditor?.Invoke(this, c);
                e.Cancel = c.Cancel;
            };
            g.EditingControlShowing += (s, e) => { activeEditor = new GridCellEditor(g); ShownEditor?.Invoke(this, EventArgs.Empty); };
            g.CellEndEdit += (s, e) => { activeEditor = null; HiddenEditor?.Invoke(this, EventArgs.Empty); };
            g.CurrentCellChanged += (s, e) =>
            {
                int now = FocusedRowHandle;
                if (now != lastFocused && !binding) { var prev = lastFocused; lastFocused = now; FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(prev, now)); }
                var fc = FocusedColumn;
                if (fc != lastFocusedColumn && !binding) { var prev = lastFocusedColumn; lastFocusedColumn = fc; FocusedColumnChanged?.Invoke(this, new FocusedColumnChangedEventArgs(prev, fc)); }
            };
            g.ColumnWidthChanged += (s, e) => { var c = ColumnOf(e.Column.Index); if (c != null && !binding) { c.Width = e.Column.Width; ColumnWidthChanged?.Invoke(this, EventArgs.Empty); } };
            g.KeyDown += (s, e) => RaiseKeyDown(e);
            g.KeyUp += (s, e) => RaiseKeyUp(e);
            g.KeyPress += (s, e) => RaiseKeyPress(e);
            g.Click += (s, e) => RaiseClick(e);
            g.DoubleClick += (s, e) => RaiseDoubleClick(e);
            g.MouseDown += (s, e) => RaiseMouseDown(e);
            g.MouseMove += (s, e) => RaiseMouseMove(e);
            g.GotFocus += (s, e) => RaiseGotFocus();
            g.LostFocus += (s, e) => RaiseLostFocus();
            g.MouseUp += (s, e) =>
            {
                RaiseMouseUp(e);
                if (e.Button != MouseButtons.Right) return;
                var hit = g.HitTest(e.X, e.Y);
                var menu = new DevExpress.Utils.Menu.DXPopupMenu();
                var args = new PopupMenuShowingEventArgs(menu, hit.RowIndex, e.Location);
                PopupMenuShowing?.Invoke(this, args);
                if (args.Allow && menu.Items.Count > 0) menu.ToStrip().Show(g, e.Location);
            };
            g.UserDeletingRow += (s, e) => { if (!OptionsBehavior.AllowDeleteRows) e.Cancel = true; };
            ApplyOptions();
            Rebind();
        }

        internal virtual void ApplyOptions() { }

        /// <summary>Re-reads the data source (filtered) and rebuilds the grid columns.</summary>
        internal void Rebind()
        {
            var g = Grid;
            if (g == null || updateLevel > 0) return;
            binding = true;
            try
            {
                var ds = GridControl.DataSource;
                Source = DataNav.ToList(ds);
                var list = Source;
                if (filter != null && activeFilterEnabled)
                {
                    if (Source is DataView dv) { var v = new DataView(dv.Table, dv.RowFilter, dv.Sort, dv.RowStateFilter); v.RowFilter = string.IsNullOrEmpty(dv.RowFilter) ? filter.ToDataViewFilter() : "(" + dv.RowFilter + ") AND (" + filter.ToDataViewFilter() + ")"; list = v; }
                    else list = new BindingList<object>(Source.Cast<object>().Where(r => filter.Fit(f => DataNav.Member(r, f, out _))).ToList());
                }
                Visible = list;
                if (Columns.Count == 0 && list.Count > 0) PopulateColumns();
                try { g.CurrentCell = null; } catch (Exception) { }
                g.DataSource = null;
                BuildColumns();
                g.DataSource = list;
                FillUnbound();
                lastFocused = FocusedRowHandle;
            }
            finally { binding = false; }
            DataSourceChanged?.Invoke(this, EventArgs.Empty);
        }

        internal void BuildColumns()
        {
            var g = Grid;
            if (g == null) return;
            bool was = binding;
            binding = true;
            var keep = g.DataSource;
            try
            {
                if (keep != null) { try { g.CurrentCell = null; } catch (Exception) { } g.DataSource = null; }
                g.Columns.Clear();
                var props = Visible is ITypedList tl ? tl.GetItemProperties(null) : Visible.Count > 0 ? TypeDescriptor.GetProperties(Visible[0]) : null;
                foreach (var c in OrderedColumns())
                {
                    DataGridViewColumn dc;
                    var ed = c.ColumnEdit;
                    if (ed is RepositoryItemCheckEdit) dc = new DataGridViewCheckBoxColumn { ThreeState = ((RepositoryItemCheckEdit)ed).AllowGrayed };
                    else if (ed is RepositoryItemComboBox cb)
                    {
                        var cc = new DataGridViewComboBoxColumn { DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing, FlatStyle = FlatStyle.Flat };
                        cc.Items.AddRange(cb.Items.ToArray());
                        dc = cc;
                    }
                    else if (ed is RepositoryItemHyperLinkEdit) dc = new DataGridViewLinkColumn();
                    else if (ed is RepositoryItemButtonEdit be && be.TextEditStyle == XtraEditors.Controls.TextEditStyles.HideTextEditor)
                        dc = new DataGridViewButtonColumn { Text = be.Buttons.FirstOrDefault()?.Caption ?? "…", UseColumnTextForButtonValue = true };
                    else if (ed is RepositoryItemPictureEdit) dc = new DataGridViewImageColumn { ImageLayout = DataGridViewImageCellLayout.Zoom };
                    else dc = new DataGridViewTextBoxColumn();
                    dc.Name = c.Name ?? c.FieldName;
                    dc.HeaderText = c.Caption;
                    dc.Width = Math.Max(c.MinWidth > 0 ? c.MinWidth : 5, c.Width);
                    dc.ToolTipText = c.ToolTip;
                    bool bound = !c.IsUnbound && props?.Find(c.FieldName, true) != null;
                    if (bound || props == null) dc.DataPropertyName = c.FieldName;
                    if (props?.Find(c.FieldName, true) is PropertyDescriptor pd) c.ColumnType = pd.PropertyType;
                    dc.ReadOnly = !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly || !OptionsBehavior.Editable || OptionsBehavior.ReadOnly;
                    dc.Resizable = c.OptionsColumn.FixedWidth || !c.OptionsColumn.AllowSize ? DataGridViewTriState.False : DataGridViewTriState.True;
                    dc.SortMode = c.OptionsColumn.AllowSort && OptionsCustomization.AllowSort ? DataGridViewColumnSortMode.Automatic : DataGridViewColumnSortMode.NotSortable;
                    dc.Frozen = c.Fixed == DevExpress.XtraGrid.Columns.FixedStyle.Left;
                    dc.Tag = c;
                    var ac = c.AppearanceCell;
                    if (ac.IsFontSet) dc.DefaultCellStyle.Font = ac.Font;
                    if (!ac.ForeColor.IsEmpty) dc.DefaultCellStyle.ForeColor = ac.ForeColor;
                    if (!ac.BackColor.IsEmpty) dc.DefaultCellStyle.BackColor = ac.BackColor;
                    if (ac.Options.UseTextOptions)
                    {
                        dc.DefaultCellStyle.Alignment = ToAlignment(ac.TextOptions);
                        if (ac.TextOptions.WordWrap == WordWrap.Wrap) dc.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
                    }
                    if (ed is RepositoryItemMemoEdit) dc.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
                    var ah = c.AppearanceHeader;
                    if (ah.IsFontSet) dc.HeaderCell.Style.Font = ah.Font;
                    if (ah.Options.UseTextOptions)
                    {
                        dc.HeaderCell.Style.Alignment = ToAlignment(ah.TextOptions);
                        if (ah.TextOptions.WordWrap == WordWrap.Wrap) dc.HeaderCell.Style.WrapMode = DataGridViewTriState.True;
                    }
                    if (!string.IsNullOrEmpty(c.DisplayFormat.FormatString)) dc.DefaultCellStyle.Format = c.DisplayFormat.FormatString;
                    g.Columns.Add(dc);
                }
                ApplyOptions();
                if (keep != null) { g.DataSource = keep; FillUnbound(); }
            }
            finally { binding = was; }
        }

        static DataGridViewContentAlignment ToAlignment(TextOptions t)
        {
            int h = t.HAlignment == HorzAlignment.Center ? 1 : t.HAlignment == HorzAlignment.Far ? 2 : 0;
            int v = t.VAlignment == VertAlignment.Top ? 0 : t.VAlignment == VertAlignment.Bottom ? 2 : 1;
            return (DataGridViewContentAlignment)(1 << (v * 4 + h));
        }

        protected virtual IEnumerable<GridColumn> OrderedColumns() => Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex);

        internal GridColumn ColumnOf(int gridColumnIndex) => Grid != null && gridColumnIndex >= 0 && gridColumnIndex < Grid.Columns.Count ? Grid.Columns[gridColumnIndex].Tag as GridColumn : null;
        internal void ApplyReadOnly(GridColumn c)
        {
            int gi = GridIndexOf(c);
            if (gi >= 0) Grid.Columns[gi].ReadOnly = !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly || !OptionsBehavior.Editable || OptionsBehavior.ReadOnly;
        }
        int GridIndexOf(GridColumn c)
        {
            if (Grid == null || c == null) return -1;
            for (int i = 0; i < Grid.Columns.Count; i++) if (Grid.Columns[i].Tag == c) return i;
            return -1;
        }

        void FillUnbound()
        {
            var g = Grid;
            if (CustomUnboundColumnData == null || g == null) return;
            foreach (var c in Columns.Where(c => c.IsUnbound || string.IsNullOrEmpty(Grid.Columns.Cast<DataGridViewColumn>().FirstOrDefault(d => d.Tag == c)?.DataPropertyName)))
            {
                int gi = GridIndexOf(c);
                if (gi < 0) continue;
                for (int r = 0; r < g.Rows.Count; r++)
                {
                    var row = GetRow(r);
                    var e = new CustomColumnDataEventArgs(c, GetDataSourceRowIndex(r), null, true, row);
                    CustomUnboundColumnData(this, e);
                    g.Rows[r].Cells[gi].Value = e.Value;
                }
            }
        }

        void OnGridCellValueChanged(int row, int col)
        {
            var c = ColumnOf(col);
            if (c == null) return;
            var v = Grid.Rows[row].Cells[col].Value;
            if (string.IsNullOrEmpty(Grid.Columns[col].DataPropertyName) && CustomUnboundColumnData != null)
                CustomUnboundColumnData(this, new CustomColumnDataEventArgs(c, GetDataSourceRowIndex(row), v, false, GetRow(row)));
            CellValueChanging?.Invoke(this, new CellValueChangedEventArgs(row, c, v));
            CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(row, c, v));
        }

        void RaiseRowCellClick(DataGridViewCellMouseEventArgs e, int clicks)
        {
            var c = ColumnOf(e.ColumnIndex);
            var val = e.ColumnIndex >= 0 ? Grid.Rows[e.RowIndex].Cells[e.ColumnIndex].Value : null;
            var cell = e.ColumnIndex >= 0 ? Grid.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false) : Rectangle.Empty;
            RowCellClick?.Invoke(this, new RowCellClickEventArgs(new MouseEventArgs(e.Button, clicks, cell.X + e.X, cell.Y + e.Y, e.Delta), e.RowIndex, c, val));
            if (c?.ColumnEdit is RepositoryItemButtonEdit be && Grid.Columns[e.ColumnIndex] is DataGridViewButtonColumn && be.Buttons.Count > 0)
                be.RaiseButtonClick(this, new XtraEditors.Controls.ButtonPressedEventArgs(be.Buttons[0]));
            if (c?.ColumnEdit is RepositoryItemHyperLinkEdit he) he.RaiseOpenLink(this, new RepositoryItems_OpenLink(val));
        }
        class RepositoryItems_OpenLink : OpenLinkEventArgs { public RepositoryItems_OpenLink(object v) : base(v) { } }

        void OnCellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var c = ColumnOf(e.ColumnIndex);
            if (c == null) return;
            if (CustomRowCellEdit != null && !binding)
            {
                var ce = new CustomRowCellEditEventArgs(e.RowIndex, c, c.ColumnEdit);
                CustomRowCellEdit(this, ce);
                if (ce.RepositoryItem != c.ColumnEdit && ce.RepositoryItem is RepositoryItemComboBox cb && !(Grid.Rows[e.RowIndex].Cells[e.ColumnIndex] is DataGridViewComboBoxCell))
                {
                    var cell = new DataGridViewComboBoxCell { DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing };
                    cell.Items.AddRange(cb.Items.ToArray());
                    var v = e.Value;
                    if (v != null && !cell.Items.Contains(v)) cell.Items.Add(v);
                    BeginInvokeSafe(() => { try { Grid.Rows[e.RowIndex].Cells[e.ColumnIndex] = cell; } catch (Exception) { } });
                }
            }
            if (Grid.Rows[e.RowIndex].Cells[e.ColumnIndex] is DataGridViewComboBoxCell combo && e.Value != null && !(e.Value is DBNull) && !combo.Items.Contains(e.Value))
                combo.Items.Add(e.Value);
            if (RowCellStyle == null) return;
            var ap = new AppearanceObject();
            ap.Font = e.CellStyle.Font; ap.ForeColor = e.CellStyle.ForeColor; ap.BackColor = e.CellStyle.BackColor;
            var args = new RowCellStyleEventArgs(e.RowIndex, c, ap, Grid.Rows[e.RowIndex].Cells[e.ColumnIndex].Value);
            RowCellStyle(this, args);
            if (ap.Font != null) e.CellStyle.Font = ap.GetFont();
            if (!ap.ForeColor.IsEmpty) e.CellStyle.ForeColor = ap.ForeColor;
            if (!ap.BackColor.IsEmpty) { e.CellStyle.BackColor = ap.BackColor; e.CellStyle.SelectionBackColor = ControlPaint.Dark(ap.BackColor, 0.1f); }
        }

        void BeginInvokeSafe(Action a) { if (Grid.IsHandleCreated) Grid.BeginInvoke(a); }

        void OnCellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            if (CustomDrawCell == null || e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var c = ColumnOf(e.ColumnIndex);
            if (c == null) return;
            var ap = new AppearanceObject();
            ap.Font = e.CellStyle.Font; ap.ForeColor = e.CellStyle.ForeColor; ap.BackColor = e.CellStyle.BackColor;
            ap.Options.UseFont = ap.Options.UseForeColor = ap.Options.UseBackColor = false;
            string text = Convert.ToString(e.FormattedValue);
            var args = new RowCellCustomDrawEventArgs(new GraphicsCache(e.Graphics), e.CellBounds, ap, e.RowIndex, c, e.Value, text, new DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo(e.CellBounds));
            CustomDrawCell(this, args);
            if (args.Handled) { e.Handled = true; return; }
            if (ap.Options.UseFont) e.CellStyle.Font = ap.GetFont();
            if (ap.Options.UseForeColor) e.CellStyle.ForeColor = ap.ForeColor;
            if (ap.Options.UseBackColor) e.CellStyle.BackColor = ap.BackColor;
            if (args.DisplayText != text)
            {
                e.PaintBackground(e.ClipBounds, (e.State & DataGridViewElementStates.Selected) != 0);
                var color = (e.State & DataGridViewElementStates.Selected) != 0 ? e.CellStyle.SelectionForeColor : e.CellStyle.ForeColor;
                TextRenderer.DrawText(e.Graphics, args.DisplayText, e.CellStyle.Font, e.CellBounds, color, TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.WordBreak);
                e.Handled = true;
            }
            else { e.Paint(e.ClipBounds, e.PaintParts); e.Handled = true; }
        }

        // ----- rows and values -----
        public const int InvalidRowHandle = int.MinValue + 1;
        public int RowCount => Grid?.Rows.Count ?? Visible.Count;
        public int DataRowCount => RowCount;
        public int FocusedRowHandle
        {
            get => Grid?.CurrentCell?.RowIndex ?? (Grid != null && Grid.Rows.Count > 0 && Grid.CurrentRow != null ? Grid.CurrentRow.Index : InvalidRowHandle);
            set
            {
                var g = Grid;
                if (g == null || value < 0 || value >= g.Rows.Count) return;
                int col = g.CurrentCell?.ColumnIndex ?? FirstVisibleColumn();
                if (col < 0) return;
                try { g.CurrentCell = g.Rows[value].Cells[col]; } catch (InvalidOperationException) { }
            }
        }
        int FirstVisibleColumn() { var g = Grid; for (int i = 0; i < g.Columns.Count; i++) if (g.Columns[i].Visible) return i; return -1; }
        public GridColumn FocusedColumn
        {
            get => ColumnOf(Grid?.CurrentCell?.ColumnIndex ?? -1);
            set { int gi = GridIndexOf(value); var g = Grid; if (gi >= 0 && g.CurrentCell != null) try { g.CurrentCell = g.Rows[g.CurrentCell.RowIndex].Cells[gi]; } catch (InvalidOperationException) { } }
        }
        public object FocusedValue => Grid?.CurrentCell?.Value;
        public bool IsValidRowHandle(int rowHandle) => rowHandle >= 0 && rowHandle < RowCount;
        public bool IsDataRow(int rowHandle) => IsValidRowHandle(rowHandle);
        /// <summary>
        /// IsNewItemRow always gives false here, because the stub never shows a new item row. In
        /// DevExpress it is true for the new item row's handle.
        /// </summary>
        public bool IsNewItemRow(int rowHandle) => false;
        public object GetRow(int rowHandle)
        {
            var g = Grid;
            if (g != null) return rowHandle >= 0 && rowHandle < g.Rows.Count ? g.Rows[rowHandle].DataBoundItem : null;
            return rowHandle >= 0 && rowHandle < Visible.Count ? Visible[rowHandle] : null;
        }
        public object GetFocusedRow() => GetRow(FocusedRowHandle);
        public DataRow GetDataRow(int rowHandle) => (GetRow(rowHandle) as DataRowView)?.Row ?? GetRow(rowHandle) as DataRow;
        public DataRow GetFocusedDataRow() => GetDataRow(FocusedRowHandle);
        public int GetDataSourceRowIndex(int rowHandle)
        {
            var item = GetRow(rowHandle);
            if (item == null) return -1;
            if (item is DataRowView rv)
            {
                if (Source is DataView dv) { for (int i = 0; i < dv.Count; i++) if (dv[i].Row == rv.Row) return i; return -1; }
                return rv.Row.Table.Rows.IndexOf(rv.Row);
            }
            return Source.IndexOf(item);
        }
        public int GetFocusedDataSourceRowIndex() => GetDataSourceRowIndex(FocusedRowHandle);
        public int GetRowHandle(int dataSourceIndex)
        {
            if (dataSourceIndex < 0 || dataSourceIndex >= Source.Count) return InvalidRowHandle;
            var item = Source[dataSourceIndex];
            for (int r = 0; r < RowCount; r++)
            {
                var ri = GetRow(r);
                if (ReferenceEquals(ri, item) || (ri is DataRowView a && item is DataRowView b && a.Row == b.Row)) return r;
            }
            return InvalidRowHandle;
        }
        public object GetRowCellValue(int rowHandle, GridColumn column)
        {
            int gi = GridIndexOf(column);
            if (gi >= 0 && rowHandle >= 0 && rowHandle < RowCount) return Grid.Rows[rowHandle].Cells[gi].Value;
            return column == null ? null : GetRowCellValue(rowHandle, column.FieldName);
        }
        public object GetRowCellValue(int rowHandle, string fieldName)
        {
            var col = Columns.ColumnByFieldName(fieldName);
            if (col != null && GridIndexOf(col) >= 0) return GetRowCellValue(rowHandle, col);
            return DataNav.Member(GetRow(rowHandle), fieldName, out _);
        }
        /// <summary>
        /// The display text is the raw value passed through Convert.ToString, so DisplayFormat and
        /// the column editor are ignored. DevExpress returns the formatted text that the cell
        /// shows.
        /// </summary>
        public string GetRowCellDisplayText(int rowHandle, GridColumn column) => Convert.ToString(GetRowCellValue(rowHandle, column));
        public string GetRowCellDisplayText(int rowHandle, string fieldName) => Convert.ToString(GetRowCellValue(rowHandle, fieldName));
        public object GetFocusedRowCellValue(GridColumn column) => GetRowCellValue(FocusedRowHandle, column);
        public object GetFocusedRowCellValue(string fieldName) => GetRowCellValue(FocusedRowHandle, fieldName);
        public object GetListSourceRowCellValue(int listSourceRowIndex, GridColumn column) => GetListSourceRowCellValue(listSourceRowIndex, column?.FieldName);
        public object GetListSourceRowCellValue(int listSourceRowIndex, string fieldName) =>
            listSourceRowIndex >= 0 && listSourceRowIndex < Source.Count ? DataNav.Member(Source[listSourceRowIndex], fieldName, out _) : null;
        public void SetRowCellValue(int rowHandle, GridColumn column, object value)
        {
            int gi = GridIndexOf(column);
            if (gi >= 0 && rowHandle >= 0 && rowHandle < RowCount)
            {
                settingValue = true;
                try { Grid.Rows[rowHandle].Cells[gi].Value = value ?? DBNull.Value; } finally { settingValue = false; }
                return;
            }
            if (column != null) SetRowCellValue(rowHandle, column.FieldName, value);
        }
        public void SetRowCellValue(int rowHandle, string fieldName, object value)
        {
            var col = Columns.ColumnByFieldName(fieldName);
            if (col != null && GridIndexOf(col) >= 0) { SetRowCellValue(rowHandle, col, value); return; }
            var row = GetRow(rowHandle);
            if (row is DataRowView rv) rv[fieldName] = value ?? DBNull.Value;
            else TypeDescriptor.GetProperties(row).Find(fieldName, true)?.SetValue(row, value);
            RefreshRow(rowHandle);
        }
        public void SetFocusedRowCellValue(GridColumn column, object value) => SetRowCellValue(FocusedRowHandle, column, value);
        public void SetFocusedRowCellValue(string fieldName, object value) => SetRowCellValue(FocusedRowHandle, fieldName, value);

        // ----- editing -----
        public BaseEdit ActiveEditor => Grid != null && Grid.IsCurrentCellInEditMode ? (activeEditor ?? (activeEditor = new GridCellEditor(Grid))) : null;
        public bool IsEditing => Grid?.IsCurrentCellInEditMode ?? false;
        public void ShowEditor() => Grid?.BeginEdit(true);
        public void HideEditor() => Grid?.CancelEdit();
        public void CloseEditor() { if (Grid != null && Grid.IsCurrentCellInEditMode) { Grid.CommitEdit(DataGridViewDataErrorContexts.Commit); Grid.EndEdit(); } }
        /// <summary>
        /// PostEditor always returns true here, even when committing the edit fails. DevExpress
        /// returns false when the editor's value can't be posted.
        /// </summary>
        public bool PostEditor() { CloseEditor(); return true; }
        /// <summary>
        /// UpdateCurrentRow always returns true, and it swallows any exception from EndCurrentEdit.
        /// DevExpress reports a failed row update by returning false.
        /// </summary>
        public bool UpdateCurrentRow()
        {
            CloseEditor();
            var g = Grid;
            if (g != null && g.DataSource != null) { var cm = (CurrencyManager)g.BindingContext[g.DataSource]; try { cm.EndCurrentEdit(); } catch (Exception) { } }
            return true;
        }
        public void AddNewRow()
        {
            if (Visible is IBindingList bl && bl.AllowNew) { bl.AddNew(); Rebind(); FocusedRowHandle = RowCount - 1; }
        }
        public void DeleteRow(int rowHandle)
        {
            var item = GetRow(rowHandle);
            if (item is DataRowView rv) rv.Delete();
            else if (Source is IList l && !l.IsReadOnly && !l.IsFixedSize) l.Remove(item);
            Rebind();
        }
        public void DeleteSelectedRows() { foreach (var h in GetSelectedRows().OrderByDescending(h => h)) DeleteRow(h); }

        // ----- selection -----
        public int SelectedRowsCount => Grid?.SelectedRows.Count ?? 0;
        public int[] GetSelectedRows() => Grid == null ? new int[0] : Grid.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index).OrderBy(i => i).ToArray();
        public void SelectRow(int rowHandle) { if (Grid != null && rowHandle >= 0 && rowHandle < RowCount) Grid.Rows[rowHandle].Selected = true; }
        public void UnselectRow(int rowHandle) { if (Grid != null && rowHandle >= 0 && rowHandle < RowCount) Grid.Rows[rowHandle].Selected = false; }
        public void ClearSelection() => Grid?.ClearSelection();
        public void SelectAll() => Grid?.SelectAll();

        // ----- refresh and update -----
        public override void RefreshData() => Rebind();
        public void RefreshRowCell(int rowHandle, GridColumn column) { int gi = GridIndexOf(column); if (gi >= 0 && rowHandle >= 0 && rowHandle < RowCount) Grid.InvalidateCell(gi, rowHandle); }
        public void MakeColumnVisible(GridColumn column) { int gi = GridIndexOf(column); if (gi >= 0 && Grid.Columns[gi].Visible && !Grid.Columns[gi].Frozen) try { Grid.FirstDisplayedScrollingColumnIndex = gi; } catch (InvalidOperationException) { } }
        public void RefreshRow(int rowHandle) { if (Grid != null && rowHandle >= 0 && rowHandle < RowCount) Grid.InvalidateRow(rowHandle); }
        public override void LayoutChanged() { BuildColumns(); Grid?.Invalidate(); }
        public void BeginUpdate() => updateLevel++;
        public void EndUpdate() { if (--updateLevel <= 0) { updateLevel = 0; Rebind(); } }
        public void BeginDataUpdate() => BeginUpdate();
        public void EndDataUpdate() => EndUpdate();
        public void BeginSort() => BeginUpdate();
        public void EndSort() => EndUpdate();
        public void PopulateColumns()
        {
            var list = DataNav.ToList(GridControl?.DataSource);
            var props = list is ITypedList tl ? tl.GetItemProperties(null) : list.Count > 0 ? TypeDescriptor.GetProperties(list[0]) : null;
            if (props == null) return;
            updateLevel++;
            try
            {
                Columns.Clear();
                int i = 0;
                foreach (PropertyDescriptor p in props)
                    if (!typeof(IList).IsAssignableFrom(p.PropertyType) || p.PropertyType == typeof(byte[]))
                        Columns.Add(new GridColumn { FieldName = p.Name, Name = "col" + p.Name, Caption = p.DisplayName, VisibleIndex = i++ });
            }
            finally { updateLevel--; }
        }

        // ----- filter -----
        public CriteriaOperator ActiveFilterCriteria { get => filter; set { filter = value; Rebind(); } }
        /// <summary>
        /// ActiveFilterString is read-only in this stub, unlike DevExpress, where setting it parses
        /// a criteria string into the filter. Its text uses DataView filter syntax, not the
        /// DevExpress criteria language.
        /// </summary>
        public string ActiveFilterString { get => filter?.ToString() ?? ""; }
        public bool ActiveFilterEnabled { get => activeFilterEnabled; set { activeFilterEnabled = value; Rebind(); } }
        public void ClearColumnsFilter() => ActiveFilterCriteria = null;

        // ----- options -----
        public OptionsBehavior OptionsBehavior { get; } = new OptionsBehavior();
        public OptionsView OptionsView { get; } = new OptionsView();
        public OptionsSelection OptionsSelection { get; } = new OptionsSelection();
        public OptionsCustomization OptionsCustomization { get; } = new OptionsCustomization();
        public OptionsFilter OptionsFilter { get; } = new OptionsFilter();
        public OptionsMenu OptionsMenu { get; } = new OptionsMenu();
        public OptionsDetail OptionsDetail { get; } = new OptionsDetail();
        public OptionsFind OptionsFind { get; } = new OptionsFind();
        public OptionsHint OptionsHint { get; } = new OptionsHint();
        public OptionsPrint OptionsPrint { get; } = new OptionsPrint();
        public GridViewAppearances Appearance { get; } = new GridViewAppearances();
        public GridViewAppearances AppearancePrint { get; } = new GridViewAppearances();
        public int RowHeight { get; set; } = -1;
        public int ColumnPanelRowHeight { get; set; } = -1;
        public DrawFocusRectStyle FocusRectStyle { get; set; }
        public ScrollVisibility HorzScrollVisibility { get; set; }
        public ScrollVisibility VertScrollVisibility { get; set; }
        public int TopRowIndex { get => Grid?.FirstDisplayedScrollingRowIndex ?? 0; set { if (Grid != null && value >= 0 && value < RowCount) Grid.FirstDisplayedScrollingRowIndex = value; } }
        /// <summary>
        /// MakeRowVisible sets TopRowIndex, so it always scrolls the row to the top, even when the
        /// row is already on screen. DevExpress scrolls only as far as it needs to.
        /// </summary>
        public void MakeRowVisible(int rowHandle) => TopRowIndex = rowHandle;
        public void MoveFirst() => FocusedRowHandle = 0;
        public void MoveLast() => FocusedRowHandle = RowCount - 1;
        public void MoveNext() => FocusedRowHandle = FocusedRowHandle + 1;
        public void MovePrev() => FocusedRowHandle = FocusedRowHandle - 1;

        // ----- printing and export -----
        public void ShowPrintPreview()
        {
            var ps = new XtraPrinting.PrintingSystem();
            PrintInitialize?.Invoke(this, new PrintInitializeEventArgs(ps));
            GridPrinter.Fill(this, ps);
            new XtraPrinting.PrintPreviewFormEx(ps).ShowDialog();
        }
        public void Print()
        {
            var ps = new XtraPrinting.PrintingSystem();
            PrintInitialize?.Invoke(this, new PrintInitializeEventArgs(ps));
            GridPrinter.Fill(this, ps);
            ps.Print();
        }
        public void ExportToPdf(string path)
        {
            var ps = new XtraPrinting.PrintingSystem();
            GridPrinter.Fill(this, ps);
            ps.ExportToPdf(path);
        }
        internal List<GridColumn> PrintColumns() => OrderedColumns().Where(c => c.OptionsColumn.Printable).ToList();
        public void ExportToXlsx(string path)
        {
            var cols = PrintColumns();
            var exp = DevExpress.Export.Xl.XlExport.CreateExporter(DevExpress.Export.Xl.XlDocumentFormat.Xlsx);
            using (var stream = System.IO.File.Create(path))
            using (var doc = exp.CreateDocument(stream))
            using (var sheet = doc.CreateSheet())
            {
                foreach (var c in cols) using (var col = sheet.CreateColumn()) col.WidthInPixels = c.Width;
                using (var row = sheet.CreateRow())
                    foreach (var c in cols) using (var cell = row.CreateCell()) { cell.Value = c.Caption; cell.ApplyFormatting(DevExpress.Export.Xl.XlCellFormatting.Bold()); }
                for (int r = 0; r < RowCount; r++)
                    using (var row = sheet.CreateRow())
                        foreach (var c in cols) using (var cell = row.CreateCell()) cell.Value = GetRowCellValue(r, c);
            }
        }
        /// <summary>
        /// Like GridControl.ExportToXls, this writes XLSX content, not the XLS format that
        /// DevExpress produces.
        /// </summary>
        public void ExportToXls(string path) => ExportToXlsx(path);
        public void ExportToCsv(string path)
        {
            var cols = PrintColumns();
            var lines = new List<string> { string.Join(",", cols.Select(c => Csv(c.Caption))) };
            for (int r = 0; r < RowCount; r++) lines.Add(string.Join(",", cols.Select(c => Csv(Convert.ToString(GetRowCellValue(r, c))))));
            System.IO.File.WriteAllLines(path, lines);
        }
        static string Csv(string s) => s == null ? "" : s.IndexOfAny(new[] { ',', '"', '\n' }) >= 0 ? "\"" + s.Replace("\"", "\"\"") + "\"" : s;
    }

    /// <summary>Lays a view's visible rows out as a table on pages.</summary>
    internal static class GridPrinter
    {
        public static void Fill(ColumnView view, XtraPrinting.PrintingSystemBase ps)
        {
            var link = new XtraPrinting.Link(ps) { Landscape = ps.PageSettings.Landscape };
            link.CreateDetailArea += (s, e) =>
            {
                var g = e.Graph;
                var cols = view.PrintColumns();
                float total = Math.Max(1, cols.Sum(c => c.Width));
                float scale = g.ClientPageWidth / total;
                float y = 0, rowH = 16;
                g.Font = new Font("Arial", 8f, FontStyle.Bold);
                g.BackColor = Color.Gainsboro;
                float x = 0;
                foreach (var c in cols) { g.DrawString(c.Caption, Color.Black, new RectangleF(x, y, c.Width * scale, rowH), XtraPrinting.BorderSide.All); x += c.Width * scale; }
                y += rowH;
                g.Font = new Font("Arial", 8f);
                g.BackColor = Color.Transparent;
                for (int r = 0; r < view.RowCount; r++)
                {
                    x = 0;
                    float h = rowH;
                    foreach (var c in cols)
                    {
                        var text = Convert.ToString(view.GetRowCellValue(r, c));
                        h = Math.Max(h, XtraPrinting.TextLayout.MeasureHeight(text, g.Font, c.Width * scale - 2, true) + 2);
                    }
                    foreach (var c in cols)
                    {
                        g.DrawString(Convert.ToString(view.GetRowCellValue(r, c)), Color.Black, new RectangleF(x, y, c.Width * scale, h), XtraPrinting.BorderSide.All);
                        x += c.Width * scale;
                    }
                    y += h;
                }
            };
            link.CreateDocument();
        }
    }

    public class OptionsBehavior
    {
        public bool Editable { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool AllowAddRows { get; set; }
        public bool AllowDeleteRows { get; set; }
        public DefaultBoolean AllowAddRowsValue { get; set; }
        public bool AutoPopulateColumns { get; set; } = true;
        public bool AutoSelectAllInEditor { get; set; } = true;
        /// <summary>
        /// EditorShowMode is never read here. The grid is built with EditOnEnter, so an editor
        /// opens as soon as a cell gets focus, whatever this option says.
        /// </summary>
        public EditorShowMode EditorShowMode { get; set; }
        public bool AllowIncrementalSearch { get; set; }
        public bool KeepFocusedRowOnUpdate { get; set; } = true;
        public bool ImmediateUpdateRowPosition { get; set; } = true;
        public bool AutoExpandAllGroups { get; set; }
    }
    public enum EditorShowMode { Default, MouseDown, MouseUp, Click, MouseDownFocused }
    public class OptionsView
    {
        public bool ShowGroupPanel { get; set; } = true;
        public bool RowAutoHeight { get; set; }
        public bool ColumnHeaderAutoHeight { get; set; }
        public ShowFilterPanelMode ShowFilterPanelMode { get; set; }
        public bool ShowIndicator { get; set; } = true;
        public bool ShowColumnHeaders { get; set; } = true;
        public bool ShowAutoFilterRow { get; set; }
        public bool ShowFooter { get; set; }
        public bool ShowHorizontalLines { get; set; } = true;
        public bool ShowVerticalLines { get; set; } = true;
        public bool ColumnAutoWidth { get; set; } = true;
        public bool EnableAppearanceEvenRow { get; set; }
        public bool EnableAppearanceOddRow { get; set; }
        public bool ShowBands { get; set; } = true;
        public bool AllowCellMerge { get; set; }
        public bool ShowDetailButtons { get; set; } = true;
        public NewItemRowPosition NewItemRowPosition { get; set; }
        public bool ShowViewCaption { get; set; }
        public bool ShowPreview { get; set; }
        public bool AllowHtmlDrawHeaders { get; set; }
        public bool AllowHtmlDrawGroups { get; set; }
    }
    public enum NewItemRowPosition { None, Top, Bottom }
    public class OptionsSelection
    {
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool EnableAppearanceFocusedRow { get; set; } = true;
        public bool EnableAppearanceHideSelection { get; set; } = true;
        public bool MultiSelect { get; set; }
        public GridMultiSelectMode MultiSelectMode { get; set; }
        public bool InvertSelection { get; set; }
    }
    public enum GridMultiSelectMode { RowSelect, CellSelect, CheckBoxRowSelect }
    public class OptionsCustomization
    {
        public bool AllowFilter { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowColumnResizing { get; set; } = true;
        public bool AllowQuickHideColumns { get; set; } = true;
        public bool AllowRowSizing { get; set; }
        public bool AllowBandMoving { get; set; } = true;
        public bool AllowBandResizing { get; set; } = true;
        public bool AllowChangeBandParent { get; set; }
        public bool AllowChangeColumnParent { get; set; }
        public bool ShowBandsInCustomizationForm { get; set; } = true;
    }
    public class OptionsFilter
    {
        public bool AllowFilterEditor { get; set; } = true;
        public bool AllowColumnMRUFilterList { get; set; } = true;
        public bool AllowMRUFilterList { get; set; } = true;
        public bool AllowFilterIncrementalSearch { get; set; } = true;
        public bool AllowMultiSelectInCheckedFilterPopup { get; set; } = true;
        public bool ShowAllTableValuesInCheckedFilterPopup { get; set; } = true;
        public bool FilterEditorUseMenuForOperandsAndOperators { get; set; } = true;
        public DefaultBoolean ShowAllTableValuesInFilterPopup { get; set; }
    }
    public class OptionsMenu
    {
        public bool EnableColumnMenu { get; set; } = true;
        public bool EnableFooterMenu { get; set; } = true;
        public bool EnableGroupPanelMenu { get; set; } = true;
        public bool ShowAddNewSummaryItem { get; set; }
        public DefaultBoolean ShowAddNewSummaryItemValue { get; set; }
        public bool ShowAutoFilterRowItem { get; set; } = true;
        public bool ShowDateTimeGroupIntervalItems { get; set; } = true;
        public bool ShowGroupSortSummaryItems { get; set; } = true;
        public bool ShowSplitItem { get; set; } = true;
        public XtraEditors.FormBorderEffect DialogFormBorderEffect { get; set; }
        public bool ShowConditionalFormattingItem { get; set; }
    }
    public class OptionsDetail
    {
        public bool EnableMasterViewMode { get; set; } = true;
        public bool ShowDetailTabs { get; set; } = true;
        public bool ShowEmbeddedDetailIndent { get; set; }
        public DefaultBoolean ShowEmbeddedDetailIndentValue { get; set; }
        public bool SmartDetailExpand { get; set; } = true;
        public bool AllowZoomDetail { get; set; } = true;
    }
    public class OptionsFind
    {
        public bool AllowFindPanel { get; set; } = true;
        public bool ClearFindOnClose { get; set; } = true;
        public bool HighlightFindResults { get; set; } = true;
        public bool ShowClearButton { get; set; } = true;
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowFindButton { get; set; } = true;
        public bool AlwaysVisible { get; set; }
    }
    public class OptionsHint
    {
        public bool ShowBandHeaderHints { get; set; } = true;
        public bool ShowCellHints { get; set; } = true;
        public bool ShowColumnHeaderHints { get; set; } = true;
        public bool ShowFooterHints { get; set; } = true;
    }
    public class OptionsPrint
    {
        public bool AutoWidth { get; set; } = true;
        public bool PrintHeader { get; set; } = true;
        public bool EnableAppearanceEvenRow { get; set; }
        public bool UsePrintStyles { get; set; } = true;
        public bool PrintBandHeader { get; set; } = true;
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }

    public delegate void RowCellClickEventHandler(object sender, RowCellClickEventArgs e);
    public class RowCellClickEventArgs : MouseEventArgs
    {
        public RowCellClickEventArgs(MouseEventArgs me, int rowHandle, GridColumn column, object cellValue)
            : base(me.Button, me.Clicks, me.X, me.Y, me.Delta) { RowHandle = rowHandle; Column = column; CellValue = cellValue; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object CellValue { get; }
        public bool Handled { get; set; }
    }

    public delegate void RowCellStyleEventHandler(object sender, RowCellStyleEventArgs e);
    public class RowCellStyleEventArgs : EventArgs
    {
        public RowCellStyleEventArgs(int rowHandle, GridColumn column, AppearanceObject appearance, object cellValue)
        { RowHandle = rowHandle; Column = column; Appearance = appearance; CellValue = cellValue; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public AppearanceObject Appearance { get; }
        public object CellValue { get; }
    }

    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);
    public class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(DevExpress.Utils.Menu.DXPopupMenu menu, int rowHandle, Point point) { Menu = menu; HitInfo = new ViewInfo.GridHitInfo(rowHandle); Point = point; }
        public DevExpress.Utils.Menu.DXPopupMenu Menu { get; }
        public DevExpress.Utils.Menu.DXPopupMenu PopupMenu => Menu;
        public ViewInfo.GridHitInfo HitInfo { get; }
        public Point Point { get; }
        /// <summary>
        /// MenuType is only Row or User here, because the hit info knows only the row. DevExpress
        /// also reports Column, Group, Summary and other menu types, for example on a right-click
        /// on a column header.
        /// </summary>
        public GridMenuType MenuType => HitInfo.InRow ? GridMenuType.Row : GridMenuType.User;
        public bool Allow { get; set; } = true;
    }
    public enum GridMenuType { User, Summary, Column, Group, Row }

    public delegate void CustomRowCellEditEventHandler(object sender, CustomRowCellEditEventArgs e);
    public class CustomRowCellEditEventArgs : EventArgs
    {
        public CustomRowCellEditEventArgs(int rowHandle, GridColumn column, RepositoryItem item) { RowHandle = rowHandle; Column = column; RepositoryItem = item; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public RepositoryItem RepositoryItem { get; set; }
    }

    /// <summary>A flat grid view.</summary>
    public class GridView : ColumnView
    {
        public GridView() { }
        public GridView(GridControl grid) { grid.MainView = this; }
        internal override void ApplyOptions()
        {
            var g = Grid;
            if (g == null) return;
            g.AllowUserToAddRows = OptionsBehavior.AllowAddRows && OptionsBehavior.Editable;
            g.AllowUserToDeleteRows = OptionsBehavior.AllowDeleteRows;
            g.ReadOnly = !OptionsBehavior.Editable || OptionsBehavior.ReadOnly;
            g.RowHeadersVisible = OptionsView.ShowIndicator;
            g.ColumnHeadersVisible = OptionsView.ShowColumnHeaders;
            g.MultiSelect = OptionsSelection.MultiSelect;
            g.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving;
            g.AllowUserToResizeColumns = OptionsCustomization.AllowColumnResizing;
            g.AutoSizeRowsMode = OptionsView.RowAutoHeight ? DataGridViewAutoSizeRowsMode.AllCells : DataGridViewAutoSizeRowsMode.None;
            if (RowHeight > 0) g.RowTemplate.Height = RowHeight;
            if (OptionsView.ColumnHeaderAutoHeight) g.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            else if (ColumnPanelRowHeight > 0) { g.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing; g.ColumnHeadersHeight = ColumnPanelRowHeight; }
            if (Appearance.HeaderPanel.IsFontSet) g.ColumnHeadersDefaultCellStyle.Font = Appearance.HeaderPanel.Font;
            if (Appearance.Row.IsFontSet) g.DefaultCellStyle.Font = Appearance.Row.Font;
            g.ScrollBars = HorzScrollVisibility == ScrollVisibility.Never && VertScrollVisibility == ScrollVisibility.Never ? ScrollBars.None :
                HorzScrollVisibility == ScrollVisibility.Never ? ScrollBars.Vertical : VertScrollVisibility == ScrollVisibility.Never ? ScrollBars.Horizontal : ScrollBars.Both;
            g.SelectionMode = FocusRectStyle == DrawFocusRectStyle.CellFocus ? DataGridViewSelectionMode.CellSelect : DataGridViewSelectionMode.FullRowSelect;
        }
        public override void EndInit() { base.EndInit(); ApplyOptions(); }
        public GridViewAppearances PaintAppearance => Appearance;
        /// <summary>
        /// Grouping isn't supported in this stub: ExpandAllGroups and CollapseAllGroups do nothing,
        /// and GroupCount is always 0. In DevExpress, GroupCount is the number of grouped columns.
        /// </summary>
        public void ExpandAllGroups() { }
        public void CollapseAllGroups() { }
        public int GroupCount => 0;
        public void BestFitColumns() => Grid?.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells);
        public ViewInfo.GridHitInfo CalcHitInfo(Point p)
        {
            var hit = Grid?.HitTest(p.X, p.Y);
            return new ViewInfo.GridHitInfo(hit == null ? InvalidRowHandle : hit.RowIndex) { Column = hit == null ? null : ColumnOf(hit.ColumnIndex) };
        }
    }
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    public class GridCellInfo
    {
        public GridCellInfo(Rectangle bounds) { Bounds = bounds; }
        public Rectangle Bounds { get; }
        public Rectangle CellButtonRect { get; set; }
    }
    public class GridHitInfo
    {
        public GridHitInfo(int rowHandle) { RowHandle = rowHandle; }
        public int RowHandle { get; }
        public GridColumn Column { get; internal set; }
        public bool InRow => RowHandle >= 0;
        public bool InRowCell => RowHandle >= 0 && Column != null;
        public bool InColumn => RowHandle == -1 && Column != null;
    }
}

namespace DevExpress.XtraGrid.Views.BandedGrid
{
    public class OptionsBand
    {
        public bool FixedWidth { get; set; }
        public bool AllowMove { get; set; } = true;
        public bool AllowPress { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public bool AllowHotTrack { get; set; } = true;
        public bool ShowInCustomizationForm { get; set; } = true;
        public bool ShowCaption { get; set; } = true;
    }

    public class BandedGridColumn : GridColumn
    {
        internal GridBand Band;
        public GridBand OwnerBand { get => Band; set { Band?.Columns.Remove(this); value?.Columns.Add(this); } }
        public int RowCount { get; set; } = 1;
        public int RowIndex { get; set; }
        public int ColVIndex { get; set; }
        public bool AutoFillDown { get; set; }
    }
    public class BandedGridColumnCollection : GridColumnCollection
    {
        public BandedGridColumnCollection(ColumnView view) : base(view) { }
        public void AddRange(BandedGridColumn[] columns) { foreach (var c in columns) Add(c); }
        public new BandedGridColumn this[int index] => (BandedGridColumn)base[index];
        public new BandedGridColumn this[string fieldName] => (BandedGridColumn)base[fieldName];
        public new BandedGridColumn ColumnByFieldName(string fieldName) => (BandedGridColumn)base.ColumnByFieldName(fieldName);
    }
    public class GridBandColumnCollection : Collection<BandedGridColumn>
    {
        readonly GridBand band;
        public GridBandColumnCollection(GridBand band) { this.band = band; }
        public void MoveTo(int newIndex, BandedGridColumn column)
        {
            if (column.Band != band) { column.Band?.Columns.Remove(column); }
            else base.RemoveItem(IndexOf(column));
            newIndex = Math.Max(0, Math.Min(newIndex, Count));
            base.InsertItem(newIndex, column);
            column.Band = band;
            band.View?.OnColumnsChanged();
        }
        protected override void InsertItem(int index, BandedGridColumn item) { item.Band?.Columns.Remove(item); item.Band = band; base.InsertItem(index, item); band.View?.OnColumnsChanged(); }
        protected override void RemoveItem(int index) { this[index].Band = null; base.RemoveItem(index); band.View?.OnColumnsChanged(); }
    }
    public class GridBandCollection : Collection<GridBand>
    {
        readonly BandedGridView view; readonly GridBand parent;
        public GridBandCollection(BandedGridView view, GridBand parent) { this.view = view; this.parent = parent; }
        public void AddRange(GridBand[] bands) { foreach (var b in bands) Add(b); }
        public GridBand AddBand(string caption) { var b = new GridBand { Caption = caption }; Add(b); return b; }
        protected override void InsertItem(int index, GridBand item) { item.OwnerView = view ?? parent?.View; item.ParentBand = parent; base.InsertItem(index, item); item.View?.OnColumnsChanged(); }
        public GridBand this[string name] => this.FirstOrDefault(b => b.Name == name || b.Caption == name);
    }

    /// <summary>A caption over a group of columns.</summary>
    public class GridBand
    {
        BandedGridView view;
        public GridBand() { Columns = new GridBandColumnCollection(this); Children = new GridBandCollection(null, this); }
        internal BandedGridView OwnerView { get => view; set => view = value; }
        public BandedGridView View => view ?? ParentBand?.View;
        public GridBand ParentBand { get; internal set; }
        public string Name { get; set; }
        public string Caption { get; set; }
        public GridBandColumnCollection Columns { get; }
        public GridBandCollection Children { get; }
        public int VisibleIndex { get; set; }
        public int Width { get; set; } = 75;
        public int MinWidth { get; set; }
        public bool Visible { get; set; } = true;
        public int RowCount { get; set; } = 1;
        public OptionsBand OptionsBand { get; } = new OptionsBand();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public Columns.FixedStyle Fixed { get; set; }
        public object Tag { get; set; }
        internal IEnumerable<GridBand> Leaves() => Children.Count == 0 ? new[] { this } : Children.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).SelectMany(c => c.Leaves());
    }

    /// <summary>A grid view whose columns sit under band captions (drawn as a strip above the column headers).</summary>
    public class BandedGridView : GridView
    {
        public BandedGridView() { Bands = new GridBandCollection(this, null); }
        public BandedGridView(GridControl grid) : this() { grid.MainView = this; }
        protected override GridColumnCollection CreateColumnCollection() => new BandedGridColumnCollection(this);
        public new BandedGridColumnCollection Columns => (BandedGridColumnCollection)base.Columns;
        public GridBandCollection Bands { get; }
        protected override IEnumerable<GridColumn> OrderedColumns()
        {
            var ordered = new List<GridColumn>();
            foreach (var leaf in Bands.Where(b => b.Visible).OrderBy(b => b.VisibleIndex).SelectMany(b => b.Leaves()))
                ordered.AddRange(leaf.Columns.Where(c => c.Visible));
            ordered.AddRange(base.OrderedColumns().Where(c => !ordered.Contains(c) && (!(c is BandedGridColumn bc) || bc.Band == null)));
            return ordered;
        }
        internal override void Attach()
        {
            base.Attach();
            var header = GridControl.BandHeader;
            header.Height = OptionsView.ShowBands ? 22 : 0;
            header.Paint += PaintBands;
            Grid.ColumnWidthChanged += (s, e) => header.Invalidate();
            Grid.Scroll += (s, e) => header.Invalidate();
        }
        void PaintBands(object sender, PaintEventArgs e)
        {
            var g = Grid;
            if (g == null) return;
            int x0 = (g.RowHeadersVisible ? g.RowHeadersWidth : 0) - g.HorizontalScrollingOffset;
            using (var font = new Font(g.ColumnHeadersDefaultCellStyle.Font ?? g.Font, FontStyle.Bold))
                foreach (var band in Bands.Where(b => b.Visible).OrderBy(b => b.VisibleIndex).SelectMany(b => b.Leaves()))
                {
                    int w = 0, start = int.MaxValue;
                    for (int i = 0; i < g.Columns.Count; i++)
                        if (g.Columns[i].Tag is BandedGridColumn bc && bc.Band == band && g.Columns[i].Visible)
                        {
                            start = Math.Min(start, g.GetColumnDisplayRectangle(i, false).X == 0 && i > 0 ? x0 + ColumnsWidthBefore(i) : x0 + ColumnsWidthBefore(i));
                            w += g.Columns[i].Width;
                        }
                    if (w == 0) continue;
                    var r = new Rectangle(start, 0, w, ((Control)sender).Height - 1);
                    e.Graphics.FillRectangle(SystemBrushes.Control, r);
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, r);
                    TextRenderer.DrawText(e.Graphics, band.Caption, font, r, SystemColors.ControlText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                }
        }
        int ColumnsWidthBefore(int index) { int w = 0; for (int i = 0; i < index; i++) if (Grid.Columns[i].Visible) w += Grid.Columns[i].Width; return w; }
    }

    /// <summary>
    /// AdvBandedGridView adds nothing to BandedGridView here. A column's RowIndex, RowCount and
    /// ColVIndex never stack columns into rows within a band, as they do in DevExpress.
    /// </summary>
    public class AdvBandedGridView : BandedGridView { }
}
