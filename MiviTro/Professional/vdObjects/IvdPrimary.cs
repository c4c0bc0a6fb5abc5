/*
 * Declares the COM contract of a primary, extending IvdObject with a Deleted flag, a Label, two
 * XProperties getters, cloning into a given document, copying properties from another primary, and
 * setting document defaults.
 */
using System.Runtime.InteropServices;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("B32BFC2F-2528-4c57-8FA4-60534533F860")]
  public interface IvdPrimary : IvdObject
  {
    vdPrimary Clone(vdDocument thisdocument);
    bool Deleted { get; set; }
    string Label { get; set; }
    void MatchProperties(vdPrimary from, vdDocument thisdocument);
    bool setDocumentDefaults();
    void Update();
    vdXProperties XProperties { get; }
    vdXProperties XPropertiesRef { get; }
  }
}
