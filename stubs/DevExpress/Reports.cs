// Stands in for DevExpress.XtraReports (commercial reporting suite): the report object model that the report
// designer code builds (bands, XR controls, styles, bindings, parameters). Layout is in ReportEngine.cs.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using DevExpress.Drawing;
using DevExpress.Drawing.Printing;
using DevExpress.Utils;
using DevExpress.XtraPrinting;
using DevExpress.XtraPrinting.Drawing;
using DevExpress.XtraReports.Expressions;
using DevExpress.XtraReports.Parameters;

namespace DevExpress.XtraReports
{
    public enum ScriptLanguage { CSharp, VisualBasic, JScript }
}

namespace DevExpress.XtraReports.Expressions
{
    public class ExpressionBindingCollectionBase<T> : Collection<T>
    {
        public void AddRange(T[] items) { foreach (var i in items) Add(i); }
        public void AddRange(IEnumerable<T> items) { foreach (var i in items.ToList()) Add(i); }
    }
}

namespace DevExpress.XtraReports.Parameters
{
    public enum Orientation { Horizontal, Vertical }

    public class Parameter : Component
    {
        object value;
        public Parameter() { }
        public string Name { get; set; }
        public string Description { get; set; }
        public bool Visible { get; set; } = true;
        public Type Type { get; set; } = typeof(string);
        public bool MultiValue { get; set; }
        public bool AllowNull { get; set; }
        public object Value
        {
            get => value;
            set => this.value = value;
        }
        /// <summary>The designer's serialized value, converted to Type.</summary>
        public string ValueInfo
        {
            get => value == null ? null : Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture);
            set
            {
                try { this.value = Type == null || Type == typeof(string) ? value : Type == typeof(Color) ? ColorTranslator.FromHtml(value) : TypeDescriptor.GetConverter(Type).ConvertFromInvariantString(value); }
                catch (Exception) { this.value = value; }
            }
        }
        public object LookUpSettings { get; set; }
        public override string ToString() => Name;
    }

    public class ParameterCollection : Collection<Parameter>
    {
        public void AddRange(Parameter[] items) { foreach (var p in items) if (!Contains(p)) Add(p); }
        public Parameter this[string name] => this.FirstOrDefault(p => string.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase));
    }

    public class ParameterPanelLayoutItem { }
    public class ParameterLayoutItem : ParameterPanelLayoutItem
    {
        public ParameterLayoutItem() { }
        public ParameterLayoutItem(Parameter parameter, Orientation orientation) { Parameter = parameter; Orientation = orientation; }
        public Parameter Parameter { get; set; }
        public Orientation Orientation { get; set; }
    }
    public class ParameterPanelLayoutItemCollection : Collection<ParameterPanelLayoutItem>
    {
        public void AddRange(ParameterPanelLayoutItem[] items) { foreach (var i in items) Add(i); }
    }
}

namespace DevExpress.XtraReports.UI
{
    public enum LineDirection { Horizontal, Vertical, Slant, BackSlant, BackSlash = BackSlant }
    public enum PageBreak { None, BeforeBand, AfterBand, BeforeBandExceptFirstEntry, AfterBandExceptLastEntry }
    public enum SnappingMode { None, SnapLines, SnapToGrid, SnapToGridAndSnapLines }
    public enum VerticalAnchorStyles { None = 0, Top = 1, Bottom = 2, Both = 3 }
    public enum HorizontalAnchorStyles { None = 0, Left = 1, Right = 2, Both = 3 }
    public enum XRColumnSortOrder { None, Ascending, Descending }
    public enum ReportUnit { HundredthsOfAnInch, TenthsOfAMillimeter, Pixels }
    public enum GroupFooterUnion { None, WithLastDetail }
    public enum GroupUnion { None, WholePage, WithFirstDetail }
    public enum MultiColumnMode { None, UseColumnCount, UseColumnWidth }
    public enum SummaryRunning { None, Group, Report, Page }
    public enum SummaryFunc { Sum, Avg, Count, Max, Min, RunningSum }
    public enum BandKind { TopMargin, ReportHeader, PageHeader, GroupHeader, Detail, DetailReport, GroupFooter, ReportFooter, PageFooter, BottomMargin, SubBand }
    public enum CheckBoxState { Unchecked, Checked, Indeterminate }

    public delegate void PrintOnPageEventHandler(object sender, PrintOnPageEventArgs e);

    /// <summary>Raised before a control or band prints; Cancel leaves it out. Derives from PrintEventArgs (a CancelEventArgs).</summary>
    public class PrintOnPageEventArgs : System.Drawing.Printing.PrintEventArgs
    {
        public PrintOnPageEventArgs() { }
        public PrintOnPageEventArgs(int pageIndex, int pageCount) { PageIndex = pageIndex; PageCount = pageCount; }
        public int PageIndex { get; internal set; }
        public int PageCount { get; internal set; }
    }
    public delegate void BeforePrintEventHandler(object sender, CancelEventArgs e);

    public class StylePriority
    {
        public bool UseFont { get; set; } = true;
        public bool UseForeColor { get; set; } = true;
        public bool UseBackColor { get; set; } = true;
        public bool UseBorders { get; set; } = true;
        public bool UseBorderColor { get; set; } = true;
        public bool UseBorderWidth { get; set; } = true;
        public bool UseBorderDashStyle { get; set; } = true;
        public bool UseTextAlignment { get; set; } = true;
        public bool UsePadding { get; set; } = true;
    }

    /// <summary>A binding of a control property to an expression, evaluated on an event (BeforePrint).</summary>
    public class ExpressionBinding
    {
        public ExpressionBinding() { EventName = "BeforePrint"; }
        public ExpressionBinding(string propertyName, string expression) : this("BeforePrint", propertyName, expression) { }
        public ExpressionBinding(string eventName, string propertyName, string expression) { EventName = eventName; PropertyName = propertyName; Expression = expression; }
        public string EventName { get; set; }
        public string PropertyName { get; set; }
        public string Expression { get; set; }
    }
    public class ExpressionBindingCollection : ExpressionBindingCollectionBase<ExpressionBinding> { }

    /// <summary>Legacy data binding of a property to a data member.</summary>
    public class XRBinding
    {
        public XRBinding() { }
        public XRBinding(string propertyName, object dataSource, string dataMember) : this(propertyName, dataSource, dataMember, null) { }
        public XRBinding(string propertyName, object dataSource, string dataMember, string formatString)
        { PropertyName = propertyName; DataSource = dataSource; DataMember = dataMember; FormatString = formatString; }
        public XRBinding(Parameter parameter, string propertyName, string formatString) { Parameter = parameter; PropertyName = propertyName; FormatString = formatString; }
        public string PropertyName { get; set; }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public string FormatString { get; set; }
        public Parameter Parameter { get; set; }
    }
    public class XRBindingCollection : Collection<XRBinding>
    {
        public void AddRange(XRBinding[] items) { foreach (var b in items) Add(b); }
        public XRBinding Add(string propertyName, object dataSource, string dataMember) { var b = new XRBinding(propertyName, dataSource, dataMember); Add(b); return b; }
        public XRBinding this[string propertyName] => this.FirstOrDefault(b => string.Equals(b.PropertyName, propertyName, StringComparison.OrdinalIgnoreCase));
    }

    public class XRControlStyle
    {
        public string Name { get; set; }
        public DXFont Font { get; set; }
        public Color ForeColor { get; set; } = Color.Empty;
        public Color BackColor { get; set; } = Color.Empty;
        public Color BorderColor { get; set; } = Color.Empty;
        public float BorderWidth { get; set; } = 1f;
        public BorderSide Borders { get; set; }
        public PaddingInfo Padding { get; set; }
        public TextAlignment TextAlignment { get; set; } = TextAlignment.TopLeft;
        public BorderDashStyle BorderDashStyle { get; set; }
    }
    public class XRControlStyleSheet : Collection<XRControlStyle>
    {
        public void AddRange(XRControlStyle[] items) { foreach (var s in items) Add(s); }
        public XRControlStyle this[string name] => this.FirstOrDefault(s => s.Name == name);
    }
    public class XRControlStyles
    {
        public XRControlStyle Style { get; set; }
        public XRControlStyle OddStyle { get; set; }
        public XRControlStyle EvenStyle { get; set; }
    }

    public class FormattingRule
    {
        public string Name { get; set; }
        public string Condition { get; set; }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public Formatting Formatting { get; } = new Formatting();
    }
    public class Formatting
    {
        public Color BackColor { get; set; } = Color.Empty;
        public Color ForeColor { get; set; } = Color.Empty;
        public DefaultBoolean Visible { get; set; } = DefaultBoolean.Default;
        public DXFont Font { get; set; }
    }
    public class FormattingRuleSheet : Collection<FormattingRule>
    {
        public void AddRange(FormattingRule[] items) { foreach (var r in items) Add(r); }
    }
    public class FormattingRuleCollection : Collection<FormattingRule>
    {
        public void AddRange(FormattingRule[] items) { foreach (var r in items) Add(r); }
    }

    public class XRSummary
    {
        public XRSummary() { }
        public XRSummary(SummaryRunning running) { Running = running; }
        public XRSummary(SummaryRunning running, SummaryFunc func, string formatString) { Running = running; Func = func; FormatString = formatString; }
        public SummaryRunning Running { get; set; }
        public SummaryFunc Func { get; set; }
        public bool IgnoreNullValues { get; set; }
        public string FormatString { get; set; }
    }

    public class XRControlCollection : Collection<XRControl>
    {
        readonly XRControl owner;
        public XRControlCollection(XRControl owner) { this.owner = owner; }
        public void AddRange(XRControl[] controls) { foreach (var c in controls) Add(c); }
        protected override void InsertItem(int index, XRControl item)
        {
            item.Parent?.Controls.Remove(item);
            item.Parent = owner;
            base.InsertItem(index, item);
        }
        protected override void RemoveItem(int index) { this[index].Parent = null; base.RemoveItem(index); }
        public XRControl this[string name] => this.FirstOrDefault(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
    }

    /// <summary>Base of every report element. Positions and sizes are in report units (see XtraReport.Dpi).</summary>
    [DesignerCategory("Code")]
    public class XRControl : Component, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        DXFont font;
        Color? foreColor, backColor, borderColor;
        float? borderWidth;
        BorderSide? borders;
        PaddingInfo? padding;
        TextAlignment? textAlignment;
        BorderDashStyle? dash;
        float dpi;
        string name;

        public XRControl() { Controls = new XRControlCollection(this); }

        public string Name { get => name ?? Site?.Name; set => name = value; }
        public virtual string Text { get; set; } = "";
        public object Tag { get; set; }
        public bool Visible { get; set; } = true;
        public PointFloat LocationFloat { get; set; }
        public PointF LocationF { get => new PointF(LocationFloat.X, LocationFloat.Y); set => LocationFloat = new PointFloat(value.X, value.Y); }
        public SizeF SizeF { get; set; } = new SizeF(100, 23);
        public float WidthF { get => SizeF.Width; set => SizeF = new SizeF(value, SizeF.Height); }
        public virtual float HeightF { get => SizeF.Height; set => SizeF = new SizeF(SizeF.Width, value); }
        public float LeftF { get => LocationFloat.X; set => LocationFloat = new PointFloat(value, LocationFloat.Y); }
        public float TopF { get => LocationFloat.Y; set => LocationFloat = new PointFloat(LocationFloat.X, value); }
        public float RightF => LocationFloat.X + SizeF.Width;
        public float BottomF => LocationFloat.Y + SizeF.Height;
        public RectangleF BoundsF { get => new RectangleF(LocationFloat.X, LocationFloat.Y, SizeF.Width, SizeF.Height); set { LocationFloat = new PointFloat(value.X, value.Y); SizeF = value.Size; } }
        public int Width { get => (int)WidthF; set => WidthF = value; }
        public int Height { get => (int)HeightF; set => HeightF = value; }
        public float Dpi { get => dpi > 0 ? dpi : (Parent?.Dpi ?? 100f); set => dpi = value; }

        public DXFont Font { get => font ?? Parent?.Font ?? new DXFont("Times New Roman", 9.75f); set => font = value; }
        public Color ForeColor { get => foreColor ?? Parent?.ForeColor ?? Color.Black; set => foreColor = value; }
        public Color BackColor { get => backColor ?? Color.Transparent; set => backColor = value; }
        public Color BorderColor { get => borderColor ?? Parent?.BorderColor ?? Color.Black; set => borderColor = value; }
        public float BorderWidth { get => borderWidth ?? Parent?.BorderWidth ?? 1f; set => borderWidth = value; }
        public BorderSide Borders { get => borders ?? BorderSide.None; set => borders = value; }
        public BorderDashStyle BorderDashStyle { get => dash ?? Parent?.BorderDashStyle ?? BorderDashStyle.Solid; set => dash = value; }
        public PaddingInfo Padding { get => padding ?? new PaddingInfo(0, 0, 0, 0, Dpi); set => padding = value; }
        public TextAlignment TextAlignment { get => textAlignment ?? Parent?.TextAlignment ?? TextAlignment.TopLeft; set => textAlignment = value; }
        public StylePriority StylePriority { get; } = new StylePriority();
        public XRControlStyles Styles { get; } = new XRControlStyles();
        public string StyleName { get; set; }
        public string OddStyleName { get; set; }
        public string EvenStyleName { get; set; }
        internal Dictionary<string, object> RuleOriginals;
        public FormattingRuleCollection FormattingRules { get; } = new FormattingRuleCollection();

        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public bool KeepTogether { get; set; }
        public bool Multiline { get; set; }
        public bool WordWrap { get; set; } = true;
        public string TextFormatString { get; set; }
        public string NullValueText { get; set; }
        public VerticalAnchorStyles AnchorVertical { get; set; }
        public HorizontalAnchorStyles AnchorHorizontal { get; set; }

        public XRControl Parent { get; internal set; }
        public XRControlCollection Controls { get; }
        public ExpressionBindingCollection ExpressionBindings { get; } = new ExpressionBindingCollection();
        public XRBindingCollection DataBindings { get; } = new XRBindingCollection();

        public Band Band { get { var p = this; while (p != null && !(p is Band)) p = p.Parent; return (Band)p; } }
        public XtraReport RootReport { get { var p = this; while (p != null && !(p is XtraReport)) p = p.Parent; return (XtraReport)p; } }
        public virtual XtraReportBase Report { get { var p = Parent; while (p != null && !(p is XtraReportBase)) p = p.Parent; return (XtraReportBase)p; } }

        public event BeforePrintEventHandler BeforePrint;
        public event EventHandler AfterPrint;
        public event PrintOnPageEventHandler PrintOnPage;

        protected internal virtual void OnBeforePrint(CancelEventArgs e) => BeforePrint?.Invoke(this, e);
        protected internal virtual void OnAfterPrint(EventArgs e) => AfterPrint?.Invoke(this, e);
        internal void RaisePrintOnPage(PrintOnPageEventArgs e) => PrintOnPage?.Invoke(this, e);
        internal bool HasOwnBackColor => backColor.HasValue;

        internal virtual IEnumerable<XRControl> Children => Controls;
        public IEnumerable<XRControl> AllDescendants()
        {
            foreach (var c in Children)
            {
                yield return c;
                foreach (var d in c.AllDescendants()) yield return d;
            }
        }
        public XRControl FindControl(string name, bool ignoreCase) =>
            AllDescendants().FirstOrDefault(c => string.Equals(c.Name, name, ignoreCase ? StringComparison.OrdinalIgnoreCase : StringComparison.Ordinal));
        public IEnumerable<T> AllControls<T>() where T : XRControl => AllDescendants().OfType<T>();
        public void BringToFront() { var p = Parent; if (p == null) return; p.Controls.Remove(this); p.Controls.Add(this); }
        public void SendToBack() { var p = Parent; if (p == null) return; p.Controls.Remove(this); p.Controls.Insert(0, this); p.Controls[0].Parent = p; }
        public override string ToString() => Name ?? GetType().Name;
        protected override void Dispose(bool disposing)
        {
            if (disposing && Parent != null)
            {
                if (Parent is XtraReportBase rb && this is Band b) rb.Bands.Remove(b);
                else if (Parent is XRTable t && this is XRTableRow r) t.Rows.Remove(r);
                else if (Parent is XRTableRow tr && this is XRTableCell cell) tr.Cells.Remove(cell);
                else Parent.Controls.Remove(this);
            }
            base.Dispose(disposing);
        }
    }

    public class XRFieldEmbeddableControl : XRControl { }

    public class XRLabel : XRFieldEmbeddableControl
    {
        /// <summary>Text rotation in degrees, counter-clockwise.</summary>
        public float Angle { get; set; }
        public XRSummary Summary { get; set; } = new XRSummary();
        public Image Image { get; set; }
        public object Value { get; set; }
    }

    public class XRTableCell : XRLabel
    {
        double? weight;
        /// <summary>The cell's share of its row's width: as in the suite, a cell given only its width takes that width.</summary>
        public double Weight { get => weight ?? WidthF; set => weight = value; }
        public int RowSpan { get; set; } = 1;
        public XRTableRow Row => Parent as XRTableRow;
    }
    public class XRTableCellCollection : XRControlCollection
    {
        public XRTableCellCollection(XRControl owner) : base(owner) { }
        public void AddRange(XRTableCell[] cells) { foreach (var c in cells) Add(c); }
        public new XRTableCell this[int index] => (XRTableCell)base[index];
    }
    public class XRTableRow : XRControl
    {
        public XRTableRow() { Cells = new XRTableCellCollection(this); }
        public double Weight { get; set; } = 1;
        public XRTableCellCollection Cells { get; }
        internal override IEnumerable<XRControl> Children => Cells;
        public XRTable Table => Parent as XRTable;
        public void DeleteCell(XRTableCell cell) => Cells.Remove(cell);
        public void InsertCell(XRTableCell cell, int index) => Cells.Insert(index, cell);
    }
    public class XRTableRowCollection : XRControlCollection
    {
        public XRTableRowCollection(XRControl owner) : base(owner) { }
        public void AddRange(XRTableRow[] rows) { foreach (var r in rows) Add(r); }
        public new XRTableRow this[int index] => (XRTableRow)base[index];
        public XRTableRow FirstRow => Count > 0 ? this[0] : null;
        public XRTableRow LastRow => Count > 0 ? this[Count - 1] : null;
    }
    public class XRTable : XRControl, ISupportInitialize
    {
        public XRTable() { Rows = new XRTableRowCollection(this); }
        public XRTableRowCollection Rows { get; }
        internal override IEnumerable<XRControl> Children => Rows;
        public void BeginInit() { }
        public void EndInit() { }
        public void BeginInit(bool b) { }
        public void EndInit(bool b) { }
        public void AdjustSize() { }
    }

    public class XRPanel : XRControl { }

    public class XRLine : XRControl
    {
        public LineDirection LineDirection { get; set; }
        public int LineWidth { get; set; } = 1;
        public float LineWidthF { get => LineWidth; set => LineWidth = (int)value; }
        public System.Drawing.Drawing2D.DashStyle LineStyle { get; set; }
    }

    public class XRShape : XRControl
    {
        public XtraPrinting.Shape.ShapeBase Shape { get; set; } = new XtraPrinting.Shape.ShapeRectangle();
        public Color FillColor { get; set; } = Color.Transparent;
        public int LineWidth { get; set; } = 1;
        public int Angle { get; set; }
        public bool Stretch { get; set; }
    }

    public class XRPictureBox : XRControl
    {
        public Image Image { get; set; }
        public ImageSource ImageSource { get => Image == null ? null : new ImageSource(Image); set => Image = value?.Image; }
        public string ImageUrl { get; set; }
        public ImageSizeMode Sizing { get; set; }
        public DevExpress.XtraPrinting.ImageAlignment ImageAlignment { get; set; }
    }

    public class GlyphOptions
    {
        public HorzAlignment Alignment { get; set; } = HorzAlignment.Near;
        public SizeF Size { get; set; } = new SizeF(13, 13);
    }
    public class XRCheckBox : XRControl
    {
        public System.Windows.Forms.CheckState CheckState { get; set; }
        public CheckBoxState CheckBoxState { get => (CheckBoxState)(int)CheckState; set => CheckState = (System.Windows.Forms.CheckState)(int)value; }
        public bool Checked { get => CheckState == System.Windows.Forms.CheckState.Checked; set => CheckState = value ? System.Windows.Forms.CheckState.Checked : System.Windows.Forms.CheckState.Unchecked; }
        public GlyphOptions GlyphOptions { get; } = new GlyphOptions();
    }

    public class XRPageInfo : XRControl
    {
        public PageInfo PageInfo { get; set; } = PageInfo.NumberOfTotal;
        public int StartPageNumber { get; set; } = 1;
        public bool RunningBand { get; set; }
    }

    public class XRRichText : XRControl
    {
        public string Rtf { get; set; }
        public string SerializableRtfString { get => Rtf; set => Rtf = value; }
        public override string Text { get => RtfText.ToPlain(Rtf); set => Rtf = RtfText.FromPlain(value); }
        public void LoadFile(string path) => Rtf = File.ReadAllText(path);
    }

    /// <summary>Plain text of RTF for drawing: control words and groups removed.</summary>
    internal static class RtfText
    {
        public static string ToPlain(string rtf)
        {
            if (string.IsNullOrEmpty(rtf) || !rtf.TrimStart().StartsWith("{\\rtf")) return rtf ?? "";
            using (var box = new System.Windows.Forms.RichTextBox())
            {
                try { box.Rtf = rtf; return box.Text; } catch (Exception) { return rtf; }
            }
        }
        public static string FromPlain(string text)
        {
            using (var box = new System.Windows.Forms.RichTextBox()) { box.Text = text ?? ""; return box.Rtf; }
        }
    }

    public class XRPdfContent : XRControl
    {
        public object Source { get; set; }
        public string SourceUrl { get; set; }
    }

    public class XRPageBreak : XRControl { }

    public class XRControlParameter
    {
        public XRControlParameter() { }
        public XRControlParameter(string name, XRControl control, string propertyName) { Name = name; Control = control; PropertyName = propertyName; }
        public string Name { get; set; }
        public XRControl Control { get; set; }
        public string PropertyName { get; set; }
    }

    public class SubreportBase : XRControl
    {
        public XtraReport ReportSource { get; set; }
        public string ReportSourceUrl { get; set; }
        public string File { get => ReportSourceUrl; set => ReportSourceUrl = value; }
        public bool GenerateOwnPages { get; set; }
    }
    public class XRSubreport : SubreportBase
    {
        public Collection<ParameterBinding> ParameterBindings { get; } = new Collection<ParameterBinding>();
    }
    public class ParameterBinding
    {
        public ParameterBinding() { }
        public ParameterBinding(string parameterName, Parameter parameter) { ParameterName = parameterName; Parameter = parameter; }
        public ParameterBinding(string parameterName, object dataSource, string dataMember) { ParameterName = parameterName; DataSource = dataSource; DataMember = dataMember; }
        public string ParameterName { get; set; }
        public Parameter Parameter { get; set; }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
    }

    // ---- bands ----
    public class Band : XRControl
    {
        public Band() { SizeF = new SizeF(0, 100); }
        public override float HeightF { get => SizeF.Height; set => SizeF = new SizeF(SizeF.Width, value); }
        public PageBreak PageBreak { get; set; }
        public bool Expanded { get; set; } = true;
        public virtual BandKind BandKind => BandKind.Detail;
        public int Level { get; set; }
        public override XtraReportBase Report => Parent as XtraReportBase ?? base.Report;
    }
    public class TopMarginBand : Band { public override BandKind BandKind => BandKind.TopMargin; }
    public class BottomMarginBand : Band { public override BandKind BandKind => BandKind.BottomMargin; }
    public class PageHeaderBand : Band { public override BandKind BandKind => BandKind.PageHeader; }
    public class PageFooterBand : Band { public override BandKind BandKind => BandKind.PageFooter; }
    public class ReportHeaderBand : Band { public override BandKind BandKind => BandKind.ReportHeader; }
    public class ReportFooterBand : Band { public override BandKind BandKind => BandKind.ReportFooter; public bool PrintAtBottom { get; set; } }
    public class MultiColumn
    {
        public MultiColumnMode Mode { get; set; }
        public int ColumnCount { get; set; } = 1;
        public float ColumnSpacing { get; set; }
    }
    public class GroupField
    {
        public GroupField() { }
        public GroupField(string fieldName) : this(fieldName, XRColumnSortOrder.Ascending) { }
        public GroupField(string fieldName, XRColumnSortOrder sortOrder) { FieldName = fieldName; SortOrder = sortOrder; }
        public string FieldName { get; set; }
        public XRColumnSortOrder SortOrder { get; set; } = XRColumnSortOrder.Ascending;
    }
    public class GroupFieldCollection : Collection<GroupField>
    {
        public void AddRange(GroupField[] fields) { foreach (var f in fields) Add(f); }
    }
    public class HierarchyPrintOptions
    {
        public string KeyFieldName { get; set; }
        public string ParentFieldName { get; set; }
        public string ChildListFieldName { get; set; }
        public float Indent { get; set; }
    }
    public class DetailBand : Band
    {
        public HierarchyPrintOptions HierarchyPrintOptions { get; } = new HierarchyPrintOptions();
        public MultiColumn MultiColumn { get; } = new MultiColumn();
        public GroupFieldCollection SortFields { get; } = new GroupFieldCollection();
        public bool FillEmptySpace { get; set; }
        public bool KeepTogetherWithDetailReports { get; set; }
        public override BandKind BandKind => BandKind.Detail;
    }
    public class GroupBand : Band
    {
        public bool RepeatEveryPage { get; set; }
    }
    public class GroupHeaderBand : GroupBand
    {
        public GroupFieldCollection GroupFields { get; } = new GroupFieldCollection();
        public GroupUnion GroupUnion { get; set; }
        public override BandKind BandKind => BandKind.GroupHeader;
    }
    public class GroupFooterBand : GroupBand
    {
        public GroupFooterUnion GroupUnion { get; set; }
        public override BandKind BandKind => BandKind.GroupFooter;
    }

    public class BandCollection : XRControlCollection
    {
        public BandCollection(XRControl owner) : base(owner) { }
        public void AddRange(Band[] bands) { foreach (var b in bands) Add(b); }
        public new Band this[int index] => (Band)base[index];
        public Band this[BandKind kind] => this.OfType<Band>().FirstOrDefault(b => b.BandKind == kind);
        public Band GetBandByType(Type t) => this.OfType<Band>().FirstOrDefault(b => t.IsInstanceOfType(b));
    }

    /// <summary>A band that holds its own bands and iterates its own data (report or detail report).</summary>
    public class XtraReportBase : Band
    {
        public XtraReportBase() { Bands = new BandCollection(this); }
        public BandCollection Bands { get; }
        internal override IEnumerable<XRControl> Children => Bands.Concat(Controls);
        object dataSource;
        /// <summary>A nested detail report bound to the same data source as this one follows it when it is replaced.</summary>
        public object DataSource
        {
            get => dataSource;
            set
            {
                var old = dataSource;
                dataSource = value;
                if (old != null && !ReferenceEquals(old, value))
                    foreach (var b in Bands.OfType<XtraReportBase>())
                        if (ReferenceEquals(b.DataSource, old)) b.DataSource = value;
            }
        }
        public string DataMember { get; set; } = "";
        public object DataAdapter { get; set; }
        public string FilterString { get; set; }
        public ReportPrintOptions ReportPrintOptions { get; } = new ReportPrintOptions();
        internal ReportEngine.DataScope CurrentScope { get; set; }

        public object GetCurrentRow() => CurrentScope?.Current;
        public object GetCurrentColumnValue(string columnName) => CurrentScope == null ? null : ReportEngine.DataNav.GetField(CurrentScope, columnName);
        public T GetCurrentColumnValue<T>(string columnName) { var v = GetCurrentColumnValue(columnName); return v == null || v is DBNull ? default(T) : (T)Convert.ChangeType(v, typeof(T)); }
        public object GetNextColumnValue(string columnName) => CurrentScope == null ? null : ReportEngine.DataNav.GetNextField(CurrentScope, columnName);
        public object GetPreviousColumnValue(string columnName) => CurrentScope == null ? null : ReportEngine.DataNav.GetPreviousField(CurrentScope, columnName);
        public int RowCount => CurrentScope?.Rows.Count ?? 0;
        public int CurrentRowIndex => CurrentScope?.Index ?? -1;
    }
    public class ReportPrintOptions
    {
        public bool PrintOnEmptyDataSource { get; set; } = true;
        public int DetailCountOnEmptyDataSource { get; set; } = 1;
        public int DetailCountAtDesignTime { get; set; }
        public int DetailCount { get; set; }
    }
    public class DetailReportBand : XtraReportBase
    {
        public override BandKind BandKind => BandKind.DetailReport;
    }

    public class ComponentStorage : Collection<IComponent>
    {
        public void AddRange(IComponent[] items) { foreach (var c in items) Add(c); }
    }

    /// <summary>A report: bands of controls over a data source, made into pages by CreateDocument.</summary>
    public partial class XtraReport : XtraReportBase, ISupportInitialize
    {
        ReportUnit unit;
        PrintingSystem ps;
        public XtraReport() { Font = new DXFont("Times New Roman", 9.75f); Dpi = 100f; }

        public ReportUnit ReportUnit { get => unit; set { unit = value; Dpi = value == ReportUnit.TenthsOfAMillimeter ? 254f : value == ReportUnit.Pixels ? 96f : 100f; } }
        public DXMargins Margins { get; set; } = new DXMargins(100, 100, 100, 100);
        public DXPaperKind PaperKind { get; set; } = DXPaperKind.Letter;
        public bool Landscape { get; set; }
        int pageWidth = -1, pageHeight = -1;
        public int PageWidth { get => pageWidth > 0 ? pageWidth : (int)Math.Round(PaperSizeUnits().Width); set => pageWidth = value; }
        public int PageHeight { get => pageHeight > 0 ? pageHeight : (int)Math.Round(PaperSizeUnits().Height); set => pageHeight = value; }
        public float PageWidthF { get => PageWidth; set => PageWidth = (int)Math.Round(value); }
        public float PageHeightF { get => PageHeight; set => PageHeight = (int)Math.Round(value); }
        public string Version { get; set; }
        public ScriptLanguage ScriptLanguage { get; set; }
        public float SnapGridSize { get; set; }
        public SnappingMode SnappingMode { get; set; }
        public int SnapGridStepCount { get; set; }
        public bool RequestParameters { get; set; } = true;
        public bool DrawWatermark { get; set; }
        public string DisplayName { get; set; }
        public ComponentStorage ComponentStorage { get; } = new ComponentStorage();
        public ParameterCollection Parameters { get; } = new ParameterCollection();
        public ParameterPanelLayoutItemCollection ParameterPanelLayoutItems { get; } = new ParameterPanelLayoutItemCollection();
        public XRControlStyleSheet StyleSheet { get; } = new XRControlStyleSheet();
        public FormattingRuleSheet FormattingRuleSheet { get; } = new FormattingRuleSheet();
        public XRWatermark Watermark { get; } = new XRWatermark();
        public PrintingSystem PrintingSystem => ps ?? (ps = new PrintingSystem());
        public PageList Pages => PrintingSystem.Pages;
        public override XtraReportBase Report => this;

        public void BeginInit() { }
        public void EndInit() { }

        public SizeF PaperSizeUnits()
        {
            var kind = PaperKind == DXPaperKind.Custom ? System.Drawing.Printing.PaperKind.Letter : (System.Drawing.Printing.PaperKind)(int)PaperKind;
            var inches = PaperSizes.GetSizeInches(kind, Landscape);
            return new SizeF(inches.Width * Dpi, inches.Height * Dpi);
        }

        public void CreateDocument() => ReportEngine.Layout.CreateDocument(this);
        /// <summary>
        /// The flag is ignored, so the document is always built at once on the calling thread; in
        /// the suite, passing true builds the pages in the background.
        /// </summary>
        public void CreateDocument(bool buildPagesInBackground) => CreateDocument();
        void EnsureDocument() { if (Pages.Count == 0) CreateDocument(); }

        public void ExportToPdf(string path) { EnsureDocument(); PrintingSystem.ExportToPdf(path); }
        /// <summary>
        /// The options are ignored, so the PDF is always written with default settings; the suite
        /// applies the PdfExportOptions passed in.
        /// </summary>
        public void ExportToPdf(string path, PdfExportOptions options) => ExportToPdf(path);
        public void ExportToPdf(Stream stream) { EnsureDocument(); PrintingSystem.ExportToPdf(stream); }
        /// <summary>
        /// The options are ignored here as well, so the stream gets a PDF with default settings;
        /// the suite applies the given PdfExportOptions.
        /// </summary>
        public void ExportToPdf(Stream stream, PdfExportOptions options) => ExportToPdf(stream);
        public void ExportToImage(string path) { EnsureDocument(); PrintingSystem.ExportToImage(path); }
        public void ExportToImage(string path, ImageExportOptions options)
        { EnsureDocument(); ImageExporter.Export(Pages, PrintingSystem.ContinuousPageNumbering, path, options?.Format ?? System.Drawing.Imaging.ImageFormat.Png); }
        public void ExportToImage(Stream stream, ImageExportOptions options)
        {
            EnsureDocument();
            if (Pages.Count == 0) return;
            using (var bmp = ImageExporter.RenderPage(Pages[0], PageRenderContext.For(Pages, true)[0], options?.Resolution ?? 96))
                bmp.Save(stream, options?.Format ?? System.Drawing.Imaging.ImageFormat.Png);
        }

        public ExportOptions ExportOptions { get; } = new ExportOptions();
        public void ExportToXlsx(string path) { EnsureDocument(); TableExport.ToXlsx(Pages, path, ExportOptions.Xlsx); }
        public void ExportToXlsx(string path, XlsxExportOptions options) { EnsureDocument(); TableExport.ToXlsx(Pages, path, options ?? ExportOptions.Xlsx); }
        /// <summary>
        /// This writes an XLSX workbook to the path, not the older XLS format that the suite writes
        /// here.
        /// </summary>
        public void ExportToXls(string path) => ExportToXlsx(path);
        public void ExportToRtf(string path) { EnsureDocument(); TableExport.ToRtf(Pages, path); }
        public void ShowPreview() { EnsureDocument(); new PrintPreviewFormEx(PrintingSystem).Show(); }
        public void ShowPreviewDialog() { EnsureDocument(); new PrintPreviewFormEx(PrintingSystem).ShowDialog(); }
        public void Print() { EnsureDocument(); ReportPrinter.Print(Pages, PrintingSystem.ContinuousPageNumbering, DisplayName ?? Name, false); }
        /// <summary>
        /// The printer name is ignored, so printing goes the same way as Print() with no arguments;
        /// the suite sends the job to the named printer.
        /// </summary>
        public void Print(string printerName) => Print();
        /// <summary>
        /// This always returns OK, whatever is chosen in the print dialog; in the suite, the result
        /// follows the user's choice.
        /// </summary>
        public System.Windows.Forms.DialogResult PrintDialog() { EnsureDocument(); ReportPrinter.Print(Pages, PrintingSystem.ContinuousPageNumbering, DisplayName ?? Name, true); return System.Windows.Forms.DialogResult.OK; }


        /// <summary>
        /// This always throws in this stub; the suite reads the report layout from the .repx file
        /// at the path.
        /// </summary>
        public static XtraReport FromFile(string path, bool loadState) => throw new NotSupportedException("Report layout files (.repx) are not read by this stand-in.");
        protected override void Dispose(bool disposing) { if (disposing) ps?.Dispose(); base.Dispose(disposing); }
    }

    /// <summary>Shows a report in a preview window.</summary>
    public class ReportPrintTool : IDisposable
    {
        readonly XtraReport report;
        PrintPreviewFormEx form;
        public ReportPrintTool(XtraReport report) { this.report = report; }
        public ReportPrintTool(XtraReport report, bool createDocumentOnFirstCall) { this.report = report; }
        public PrintPreviewFormEx PreviewForm
        {
            get
            {
                if (form == null || form.IsDisposed) form = new PrintPreviewFormEx(report.PrintingSystem);
                return form;
            }
        }
        public PrintingSystem PrintingSystem => report.PrintingSystem;
        void Ensure() { if (report.Pages.Count == 0) report.CreateDocument(); }
        public void ShowPreview() { Ensure(); PreviewForm.Show(); }
        public void ShowPreview(System.Windows.Forms.IWin32Window owner) { Ensure(); PreviewForm.Show(owner); }
        public void ShowPreviewDialog() { Ensure(); PreviewForm.ShowDialog(); }
        public void ShowPreviewDialog(System.Windows.Forms.IWin32Window owner) { Ensure(); PreviewForm.ShowDialog(owner); }
        public void Print() => report.Print();
        public void PrintDialog() => report.PrintDialog();
        public void Dispose() => form?.Dispose();
    }
}

namespace DevExpress.XtraPrinting
{
    public enum ImageAlignment { Default, TopLeft, TopCenter, TopRight, MiddleLeft, MiddleCenter, MiddleRight, BottomLeft, BottomCenter, BottomRight }
}

namespace DevExpress.DataAccess.ObjectBinding
{
    public class ObjectConstructorInfo
    {
        public ObjectConstructorInfo() { }
        public ObjectConstructorInfo(params object[] parameters) { Parameters = parameters; }
        public object[] Parameters { get; set; } = new object[0];
        public Type[] ConstructorTypes { get; set; }
        public object ParameterSources { get; set; }
    }
    public class ItemsSourceInfo { }

    /// <summary>Describes a data object: an instance, or a type made with its constructor on demand.</summary>
    public class ObjectDataSource : Component, IListSource, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public ObjectDataSource() { }
        public ObjectDataSource(IContainer container) { container?.Add(this); }
        public string Name { get; set; }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public ObjectConstructorInfo Constructor { get; set; }
        public bool ContainsListCollection => false;
        /// <summary>
        /// This does nothing in this stub, so no data is loaded in advance; the suite fills the
        /// data source here. Data comes only from Resolve when GetList is called.
        /// </summary>
        public void Fill() { }
        public object Resolve()
        {
            if (DataSource is Type t)
            {
                if (Constructor == null) return null;
                try { return Activator.CreateInstance(t, Constructor.Parameters ?? new object[0]); } catch (Exception) { return null; }
            }
            return DataSource;
        }
        public IList GetList()
        {
            var o = Resolve();
            if (o is IList l) return l;
            if (o is IListSource ls) return ls.GetList();
            if (o is IEnumerable e && !(o is string)) return e.Cast<object>().ToList();
            return o == null ? new List<object>() : new List<object> { o };
        }
    }
}
