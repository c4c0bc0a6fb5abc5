/*
 * Collects small utilities, several of them exposed to COM. ProgressMeter keeps a stack of nested
 * jobs: start pushes a job and stop pops it. Progress and SetProgressBarPercent advance only the
 * top job, and OnProgress fires only when the reported value has moved by more than a threshold
 * shared by every meter. Reflections loads optional assemblies by file name and calls their static
 * methods, returning a fixed fallback value when a method cannot be found. vdDocumentComInterops
 * forwards a document's PDF calls to Reflections and turns preview bitmaps into OLE pictures
 * through BitmapToComPicture, while GlobalUtilities forwards string, path, registry, font and date
 * helpers to COM callers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Drawing;
using System.IO;

using System.Runtime.InteropServices;

namespace MiviTro.Professional.Utilities
{
	/// <summary>
	/// A class to handle progress on an action.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(IProgressMeter))]
    [ComSourceInterfaces(typeof(IProgressMeterEvents))]
    [Guid("2EC1BF4D-D1AD-4986-82F3-FC5D911473E2")]

    public sealed class ProgressMeter : MiviTro.Serialize.BaseObject, IProgressMeter
	{
        #region IProgressMeter Members

        private bool mRaiseOnPaint = false;

        /// <summary>
        /// Use it to raise progress events on paint.
        /// </summary>
        public bool RaiseOnPaint { get => mRaiseOnPaint; set => mRaiseOnPaint = value; }
		/// <summary>
		/// An event that is raised each time the progress percentage is changed.
		/// </summary>
		public event ProgressEventHandler OnProgress;
		/// <summary>
		/// An event that is raised when progress is started.
		/// </summary>
		public event ProgressStartEventHandler OnProgressStart;
		/// <summary>
		/// An event that is raised when progress is closed.
		/// </summary>
		public event ProgressStopEventHandler OnProgressStop;
        #endregion

        /// <summary>
        /// Chooses the threshold stored by SetEventFirePercent: Always stores 0 and Default stores
        /// 0.7.
        /// </summary>
        [ComVisible(true)]
        public enum EventFirePercent_Flag
        {
           
            Always = 0, 
		   
            Default = 1 

        }

        /// <summary>
        /// Nested jobs, with the active one on top; start pushes and stop pops, and every other
        /// member reads or changes only the top job through props.
        /// </summary>
        private Stack<ProgressMeterProps> mProps = new Stack<ProgressMeterProps>();

        private const Double Default_EventFirePercent = 0.7;
		/// <summary>
		/// Static, so a call to SetEventFirePercent changes the threshold for every ProgressMeter
		/// in the process, including meters whose jobs are already running.
		/// </summary>
		private static Double m_EventFirePercent = Default_EventFirePercent;
		/// <summary>
		/// The constructor...
		/// </summary>
		public ProgressMeter()
		{
        
        }
		/// <summary>
		/// IsEmpty as flag property.
		/// </summary>
		public bool IsEmpty
		{
			get
			{ 
				// True when no job has been started, or when every started job has been stopped.
				return (props == null); 
			}
		}

		private ProgressMeterProps props
		{
			get
			{
				// Peek throws on an empty stack, so the empty case returns null instead; every
				// caller tests props for null before use.
				if (mProps.Count == 0) return null;
				return mProps.Peek();
			}
		}

        /// <summary>
		/// Reads the current Job description.
		/// </summary>
		public string JobDescription
		{
			get
			{
				// With no active job the description is empty rather than null, and events raised
				// then receive that empty string.
				if (props == null) return "";
				return props.mJobDescription;
			}
		}

     
		/// <summary>
		/// Raises the OnProgress event if it is defined.
		/// </summary>
		/// <param name="percent">The current percentage.</param>
		private void RaiseProgress(long percent)
		{
			// The current top job's description is sent with the value, so handlers see the name
			// of the innermost job.
			if (OnProgress != null) 
				OnProgress(this, percent, JobDescription);
		}

		/// <summary>
		/// Finishes the progresses and clears our progress stack.
		/// </summary>
		public void Clear()
		{

			// Nothing to stop, so no OnProgressStop is raised for an empty meter.
			if (mProps == null || mProps.Count == 0)
				return;

			do
			{
				// Each pass pops one job and raises OnProgressStop for it, innermost first, until
				// the stack is empty. For three nested jobs, three stop events fire, and the last
				// one also raises OnProgress with 0.
				stop();
			}
			while (mProps.Count > 0);
		}

        /// <summary>
        /// Starts a new Progress metering.
        /// </summary>
        /// <remarks>
        /// Raises the OnProgressStart event, if it is defined.
        /// </remarks>
        /// <param name="jobDescription">It is the Job Name.</param>
        /// <param name="maxLimit">It is the step limit for this job.</param>
        public void start(string jobDescription, long maxLimit)
        {
            // props is read before Push, so the new job receives the job that was on top until
            // now, or null for the first job.
            mProps.Push(new ProgressMeterProps(jobDescription, maxLimit, props));

            if (OnProgressStart != null)
                OnProgressStart(this, jobDescription, maxLimit);

            // Only the outermost job reports 0 to listeners; starting a nested job leaves the last
            // reported value in place.
            if (mProps.Count == 1) RaiseProgress(0);
        }

        /// <summary>
        /// Stops a Progress metering.
        /// </summary>
        /// <remarks>
        /// Raises the OnProgressStop event, if it is defined.
        /// </remarks>
        public void stop()
		{
            string jobDescription = "";
            // With no job nothing is popped, but OnProgressStop is still raised, with an empty
            // description.
            if (props != null)
            {
                // Read before Pop, because afterwards JobDescription would return the parent job's
                // name.
                jobDescription = JobDescription;
                // Clears the last reported position of the job being removed.
                props.m_MeterOld = 0;
                // Ending the outermost job reports 0 to listeners; ending a nested job raises no
                // progress event.
                if (mProps.Count == 1) RaiseProgress(0);
                mProps.Pop();
            }
			if (OnProgressStop != null) 
				OnProgressStop(this, jobDescription);
		}

		/// <summary>
		/// Sets the current progress as a fraction of the limit.
		/// </summary>
		/// <param name="percent">The part that have been processed. It is between 0 and 1</param>
		public void SetProgressBarPercent(double percent)
		{
            // Ignored when no job is active.
            if (props == null) return;

			// The cast truncates toward zero. Example: percent 0.5 with limit 200 gives 100 and
			// the decrement gives 99. Progress then increments it back to 100 before testing the
			// threshold, so the position lands on the requested fraction. Values above 1 are
			// clamped to the limit by Progress.
			props.m_MeterCurrent = (long)(percent * props.MeterLimit);
			props.m_MeterCurrent--;

			Progress();
		}

		/// <summary>
		/// Reads or Sets the current limit.
		/// </summary>
		public long MeterLimit
		{
			set 
			{
                // Setting a limit with no active job does nothing, and the getter then returns 0.
                if (props == null) return;

				props.MeterLimit = value;
			}
			get 
			{
                if (props == null) return 0;

                return props.MeterLimit;
			}
		}

		/// <summary>
		/// Readonly. Reads the current position.
		/// </summary>
		public long CurrentPosition
		{
			get 
			{
                if (props == null) return 0;

				return props.m_MeterCurrent; 
			}
		}

		/// <summary>
		/// Sets the minimum change of the progress percentage that raises the OnProgress event. Always raises it on every change, Default uses 0.7.
		/// </summary>
		/// <param name="flag">The firing mode.</param>
        public static void SetEventFirePercent(EventFirePercent_Flag flag)
        {
            // Any value other than Always falls back to 0.7.
            if (flag == EventFirePercent_Flag.Always)
				m_EventFirePercent = 0;
			else
				m_EventFirePercent = Default_EventFirePercent;
		}

		/// <summary>
		/// Sets the next position to continue the next progress step.
		/// </summary>
		public void Progress()
		{
            // Ignored when no job is active.
            if (props == null) return;

            // Advances one step and clamps at MeterLimit, so extra calls after the end keep the
            // position at the limit.
            props.m_MeterCurrent ++;
            props.m_MeterCurrent = Math.Min(props.m_MeterCurrent, props.MeterLimit);

            // The new position and the last reported one both go through the job's GetProgress, so
            // the threshold is compared in the same units the event reports.
            Double percent = props.GetProgress(props.m_MeterCurrent);
            Double percentOld = props.GetProgress(props.m_MeterOld);
            
            // The test is strictly greater: with the Always threshold of 0 any forward move fires,
            // while an unchanged position never does. With 0.7, small moves add up until their sum
            // passes it, because m_MeterOld moves only when an event fires.
            if (percent - percentOld > m_EventFirePercent)
            {
                props.m_MeterOld = props.m_MeterCurrent;

                // Reaching the limit resets both positions to 0, so the next Progress call starts
                // a new cycle. The event raised below still carries the value computed for the
                // limit.
                if (props.m_MeterOld >= props.MeterLimit)
                {
                    props.m_MeterCurrent = 0;
                    props.m_MeterOld = 0;
                }

                // The cast to long drops the fractional part of the reported value.
                RaiseProgress((long)percent);
            }
        }



    }

    /// <summary>
    /// Wraps a GDI bitmap handle in an OLE picture object, so that a System.Drawing.Bitmap can be
    /// handed to COM clients as an IPictureDisp.
    /// </summary>
    internal static class BitmapToComPicture
    {
        /// <summary>
        /// Values of the OLE PICTYPE enumeration, written into the picType field of the picture
        /// description.
        /// </summary>
        private enum PICTYPE
        {
            PICTYPE_UNINITIALIZED = -1,
            PICTYPE_NONE = 0,
            PICTYPE_BITMAP = 1,
            PICTYPE_METAFILE = 2,
            PICTYPE_ICON = 3,
            PICTYPE_ENHMETAFILE = 4
        }

        /// <summary>
        /// The OLE IPictureDisp dispatch interface, declared so that OleCreatePictureIndirect can
        /// be asked for it by its interface id.
        /// </summary>
        [ComImport, Guid("7BF80981-BF32-101A-8BBB-00AA00300CAB"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
        interface IPictureDisp
        {
            IntPtr Handle { get; }
            IntPtr HPal { get; }
            Int16 PictureType { get; }
            int Width { get; }
            int Height { get; }
            void Render(
                IntPtr hdc,
                int x, int y,
                int cx, int cy,
                int xSrc, int ySrc,
                int cxSrc, int cySrc);
        }

        /// <summary>
        /// With PreserveSig false, a failing HRESULT becomes a thrown exception and the interface
        /// is returned as the result. AsAny marshals the PICTDESCbmp class by its sequential
        /// layout.
        /// </summary>
        [DllImport("oleaut32", EntryPoint = "OleCreatePictureIndirect", PreserveSig = false)]
        static extern IPictureDisp OleCreateIPictureDispIndirect(
            [MarshalAs(UnmanagedType.AsAny)] object pictdesc,
            ref Guid iid,
            bool fOwn);

        
        /// <summary>
        /// Laid out like the native PICTDESC structure: size, type, a handle slot, a palette handle
        /// and one trailing int that is counted in cbSizeOfStruct.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        private class PICTDESCbmp
        {
            internal int cbSizeOfStruct;
            internal int picType;
            internal IntPtr hbitmap;
            internal IntPtr hpalette;
            internal int unused;
            public PICTDESCbmp(IntPtr iconhandle)
            {
                // The native call reads the structure size from this field, so it is taken from
                // the marshalled layout.
                cbSizeOfStruct = Marshal.SizeOf(typeof(PICTDESCbmp));
                picType = (int)PICTYPE.PICTYPE_ICON;
                hbitmap = IntPtr.Zero;
                hpalette = IntPtr.Zero;
                // The icon handle goes into the same slot as a bitmap handle, since the native
                // structure overlays them.
                hbitmap = iconhandle;
            }

            public PICTDESCbmp(Bitmap bitmap)
            {
                cbSizeOfStruct = Marshal.SizeOf(typeof(PICTDESCbmp));
                picType = (int)PICTYPE.PICTYPE_BITMAP;
                hbitmap = IntPtr.Zero;
                hpalette = IntPtr.Zero;
                // GetHbitmap creates a new GDI bitmap handle; a null bitmap leaves the handle
                // zero.
                hbitmap = bitmap == null ? IntPtr.Zero : bitmap.GetHbitmap();
            }
        }

        public static object BitmapToIPictureDisp(Bitmap bmp)
        {
            PICTDESCbmp pictDesc = new PICTDESCbmp(bmp);
            Guid guid = typeof(IPictureDisp).GUID;
            // fOwn true hands ownership of the handle to the new picture, so the GDI bitmap from
            // GetHbitmap is freed when the picture is released rather than here.
            return OleCreateIPictureDispIndirect(pictDesc, ref guid, true);
        }
    }

    /// <summary>
    /// Serves PDF helpers for one document to COM callers by forwarding each call, together with
    /// that document, to Reflections.
    /// </summary>
    internal class vdDocumentComInterops: IvdDocumentComInterops
    {
        MiviTro.Professional.vdObjects.vdDocument mdocument;

        public vdDocumentComInterops(MiviTro.Professional.vdObjects.vdDocument document)
        {
            mdocument = document;
        }

        public double[] PDFGetPageSizeByIndex(string pdffilename, int index)
        {
            return Reflections.PDFGetPageSizeByIndex(mdocument, pdffilename, index);
        }

        public int PDFNumPages(string fname)
        {
           return Reflections.GetPDFPages(mdocument, fname);
        }

        public int PDFOpen(string filename, int pageindex)
        {
            return Reflections.openpdf(mdocument, filename, pageindex);
        }

        public object PDFPageBitmapPreview(string pdffilename, int pageid, int width, int height)
        {
            // The returned Bitmap is converted to an OLE picture. When the PDF helper is missing,
            // the picture description carries a zero handle.
            return BitmapToComPicture.BitmapToIPictureDisp(Reflections.PDFPageBitmapPreview(mdocument, pdffilename, pageid, width, height));
        }
    }

    /// <summary>
    /// Looks up static methods in optional assemblies at run time and invokes them, returning a
    /// fixed fallback whenever the lookup yields null.
    /// </summary>
    internal static class Reflections
    {

        private static MethodInfo getDynamicStaticMethod(string assemblyDllName, string MethodClassObjectType, string StaticMethodName)
        {
            // Yields null when the method cannot be resolved, and every caller in this class tests
            // for null before invoking.
            return MiviTro.Serialize.Activator.getDynamicStaticMethod(assemblyDllName, MethodClassObjectType, StaticMethodName);
        }

        public static bool OpenVDF_ConversionUtilities_IsVDISupported()
        {
            MethodInfo method = getDynamicStaticMethod("OpenVDF.dll", "OpenVDF.ConversionUtilities", "IsVDISupported");
            // A static method is invoked with null as its target. The result is converted to bool,
            // and a missing method counts as unsupported.
            return method != null && Convert.ToBoolean(method.Invoke(null, null));
        }

        public static bool vdxFcnv_ConversionUtilities_Validate(string methodName)
        {
            MethodInfo method = getDynamicStaticMethod("vdxFcnv.dll", "vdxFcnv.ConversionUtilities", "Validate");
            return method != null && Convert.ToBoolean(method.Invoke(null, null));

        }

        public static bool IsSupportedIFCExtension(string fileName)
        {
            MethodInfo method = getDynamicStaticMethod("MiviTro.Advanced.dll", "MiviTro.Advanced.IFCManager", "IsIFCExtension");
            return method != null && Convert.ToBoolean(method.Invoke(null, new object[] { fileName }));
        }

        public static string[] IFCDefaultOpenDialogFilter()
        {
            MethodInfo method = getDynamicStaticMethod("MiviTro.Advanced.dll", "MiviTro.Advanced.IFCManager", "DefaultOpenDialogFilter");
            if (method != null)
                return method.Invoke(null, null) as String[];

            return null;

        }

        public static string IFCDefaultSaveDialogFilter(out string filterVersion)
        {
            filterVersion = null;
            MethodInfo method = getDynamicStaticMethod("MiviTro.Advanced.dll", "MiviTro.Advanced.IFCManager", "DefaultSaveDialogFilter");
            if (method != null)
            {
                // Invoke writes out and ref results back into the argument array, so the filter
                // version is read from the array after the call.
                object[] empty = new object[] { filterVersion };
                String filter = method.Invoke(null, empty).ToString();
                if (empty[0] != null)
                    filterVersion = empty[0].ToString();
                
                return filter;
            }

            return null;
        }

        public static bool SaveUnknownFileName(MiviTro.Professional.vdObjects.vdDocument doc, string filename)
        {
            // IFC file names go to the IFC manager, and every other name goes to the general
            // open/save helper. In both cases a missing method makes the call return false.
            if (IsSupportedIFCExtension(filename))
            {
                MethodInfo method = getDynamicStaticMethod("MiviTro.Advanced.dll", "MiviTro.Advanced.IFCManager", "Save");
                return method != null && Convert.ToBoolean(method.Invoke(null, new object[] { doc, filename }));
            }

            MethodInfo method2 = getDynamicStaticMethod("talveRia.dll", "vdxFiles.OpenSave", "Save");
            return method2 != null && Convert.ToBoolean(method2.Invoke(null, new object[] { doc, filename }));           
        }

        public static bool LoadUnknownFileName(MiviTro.Professional.vdObjects.vdDocument doc, string filename)
        {
            if (IsSupportedIFCExtension(filename))
            {
                MethodInfo method = getDynamicStaticMethod("MiviTro.Advanced.dll", "MiviTro.Advanced.IFCManager", "Open");
                return method != null && Convert.ToBoolean(method.Invoke(null, new object[] { doc , filename}));
            }

            MethodInfo method2 = getDynamicStaticMethod("talveRia.dll", "vdxFiles.OpenSave", "Open");
            return method2 != null && Convert.ToBoolean(method2.Invoke(null, new object[] { doc, filename }));
        }

         public static int GetPDFPages(MiviTro.Professional.vdObjects.vdDocument doc, string fname)
        {
            MethodInfo method = getDynamicStaticMethod("vdxFcnv.dll", "vdxFcnv.ConversionUtilities", "PDFGetPageCount");
            if (method != null)
                return Convert.ToInt32(method.Invoke(null, new object[] { doc, fname }));

            // -1 stands for a missing converter.
            return -1;
        }

        public static Bitmap PDFPageBitmapPreview(MiviTro.Professional.vdObjects.vdDocument document, string pdffilename, int pageid, int width, int height)
        {
            MethodInfo method = getDynamicStaticMethod("vdxFcnv.dll", "vdxFcnv.ConversionUtilities", "PDFPageBitmapPreview");
            if (method != null)
                return method.Invoke(null, new object[] { document, pdffilename, pageid, width, height }) as Bitmap;

            return null;

        }

        public static int openpdf(MiviTro.Professional.vdObjects.vdDocument document, string filename, int pageindex)
        {
            MethodInfo method = getDynamicStaticMethod("vdxFcnv.dll", "vdxFcnv.ConversionUtilities", "openpdf");
            if (method != null)
                return Convert.ToInt32(method.Invoke(null, new object[] { document, filename, pageindex }));

            return -1;
        }

        public static double[] PDFGetPageSizeByIndex(MiviTro.Professional.vdObjects.vdDocument document, string pdffilename, int index)
        {
            MethodInfo method = getDynamicStaticMethod("vdxFcnv.dll", "vdxFcnv.ConversionUtilities", "PDFGetPageSizeByIndex");
            if (method != null)
                return method.Invoke(null, new object[] { document, pdffilename, index }) as double[];

            return null;
        }

        public static int ImportPrintStyle(MiviTro.Professional.vdObjects.IvdPrintStyleTable printstyle, string name)
        {
            MethodInfo method = getDynamicStaticMethod("vdxFcnv.dll", "vdxFcnv.ConversionUtilities", "ImportPrintStyle");
            if (method != null)
                return Convert.ToInt32(method.Invoke(null, new object[] { printstyle, name }));

            // A missing converter returns 1 here, unlike the -1 fallback of the PDF helpers.
            return 1;
        }

        public static int ExportPrintStyle(MiviTro.Professional.vdObjects.IvdPrintStyleTable printstyle, string DirectoryName)
        {
           MethodInfo method = getDynamicStaticMethod("vdxFcnv.dll", "vdxFcnv.ConversionUtilities", "ExportPrintStyle");
            if (method != null)
                return Convert.ToInt32(method.Invoke(null, new object[] { printstyle, DirectoryName }));

            return 1;
        }

        public static MemoryStream SaveToMemoryStream(MiviTro.Professional.vdObjects.vdDocument document, string fileTypeExtension)
        {
            // IFC formats are written by SaveAs to a temporary file and read back into memory.
            // Other formats are serialized by the external helper.
            if (IsSupportedIFCExtension(fileTypeExtension))
            {
                // GetTempFileName creates an empty file with a unique name. It is deleted, and
                // only its base name is reused with fileTypeExtension, so SaveAs chooses the
                // format from that extension.
                string tempfile = System.IO.Path.GetTempFileName();
                System.IO.File.Delete(tempfile);
                // fileTypeExtension is appended as given, with no separator added.
                tempfile = System.IO.Path.GetTempPath() + vdGlobals.GetFileNameWithoutExtension(tempfile) + fileTypeExtension;
                MemoryStream memStream = null;
                try
                {
                    if (document.SaveAs(tempfile))
                    {
                        int bufferSize = 4096;
                        memStream = new MemoryStream();
                        System.IO.BinaryReader rdr = new System.IO.BinaryReader(System.IO.File.OpenRead(tempfile));
                        byte[] fileBuffer;
                        // Reads 4096-byte chunks until a read returns fewer bytes, which marks the
                        // end of the file. A file whose length is a multiple of 4096 ends with one
                        // empty read.
                        do
                        {
                            fileBuffer = rdr.ReadBytes(bufferSize);
                            memStream.Write(fileBuffer, 0, fileBuffer.Length);
                        } while (fileBuffer.Length >= bufferSize);
                        // Rewound so the caller reads from the start.
                        memStream.Seek(0, 0);
                        // Closing the reader also closes the file stream, so the finally block can
                        // delete the file.
                        rdr.Close();
                    }
                }
                catch (Exception ex)
                {
                    // Failures are reported through the document and not rethrown.
                    document.RaiseGenericError("vdDocument.Save", ex.Message);
                }
                finally
                {
                    // Runs on success and on failure, so no temporary file is left behind.
                    if (System.IO.File.Exists(tempfile))
                        System.IO.File.Delete(tempfile);

                }

                // Null when SaveAs returned false.
                return memStream;
            }

            MethodInfo method = getDynamicStaticMethod("talveRia.dll", "vdxFiles.OpenSave", "SaveToMemoryStream");
            if (method != null)
                return method.Invoke(null, new object[] { document, fileTypeExtension }) as MemoryStream;
            return null;
        }

        public static bool LoadFromStream(MiviTro.Professional.vdObjects.vdDocument document, Stream stream, string fileTypeExtension)
        {
            // IFC data is copied to a temporary file with the requested extension and opened with
            // document.Open. Other formats are read by the external helper.
            if (IsSupportedIFCExtension(fileTypeExtension))
            {
                string tempfile = System.IO.Path.GetTempFileName();
                System.IO.File.Delete(tempfile);
                tempfile = System.IO.Path.GetTempPath() + vdGlobals.GetFileNameWithoutExtension(tempfile) + fileTypeExtension;
                bool ret = false;
                
                try
                {
                    int bufferSize = 4096;
                    // The stream is rewound first, so it must support seeking, and it is read from
                    // its start whatever its current position.
                    stream.Seek(0, 0);
                    System.IO.BinaryWriter wtr = new System.IO.BinaryWriter(System.IO.File.OpenWrite(tempfile));
                    // The reader is never closed, so the caller's stream stays open after the
                    // call.
                    System.IO.BinaryReader rdr = new System.IO.BinaryReader(stream);
                    Byte[] fileBuffer;
                    do
                    {
                        fileBuffer = rdr.ReadBytes(bufferSize);
                        wtr.Write(fileBuffer, 0, fileBuffer.Length);
                    } while (fileBuffer.Length >= bufferSize);

                    // The writer is closed before Open, so the file is complete and no longer held
                    // open when the document reads it.
                    wtr.Close();
                    ret = document.Open(tempfile);
                }
                catch (Exception ex)
                {
                    // The error goes to the document, and ret stays false.
                    document.RaiseGenericError("vdDocument.Open", ex.Message);
                }
                finally
                {
                    if (System.IO.File.Exists(tempfile))
                        System.IO.File.Delete(tempfile);
                }
                return ret;
            }


            MethodInfo method = getDynamicStaticMethod("talveRia.dll", "vdxFiles.OpenSave", "LoadFromStream");
            return method != null && Convert.ToBoolean(method.Invoke(null, new object[] { document, stream, fileTypeExtension }));
        }

        public static string MtextContentsToRtf(string mtextContents)
        {
            MethodInfo method = getDynamicStaticMethod("vdxFcnv.dll", "vdxFcnv.ConversionUtilities", "MtextContentsToRtf");
            if (method != null)
                return Convert.ToString(method.Invoke(null, new object[] { mtextContents }));
            // Empty string when the converter is missing.
            return "";
        }

        public static string RtfToMtextContents(string rtfContents)
        {
            MethodInfo method = getDynamicStaticMethod("vdxFcnv.dll", "vdxFcnv.ConversionUtilities", "RtfToMtextContents");
            if (method != null)
                return Convert.ToString(method.Invoke(null, new object[] { rtfContents }));
            return "";
        }

        public static int SetPdfPermissions(MiviTro.Professional.vdObjects.vdDocument document, MemoryStream pdfstream, int version)
        {
            MethodInfo method = getDynamicStaticMethod("vdxFcnv.dll", "vdxFcnv.ConversionUtilities", "SetPdfPermissions");
            if (method != null)
                return Convert.ToInt32(method.Invoke(null, new object[] { document, pdfstream, version }));

            // 0 when the converter is missing.
            return 0;
        }
    }

    internal static class TypeConverterUtilities
    {
        /// <summary>
        /// Gets the vdDocument from the context. 
        /// </summary>
        internal static Professional.vdObjects.vdDocument getDocument(System.ComponentModel.ITypeDescriptorContext context)
        {
            // Resolves the document behind a property-grid item. That is the document itself, the
            // document of a selected object, or, for a multi-selection array, the document of its
            // first element.
            if (context == null) return null;
            Professional.vdObjects.vdDocument ret = null;
            if (context.Instance is Professional.vdObjects.vdDocument)
                ret = ((Professional.vdObjects.vdDocument)context.Instance);
            else if (context.Instance is Professional.vdObjects.vdBaseObject)
                ret = ((Professional.vdObjects.vdBaseObject)context.Instance).Document;
            else if (context.Instance is Array)
            {
                // as object[] yields null for arrays of value types, which then give no document.
                object[] arr = context.Instance as object[];
                if (arr != null && arr.Length != 0 && arr[0] is Professional.vdObjects.vdBaseObject)
                    ret = ((Professional.vdObjects.vdBaseObject)arr[0]).Document;
            }
            return ret;

        }
    }

    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IGlobalUtilities))]
    [Guid("9BA70F80-F627-471C-84BD-9C5337CB9774")]
    public class GlobalUtilities: IGlobalUtilities
    {
        public const string classname = "GlobalUtilities";
        /// <summary>
        /// Splits on every occurrence of split and keeps empty pieces: "a,,b" with "," gives "a",
        /// "", "b", and "a," gives "a", "". A string without the separator comes back as a single
        /// element.
        /// </summary>
        internal static List<string> splitString(string str, string split)
        {
            List<string> ret = new List<string>();
            int l1 = split.Length;
            int last = 0;
            int lastLenght = 0;
            int lcount = 0;
            List<int> startP = new List<int>();
            List<int> lengthP = new List<int>();
            do
            {
                // The bound check keeps Substring inside str near its end. On a match, the scan
                // jumps past the separator and the next piece starts there.
                if (lcount <= (str.Length - l1) && str.Substring(lcount, l1) == split)
                {
                    startP.Add(last);
                    lengthP.Add(lastLenght);
                    lcount = lcount + l1;
                    last = lcount;
                    lastLenght = 0;
                }
                else
                {
                    lastLenght++;
                    lcount++;
                }
            } while (lcount < str.Length);
            // For an empty str the loop still runs once and counts one character. Clamping to the
            // remaining length gives one empty piece instead of an out-of-range Substring.
            lastLenght = Math.Min(lastLenght, str.Length - last);


            // The text after the last separator is always added as the final piece, even when it
            // is empty.
            startP.Add(last);
            lengthP.Add(lastLenght);

            lcount = 0;
            while (lcount < startP.Count)
            {
                ret.Add(str.Substring(startP[lcount], lengthP[lcount]));
                lcount++;
            }
            return ret;
        }

        /// <summary>
        /// Converts the specified string to one resulting string. For example if the original string contains \P command then a \r\n characters is placed in the resulting string.
        /// </summary>
        public string ConvertString(string str)
        {
            return Professional.Serialize.vdfReader.ConvertString(str);
        }

        /// <summary>
        /// Gets the user defined register value for the current user.
        /// </summary>
        public string getuservalue(string SectionName, string defaultValue)
        {
            // Reads from the current user's registry hive.
            return vdGlobals.getuservalue(Microsoft.Win32.Registry.CurrentUser, SectionName, defaultValue);
        }

        /// <summary>
        /// Writes a value in the user defined register for the current user.
        /// </summary>
        public void writeuservalue(string SectionName, string Value)
        {
            vdGlobals.writeuservalue(Microsoft.Win32.Registry.CurrentUser, SectionName, Value);
        }

        /// <summary>
        /// Gets the Directory Name of the specified path string (not including the file name).
        /// </summary>
        /// <param name="FilePath">The path of the file.</param>
        public string GetDirectoryName(string FilePath)
        {
            return vdGlobals.GetDirectoryName(FilePath);
        }

		public string GetFileName(string FilePath)
		{
			return vdGlobals.GetFileName(FilePath);
		}

		public string GetFileNameWithoutExtension(string FilePath)
		{
			return vdGlobals.GetFileNameWithoutExtension(FilePath);
		}

        /// <summary>
        /// Gets the File Properties for the specified file name.
        /// </summary>
        /// <param name="fileName">A string that specified the file name.</param>
        public Professional.vdObjects.vdFileProperties GetFileProperties(string fileName)
        {
            return Professional.vdObjects.vdDocument.GetFileProperties(fileName);
        }

        /// <summary>
        /// Gets the Activator of the specified file.
        /// </summary>
        public MiviTro.Serialize.Activator GetFileActivator(string fileName)
        {
            // as yields null when the file's object is not an Activator.
            return Professional.vdObjects.vdDocument.GetFileObjectType(typeof(MiviTro.Serialize.Activator), fileName) as MiviTro.Serialize.Activator;
        }

        /// <summary>
        /// Gets the TrueType physical font file name based on font name.
        /// </summary>
        public string GetTTFFileName(string TTFFontName)
        {
            return grTextStyle.GetTTFFileName(TTFFontName, null);
        }

        /// <summary>
        /// Gets the TrueType font name based on the physical file name.
        /// </summary>
        public string GetTTFFontName(string TTFFileName)
        {
            return grTextStyle.GetTTFFontName(TTFFileName, null);
        }
        /// <summary>
        /// Returns the specified UTC date and time expressed as a Windows file time.
        /// Valid year range must be: [1601, 9999]
        /// </summary>
        /// <param name="year">1601 - 9999</param>
        /// <param name="month">1- 12 </param>
        /// <param name="day">1 - DaysInMonth</param>
        /// <param name="hour">0 - 23</param>
        /// <param name="minute">0 - 59</param>
        /// <param name="second">0 - 59</param>
        /// <param name="millisecond">0 - 999</param>
        public long DateTimeToFileTime(int year,int month,int day,int hour,int minute,int second, int millisecond)
        {
            DateTime dt;
            try
            {
                // Each part is clamped into its valid range instead of rejected, so month 14
                // becomes 12. The day is clamped after year and month, so day 31 with month 2 of a
                // non-leap year becomes 28.
                year = convert2range(year, 1601, 9999);
                month = convert2range(month, 1, 12);
                day = convert2range(day, 1, System.DateTime.DaysInMonth(year, month));
                hour = convert2range(hour, 0, 23);
                minute=convert2range(minute,0,59);
                second = convert2range(second, 0, 59);
                millisecond=convert2range(millisecond,0,999);
                dt = new System.DateTime(year, month, day, hour, minute, second, millisecond, System.DateTimeKind.Utc);
 
            }
            catch
            {
                // Falls back to the current local time; ToFileTime converts a local time to UTC
                // before producing the file time.
                dt = System.DateTime.Now;
            }
            return dt.ToFileTime();
        } 
        private static int convert2range(int v, int min, int max) 
        {
            // Example: convert2range(75, 0, 59) returns 59, and convert2range(-3, 0, 59) returns
            // 0.
            return  Math.Max(min,Math.Min(v, max));
        }

        /// <summary>
        /// For right to left languages, invert the specified string.
        /// </summary>
        public string TryAsRightToLeft(string str)
        {
            return MiviTro.Render.grTextStyle.TryAsRightToLeft(str);
        }
    }
}
