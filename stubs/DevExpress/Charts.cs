// Stands in for DevExpress.XtraCharts and XRChart (commercial reporting suite): series built from bound data
// rows and drawn plainly as line charts with System.Drawing.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using DevExpress.Drawing;
using DevExpress.Utils;
using DevExpress.XtraCharts;
using DevExpress.XtraReports.UI.ReportEngine;

namespace DevExpress.XtraCharts
{
    public enum ScaleType { Auto, Qualitative, Numerical, DateTime }
    public enum DateTimeMeasureUnit { Millisecond, Second, Minute, Hour, Day, Week, Month, Quarter, Year }
    public enum DateTimeGridAlignment { Millisecond, Second, Minute, Hour, Day, Week, Month, Quarter, Year }
    public enum ScaleMode { Automatic, Manual, Continuous }

    public class DateTimeScaleOptions
    {
        public DateTimeMeasureUnit MeasureUnit { get; set; } = DateTimeMeasureUnit.Day;
        public DateTimeGridAlignment GridAlignment { get; set; } = DateTimeGridAlignment.Day;
        public double GridSpacing { get; set; } = 1;
        public ScaleMode ScaleMode { get; set; }
    }
    public class Title
    {
        public string Text { get; set; }
        public DXFont DXFont { get; set; } = new DXFont("Tahoma", 8f);
        public StringAlignment Alignment { get; set; } = StringAlignment.Center;
        public DefaultBoolean Visibility { get; set; } = DefaultBoolean.Default;
        public Color TextColor { get; set; } = Color.Black;
    }
    public class AxisTitle : Title { }
    public class Axis
    {
        public AxisTitle Title { get; } = new AxisTitle();
        public string VisibleInPanesSerializable { get; set; }
        public DateTimeScaleOptions DateTimeScaleOptions { get; } = new DateTimeScaleOptions();
        public bool Visible { get; set; } = true;
    }
    public class AxisX : Axis { }
    public class AxisY : Axis { }
    public class XYDiagramPane
    {
        public DefaultBoolean EnableAxisXScrolling { get; set; }
        public DefaultBoolean EnableAxisXZooming { get; set; }
        public DefaultBoolean EnableAxisYScrolling { get; set; }
        public DefaultBoolean EnableAxisYZooming { get; set; }
        public Title Title { get; } = new Title();
    }
    public class XYDiagramDefaultPane : XYDiagramPane { }
    public class Diagram : ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }
    public class XYDiagram : Diagram
    {
        public AxisX AxisX { get; } = new AxisX();
        public AxisY AxisY { get; } = new AxisY();
        public XYDiagramDefaultPane DefaultPane { get; } = new XYDiagramDefaultPane();
        /// <summary>
        /// Rotated is not read when the chart is drawn in this stub, so arguments always run
        /// across; in XtraCharts a rotated diagram puts the argument axis upright and the value
        /// axis across.
        /// </summary>
        public bool Rotated { get; set; }
    }
    public class SeriesColorizerBase { }
    /// <summary>Gives each series key its own colour from a palette.</summary>
    public class SeriesKeyColorColorizer : SeriesColorizerBase, ISupportInitialize
    {
        static readonly Color[] palette = { Color.FromArgb(65, 105, 225), Color.FromArgb(220, 20, 60), Color.FromArgb(34, 139, 34), Color.FromArgb(255, 140, 0),
            Color.FromArgb(128, 0, 128), Color.FromArgb(0, 139, 139), Color.FromArgb(139, 69, 19), Color.FromArgb(112, 128, 144) };
        public Color GetColor(int index) => palette[index % palette.Length];
        public void BeginInit() { }
        public void EndInit() { }
    }
    public class SeriesBase
    {
        public string ArgumentDataMember { get; set; }
        public ScaleType ArgumentScaleType { get; set; }
        public ScaleType ValueScaleType { get; set; } = ScaleType.Numerical;
        public string FilterString { get; set; }
        /// <summary>
        /// LabelsVisibility is not read by the painter here, so no point labels are ever drawn; in
        /// XtraCharts a true value shows a label beside each point.
        /// </summary>
        public DefaultBoolean LabelsVisibility { get; set; }
        public SeriesColorizerBase SeriesColorizer { get; set; }
        public string SeriesDataMember { get; set; }
        public string ValueDataMembersSerializable { get; set; }
        public object View { get; set; }
    }
    public class Series : SeriesBase
    {
        public Series() { }
        /// <summary>
        /// The view type is ignored in this stub and View stays null; in XtraCharts this
        /// constructor gives the series a view of that kind, such as a line or bar view.
        /// </summary>
        public Series(string name, ViewType viewType) { Name = name; }
        public string Name { get; set; }
        public List<SeriesPoint> Points { get; } = new List<SeriesPoint>();
    }
    public enum ViewType { Line, Bar, Point, Area, Spline }
    public class SeriesPoint
    {
        public SeriesPoint(object argument, params double[] values) { Argument = argument; Values = values; }
        public object Argument { get; }
        public double[] Values { get; }
    }

    /// <summary>Draws series as lines on an XY diagram.</summary>
    internal static class ChartPainter
    {
        /// <summary>
        /// Every series is drawn as a line here whatever its View, and only the first value of each
        /// point is plotted; XtraCharts draws each series in the form of its view, such as bars,
        /// points or areas.
        /// </summary>
        public static Bitmap Draw(Size px, XYDiagram diagram, string paneTitle, IList<Series> series, SeriesKeyColorColorizer colorizer, bool dateArgs)
        {
            var bmp = new Bitmap(px.Width, px.Height);
            bmp.SetResolution(150, 150);
            using (var g = Graphics.FromImage(bmp))
            using (var font = new Font("Tahoma", 7f))
            using (var titleFont = new Font("Tahoma", 8f, FontStyle.Bold))
            {
                g.Clear(Color.White);
                g.SmoothingMode = SmoothingMode.AntiAlias;
                float top = 4, left = 60, right = 10, bottom = 40;
                if (!string.IsNullOrEmpty(paneTitle)) { g.DrawString(paneTitle, titleFont, Brushes.Black, left, 2); top += 22; }
                var legend = series.Where(s => s.Points.Count > 0).ToList();
                if (legend.Count > 0) bottom += 16;
                var plot = new RectangleF(left, top, Math.Max(10, px.Width - left - right), Math.Max(10, px.Height - top - bottom));
                var pts = series.SelectMany(s => s.Points).ToList();
                double xmin = 0, xmax = 1, ymin = 0, ymax = 1;
                Func<object, double> X = a => a is DateTime d ? d.ToOADate() : Convert.ToDouble(a);
                if (pts.Count > 0)
                {
                    xmin = pts.Min(p => X(p.Argument)); xmax = pts.Max(p => X(p.Argument));
                    ymin = pts.Min(p => p.Values[0]); ymax = pts.Max(p => p.Values[0]);
                }
                if (xmax <= xmin) xmax = xmin + 1;
                if (ymax <= ymin) { ymax += 1; ymin -= 1; }
                double pad = (ymax - ymin) * 0.05; ymin -= pad; ymax += pad;
                using (var grid = new Pen(Color.Gainsboro))
                {
                    for (int i = 0; i <= 5; i++)
                    {
                        float yy = plot.Bottom - plot.Height * i / 5f;
                        g.DrawLine(grid, plot.Left, yy, plot.Right, yy);
                        var v = ymin + (ymax - ymin) * i / 5;
                        var s = v.ToString(Math.Abs(ymax - ymin) < 10 ? "0.##" : "0");
                        var sz = g.MeasureString(s, font);
                        g.DrawString(s, font, Brushes.Black, plot.Left - sz.Width - 2, yy - sz.Height / 2);
                    }
                    int nx = 6;
                    if (dateArgs && diagram?.AxisX.DateTimeScaleOptions.ScaleMode == ScaleMode.Manual && diagram.AxisX.DateTimeScaleOptions.MeasureUnit == DateTimeMeasureUnit.Hour)
                        nx = (int)Math.Max(1, Math.Min(48, (xmax - xmin) * 24 / Math.Max(0.1, diagram.AxisX.DateTimeScaleOptions.GridSpacing)));
                    for (int i = 0; i <= nx; i++)
                    {
                        float xx = plot.Left + plot.Width * i / nx;
                        g.DrawLine(grid, xx, plot.Top, xx, plot.Bottom);
                        var v = xmin + (xmax - xmin) * i / nx;
                        if (nx > 12 && i % 2 == 1) continue;
                        var s = dateArgs ? DateTime.FromOADate(v).ToString(xmax - xmin <= 1.01 ? "HH:mm" : "dd/MM HH:mm") : v.ToString("0.##");
                        var sz = g.MeasureString(s, font);
                        g.DrawString(s, font, Brushes.Black, xx - sz.Width / 2, plot.Bottom + 2);
                    }
                }
                g.DrawRectangle(Pens.Gray, plot.X, plot.Y, plot.Width, plot.Height);
                var yTitle = diagram?.AxisY.Title;
                if (yTitle != null && !string.IsNullOrEmpty(yTitle.Text) && yTitle.Visibility != DefaultBoolean.False)
                {
                    var st = g.Save();
                    g.TranslateTransform(4, plot.Top + plot.Height / 2);
                    g.RotateTransform(-90);
                    var sz = g.MeasureString(yTitle.Text, font);
                    g.DrawString(yTitle.Text, font, Brushes.Black, -sz.Width / 2, 0);
                    g.Restore(st);
                }
                float lx = plot.Left;
                for (int si = 0; si < series.Count; si++)
                {
                    var s = series[si];
                    var color = (colorizer ?? new SeriesKeyColorColorizer()).GetColor(si);
                    var ordered = s.Points.OrderBy(p => X(p.Argument)).Select(p => new PointF(
                        plot.Left + (float)((X(p.Argument) - xmin) / (xmax - xmin)) * plot.Width,
                        plot.Bottom - (float)((p.Values[0] - ymin) / (ymax - ymin)) * plot.Height)).ToArray();
                    using (var pen = new Pen(color, 1.5f))
                        if (ordered.Length > 1) g.DrawLines(pen, ordered);
                        else if (ordered.Length == 1) g.DrawEllipse(pen, ordered[0].X - 2, ordered[0].Y - 2, 4, 4);
                    if (s.Points.Count == 0) continue;
                    using (var b = new SolidBrush(color)) g.FillRectangle(b, lx, px.Height - 14, 10, 8);
                    g.DrawString(s.Name ?? "", font, Brushes.Black, lx + 12, px.Height - 16);
                    lx += 12 + g.MeasureString(s.Name ?? "", font).Width + 10;
                }
            }
            return bmp;
        }
    }
}

namespace DevExpress.XtraReports.UI
{
    public class XRControlParameterCollection : Collection<XRControlParameter>
    {
        public void AddRange(XRControlParameter[] items) { foreach (var p in items) Add(p); }
    }

    /// <summary>A chart in a report: series made from the report's data (one per SeriesDataMember value).</summary>
    public class XRChart : XRControl, ISupportInitialize, IReportDrawnControl
    {
        public Diagram Diagram { get; set; } = new XYDiagram();
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public string SeriesDataMember { get; set; }
        public Series[] SeriesSerializable { get => Series.ToArray(); set { Series.Clear(); if (value != null) Series.AddRange(value); } }
        public List<Series> Series { get; } = new List<Series>();
        public SeriesBase SeriesTemplate { get; } = new SeriesBase();
        public XRControlParameterCollection Parameters { get; } = new XRControlParameterCollection();
        public void BeginInit() { }
        public void EndInit() { }

        Image IReportDrawnControl.Draw(Size pixels, object reportData, DataScope scope)
        {
            var data = DataNav.Unwrap(DataSource) ?? reportData;
            var series = new List<Series>(Series);
            var argMember = SeriesTemplate.ArgumentDataMember ?? "";
            // Only the first of the semicolon-separated value members is read in this stub;
            // XtraCharts reads as many as the series view needs, such as two for range views and
            // four for financial ones.
            var valMember = (SeriesTemplate.ValueDataMembersSerializable ?? "").Split(';')[0];
            string table = DataMember;
            if (string.IsNullOrEmpty(table) && argMember.Contains('.')) table = argMember.Substring(0, argMember.LastIndexOf('.'));
            if (data != null && !string.IsNullOrEmpty(argMember) && !string.IsNullOrEmpty(valMember))
            {
                var rows = DataNav.Rows(data, table);
                var rowScope = new DataScope { Rows = rows, Root = data, Member = table ?? "", Parent = scope };
                var extra = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                foreach (var p in Parameters) extra[p.Name] = p.Control != null ? (object)p.Control.Text : DataNav.GetField(scope, p.PropertyName);
                var filter = string.IsNullOrWhiteSpace(SeriesTemplate.FilterString) ? null : Parser.Parse(SeriesTemplate.FilterString);
                var byKey = new Dictionary<string, Series>();
                for (int i = 0; i < rows.Count; i++)
                {
                    var rs = rowScope.At(i);
                    if (filter != null && !Ops.Bool(filter.Eval(new EvalContext { Scope = rs, Report = RootReport, Extra = extra }))) continue;
                    var arg = DataNav.GetField(rs, argMember);
                    var val = DataNav.GetField(rs, valMember);
                    if (Ops.IsNull(arg) || Ops.IsNull(val)) continue;
                    var key = string.IsNullOrEmpty(SeriesTemplate.SeriesDataMember ?? SeriesDataMember) ? "" : Ops.Str(DataNav.GetField(rs, SeriesTemplate.SeriesDataMember ?? SeriesDataMember));
                    if (!byKey.TryGetValue(key, out var s)) { byKey[key] = s = new Series { Name = key }; series.Add(s); }
                    s.Points.Add(new SeriesPoint(SeriesTemplate.ArgumentScaleType == ScaleType.DateTime ? (object)Convert.ToDateTime(arg) : Ops.Num(arg), Ops.Num(val)));
                }
            }
            var diagram = Diagram as XYDiagram;
            var title = diagram?.DefaultPane.Title.Text;
            if (!string.IsNullOrEmpty(title) && title.Contains("["))
                try { title = Ops.Str(Parser.Parse(title).Eval(new EvalContext { Scope = scope, Report = RootReport })); } catch (Exception) { }
            return ChartPainter.Draw(pixels, diagram, title, series, SeriesTemplate.SeriesColorizer as SeriesKeyColorColorizer, SeriesTemplate.ArgumentScaleType == ScaleType.DateTime);
        }
    }
}
