/*
 * Dispatches opening and saving of drawings on the file extension. Open tries its branches in a
 * fixed order: some return at once, others fall through on failure so a later branch for the same
 * extension can try, and the last few only set the result. DisableVdrawDxf decides whether .dxf
 * goes to the built-in talveRia reader and writer or to the vdxFcnv converter. Long conversions
 * report progress through progreessTmp, which forwards percentages to the top-most document's
 * meter between start and stop calls.
 */
namespace vdxFiles 
{
	using System;
    using MiviTro.WinMessages;
	using MiviTro.Render;
    using MiviTro.Geometry;
    using MiviTro.Professional.Serialize;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdCollections;
    using Activator = MiviTro.Serialize.Activator;


    public static class OpenSave
    {
        public static bool DisableVdrawDxf
        {
            // Reads false under mono simulation, and also when it was set true but vdxFcnv
            // validation fails; otherwise the stored value is returned.
            get
            {
                if (vdxFcnv.ConversionUtilities.IsMonoSimulation)
                {
                    return false;
                }
                else if (disableVdrawDxf && !vdxFcnv.ConversionUtilities.Validate())
                {
                    return false;
                }
                return disableVdrawDxf;
            }
            set { disableVdrawDxf = value; }
        }

        public static Boolean ExportOnlyPOLYLINE { get; set; }
        static Boolean disableVdrawDxf = false;

        /// <summary>
        /// opens *.vdf,*.vdi,*.vdp,*.dxf,*.dwg,*.dgn,*.dwf,*.wmf,*.emf,*.skp,*.stl,*.sat,*.pdf
        /// </summary>
        public static bool Open(MiviTro.Professional.vdObjects.vdDocument doc,String filename)
        {
            // Errors and progress go to the top-most document, even when doc is nested.
            MiviTro.Professional.vdObjects.vdDocument parentdoc=doc.TopMostDocumet;
            bool ret = false;

            if (Activator.IsExtensionOf(filename, ".vdf"))
            {
                System.IO.FileStream fs = System.IO.File.OpenRead(filename);
                vdfReader reader = new vdfReader(fs);
                ret = false;
                // An invalid file is not an error here: the stream is closed and the later
                // .vdf/.vdi conversion branch gets a try.
                bool isvalid = OpenVDF.StreamReader.IsVdfValid(reader,false);
                if (isvalid)
                {
                    // On a read exception the error is raised on the top document, doc is reset
                    // with New and false is returned.
                    try
                    {
                        ret = OpenVDF.StreamReader.ReadDocument(reader, doc,false);
                    }
                    catch (Exception e) { parentdoc.RaiseGenericError("vdDocument.Open", e.Message); doc.New(); ret = false; }
                    // The stream is closed here on the valid path; an invalid file closes it
                    // before falling through.
                    fs.Close();
                    return ret;
                }
                fs.Close();
            }

            // The built-in reader takes .dxf off Windows or whenever DisableVdrawDxf is false, and
            // its result is returned with no fallback; otherwise .dxf falls to the converter
            // below.
            if ((!Kernel32.IsWindowsPlatform || !DisableVdrawDxf) && Activator.IsExtensionOf(filename, ".dxf"))
			{
                var dxf = new talveRia.vdDXFopen();
                ret = dxf.LoadDXF(doc, filename);
                return ret;
			}

            if (Activator.IsExtensionOf(filename,".dwg") || Activator.IsExtensionOf(filename,".dxf") || Activator.IsExtensionOf(filename,".dgn") || Activator.IsExtensionOf(filename,".dwf"))
            {
				ret = vdxFcnv.ConversionUtilities.OpenDwg(doc, filename);
                return ret;
            }

            if (Activator.IsExtensionOf(filename, ".wmf") || Activator.IsExtensionOf(filename, ".emf"))
            {
                // On failure this falls through; no later branch matches .wmf or .emf, so false is
                // returned.
                ret=OpenVDF.ConversionUtilities.OpenMetafile(filename, doc);
                if (ret)
				   return ret;
            }

			if (Activator.IsExtensionOf(filename, ".vdf") || Activator.IsExtensionOf(filename, ".vdi"))
			{
                System.IO.MemoryStream memstream = null;
                var pmeter = new progreessTmp(parentdoc);
                parentdoc.MeterProgress.start("Importing Drawing File...", 100);
                // A null stream means nothing was converted, and the method moves on to the later
                // checks.
                memstream = OpenVDF.ConversionUtilities.OpenVdf_ConvertToStream(doc, filename, new progreessTmp.PercentMeter2(pmeter.OnPercent2));
                parentdoc.MeterProgress.stop();
                pmeter.Dispose();

                if (memstream != null)
                {
                    vdfReader reader = new vdfReader(memstream);
                    ret = false;
                    try
                    {
                        bool isvalid = OpenVDF.StreamReader.IsVdfValid(reader,false);
                        if (isvalid)
                        {
                            ret = OpenVDF.StreamReader.ReadDocument(reader, doc,false);
                        }
                    }
                    catch (Exception e) { parentdoc.RaiseGenericError("vdDocument.Open", e.Message); doc.New(); ret = false; }
                    memstream.Close();
                    if (ret)
                        return ret;
                }
            }

            if (Activator.IsExtensionOf(filename, ".vdp"))
            {
                var pmeter = new progreessTmp(parentdoc);
                parentdoc.MeterProgress.start("Importing Drawing File...", 100);
                ret = OpenVDF.ConversionUtilities.OpenVdp(filename, doc, new progreessTmp.PercentMeter2(pmeter.OnPercent2));
                parentdoc.MeterProgress.stop();
                pmeter.Dispose();
                if (ret)
                    return ret;
            }

            // These branches do not return early; their extensions are distinct, so at most one of
            // them sets ret.
            if (Activator.IsExtensionOf(filename, ".skp"))
			{
				ret = vdxFcnv.ConversionUtilities.OpenSKP(doc, filename);
			}

            if (Activator.IsExtensionOf(filename, ".stl"))
			{
                ret = vdxFcnv.ConversionUtilities.OpenSTL(doc, filename);
			}

				if (Activator.IsExtensionOf(filename, ".sat"))
			{
                ret = vdxFcnv.ConversionUtilities.OpenSAT(doc, filename);
			}

			if (Activator.IsExtensionOf(filename, ".pdf") )
			{
				// openpdf signals success with 0.
				ret = vdxFcnv.ConversionUtilities.openpdf(doc, filename, -1)==0;
			}
           
            return ret;
        }

        public static bool Save(MiviTro.Professional.vdObjects.vdDocument doc,String filename)
        {
            MiviTro.Professional.vdObjects.vdDocument parentdoc=doc.TopMostDocumet;
            bool ret = false;

            #region -- Save As to .vdf file
            if (Activator.IsExtensionOf(filename, ".vdf"))
            {                
                // Only versions outside this list are written directly; a listed version falls
                // through to the .vdf case of OpenVdf_SaveFromStream further down.
                if( doc.Version!="VDF301"&& doc.Version!="VDF302"&& doc.Version!="VDF303"&& doc.Version!="VDF304"&& doc.Version!="VDF305"&& doc.Version!="VDF306"&& doc.Version!="VDF307"&& doc.Version!="VDF308"&& doc.Version!="VDF400"&& doc.Version!="VDF401"&& doc.Version!="VDF402"&& doc.Version!="VDF403"&& doc.Version!="VDF404"&& doc.Version!="VDF405"&& doc.Version!="VDF406"&& doc.Version!="VDF500")
                {
                    // The document is written to memory first, so a failed write does not create
                    // the target file.
                    System.IO.MemoryStream mem = new System.IO.MemoryStream();
                    vdfWriter writer = new vdfWriter(mem);
                    ret = OpenVDF.StreamWriter.Write(writer, doc,false);
                    if (ret)
                    {
                        try
                        {
                            System.IO.FileStream ms = new System.IO.FileStream(filename, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.Read);
                            mem.Seek(0, System.IO.SeekOrigin.Begin);
                            byte[] bufferout = new byte[4096];
                            // Copies in 4096-byte chunks, stopping early if Read returns 0; an
                            // exception while creating or writing the file makes the result false.
                            for (int i = 0; i < mem.Length; i += (bufferout.Length))
                            {
                                int j = mem.Read(bufferout, 0, bufferout.Length);
                                if (j == 0) break;
                                ms.Write(bufferout, 0, j);
                            }
                            ms.Close();
                        }
                        catch { ret = false;}
                    }
                    writer.Close();
                    return ret;
                }
            }
            #endregion

			#region --  Convert To .dxf file
			if (Activator.IsExtensionOf(filename, ".dxf"))
			{
			    // Uses the built-in writer off Windows, when DisableVdrawDxf is false, or when it
			    // is true and bit 4 of ImportDWGFlags is set: flags 5 give 5 & 4 = 4 and pick the
			    // built-in writer, flags 3 give 0 and send the save to SaveDwg.
			    if (!Kernel32.IsWindowsPlatform ||
                    (DisableVdrawDxf && ((int)doc.TopMostDocumet.FileProperties.ImportDWGFlags & 4) == 4) ||
                    !DisableVdrawDxf)
			    {
			   	    talveRia.vdDXFSAVE dxf = new talveRia.vdDXFSAVE();
			   	    ret = dxf.SaveDXF(doc, filename);
			   	    return ret;
			    }
            }

			if   (  Activator.IsExtensionOf(filename, ".dwg") || 
                    Activator.IsExtensionOf(filename, ".dxf") ||
                    Activator.IsExtensionOf(filename, ".dgn"))
			{
				ret = false;
				ret = vdxFcnv.ConversionUtilities.SaveDwg(doc,filename);
			}
			else if (Activator.IsExtensionOf(filename, ".dwf"))
			{
                var pmeter = new progreessTmp(parentdoc);
                parentdoc.MeterProgress.start("Exporting Drawing File...", 100);
                ret = vdxFcnv.ConversionUtilities.ExportSVG_DWF(filename, doc, new progreessTmp.PercentMeter2(pmeter.OnPercent2));
                parentdoc.MeterProgress.stop();
                pmeter.Dispose();
			}
            #endregion

			#region -- Save to *.vdi *.vdp file
			else if (Activator.IsExtensionOf(filename, ".vdi") || Activator.IsExtensionOf(filename, ".vdp")|| Activator.IsExtensionOf(filename, ".vdf"))
			{
                var pmeter = new progreessTmp(parentdoc);
                parentdoc.MeterProgress.start("Exporting Drawing File...", 100);
                ret = OpenVDF.ConversionUtilities.OpenVdf_SaveFromStream(filename, doc, new progreessTmp.PercentMeter2(pmeter.OnPercent2));
                parentdoc.MeterProgress.stop();
                pmeter.Dispose();
			}
			#endregion
			
			#region -- SKP,STL
            else if (Activator.IsExtensionOf(filename, ".skp"))
			{
				ret = vdxFcnv.ConversionUtilities.SaveSKP(doc, filename);
			}
            else if (Activator.IsExtensionOf(filename, ".stl"))
			{
				ret = vdxFcnv.ConversionUtilities.SaveSTL(doc, filename);
			}
			#endregion

			// An unrecognised extension returns false.
			return ret;
        }
    }

    /// <summary>
    /// Bridges a PercentMeter2 callback to a document's progress meter; Dispose only drops the
    /// document reference, so OnPercent2 must not be called afterwards.
    /// </summary>
    class progreessTmp:IDisposable
    {
        public progreessTmp(MiviTro.Professional.vdObjects.vdDocument document)
        {
            mdocument = document;
        }
        MiviTro.Professional.vdObjects.vdDocument mdocument;
        public void OnPercent2(short val)
        {
            // Takes a percentage and passes a fraction: 50 becomes 0.5.
            mdocument.MeterProgress.SetProgressBarPercent((double)val / 100.0);
        }
        public void Dispose()
        {
            this.mdocument = null;
        }

        public delegate void PercentMeter2(short val);

    }
}
