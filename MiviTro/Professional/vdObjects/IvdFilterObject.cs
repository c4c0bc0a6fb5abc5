/*
 * Declares the COM contract of a figure filter: get-only StringArray lists for blocks, dimension
 * styles, labels, layers, layouts, pen colors, pen and text styles, types and extra properties,
 * settable NestedObjects, Visible and Deleted values (the last two typed short, not bool), and
 * Matches, which takes one vdFigure and returns a bool.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Professional.Dialogs;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;


namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("9FD0C8A4-6B2A-4DC9-AC87-35B69AF1B0DD")]
  public interface IvdFilterObject
  {
    StringArray Blocks { get; }
    StringArray DimStyles { get; }
    StringArray Labels { get; }
    StringArray Layers { get; }
    StringArray LayOuts { get; }
    bool Matches(vdFigure obj);
    bool NestedObjects { get; set; }
    StringArray PenColors { get; }
    StringArray PenStyles { get; }
    StringArray TextStyles { get; }
    StringArray Types { get; }
    short Visible { get; set; }
    short Deleted { get; set; }
    StringArray XProperties { get; }
  }
}
