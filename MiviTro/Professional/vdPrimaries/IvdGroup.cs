/*
 * Declares the COM contract of a named group of figures: indexed access, adding one figure or many
 * from entities, a selection or another group, removing by index or item, a membership test and a
 * bounding box.
 */
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;

namespace MiviTro.Professional.vdPrimaries
{
  [ComVisible(true), Guid("3C39B338-F2C7-4fad-868B-E3558EF27984")]
  public interface IvdGroup
  {
    string Name { get; set; }
    string Description { get; set; }
    bool Selectable { get; set; }
    bool HighLight { get; set; }
    int Count { get; }
    void RemoveAll();
    void AddItem(vdFigure value);
    /// <summary>
    /// The @ lets the parameter be named set, which is a contextual keyword.
    /// </summary>
    void AddRange(vdEntities @set);
    void AddRange(vdSelection @set);
    void AddRange(vdGroup group);
    void RemoveAt(int Index);
    bool RemoveItem(vdFigure Object);
    bool FindItem(vdFigure item);
    vdFigure this[int index] { get; }
    bool VisibleOnForms { get; set; }
    Box BoundingBox();
  }
}
