/*
 * Declares the COM contracts for printing: a list of vdPrint objects, one print style with color,
 * intensity, gray scale, line weight, fill and line type, a table of such styles that can be
 * imported and exported, and the printer object itself. IvdPrint covers paper, margins, scale,
 * print window and resolution, output to a printer or a bitmap, preview and setup dialogs, paper
 * selection, and export to lines as a new vdDocument.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Dialogs;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.DrawElements;
using MiviTro.Render;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("E9743194-11C8-4649-893E-6DC9482E88D5")]
  public interface IvdPrintArray
  {
    int Count { get; }
    bool Add(vdPrint _printer);
    vdPrint this[int index] { get; }
    void RemoveAll();
  }

  [ComVisible(true), Guid("EF683A22-C95B-4aa4-81E6-196DF57F00D8")]
  public interface IvdPrintStyle
  {
    int Index { get; }
    /// <summary>
    /// The color parts are plain ints, so the type alone does not hold them to 0 through 255.
    /// </summary>
    int red { get; set; }
    int green { get; set; }
    int blue { get; set; }
    bool useColor { get; set; }
    int Intensity { get; set; }
    bool GrayScale { get; set; }
    double LineWeight { get; set; }
    bool IsEmpty { get; }
    void Initialize();
    string Description { get; set; }
    PSFillStyleFlag FillStyle { get; set; }
    PSLineTypeFlag LineType { get; set; }
  }

  [ComVisible(true), Guid("8760C55C-CBF0-4577-BA8F-D41AC8DAC539")]
  public interface IvdPrintStyleTable
  {
    vdPrint Printer { get; }
    string Name { get; }
    int Count { get; }
    vdPrintStyle this[int index] { get; }
    void Initialize();
    int Import(string name);
    int Export(string DirectoryName);
    bool IsEmpty { get; }
  }

  /// <summary>
  /// Extends IvdObject, so a printer object also carries a vdHandle.
  /// </summary>
  [ComVisible(true), Guid("D275243C-6239-4166-922D-E3906935F498")]
  public interface IvdPrint : IvdObject
  {
    string DocumentName { get; set; }
    bool LandScape { get; set; }
    vdLayout Layout { get; }
    int MaxBitmapSize { get; set; }
    bool OutInBlackWhite { get; set; }
    Rectangle paperSize { get; set; }
    /// <summary>
    /// Marked Obsolete with a message only, so code that uses Penwidth still compiles but gets a
    /// warning pointing to PrintStyleTable.
    /// </summary>
    [Obsolete("Recommended to use the new PrintStyleTable property instead")]
    DoubleArray Penwidth { get; set; }
    bool PrintAsAPIWhenPossible { get; set; }
    string PrinterName { get; set; }
    short Copies { get; set; }
    SIZE PrintableAreaMM { get; }
    MARGINS Hardmargins { get; }
    MARGINS HardmarginsMM { get; }
    Box PrintWindow { get; set; }
    int Resolution { get; set; }
    PrinterScale PrintScale { get; set; }
    MARGINS margins { get; set; }
    void PrintExtents();
    void PrintScaleToFit();
    void Update();
    bool PrintOut();
    /// <summary>
    /// The returned System.Drawing.Bitmap holds GDI resources and is IDisposable.
    /// </summary>
    Bitmap DrawToBitmap(float DpiY, Rectangle BitmapRect, bool partial);
    /// <summary>
    /// Default values of optional parameters are copied into callers when they compile, so changing
    /// a default here does not reach callers that are already built.
    /// </summary>
    bool DialogPreview(vdPrintDlg.vdPrintInitialFlags flags = vdPrintDlg.vdPrintInitialFlags.Default);
    System.Windows.Forms.DialogResult PrinterSetup(object owner = null);
    string GetPaper();
    StringArray GetPapers();
    bool SelectPaper(string Paper);
    void InitializePreviewFormProperties(bool Extends, bool ScaleToFit, bool inches, bool partial);
    void CenterDrawingToPaper();
    bool DisplayStatusDialog { get; set; }
    vdDocument ExportToLines();
    vdPrint.DrawPaperHWMarginsEnum DrawPaperHWMargins { get; set; }
    vdRender.ColorDisplay ColorPalette { get; set; }
    /// <summary>
    /// A second overload with an extra PenAsigmentInches flag; COM type library export gives
    /// overloaded names a numeric suffix, so COM clients see the two under different names.
    /// </summary>
    void InitializePreviewFormProperties(bool Extends, bool ScaleToFit, bool inches, bool partial, bool PenAsigmentInches);
    void UpdatePropertiesFromDefaultPrinter();
    vdPrintStyleTable PrintStyleTable { get; }
    vdPrint.PrinterLineWeights LineWeights { get; set; }
    /// <summary>
    /// Layout is get-only in this interface, so SetLayout is the interface's only way to change it.
    /// </summary>
    void SetLayout(vdLayout layout);
    bool DocumentPropertiesDialog(object owner);
  }
}
