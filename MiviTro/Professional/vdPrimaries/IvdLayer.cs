/*
 * Declares the COM contract of a layer extending IvdPrimary: name, description, pen color, line
 * type and weight, the On, Frozen, Lock and Plot flags, and GetReferenceObjects, which returns a
 * vdEntities collection.
 */
using System.Runtime.InteropServices;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdPrimaries
{
  [ComVisible(true), Guid("52867CBC-B7CD-44D2-B3FF-53F35DC2EDAF")]
  public interface IvdLayer : IvdPrimary
  {
    bool Frozen { get; set; }
    vdLineType LineType { get; set; }
    VdConstLineWeight LineWeight { get; set; }
    bool Lock { get; set; }
    string Name { get; set; }
    vdColor PenColor { get; set; }
    vdEntities GetReferenceObjects();
    bool VisibleOnForms { get; set; }
    bool On { get; set; }
    bool Plot { get; set; }
    string Description { get; set; }
  }
}
