/*
 * Declares the COM contract of a named layer filter: an indexed list of vdLayersFilterClass items
 * with add, remove and find, a GroupOwner primary, the filtered vdLayers, and conversion from a
 * string and to DXF text.
 */
using System.Runtime.InteropServices;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdPrimaries
{
  [ComVisible(true), Guid("F027790E-6249-47d8-A669-9BEAD7352A9D")]
  public interface IvdLayersFilter
  {
    string FilterName { get; set; }
    int Count { get; }
    void RemoveAll();
    void AddItem(vdLayersFilterClass value);
    void RemoveAt(int Index);
    bool RemoveItem(vdLayersFilterClass Object);
    bool FindItem(vdLayersFilterClass item);
    vdLayersFilterClass this[int index] { get; }
    vdLayers GetFilteredLayers();
    vdPrimary GroupOwner { get; set; }
    void FromString(string str);
    string ToDXFString();
  }
}
