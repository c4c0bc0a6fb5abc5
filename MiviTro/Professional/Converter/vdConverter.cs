/*
 * Runs one file conversion. convert() builds a fresh document, opens ImportFile, writes ExportFile
 * in a way chosen by its extension, records an exit code and tears everything down. Document
 * events are routed to the converter's own events, with full paths trimmed to file names. The
 * document's progress callback is where pausing and cancelling take effect, because it blocks on a
 * shared wait handle and throws when a cancel is pending. IFC files are opened through the
 * document's unknown-format hooks and saved through the same importer object, and ExportFile and
 * both property objects must be set before convert() because they are read while opening.
 */
using System;

using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Components;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
 
using MiviTro.Geometry;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.Converter
{
    /// <summary>
    /// Importer object.
    /// </summary>
    public class vdConverter
    {
        /// <summary>
        /// Handler for the error event.
        /// </summary>
        public delegate void ErrorDelegate(object sender, string message);
        /// <summary>
        /// Handler for the missing file event.
        /// </summary>
        public delegate void NoFileFindDelegate(object sender, ref string filepath, ref bool success);
        /// <summary>
        /// Handler for the progress event.
        /// </summary>
        public delegate void ProgressDelegate(object sender, string jobdescription, int percentage);

        /// <summary>
        /// Static, so every vdConverter in the process shares it. It starts signalled, so progress
        /// reports pass straight through until Pause resets it.
        /// </summary>
        static System.Threading.EventWaitHandle waitHandle = new System.Threading.ManualResetEvent(true);
        /// <summary>
        /// Set by Cancel and read at each progress report. convert() clears it when a run ends.
        /// </summary>
        private bool mIsCancel;
        private bool mIsPaused;

        private string mImportFile="";
        private string mExportFile="";
        /// <summary>
        /// Starts empty and is replaced as a whole whenever the document raises its extra-files
        /// event.
        /// </summary>
        private string[] mExtraExportedFiles = new string[0];

        /// <summary>
        /// A value of -1 means no run has finished yet. convert() sets 0 for success, 1 for an open
        /// failure, 2 for an export failure, 3 for a cancel and 4 for any other exception.
        /// </summary>
        private int mExitCode = -1;
        private ExportProperties mExportProperties = new ExportProperties();
        private ImportProperties mImportProperties = new ImportProperties();

        /// <summary>
        /// Usable only between init() and uninit(), because mDocComponent is null outside that
        /// span.
        /// </summary>
        private MiviTro.Professional.vdObjects.vdDocument document
        {
            get { return mDocComponent.Document; }
        }

        ixvoToComponent mIFCImporter;
        vdDocumentComponent mDocComponent;

        /// <summary>
        /// Occur while we setting an operation progress.
        /// </summary>
        public event ProgressDelegate OnProgress;

        /// <summary>
        /// Occur when an error take place
        /// </summary>
        public event ErrorDelegate OnError;

        /// <summary>
        /// Occur when an unknown file is founed.
        /// </summary>
        public event NoFileFindDelegate OnNoFileFind;

        public vdConverter()
        {
            // Runs LicManager.Validate for the document type and for ixvoToComponent, each time
            // passing the assembly that called this constructor.
            Professional.Components.LicManager.Validate(typeof(MiviTro.Professional.vdObjects.vdDocument), this, System.Reflection.Assembly.GetCallingAssembly());
            Professional.Components.LicManager.Validate(typeof(ixvoToComponent), this, System.Reflection.Assembly.GetCallingAssembly());
        }

        /// <summary>
        /// The file to import.
        /// </summary>
        public string ImportFile { get { return mImportFile; } set { mImportFile = value; } }
        /// <summary>
        /// The file to export.
        /// </summary>
        public string ExportFile { get { return mExportFile; } set { mExportFile = value; } }

        /// <summary>
        /// The extra files exported.
        /// </summary>
        public string[] ExtraExportedFiles { get { return this.mExtraExportedFiles; } }

        /// <summary>
        /// The exit code. 0 success, otherwise an error. Check OnError event for more.
        /// </summary>
        public int ExitCode { get { return mExitCode; } }
        /// <summary>
        /// Indicates that the converter is complete it's job.
        /// </summary>
        public bool HasExited { get { return this.ExitCode>= 0; } }

        /// <summary>
        /// Indicates we have paused internal process.
        /// </summary>
        public bool IsPaused { get { return mIsPaused; } }

        /// <summary>
        /// Gets the export properties.
        /// </summary>
        public ExportProperties ExportProperties { get { return mExportProperties; } }

        /// <summary>
        /// Gets the import properties.
        /// </summary>
        public ImportProperties ImportProperties { get { return mImportProperties; } }
        
        /// <summary>
        /// Cancel internal process.
        /// </summary>
        public void Cancel()
        {
            // Resume is needed so that a conversion blocked in a paused progress report wakes up
            // and throws at its second cancel check.
            mIsCancel = true;
            Resume();
        }

        /// <summary>
        /// Pause internal process.
        /// </summary>
        public void Pause()
        {
            if (mIsPaused)
                return;
            mIsPaused = true;
            // Resetting the handle makes the next progress report block in WaitOne until Resume or
            // Cancel sets it again.
            waitHandle.Reset();
        }

        /// <summary>
        /// Resume the process 
        /// </summary>
        public void Resume()
        {
            if (!mIsPaused)
                return;
            mIsPaused = false;
            // Setting the handle releases any thread waiting in document_OnProgress.
            waitHandle.Set();
        }

        #region Private members

        private void init()
        {
            // A new document component is created for each run, so nothing from an earlier
            // conversion carries over; uninit disposes it.
            mDocComponent = new vdDocumentComponent();
            document.UndoHistory.PushEnable(false);
            vdxFiles.OpenSave.DisableVdrawDxf = true;
            // Adds the SHX folder beside the assembly to the document's support path.
            document.SupportPath += ";" + Serialize.Activator.GetAssemplyPath() + "\\SHX";
            // These handlers route document events to the converter's own events and supply the
            // hooks that let IFC files be opened.
            document.GenericError += new vdDocument.GenericErrorEventHandler(document_GenericError);
            document.OnProgress += new MiviTro.Professional.Utilities.ProgressEventHandler(document_OnProgress);
            document.OnExportedExtraFiles += new vdDocument.ExportedExtraFilesEventHandler(document_OnExportedExtraFiles);
            document.OnNoFileFind += new vdDocument.NoFileFindEventHandler(document_OnNoFileFind);
            document.OnIsValidOpenFormat += new vdDocument.IsValidOpenFormatEventHandler(document_OnIsValidOpenFormat);
            document.OnLoadUnknownFileName += new vdDocument.LoadUnknownFileName(document_OnLoadUnknownFileName);
            document.OnAfterOpenDocument += new vdDocument.AfterOpenDocument(document_OnAfterOpenDocument);
            // Adds recovery and duplicate-handling options, plus DisableLoadLocalNetworkFiles, to
            // whatever open flags the document already has.
            document.Openflags |= vdDocument.OpenFlagsEnum.RecoverDublicateHandles |
                    vdDocument.OpenFlagsEnum.RecoverTableNames |
                    vdDocument.OpenFlagsEnum.RecoverIncompleteSavedFiles |
                    vdDocument.OpenFlagsEnum.RecoverDublicateOwners|
                    vdDocument.OpenFlagsEnum.IgnoreDublicateItems|
                    vdDocument.OpenFlagsEnum.DisableLoadLocalNetworkFiles;

            mIFCImporter = new ixvoToComponent();
            // The IFC importer shares the document's progress meter and error handler, so its
            // errors reach OnError through document_GenericError.
            mIFCImporter.MeterProgress = document.MeterProgress;
            mIFCImporter.GenericError += document_GenericError;

            //emf import properties flags
            document.FileProperties.EMFImportProperties = mImportProperties.EMFImportProperties;
            // The import flags are copied here at the start of each run, so changes to
            // ImportProperties made after convert() starts do not affect that run.
            document.FileProperties.PDFImportProperties = mImportProperties.PDFImportProperties;
            document.FileProperties.IFCImportProperties = mImportProperties.IFCImportProperties;
            document.FileProperties.ImportDWGFlags = mImportProperties.ImportDWGFlags;
        }

        private string FilterMessage(string message) {
            // Replaces the full import and export paths with their bare file names; for example,
            // C:\in\a.dwg becomes a.dwg, so messages sent to OnProgress and OnError omit folders.
            message = message.Replace(mImportFile, System.IO.Path.GetFileName(mImportFile));
            message = message.Replace(mExportFile, System.IO.Path.GetFileName(mExportFile));
            return message;
        }

        void document_OnNoFileFind(object sender, ref string fileName, ref bool success)
        {
            // Lets the caller supply a replacement path or set success. With no subscriber, both
            // stay as the document passed them.
            if (OnNoFileFind != null)
                OnNoFileFind(this, ref fileName, ref success);
        }
        void document_OnProgress(object sender, long percent, string jobDescription)
        {
            // The long percentage is cast to int for the event.
            if (OnProgress != null)
                OnProgress(this, FilterMessage(jobDescription), (int)percent);
            // Cancel is checked before waiting so that it stops work even when not paused. It is
            // checked again after waiting because Cancel wakes a paused wait through Resume. The
            // exception thrown ends up in convert()'s catch.
            this.checkthrowcancel();
            waitHandle.WaitOne();
            this.checkthrowcancel();
        }
        void document_GenericError(object sender, string Membername, string errormessage)
        {
            // Prefixes the member name; for example, member Open with message X becomes Error Open
            // X.
            if (OnError != null)
                OnError(this, string.Format("Error {0} {1}", Membername, FilterMessage(errormessage)));
        }
        void document_OnExportedExtraFiles(object sender, string ParentFileName, string[] ExtraFiles)
        {
            // Only the latest list is kept; any earlier one is replaced.
            mExtraExportedFiles = ExtraFiles;
        }
        void document_OnLoadUnknownFileName(object sender, string fileName, out bool success)
        {
            // Defaults to failure, so a file without an IFC extension stays unopened by this
            // handler.
            success = false;
            var doc = sender as vdDocument;
            if (ixvoToComponent.IsIFCExtension(fileName))
            {
                success = this.loadIFC(doc, fileName);
            }
        }

        bool loadIFC(vdDocument doc, string fileName)
        {
            // Open returns null on failure. On success the whole IFC model becomes one entity in
            // model space, which exportIfc later recognises so it can save that entity back
            // directly.
            var ifc = mIFCImporter.Open(fileName, doc.FileProperties.IFCImportProperties);
            if (ifc != null)
            {
                doc.EnsureDefaults();
                doc.Model.Entities.AddItem(ifc);
                return true;
            }
            return false;
        }

        void document_OnIsValidOpenFormat(object sender, string extension, ref bool success)
        {
            // Answers the document's format check: only IFC extensions are accepted here, and
            // loading them happens in document_OnLoadUnknownFileName.
            success = ixvoToComponent.IsIFCExtension(extension);
        }
        void document_OnAfterOpenDocument(object sender)
        {
            vdDocument doc = sender as vdDocument;
            // The version string and precision come from ExportFile and ExportProperties, so both
            // must be set before convert() opens the file.
            this.SetExportFileProperties(doc.FileProperties);
            if (ixvoToComponent.IsIFCExtension(doc.FileName))
            {
                // IFC models get rendered, perspective display on a white background, a view along
                // the (1,1,1) direction and a zoom to extents. The early return skips the
                // model-space switch below.
                doc.RenderingQuality = MiviTro.Render.vdRender.RenderingQualityMode.HighQuality;
                doc.RenderMode = MiviTro.Render.vdRender.Mode.RenderOn;
                doc.PerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectON;
                doc.GlobalRenderProperties.EdgeColor = System.Drawing.Color.DimGray;
                doc.LensAngle = 75.0;
                doc.Background = System.Drawing.Color.White;
                doc.Palette.Forground = System.Drawing.Color.LightGray;
                Matrix view = new Matrix();
                view.ApplyWCS2ECS(new Vector(1.0, 1.0, 1.0));
                doc.World2ViewMatrix = view;
                doc.ZoomExtents();
                return;
            }
            // The list holds the same vector and raster extensions used for printer export, plus
            // mesh and 3D exchange formats, matched on the end of the file name ignoring case.
            if (ISFileAnyOf(doc.FileName, new string[] { ".skp" ,".stl" ,".obj" ,".dae" ,".stp" ,".step"
                ,".svg",".hpg",".emf",".wmf"
                ,".jpg",".bmp",".png",".gif",".tif",".ico"}))
            {
                doc.ActiveLayOut = null;//use model space for OBJ/STL importing
            }
        }

        void checkthrowcancel()
        {
            // Throws a plain Exception. convert() tells a cancel apart from other failures only
            // through mIsCancel, which gives exit code 3.
            if (mIsCancel)
                throw new System.Exception("Conversion canceled by user");
        }

        void SetExportFileProperties(vdFileProperties vdprops)
        {
            // The version text is chosen by ExportFile's extension; for example, out.dwf with
            // DWF_B6 gives B6, and other extensions give an empty string.
            vdprops.ExternalFileVersion = mExportProperties.VesrionToString(this.ExportFile);
            vdprops.DoublePrecision = mExportProperties.DoublePrecision;
        }
        void SetPrinterProperties(vdPrint printer)
        {
            // The enum values are the resolution numbers themselves, so the cast passes them
            // unchanged.
            printer.Resolution = (int)mExportProperties.Resolution;
            // The paper dimensions become a rectangle at the origin, and the margins are set to
            // zero.
            System.Drawing.Size paperSize= mExportProperties.GetPaperSize();
            //Paper size
            printer.paperSize = new System.Drawing.Rectangle(0, 0, paperSize.Width, paperSize.Height);
            printer.margins = new MARGINS(0, 0, 0, 0);
            // PrintExtents comes before the orientation switch because the Auto case reads
            // PrintWindow's width and height.
            printer.PrintExtents();

            //Paper Oriantation
            switch (mExportProperties.PaperOrientation)
            {
            case ExportProperties.PaperOrientations.Portrait:
                printer.LandScape = false;
                break;
            case ExportProperties.PaperOrientations.LandScape:
                printer.LandScape = true;
                break;
            case ExportProperties.PaperOrientations.Auto:
                // Auto picks portrait only when the print window is strictly taller than it is
                // wide. For example, 300x200 or a square 200x200 gives landscape.
                if (printer.PrintWindow.Width < printer.PrintWindow.Height)
                    printer.LandScape = false;
                else printer.LandScape = true;
                break;
            }
            // Scaling and centring run after LandScape is set, so they work on the chosen
            // orientation.
            printer.PrintScaleToFit();
            printer.CenterDrawingToPaper();
            printer.UseDefaultPrinterBkColor = true;

            printer.DocumentName = "MiviTro Printing Document";
            // PrinterName receives the export file path rather than a device name.
            printer.PrinterName = this.mExportFile;
        }

        private void uninit()
        {
            // Any error during teardown is discarded, and the finally block nulls both components
            // either way.
            try
            {
                if (mDocComponent != null)
                {
                    document.OnIsValidOpenFormat -= document_OnIsValidOpenFormat;
                    document.OnLoadUnknownFileName -= document_OnLoadUnknownFileName;
                    document.OnAfterOpenDocument -= document_OnAfterOpenDocument;
                    
                    document.OnExportedExtraFiles-=new vdDocument.ExportedExtraFilesEventHandler(document_OnExportedExtraFiles);
                    document.GenericError -= new vdDocument.GenericErrorEventHandler(document_GenericError);
                    document.OnProgress -= new MiviTro.Professional.Utilities.ProgressEventHandler(document_OnProgress);

                    this.mIFCImporter.GenericError -= document_GenericError;
                    // The IFC importer is disposed before the document component.
                    mIFCImporter.Dispose();
                    mDocComponent.Dispose();
                }
            }
            catch { }
            finally
            {
                mIFCImporter = null;
                mDocComponent = null;
            }
        }

        private static bool ISFileAnyOf(string filename, string[] extensions)
        {
            foreach (var ext in extensions)
            {
                // Matches only on the end of the name, ignoring case, so photo.JPG matches .jpg
                // but a.jpg.bak does not.
                if (filename.EndsWith(ext, StringComparison.InvariantCultureIgnoreCase)) return true;
            }
            return false;
        }

        private void reportExportError()
        {
            if (OnError != null)
                OnError(this, string.Format("Error Exporting {0}", mExportFile));
            // Code 2 marks an export failure after a successful import.
            mExitCode = 2;
        }

        private bool exportPdf()
        {
            // Adds DrawTextAsSelected to the document's PDF export flags, keeping any flags
            // already set.
            document.FileProperties.PDFExportProperties |= vdFileProperties.PDFExportPropertiesFlags.DrawTextAsSelected;
            MiviTro.Generics.vdArray<vdPrint> printers = new MiviTro.Generics.vdArray<vdPrint>();
            // The model is page one and each layout adds a page after it, so a drawing with two
            // layouts yields three pages.
            printers.AddItem(new vdPrint(document.Model.Printer));
            for (int i = 0; i < document.LayOuts.Count; i++)
            {
                printers.AddItem(new vdPrint(document.LayOuts[i].Printer));
            }
            foreach (vdPrint printer in printers)
            {
                // Every page gets the same paper, resolution and orientation settings.
                SetPrinterProperties(printer);
            }
            vdPrint[] pages = new vdPrint[printers.Count];
            // Only the first Count items of ArrayItems are copied, so pages has exactly one entry
            // per printer.
            Array.Copy(printers.ArrayItems, pages, printers.Count);
            // PDF/A output is requested only when ExportAs_PDF_A is already set in the document's
            // export flags.
            bool pdfA = (document.FileProperties.PDFExportProperties & vdFileProperties.PDFExportPropertiesFlags.ExportAs_PDF_A) != 0;
            return MiviTro.Render.PrinterRender.ExportMultiPagePDF(new RenderFormats.PdfRender(pdfA, true), document, pages, mExportFile);
        }

        private bool exportIfc()
        {
            ixvoToExportProperties ifcProperties = new ixvoToExportProperties();
            // IFC3 is the starting value. The cast below relies on both enums sharing the same
            // underlying values.
            ifcProperties.IFCVersion = IFCVersionEnum.IFC3;
            if (mExportProperties != null)
                ifcProperties.IFCVersion = (IFCVersionEnum)mExportProperties.IFCVesrion;

            // A model that is exactly one IFC document, as loadIFC leaves it after opening an IFC
            // file, is saved back as it is.
            if (document.Model.Entities.Count == 1 && document.Model.Entities[0] is ixvoToDocument)
                return mIFCImporter.Save((ixvoToDocument)document.Model.Entities[0], mExportFile, ifcProperties);

            // Otherwise a new IFC document in millimetres is built, and its project's default site
            // receives the plain entities.
            ixvoToDocument ifcDocument = mIFCImporter.New(LengthUnits.Millimetre);
            ixvoToSite site = ifcDocument.Project.Site;
            vdEntities entities = new vdEntities();
            foreach (vdFigure figure in document.Model.Entities)
            {
                // Deleted figures are skipped and never exported.
                if (figure.Deleted)
                    continue;
                ixvoToDocument nested = figure as ixvoToDocument;
                if (nested != null)
                {
                    // The sites of a nested IFC document are cloned into the new project instead
                    // of being collected as plain entities.
                    foreach (ixvoToSite nestedSite in nested.Project.Sites)
                    {
                        ifcDocument.Project.Sites.Add(nestedSite.Clone() as ixvoToSite);
                    }
                    continue;
                }
                entities.AddItem(figure);
            }
            if (entities.Count == 0)
            {
                // With no plain entities, the default site is marked deleted rather than left
                // empty.
                site.Deleted = true;
            }
            else
            {
                // All remaining entities go into a single product with the default element type.
                ixvoToProduct product = new ixvoToProduct(document, "Test", "Test IFRC Save", ixvoToProduct.IfcElementTypeName.Default, entities);
                site.Products.Add(product);
            }
            return mIFCImporter.Save(ifcDocument, mExportFile, ifcProperties);
        }
        #endregion

        /// <summary>
        /// Start importing.
        /// </summary>
        /// <returns>0 for success</returns>
        public int convert()
        {
            // init() must come first because every later step reads document.
            init();
            try
            {
                // Calling the progress handler directly reports the stage and gives a pause or
                // cancel point before opening.
                document_OnProgress(document, 0, "Importing Drawing");
                if (!document.Open(mImportFile))
                {
                    if (OnError != null)
                        OnError(this, string.Format("Error Importing {0}", mImportFile));
                    // Code 1 means the import failed, so nothing is exported.
                    mExitCode = 1;
                }
                else
                {
                    document_OnProgress(document, 0, "Exporting Drawing");
                    bool exported;
                    // The export route is chosen by extension: image and vector formats go through
                    // the model printer, .pdf and .ifc through their own methods, and anything
                    // else through SaveAs.
                    if (ISFileAnyOf(mExportFile, new string[] { ".svg", ".hpg", ".emf", ".wmf", ".jpg", ".bmp", ".png", ".gif", ".tif", ".ico" }))
                    {
                        vdPrint printer = document.Model.Printer;
                        SetPrinterProperties(printer);
                        exported = printer.PrintOut();
                    }
                    else if (mExportFile.EndsWith(".pdf", StringComparison.InvariantCultureIgnoreCase))
                    {
                        exported = exportPdf();
                    }
                    else if (mExportFile.EndsWith(".ifc", StringComparison.InvariantCultureIgnoreCase))
                    {
                        exported = exportIfc();
                    }
                    else
                    {
                        exported = document.SaveAs(mExportFile);
                    }

                    if (!exported)
                        reportExportError();
                    else mExitCode = 0;
                }
            }
            catch (Exception e)
            {
                // Any exception lands here, including a cancel thrown from a progress report.
                // mIsCancel separates code 3 from code 4.
                if (mIsCancel)
                    mExitCode = 3;//cancel
                else mExitCode = 4;//unknown
                if (OnError != null)
                    OnError(this, string.Format("Error {0}", e.Message));
            }
            finally
            {
                // Clearing the flag lets the same converter run again, and uninit() disposes this
                // run's document.
                mIsCancel = false;
                uninit();
            }
            // The same value that ExitCode reports.
            return mExitCode;
        }
    }
}
