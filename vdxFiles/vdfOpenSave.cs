/*
 * Routes the opening, saving and stream import/export of drawings by file extension. Native .vdf
 * goes through the OpenVDF reader and writer. A .dxf file goes either to the talveRia reader and
 * writer or to the vdxFcnv converter, depending on the platform, DisableVdrawDxf and, when saving,
 * the document's import flags. Other drawing formats mostly go to vdxFcnv.ConversionUtilities, and
 * several failure paths report through RaiseGenericError on the document. progreessTmp bridges the
 * converter's percent callback to the document's progress meter during DWF export.
 */
using System;
using System.IO;
using MiviTro.WinMessages;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;

namespace vdxFiles
{
    /// <summary>
    /// Adapts the converter's percent callback to the document's progress meter. Dispose drops the
    /// document reference, so the callback must not be invoked after it.
    /// </summary>
    internal class progreessTmp : System.IDisposable
    {
        vdDocument mdocument;
        public delegate void PercentMeter2(Int16 val);

        public progreessTmp(vdDocument document)
        {
            mdocument = document;
        }

        /// <summary>
        /// val is a percentage while the meter takes a fraction; for example, 45 becomes 0.45.
        /// </summary>
        public void OnPercent2(Int16 val)
        {
            mdocument.MeterProgress.SetProgressBarPercent(val / (double)100);
        }

        #region IDisposable Members

        public void Dispose()
        {
            mdocument = null;
        }

        #endregion
    }

    public static class OpenSave
    {


        #region Open and Export Functions


        /// <summary>
        /// Disables the vdraw owned dxf/dwg conversion mechanism on windows platforms
        /// </summary>

        static bool mDisableVdrawDxf = false;
        /// <summary>
        /// Reads as false under mono simulation, and also when it was set to true but
        /// ConversionUtilities.Validate fails; only otherwise is the stored value returned. Open
        /// and Save use it to decide whether .dxf goes to the built-in talveRia code or to the
        /// converter.
        /// </summary>
        public static bool DisableVdrawDxf {
            get {
                if (vdxFcnv.ConversionUtilities.IsMonoSimulation)
                    return false;

                //validate
                if (mDisableVdrawDxf && !vdxFcnv.ConversionUtilities.Validate())
                    return false;

                return mDisableVdrawDxf;
            }
            set {
                mDisableVdrawDxf = value;
            }
        }

        public static bool ExportOnlyPOLYLINE { get; set; }

        /// <summary>
        /// Open a dwg,dfx file to an existed document
        /// </summary>
        /// <param name="doc">the document that loaded file</param>
        /// <param name="filename">the filename to be loaded</param>
        /// <returns>true if successfull false otherwise</returns>
        public static bool Open(MiviTro.Professional.vdObjects.vdDocument doc, string filename)
        {
            // Errors are raised on the top-most document, not on doc itself.
            vdDocument tmp = doc.TopMostDocumet;

            bool rep = false;
            // .vdf is checked first and both of its outcomes return here. A file that fails the
            // header check or throws while reading leaves doc reset by New, so it is not left
            // partly loaded.
            if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".vdf"))
            {
                System.IO.FileStream fstrm = System.IO.File.OpenRead(filename);
                MiviTro.Professional.Serialize.vdfReader fReader = new MiviTro.Professional.Serialize.vdfReader(fstrm);
                rep = false;
                if (OpenVDF.StreamReader.IsVdfValid(fReader, false))
                {
                    try
                    {
                        rep = OpenVDF.StreamReader.ReadDocument(fReader, doc, false);
                    }
                    catch (Exception e)
                    {
                        tmp.RaiseGenericError("vdDocument.Open", e.Message);
                        doc.New();
                        rep = false;
                    }
                    fstrm.Close();
                    return rep;
                }
                else
                {
                    tmp.RaiseGenericError("vdDocument.Open", "only vdf version 5.1 and is supported");
                    fstrm.Close();
                    doc.New();
                    rep = false;
                    return rep;
                }
            }

            // On Windows with DisableVdrawDxf true, the built-in reader is skipped, so a .dxf
            // falls through to the converter branch below. Elsewhere, or with the flag false, a
            // .dxf is read by talveRia.vdDXFopen and returns at once.
            if (Kernel32.IsWindowsPlatform && DisableVdrawDxf)
            {
            }
            else//LINUX || !DisableVdrawDxf
                if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dxf"))
                {
                    talveRia.vdDXFopen dxf = new talveRia.vdDXFopen();
                    rep = dxf.LoadDXF(doc, filename);
                    return rep;
                }

            #region Conbverted Dwg(vdxfconvert.dll) files

            // These extensions return immediately with the converter's result. The checks after
            // this block are not chained with else, but each one tests a different extension, so
            // at most one of them assigns rep, and an extension matched by none of them returns
            // false.
            if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dwg") ||
                MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dxf") ||
                MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dgn") ||
                MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dwf") ||
                MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dae") ||
                MiviTro.Serialize.Activator.IsExtensionOf(filename, ".stp") ||
                MiviTro.Serialize.Activator.IsExtensionOf(filename, ".step")
                )
            {
                rep = vdxFcnv.ConversionUtilities.OpenDwg(doc, filename);
                return rep;
            }
            if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".skp"))
            {
                rep = vdxFcnv.ConversionUtilities.OpenSKP(doc, filename);
            }
            if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".stl"))
                rep = vdxFcnv.ConversionUtilities.OpenSTL(doc, filename);

            if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".sat"))
            {
                rep = vdxFcnv.ConversionUtilities.OpenSAT(doc, filename);
            }

            if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".pdf"))
            {
                // openpdf signals success with 0, so rep is true only for a zero result.
                rep = vdxFcnv.ConversionUtilities.openpdf(doc, filename, -1) == 0;
            }
            if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".obj"))
            {
                rep = vdxFcnv.ConversionUtilities.OpenOBJ(doc, filename);
            }
            if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".ply"))
            {
                rep = vdxFcnv.ConversionUtilities.PLY.Open(doc, filename);
            }
        #endregion
            return rep;
        }

        /// <summary>
        /// Saves a vdDocument object to filename
        /// </summary>
        /// <param name="doc">vdDocument that <formcode>Save</formcode> will called</param>
        /// <param name="filename">the filename to be saved</param>
        /// <returns>true if successfull false otherwise</returns>
        public static bool Save(vdDocument doc, string filename)
        {
            vdDocument tmp = doc.TopMostDocumet;
            bool rep = false;
            if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".vdf"))
            {
                // Only versions outside this list are written here. When doc.Version is one of
                // them, this branch does nothing, and since no later branch handles .vdf, Save
                // returns false.
                if (doc.Version != "VDF301" && doc.Version != "VDF302" && doc.Version != "VDF303" && doc.Version != "VDF304"
                    && doc.Version != "VDF305" && doc.Version != "VDF306" && doc.Version != "VDF307" && doc.Version != "VDF308"
                    && doc.Version != "VDF400" && doc.Version != "VDF401" && doc.Version != "VDF402" && doc.Version != "VDF403"
                    && doc.Version != "VDF404" && doc.Version != "VDF405" && doc.Version != "VDF406" && doc.Version != "VDF500")
                {
                    // The document is serialized to memory first, and the file is created only
                    // when that succeeds, so a failed serialization leaves any existing file at
                    // filename untouched.
                    MemoryStream ms = new MemoryStream();
                    MiviTro.Professional.Serialize.vdfWriter fWriter = new MiviTro.Professional.Serialize.vdfWriter(ms);
                    rep = OpenVDF.StreamWriter.Write(fWriter, doc, false);
                    if (rep)
                    {
                        try
                        {
                            System.IO.FileStream fstrm = new FileStream(filename, FileMode.Create, FileAccess.Write, FileShare.Read);
                            ms.Seek(0, SeekOrigin.Begin);
                            byte[] bytes = new byte[4096];
                            Int64 curr = 0;
                            // Copies the buffer in chunks of up to 4096 bytes until the memory
                            // stream is exhausted.
                            while (curr < ms.Length)
                            {
                                int read = ms.Read(bytes, 0, bytes.Length);
                                if (read == 0)
                                    break;
                                fstrm.Write(bytes, 0, read);
                                curr += bytes.Length;
                            }
                            fstrm.Close();
                        }
                        catch
                        {
                            // A failure while creating or writing the file sets the result to
                            // false without raising an error.
                            rep = false;
                        }
                    }
                    fWriter.Close();
                    return rep;
                }
            }
            if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dxf"))
            {
                // The talveRia writer is used on non-Windows platforms, on Windows when
                // DisableVdrawDxf is false, and on Windows with DisableVdrawDxf true only when the
                // top-most document's import flags include ConvertToDxf. In every other case, .dxf
                // reaches SaveDwg below.
                if ((!Kernel32.IsWindowsPlatform && (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dxf"))) ||
                    (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dxf") && DisableVdrawDxf &&
                     (doc.TopMostDocumet.FileProperties.ImportDWGFlags & vdFileProperties.DWGImportFlags.ConvertToDxf) == vdFileProperties.DWGImportFlags.ConvertToDxf) ||
                    (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dxf") && !DisableVdrawDxf))
                {
                    talveRia.vdDXFSAVE dxfSave = new talveRia.vdDXFSAVE();
                    rep = dxfSave.SaveDXF(doc, filename);
                    return rep;
                }
            }
            if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dwg") ||
                MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dxf") ||
                MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dgn") ||
                MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dae")
                )
            {
                rep = false;
                rep = vdxFcnv.ConversionUtilities.SaveDwg(doc, filename);
            }
            else if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".obj"))
            {
                rep = vdxFcnv.ConversionUtilities.SaveOBJ(doc, filename);
            }
            else if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dwf"))
            {
                // The meter is started with a range of 100, and the converter reports progress
                // through pentr.OnPercent2 until the export returns. The meter is then stopped
                // before the adapter is disposed.
                progreessTmp pentr = new progreessTmp(tmp);
                tmp.MeterProgress.start("Exporting Drawing File...", 100);
                rep = vdxFcnv.ConversionUtilities.ExportSVG_DWF(filename, doc, new progreessTmp.PercentMeter2(pentr.OnPercent2));
                tmp.MeterProgress.stop();
                pentr.Dispose();
            }
            else if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".skp"))
            {
                rep = vdxFcnv.ConversionUtilities.SaveSKP(doc, filename);
            }
            else if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".stl"))
            {
                rep = vdxFcnv.ConversionUtilities.SaveSTL(doc, filename);
            }
            else if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".ply"))
            {
                rep = vdxFcnv.ConversionUtilities.PLY.Save(doc, filename);
            }
            return rep;
        }

        /// <summary>
        /// Exports a vdDocument to MemoryStream, this MemoryStream created inside this method,
        /// so it must be destroyed by you.
        /// </summary>
        /// <param name="document">document object to be used</param>
        /// <param name="fileTypeExtension">Input file extension to determine the way that the MemoryStream will created.If this file extention is a supported type,MemoryStream will be returned.Supported filetypes:</param>
        /// <returns></returns>
        public static System.IO.MemoryStream SaveToMemoryStream(vdDocument document, string fileTypeExtension)
        {
            try
            {
                // Each supported extension returns its own stream. An unsupported extension, a
                // failed .vdf or .ply write, or a caught exception all end with null, and the
                // caller owns any stream returned.
                if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".vdml"))
                {
                    return document.ToStream(false);
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".vdcl"))
                {
                    return document.ToStream(true);
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".vds"))
                {
                    return document.ExportScriptAsMemoryStream();
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".vdf"))
                {
                    MemoryStream memStr = new MemoryStream();
                    MiviTro.Professional.Serialize.vdfWriter fWriter = new MiviTro.Professional.Serialize.vdfWriter(memStr);
                    if (OpenVDF.StreamWriter.Write(fWriter, document, false))
                    {
                        // Rewound so that the caller reads the serialized data from the start.
                        memStr.Seek(0, System.IO.SeekOrigin.Begin);
                        return memStr;
                    }
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".dxf"))
                {
                    return vdxFcnv.ConversionUtilities.SaveToMemoryStream(document, ".dxf");
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".dwg"))
                {
                    return vdxFcnv.ConversionUtilities.SaveToMemoryStream(document, ".dwg");
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".dgn"))
                {
                    return vdxFcnv.ConversionUtilities.SaveToMemoryStream(document, ".dgn");
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".pdf"))
                {
                    // PDF/A output is chosen when the document's PDF export flags include
                    // ExportAs_PDF_A.
                    return MiviTro.Render.PrinterRender.StreamExport(new RenderFormats.PdfRender(((((document.FileProperties.PDFExportProperties & vdFileProperties.PDFExportPropertiesFlags.ExportAs_PDF_A) == vdFileProperties.PDFExportPropertiesFlags.ExportAs_PDF_A)) ? true : false), true)
                        , document, null, "export.pdf");
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".ply"))
                {
                    System.IO.MemoryStream Result = new System.IO.MemoryStream();
                    if (vdxFcnv.ConversionUtilities.PLY.Save(document, Result))
                        return Result;
                    else
                        return null;
                }
            }
            catch (Exception e)
            {
                document.RaiseGenericError("vdDocument.Save", e.Message);
            }

            return null;
        }

        /// <summary>
        /// Opens a stream towards a document.
        /// </summary>
        /// <param name="document">vdDocument that <formcode>Save</formcode> will called</param>
        /// <param name="fileTypeExtension">Input file extension to determine the type of memory that the stream represents.If this filestream type more than one x,x+1,....x+n type,then must belong to file type below:</param>
        /// <param name="stream">stream that corresponds to file content.Its position will set to ''0'' before reading.</param>
        /// <returns></returns>
        public static bool LoadFromStream(vdDocument document, System.IO.Stream stream, string fileTypeExtension)
        {
            try
            {
                // Returns the loader's result for each known extension. It returns false for any
                // other extension, or when an exception is caught and raised on the document.
                if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".vdml"))
                {
                    return document.LoadFromMemory(stream, false);
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".vdcl"))
                {
                    return document.LoadFromMemory(stream, true);
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".vds"))
                {
                    return document.ImportScriptFromStream(stream);
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".vdf"))
                {
                    return OpenVDF.StreamReader.LoadFromStream(document, stream);
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".dxf"))
                {
                    return vdxFcnv.ConversionUtilities.LoadFromStream(document, stream, ".dxf");
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".dwg"))
                {
                    return vdxFcnv.ConversionUtilities.LoadFromStream(document, stream, ".dwg");
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".dgn"))
                {
                    return vdxFcnv.ConversionUtilities.LoadFromStream(document, stream, ".dgn");
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".pdf"))
                {
                    // document.Open chooses its reader by extension, so the stream is copied to a
                    // temporary file whose name ends with fileTypeExtension. GetTempFileName
                    // creates a file, which is deleted at once because only its base name is
                    // reused in the temp folder.
                    string tempfile = Path.GetTempFileName();
                    File.Delete(tempfile);
                    tempfile = Path.GetTempPath() + MiviTro.Professional.Utilities.vdGlobals.GetFileNameWithoutExtension(tempfile) + fileTypeExtension;
                    bool Result = false;
                    try
                    {
                        int read = 4096;
                        // Seek requires a seekable stream; a non-seekable one throws, and the
                        // catch below reports it.
                        stream.Seek(0, SeekOrigin.Begin);
                        BinaryWriter writer = new BinaryWriter(System.IO.File.OpenWrite(tempfile));
                        BinaryReader reader = new BinaryReader(stream);
                        byte[] data;
                        // ReadBytes returns fewer than 4096 bytes only at the end of the stream,
                        // which stops the loop; for example, 10000 bytes are copied as 4096, 4096
                        // and 1808. A length that is an exact multiple of 4096 ends with an empty
                        // read that writes nothing.
                        do
                        {
                            data = reader.ReadBytes(read);
                            writer.Write(data, 0, data.Length);
                        } while (data.Length >= read);
                        writer.Close();
                        Result = document.Open(tempfile);
                    }
                    catch (Exception e)
                    {
                        document.RaiseGenericError("vdDocument.Open", e.Message);
                    }
                    finally
                    {
                        // The temporary copy is removed whether opening succeeded or failed.
                        if (System.IO.File.Exists(tempfile))
                            System.IO.File.Delete(tempfile);
                    }
                    return Result;
                }
            }
            catch (Exception e)
            {
                document.RaiseGenericError("vdDocument.Open", e.Message);
            }

            return false;
        }

        #endregion
    }
}
