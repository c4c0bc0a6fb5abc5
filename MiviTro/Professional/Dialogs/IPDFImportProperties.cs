/*
 * Adds scale, rotation and import flags for PDF import to the unit settings that come from IUnits.
 */
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.Dialogs
{
    internal interface IPDFImportProperties : IUnits
    {
        double Scale { get; set; }
        double Rotation { get; set; }
        vdFileProperties.PDFImportPropertiesFlags ImportFlags { get; set; }
    }
}
