using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// The document's hook to the file converters that live in the satellite assemblies
    /// (talveRia's vdxFiles.OpenSave, vdxFcnv, OpenVDF, the IFC manager). It goes through the
    /// late-bound loaders of Reflections, so a converter that is not deployed simply gives no
    /// result. The converters give no format list of their own: the open/save format questions
    /// are left to the document's own checks and its events.
    /// </summary>
    internal static class vdOpenSaveValidation
    {
        /// <summary>The VDI/VDP formats are there when the OpenVDF converter says so.</summary>
        internal static bool IsVDISupported
        {
            get { return Reflections.OpenVDF_ConversionUtilities_IsVDISupported(); }
        }

        /// <summary>Whether the vdxFcnv converter is deployed and validates.</summary>
        internal static bool vdxFcnv_ConversionUtilities_Validate(string method)
        {
            return Reflections.vdxFcnv_ConversionUtilities_Validate(method);
        }

        /// <summary>False: no answer here about the save format, so the document decides (valid stays false).</summary>
        internal static bool IsvalidSaveFormat(string filename, out bool valid)
        {
            valid = false;
            return false;
        }

        /// <summary>
        /// True (valid) for a format that the open dialog lists, that is one the deployed converters
        /// read; otherwise no answer here, so the document decides (valid stays false).
        /// </summary>
        internal static bool IsvalidOpenFormat(string filename, out bool valid)
        {
            valid = false;
            if (string.IsNullOrEmpty(filename) || !System.IO.Path.HasExtension(filename)) return false;
            string pattern = "*" + System.IO.Path.GetExtension(filename).ToLowerInvariant();
            foreach (string p in vdOpenSaveDialog.GetOpenDialogFilter().ToLowerInvariant().Split('|', ';'))
                if (p.Trim() == pattern) valid = true;
            return valid;
        }

        /// <summary>Saves a format the document does not write itself through the converters.</summary>
        internal static void FireSaveUnknownFileName(vdDocument document, string fileName, out bool success)
        {
            success = document != null && Reflections.SaveUnknownFileName(document, fileName);
        }

        /// <summary>Opens a format the document does not read itself through the converters.</summary>
        internal static void FireLoadUnknownFileName(vdDocument document, string fileName, out bool success)
        {
            success = document != null && Reflections.LoadUnknownFileName(document, fileName);
        }
    }
}
