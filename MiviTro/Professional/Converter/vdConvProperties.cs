/*
 * Holds the options a converter reads when it imports and exports. ImportProperties keeps four
 * sets of import flags in a private vdFileProperties that serves only as storage. The converter
 * copies those flags into its document's file properties before opening. ExportProperties holds
 * the output choices: format versions, paper, resolution, orientation and numeric precision. It
 * turns them into a paper size for printing, or into a version string chosen by the ending of the
 * export file name.
 */
using System;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.Converter
{
    public class ImportProperties
    {
        /// <summary>
        /// Each of these four properties reads and writes the matching field of mfileproperties.
        /// The values take effect only when the converter copies them into its document at the
        /// start of each conversion.
        /// </summary>
        public vdFileProperties.EMFImportPropertiesFlags EMFImportProperties
        {
            get { return mfileproperties.EMFImportProperties; }
            set { mfileproperties.EMFImportProperties = value; }
        }
        public vdFileProperties.PDFImportPropertiesFlags PDFImportProperties
        {
            get { return mfileproperties.PDFImportProperties; }
            set { mfileproperties.PDFImportProperties = value; }
        }
        public vdFileProperties.IFCImportPropertiesFlags IFCImportProperties
        {
            get { return mfileproperties.IFCImportProperties; }
            set { mfileproperties.IFCImportProperties = value; }
        }
        public vdFileProperties.DWGImportFlags ImportDWGFlags
        {
            get { return mfileproperties.ImportDWGFlags; }
            set { mfileproperties.ImportDWGFlags = value; }
        }
        /// <summary>
        /// Private store for the import flags. Only the four properties above touch it, so its
        /// other fields keep their defaults.
        /// </summary>
        vdFileProperties mfileproperties = new vdFileProperties();
    }
    public class ExportProperties
    {
        /// <summary>
        /// Dxf file version
        /// </summary>
        public enum DXFVersions
        {
            /// <summary>
            /// For .dxf and .dwg exports, VesrionToString returns the member name unchanged, so
            /// DXF2004 gives the string DXF2004.
            /// </summary>
            DXF12,
            DXF13,
            DXF14,
            DXF2000,
            DXF2004,
            DXF2007,
            DXF2010,
            DXF2013,
            DXF2018
        }
        /// <summary>
        /// Ifc file versions
        /// </summary>
        public enum IFCVesrions
        {
            /// <summary>
            /// exportIfc casts this enum to IFCVersionEnum by underlying value, so the order
            /// matters: IFC3 is 0 and IFC4 is 1.
            /// </summary>
            IFC3,
            IFC4
        }

        /// <summary>
        /// Dwf file version
        /// </summary>
        public enum DWFVersions
        {
            /// <summary>vw3 version</summary>
            DWF_B6,

            /// <summary>WAD version</summary>
            DWF_A6,

            /// <summary>mapguide version</summary>
            DWF_C55,

            /// <summary>mapguide version</summary>
            DWF_B55,

            /// <summary>v5.5 version (older v3d)</summary>
            DWF_A55,

            /// <summary>mapguide version</summary>
            DWF_C4,

            /// <summary>mapguide version</summary>
            DWF_B4,

            /// <summary>v6 version (dwf zipped package)</summary>
            DWF_A4,

            /// <summary>v7 version</summary>
            dwf3d
        }
        /// <summary>
        /// Papers that support in printing
        /// </summary>
        public enum Papers
        {
            /// <summary>
            /// GetPaperSize maps each named size to a fixed width and height, with the width always
            /// the smaller number. Custom uses PaperCustomSize instead.
            /// </summary>
            A0,
            A1,
            A2,
            A3,
            A4,
            A5,
            A6,
            A7,
            A8,
            Letter,
            Legal,
            GovLetter,
            Tabloid,
            Executive,
            Folio,
            Ansi_A,
            Ansi_B,
            Ansi_C,
            Ansi_D,
            Ansi_E,
            Arch_A,
            Arch_B,
            Arch_C,
            Arch_D,
            Arch_E1,
            Arch_E2,
            Arch_E3,
            Arch_E,
            Custom
        }
        /// <summary>
        /// Resolution quality in printing.
        /// </summary>
        public enum Resolutions
        {
            /// <summary>
            /// The values equal the numbers in the names, so casting to int gives the number passed
            /// to the printer's Resolution; for example, Dpi200 gives 200.
            /// </summary>
            Dpi100 = 100,
            Dpi200 = 200,
            Dpi300 = 300,
            Dpi600 = 600
        }
        /// <summary>
        /// Paper oriantation
        /// </summary>
        public enum PaperOrientations
        {
            /// <summary>
            /// Auto lets SetPrinterProperties choose from the shape of the printed area, while
            /// Portrait and LandScape force the setting.
            /// </summary>
            Portrait,
            LandScape,
            Auto
        }

        public enum SKPVersions
        {
            /// <summary>
            /// For .skp exports, underscores in the name become dots to form the version string, so
            /// SKP_8 gives SKP.8.
            /// </summary>
            SKP_8,
            SKP_13,
            SKP_14,
            SKP_15
        }

        /// <summary>
        /// The constructor is internal, so instances come only from inside this assembly, such as
        /// the one each vdConverter creates for itself.
        /// </summary>
        internal ExportProperties()
        {
        }

        /// <summary>
        /// Copied into the opened document's DoublePrecision by the converter once the document is
        /// open.
        /// </summary>
        public int DoublePrecision { get; set; } = 8;

        public Papers Paper { get; set; } = Papers.A4;
        /// <summary>
        /// Read only when Paper is Custom. The default has the same numbers as the A4 entry in
        /// GetPaperSize.
        /// </summary>
        public System.Drawing.Size PaperCustomSize { get; set; } = new System.Drawing.Size(827, 1169);

        public Resolutions Resolution { get; set; } = Resolutions.Dpi200;

        public PaperOrientations PaperOrientation { get; set; } = PaperOrientations.Auto;

        /// <summary>
        /// Of these four version fields, only the one that matches the export file's extension is
        /// ever read.
        /// </summary>
        public DXFVersions DXFVersion { get; set; } = DXFVersions.DXF2004;
        public DWFVersions DWFVersion { get; set; } = DWFVersions.DWF_B6;
        public IFCVesrions IFCVesrion { get; set; } = IFCVesrions.IFC3;
        public SKPVersions SKPVersion { get; set; } = SKPVersions.SKP_8;

        internal System.Drawing.Size GetPaperSize()
        {
            // Maps the chosen paper to fixed dimensions. SetPrinterProperties places these
            // unchanged into the printer's paper rectangle at the origin.
            switch (Paper)
            {
            case Papers.A0: return new System.Drawing.Size(3311, 4681);
            case Papers.A1: return new System.Drawing.Size(2339, 3311);
            case Papers.A2: return new System.Drawing.Size(1654, 2339);
            case Papers.A3: return new System.Drawing.Size(1169, 1654);
            case Papers.A4: return new System.Drawing.Size(827, 1169);
            case Papers.A5: return new System.Drawing.Size(583, 827);
            case Papers.A6: return new System.Drawing.Size(413, 583);
            case Papers.A7: return new System.Drawing.Size(291, 413);
            case Papers.A8: return new System.Drawing.Size(204, 291);
            //
            case Papers.Letter: return new System.Drawing.Size(850, 1100);
            case Papers.Legal: return new System.Drawing.Size(850, 1400);
            case Papers.GovLetter: return new System.Drawing.Size(800, 1050);
            case Papers.Tabloid: return new System.Drawing.Size(1100, 1700);
            case Papers.Executive: return new System.Drawing.Size(725, 1050);
            case Papers.Folio: return new System.Drawing.Size(850, 1300);
            case Papers.Ansi_A: return new System.Drawing.Size(850, 1100);
            case Papers.Ansi_B: return new System.Drawing.Size(1100, 1700);
            case Papers.Ansi_C: return new System.Drawing.Size(1700, 2200);
            case Papers.Ansi_D: return new System.Drawing.Size(2200, 3400);
            case Papers.Ansi_E: return new System.Drawing.Size(3400, 4400);
            //
            case Papers.Arch_A: return new System.Drawing.Size(900, 1200);
            case Papers.Arch_B: return new System.Drawing.Size(1200, 1800);
            case Papers.Arch_C: return new System.Drawing.Size(1800, 2400);
            case Papers.Arch_D: return new System.Drawing.Size(2400, 3600);
            case Papers.Arch_E1: return new System.Drawing.Size(3000, 4200);
            case Papers.Arch_E2: return new System.Drawing.Size(2600, 3800);
            case Papers.Arch_E3: return new System.Drawing.Size(2700, 3900);
            case Papers.Arch_E: return new System.Drawing.Size(3600, 4800);
            // Returns PaperCustomSize exactly as the caller set it.
            case Papers.Custom: return this.PaperCustomSize;
            }
            // Reached only for a Paper value outside the cases above, such as an integer cast to
            // Papers. It falls back to the A4 numbers.
            return new System.Drawing.Size(827, 1169);
        }

        internal string VesrionToString(string exportfilename)
        {
            // Chooses the version by the ending of the export file name, ignoring case. The .dxf
            // and .dwg endings both use DXFVersion.
            if (exportfilename.EndsWith(".dxf", StringComparison.InvariantCultureIgnoreCase) || exportfilename.EndsWith(".dwg", StringComparison.InvariantCultureIgnoreCase))
                return DXFVersion.ToString();
            // Strips the DWF_ prefix, so DWF_B6 gives B6, while dwf3d has no prefix and stays
            // dwf3d.
            if (exportfilename.EndsWith(".dwf", StringComparison.InvariantCultureIgnoreCase))
                return DWFVersion.ToString().Replace("DWF_", "");
            if (exportfilename.EndsWith(".ifc", StringComparison.InvariantCultureIgnoreCase))
                return IFCVesrion.ToString();
            if (exportfilename.EndsWith(".skp", StringComparison.InvariantCultureIgnoreCase))
                return SKPVersion.ToString().Replace("_", ".");
            // Any other ending, including .pdf and the image formats, gets an empty string.
            return "";
        }
    }
}
