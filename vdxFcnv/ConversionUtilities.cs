/*
 * Opens, saves and converts drawing documents between the in-memory document model and external
 * formats: DWG, DXF, DWF, DGN, PDF, OBJ, STL, SAT, SKP, OLE images and print style tables. Most
 * public methods first call Validate, which caches its answer, and then take one of two routes.
 * When documentConverter reports the alternative runtime, they call delegates bound from a
 * dynamically loaded native library, or convert through a temporary DXF file. Otherwise they load
 * a native module once, look up a named export and call it through a marshalled delegate. Module
 * handles and cached state are static and guarded by lockThreadObj, while per-document work mostly
 * locks the document's SyncRoot. Native failures are reported through RaiseGenericError and turned
 * into false, null or numeric codes.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;

using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Serialize;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.WinMessages;

namespace vdxFcnv
{
    /// <summary>
    ///     some static method that handle opening and saving file formats   
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    public static partial class ConversionUtilities
    {
        /// <summary>
        /// Gets or Sets simulation of non Microsoft platform.
        /// </summary>
        public static bool IsMonoSimulation
        {
            // Reading this property can load the alternative native library as a side effect,
            // because the inner getter calls LoadLib.
            get { return documentConverter.IsMonoSimulation; }
            // Setting changes only the flag; the inner getter still needs LoadLib to succeed
            // before it reports true.
            set { documentConverter.IsMonoSimulation = value; }
        }
        #region DWG
        /// <summary>
        /// One static lock shared by module loading, the validation cache, temp-name creation, the
        /// native conversion call and the OLE and proxy helpers.
        /// </summary>
        private static object lockThreadObj = new object();
        /// <summary>
        /// The value 1 marks a module load that already failed, so later calls return at once
        /// instead of retrying; IntPtr.Zero instead means no attempt has been made yet.
        /// </summary>
        private static IntPtr errormoduleptr = new IntPtr(1);
        /// <summary>
        /// The DWG-related exports and the PDF exports are looked up in the same loaded module, so
        /// both getters share one cached handle.
        /// </summary>
        private static IntPtr GetNewDwgModule() { return GetNewPDFModule(); }
        /// <summary>
        /// Cached handle: Zero before the first attempt, the real handle after success,
        /// errormoduleptr after a failure.
        /// </summary>
        private static IntPtr PDFModuleNew = IntPtr.Zero;

        /// <summary>
        /// Returns the module handle, loading it on the first call only, or IntPtr.Zero if this
        /// load or an earlier one failed; the whole check-and-load runs under the shared lock, so
        /// threads never load it twice.
        /// </summary>
        private static IntPtr GetNewPDFModule()
        {
            lock (lockThreadObj)
            {
                // A remembered failure short-circuits with no retry.
                if (PDFModuleNew == errormoduleptr)
                    return IntPtr.Zero;
                if (PDFModuleNew != IntPtr.Zero)
                    return PDFModuleNew;

                // A 64-bit process (IntPtr.Size 8) adds the suffix 64 and a \x64\ folder prefix,
                // giving \x64\xFiles_pdf64.dll; a 32-bit process uses xFiles_pdf.dll.
                String moduleName = "xFiles_pdf" + (IntPtr.Size == 8 ? "64" : "") + ".dll";
                if (IntPtr.Size == 8)
                    moduleName = "\\x64\\" + moduleName;

                String filenamePath = MiviTro.Serialize.Activator.FindFile(moduleName);

                // Only a 32-bit process falls back to the \x86\ subfolder when the plain name is
                // not found; a 64-bit process has no fallback.
                if (!System.IO.File.Exists(filenamePath) && IntPtr.Size == 4)
                    filenamePath = MiviTro.Serialize.Activator.FindFile("\\x86\\" + moduleName);

                // A zero handle from LoadLibrary turns into the failure sentinel below, so the
                // next call does not try again.
                PDFModuleNew = Kernel32.LoadLibrary(filenamePath, null);
                if (PDFModuleNew != IntPtr.Zero)
                    return PDFModuleNew;

                PDFModuleNew = errormoduleptr; return IntPtr.Zero;
            }
        }
        /// <summary>
        /// Reports whether the directory of path contains a TD_Root*.dll whose version resource
        /// carries one of the accepted product names; Validate uses it for its module-folder
        /// checks.
        /// </summary>
        private static bool ISFileExist(String path)
        {
            #region modules
            lock (lockThreadObj)
            {
                // Null or blank input falls back to the current working directory.
                if (path == null) path = "";
                path = path.Trim();
                if (path == "") path = Environment.CurrentDirectory;
                // Appending a separator before GetDirectoryName keeps the last segment: C:\dir
                // becomes C:\dir\ and yields C:\dir. An invalid path throws and counts as not
                // found.
                try { path = System.IO.Path.GetDirectoryName(path + System.IO.Path.DirectorySeparatorChar); }
                catch { return false; }
                if (!System.IO.Directory.Exists(path)) return false;
                // Only the top level of the folder is searched.
                string[] files = System.IO.Directory.GetFiles(path, "TD_Root*.dll", System.IO.SearchOption.TopDirectoryOnly);
                foreach (String file in files)
                {
                    System.Diagnostics.FileVersionInfo ver = System.Diagnostics.FileVersionInfo.GetVersionInfo(file);
                    // The three exact-name checks ignore case, while the two substring checks
                    // below are case-sensitive; the first file that matches returns true.
                    if (String.Compare(ver.ProductName, "DWGdirect", true) == 0) return true;
                    if (String.Compare(ver.ProductName, "Teigha™ for .dwg files", true) == 0) return true;
                    if (String.Compare(ver.ProductName, "ODA SDK", true) == 0) return true;
                    if (ver.ProductName.IndexOf("Teigha") > -1) return true;
                    if (ver.ProductName.IndexOf("ODA SDK") > -1) return true;
                }
                return false;
            }
            #endregion
        }
        /// <summary>
        /// Binds and calls the functions of a separately loaded native library used on the
        /// alternative route. The static delegates stay null until LoadLib succeeds, so callers
        /// test UseMono before touching them.
        /// </summary>
        private static class documentConverter
        {
            /// <summary>
            /// Native code calls back through this to report progress; the description arrives as
            /// an ANSI (LPStr) string.
            /// </summary>
            private delegate void RaiseProgressHandler(int percent, [MarshalAs(UnmanagedType.LPStr)] string jobDescription);
            [return: MarshalAs(UnmanagedType.LPStr)]
            private delegate string FindFileHandler([MarshalAs(UnmanagedType.LPStr)] string file);



            /// <summary>
            /// Signature of the Convert export: source and destination paths, a version string, the
            /// two callback function pointers and a page index (callers pass -1 for non-PDF
            /// conversions); callers treat 0 as success.
            /// </summary>
            private delegate int lnx_convertDelegate(
                [MarshalAs(UnmanagedType.LPStr)] String source,
                [MarshalAs(UnmanagedType.LPStr)] String dest,
                [MarshalAs(UnmanagedType.LPStr)] String version,
                IntPtr ProgressFuncPtr,
                IntPtr findfiledelegate, int pageindex);

            /// <summary>
            /// Width and height are filled by reference for one page; callers treat a return of 0
            /// as success.
            /// </summary>
            internal delegate int lnx_PDF_GetPageSizeByIndexDelegate(
                [MarshalAs(UnmanagedType.LPStr)] String pdffilename,
                int index, ref double width, ref double height);

            internal delegate int lnx_PDF_GetPageCountDelegate([MarshalAs(UnmanagedType.LPStr)] String pdffilename);

            /// <summary>
            /// Renders into a caller-owned pixel buffer given by its first scan line and stride, so
            /// the managed bitmap must stay locked for the whole call.
            /// </summary>
            internal delegate int lnx_PDF_RenderPageToBitmapDelegate(
               [MarshalAs(UnmanagedType.LPStr)] String pdffilename,
                int pageid, int width, int height, IntPtr first_scan, int stride);

            /// <summary>
            /// Returns the byte count and hands back by reference a native buffer that the caller
            /// releases with lnx_FreeMemory.
            /// </summary>
            internal delegate int lnx_GetThumbnailImageDelegate(
                [MarshalAs(UnmanagedType.LPStr)] String filename, ref IntPtr bytes);

            /// <summary>
            /// Hands back a native buffer and its size by reference and may update width and
            /// height; the return value selects how OleBytesToImageBytes reads the buffer.
            /// </summary>
            internal delegate int lnx_OleBytesToImageBytesDelegate(
                IntPtr bytes, int nbytes, ref double width, ref double height, ref IntPtr imagedata, ref int datasize);

            /// <summary>
            /// Takes image bytes plus insertion point and size and returns OLE bytes in a native
            /// buffer that is freed with lnx_FreeMemory.
            /// </summary>
            internal delegate int lnx_OleBytesFromImageBytesDelegate(
                IntPtr bytes, int nbytes, double x1, double y1, double z1,
                double width, double height, ref IntPtr imagedata, ref int datasize);
       
            /// <summary>
            /// Releases buffers allocated by the native library; callers copy the data out before
            /// calling it.
            /// </summary>
            internal delegate void lnx_FreeMemoryDelegate(IntPtr data);

            /// <summary>
            /// Returns a native buffer and writes its length into dataSize.
            /// </summary>
            internal delegate IntPtr lnx_ACISDataToProxyDelegate(byte[] satData, int length, ref int dataSize);

            internal delegate IntPtr lnx_ToleranceDataToProxyDelegate(string text,
                double px, double py, double pz, double vx, double vy, double vz,
                double dx, double dy, double dz, int TextColor,
                double TextHeight, double ScaleFactor, int DimLineColor, ref int dataSize);

            /// <summary>
            /// Bound by LoadLib; if any of these is still null after binding, LoadLib returns
            /// false.
            /// </summary>
            internal static lnx_ACISDataToProxyDelegate lnx_ACISDataToProxy;
            internal static lnx_ToleranceDataToProxyDelegate lnx_ToleranceDataToProxy;
            internal static lnx_OleBytesToImageBytesDelegate lnx_OleBytesToImageBytes;
            internal static lnx_OleBytesFromImageBytesDelegate lnx_OleBytesFromImageBytes;
            internal static lnx_FreeMemoryDelegate lnx_FreeMemory;
            internal static lnx_GetThumbnailImageDelegate lnx_GetThumbnailImage;
            internal static lnx_PDF_GetPageSizeByIndexDelegate lnx_PDF_GetPageSizeByIndex;
            internal static lnx_PDF_GetPageCountDelegate lnx_PDF_GetPageCount;
            internal static lnx_PDF_RenderPageToBitmapDelegate lnx_PDF_RenderPageToBitmap;
            /// <summary>
            /// The loaded export reports whether the native library initialised; LoadLib accepts
            /// only a return of 1.
            /// </summary>
            private static loadedDelegate loaded;
            private static lnx_convertDelegate lnx_convert;
            private delegate int loadedDelegate();
            /// <summary>
            /// Zero before the first load attempt, errormoduleptr after a failed load, otherwise
            /// the library handle.
            /// </summary>
            private static IntPtr lnxptr = IntPtr.Zero;


            /// <summary>
            /// Evaluated on every use rather than cached, so a change to IsMonoSimulation at run
            /// time switches the route taken by later calls.
            /// </summary>
            public static bool UseMono{get {return IsMonoSimulation;}}

            internal static bool IsMonoSimulation
            {
                // True only on a Unix host or with simulation on, and only if the library loads;
                // && short-circuits, so on Windows without simulation the library is never loaded,
                // and any exception gives false.
                get { try { return (Kernel32.IsUnix || mIsMonoSimulation) && LoadLib(); } catch { return false; } }
                set { mIsMonoSimulation = value; }
            }
            /// <summary>
            /// Defaults to whether the process runs on the Mono VM.
            /// </summary>
            static bool mIsMonoSimulation = Kernel32.IsMonoVM;
            /// <summary>
            /// Static initializers run in textual order, so mIsMonoSimulation is set first; on Unix
            /// or Mono this attempts the library load as soon as the class is initialized.
            /// </summary>
            public static bool StartUp = IsMonoSimulation;
            /// <summary>
            /// The first call loads the library and binds every export under the shared lock,
            /// returning true only if loaded() returns 1 and all eleven delegates are non-null;
            /// later calls reuse the stored handle.
            /// </summary>
            private static bool LoadLib()
            {
                lock (lockThreadObj)
                {
                    if (lnxptr == IntPtr.Zero)
                    {
                        lnxptr = MiviTro.Serialize.Activator.DynamicLoadModule("xFiles_Lnx", null);
                        // A failed load stores the sentinel, so the next call returns false at the
                        // check below without retrying.
                        if (lnxptr == IntPtr.Zero) { lnxptr = errormoduleptr; return false; }
                        bool ret = false;
                        try 
                        {
                            // GetDelegateForFunctionPointer throws on a zero address, so a missing
                            // export stops binding at that line; the catch leaves ret false and
                            // the remaining delegates null.
                            loaded = (loadedDelegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(lnxptr, "loaded"), typeof(loadedDelegate));
                            lnx_convert = (lnx_convertDelegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(lnxptr, "Convert"), typeof(lnx_convertDelegate));
                            lnx_ACISDataToProxy = (lnx_ACISDataToProxyDelegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(lnxptr, "ACISDataToProxy"), typeof(lnx_ACISDataToProxyDelegate));
                            lnx_ToleranceDataToProxy = (lnx_ToleranceDataToProxyDelegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(lnxptr, "ToleranceDataToProxy"), typeof(lnx_ToleranceDataToProxyDelegate));
                            lnx_OleBytesToImageBytes = (lnx_OleBytesToImageBytesDelegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(lnxptr, "OleBytesToImageBytes"), typeof(lnx_OleBytesToImageBytesDelegate));
                            lnx_OleBytesFromImageBytes = (lnx_OleBytesFromImageBytesDelegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(lnxptr, "OleBytesFromImageBytes"), typeof(lnx_OleBytesFromImageBytesDelegate));
                            lnx_FreeMemory = (lnx_FreeMemoryDelegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(lnxptr, "FreeMemory"), typeof(lnx_FreeMemoryDelegate));
                            lnx_GetThumbnailImage = (lnx_GetThumbnailImageDelegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(lnxptr, "GetThumbnailImage"), typeof(lnx_GetThumbnailImageDelegate));
                            lnx_PDF_GetPageSizeByIndex = (lnx_PDF_GetPageSizeByIndexDelegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(lnxptr, "PDF_GetPageSizeByIndex"), typeof(lnx_PDF_GetPageSizeByIndexDelegate));
                            lnx_PDF_GetPageCount = (lnx_PDF_GetPageCountDelegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(lnxptr, "PDF_GetPageCount"), typeof(lnx_PDF_GetPageCountDelegate));
                            lnx_PDF_RenderPageToBitmap = (lnx_PDF_RenderPageToBitmapDelegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(lnxptr, "PDF_RenderPageToBitmap"), typeof(lnx_PDF_RenderPageToBitmapDelegate));
                            // Reached only after every binding succeeded; any value other than 1
                            // means the library did not initialise.
                            ret = loaded() == 1;
                        }
                        catch { }
                        return ret && loaded != null && lnx_convert != null && lnx_ACISDataToProxy != null && lnx_ToleranceDataToProxy != null &&
                            lnx_OleBytesToImageBytes != null && lnx_OleBytesFromImageBytes != null && lnx_FreeMemory != null &&
                            lnx_GetThumbnailImage != null && lnx_PDF_GetPageSizeByIndex != null && lnx_PDF_GetPageCount != null && lnx_PDF_RenderPageToBitmap != null;
                    }
                    // A load that already failed answers false straight away.
                    if (lnxptr == errormoduleptr) return false;
                    // Later calls query only loaded() and do not re-check the other delegates.
                    return loaded != null && loaded() == 1;
                }
            }


            /// <summary>
            /// Tidies a document opened from converted output. Every linked image is embedded and
            /// its file deleted. Printers of the model and of each layout are pointed at
            /// &lt;name&gt;.pdf with zero margins, and empty layouts are marked deleted. Undo
            /// recording is paused for all of this.
            /// </summary>
            public static void ClearDocument(vdDocument document)
            {
                document.UndoHistory.PushEnable(false);
                foreach (vdImageDef imageDef in document.Images)
                {
                    // Embedded images are skipped; EmbedImage runs before the delete so the pixels
                    // stay in the document, and a failed delete is ignored.
                    if (imageDef.IsEmbeded) continue;
                    String tempFileName = imageDef.FileName;
                    imageDef.EmbedImage();
                    try { if (System.IO.File.Exists(tempFileName)) System.IO.File.Delete(tempFileName); }
                    catch { }
                }
                // For a model named Model the printer name becomes Model.pdf.
                document.Model.Printer.PrinterName = String.Format("{0}.pdf", document.Model.Name);
                document.Model.Printer.margins = new MARGINS();
                foreach (vdLayout layout in document.LayOuts)
                {
                    // Layouts with no entities are flagged deleted, yet still get a printer name
                    // and margins below.
                    if (layout.Entities.Count == 0)
                        layout.Deleted = true;
                    layout.Printer.PrinterName = String.Format("{0}.pdf", layout.Name);
                    layout.Printer.margins = new MARGINS();
                }
                // Restores the undo state pushed at the start of the method.
                document.UndoHistory.PopEnable();
            }

            /// <summary>
            /// Builds a path in the temp folder with the given extension, so tmp1A2B.tmp becomes
            /// &lt;temp&gt;\tmp1A2B.dxf. GetTempFileName creates an empty file, which is deleted
            /// first; the new name is not created, so the caller creates and deletes it.
            /// </summary>
            internal static String getTempFileName(String extension)
            {
                // The lock keeps concurrent callers from interleaving the create, delete and
                // rename steps.
                lock (lockThreadObj)
                {
                    String tempName = System.IO.Path.GetTempFileName();
                    System.IO.File.Delete(tempName);
                    tempName = System.IO.Path.GetTempPath() + MiviTro.Professional.Utilities.vdGlobals.GetFileNameWithoutExtension(tempName);
                    tempName += extension;
                    return tempName;
                }
            }

            #region convert implementation
            /// <summary>
            /// Per-call holder that exposes RaiseProgress and FindFileEx to native code as function
            /// pointers bound to one document. The delegates d1 and d2 must stay reachable while
            /// native code may call them; convert keeps them alive with GC.KeepAlive.
            /// </summary>
            private class documentConverter_events
            {
                vdDocument document;
                public IntPtr fptr;
                public IntPtr fptr2;
                public Delegate d1;
                public Delegate d2;
                public documentConverter_events(vdDocument doc)
                {
                    document = doc;
                    // CreateDelegate binds by method name, so renaming RaiseProgress or FindFileEx
                    // makes this throw at run time.
                    d1 = Delegate.CreateDelegate(typeof(RaiseProgressHandler), this, "RaiseProgress");
                    d2 = Delegate.CreateDelegate(typeof(FindFileHandler), this, "FindFileEx");
                    // These pointers stay valid only while d1 and d2 have not been collected.
                    fptr = Marshal.GetFunctionPointerForDelegate(d1);
                    fptr2 = Marshal.GetFunctionPointerForDelegate(d2);
                }
                /// <summary>
                /// Drops the document reference so late callbacks do nothing, and clears the
                /// pointers; the delegates themselves are kept.
                /// </summary>
                public void Free()
                {
                    document = null;
                    fptr = IntPtr.Zero;
                    fptr2 = IntPtr.Zero;
                }
                public void RaiseProgress(int percent, string jobDescription)
                {
                    // Progress goes to the top-most document and is ignored once the document is
                    // released or disposed.
                    if (document == null || document.IsDisposed) return;
                    document.TopMostDocumet.RaiseProgressEx(percent, jobDescription);
                }
                /// <summary>
                /// Returns the path found by the top-most document's file search, or an empty
                /// string when nothing is found or the document is gone.
                /// </summary>
                public string FindFileEx(string filename)
                {
                    string filenamePath = String.Empty;
                    if (document == null || document.IsDisposed) return filenamePath;
                    if (document.TopMostDocumet.FindFile(filename, out filenamePath))
                        return filenamePath;
                    return String.Empty;
                }
            }
            /// <summary>
            /// Runs the native Convert under the shared lock, with progress and file-lookup
            /// callbacks bound to document. Returns the native result, which callers treat as
            /// success when 0, or -1 if the call throws, after reporting the error if the document
            /// is still alive.
            /// </summary>
            public static int convert(vdDocument document, String infile, String outfile, String outver, int pageindex)
            {
                int hr = -1;
                lock (lockThreadObj)
                {
                    documentConverter_events events = new documentConverter_events(document);
                    try
                    {
                        hr = lnx_convert(infile, outfile, outver, events.fptr, events.fptr2, pageindex);
                        // KeepAlive after the call keeps both delegates reachable for its whole
                        // duration, so the GC cannot collect them while native code may still call
                        // back.
                        GC.KeepAlive(events.d1);
                        GC.KeepAlive(events.d2);
                    }
                    catch (Exception e)
                    {
                        if (!document.IsDisposed)
                            document.RaiseGenericError("vdDocument.Open", e.Message);
                        return -1;
                    }
                    events.Free();
                }
                return hr;
            }
            #endregion
        }

        /// <summary>
        /// Reports only whether the native module can be loaded; it does not run Validate.
        /// </summary>
        public static bool ValidatePDF()
        {
            IntPtr moduleptr = IntPtr.Zero;
            moduleptr = GetNewPDFModule();
            if (moduleptr == IntPtr.Zero) return false;
            return true;
        }

        /// <summary>
        /// Cached outcome of Validate: -1 means not yet run, 0 means failed, and 1 to 11 name the
        /// check that passed; it is reused for the life of the process.
        /// </summary>
        private static int retcase = -1;
        /// <summary>
        /// Runs a chain of checks once, stopping at the first that passes. First come four registry
        /// values that must name an existing file, then ISFileExist on four candidate folders.
        /// Next, registry lists are matched against the entry assembly's path, and last the
        /// executable's company name is checked. The answer is cached in retcase, so later calls
        /// cost one comparison under the lock.
        /// </summary>
        public static bool Validate()
        {

            lock (lockThreadObj)
            {
                bool ret = false;
                #region modules
                // Any cached result returns at once; the number itself only records which check
                // passed.
                if (retcase >= 0) return retcase != 0;
                // Marks the run as done before the checks, so later calls see failure unless a
                // check below overwrites it.
                retcase = 0;
                #endregion
                #region registry
                string value = "", evalue = "";
                string[] varValuenames = null;
                // Newer value name before older, and local machine before current user at each
                // step; a value counts only if it names an existing file.
                value = MiviTro.Professional.Utilities.vdGlobals.getuservalue(Microsoft.Win32.Registry.LocalMachine, "DrawingConvertAppPath6_4", "");
                if ((value != null) && (value != "") && System.IO.File.Exists(value))
                    { retcase = 1; ret = true;   }
                else
                {
                    value = MiviTro.Professional.Utilities.vdGlobals.getuservalue(Microsoft.Win32.Registry.CurrentUser, "DrawingConvertAppPath6_4", "");
                    if ((value != null) && (value != "") && System.IO.File.Exists(value))
                        { retcase = 2; ret = true;  }
                    else
                    {
                        value = MiviTro.Professional.Utilities.vdGlobals.getuservalue(Microsoft.Win32.Registry.LocalMachine, "DrawingConvertAppPath6", "");
                        if ((value != null) && (value != "") && System.IO.File.Exists(value))
                            { retcase = 3; ret = true;   }
                        else
                        {
                            value = MiviTro.Professional.Utilities.vdGlobals.getuservalue(Microsoft.Win32.Registry.CurrentUser, "DrawingConvertAppPath6", "");
                            if ((value != null) && (value != "") && System.IO.File.Exists(value))
                                { retcase = 4; ret = true;  }
                            else
                            {
                                #region modules
                                try
                                {
                                    // Folder checks in order: the per-user value, the machine
                                    // value, the executable's folder, then the folder of the
                                    // assembly holding Activator. The first that ISFileExist
                                    // accepts wins, and any exception abandons the rest of this
                                    // group.
                                    if (ISFileExist(MiviTro.Professional.Utilities.vdGlobals.getuservalue(Microsoft.Win32.Registry.CurrentUser, "ddroot", "")))
                                    { retcase = 5; ret = true; }
                                    else if (ISFileExist(MiviTro.Professional.Utilities.vdGlobals.getuservalue(Microsoft.Win32.Registry.LocalMachine, "ddroot", "")))
                                    { retcase = 6; ret = true; }
                                    else if (ISFileExist(System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)))
                                    { retcase = 7; ret = true; }
                                    else
                                    {
                                        // CodeBase is a file URI; LocalPath turns it into a
                                        // file-system path, and Fragment is added back because a #
                                        // in the path is parsed as a URI fragment.
                                        Uri uri = new Uri(typeof(MiviTro.Serialize.Activator).Assembly.GetName().CodeBase);
                                        if (ISFileExist(System.IO.Path.GetDirectoryName(uri.LocalPath + uri.Fragment)))
                                        { retcase = 8; ret = true; }
                                    }
                                }
                                catch { }
                                #endregion
                                #region program
                                if (!ret)
                                {
                                    try
                                    {
                                        // GetEntryAssembly is null when called from an unmanaged
                                        // entry point; the program checks are then skipped, but
                                        // the company-name check below still runs.
                                        System.Reflection.Assembly casm = System.Reflection.Assembly.GetEntryAssembly();
                                        if (casm != null)
                                        {
                                            Uri casemblyfile = new Uri(casm.GetName().CodeBase);
                                            Uri comrdfile = null;
                                            value = "";
                                            // The list key is tried in four places, stopping at
                                            // the first that exists: machine, machine under the
                                            // 32-bit view path, user, then user under the 32-bit
                                            // view path.
                                            Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(@"SOFTWARE\MiviTro\UserValues\ddroot_vd", false);
                                            if (key == null)
                                                key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(@"SOFTWARE\Wow6432Node\MiviTro\UserValues\ddroot_vd", false);

                                            if (key == null)
                                                key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(@"SOFTWARE\MiviTro\UserValues\ddroot_vd", false);

                                            if (key == null)
                                                key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(@"SOFTWARE\Wow6432Node\MiviTro\UserValues\ddroot_vd", false);

                                            if (key != null)
                                            {
                                                // Each value in the key is read as a URI; a file URI
                                                // whose local path equals the entry assembly's path,
                                                // ignoring case, passes the check.
                                                ret = false;
                                                varValuenames = key.GetValueNames();
                                                if (varValuenames != null)
                                                {
                                                    foreach (string names in varValuenames)
                                                    {
                                                        value = key.GetValue(names) as string;
                                                        if (value == null || value == "") continue;
                                                        comrdfile = new Uri(value);
                                                        // Values that are not file URIs are skipped rather
                                                        // than compared.
                                                        if (!comrdfile.IsFile) continue;
                                                        if (string.Compare(casemblyfile.LocalPath, comrdfile.LocalPath, true) == 0)
                                                        { ret = true; break; }
                                                    }
                                                }
                                                key.Close();
                                                if (ret)
                                                { retcase = 9; ret = true; }
                                            }
                                            // Falls back to a single named value, user before
                                            // machine; unlike the list above, it is compared
                                            // without checking IsFile.
                                            if (!ret)
                                            {
                                                evalue = MiviTro.Professional.Utilities.vdGlobals.getuservalue(Microsoft.Win32.Registry.CurrentUser, "ddroot_vd", "");
                                                if (evalue == "") evalue = MiviTro.Professional.Utilities.vdGlobals.getuservalue(Microsoft.Win32.Registry.LocalMachine, "ddroot_vd", "");
                                                if (evalue != "")
                                                {
                                                    comrdfile = new Uri(evalue);
                                                    if (string.Compare(casemblyfile.LocalPath, comrdfile.LocalPath, true) == 0)
                                                    { retcase = 10; ret = true; }
                                                }
                                            }
                                        }
                                    }
                                    catch { }
                                    if (!ret)
                                    {
                                        // Last check: the running executable's version resource
                                        // must name the company "MiviTro", compared
                                        // case-insensitively.
                                        try { if (string.Compare(System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Windows.Forms.Application.ExecutablePath).CompanyName, "MiviTro", true) == 0) { retcase = 11; ret = true; } }
                                        catch { }
                                    }
                                }
                                #endregion

                            }
                        }
                    }
                }
                #endregion
                // Returns the outcome of this first run; retcase holds the same answer for later
                // calls.
                return ret;
            }
        }
        #region DWG modules
        /// <summary>
        /// Delegate types for exports of the native module: documents cross as COM interfaces and
        /// file names as BSTRs.
        /// </summary>
        private delegate bool DocumentToDwg(
                [MarshalAs(UnmanagedType.Interface)] Object document,
                [MarshalAs(UnmanagedType.BStr)] String filename
        );
        /// <summary>
        /// The thumbnail comes back through an out ByteArray.
        /// </summary>
        private delegate bool GetThumbnailImage(
               [MarshalAs(UnmanagedType.Interface)] Object document,
               [MarshalAs(UnmanagedType.BStr)] String filename, out ByteArray bytes
        );
        private delegate bool DwgToDocument(
                              [MarshalAs(UnmanagedType.Interface)] Object document,
                              [MarshalAs(UnmanagedType.BStr)] String filename
                           );
        /// <summary>
        /// Receives the whole stream content as one byte array plus its length.
        /// </summary>
        private delegate bool LoadFromMemoryDelegate(
                              [MarshalAs(UnmanagedType.Interface)] Object document, byte[] satData, int length);

        /// <summary>
        /// Returns a memory handle that SaveToMemoryStream copies with HandleToBytes and frees with
        /// GlobalFree.
        /// </summary>
        private delegate IntPtr SaveToMemoryDelegate(
                              [MarshalAs(UnmanagedType.Interface)] Object document, bool asDxf);

        /// <summary>
        /// DxfVersion crosses as its integer value, so the enum numbers must match what the export
        /// expects.
        /// </summary>
        private delegate bool Dwg2Dxf(
                               [MarshalAs(UnmanagedType.Interface)] Object document,
                               [MarshalAs(UnmanagedType.BStr)] String dwgfilename,
                               [MarshalAs(UnmanagedType.BStr)] String dxffilename,
                               DxfVersion version,
                               bool purgeUnusedBlocks
                           );

        private delegate bool Dxf2Dwg(
                              [MarshalAs(UnmanagedType.Interface)] Object document,
                              [MarshalAs(UnmanagedType.BStr)] String dxffilename,
                              [MarshalAs(UnmanagedType.BStr)] String dwgfilename
                          );


        /// <summary>
        /// The image and an empty ByteArray cross as COM interfaces, and OleBytesFromImageBytes
        /// reads the result from that ByteArray.
        /// </summary>
        private delegate bool OleBytesFromImageBytesFunc(
                          [MarshalAs(UnmanagedType.Interface)] Object image,
                          [MarshalAs(UnmanagedType.Interface)] Object dxfbytes
                      );

        /// <summary>
        /// Returns a COM object that OleBytesToImageBytes casts to vdImageDef.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        private delegate Object OleBytesToImageBytesFunc(
                          [MarshalAs(UnmanagedType.Interface)] Object document,
                          [MarshalAs(UnmanagedType.Interface)] Object dxfbytes,
                          double width,
                          double height
                      );

        /// <summary>
        /// Both proxy exports return a handle that is read with HandleToBytes and released with
        /// GlobalFree.
        /// </summary>
        private delegate IntPtr ACISDataToProxyFunc(byte[] satData, int length);
        private delegate IntPtr ToleranceDataToProxyFunc(string text,
              double px, double py, double pz, double vx, double vy, double vz,
              double dx, double dy, double dz, int TextColor,
              double TextHeight, double ScaleFactor, int DimLineColor);

        /// <summary>
        /// ComVisible so the type can cross to the DWG2DXF export, where values travel by number.
        /// </summary>
        [ComVisible(true)]
        public enum DxfVersion
        {
            /// <summary>
            /// OpenDwg passes Default for its temporary DXF; on the alternative route
            /// ConvertDwg2Dxf sends the member name as text.
            /// </summary>
            Default = 0,
            DXF12 = 1,
            DXF2000 = 2,
            DXF2004 = 3
        }

        #endregion

        #region Export DWf file
        /// <summary>
        /// Signature used for the DwfExport export.
        /// </summary>
        private delegate bool Export(
                            [MarshalAs(UnmanagedType.Interface)] Object document,
                            [MarshalAs(UnmanagedType.BStr)] String filename
                            );

        /// <summary>
        /// Export a vdDocument object to Dwf file
        /// </summary>
        /// <param name="FileName"></param>
        /// <param name="doc"></param>
        /// <param name="Percent"></param>
        /// <returns></returns>
        public static bool ExportSVG_DWF(String FileName, vdDocument doc, Delegate Percent)
        {
            // On the alternative route the call goes to SaveDwg, which picks its route from the
            // file name.
            if (documentConverter.UseMono)
                return SaveDwg(doc, FileName);
            lock (doc.SyncRoot)
            {
                // Validation failure is reported as an unsupported format.
                if (!Validate())
                {
                    doc.RaiseGenericError("vdDocument.Save", "Unsupported File Format"); return false;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewDwgModule();
                String functionname = "DwfExport";
                // A missing module or export returns false without raising an error.
                if (moduleptr == IntPtr.Zero) return false;
                IntPtr savefunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (savefunctionPtr == IntPtr.Zero) return false;
                Export savefunction = (Export)Marshal.GetDelegateForFunctionPointer(savefunctionPtr, typeof(Export));
                bool ret = false;
                // The native call holds only the document lock; unlike the DGN paths it does not
                // take lockThreadObj.
                try { ret = savefunction(doc,FileName); }
                catch (Exception e) { doc.RaiseGenericError("vdDocument.Open", e.Message); ret = false; }
                return ret;
            }
        }

        #endregion
        /// <summary>
        /// Converts a dwg file to dxf file
        /// </summary>
        /// <param name="document"></param>
        /// <param name="dwgfilename"></param>
        /// <param name="dxffilename"></param>
        /// <param name="version"></param>
        /// <param name="purgeUnusedBlocks"></param>
        /// <returns></returns>
        public static bool ConvertDwg2Dxf(vdDocument document, string dwgfilename, string dxffilename, DxfVersion version, bool purgeUnusedBlocks)
        {
            // Validate runs before the route is chosen, so both routes fail with an
            // unsupported-format error when the checks fail.
            lock (document.SyncRoot)
            {
                bool ret = false;
                if (!Validate())
                {
                    document.RaiseGenericError("vdDocument.Open", "Unsupported File Format"); return false;
                }
                // The alternative converter takes the version as text, so DxfVersion.DXF2000
                // becomes "DXF2000", and purgeUnusedBlocks is not passed on; a native result of 0
                // is success.
                if (documentConverter.UseMono)
                    ret = documentConverter.convert(document, dwgfilename, dxffilename, version.ToString(), -1) == 0;
                else
                {
                    IntPtr moduleptr = IntPtr.Zero;
                    moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) 
                    {document.RaiseGenericError("vdDocument.Open", "Missing Libraries"); return false;}
                    String functionname = "DWG2DXF";
                    // A missing DWG2DXF export returns false with no error raised, unlike a
                    // missing module.
                    IntPtr savefunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (savefunctionPtr == IntPtr.Zero) return false;
                    Dwg2Dxf savefunction = (Dwg2Dxf)Marshal.GetDelegateForFunctionPointer(savefunctionPtr, typeof(Dwg2Dxf));
                    try { ret = savefunction(document, dwgfilename, dxffilename, version, purgeUnusedBlocks); }
                    catch (Exception e) {document.RaiseGenericError("vdDocument.Open", e.Message);  ret = false; }
                }
                return ret;
            }
        }

        /// <summary>
        /// Converts a dxf file to dwg
        /// </summary>
        /// <param name="document"></param>
        /// <param name="dxffilename"></param>
        /// <param name="dwgfilename"></param>
        /// <returns></returns>
        public static bool ConvertDxf2Dwg(vdDocument document, string dxffilename, string dwgfilename)
        {
            lock (document.SyncRoot)
            {
                bool ret = false;
                if (!Validate())
                {
                    document.RaiseGenericError("vdDocument.Open", "Unsupported File Format"); return false;
                }
                // The target version comes from the document's ExternalFileVersion rather than
                // from a parameter.
                if (documentConverter.UseMono)
                    ret = documentConverter.convert(document, dxffilename, dwgfilename, document.FileProperties.ExternalFileVersion, -1) == 0;
                else
                {
                    IntPtr moduleptr = IntPtr.Zero;
                    moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) 
                    {document.RaiseGenericError("vdDocument.Open", "Missing Libraries"); return false;}
                    String functionname = "DXF2DWG";
                    IntPtr savefunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (savefunctionPtr == IntPtr.Zero) return false;
                    Dxf2Dwg savefunction = (Dxf2Dwg)Marshal.GetDelegateForFunctionPointer(savefunctionPtr, typeof(Dxf2Dwg));
                    try {ret = savefunction(document, dxffilename, dwgfilename);}
                    catch (Exception e) {document.RaiseGenericError("vdDocument.Open", e.Message);  ret = false;  }
                }
                return ret;
            }
        }

        /// <summary>
        /// Converts a dwg or dwf file to vdDocument object
        /// </summary>
        /// <param name="document"></param>
        /// <param name="filename"></param>
        /// <returns></returns>
        public static bool OpenDwf(vdDocument document, String filename)
        {
            // Only .dwf names are accepted; any other extension returns false without an error.
            if (!MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dwf")) return false;
            return OpenDwg(document, filename);
        }
        public static bool OpenDwg(vdDocument document, String filename)
        {
            // Three routes: a .dxf file opened directly, a DWG or DWF converted through a
            // temporary DXF, or the native reader chosen by extension.
            lock (document.SyncRoot)
            {
                bool ret = false;
                if (!Validate())
                {
                    document.RaiseGenericError("vdDocument.Open", "Unsupported File Format"); return false;
                }
                // The temporary-DXF route is taken on the alternative runtime, or for a .dwg name
                // when the top-most document's import flags include OpenAsDXF; with that flag set,
                // a .dwf still goes to the native reader on Windows.
                if (documentConverter.UseMono || (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dwg") && (document.TopMostDocumet.FileProperties.ImportDWGFlags & vdFileProperties.DWGImportFlags.OpenAsDXF) == vdFileProperties.DWGImportFlags.OpenAsDXF))
                {
                    // A .dxf name is read by the document itself, with no conversion.
                    if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dxf"))
                    {
                        try {ret = document.Open(filename);  }
                        catch (Exception e)
                        { document.RaiseGenericError("vdDocument.Open", e.Message); ret = false; }

                    }
                    else
                    {
                        // The document is reset first so the converted DXF opens into an empty
                        // document.
                        document.New();
                        String tempName = documentConverter.getTempFileName(".dxf");
                        String prev = document.SupportPath;
                        try
                        {
                            // Purging is requested when the PurgeUnusedBlocks import flag is set;
                            // ConvertDwg2Dxf takes the document lock again, which Monitor allows
                            // because it is re-entrant.
                            ret = ConvertDwg2Dxf(document, filename, tempName, DxfVersion.Default, (document.TopMostDocumet.FileProperties.ImportDWGFlags & vdFileProperties.DWGImportFlags.PurgeUnusedBlocks) == vdFileProperties.DWGImportFlags.PurgeUnusedBlocks);
                            if (ret)
                            {
                                // The source folder is appended to SupportPath while the temp DXF
                                // opens, so C:\lib becomes C:\lib;C:\drawings for a file in
                                // C:\drawings; prev restores it afterwards.
                                document.SupportPath = document.SupportPath + ";" + System.IO.Path.GetDirectoryName(filename);
                                ret = document.Open(tempName);
                                // DWF output from the alternative converter is tidied with
                                // ClearDocument and zoomed to extents, with paper display turned
                                // off in each layout.
                                if (ret && documentConverter.UseMono && MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dwf"))
                                {
                                    documentConverter.ClearDocument(document);
                                    document.Model.ZoomExtents();
                                    foreach (vdLayout layout in document.LayOuts)
                                    {
                                        layout.ZoomExtents();
                                        layout.DisableShowPrinterPaper = true;
                                    }
                                }
                            }
                        }
                        catch (Exception e) { document.RaiseGenericError("vdDocument.Open", e.Message); ret = false; }
                        // Restored even after a failure, since the catch above does not return.
                        document.SupportPath = prev;
                        // The temp file is deleted on every outcome of this route; a failed delete
                        // is reported but does not change ret.
                        try { System.IO.File.Delete(tempName); }
                        catch (Exception e) { document.RaiseGenericError("vdDocument.Open", e.Message); }
                    }
                    return ret;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) 
                {document.RaiseGenericError("vdDocument.Open", "Missing Libraries"); return false;}
                String functionname = "OpenDwg";
                // The extension selects the export: .dgn uses OpenDgn, .dwf uses OpenDwf, and
                // anything else uses OpenDwg.
                if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dgn")) functionname = "OpenDgn";
                else if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dwf")) functionname = "OpenDwf";
                IntPtr readfunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (readfunctionPtr == IntPtr.Zero) return false;
                DwgToDocument readfunction = (DwgToDocument)Marshal.GetDelegateForFunctionPointer(readfunctionPtr, typeof(DwgToDocument));
                bool clear = false;
                // Undo and action recording are suspended while the reader fills the document;
                // both are restored below in reverse order.
                document.UndoHistory.PushEnable(false); document.FreezeActionsStack.Push(true);
                if (functionname == "OpenDgn")
                {
                    // DGN reading also holds the shared lock, so it is serialized across all
                    // documents.
                    lock (lockThreadObj) try {ret = readfunction(document, filename); }
                        catch (Exception e){document.RaiseGenericError("vdDocument.Open", e.Message); ret = false; clear = true;}
                }
                else
                {                  
                    
                    // The import flags are saved so the DWF override below can be undone after
                    // reading.
                    MiviTro.Professional.vdObjects.vdFileProperties.DWGImportFlags importFlagsTemp = document.FileProperties.ImportDWGFlags;
                    if (functionname == "OpenDwf") 
                    {
                        // DWF reading uses a fixed import-flag value and sets every global
                        // geometry tolerance to 1e-12 through SetDrawingEQuality.
                        document.FileProperties.ImportDWGFlags = (MiviTro.Professional.vdObjects.vdFileProperties.DWGImportFlags)11;
                        SetDrawingEQuality(document, 0.000000000001);
                    }
                    try { ret = readfunction(document, filename); }
                    catch (Exception e){document.RaiseGenericError("vdDocument.Open", e.Message); ret = false; clear = true;}
                    // After a successful DWF read the model and each layout are zoomed to extents
                    // and paper display is turned off.
                    if (ret && functionname == "OpenDwf")
                    {
                        document.Model.ZoomExtents();
                        foreach (vdLayout layout in document.LayOuts)
                        {
                            layout.ZoomExtents();
                            layout.DisableShowPrinterPaper = true;
                        }
                    }
                    // Restores the caller's import flags for DWG and DWF alike.
                    document.FileProperties.ImportDWGFlags = importFlagsTemp;
                }
                document.FreezeActionsStack.Pop();
                document.UndoHistory.PopEnable();
                // A reader exception clears the partly filled document after the stacks are
                // popped; a plain false return leaves whatever was read.
                if (clear) document.ClearAll();
                return ret;
            }
        }

        /// <summary>
        /// Saves a vdDocument object to a dwg or dwf file format.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="filename"></param>
        /// <returns></returns>
        public static bool SaveDwg(vdDocument document, string filename)
        {
            // Mirrors OpenDwg: a .dxf target is saved directly, the temp-DXF route serves the
            // alternative runtime or the OpenAsDXF flag, and otherwise the SaveDwg or SaveDgn
            // export is used.
            lock (document.SyncRoot)
            {
                bool ret = false;
                if (!Validate())
                {
                    document.RaiseGenericError("vdDocument.Save", "Unsupported File Format"); return false;
                }
                // Unlike OpenDwg, here the OpenAsDXF flag sends every non-.dxf target through
                // conversion, whatever its extension.
                if (documentConverter.UseMono || (document.TopMostDocumet.FileProperties.ImportDWGFlags & vdFileProperties.DWGImportFlags.OpenAsDXF) == vdFileProperties.DWGImportFlags.OpenAsDXF)
                {
                    if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dxf"))
                    {
                        try { ret = document.SaveAs(filename); }
                        catch (Exception e) { document.RaiseGenericError("vdDocument.Save", e.Message); ret = false; }
                    }
                    else
                    {
                        String tempName = documentConverter.getTempFileName(".dxf");
                        try
                        {
                            // A temporary DXF is written first and then converted to the target,
                            // so any failure of SaveAs skips the conversion.
                            ret = document.SaveAs(tempName);
                            if (ret) ret = ConvertDxf2Dwg(document, tempName, filename);
                        }
                        catch (Exception e) { document.RaiseGenericError("vdDocument.Save", e.Message); ret = false; }
                        try { System.IO.File.Delete(tempName); }
                        catch (Exception e) { document.RaiseGenericError("vdDocument.Save", e.Message); }
                    }
                    return ret;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) 
                {document.RaiseGenericError("vdDocument.Save", "Missing Libraries"); return false;}
                String functionname = "SaveDwg";
                if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".dgn")) functionname = "SaveDgn";
                IntPtr savefunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (savefunctionPtr == IntPtr.Zero) return false;
                DocumentToDwg savefunction = (DocumentToDwg)Marshal.GetDelegateForFunctionPointer(savefunctionPtr, typeof(DocumentToDwg));
                try
                {
                    // DGN saving holds the shared lock as well, as DGN opening does.
                    if (functionname == "SaveDgn") lock (lockThreadObj) {ret = savefunction(document, filename);}
                    else ret = savefunction(document, filename);
                }
                catch (Exception e) {document.RaiseGenericError("vdDocument.Save", e.Message);  ret = false; }
                return ret;
            }
        }

        /// <summary>
        /// Loads a stream to vdDocument object.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="stream"></param>
        /// <returns></returns>
        public static bool LoadFromStream(vdDocument document, Stream stream)
        {
            // Reads the whole stream from position 0 and passes it either to the document through
            // a temporary .dwg file or to the LoadFromMemory export.
            lock (document.SyncRoot)
            {
                bool ret = false;
                if (!Validate())
                {
                    document.RaiseGenericError("vdDocument.Open", "Unsupported File Format"); return false;
                }
                if (documentConverter.UseMono)
                {
                    // The temp file ends in .dwg, which is the extension document.Open sees.
                    String tempName = documentConverter.getTempFileName(".dwg");
                    try
                    {
                        // Copies in 4096-byte chunks and stops at the first short read: a
                        // 10000-byte stream is written as 4096, 4096 and 1808 bytes, and an exact
                        // multiple ends with one empty read.
                        int rd_length = 4096;
                        stream.Seek(0, SeekOrigin.Begin);
                        BinaryWriter bw = new BinaryWriter(System.IO.File.OpenWrite(tempName));
                        BinaryReader br = new BinaryReader(stream);
                        byte[] data;
                        do
                        {
                            data = br.ReadBytes(rd_length);
                            bw.Write(data, 0, data.Length);
                        } while (data.Length >= rd_length);
                        bw.Close();
                        ret = document.Open(tempName);
                    }
                    catch (Exception e) { document.RaiseGenericError("vdDocument.Open", e.Message); ret = false; }
                    finally { if (System.IO.File.Exists(tempName)) System.IO.File.Delete(tempName); }
                    return ret;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) 
                {document.RaiseGenericError("vdDocument.Open", "Missing Libraries"); return false;}
                String functionname = "LoadFromMemory";
                IntPtr readfunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (readfunctionPtr == IntPtr.Zero) return false;
                LoadFromMemoryDelegate readfunction = (LoadFromMemoryDelegate)Marshal.GetDelegateForFunctionPointer(readfunctionPtr, typeof(LoadFromMemoryDelegate));
                try
                {
                    // Checked after the module lookup; a null stream returns false with no error
                    // raised.
                    if (stream == null) return false;
                    // The length is cast to int and the whole content is read into one array.
                    int length = (int)stream.Length;
                    stream.Seek(0L, SeekOrigin.Begin);
                    byte[] bytes = new byte[length];
                    stream.Read(bytes, 0, length);
                    return readfunction(document, bytes, length);

                }
                catch (Exception e) { document.RaiseGenericError("vdDocument.Open", e.Message); }
                return false;
            }            
        }

        /// <summary>
        /// Loads a stream of the given file type (".dxf", ".dwg", ".dgn"); the converter tells the type from the data.
        /// </summary>
        public static bool LoadFromStream(vdDocument document, Stream stream, string fileTypeExtension)
        {
            return LoadFromStream(document, stream);
        }

        /// <summary>
        /// Saves a vdDocument object to a stream of the given file type: ".dxf" or ".dwg", the two the converter writes.
        /// </summary>
        public static MemoryStream SaveToMemoryStream(vdDocument document, string fileTypeExtension)
        {
            // Accepts only .dxf or .dwg as checked by IsExtensionOf: ".dxf" maps to asDxf true,
            // ".dwg" to false, and any other value reports an unsupported format and returns null.
            if (MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".dxf") || MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".dwg"))
                return SaveToMemoryStream(document, MiviTro.Serialize.Activator.IsExtensionOf(fileTypeExtension, ".dxf"));
            document.RaiseGenericError("vdDocument.Save", "Unsupported File Format");
            return null;
        }

        /// <summary>
        /// Saves a vdDocument object to steam.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="asDxf"></param>
        /// <returns></returns>
        public static MemoryStream SaveToMemoryStream(vdDocument document, bool asDxf)
        {
            // Returns a new MemoryStream, or null on any failure, including failed validation.
            lock (document.SyncRoot)
            {
                if (!Validate())
                {
                    document.RaiseGenericError("vdDocument.Save", "Unsupported File Format"); return null;
                }
                if (documentConverter.UseMono)
                {
                    // Alternative route: saves to a temp file whose extension selects DXF or DWG,
                    // then reads it back in 4096-byte chunks.
                    String tempName = documentConverter.getTempFileName(asDxf ? ".dxf" : ".dwg");
                    MemoryStream MS1 = null;
                    try
                    {
                        // When SaveAs returns false, MS1 stays null and null is returned.
                        if (document.SaveAs(tempName))
                        {
                            int rd_length = 4096;
                            MS1 = new MemoryStream();
                            BinaryReader br = new BinaryReader(System.IO.File.OpenRead(tempName));
                            byte[] data;
                            do
                            {
                                data = br.ReadBytes(rd_length);
                                MS1.Write(data, 0, data.Length);
                            } while (data.Length >= rd_length);
                            br.Close();
                        }
                    }
                    catch (Exception e) { document.RaiseGenericError("vdDocument.Save", e.Message); }
                    finally { if (System.IO.File.Exists(tempName)) System.IO.File.Delete(tempName); }
                    return MS1;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) 
                {document.RaiseGenericError("vdDocument.Save", "Missing Libraries"); return null;}
                String functionname = "SaveToMemory";
                IntPtr savefunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (savefunctionPtr == IntPtr.Zero) return null;
                SaveToMemoryDelegate savefunction = (SaveToMemoryDelegate)Marshal.GetDelegateForFunctionPointer(savefunctionPtr, typeof(SaveToMemoryDelegate));
                byte[] bytes = null;
                IntPtr ptr = IntPtr.Zero;
                try
                {
                    ptr = savefunction(document, asDxf);
                    if (ptr == IntPtr.Zero) return null;
                    // The handle's content is copied to managed bytes and freed with GlobalFree
                    // before the stream is built over the copy, which starts at position 0.
                    bytes = Kernel32.HandleToBytes(ptr);
                    Kernel32.GlobalFree(ptr);
                    return new MemoryStream(bytes);
                }
                catch (Exception e) { document.RaiseGenericError("vdDocument.Save", e.Message); return null; }
            }
        }
        /// <summary>
        /// Gets images thumbnail from dwg file.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="filename"></param>
        /// <returns></returns>
        public static ByteArray getThumbnailImage(vdDocument document, String filename)
        {
            // Returns the thumbnail bytes of the named file, or null on failed validation, a
            // missing module or export, or a reader that reports failure.
            lock (document.SyncRoot)
            {
                if (!Validate())
                {
                    document.RaiseGenericError("vdDocument.Open", "Unsupported File Format"); return null;
                }
                ByteArray bytes = null;
                if (documentConverter.UseMono)
                {
                    IntPtr ptr = IntPtr.Zero;
                    // The native call returns the length and allocates the buffer; the data is
                    // copied before lnx_FreeMemory releases it, and a zero pointer means no
                    // thumbnail.
                    int len = documentConverter.lnx_GetThumbnailImage(filename, ref ptr);
                    if (ptr != IntPtr.Zero)
                    {
                        byte[] data = new byte[len];
                        Marshal.Copy(ptr, data, 0, len);
                        try { documentConverter.lnx_FreeMemory(ptr); }
                        catch { }
                        return new ByteArray(data);
                    }
                    return null;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) 
                {document.RaiseGenericError("vdDocument.Open", "Missing Libraries"); return null;}
                string functionname = "GetThumbnailImage";
                IntPtr readfunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (readfunctionPtr == IntPtr.Zero) return null;
                GetThumbnailImage readfunction = (GetThumbnailImage)Marshal.GetDelegateForFunctionPointer(readfunctionPtr, typeof(GetThumbnailImage));
                try
                {
                    // A false return discards anything the out parameter carried.
                    if (!readfunction(document, filename, out bytes)) return null;
                }
                catch (Exception e) { document.RaiseGenericError("vdDocument.Open", e.Message); return null; }
                return bytes;
            }
        }
        #endregion

        #region STL
        /// <summary>
        /// Opens Object file format as vdDocument object.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="filename"></param>
        /// <returns></returns>
        public static bool OpenOBJ(vdDocument document, string filename)
        {
            // The same sequence serves OpenSTL: suspend undo and action recording, clear the
            // document and parse. EnsureDefaults and ZoomExtents then run whatever the outcome, so
            // a failed read still leaves a usable empty document.
            lock (document.SyncRoot)
            {
                bool ret = false;
                document.UndoHistory.PushEnable(false); document.FreezeActionsStack.Push(true);
                document.ClearAll();
                MiviTro.Professional.Serialize.vdOBJ_Format objFormat = new MiviTro.Professional.Serialize.vdOBJ_Format();
                // A parser exception clears anything partly added, and ret stays false.
                try { ret = objFormat.Open(filename, document); }
                catch { document.ClearAll(); }
                document.EnsureDefaults();
                document.ZoomExtents();
                document.FreezeActionsStack.Pop(); document.UndoHistory.PopEnable();
                return ret;
            }
        }
        /// <summary>
        /// Saves a vdDocument object to obj file format.
        /// </summary>
        public static bool SaveOBJ(vdDocument document, string filename)
        {
            // There is no Validate call and no exception handling here, so writer exceptions reach
            // the caller.
            lock (document.SyncRoot)
            {
                MiviTro.Professional.Serialize.vdOBJ_Format objFormat = new MiviTro.Professional.Serialize.vdOBJ_Format();
                return objFormat.Save(filename, document);
            }
        }
        /// <summary>
        /// Opens Sat file format as vdDocument object.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="fileName"></param>
        /// <returns></returns>
        public static bool OpenSAT(vdDocument document, string fileName)
        {
            // Reads the SAT text line by line, converts the lines to proxy records with
            // AcisDataToProxyRecords, explodes them into figures and adds those to the model; ret
            // is true only if at least one figure results.
            lock (document.SyncRoot)
            {
                string errorMessage = "";
                bool ret = false;
                document.UndoHistory.PushEnable(false); document.FreezeActionsStack.Push(true);
                document.ClearAll();
                try
                {
                    System.IO.StreamReader sr = new System.IO.StreamReader(fileName);
                    MiviTro.Generics.vdArray<byte[]> arra = new MiviTro.Generics.vdArray<byte[]>();
                    string line = null;
                    do
                    {
                        line = sr.ReadLine(); if (line == null) break;
                        // Each line is stored as ASCII bytes without its terminator;
                        // AcisDataToProxyRecords adds CR LF back after each one.
                        arra.AddItem(Encoding.ASCII.GetBytes(line));
                    } while (line != null);
                    byte[] satRecords = AcisDataToProxyRecords(arra);
                    // A line carrying the document's default settings, never added to the model,
                    // is passed to explodeProxies.
                    vdLine tmpLine = new vdLine(); tmpLine.SetUnRegisterDocument(document); tmpLine.setDocumentDefaults();
                    vdEntities ents = MiviTro.Professional.vdObjects.ReadProxy.explodeProxies(satRecords, document, tmpLine);
                    if (ents != null && ents.Count > 0)
                    {
                        ret = true;
                        foreach (vdFigure fig in ents)
                            document.Model.Entities.AddItem(fig);
                    }
                }
                catch (Exception e) { errorMessage = e.Message; }
                document.FreezeActionsStack.Pop(); document.UndoHistory.PopEnable();
                // Any failure, including a file that yields no figures, raises an error titled
                // with the file name, e.g. "Error Open C:\a.sat "; the message is empty when no
                // exception occurred.
                if (!ret)
                    document.RaiseGenericError(String.Format("Error Open {0} ", fileName), errorMessage);
                return ret;
            }
        }
        /// <summary>
        /// Opens Stl file format as vdDocument object.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="filename"></param>
        /// <returns></returns>
        public static bool OpenSTL(vdDocument document, string filename)
        {
            // Same sequence as OpenOBJ, using the STL parser.
            lock (document.SyncRoot)
            {
                bool ret = false;
                document.UndoHistory.PushEnable(false); document.FreezeActionsStack.Push(true);
                document.ClearAll();
                MiviTro.Professional.Serialize.vdSTL_Format stlFormat = new MiviTro.Professional.Serialize.vdSTL_Format();
                try { ret = stlFormat.Open(filename, document); }
                catch { document.ClearAll(); }
                document.EnsureDefaults();
                document.ZoomExtents();
                document.FreezeActionsStack.Pop(); document.UndoHistory.PopEnable();
                return ret;
            }
        }

        /// <summary>
        /// Saves a vdDocument objecto to stl file format.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="filename"></param>
        /// <returns></returns>
        public static bool SaveSTL(vdDocument document, string filename)
        {
            lock (document.SyncRoot)
            {
                bool ret = false;
                MiviTro.Professional.Serialize.vdSTL_Format stlFormat = new MiviTro.Professional.Serialize.vdSTL_Format();
                ret = stlFormat.Save(filename, document);
                return ret;
            }
        }

        #endregion

        #region SKP
        /// <summary>
        /// Opens sekupp file format as vdDocument object.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="filename"></param>
        /// <returns></returns>
        public static bool OpenSKP(vdDocument document, string filename)
        {
            // Like OpenOBJ, except that the reader reports success as 0 and the view is not zoomed
            // to extents afterwards.
            lock (document.SyncRoot)
            {
                bool ret = false;
                document.UndoHistory.PushEnable(false); document.FreezeActionsStack.Push(true);
                document.ClearAll();
                vdskupOpen skupOpen = new vdskupOpen();
                try { ret = skupOpen.Open(filename, document) == 0; }
                catch { document.ClearAll(); }
                document.EnsureDefaults();
                document.FreezeActionsStack.Pop(); document.UndoHistory.PopEnable();
                return ret;
            }
        }

        /// <summary>
        /// Saves a vdDocument objecto to sekupp file format.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="filename"></param>
        /// <returns></returns>
        public static bool SaveSKP(vdDocument document, string filename)        
        {
            lock (document.SyncRoot)
            {
                // Export returns 0 on success, which maps to true.
                return skpRender.Export(filename, document) == 0;
            }
        }
        #endregion
        /// <summary>
        /// Sets every listed global comparison tolerance to one value; these are process-wide
        /// statics, so the change affects every document, not only the one whose lock is held.
        /// </summary>
        private static void SetDrawingEQuality(vdDocument document, double equality)
        {
            lock (document.SyncRoot)
            {
                MiviTro.Geometry.Globals.DefaultScaleEquality = equality;
                MiviTro.Geometry.Globals.DefaultLinearEquality = equality;
                MiviTro.Geometry.Globals.DefaultPointEquality = equality;
                MiviTro.Geometry.Globals.DefaultPointOnPlaneEquality = equality;
                MiviTro.Geometry.Globals.DefaultBulgeEquality = equality;
                MiviTro.Geometry.Globals.DefaultIntersectEquality = equality;
                MiviTro.Geometry.Globals.DefaultAngularEquality = equality;
                MiviTro.Geometry.Globals.DefaultAreaEquality = equality;
                MiviTro.Geometry.Globals.DefaultTextSizeEquality = equality;
                MiviTro.Geometry.Globals.Default3DMatrixEquality = equality;
                MiviTro.Geometry.Globals.Default2DMatrixEquality = equality;
            }
        }
        /// <summary>
        /// Return codes: 2 when the printer's document is null, 3 for failed validation, 4 for a
        /// missing module, 5 for a missing export or a native exception, and 6 on the alternative
        /// runtime; otherwise the native result.
        /// </summary>
        public static int ImportPrintStyle(IvdPrintStyleTable vdpst, string filename)
        {
            vdDocument document = vdpst.Printer.Document;
            int retCode = 1;
            if (vdpst == null || vdpst.Printer == null || document == null) return 2;
            lock (document.SyncRoot)
            {
                if (!Validate())
                {
                    document.RaiseGenericError("ImportPrintStyle", "Unsupported File Format"); return 3;
                }
                // Print style import has no alternative-route implementation, so it reports an
                // unsupported format with code 6.
                if (documentConverter.UseMono)
                {
                    document.RaiseGenericError("ImportPrintStyle", "Unsupported File Format"); return 6;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) 
                {document.RaiseGenericError("ImportPrintStyle", "Missing Libraries"); return 4;}
                String functionname = "ImportPrintStyle";
                IntPtr savefunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (savefunctionPtr == IntPtr.Zero) return 5;
                _ImportPrintStyle savefunction = (_ImportPrintStyle)Marshal.GetDelegateForFunctionPointer(savefunctionPtr, typeof(_ImportPrintStyle));
                try
                {
                    retCode = savefunction(vdpst,filename);
                }
                catch (Exception e) { document.RaiseGenericError("ImportPrintStyle", e.Message); retCode = 5; }
                return retCode;
            }
        }

        /// <summary>
        /// Uses the same codes as ImportPrintStyle, plus 1 for an empty table and 2 for a missing
        /// target directory; a native exception leaves retCode at 1.
        /// </summary>
        public static int ExportPrintStyle(vdPrintStyleTable vdpst,string DirectoryName)
        {
            vdDocument document = vdpst.Printer.Document;
            int retCode = 1;
            if (vdpst == null || vdpst.Printer == null || document == null) return 2;
            lock (document.SyncRoot)
            {
                if (!Validate()) 
                {
                    document.RaiseGenericError("ExportPrintStyle", "Unsupported File Format"); return 3; 
                }
               if (documentConverter.UseMono)
                {
                    document.RaiseGenericError("ExportPrintStyle", "Unsupported File Format"); return 6;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) 
                {document.RaiseGenericError("ExportPrintStyle", "Missing Libraries"); return 4;}
                String functionname = "ExportPrintStyle";
                IntPtr savefunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (savefunctionPtr == IntPtr.Zero) return 5;
                _ExportPrintStyle savefunction = (_ExportPrintStyle)Marshal.GetDelegateForFunctionPointer(savefunctionPtr, typeof(_ExportPrintStyle));
                try
                {
                    if (vdpst.IsEmpty) return 1;
                    if (!System.IO.Directory.Exists(DirectoryName)) return 2;
                    // Builds the sorted, duplicate-free union of a fixed list of line weights and
                    // every non-negative weight in the table, using the SortedDictionary as a
                    // sorted set.
                    SortedDictionary<double, double> hh = new SortedDictionary<double, double>();
                    DoubleArray arr = new DoubleArray(new double[]{0, 0.05, 0.09, 0.1, 0.13, 0.15, 0.18, 0.2, 0.25, 0.3, 0.35, 0.4, 0.45, 0.5, 0.53, 0.6, 0.65, 0.7, 0.8, 0.9, 1, 1.06, 1.2, 1.4, 1.58, 2, 2.11});
                    // A table with weights 0.25, 0.33 and -1 adds 0.25 and 0.33; the duplicate
                    // 0.25 collapses, and 0.33 lands between 0.3 and 0.35 in bs.
                    for (int i = 0; i < vdpst.Count; i++) if (vdpst[i].LineWeight >= 0) arr.Add(vdpst[i].LineWeight);
                    for (int i = 0; i < arr.Count; i++)
                    {
                        double d1 = arr[i]; if (!hh.ContainsKey(d1)) hh.Add(d1, d1);
                    }
                    double[] bs = new double[hh.Count];
                    int p = 0;
                    // Keys enumerate in ascending order, so bs comes out sorted.
                    foreach (double h in hh.Keys) bs[p++] = h;
                    // Resource bytes passed to the export with their length; their content is not
                    // read here.
                    byte[] ctb = vdxFcnv.Resources.ResourcesEx.acad_ctb;
                    retCode = savefunction(vdpst, DirectoryName, ctb, ctb.Length, bs, bs.Length);
                }
                catch (Exception e) { document.RaiseGenericError("ExportPrintStyle", e.Message); }
                return retCode;
            }
        }

        #region PDF

        /// <summary>
        /// Both print style exports return integer codes that the callers pass straight back.
        /// </summary>
        private delegate int _ImportPrintStyle(
                             [MarshalAs(UnmanagedType.Interface)] Object vdpst,
                             [MarshalAs(UnmanagedType.BStr)] String filename
                         );
        /// <summary>
        /// Arrays go with explicit lengths because the native side receives only pointers.
        /// </summary>
        private delegate int _ExportPrintStyle(
                             [MarshalAs(UnmanagedType.Interface)] Object vdpst,
                             [MarshalAs(UnmanagedType.BStr)] String DirectoryName, byte[] ctb, int len, double[] lweights, int nlw
                         );

        /// <summary>
        /// The integer status from OpenPdf is returned by openpdf unchanged.
        /// </summary>
        private delegate int OpenPdf(
                             [MarshalAs(UnmanagedType.Interface)] Object document,
                             [MarshalAs(UnmanagedType.BStr)] String pdffilename, int pageindex
        );

        /// <summary>
        /// These PDF exports take the file name as a BSTR, whereas the alternative-route delegates
        /// use ANSI strings.
        /// </summary>
        private delegate int PDF_GetPageCount(
                             [MarshalAs(UnmanagedType.BStr)] String pdffilename);

        private delegate int PDF_GetPageSizeByIndex(
                             [MarshalAs(UnmanagedType.BStr)] String pdffilename,
                             int index, ref double width, ref double height);

        private delegate int PDF_RenderPageToBitmap(
                             [MarshalAs(UnmanagedType.BStr)] String pdffilename,
                              int pageid, int width, int height, IntPtr first_scan, int stride);

        /// <summary>
        /// Open a pdf file as vdDocument object.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="filename"></param>
        /// <param name="pageindex"></param>
        /// <returns></returns>
        public static int openpdf(vdDocument document, string filename, int pageindex)
        {
            // On the alternative route the result is the converter's non-zero code, 0 after a
            // successful open, 1 if the temp DXF fails to open, or 2 on an exception. Otherwise 3
            // covers failed validation, a missing module or export, or a native exception, and any
            // other value is the native status.
            lock (document.SyncRoot)
            {
                int hr = 3;
                if (!Validate())
                {
                    document.RaiseGenericError("vdDocument.Open", "Unsupported File Format"); return 3;
                }
                if (documentConverter.UseMono)
                {
                    document.New();
                    String tempName = documentConverter.getTempFileName(".dxf");
                    String prev = document.SupportPath;
                    int ret = -1;
                    try
                    {
                        // pageindex goes through unchanged here, without the default-page
                        // substitution that the native route applies.
                        ret = documentConverter.convert(document, filename, tempName, "", pageindex);

                        if (ret == 0)
                        {
                            document.SupportPath = document.SupportPath + ";" + System.IO.Path.GetDirectoryName(filename);
                            bool opened = document.Open(tempName);
                            // ClearDocument runs only after a successful open, embedding linked
                            // images and setting printer names.
                            if (opened) documentConverter.ClearDocument(document);
                            ret = opened ? 0 : 1;
                        }
                    }
                    catch (Exception e) { document.RaiseGenericError("vdDocument.Open", e.Message); ret = 2; }
                    document.SupportPath = prev;
                    try { System.IO.File.Delete(tempName); }
                    catch (Exception e) { document.RaiseGenericError("vdDocument.Open", e.Message); }
                    return ret;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewPDFModule(); if (moduleptr == IntPtr.Zero) 
                {document.RaiseGenericError("vdDocument.Open", "Missing Libraries"); return 3;}
                String functionname = "OpenPdf";
                IntPtr readfunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (readfunctionPtr == IntPtr.Zero) return 3;
                OpenPdf readfunction = (OpenPdf)Marshal.GetDelegateForFunctionPointer(readfunctionPtr, typeof(OpenPdf));
                bool clear = false;
                document.UndoHistory.PushEnable(false); document.FreezeActionsStack.Push(true);
                MiviTro.Professional.vdObjects.vdDocument.OpenFlagsEnum prevOpenFlags = document.Openflags;
                // Duplicate-handle and table-name recovery are added to the open flags for the
                // import; the earlier flags come back in finally.
                document.Openflags = document.Openflags | MiviTro.Professional.vdObjects.vdDocument.OpenFlagsEnum.RecoverDublicateHandles | MiviTro.Professional.vdObjects.vdDocument.OpenFlagsEnum.RecoverTableNames;
                // A requested page of -1 is replaced by the default page when that default is
                // greater than -2: a default of 3 turns -1 into 3, while a default of -2 leaves
                // -1.
                if (pageindex == -1 && vdFileProperties.mDefaultPDFPage > -2)
                    pageindex = vdFileProperties.mDefaultPDFPage;
                try
                {
                    hr = readfunction(document, filename, pageindex);
                }
                catch (Exception e) {document.RaiseGenericError("vdDocument.Open", e.Message);  hr = 3; clear = true; }
                finally
                {
                    // The finally block restores the flags and stacks on success and failure
                    // alike; the document is cleared only afterwards, and only when the reader
                    // threw.
                    document.Openflags = prevOpenFlags;
                    document.FreezeActionsStack.Pop();
                    document.UndoHistory.PopEnable();
                }
                if (clear) document.ClearAll();
                return hr;
            }
        }
        /// <summary>
        /// Gets the page count of a pdf file.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="pdffilename"></param>
        /// <returns></returns>
        public static int PDFGetPageCount(vdDocument document, string pdffilename)
        {
            // Returns -1 for failed validation, a missing export or an exception, but 0 when the
            // module cannot be loaded.
            lock (document.SyncRoot)
            {
                int ret = -1;
                if (!Validate())
                {
                    document.RaiseGenericError("PDFGetPageCount", "Unsupported File Format"); return -1;
                }
                if (documentConverter.UseMono)
                {
                    try { ret = documentConverter.lnx_PDF_GetPageCount(pdffilename); }
                    catch (Exception e) { document.RaiseGenericError("PDFGetPageCount", e.Message); }
                    return ret;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewPDFModule();
                if (moduleptr == IntPtr.Zero) 
                {document.RaiseGenericError("PDFGetPageCount", "Missing Libraries"); return 0;}
                                
                String functionname = "PDF_GetPageCount";
                IntPtr readfunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (readfunctionPtr == IntPtr.Zero) return -1;
                PDF_GetPageCount readfunction = (PDF_GetPageCount)Marshal.GetDelegateForFunctionPointer(readfunctionPtr, typeof(PDF_GetPageCount));

                try
                {
                    ret = readfunction(pdffilename);
                }
                catch (Exception e) { document.RaiseGenericError("PDFGetPageCount", e.Message); }
                return ret;
            }
        }

        /// <summary>
        /// Gets the Size characteristics of a pdf page.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="pdffilename"></param>
        /// <param name="index"></param>
        /// <returns></returns>
        public static double[] PDFGetPageSizeByIndex(vdDocument document, string pdffilename, int index)
        {
            // Returns { width, height } when the reader returns 0, otherwise null.
            lock (document.SyncRoot)
            {
                double[] ret = null;
                if (!Validate())
                {
                    document.RaiseGenericError("PDFGetPageSizeByIndex", "Unsupported File Format"); return null;
                }
                if (documentConverter.UseMono)
                {
                    try
                    {
                        double width = 0.0, height = 0.0;
                        if (documentConverter.lnx_PDF_GetPageSizeByIndex(pdffilename, index, ref width, ref height) == 0)
                            ret = new double[] { width, height };
                    }
                    catch (Exception e) { document.RaiseGenericError("PDFGetPageSizeByIndex", e.Message); }
                    return ret;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewPDFModule();
                if (moduleptr == IntPtr.Zero) 
                {document.RaiseGenericError("PDFGetPageSizeByIndex", "Missing Libraries"); return null;}
               
                String functionname = "PDF_GetPageSizeByIndex";
                IntPtr readfunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (readfunctionPtr == IntPtr.Zero) return null;
                PDF_GetPageSizeByIndex readfunction = (PDF_GetPageSizeByIndex)Marshal.GetDelegateForFunctionPointer(readfunctionPtr, typeof(PDF_GetPageSizeByIndex));
                try
                {
                    double width = 0.0, height = 0.0;
                    if (readfunction(pdffilename, index, ref width, ref height) == 0)
                        ret = new double[] { width, height };
                }
                catch (Exception e) { document.RaiseGenericError("PDFGetPageSizeByIndex", e.Message);}
                return ret;
            }
        }
        /// <summary>
        /// Gets the preview image of a pdf page.
        /// </summary>
        /// <param name="document"></param>
        /// <param name="pdffilename"></param>
        /// <param name="pageid"></param>
        /// <param name="width"></param>
        /// <param name="height"></param>
        /// <returns></returns>
        public static Bitmap PDFPageBitmapPreview(vdDocument document, String pdffilename, int pageid, int width, int height)
        {
            // Renders one page into a new 24-bit RGB bitmap of the requested size; the bitmap is
            // returned only when the renderer returns 0.
            lock (document.SyncRoot)
            {
                Bitmap bitmap = null;
                if (!Validate())
                {
                    document.RaiseGenericError("PDFPageBitmapPreview", "Unsupported File Format");
                    return null;
                }
                if (documentConverter.UseMono)
                {
                    try
                    {
                        Bitmap bmp = new Bitmap(width, height);
                        // LockBits exposes Scan0 and Stride so the native renderer writes pixels
                        // straight into the bitmap's buffer; UnlockBits follows before the bitmap
                        // is handed back.
                        BitmapData bdata = bmp.LockBits(new Rectangle(0,0,bmp.Width,bmp.Height), ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb);
                        int ret = documentConverter.lnx_PDF_RenderPageToBitmap(pdffilename, pageid, bmp.Width, bmp.Height, bdata.Scan0, bdata.Stride);
                        bmp.UnlockBits(bdata);
                        if (ret == 0) bitmap = bmp;
                    }
                    catch (Exception e) { document.RaiseGenericError("PDFPageBitmapPreview", e.Message); }
                    return bitmap;
                }
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewPDFModule();
                if (moduleptr == IntPtr.Zero) 
                {document.RaiseGenericError("PDFPageBitmapPreview", "Missing Libraries"); return null;}
                String functionname = "PDF_RenderPageToBitmap";
                IntPtr readfunctionPtr = Kernel32.GetProcAddress(moduleptr, functionname); if (readfunctionPtr == IntPtr.Zero) return bitmap;
                PDF_RenderPageToBitmap readfunction = (PDF_RenderPageToBitmap)Marshal.GetDelegateForFunctionPointer(readfunctionPtr, typeof(PDF_RenderPageToBitmap));

                try
                {
                    Bitmap bmp = new Bitmap(width, height);
                    BitmapData bdata = bmp.LockBits(new Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb);
                    int hr = readfunction(pdffilename, pageid, bmp.Width, bmp.Height, bdata.Scan0, bdata.Stride);
                    bmp.UnlockBits(bdata);
                    if (hr == 0) bitmap = bmp;
                }
                catch (Exception e) {document.RaiseGenericError("PDFPageBitmapPreview", e.Message); }
                return bitmap;
            }
        }
        #endregion

        /// <summary>
        /// Creates a vdDocument object from ole image file
        /// </summary>
        /// <param name="document"></param>
        /// <param name="dxfbytes"></param>
        /// <param name="width"></param>
        /// <param name="height"></param>
        /// <returns></returns>
        public unsafe static vdImageDef OleBytesToImageBytes(vdDocument document, ByteArray dxfbytes, double width, double height)
        {
            // Turns OLE bytes into a new image definition. On the alternative route it is built
            // here under a unique name derived from OLE2DXF, while on Windows the export builds
            // the object itself. Locks the shared object, not the document.
            lock (lockThreadObj)
            {
                if (!Validate()) return null;
                if (documentConverter.UseMono)
                {
                    try
                    {
                        vdImageDef ret = null;
                        byte[] mdata = dxfbytes.ToByteArray();
                        // The input is copied into unmanaged memory for the call and freed right
                        // after it.
                        IntPtr data1 = Marshal.AllocCoTaskMem(mdata.Length);
                        Marshal.Copy(mdata, 0, data1, mdata.Length);
                        IntPtr ptr = IntPtr.Zero;
                        int datasize = 0;
                        int parsed = documentConverter.lnx_OleBytesToImageBytes(data1, mdata.Length, ref width, ref height, ref ptr, ref datasize);
                        Marshal.FreeCoTaskMem(data1);
                        if (ptr != IntPtr.Zero)
                        {
                            ByteArray mybytes = null;
                            // Result code 0 means the buffer already holds image bytes, which are
                            // copied byte by byte.
                            if (parsed == 0)
                            {
                                mybytes = new ByteArray();
                                byte* bytes1 = (byte*)ptr;
                                for (int js = 0; js < datasize; js++)
                                    mybytes.AddItem(bytes1[js]);
                            }
                            else if (parsed == 1)
                            {
                                // Result code 1 means the buffer holds a metafile, which is drawn
                                // on a white bitmap and stored as BMP bytes; any other code leaves
                                // mybytes null, so no image is returned.
                                MemoryStream oleMS = new MemoryStream();
                                byte[] bb = new byte[datasize];
                                Marshal.Copy(ptr, bb, 0, datasize);
                                oleMS.Write(bb, 0, datasize);
                                oleMS.Flush();
                                oleMS.Seek(0, SeekOrigin.Begin);
                                try 
                                {
                                    using (Metafile olemtf = new Metafile(oleMS))
                                    {
                                        MetafileHeader ss = olemtf.GetMetafileHeader();
                                        // With DpiX = DpiY = 96 and a metafile width of 960, scale
                                        // is 1 and the bitmap width is (int)(1 * 960 / 96 * 100) =
                                        // 1000.
                                        float scale = ss.DpiX / 96.0F;
                                        using (Bitmap bmp = new Bitmap((int)(scale * olemtf.Width / ss.DpiX * 100F),
                                            (int)(scale * olemtf.Height / ss.DpiY * 100F)))
                                        {
                                            using (Graphics gr = Graphics.FromImage(bmp))
                                            {
                                                gr.Clear(Color.White);
                                                gr.ScaleTransform(scale, scale);
                                                gr.DrawImage(olemtf, 0, 0);
                                            }
                                            MemoryStream mbb = new MemoryStream();
                                            bmp.Save(mbb, ImageFormat.Bmp);
                                            mybytes = new ByteArray(mbb.ToArray());
                                        }
                                    }
                                }
                                catch(Exception e) { document.RaiseGenericError("OleBytesToImageBytes",e.Message); }
                            }
                            // The native buffer is freed for both result codes once its content
                            // has been copied.
                            documentConverter.lnx_FreeMemory(ptr);
                            if (mybytes != null)
                            {
                                ret = new vdImageDef(document)
                                {
                                    Name = document.Images.getUniqueTableName("OLE2DXF")
                                };
                                ret.InternalSetBytes(mybytes);
                            }
                            return ret;
                        }
                        return null;
                    }
                    catch { }
                    return null;
                }
                // Windows route: the export returns a COM object, and a result of any other type
                // becomes null through the as cast.
                Object souldBeNull = null;
                IntPtr moduleptr = IntPtr.Zero;
                moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) return null;
                IntPtr readfunctionPtr = Kernel32.GetProcAddress(moduleptr, "OleBytesToImageBytes"); if (readfunctionPtr == IntPtr.Zero) return null;
                OleBytesToImageBytesFunc readfunction = (OleBytesToImageBytesFunc)Marshal.GetDelegateForFunctionPointer(readfunctionPtr, typeof(OleBytesToImageBytesFunc));
                try
                {
                    souldBeNull = readfunction(document, dxfbytes, width, height);
                }
                catch { souldBeNull = null; }
                return souldBeNull as vdImageDef;
            }

        }
        /// <summary>
        /// Creates an ole image bytes of a vdImage object.
        /// </summary>
        /// <param name="image"></param>
        /// <returns></returns>
        public unsafe static ByteArray OleBytesFromImageBytes(vdImage image)
        {
            // Produces OLE bytes for an image; the alternative route needs a valid image
            // definition and sends its bytes with the insertion point and size.
            lock (lockThreadObj)
            {
                if (!Validate()) return null;
                if (documentConverter.UseMono)
                {
                    try
                    {
                        if (image.ImageDefinition != null && image.ImageDefinition.IsImageValid())
                        {
                            byte[] mdata = image.ImageDefinition.InternalGetBytes().ToByteArray();
                            IntPtr data1 = Marshal.AllocCoTaskMem(mdata.Length);
                            Marshal.Copy(mdata, 0, data1, mdata.Length);
                            IntPtr ptr = IntPtr.Zero;
                            int datasize = 0;
                            double w = image.Width, h = image.Height;
                            int parsed = documentConverter.lnx_OleBytesFromImageBytes(data1, mdata.Length, image.InsertionPoint.x, image.InsertionPoint.y, image.InsertionPoint.z, w, h, ref ptr, ref datasize);

                            if (ptr != IntPtr.Zero)
                            {
                                ByteArray mybytes = null;
                                mybytes = new ByteArray();
                                byte* bytes1 = (byte*)ptr;
                                for (int js = 0; js < datasize; js++)
                                    mybytes.AddItem(bytes1[js]);
                                documentConverter.lnx_FreeMemory(ptr);
                                // After a successful conversion the definition's name is recorded
                                // in the image's extended properties under VD_IMAGEDEF_NAME.
                                image.XProperties["VD_IMAGEDEF_NAME"] = image.ImageDefinition.Name;
                                return mybytes;
                            }
                        }
                    }
                    catch { }
                    return null;
                }
                IntPtr moduleptr = IntPtr.Zero; ByteArray bytes = null;
                moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) return null;
                IntPtr writefunctionPtr = Kernel32.GetProcAddress(moduleptr, "OleBytesFromImageBytes"); if (writefunctionPtr == IntPtr.Zero) return null;
                OleBytesFromImageBytesFunc writefunction = (OleBytesFromImageBytesFunc)Marshal.GetDelegateForFunctionPointer(writefunctionPtr, typeof(OleBytesFromImageBytesFunc));
                try
                {
                    // The export fills this empty ByteArray; a false return discards it.
                    bytes = new ByteArray();
                    if (!writefunction(image, bytes))
                        bytes = null;
                }
                catch { bytes = null; }
                return bytes;
            }
        }

        /// <summary>
        /// Creates a proxy objects from acis data.
        /// </summary>
        /// <param name="data"></param>
        /// <returns></returns>
        public static byte[] AcisDataToProxyRecords(MiviTro.Generics.vdArray<byte[]> data)
        {
            // Joins the SAT lines into one buffer with CR LF after each and converts it to proxy
            // records through the native library. Returns null on failed validation, a missing
            // module or export, or a null native result.
            lock (lockThreadObj)
            {
                if (!Validate()) return null;
                int length = 0;
                // Two passes: first size the buffer, so lines of 5 and 3 bytes need 5+2+3+2 = 12
                // bytes, then copy each line followed by 0x0D 0x0A.
                foreach (byte[] record in data)
                    length += record.Length + 2;
                byte[] satData = new byte[length];
                length = 0;
                foreach (byte[] byteArr in data)
                {
                    foreach (byte byt in byteArr)
                    {
                        satData[length] = byt;
                        length++;
                    }
                    satData[length] = 0x0D; length++;
                    satData[length] = 0x0A; length++;
                }
                byte[] bytes = null;
                IntPtr ptr = IntPtr.Zero;
                if (documentConverter.UseMono)
                {
                    int dataSize = 0;
                    // The alternative route returns the size by reference; the buffer is copied
                    // before it is freed, and a zero pointer yields null.
                    ptr = documentConverter.lnx_ACISDataToProxy(satData, satData.Length, ref dataSize);
                    if (ptr != IntPtr.Zero)
                    {
                        bytes = new byte[dataSize];
                        Marshal.Copy(ptr, bytes, 0, dataSize);
                        try { documentConverter.lnx_FreeMemory(ptr); }
                        catch { }
                    }
                }
                else
                {
                    IntPtr moduleptr = IntPtr.Zero;
                    moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) return null;
                    IntPtr convertfunctionPtr = Kernel32.GetProcAddress(moduleptr, "ACISDataToProxy"); if (convertfunctionPtr == IntPtr.Zero) return null;
                    ACISDataToProxyFunc convertfunction = (ACISDataToProxyFunc)Marshal.GetDelegateForFunctionPointer(convertfunctionPtr, typeof(ACISDataToProxyFunc));
                    try
                    {
                        // The Windows route returns a handle, which is copied with HandleToBytes
                        // and released with GlobalFree; an exception yields null.
                        ptr = convertfunction(satData, satData.Length);
                        if (ptr == IntPtr.Zero) return null;
                        bytes = Kernel32.HandleToBytes(ptr);
                        Kernel32.GlobalFree(ptr);
                    }
                    catch { bytes = null; }
                }
                return bytes;
            }
        }

        /// <summary>
        /// Sends tolerance text with its insertion point, normal and direction vectors, colors as
        /// 32-bit integers, text height, scale factor and dimension-line color to the native
        /// library. Returns the proxy record bytes, or null on any failure, using the same two
        /// routes and buffer handling as AcisDataToProxyRecords.
        /// </summary>
        public static byte[] ToleranceDataToProxyRecords(string text, gPoint inspt, Vector normal, Vector direction,
           vdColor TextColor, double TextHeight, double ScaleFactor, vdColor DimLineColor)
        {
            lock (lockThreadObj)
            {
                if (!Validate()) return null;
                byte[] bytes = null;
                IntPtr ptr = IntPtr.Zero;
                if (documentConverter.UseMono)
                {
                    int dataSize = 0;
                    ptr = documentConverter.lnx_ToleranceDataToProxy(text,
                                  inspt.x, inspt.y, inspt.z,
                                  normal.x, normal.y, normal.z,
                                  direction.x, direction.y, direction.z,
                                  TextColor.ToInt32(),
                                  TextHeight, ScaleFactor, DimLineColor.ToInt32(), ref dataSize);
                    if (ptr != IntPtr.Zero)
                    {
                        bytes = new byte[dataSize];
                        Marshal.Copy(ptr, bytes, 0, dataSize);
                        try { documentConverter.lnx_FreeMemory(ptr); }
                        catch { }
                    }
                }
                else
                {
                    IntPtr moduleptr = IntPtr.Zero;
                    moduleptr = GetNewDwgModule(); if (moduleptr == IntPtr.Zero) return null;
                    IntPtr convertfunctionPtr = Kernel32.GetProcAddress(moduleptr, "ToleranceDataToProxy"); if (convertfunctionPtr == IntPtr.Zero) return null;
                    ToleranceDataToProxyFunc convertfunction = (ToleranceDataToProxyFunc)Marshal.GetDelegateForFunctionPointer(convertfunctionPtr, typeof(ToleranceDataToProxyFunc));
                    IntPtr dataHandle = IntPtr.Zero;
                    try
                    {
                        dataHandle = convertfunction(text,
                                        inspt.x, inspt.y, inspt.z,
                                        normal.x, normal.y, normal.z,
                                        direction.x, direction.y, direction.z,
                                        TextColor.ToInt32(),
                                        TextHeight, ScaleFactor, DimLineColor.ToInt32());
                        if (dataHandle == IntPtr.Zero) return null;
                        bytes = Kernel32.HandleToBytes(dataHandle);
                        Kernel32.GlobalFree(dataHandle);
                    }
                    catch { bytes = null; }

                }
                return bytes;
            }
        }        
    }
}
