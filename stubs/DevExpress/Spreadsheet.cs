// Stands in for DevExpress.Spreadsheet / XtraSpreadsheet and DevExpress.Export.Xl (commercial suite): workbooks,
// worksheets, cells and ranges (0-based as the callers use them) read and written through ClosedXML.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using ClosedXML.Excel;

namespace DevExpress.Spreadsheet
{
    public enum DocumentFormat { Undefined, Xlsx, Xls, Csv, Xlsm, OpenXml = Xlsx }
    public enum SpreadsheetHorizontalAlignment { General, Left, Center, Right, Fill, Justify, CenterContinuous, Distributed }
    public enum SpreadsheetVerticalAlignment { Top, Center, Bottom, Justify, Distributed }
    public enum BorderLineStyle { None, Thin, Medium, Dashed, Dotted, Thick, Double, Hair, MediumDashed, DashDot, MediumDashDot, DashDotDot, MediumDashDotDot, SlantDashDot }
    public enum UnderlineType { None, Single, Double, SingleAccounting, DoubleAccounting }
    public enum RowFormatMode { FormatAsPrevious, FormatAsNext, ClearFormat }
    public enum ColumnFormatMode { FormatAsPrevious, FormatAsNext, ClearFormat }

    /// <summary>A cell's value, converting from the .NET values the callers assign.</summary>
    public class CellValue
    {
        readonly XLCellValue v;
        internal CellValue(XLCellValue v) { this.v = v; }
        internal XLCellValue Raw => v;
        public bool IsEmpty => v.IsBlank || (v.IsText && v.GetText().Length == 0);
        public bool IsText => v.IsText;
        public bool IsNumeric => v.IsNumber;
        public bool IsBoolean => v.IsBoolean;
        public bool IsDateTime => v.IsDateTime;
        public string TextValue => v.IsText ? v.GetText() : null;
        public double NumericValue => v.IsNumber ? v.GetNumber() : 0;
        public bool BooleanValue => v.IsBoolean && v.GetBoolean();
        public DateTime DateTimeValue => v.IsDateTime ? v.GetDateTime() : DateTime.MinValue;
        public override string ToString() => v.IsBlank ? "" : v.ToString();
        public static CellValue Empty => new CellValue(Blank.Value);
        public static CellValue FromObject(object o)
        {
            switch (o)
            {
                case null: return Empty;
                case DBNull _: return Empty;
                case CellValue c: return c;
                case string s: return new CellValue(s);
                case bool b: return new CellValue(b);
                case DateTime d: return new CellValue(d);
                case TimeSpan t: return new CellValue(t);
                case char ch: return new CellValue(ch.ToString());
            }
            if (o is IConvertible && !(o is string)) { try { return new CellValue(Convert.ToDouble(o)); } catch (Exception) { } }
            return new CellValue(o.ToString());
        }
        public static implicit operator CellValue(string s) => new CellValue(s ?? "");
        public static implicit operator CellValue(double d) => new CellValue(d);
        public static implicit operator CellValue(int d) => new CellValue(d);
        public static implicit operator CellValue(long d) => new CellValue(d);
        public static implicit operator CellValue(decimal d) => new CellValue((double)d);
        public static implicit operator CellValue(bool b) => new CellValue(b);
        public static implicit operator CellValue(DateTime d) => new CellValue(d);
    }

    public class SpreadsheetFont
    {
        readonly Func<IEnumerable<IXLStyle>> styles;
        internal SpreadsheetFont(Func<IEnumerable<IXLStyle>> styles) { this.styles = styles; }
        IXLFont First => styles().First().Font;
        void Set(Action<IXLFont> a) { foreach (var s in styles()) a(s.Font); }
        public bool Bold { get => First.Bold; set => Set(f => f.Bold = value); }
        public bool Italic { get => First.Italic; set => Set(f => f.Italic = value); }
        public string Name { get => First.FontName; set => Set(f => f.FontName = value); }
        public double Size { get => First.FontSize; set => Set(f => f.FontSize = value); }
        public Color Color { get => ToColor(First.FontColor); set => Set(f => f.FontColor = XLColor.FromColor(value)); }
        public UnderlineType UnderlineType
        {
            get => First.Underline == XLFontUnderlineValues.None ? UnderlineType.None : First.Underline == XLFontUnderlineValues.Double ? UnderlineType.Double : UnderlineType.Single;
            set => Set(f => f.Underline = value == UnderlineType.None ? XLFontUnderlineValues.None : value == UnderlineType.Double ? XLFontUnderlineValues.Double : XLFontUnderlineValues.Single);
        }
        internal static Color ToColor(XLColor c)
        {
            try { return c != null && c.ColorType == XLColorType.Color ? c.Color : Color.Empty; } catch (Exception) { return Color.Empty; }
        }
    }

    public class Alignment
    {
        readonly Func<IEnumerable<IXLStyle>> styles;
        internal Alignment(Func<IEnumerable<IXLStyle>> styles) { this.styles = styles; }
        IXLAlignment First => styles().First().Alignment;
        void Set(Action<IXLAlignment> a) { foreach (var s in styles()) a(s.Alignment); }
        public SpreadsheetHorizontalAlignment Horizontal
        {
            get { switch (First.Horizontal) { case XLAlignmentHorizontalValues.Left: return SpreadsheetHorizontalAlignment.Left; case XLAlignmentHorizontalValues.Center: return SpreadsheetHorizontalAlignment.Center; case XLAlignmentHorizontalValues.Right: return SpreadsheetHorizontalAlignment.Right; case XLAlignmentHorizontalValues.Justify: return SpreadsheetHorizontalAlignment.Justify; case XLAlignmentHorizontalValues.Fill: return SpreadsheetHorizontalAlignment.Fill; default: return SpreadsheetHorizontalAlignment.General; } }
            set => Set(a => a.Horizontal = value == SpreadsheetHorizontalAlignment.Left ? XLAlignmentHorizontalValues.Left : value == SpreadsheetHorizontalAlignment.Center ? XLAlignmentHorizontalValues.Center :
                value == SpreadsheetHorizontalAlignment.Right ? XLAlignmentHorizontalValues.Right : value == SpreadsheetHorizontalAlignment.Justify ? XLAlignmentHorizontalValues.Justify :
                value == SpreadsheetHorizontalAlignment.Fill ? XLAlignmentHorizontalValues.Fill : XLAlignmentHorizontalValues.General);
        }
        public SpreadsheetVerticalAlignment Vertical
        {
            get { switch (First.Vertical) { case XLAlignmentVerticalValues.Top: return SpreadsheetVerticalAlignment.Top; case XLAlignmentVerticalValues.Center: return SpreadsheetVerticalAlignment.Center; case XLAlignmentVerticalValues.Justify: return SpreadsheetVerticalAlignment.Justify; default: return SpreadsheetVerticalAlignment.Bottom; } }
            set => Set(a => a.Vertical = value == SpreadsheetVerticalAlignment.Top ? XLAlignmentVerticalValues.Top : value == SpreadsheetVerticalAlignment.Center ? XLAlignmentVerticalValues.Center :
                value == SpreadsheetVerticalAlignment.Justify ? XLAlignmentVerticalValues.Justify : XLAlignmentVerticalValues.Bottom);
        }
        public int Indent { get => First.Indent; set => Set(a => a.Indent = value); }
        public int RotationAngle { get => First.TextRotation; set => Set(a => a.TextRotation = value); }
        public bool ShrinkToFit { get => First.ShrinkToFit; set => Set(a => a.ShrinkToFit = value); }
        public bool WrapText { get => First.WrapText; set => Set(a => a.WrapText = value); }
    }

    public class Border
    {
        readonly Func<IEnumerable<IXLStyle>> styles; readonly int side;
        internal Border(Func<IEnumerable<IXLStyle>> styles, int side) { this.styles = styles; this.side = side; }
        IXLBorder First => styles().First().Border;
        void Set(Action<IXLBorder> a) { foreach (var s in styles()) a(s.Border); }
        public BorderLineStyle LineStyle
        {
            get { var b = First; var v = side == 0 ? b.TopBorder : side == 1 ? b.RightBorder : side == 2 ? b.BottomBorder : b.LeftBorder; return (BorderLineStyle)Enum.Parse(typeof(BorderLineStyle), v.ToString() == "None" ? "None" : v.ToString(), true); }
            set
            {
                var xv = (XLBorderStyleValues)Enum.Parse(typeof(XLBorderStyleValues), value.ToString(), true);
                Set(b => { if (side == 0) b.TopBorder = xv; else if (side == 1) b.RightBorder = xv; else if (side == 2) b.BottomBorder = xv; else b.LeftBorder = xv; });
            }
        }
        public Color Color
        {
            get { var b = First; return SpreadsheetFont.ToColor(side == 0 ? b.TopBorderColor : side == 1 ? b.RightBorderColor : side == 2 ? b.BottomBorderColor : b.LeftBorderColor); }
            set { var c = XLColor.FromColor(value); Set(b => { if (side == 0) b.TopBorderColor = c; else if (side == 1) b.RightBorderColor = c; else if (side == 2) b.BottomBorderColor = c; else b.LeftBorderColor = c; }); }
        }
    }
    public class Borders
    {
        readonly Func<IEnumerable<IXLStyle>> styles;
        internal Borders(Func<IEnumerable<IXLStyle>> styles) { this.styles = styles; TopBorder = new Border(styles, 0); RightBorder = new Border(styles, 1); BottomBorder = new Border(styles, 2); LeftBorder = new Border(styles, 3); }
        public Border TopBorder { get; }
        public Border RightBorder { get; }
        public Border BottomBorder { get; }
        public Border LeftBorder { get; }
        public void SetAllBorders(Color color, BorderLineStyle style)
        {
            foreach (var b in new[] { TopBorder, RightBorder, BottomBorder, LeftBorder }) { b.LineStyle = style; b.Color = color; }
        }
        /// <summary>
        /// In DevExpress this sets only the outer edges of the range. This stub sets all four
        /// borders of every cell, so the inner grid lines change as well.
        /// </summary>
        public void SetOutsideBorders(Color color, BorderLineStyle style) => SetAllBorders(color, style);
    }
    public class Fill
    {
        readonly Func<IEnumerable<IXLStyle>> styles;
        internal Fill(Func<IEnumerable<IXLStyle>> styles) { this.styles = styles; }
        public Color BackgroundColor
        {
            get => SpreadsheetFont.ToColor(styles().First().Fill.BackgroundColor);
            set { foreach (var s in styles()) s.Fill.BackgroundColor = value.IsEmpty ? XLColor.NoColor : XLColor.FromColor(value); }
        }
    }
    /// <summary>Formatting of a cell or range (font, alignment, borders, fill).</summary>
    public class Formatting
    {
        readonly Func<IEnumerable<IXLStyle>> styles;
        SpreadsheetFont font; Alignment alignment; Borders borders; Fill fill;
        internal Formatting(Func<IEnumerable<IXLStyle>> styles) { this.styles = styles; }
        /// <summary>For a range, which is its own formatting (as in the real API, where CellRange is a Formatting).</summary>
        internal Formatting() { }
        internal virtual IEnumerable<IXLStyle> FormattingStyles() => styles();
        public SpreadsheetFont Font => font ?? (font = new SpreadsheetFont(FormattingStyles));
        public Alignment Alignment => alignment ?? (alignment = new Alignment(FormattingStyles));
        public Borders Borders => borders ?? (borders = new Borders(FormattingStyles));
        public Fill Fill => fill ?? (fill = new Fill(FormattingStyles));
    }

    /// <summary>A rectangle of cells (0-based indexes).</summary>
    public class CellRange : Formatting, IEnumerable<Cell>
    {
        internal readonly Worksheet Sheet;
        internal IXLRange R => Sheet.X.Range(TopRowIndex + 1, LeftColumnIndex + 1, BottomRowIndex + 1, RightColumnIndex + 1);
        internal CellRange(Worksheet ws, int top, int left, int bottom, int right)
        { Sheet = ws; TopRowIndex = top; LeftColumnIndex = left; BottomRowIndex = Math.Max(top, bottom); RightColumnIndex = Math.Max(left, right); }
        public int TopRowIndex { get; }
        public int LeftColumnIndex { get; }
        public int BottomRowIndex { get; }
        public int RightColumnIndex { get; }
        public int RowCount => BottomRowIndex - TopRowIndex + 1;
        public int ColumnCount => RightColumnIndex - LeftColumnIndex + 1;
        public Worksheet Worksheet => Sheet;
        IEnumerable<IXLStyle> Styles() { var r = R; foreach (var c in r.Cells(false)) yield return c.Style; }
        internal override IEnumerable<IXLStyle> FormattingStyles() => Styles();
        Formatting Fmt => this;
        public Color FillColor { get => Fill.BackgroundColor; set => Fill.BackgroundColor = value; }
        public virtual CellValue Value
        {
            get => new CellValue(Sheet.X.Cell(TopRowIndex + 1, LeftColumnIndex + 1).Value);
            set { foreach (var c in R.Cells(false)) c.Value = (value ?? CellValue.Empty).Raw; }
        }
        public Cell this[int row, int column] => new Cell(Sheet, TopRowIndex + row, LeftColumnIndex + column);
        public Cell this[int index] => this[index / ColumnCount, index % ColumnCount];
        /// <summary>
        /// Formatting edits take effect at once because this returns the range itself, and
        /// EndUpdateFormatting does nothing; in DevExpress the edits are batched and applied when
        /// EndUpdateFormatting is called.
        /// </summary>
        public Formatting BeginUpdateFormatting() => Fmt;
        public void EndUpdateFormatting(Formatting f) { }
        public bool IsMerged => R.IsMerged();
        public string GetReferenceA1() => R.RangeAddress.ToStringRelative();
        public void Merge() => R.Merge();
        public void UnMerge() => R.Unmerge();
        public void Clear() => R.Clear();
        public void ClearContents() => R.Clear(XLClearOptions.Contents);
        public void CopyFrom(CellRange source)
        {
            var src = source.R;
            src.CopyTo(Sheet.X.Cell(TopRowIndex + 1, LeftColumnIndex + 1));
        }
        public void SetValue(object value) => Value = CellValue.FromObject(value);
        public IEnumerator<Cell> GetEnumerator()
        {
            for (int r = TopRowIndex; r <= BottomRowIndex; r++)
                for (int c = LeftColumnIndex; c <= RightColumnIndex; c++) yield return new Cell(Sheet, r, c);
        }
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class Cell : CellRange
    {
        internal IXLCell C => Sheet.X.Cell(RowIndex + 1, ColumnIndex + 1);
        internal Cell(Worksheet ws, int row, int column) : base(ws, row, column, row, column) { }
        public int RowIndex => TopRowIndex;
        public int ColumnIndex => LeftColumnIndex;
        public bool HasFormula => C.HasFormula;
        public string Formula { get => C.HasFormula ? "=" + C.FormulaA1 : ""; set => C.FormulaA1 = (value ?? "").TrimStart('='); }
        public string DisplayText => C.GetFormattedString();
        public override CellValue Value { get => new CellValue(C.Value); set => C.Value = (value ?? CellValue.Empty).Raw; }
        public new void SetValue(object value) => C.Value = CellValue.FromObject(value).Raw;
        public void SetValueFromText(string text)
        {
            if (string.IsNullOrEmpty(text)) { C.Value = Blank.Value; return; }
            if (text.StartsWith("=")) { C.FormulaA1 = text.Substring(1); return; }
            if (double.TryParse(text, out var d)) C.Value = d;
            else if (bool.TryParse(text, out var b)) C.Value = b;
            else C.Value = text;
        }
        /// <summary>As above; unless the number format is kept, the cell goes back to the General format.</summary>
        public void SetValueFromText(string text, bool preserveCellNumberFormat)
        {
            if (!preserveCellNumberFormat) NumberFormat = "General";
            SetValueFromText(text);
        }
        public void CopyFrom(Cell source) => C.CopyFrom(source.C);
        public new bool IsMerged => C.IsMerged();
        public string NumberFormat { get => C.Style.NumberFormat.Format; set => C.Style.NumberFormat.Format = value; }
    }

    public class Row : CellRange
    {
        internal Row(Worksheet ws, int index) : base(ws, index, 0, index, Math.Max(0, ws.X.LastColumnUsed()?.ColumnNumber() - 1 ?? 0)) { }
        public int Index => TopRowIndex;
        public string Heading => (TopRowIndex + 1).ToString();
        public double Height { get => Sheet.X.Row(TopRowIndex + 1).Height; set => Sheet.X.Row(TopRowIndex + 1).Height = value; }
        public bool Visible { get => !Sheet.X.Row(TopRowIndex + 1).IsHidden; set { if (value) Sheet.X.Row(TopRowIndex + 1).Unhide(); else Sheet.X.Row(TopRowIndex + 1).Hide(); } }
        public new Cell this[int column] => new Cell(Sheet, TopRowIndex, column);
        public void Delete() => Sheet.X.Row(TopRowIndex + 1).Delete();
    }
    public class Column : CellRange
    {
        internal Column(Worksheet ws, int index) : base(ws, 0, index, Math.Max(0, ws.X.LastRowUsed()?.RowNumber() - 1 ?? 0), index) { }
        public int Index => LeftColumnIndex;
        public string Heading => XLHelper.GetColumnLetterFromNumber(LeftColumnIndex + 1);
        public double WidthInCharacters { get => Sheet.X.Column(LeftColumnIndex + 1).Width; set => Sheet.X.Column(LeftColumnIndex + 1).Width = value; }
        public double Width { get => WidthInCharacters * 7; set => WidthInCharacters = value / 7; }
        public bool Visible { get => !Sheet.X.Column(LeftColumnIndex + 1).IsHidden; set { if (value) Sheet.X.Column(LeftColumnIndex + 1).Unhide(); else Sheet.X.Column(LeftColumnIndex + 1).Hide(); } }
        public new Cell this[int row] => new Cell(Sheet, row, LeftColumnIndex);
        public void AutoFit() => Sheet.X.Column(LeftColumnIndex + 1).AdjustToContents();
        public void Delete() => Sheet.X.Column(LeftColumnIndex + 1).Delete();
    }

    public class RowCollection : IEnumerable<Row>
    {
        readonly Worksheet ws;
        internal RowCollection(Worksheet ws) { this.ws = ws; }
        public Row this[int index] => new Row(ws, index);
        public Row this[string heading] => new Row(ws, int.Parse(heading) - 1);
        public int LastUsedIndex => (ws.X.LastRowUsed()?.RowNumber() ?? 0) - 1;
        public void Insert(int index) => Insert(index, 1);
        public void Insert(int index, int count) => Insert(index, count, RowFormatMode.FormatAsPrevious);
        /// <summary>
        /// The format mode is ignored here, and the inserted rows get whatever ClosedXML gives
        /// them. DevExpress copies the formatting from the previous or next row, or clears it,
        /// according to the mode.
        /// </summary>
        public void Insert(int index, int count, RowFormatMode mode)
        {
            if (index <= 0) ws.X.Row(1).InsertRowsAbove(count);
            else ws.X.Row(index).InsertRowsBelow(count);
        }
        public void Remove(int index) => Remove(index, 1);
        public void Remove(int index, int count) => ws.X.Rows(index + 1, index + count).Delete();
        public void Hide(int first, int last) => ws.X.Rows(first + 1, last + 1).Hide();
        public void AutoFit(int first, int last) => ws.X.Rows(first + 1, last + 1).AdjustToContents();
        public IEnumerator<Row> GetEnumerator() { for (int i = 0; i <= LastUsedIndex; i++) yield return this[i]; }
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
    public class ColumnCollection : IEnumerable<Column>
    {
        readonly Worksheet ws;
        internal ColumnCollection(Worksheet ws) { this.ws = ws; }
        public Column this[int index] => new Column(ws, index);
        public Column this[string heading] => new Column(ws, XLHelper.GetColumnNumberFromLetter(heading) - 1);
        public int LastUsedIndex => (ws.X.LastColumnUsed()?.ColumnNumber() ?? 0) - 1;
        public void Insert(int index) => Insert(index, 1);
        public void Insert(int index, int count)
        {
            if (index <= 0) ws.X.Column(1).InsertColumnsBefore(count);
            else ws.X.Column(index).InsertColumnsAfter(count);
        }
        /// <summary>
        /// The format mode is dropped here, unlike DevExpress, which formats the new columns as the
        /// neighbouring column or clears them according to the mode.
        /// </summary>
        public void Insert(int index, int count, ColumnFormatMode mode) => Insert(index, count);
        public void Remove(int index) => Remove(index, 1);
        public void Remove(int index, int count) => ws.X.Columns(index + 1, index + count).Delete();
        public void AutoFit(int first, int last) => ws.X.Columns(first + 1, last + 1).AdjustToContents();
        public IEnumerator<Column> GetEnumerator() { for (int i = 0; i <= LastUsedIndex; i++) yield return this[i]; }
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
    public class CellCollection
    {
        readonly Worksheet ws;
        internal CellCollection(Worksheet ws) { this.ws = ws; }
        public Cell this[int row, int column] => new Cell(ws, row, column);
        public Cell this[string reference] { get { var a = ws.X.Cell(reference).Address; return new Cell(ws, a.RowNumber - 1, a.ColumnNumber - 1); } }
    }
    public class RangeProvider
    {
        readonly Worksheet ws;
        internal RangeProvider(Worksheet ws) { this.ws = ws; }
        public CellRange this[string reference]
        {
            get
            {
                var a = ws.X.Range(reference).RangeAddress;
                return new CellRange(ws, a.FirstAddress.RowNumber - 1, a.FirstAddress.ColumnNumber - 1, a.LastAddress.RowNumber - 1, a.LastAddress.ColumnNumber - 1);
            }
        }
        public CellRange FromLTRB(int left, int top, int right, int bottom) => new CellRange(ws, top, left, bottom, right);
        public CellRange Parse(string reference) => this[reference];
    }

    public class Worksheet
    {
        internal IXLWorksheet X;
        internal Worksheet(IXLWorksheet ws) { X = ws; Rows = new RowCollection(this); Columns = new ColumnCollection(this); Cells = new CellCollection(this); Range = new RangeProvider(this); }
        public string Name { get => X.Name; set => X.Name = value; }
        public int Index => X.Position - 1;
        public bool Visible { get => X.Visibility == XLWorksheetVisibility.Visible; set => X.Visibility = value ? XLWorksheetVisibility.Visible : XLWorksheetVisibility.Hidden; }
        public RowCollection Rows { get; }
        public ColumnCollection Columns { get; }
        public CellCollection Cells { get; }
        public RangeProvider Range { get; }
        public Cell this[int row, int column] => Cells[row, column];
        public CellRange this[string reference] => Range[reference];
        public CellRange GetUsedRange()
        {
            var r = X.RangeUsed(XLCellsUsedOptions.All);
            if (r == null) return new CellRange(this, 0, 0, 0, 0);
            return new CellRange(this, 0, 0, r.RangeAddress.LastAddress.RowNumber - 1, r.RangeAddress.LastAddress.ColumnNumber - 1);
        }
        public CellRange GetDataRange() => GetUsedRange();
        public void MergeCells(CellRange range) => range.Merge();
        public void UnMergeCells(CellRange range) => range.UnMerge();
        public void FreezePanes(int rowOffset, int columnOffset) => X.SheetView.Freeze(rowOffset + 1, columnOffset + 1);
        public void FreezeRows(int rowOffset) => X.SheetView.FreezeRows(rowOffset + 1);
        public void UnfreezePanes() => X.SheetView.Freeze(0, 0);
        /// <summary>Replaces this sheet's content with a copy of another sheet's cells, formats and merges.</summary>
        public void CopyFrom(Worksheet source)
        {
            X.Clear();
            var used = source.X.RangeUsed(XLCellsUsedOptions.All);
            if (used != null) source.X.Range(1, 1, used.RangeAddress.LastAddress.RowNumber, used.RangeAddress.LastAddress.ColumnNumber).CopyTo(X.Cell(1, 1));
            foreach (var col in source.X.ColumnsUsed()) X.Column(col.ColumnNumber()).Width = col.Width;
            foreach (var row in source.X.RowsUsed()) X.Row(row.RowNumber()).Height = row.Height;
        }
        public override string ToString() => Name;
    }

    public class WorksheetCollection : IEnumerable<Worksheet>
    {
        readonly Workbook book;
        internal WorksheetCollection(Workbook book) { this.book = book; }
        IXLWorkbook W => book.X;
        public int Count => W.Worksheets.Count;
        public Worksheet this[int index] => new Worksheet(W.Worksheet(index + 1));
        public Worksheet this[string name] => W.Worksheets.TryGetWorksheet(name, out var ws) ? new Worksheet(ws) : null;
        public Worksheet ActiveWorksheet
        {
            get { var a = W.Worksheets.FirstOrDefault(w => w.TabActive) ?? W.Worksheets.FirstOrDefault(); return a == null ? null : new Worksheet(a); }
            set { foreach (var w in W.Worksheets) { w.TabActive = false; w.TabSelected = false; } if (value != null) { value.X.TabActive = true; value.X.TabSelected = true; } }
        }
        public Worksheet Add() => Add(UniqueName("Sheet"));
        public Worksheet Add(string name) => new Worksheet(W.Worksheets.Add(name));
        public Worksheet Insert(int index) => Insert(index, UniqueName("Sheet"));
        public Worksheet Insert(int index, string name) => new Worksheet(W.Worksheets.Add(name, Math.Max(1, Math.Min(index + 1, Count + 1))));
        public void Remove(Worksheet ws) { if (ws != null) ws.X.Delete(); }
        public void RemoveAt(int index) => W.Worksheet(index + 1).Delete();
        public bool Contains(Worksheet ws) => ws != null && W.Worksheets.Contains(ws.Name);
        public bool Contains(string name) => W.Worksheets.Contains(name);
        string UniqueName(string prefix) { int i = Count + 1; while (W.Worksheets.Contains(prefix + i)) i++; return prefix + i; }
        public IEnumerator<Worksheet> GetEnumerator() => W.Worksheets.Select(w => new Worksheet(w)).ToList().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public interface IWorkbook
    {
        WorksheetCollection Worksheets { get; }
        bool LoadDocument(string path);
        void SaveDocument(string path);
    }

    /// <summary>An xlsx workbook in memory.</summary>
    public class Workbook : IWorkbook, IDisposable
    {
        internal XLWorkbook X = NewBook();
        public Workbook() { Worksheets = new WorksheetCollection(this); }
        static XLWorkbook NewBook() { var b = new XLWorkbook(); b.Worksheets.Add("Sheet1"); return b; }
        public WorksheetCollection Worksheets { get; }
        public string Path { get; private set; }
        public event EventHandler DocumentLoaded;
        public bool LoadDocument(string path) { X = new XLWorkbook(path); Path = path; DocumentLoaded?.Invoke(this, EventArgs.Empty); return true; }
        /// <summary>
        /// The format argument is ignored, and ClosedXML always reads the file as xlsx/xlsm.
        /// DevExpress uses the format to choose the reader, so an xls or csv file that loads there
        /// fails here.
        /// </summary>
        public bool LoadDocument(string path, DocumentFormat format) => LoadDocument(path);
        public bool LoadDocument(Stream stream) { X = new XLWorkbook(stream); DocumentLoaded?.Invoke(this, EventArgs.Empty); return true; }
        /// <summary>
        /// The format is ignored here, as in the path overload, so the stream must hold an
        /// xlsx/xlsm package.
        /// </summary>
        public bool LoadDocument(Stream stream, DocumentFormat format) => LoadDocument(stream);
        public void CreateNewDocument() { X = NewBook(); Path = null; }
        public void SaveDocument(string path) { X.SaveAs(path); Path = path; }
        /// <summary>
        /// The format argument is ignored, and ClosedXML always writes xlsx whatever the path or
        /// format. DevExpress writes the requested format, such as xls or csv.
        /// </summary>
        public void SaveDocument(string path, DocumentFormat format) => SaveDocument(path);
        /// <summary>
        /// The format is ignored here, so the stream always receives xlsx.
        /// </summary>
        public void SaveDocument(Stream stream, DocumentFormat format) => X.SaveAs(stream);
        public void SaveDocument() { if (Path != null) X.SaveAs(Path); }
        /// <summary>
        /// BeginUpdate and EndUpdate have empty bodies in this stub. In DevExpress they lock the
        /// workbook, which suspends updates until EndUpdate is called.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public void Calculate() => X.RecalculateAllFormulas();
        public void Dispose() => X.Dispose();
    }
}

namespace DevExpress.XtraSpreadsheet
{
    using DevExpress.Spreadsheet;

    /// <summary>Holds a workbook; shown as a read-only grid of the active sheet's used range.</summary>
    public class SpreadsheetControl : UserControl, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        readonly DataGridView view = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, RowHeadersWidth = 50 };
        public SpreadsheetControl() { Controls.Add(view); Document = new Workbook(); }
        public Workbook Document { get; }
        public Worksheet ActiveWorksheet => Document.Worksheets.ActiveWorksheet;
        public bool LoadDocument(string path) { var ok = Document.LoadDocument(path); RefreshView(); return ok; }
        public bool LoadDocument(string path, DocumentFormat format) => LoadDocument(path);
        public bool LoadDocument(Stream stream, DocumentFormat format) { var ok = Document.LoadDocument(stream); RefreshView(); return ok; }
        public void SaveDocument(string path) => Document.SaveDocument(path);
        public void SaveDocument(string path, DocumentFormat format) => Document.SaveDocument(path);
        public void SaveDocument() => Document.SaveDocument();
        public void CreateNewDocument() { Document.CreateNewDocument(); RefreshView(); }
        public void BeginUpdate() { }
        public void EndUpdate() => RefreshView();
        /// <summary>
        /// The body is empty, so the shortcut stays active; in DevExpress this removes the given
        /// key combination from the control.
        /// </summary>
        public void RemoveShortcutKey(Keys key, Keys modifier) { }
        public void ShowPrintPreview()
        {
            var ps = new XtraPrinting.PrintingSystem();
            var ws = ActiveWorksheet;
            if (ws == null) return;
            var link = new XtraPrinting.Link(ps);
            link.CreateDetailArea += (s, e) =>
            {
                var used = ws.GetUsedRange();
                float y = 0, w = e.Graph.ClientPageWidth / Math.Max(1, used.ColumnCount);
                e.Graph.Font = new Font("Arial", 8f);
                for (int r = 0; r < used.RowCount; r++, y += 14)
                    for (int c = 0; c < used.ColumnCount; c++)
                        e.Graph.DrawString(ws.Cells[r, c].Value.ToString(), Color.Black, new RectangleF(c * w, y, w, 14), XtraPrinting.BorderSide.All);
            };
            link.CreateDocument();
            new XtraPrinting.PrintPreviewFormEx(ps).ShowDialog();
        }
        void RefreshView()
        {
            view.Columns.Clear();
            var ws = ActiveWorksheet;
            if (ws == null || !Visible) return;
            var used = ws.GetUsedRange();
            int cols = Math.Min(used.ColumnCount, 200), rows = Math.Min(used.RowCount, 2000);
            for (int c = 0; c < cols; c++) view.Columns.Add("c" + c, ws.Columns[c].Heading);
            for (int r = 0; r < rows; r++)
            {
                var values = new object[cols];
                for (int c = 0; c < cols; c++) values[c] = ws.Cells[r, c].Value.ToString();
                int i = view.Rows.Add(values);
                view.Rows[i].HeaderCell.Value = (r + 1).ToString();
            }
        }
    }
}

namespace DevExpress.Export.Xl
{
    public enum XlDocumentFormat { Xlsx, Xls, Csv }
    public enum XlHorizontalAlignment { General, Left, Center, Right, Fill, Justify, CenterContinuous, Distributed }
    public enum XlVerticalAlignment { Top, Center, Bottom, Justify, Distributed }
    public enum XlFontSchemeStyles { None, Major, Minor }

    public class XlColor
    {
        internal Color Color;
        public static XlColor FromArgb(int r, int g, int b) => new XlColor { Color = Color.FromArgb(r, g, b) };
        public static XlColor FromArgb(int argb) => new XlColor { Color = Color.FromArgb(argb) };
        public static implicit operator XlColor(Color c) => new XlColor { Color = c };
    }
    public class XlFill
    {
        internal XlColor Color;
        public static XlFill SolidFill(XlColor color) => new XlFill { Color = color };
        public static XlFill SolidFill(Color color) => new XlFill { Color = color };
        public static XlFill NoFill() => new XlFill();
    }
    public class XlFont
    {
        public string Name { get; set; }
        public double Size { get; set; }
        public bool Bold { get; set; }
        public bool Italic { get; set; }
        public XlColor Color { get; set; }
        public XlFontSchemeStyles SchemeStyle { get; set; }
    }
    public class XlCellAlignment
    {
        public XlHorizontalAlignment HorizontalAlignment { get; set; }
        public XlVerticalAlignment VerticalAlignment { get; set; } = XlVerticalAlignment.Bottom;
        public bool WrapText { get; set; }
        public int Indent { get; set; }
        public int TextRotation { get; set; }
    }
    public class XlCellFormatting
    {
        public XlFont Font { get; set; }
        public XlFill Fill { get; set; }
        public XlCellAlignment Alignment { get; set; }
        public string NumberFormat { get; set; }
        public static XlCellFormatting Bold() => new XlCellFormatting { Font = new XlFont { Bold = true } };
        internal void Apply(IXLStyle s)
        {
            if (Font != null)
            {
                if (!string.IsNullOrEmpty(Font.Name)) s.Font.FontName = Font.Name;
                if (Font.Size > 0) s.Font.FontSize = Font.Size;
                s.Font.Bold = Font.Bold; s.Font.Italic = Font.Italic;
                if (Font.Color != null) s.Font.FontColor = XLColor.FromColor(Font.Color.Color);
            }
            if (Fill?.Color != null) s.Fill.BackgroundColor = XLColor.FromColor(Fill.Color.Color);
            if (Alignment != null)
            {
                s.Alignment.Horizontal = (XLAlignmentHorizontalValues)Enum.Parse(typeof(XLAlignmentHorizontalValues), Alignment.HorizontalAlignment.ToString());
                s.Alignment.Vertical = (XLAlignmentVerticalValues)Enum.Parse(typeof(XLAlignmentVerticalValues), Alignment.VerticalAlignment.ToString());
                s.Alignment.WrapText = Alignment.WrapText;
                if (Alignment.Indent > 0) s.Alignment.Indent = Alignment.Indent;
                if (Alignment.TextRotation != 0) s.Alignment.TextRotation = Alignment.TextRotation;
            }
            if (!string.IsNullOrEmpty(NumberFormat)) s.NumberFormat.Format = NumberFormat;
        }
    }

    public interface IXlExporter { IXlDocument CreateDocument(Stream stream); }
    public interface IXlDocument : IDisposable { IXlSheet CreateSheet(); }
    public interface IXlSheet : IDisposable
    {
        string Name { get; set; }
        IXlRow CreateRow();
        IXlRow CreateRow(int rowIndex);
        IXlColumn CreateColumn();
        IXlColumn CreateColumn(int columnIndex);
        int CurrentRowIndex { get; }
    }
    public interface IXlRow : IDisposable
    {
        IXlCell CreateCell();
        IXlCell CreateCell(int columnIndex);
        int RowIndex { get; }
        void ApplyFormatting(XlCellFormatting formatting);
        double HeightInPixels { get; set; }
    }
    public interface IXlCell : IDisposable
    {
        object Value { get; set; }
        void ApplyFormatting(XlCellFormatting formatting);
        int ColumnIndex { get; }
        int RowIndex { get; }
    }
    public interface IXlColumn : IDisposable
    {
        int WidthInPixels { get; set; }
        double WidthInCharacters { get; set; }
        void ApplyFormatting(XlCellFormatting formatting);
        int ColumnIndex { get; }
    }

    public static class XlExport
    {
        /// <summary>
        /// Both overloads ignore the requested format, and the exporter always writes an xlsx
        /// workbook through ClosedXML. The DevExpress exporter writes xls or csv when those formats
        /// are asked for.
        /// </summary>
        public static IXlExporter CreateExporter(XlDocumentFormat format) => new Exporter();
        public static IXlExporter CreateExporter(XlDocumentFormat format, object formulaParser) => new Exporter();

        class Exporter : IXlExporter { public IXlDocument CreateDocument(Stream stream) => new Document(stream); }

        /// <summary>Writes the workbook to its stream when disposed.</summary>
        class Document : IXlDocument
        {
            readonly Stream stream; internal readonly XLWorkbook Book = new XLWorkbook(); bool done;
            public Document(Stream s) { stream = s; }
            public IXlSheet CreateSheet() => new Sheet(Book.Worksheets.Add("Sheet" + (Book.Worksheets.Count + 1)));
            public void Dispose()
            {
                if (done) return;
                done = true;
                if (Book.Worksheets.Count == 0) Book.Worksheets.Add("Sheet1");
                Book.SaveAs(stream);
                stream.Flush();
                Book.Dispose();
            }
        }
        class Sheet : IXlSheet
        {
            internal readonly IXLWorksheet X; int row = -1, col = -1;
            public Sheet(IXLWorksheet x) { X = x; }
            public string Name { get => X.Name; set => X.Name = value.Length > 31 ? value.Substring(0, 31) : value; }
            public int CurrentRowIndex => row;
            public IXlRow CreateRow() => CreateRow(row + 1);
            public IXlRow CreateRow(int rowIndex) { row = rowIndex; return new Row(this, rowIndex); }
            public IXlColumn CreateColumn() => CreateColumn(col + 1);
            public IXlColumn CreateColumn(int columnIndex) { col = columnIndex; return new ColumnX(this, columnIndex); }
            public void Dispose() { }
        }
        class Row : IXlRow
        {
            readonly Sheet s; int col = -1;
            public Row(Sheet s, int index) { this.s = s; RowIndex = index; }
            public int RowIndex { get; }
            public IXlCell CreateCell() => CreateCell(col + 1);
            public IXlCell CreateCell(int columnIndex) { col = columnIndex; return new CellX(s.X.Cell(RowIndex + 1, columnIndex + 1), RowIndex, columnIndex); }
            public void ApplyFormatting(XlCellFormatting f) => f?.Apply(s.X.Row(RowIndex + 1).Style);
            public double HeightInPixels { get => s.X.Row(RowIndex + 1).Height * 96 / 72; set => s.X.Row(RowIndex + 1).Height = value * 72 / 96; }
            public void Dispose() { }
        }
        class CellX : IXlCell
        {
            readonly IXLCell c;
            public CellX(IXLCell c, int row, int col) { this.c = c; RowIndex = row; ColumnIndex = col; }
            public int RowIndex { get; }
            public int ColumnIndex { get; }
            public object Value { get => c.Value.IsBlank ? null : (object)c.Value.ToString(); set => c.Value = DevExpress.Spreadsheet.CellValue.FromObject(value).Raw; }
            public void ApplyFormatting(XlCellFormatting f) => f?.Apply(c.Style);
            public void Dispose() { }
        }
        class ColumnX : IXlColumn
        {
            readonly Sheet s;
            public ColumnX(Sheet s, int index) { this.s = s; ColumnIndex = index; }
            public int ColumnIndex { get; }
            public int WidthInPixels { get => (int)(s.X.Column(ColumnIndex + 1).Width * 7 + 5); set => s.X.Column(ColumnIndex + 1).Width = Math.Max(0, (value - 5) / 7.0); }
            public double WidthInCharacters { get => s.X.Column(ColumnIndex + 1).Width; set => s.X.Column(ColumnIndex + 1).Width = value; }
            public void ApplyFormatting(XlCellFormatting f) => f?.Apply(s.X.Column(ColumnIndex + 1).Style);
            public void Dispose() { }
        }
    }
}
