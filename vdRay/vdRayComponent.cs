/*
 * Turns a drawing document into a ray-traced bitmap shown by a Windows Forms control that is also
 * exposed to COM. The control exports the document's cached primitives to a .pov scene text file,
 * which holds a leading #declare block, global settings, camera, sky, lights and geometry. It then
 * loads a native module and calls its RenderFile export, which sends progress and finished pixel
 * rows back through RefreshPreview into a locked GDI+ bitmap that OnPaint draws aspect-fitted. The
 * primitives are cached in mPrimitives and cleared by Regen or by document events, and
 * ModifyDeclaresAspect, EditPov and createVideo rewrite the file's leading declare block for each
 * render or frame. Progress, pause and stop all pass through the ProgressMeter handlers, whose
 * PauseStopParse pumps messages and throws to abort. Videos are built from ray-traced frames or
 * from quick OpenGL frames drawn offscreen, and they are played back frame by frame through
 * OnNextFrame.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Imaging;
using Microsoft.Win32;
using System.Runtime.InteropServices;
using System.IO;
using System.Security.Permissions;
using System.Collections.Generic;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;
using MiviTro.WinMessages;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.Render.OpenGL;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Components;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Constants;
using RenderProperties = MiviTro.Render.PrimitivesExport.RenderProperties;
using static RenderFormats.PrimitiveRender3d;
using MiviTro.Professional.Exceptions;

namespace vdRay
{
    [ProgId("vdRayComponent"), Guid("37FFF2DF-411A-4879-A9AD-B49028F9E2D7"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdRayComponent))]
    [ComSourceInterfaces(typeof(IvdRayComponentEvents)), ComVisible(true)]
    [ToolboxBitmap(typeof(vdRay.Properties.Resources), "Resources.vdRayComponent.bmp")]
    [SecurityPermission(SecurityAction.Assert, UnmanagedCode = true)]
    [UIPermission(SecurityAction.Assert, Window = UIPermissionWindow.AllWindows)]
    [PermissionSet(SecurityAction.Assert, Name = "FullTrust")]
    public sealed class vdRayComponent : System.Windows.Forms.UserControl, IvdRayComponent
    {
        #region ErrorMessages
        /// <summary>
        /// Maps every errorNo value to a message template; several templates hold {0} or {1}
        /// placeholders that callers fill with String.Format. A single static instance, errors, is
        /// shared by all components.
        /// </summary>
        internal class ErrorMessages
        {
            public ErrorMessages()
            {
                // Each errorNo member gets exactly one entry here; the indexer has no fallback, so
                // an enum member without an entry would make its lookup throw
                // KeyNotFoundException.
                dict.Add(errorNo.Stopped_by_user, "Stopped by user.");
                dict.Add(errorNo.File_nonexistant, "Temp file ({0}) missing.");
                dict.Add(errorNo.File_incorrect_extension, "Temp file ({0}) error.");
                dict.Add(errorNo.Library_method_nonexistant, "Loadded library does not export {0} method name.");
                dict.Add(errorNo.Bitmap_not_24_32_BPP, "Created bitmap must be 24 or 32 BitsPerPixel only.");
                // RenderFile fills this with the last row index written and the expected last
                // index, RenderHeight - 1.
                dict.Add(errorNo.Less_filled_rows_than_height, "Filled rows = {0} < {1}.");
                dict.Add(errorNo.Null_bitmap, "The method returned a null Bitmap." +
                    "Temp file error.");
                dict.Add(errorNo.Output_folder_nonexist, "outputFolder : {0} does not exist.");
                dict.Add(errorNo.Rprops_null, "Value of input parameter rprops is null.");
                dict.Add(errorNo.Renderwidth_0, "Value of input parameter RenderWidth is {0}.");
                dict.Add(errorNo.Renderheight_0, "Value of input parameter RenderHeight is {0}.");
                dict.Add(errorNo.Render_Width_Renderheight_0, "Wrong input parameter RenderWidth or RenderHeight must be both > 0.");
                dict.Add(errorNo.Bad_frame, "Bad frame in video.");
            }
            private Dictionary<errorNo, string> dict = new Dictionary<errorNo, string>();
            public string this[errorNo item]
            {
                get
                {
                    return dict[item];
                }
            }
            /// <summary>
            /// Values run contiguously from 0 to 12 and serve only as dictionary keys.
            /// </summary>
            public enum errorNo
            {
                Stopped_by_user = 0,
                File_nonexistant = 1,
                File_incorrect_extension = 2,
                Library_method_nonexistant = 3,
                Bitmap_not_24_32_BPP = 4,
                Less_filled_rows_than_height = 5,
                Null_bitmap = 6,
                Output_folder_nonexist = 7,
                Rprops_null = 8,
                Renderwidth_0 = 9,
                Renderheight_0 = 10,
                Render_Width_Renderheight_0 = 11,
                Bad_frame = 12,
            }
        }
        #endregion
        internal static ErrorMessages errors = new ErrorMessages();
        internal const string CategoryName = "MiviTro";
        /// <summary>
        /// Every number written into a scene file is formatted with this fixed culture, so decimals
        /// use a period whatever the machine's locale; ModifyDeclaresAspect parses the values back
        /// with the same culture.
        /// </summary>
        internal static readonly System.Globalization.CultureInfo Culture = System.Globalization.CultureInfo.CreateSpecificCulture("en-US");
        /// <summary>
        /// Kept so Dispose can release it.
        /// </summary>
        private System.ComponentModel.License license = null;
        /// <summary>
        /// Row index of the last pixel row the native renderer delivered through RefreshPreview, -1
        /// before any. After a render RenderFile treats any value other than RenderHeight - 1 as an
        /// incomplete image.
        /// </summary>
        private int mFilledRow = -1;
        /// <summary>
        /// Handle of the native ray-trace module, shared by all instances and loaded once on demand
        /// by GetPovdllModule; IntPtr.Zero means not loaded. FreeModuleLibrary resets it after a
        /// failed render so the next render loads it again.
        /// </summary>
        private static IntPtr PovdllModule = IntPtr.Zero;
        /// <summary>
        /// Writer for the scene file being exported; it is set only while ExportToFile runs, and
        /// SetCamera and the Add* writers return false without writing when it is null.
        /// </summary>
        private System.IO.StreamWriter m_file = null;
        /// <summary>
        /// Last percentage drawn into the reading bar by RefreshPreview, so each call paints only
        /// the new segment; RenderFile sets it to 0 before and after a render.
        /// </summary>
        private int m_percentage = 0;
        /// <summary>
        /// Image painted by OnPaint and filled pixel by pixel during a render; ReallocCurrentBitmap
        /// replaces it on size changes and RaiseOnNextFrame with video frames.
        /// </summary>
        private Bitmap m_bitmap = null;
        /// <summary>
        /// Non-null exactly while m_bitmap is locked with LockBits; IsLock reads it and SetPixel
        /// writes through its Scan0 pointer.
        /// </summary>
        private BitmapData m_bitmapdata = null;
        /// <summary>
        /// Set in LockBitmap from Stride / Width and reset to 0 on unlock; SetPixel writes three or
        /// four bytes according to it.
        /// </summary>
        private int m_bitmapBytesPerPixel = 0;
        /// <summary>
        /// Its start, progress and stop events are forwarded as OnProgressStart, OnProgress and
        /// OnProgressStop, and its progress handler is where pause and stop requests take effect.
        /// </summary>
        private MiviTro.Professional.Utilities.ProgressMeter meterProgress = new ProgressMeter();
        /// <summary>
        /// Static, so RenderFile calls from all instances run one at a time, matching the single
        /// module handle they share.
        /// </summary>
        private static object lockThreadObj = new object();
        /// <summary>
        /// Current pipeline stage. RefreshPreview restarts the meter once when the stage changes,
        /// and PauseStopParse does not throw on Stop while the stage is ReadingPov.
        /// </summary>
        private RenderState State = RenderState.Idle;
        /// <summary>
        /// Cached export of the document; null means stale and GetPrimitives rebuilds it on next
        /// use. Regen and the document change handlers only clear it.
        /// </summary>
        private PrimitivesRender mPrimitives = null;
        /// <summary>
        /// Set by Stop, Play and Pause and polled by PauseStopParse during work and by the
        /// PlayVideo loop. Most public entry points call Play first, so a Stop left from an earlier
        /// job doesn't abort the new one.
        /// </summary>
        private PlayMode mPlayMode = PlayMode.Play;
        private enum PlayMode
        {
            Play = 0,
            Stop = 1,
            Pause = 2,
        }
        /// <summary>
        /// Stages roughly in the order a document render passes through them; ExportToFile,
        /// RenderFile, createVideo and PlayVideo set Idle again when they finish.
        /// </summary>
        private enum RenderState
        {
            ExportingPrimitives = 0,
            CreatingPov = 1,
            ReadingPov = 2,
            RenderingView = 3,
            CreatingVideo = 4,
            PlayingVideo = 5,
            Idle = 6
        }
        /// <summary> Strongly typed enumeration of render flags </summary>
        [Flags, ComVisible(true)]
        public enum RenderFlagsEnum : int
        {
            None = 0,
            DrawStrings = 1,
            DrawLines = 2,
            /// <summary>
            /// DrawAll is the bitwise union of DrawStrings (1) and DrawLines (2).
            /// </summary>
            DrawAll = 3
        }
        /// <summary>
        /// setSky writes map_type 1 for SphericalSingle and map_type 0 for SphericalTiles.
        /// </summary>
        public enum SkyImageTypeEnum
        {
            SphericalSingle = 0,
            SphericalTiles = 1
        }

        /// <summary>
        /// The public progress signatures use int where the internal ProgressMeter uses long; the
        /// forwarding handlers cast percent and meterLimit down.
        /// </summary>
        public delegate void ProgressEventHandler(object sender, int percent, string jobDescription);
        public delegate void ProgressStartEventHandler(object sender, string jobDescription, int meterLimit);
        public delegate void ProgressStopEventHandler(object sender, string jobDescription);
        /// <summary>
        /// Managed view of the native RenderFile export, called with the cdecl convention; the file
        /// name is marshalled as an ANSI C string. RenderFile invokes it synchronously while
        /// m_bitmap is locked, and the native side calls the callback during that call.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        private delegate bool RenderFileMethod(bool IsAntialiasing, int AntialiasDepth, double AntialiasThreshold, bool TranspBk, int Width, int Height, [MarshalAs(UnmanagedType.LPStr)] string filename, VDrawCallBack callback);

        /// <summary>
        /// One callback for two jobs: file-reading progress when Reds is null, finished pixel rows
        /// otherwise. The channel arrays are indexed by absolute column, so FirstColumn to
        /// LastColumn - 1 addresses them directly.
        /// </summary>
        private unsafe delegate void VDrawCallBack(double ScreenWidth, double y, int FirstColumn, int LastColumn, byte* Reds, byte* Greens, byte* Blues, byte* Alphas);

        /// <summary>
        /// Writes global settings, the flat background and the camera block. The camera refers only
        /// to identifiers such as camera_up, camera_location, view_angle and bkcolor, which
        /// WriteDeclares must already have written at the top of the file; that is why ExportToFile
        /// writes the declares first.
        /// </summary>
        internal bool SetCamera(bool isPerspective)
        {
            if (m_file == null) return false;

            m_file.Write("\n");
            m_file.Write("global_settings\n");
            m_file.Write("{\n");
            m_file.Write("    max_trace_level 10\n");
            m_file.Write("    max_intersections 64\n");
            // Radiosity writes its settings inside global_settings, so this must come before the
            // closing brace.
            Radiosity.WriteRadiosity(m_file);
            m_file.Write("}\n");
            m_file.Write("\n");
            // With a sky image setSky writes a sky_sphere instead, so the flat background color is
            // left out.
            if (this.SkyImage == null)
                m_file.Write("background { color rgb bkcolor }\n");
            m_file.Write("\n");
            m_file.Write("camera\n");
            m_file.Write("{\n");
            // Without this keyword the camera is perspective and uses view_angle; for orthographic
            // views GetNewDeclares writes view_angle as 0.
            if (!isPerspective)
                m_file.Write("    orthographic\n");
            m_file.Write("    up camera_up \n");
            m_file.Write("    right camera_right \n");
            m_file.Write("    location camera_location \n");
            m_file.Write("    sky   camera_sky \n");
            m_file.Write("    look_at camera_lookat \n");
            m_file.Write("    angle view_angle \n");
            m_file.Write("}\n");
            m_file.Write("\n");
            return true;
        }
        /// <summary>
        /// Reinterprets the public flags as the exporter's DrawFlags through the integer value
        /// GetHashCode yields for an int-backed enum, so the bit values of both enums must stay
        /// aligned: DrawAll = 3 becomes DrawFlags value 3.
        /// </summary>
        private RenderFormats.PrimitiveRender3d.DrawFlags ConvertRenderFlagsEnum(RenderFlagsEnum rflags)
        {
            return (RenderFormats.PrimitiveRender3d.DrawFlags)rflags.GetHashCode();
        }
        /// <summary>
        /// Render width over height, for example 800 x 600 gives 1.333...; it becomes the exported
        /// AspectRatioX and drives the recomputed view angle.
        /// </summary>
        private double Aspect
        {
            get
            {
                return (double)this.RenderWidth / this.RenderHeight;
            }
        }
        /// <summary>
        /// Raised by RaiseError with the member name and the message; the methods themselves only
        /// return null or false, so this event is the only source of the reason.
        /// </summary>
        [
        Category(vdRayComponent.CategoryName),
        Description("Fired whenever an error occurs during the rendering."),
        ]
        public event vdDocument.GenericErrorEventHandler OnError;
        /// <summary>
        /// Raised for every progress step of any stage, after PauseStopParse has run; FreezeEvents
        /// suppresses the event but not the pause and stop handling.
        /// </summary>
        [
        Category(vdRayComponent.CategoryName),
        Description("Fired whenever progress is made in every of the stages of the rendering."),
        ]
        public event ProgressEventHandler OnProgress;
        [
        Category(vdRayComponent.CategoryName),
        Description("Fired when the Progress meter is initialized."),
        ]
        public event ProgressStartEventHandler OnProgressStart;
        [
        Category(vdRayComponent.CategoryName),
        Description("Fired when the Progress meter is terminated."),
        ]
        public event ProgressStopEventHandler OnProgressStop;
        /// <summary>
        /// Receives a RefreshFrameParams whose bitmap is a temporary watermarked copy when
        /// unlicensed; that copy is disposed as soon as the handlers return, and setting Cancel
        /// skips the repaint.
        /// </summary>
        [
        Category(vdRayComponent.CategoryName),
        Description("Fired every time the bitmap of the rendered image is refreshed."),
        ]
        public event RefreshDelegate OnRefresh;

        /// <summary>
        /// Consulted on every watermark decision; when true, ModiFyBitmapWithEval returns null and
        /// DrawEvlText draws nothing.
        /// </summary>
        private bool IsLicensed
        {
            get
            {
                return LicManager.IsLicensed(typeof(vdRayComponent));
            }
        }
        /// <summary>
        /// Validates the license against the calling assembly, then creates a bitmap of the initial
        /// size showing the checkerboard placeholder, and only then wires the meter events.
        /// </summary>
        public vdRayComponent()
            : base()
        {
            license = LicManager.Validate(typeof(vdRayComponent), this, System.Reflection.Assembly.GetCallingAssembly()) as System.ComponentModel.License;
            InitializeComponent();
            InitBitmap();
            this.meterProgress.OnProgress += new MiviTro.Professional.Utilities.ProgressEventHandler(this.meterProgress_OnProgress);
            this.meterProgress.OnProgressStart += new MiviTro.Professional.Utilities.ProgressStartEventHandler(this.meterProgress_OnProgressStart);
            this.meterProgress.OnProgressStop += new MiviTro.Professional.Utilities.ProgressStopEventHandler(this.meterProgress_OnProgressStop);
        }

        /// <summary>
        /// Only repaints: OnPaint fits the existing image into the new client area, and
        /// ReallocCurrentBitmap picks up the new size at the next render or load.
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            this.Refresh();
        }
        /// <summary>
        /// Reallocates once the control has its final size, since with AutoFitBitmap the render
        /// size follows Width and Height.
        /// </summary>
        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            InitBitmap();
        }

        /// <summary>
        /// Color.Empty selects the checkerboard; SetPixel writes through the locked BitmapData, so
        /// the fill must sit between LockBitmap and UnLockBitmap.
        /// </summary>
        private void InitBitmap()
        {
            ReallocCurrentBitmap();
            LockBitmap();
            this.SetDefaultBitmapBackGround(Color.Empty);
            UnLockBitmap();
        }
        /// <summary>
        /// Returns null when licensed, so callers test for null and keep the original; otherwise a
        /// new same-size bitmap with the evaluation text over it, which the caller owns and must
        /// dispose.
        /// </summary>
        private Bitmap ModiFyBitmapWithEval(Bitmap bmp)
        {
            if (IsLicensed) return null;
            Bitmap bmpTemp = new Bitmap(bmp.Width, bmp.Height);
            Graphics gr = Graphics.FromImage(bmpTemp);
            gr.DrawImageUnscaled(bmp, 0, 0);
            this.DrawEvlText(gr, new Rectangle(0, 0, bmp.Width, bmp.Height));
            gr.Dispose();
            return bmpTemp;
        }

        /// <summary>
        /// Draws the evaluation text only when unlicensed, scaled so its measured width equals the
        /// rectangle width and centered vertically. Example: a 400 x 300 rectangle and text
        /// measured 160 x 20 give f = 2.5 and a top offset of 150 - 25 = 125.
        /// </summary>
        private void DrawEvlText(Graphics gr, Rectangle rc)
        {
            if (IsLicensed) return;
            int x = rc.Width;
            int y = rc.Height;
            gr.PageUnit = GraphicsUnit.Pixel;
            Font fon = new Font("Arial", 12f, FontStyle.Italic);
            string str = new string(new char[] { 'V', 'e', 'c', 't', 'o', 'r', 'D', 'r', 'a', 'w' ,' ', 'E', 'v', 'a', 'l', 'u', 'a', 't', 'i', 'o', 'n' });
            SizeF sz = gr.MeasureString(str, fon);
            float f = (float)x / sz.Width;
            System.Drawing.Drawing2D.Matrix mx = new System.Drawing.Drawing2D.Matrix();
            mx.Scale(f, f, System.Drawing.Drawing2D.MatrixOrder.Append);
            // Scale is appended before translation, so the offset is in device pixels; the text's
            // half height is scaled by f before it is subtracted.
            mx.Translate(rc.Left + 0, rc.Top + y / 2f - sz.Height * 0.5f * f, System.Drawing.Drawing2D.MatrixOrder.Append);
            gr.Transform = mx;
            // Alpha 64 of 255 leaves the text about one quarter opaque, so the image underneath
            // stays visible.
            gr.DrawString(str, fon, new SolidBrush(Color.FromArgb(64, Color.Firebrick)), 0, 0);
            // Back to identity so later drawing on the same Graphics isn't scaled.
            gr.Transform = new System.Drawing.Drawing2D.Matrix();
        }
        /// <summary>
        /// Draws the bitmap letterboxed into the control with its aspect kept. GDI+ can't draw a
        /// locked bitmap, so a lock held by a running render is released for the draw and taken
        /// again afterwards, which gives a fresh BitmapData for later SetPixel calls.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            bool Locked = this.IsLock;
            if (Locked) UnLockBitmap();
            Rectangle rc = GetAspectRect(this.Width, this.Height, m_bitmap.Width, m_bitmap.Height);
            e.Graphics.DrawImage(m_bitmap, rc, new Rectangle(0, 0, m_bitmap.Width, m_bitmap.Height), GraphicsUnit.Pixel);
            this.DrawEvlText(e.Graphics, rc);
            if (Locked) LockBitmap();
        }

        #region registration code
        /// <summary>
        /// Runs when the assembly is registered for COM and adds ActiveX control keys under the
        /// class's CLSID key: Control, MiscStatus, Insertable, a toolbox bitmap, the runtime host
        /// as InprocServer32, the type library GUID, a major.minor version and three implemented
        /// categories.
        /// </summary>
        [ComRegisterFunction()]
        private static void ComRegister(Type t)
        {
            String keyName = @"CLSID\" + t.GUID.ToString("B");
            RegistryKey rk = Registry.ClassesRoot.OpenSubKey(keyName, true);

            using (rk)
            {
                rk.CreateSubKey("Control").Close();

                RegistryKey rk2 = rk.CreateSubKey("MiscStatus");
                rk2.SetValue("", "131473");
                RegistryKey ik = rk2.CreateSubKey("1");
                ik.SetValue("", "131473");
                rk2.Close();
                ik.Close();

                using (RegistryKey rk5 = rk.CreateSubKey("Insertable"))
                {
                    rk5.SetValue("", "");
                    rk5.Close();
                }

                using (RegistryKey rk5 = rk.CreateSubKey("ToolboxBitmap32"))
                {
                    System.String CurrDir = MiviTro.Serialize.Activator.GetAssemplyPath();
                    rk5.SetValue("", CurrDir + @"\vdraw.ocx , 208", RegistryValueKind.String);
                    rk5.Close();
                }

                RegistryKey inproc = rk.CreateSubKey("InprocServer32");
                // mscoree.dll in the system directory is the runtime shim that hosts managed
                // classes for COM clients.
                inproc.SetValue("", System.Environment.SystemDirectory + @"\mscoree.dll");
                inproc.Close();

                RegistryKey typelib = rk.CreateSubKey("TypeLib");
                // Only the first GuidAttribute of the assembly is used; without one the TypeLib
                // key stays without a default value.
                object[] objGUID = typeof(vdRayComponent).Assembly.GetCustomAttributes(typeof(GuidAttribute), false);

                if (objGUID != null && objGUID.Length != 0)
                {
                    GuidAttribute aGUID = objGUID[0] as GuidAttribute;

                    if (aGUID != null)
                        typelib.SetValue("", aGUID.Value);

                }
                typelib.Close();

                RegistryKey version = rk.CreateSubKey("Version");
                System.Version MyVersion = t.Assembly.GetName().Version;
                String VersionDescription = String.Format("{0}.{1}", MyVersion.Major, MyVersion.Minor);
                version.SetValue("", VersionDescription);
                version.Close();

                RegistryKey Categories = rk.CreateSubKey("Implemented Categories");
                Categories.CreateSubKey("{40FC6ED4-2438-11CF-A3DB-080036F12502}").Close();
                Categories.CreateSubKey("{7DD95801-9882-11CF-9FA9-00AA006C42C4}").Close();
                Categories.CreateSubKey("{7DD95802-9882-11CF-9FA9-00AA006C42C4}").Close();
                Categories.Close();

                rk.Close();
            }
        }
        /// <summary>
        /// Removes what ComRegister added and then the whole CLSID key. DeleteSubKeyTree throws
        /// when a subkey is absent, which ends the first block at the first missing key; the
        /// second, separate try still removes the entire tree. Both catch blocks swallow every
        /// exception, so unregistration never throws.
        /// </summary>
        [ComUnregisterFunction()]
        private static void ComUnregister(Type t)
        {
            String keyName = @"CLSID\" + t.GUID.ToString("B");
            try
            {
                RegistryKey rk = Registry.ClassesRoot.OpenSubKey(keyName, true);
                if (rk == null) return;
                rk.DeleteSubKeyTree("Control");
                rk.DeleteSubKeyTree("MiscStatus");
                rk.DeleteSubKeyTree("TypeLib");
                rk.DeleteSubKeyTree("Version");
                rk.DeleteSubKeyTree(@"Implemented Categories\{40FC6ED4-2438-11CF-A3DB-080036F12502}");
                rk.DeleteSubKeyTree(@"Implemented Categories\{7DD95801-9882-11CF-9FA9-00AA006C42C4}");
                rk.DeleteSubKeyTree(@"Implemented Categories\{7DD95802-9882-11CF-9FA9-00AA006C42C4}");
                rk.Close();
            }
            catch
            {
            }
            try
            {
                Registry.ClassesRoot.DeleteSubKeyTree(keyName);
            }
            catch
            {

            }
        }
        #endregion

        /// <summary>
        /// Native callback with two modes told apart by Reds. With pixel data it copies one
        /// finished row into the locked bitmap; without it, y / ScreenWidth is read progress and a
        /// blue bar grows along the bottom edge. It runs while RenderFile holds the lock, so
        /// SetPixel is valid here.
        /// </summary>
        private unsafe void RefreshPreview(double ScreenWidth, double y, int FirstColumn, int LastColumn, byte* Reds, byte* Greens, byte* Blues, byte* Alphas)
        {
            bool RefreshNeeded = false;
            unsafe
            {
                if ((IntPtr)Reds != IntPtr.Zero)
                {
                    // The first pixel row switches the stage from reading to rendering and
                    // restarts the meter with RenderHeight as its limit.
                    if (this.State != RenderState.RenderingView)
                    {
                        this.State = RenderState.RenderingView;
                        this.meterProgress.stop();
                        this.meterProgress.start("Rendering View", (long)this.RenderHeight);
                    }
                   // Percent of rows done, e.g. row 150 of 600 gives 25; this runs PauseStopParse,
                   // so in this stage a Stop request surfaces here as an exception.
                   meterProgress_OnProgress(this, (long)(100 *  y / RenderHeight), "Rendering View");
                    // Row 0 starts a new image, so the reading bar and any earlier picture are
                    // cleared back to the checkerboard first.
                    if (y == 0)
                        this.SetDefaultBitmapBackGround(Color.Empty);
                    // LastColumn is exclusive; only the columns of this batch are written.
                    for (int csx = FirstColumn; csx < LastColumn; csx++)
                    {
                        this.SetPixel(csx, (int)y, (byte)Reds[csx], (byte)Greens[csx], (byte)Blues[csx]);
                    }
                    // RenderFile compares the value left here after the render with RenderHeight -
                    // 1.
                    mFilledRow = (int)y;
                    RefreshNeeded = true;
                }
                else
                {
                    // Whole-number read percentage, e.g. y = 300 with ScreenWidth = 1200 gives 25.
                    int p = (int)(100 * y / ScreenWidth);
                    if (m_percentage != p)
                    {
                        int s;
                        int e;
                        // Columns from the previous to the new percentage are painted, so each
                        // call adds only the new segment: with RenderWidth 400, going from 10 to
                        // 25 percent paints columns 40 to 99. s stays at least 1 and e at most
                        // RenderWidth - 1.
                        s = this.RenderWidth * m_percentage / 100;
                        e = this.RenderWidth * p / 100;
                        if (s <= 0) s = 1;
                        if (e >= this.RenderWidth - 1) e = this.RenderWidth - 1;
                        if (p > 0)
                        {
                            // The meter is started only once, when the reading stage begins.
                            if (this.State != RenderState.ReadingPov)
                            {
                                this.State = RenderState.ReadingPov;
                                this.meterProgress.start("Reading File", (long)(ScreenWidth / y));
                            }
                            // In the ReadingPov stage PauseStopParse can pause here but does not
                            // throw on Stop.
                            this.meterProgress_OnProgress(this, p, "Reading File");
                            // The bar covers the seven rows from RenderHeight - 8 to RenderHeight
                            // - 2; SetPixel takes red, green, blue, so 0, 0, 255 is blue.
                            for (int mx = s; mx < e; mx++)
                                for (int ky = this.RenderHeight - 8; ky < this.RenderHeight - 1; ky++)
                                {
                                    this.SetPixel(mx, ky, 0, 0, 255);
                                }
                            RefreshNeeded = true;
                            m_percentage = p;
                        }
                    }
                }
            }
            // RefreshGraphics(true) honours both freeze flags, so a frozen control keeps filling
            // the bitmap without repainting.
            if (RefreshNeeded)
                 RefreshGraphics(true);
        }

        /// <summary>
        /// With KeepFiles the fixed name Scene.pov is reused and overwritten by each render;
        /// otherwise the tick count gives a name like Scene_[123456].pov so temporary files of
        /// separate renders don't collide.
        /// </summary>
        private string GetSceneFilename()
        {
            return KeepFiles ? @"Scene.pov" : "Scene_[" + System.Environment.TickCount + "].pov";
        }
        /// <summary>
        /// One texture file per image id, e.g. id 7 gives image7.tif, so pen styles sharing an
        /// image share one file.
        /// </summary>
        private string GetImageName(int imageNumber)
        {
            return "image" + imageNumber.ToString("G", Culture) + ".tif";
        }

        #region POV_Ray_DLL interface
        /// <summary>
        /// Unloads the shared module and clears the handle so GetPovdllModule loads it again;
        /// RenderFile calls this after an exception.
        /// </summary>
        private void FreeModuleLibrary()
        {
            if (PovdllModule == IntPtr.Zero) return;
            Kernel32.FreeLibrary(PovdllModule);
            PovdllModule = IntPtr.Zero;
        }
        /// <summary>
        /// Returns IntPtr.Zero and raises OnError when the file doesn't exist or loading throws;
        /// otherwise returns what Kernel32.LoadLibrary returns.
        /// </summary>
        private IntPtr LoadModuleLibrary(string filename)
        {
            try
            {
                if (System.IO.File.Exists(filename))
                    return Kernel32.LoadLibrary(filename, null);
            }
            catch (Exception ex)
            {
                this.RaiseError("LoadModuleLibrary", ex.Message);
                return IntPtr.Zero;
            }
            this.RaiseError("LoadModuleLibrary", String.Format(errors[ErrorMessages.errorNo.File_nonexistant], filename));
            return IntPtr.Zero;
        }
        /// <summary>
        /// Looks for the module first by bare name, then in a subfolder chosen by process bitness:
        /// IntPtr.Size 4 means a 32-bit process and selects the x86 folder, 8 selects x64. The
        /// result is cached in the static field for every later call.
        /// </summary>
        private IntPtr GetPovdllModule()
        {
            if (PovdllModule != IntPtr.Zero)
                return PovdllModule;
            String modulename = "MiviTro.Raytrace.dll";
            string filename = MiviTro.Serialize.Activator.FindFile(modulename);

            if (!System.IO.File.Exists(filename))
                filename = MiviTro.Serialize.Activator.FindFile((System.IntPtr.Size == 4 ? @"\VDF_x86\" : @"\VDF_x64\") + modulename);
            PovdllModule = LoadModuleLibrary(filename);
            return PovdllModule;
        }
        #endregion
       

        /// <summary>
        /// Makes m_bitmap match the render size and keeps the old picture scaled into it. It does
        /// nothing while locked, since a new bitmap would leave m_bitmapdata pointing at the old
        /// one. With AutoFitBitmap, or with no render size yet, the control size is adopted; the
        /// setters ignore values below 1, so a zero-sized control leaves the previous size.
        /// </summary>
        private void ReallocCurrentBitmap()
        {
            if (this.IsLock) return;
            if (this.RenderWidth == 0 || this.RenderHeight == 0 || this.AutoFitBitmap)
            {
                this.RenderWidth = this.Width;
                this.RenderHeight = this.Height;
            }
            // Same size: the existing bitmap and its pixels are kept.
            if (this.m_bitmap != null && this.m_bitmap.Width == this.RenderWidth && this.m_bitmap.Height == this.RenderHeight) return;
            // new Bitmap(width, height) is 32-bit ARGB, the 4 bytes per pixel that SetPixel and
            // RenderFile accept.
            Bitmap newBitmap = new Bitmap(this.RenderWidth, this.RenderHeight);
            Graphics gr = Graphics.FromImage(newBitmap);
            // BackColor shows in the margins left when the old image's aspect differs from the new
            // size.
            gr.FillRectangle(new SolidBrush(this.BackColor), new Rectangle(0, 0, this.RenderWidth, this.RenderHeight));
            if (m_bitmap != null)
            {
                Rectangle rc = GetAspectRect(this.RenderWidth, this.RenderHeight, m_bitmap.Width, m_bitmap.Height);
                gr.DrawImage(m_bitmap, rc, new Rectangle(0, 0, m_bitmap.Width, m_bitmap.Height), GraphicsUnit.Pixel);
            }
            gr.Dispose();
            if (m_bitmap != null) m_bitmap.Dispose();
            m_bitmap = newBitmap;
        }
        /// <summary>
        /// Largest rectangle with the source aspect that fits the total size, centered on the
        /// leftover axis. Example: total 200 x 100 (ratio 2) with source aspect 4 gives height
        /// min(100, 200 / 4) = 50 at Y = 25; source aspect 1 gives width 100 at X = 50.
        /// </summary>
        private static Rectangle GetAspectRect(int TotalWidth, int TotalHeight, double sourceAspect)
        {
            Size size = new Size(TotalWidth, TotalHeight);
            Rectangle outRect = new Rectangle(0, 0, size.Width, size.Height);
            double ratio = (double)size.Width / size.Height;

            if (sourceAspect > ratio)
            {
                outRect.Height = Math.Min(size.Height, (int)(outRect.Width / sourceAspect));
                outRect.Y = (size.Height - outRect.Height) / 2;
            }
            else
            {
                outRect.Width = Math.Min(size.Width, (int)(outRect.Height * sourceAspect));
                outRect.X = (size.Width - outRect.Width) / 2;
            }
            return outRect;
        }
        /// <summary>
        /// Takes the aspect as SourceWidth / SourceHeight in double, so 640 x 480 passes 1.333....
        /// </summary>
        private static Rectangle GetAspectRect(int TotalWidth, int TotalHeight, int SourceWidth, int SourceHeight)
        {
            return GetAspectRect(TotalWidth, TotalHeight, (double)SourceWidth / (double)SourceHeight);
        }
        /// <summary>
        /// Writes one pixel into the locked memory with no bounds check, so LockBitmap must have
        /// run and x, y must lie inside the bitmap. GDI+ stores pixels as blue, green, red and
        /// alpha, hence the reversed order. Example: x = 10, y = 2, 4 bytes per pixel, stride 1600
        /// give offset 40 + 3200 = 3240. Alpha is forced to 255 so rendered pixels are opaque.
        /// </summary>
        private unsafe void SetPixel(int x, int y, byte red, byte green, byte blue)
        {
            int cSize = this.m_bitmapBytesPerPixel;
            int imgXPos = (x * cSize) + (y * m_bitmapdata.Stride);
            byte* ptr = (byte*)m_bitmapdata.Scan0.ToPointer();
            ptr[imgXPos] = (byte)blue;
            ptr[imgXPos + 1] = (byte)green;
            ptr[imgXPos + 2] = (byte)red;

            if (m_bitmapBytesPerPixel == 4) ptr[imgXPos + 3] = 255;
        }
        /// <summary>
        /// Fills the whole render area through SetPixel, so the bitmap must be locked. An empty
        /// color draws 20-pixel checker squares: (x / 20 + y / 20) even gives grey 127, odd gives
        /// 63, so (45, 5) is light and (25, 5) dark.
        /// </summary>
        private void SetDefaultBitmapBackGround(Color fillColor)
        {
            for (int y = 0; y < this.RenderHeight; y++)
                for (int x = 0; x < this.RenderWidth; x++)
                    if (fillColor.IsEmpty)
                    {
                        if ((x / 20 + y / 20) % 2 == 0)
                            this.SetPixel(x, y, 127, 127, 127);
                        else
                            this.SetPixel(x, y, 63, 63, 63);
                    }
                    else
                        this.SetPixel(x, y, fillColor.R, fillColor.G, fillColor.B);
        }
        private bool IsLock
        {
            get
            {
                return m_bitmapdata != null;
            }
        }

        /// <summary>
        /// Idempotent; locks the whole bitmap read-write in its own format. Bytes per pixel come
        /// from Stride / Width, e.g. a 24-bit bitmap 101 pixels wide has stride 304, and 304 / 101
        /// = 3.
        /// </summary>
        private void LockBitmap()
        {
            if (m_bitmapdata != null) return;
            m_bitmapdata = m_bitmap.LockBits(new Rectangle(0, 0, m_bitmap.Width, m_bitmap.Height), ImageLockMode.ReadWrite, m_bitmap.PixelFormat);
            m_bitmapBytesPerPixel = m_bitmapdata.Stride / m_bitmapdata.Width;
        }
        /// <summary>
        /// Idempotent; once unlocked, m_bitmap can be drawn, copied or replaced again.
        /// </summary>
        private void UnLockBitmap()
        {
            if (m_bitmapdata == null) return;
            m_bitmap.UnlockBits(m_bitmapdata);
            m_bitmapdata = null;
            m_bitmapBytesPerPixel = 0;
        }

        /// <summary>
        /// The scene file uses the drawing's Y and Z exchanged, so every coordinate written goes
        /// through this swap or through the equivalent x, z, y write order.
        /// </summary>
        private static void SwapYZ(ref Vector p)
        {
            double d = p.y;
            p.y = p.z;
            p.z = d;
        }
        private static void SwapYZ(ref gPoint p)
        {
            double d = p.y;
            p.y = p.z;
            p.z = d;
        }
        /// <summary>
        /// Exchanges the first and third entries of a float triple in place.
        /// </summary>
        private static void SwapXZ(ref float[] p)
        {
            float x = p[0];
            p[0] = p[2];
            p[2] = x;
        }

        /// <summary>
        /// Ray-traces an existing .pov file into m_bitmap and returns a new copy, watermarked when
        /// unlicensed, or null after raising OnError. The static lock serializes renders of all
        /// instances. The bitmap is resized before the declares are rewritten, so the aspect
        /// written matches the final size, and locked before the native call, because the callback
        /// writes pixels through SetPixel.
        /// </summary>
        private unsafe Bitmap RenderFile(String filename)
        {

            lock (lockThreadObj)
            {

                if (!filename.EndsWith(".pov", StringComparison.InvariantCultureIgnoreCase))
                {
                    this.RaiseError("RenderFile", String.Format(errors[ErrorMessages.errorNo.File_incorrect_extension], filename));
                    return null;
                }
                if (!File.Exists(filename))
                {
                    this.RaiseError("RenderFile", String.Format(errors[ErrorMessages.errorNo.File_nonexistant], filename));
                    return null;
                }
                IntPtr dllh = IntPtr.Zero;

                dllh = GetPovdllModule();
                // GetPovdllModule already raised OnError when loading failed.
                if (dllh == IntPtr.Zero) return null;
                string methodname = "RenderFile";
                IntPtr ptr = Kernel32.GetProcAddress(dllh, methodname);
                if (ptr == IntPtr.Zero)
                {
                    this.RaiseError("RenderFile", String.Format(errors[ErrorMessages.errorNo.Library_method_nonexistant], methodname));
                    return null;
                }
                // Turns the export address into a callable delegate with the cdecl signature
                // declared above.
                RenderFileMethod myMethod = (RenderFileMethod)Marshal.GetDelegateForFunctionPointer(ptr, typeof(RenderFileMethod));

                bool isOk = false;
                this.m_percentage = 0;
                try
                {
                    ReallocCurrentBitmap();
                    // Rewrites AspectRatioX and view_angle in the file's leading declare block to
                    // the current width over height, so a file exported at another size renders
                    // undistorted; a failed rewrite is reported and rendering goes on with the
                    // file as it is.
                    string[] declares = this.ModifyDeclaresAspect(filename, this.Aspect);
                    if (declares != null)
                    {
                        String error = EditPov(filename, declares);
                        if (error != null)
                            this.RaiseError("RenderFile", error);
                    }
                    LockBitmap();

                    // Only 24- and 32-bit layouts are accepted because SetPixel writes three or
                    // four bytes per pixel.
                    if (m_bitmapBytesPerPixel == 3 || m_bitmapBytesPerPixel == 4)
                    {
                        // Shows the cleared state before the native call blocks this thread until
                        // the render ends.
                        this.RefreshGraphics(true);
                        // Antialiasing settings and render size pass straight through and TranspBk
                        // is always false; RefreshPreview runs as the callback on this thread
                        // during the call.
                        isOk = ((RenderFileMethod)myMethod).Invoke(this.Antialiasing, this.AntialiasDepth, this.AntialiasThreshold, false, this.RenderWidth, this.RenderHeight, filename, RefreshPreview);
                        this.meterProgress.stop();
                    }
                    else
                        RaiseError("RenderFile", errors[ErrorMessages.errorNo.Bitmap_not_24_32_BPP]);

                    // An incomplete image is reported, but the native result alone decides whether
                    // a bitmap is returned.
                    if (this.mFilledRow != this.RenderHeight - 1)
                        RaiseError("RenderFile", String.Format(errors[ErrorMessages.errorNo.Less_filled_rows_than_height], mFilledRow.ToString(), (this.RenderHeight - 1).ToString()));
                }
                catch (Exception ex)
                {
                    // On any exception the play mode is reset so the next job isn't stopped at
                    // once, the module is unloaded to be loaded fresh next time, the message is
                    // reported and the meter cleared.
                    Play();
                    this.FreeModuleLibrary();
                    this.RaiseError("RenderFile", ex.Message);
                    isOk = false;
                    this.meterProgress.Clear();
                }
                // Runs on both paths; the unlock is needed before the bitmap is copied below or
                // drawn by OnPaint.
                this.State = RenderState.Idle;

                this.UnLockBitmap();
                this.Play();
                Bitmap retVal = null;
                if (isOk)
                {
                    // false skips only the freeze check for the repaint, so the control is
                    // invalidated once at the end even when previews were frozen; OnRefresh still
                    // stays silent while a freeze flag is set.
                    this.RefreshGraphics(false);
                    // The caller owns this copy; m_bitmap stays with the control for painting.
                    retVal = new Bitmap(m_bitmap);
                    Graphics gr = Graphics.FromImage(retVal);
                    this.DrawEvlText(gr, new Rectangle(0, 0, retVal.Width, retVal.Height));
                    gr.Dispose();
                }
                else
                    this.RaiseError("RenderFile", errors[ErrorMessages.errorNo.Null_bitmap]);
                this.m_percentage = 0;
                return retVal;
            }
        }
            /// <summary>
            /// With a sky image, saves it as sky.tiff in the output folder, records it for later
            /// deletion and writes a sky_sphere whose image map is oriented by a matrix built from
            /// SkyFront, a -90 degree Y rotation and SkyTwist degrees about X. Without one nothing
            /// is written and SetCamera's flat background applies.
            /// </summary>
            private void setSky(MiviTro.Render.PrimitivesExport.RenderProperties rprops, string outputFolder, ref List<String> createdFiles)
        {
            if (this.SkyImage != null)
            {
                String fileName = outputFolder + "sky.tiff";
                SkyImage.Save(fileName, ImageFormat.Tiff);
                createdFiles.Add(fileName);
                Matrix m = new Matrix(); m.SetToViewDirection(this.SkyFront, 0); m.RotateYMatrix(MiviTro.Geometry.Globals.DegreesToRadians(-90)); m.RotateXMatrix(MiviTro.Geometry.Globals.DegreesToRadians(SkyTwist));
                m_file.Write("sky_sphere\n");
                m_file.Write("{\n");
                m_file.Write("  pigment\n");
                m_file.Write("  {\n");
                m_file.Write("      image_map\n");
                m_file.Write("      {\n");
                m_file.Write("          tiff \"" + fileName + "\" \n");
                // Any value other than the two enum members writes no map_type line.
                if (this.mSkyImageType == SkyImageTypeEnum.SphericalTiles)
                    m_file.Write("          map_type 0\n");
                else if (this.mSkyImageType == SkyImageTypeEnum.SphericalSingle)
                    m_file.Write("          map_type 1\n");
                m_file.Write("          interpolate 2\n");
                m_file.Write("      }\n");
                // Twelve numbers, three per row for rows 0 to 3, with the second and third entry
                // of each row exchanged to follow the file's Y/Z axis order.
                m_file.Write("matrix < \n");
                m_file.Write("        " + m.A00.ToString("G", Culture) + ", " + m.A02.ToString("G", Culture) + ", " + m.A01.ToString("G", Culture) + ",\n");
                m_file.Write("        " + m.A10.ToString("G", Culture) + ", " + m.A12.ToString("G", Culture) + ", " + m.A11.ToString("G", Culture) + ",\n");
                m_file.Write("        " + m.A20.ToString("G", Culture) + ", " + m.A22.ToString("G", Culture) + ", " + m.A21.ToString("G", Culture) + ",\n");
                m_file.Write("        " + m.A30.ToString("G", Culture) + ", " + m.A32.ToString("G", Culture) + ", " + m.A31.ToString("G", Culture) + ">\n");
                m_file.Write("  } \n");
                m_file.Write("}\n");
                m_file.Write("\n");
            }
        }
        /// <summary>
        /// Writes a full scene for the cached primitives and the given view into outputFolder and
        /// returns every file it created, or null after raising OnError. Callers rely on index 0
        /// being the .pov file. File order: declares, global settings and camera, sky, lights, then
        /// for each pen style a triangle mesh, mesh2 objects and polylines.
        /// </summary>
        private string[] ExportToFile(string outputFolder, String filename, bool isPerspective, vdPointView pointview, double ViewSize)
        {
            this.State = RenderState.ExportingPrimitives;
            PrimitivesRender tmpPrimitives;
            try
            {
                // The export reports progress through this component's meter, so a stop request
                // raised there lands in this catch.
                tmpPrimitives = this.GetPrimitives();
            }
            catch (System.Exception ex)
            {
                Play();
                this.meterProgress.Clear();
                this.State = RenderState.Idle;
                this.RaiseError("ExportToFile", ex.Message);

                return null;
            }
            this.State = RenderState.Idle;
            if (tmpPrimitives == null) return null;
            gPoint cameraPosition = pointview.CameraPosition;
            gPoint targetPosition = pointview.CameraPosition + pointview.TargetDirection;
            double twistAngle = pointview.TwistAngle;
            // The view parameters, including ViewSize and Aspect, are captured here for the
            // declares and lights written below.
            RenderProperties rprops = new RenderProperties(tmpPrimitives, isPerspective,
                                this.FocalLength, this.LensAngle, ViewSize, Aspect, twistAngle, cameraPosition, targetPosition);
            this.State = RenderState.CreatingPov;
            try
            {
                if (!Directory.Exists(outputFolder))
                {
                    this.RaiseError("ExportToFile", String.Format(errors[ErrorMessages.errorNo.Output_folder_nonexist], outputFolder));
                    return null;
                }
                if (!filename.EndsWith(".pov", StringComparison.InvariantCultureIgnoreCase))
                {
                    this.RaiseError("ExportToFile", String.Format(errors[ErrorMessages.errorNo.File_incorrect_extension], filename));
                    return null;
                }
            }
            catch (Exception e)
            {
                this.State = RenderState.Idle;
                this.RaiseError("ExportToFile", e.Message);
                return null;
            }
            if (rprops == null)
            {
                this.RaiseError("ExportToFile", errors[ErrorMessages.errorNo.Rprops_null]);
                return null;
            }
            // Both sizes must be positive because they feed Aspect and the declares.
            if (RenderWidth <= 0)
            {
                RaiseError("ExportToFile", String.Format(errors[ErrorMessages.errorNo.Renderwidth_0], this.RenderWidth.ToString()));
                return null;
            }
            if (RenderHeight <= 0)
            {
                RaiseError("ExportToFile", String.Format(errors[ErrorMessages.errorNo.Renderheight_0], this.RenderHeight.ToString()));
                return null;
            }

            // Leaves exactly one trailing separator: C:\out and C:\out\ both become C:\out\, so
            // file names can be appended directly.
            outputFolder = outputFolder.TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar;
            Planes planes = new Planes();
            // Only the file name part of the argument is kept; any folder in it is replaced by
            // outputFolder.
            filename = outputFolder + Path.GetFileName(filename);
            List<String> createdFiles = new List<string>();
            // The scene file is index 0 of the result; image and sky files follow.
            createdFiles.Add(filename);
            m_file = new System.IO.StreamWriter(filename);
            WriteDeclares(rprops, m_file);
            try
            {
                SetCamera(rprops.IsPerspective);
                setSky(rprops, outputFolder, ref createdFiles);
                // Each light becomes a position and a target one direction vector away, both in
                // the file's swapped axis order; global lights ignore these and use the declared
                // positions, see AddLight.
                for (int csx = 0; csx < rprops.Primitives.lights.Count; csx++)
                {
                    LIGHT light = rprops.Primitives.lights[csx];
                    MiviTro.Geometry.gPoint p0 = new MiviTro.Geometry.gPoint(light.position);
                    MiviTro.Geometry.gPoint p1 = p0 + light.direction;
                    SwapYZ(ref p0);
                    SwapYZ(ref p1);
                    this.AddLight(light.global, light.type, p0, p1, light.SpotAngle, light.SpotFallOff, light.color, light.IntensityValue);
                }
                for (int csx = 0; csx < rprops.Primitives.sectionclips.Count; csx++)
                {
                    // Only sections 0 to 5 become clip planes, the same limit of six as the OpenGL
                    // preview; later sections are skipped.
                    if (csx <= 5)
                    {
                        RenderFormats.PrimitiveRender3d.SECTION sec = rprops.Primitives.sectionclips[csx];
                        planes.Add(new PovPlane(sec.direction, sec.origin));
                    }
                }
                Dictionary<int, String> dicImages = new Dictionary<int, string>();
                // First pass: each distinct valid material image is saved once as TIFF, keyed by
                // image id.
                this.meterProgress.start("Creating Images", rprops.Primitives.items.Count);                
                foreach (PenStylePrimitiveObjects a in rprops.Primitives.items)
                {
                    ImageBind bind = a.penstyle.MaterialImage;
                    String imageFilename = (bind == null || !bind.IsValid()) ? "" : this.GetImageName(bind.Id);
                    if (imageFilename != "" && !dicImages.ContainsKey(bind.Id))
                    {
                        Bitmap b = bind.GetBitmap();
                        // An image whose bitmap is null is skipped, and so is this item's progress
                        // step.
                        if (b == null) continue;
                        imageFilename = outputFolder + imageFilename;
                        dicImages.Add(bind.Id, imageFilename);
                        b.Save(imageFilename, ImageFormat.Tiff);
                        createdFiles.Add(imageFilename);
                    }
                    meterProgress.Progress();
                }
                meterProgress.stop();
                // Second pass writes geometry per pen style; the meter restarts for each style
                // with three steps per item because its items are scanned three times.
                meterProgress.start("Creating primitives", rprops.Primitives.items.Count);

                foreach (PenStylePrimitiveObjects a in rprops.Primitives.items)
                {
                    ImageBind bind = a.penstyle.MaterialImage;
                    bool isTileRepeated = a.penstyle.IsImageRepeated;
                    String imageFilename = "";
                    if (bind != null)
                        dicImages.TryGetValue(bind.Id, out imageFilename);

                    int TotalAdded = 0;
                    Material malt = new Material(a.penstyle.color, a.penstyle.Transparency, a.penstyle.Transmit, a.penstyle.Ambient,
                        a.penstyle.Diffuse, a.penstyle.Specular, a.penstyle.Roughness, a.penstyle.Metallic,
                        a.penstyle.Reflection, a.penstyle.Refraction, isTileRepeated, imageFilename);
                    meterProgress.start("", a.items.Count * 3);
                    foreach (RenderFormats.PrimitiveRender3d.Primitive p in a.items)
                    {
                        if (p is TRIANGLE)
                        {
                            TRIANGLE t = p as TRIANGLE;
                            // Triangles with any two corners within 1e-06 of each other are
                            // degenerate and left out.
                            if (!t.p1.AreEqual(t.p2, 1e-06) && !t.p1.AreEqual(t.p3, 1e-06) && !t.p2.AreEqual(t.p3, 1e-06))
                            {
                                // The mesh block opens only on the first usable triangle, so pen
                                // styles without triangles write no empty mesh.
                                if (TotalAdded == 0) this.StartTriangleMesh(malt);
                                // A triangle with no normals at all is written flat; any present
                                // normal makes it a smooth_triangle.
                                if (t.n1 == null && t.n2 == null && t.n3 == null)
                                    this.AddTriangle(malt, t.p1, t.p2, t.p3, t.tp1, t.tp2, t.tp3);
                                else
                                    this.AddSmoothTriangle(malt, t.p1, t.p2, t.p3, t.n1, t.n2, t.n3, t.tp1, t.tp2, t.tp3);
                                TotalAdded++;
                            }
                        }
                        meterProgress.Progress();
                    }
                    // Closes the mesh with the material and clip planes so both apply to all its
                    // triangles.
                    if (TotalAdded > 0) FinishTriangleMesh(planes, malt);
                    foreach (RenderFormats.PrimitiveRender3d.Primitive p in a.items)
                    {
                        if (p is MESH)
                        {
                            MESH t = p as MESH;
                            AddMesh(planes, malt, t, rprops);
                        }
                        meterProgress.Progress();
                    }
                    foreach (RenderFormats.PrimitiveRender3d.Primitive p in a.items)
                    {
                        if (p is POLYLINE)
                        {
                            POLYLINE t = p as POLYLINE;
                            // Polylines become spheres and cylinders of their radius in the pen
                            // color, with no transform.
                            AddPolyline(t.pts, t.radius, a.penstyle.color, null);
                        }
                        meterProgress.Progress();
                    }
                    meterProgress.stop();
                    meterProgress.Progress();
                }
                meterProgress.stop();
            }
            catch (Exception ex)
            {
                // On failure the partly written scene file is closed and deleted, and play mode,
                // meter and stage are reset before OnError is raised.
                Play();
                this.meterProgress.Clear();
                this.State = RenderState.Idle;
                m_file.Flush();
                m_file.Close();
                m_file.Dispose();
                m_file = null;
                File.Delete(filename);
                this.RaiseError("ExportToFile", ex.Message);
                return null;
            }
            this.State = RenderState.Idle;
            m_file.Flush();
            m_file.Close();
            m_file.Dispose();
            m_file = null;
            return createdFiles.ToArray();
        }
        /// <summary>
        /// Exports a scene for the given view and ray-traces it, returning the rendered copy or
        /// null. The local KeepFiles may be turned off without touching the property: files stay
        /// next to the document only when the property is set and the document has a usable folder;
        /// otherwise they go to the temp folder and are deleted after rendering.
        /// </summary>
        private Bitmap RenderPrimitives(bool isPerspective, vdPointView pointview, double ViewSize, String documentFilename)
        {
            Play();
            bool KeepFiles = this.KeepFiles;
            Bitmap pictureBox1_Image = null;

            if (this.RenderWidth > 0 && this.RenderHeight > 0)
            {
                String outputFolder = Path.GetTempPath();
                String outputFolder2 = outputFolder;
                try
                {
                    // GetDirectoryName throws on an invalid path and returns an empty string for a
                    // bare file name; both lead to the temp folder.
                    if (KeepFiles && documentFilename != null && documentFilename != "")
                        outputFolder = Path.GetDirectoryName(documentFilename);
                }
                catch
                {
                    outputFolder = "";
                }
                if (outputFolder == "")
                {
                    KeepFiles = false;
                    outputFolder = outputFolder2;
                }

                String filename = GetSceneFilename();
                string[] createdFiles = ExportToFile(outputFolder, filename, isPerspective, pointview, ViewSize);

                if (createdFiles != null && createdFiles.Length > 0)
                {
                    // Index 0 is the scene file by ExportToFile's contract.
                    pictureBox1_Image = this.RenderFile(createdFiles[0]);
                    if (!KeepFiles)
                        foreach (String file in createdFiles)
                            if (File.Exists(file))
                                File.Delete(file);
                }
            }
            else
            {
                this.RaiseError("Render", errors[ErrorMessages.errorNo.Render_Width_Renderheight_0]);
            }
            return pictureBox1_Image;
        }
        /// <summary>
        /// Returns the cached primitives or exports them; null without a document. During export
        /// the document's meter is swapped for this component's, so export progress, pause and stop
        /// run through its events, and the finally restores the document's meter even on failure.
        /// Exceptions are rethrown carrying only the message.
        /// </summary>
        private PrimitivesRender GetPrimitives()
        {
            if (this.mPrimitives != null) return mPrimitives;
            if (this.Document != null)
            {
                ProgressMeter meterProgress = this.Document.GlobalRenderProperties.MeterProgress;
                this.Document.GlobalRenderProperties.MeterProgress = this.meterProgress;
                try
                {
                    mPrimitives = MiviTro.Render.PrimitivesExport.Export(this.Document, ConvertRenderFlagsEnum(this.RenderFlags));
                }
                catch (Exception ex)
                {
                    throw new Exception(ex.Message);
                }
                finally
                {
                    this.Document.GlobalRenderProperties.MeterProgress = meterProgress;
                }
            }
            return this.mPrimitives;
        }
        /// <summary>
        /// Derives camera and target in world coordinates from the document model's current view
        /// and sets isperspective from the model. The eye is placed on the view-space Z axis, the
        /// target one unit toward -Z, and both are mapped back with the inverse view matrix.
        /// Returns null without a document, or in parallel projection when the export fails.
        /// </summary>
        private vdPointView PointViewFromDocumentModel(ref bool isperspective)
        {
            if (this.Document == null) return null;
            vdView v = new vdView(Document.Model, "none");
            Matrix m = v.ViewWorldToViewMatrix;
            m.TranslateMatrix(v.ViewCenter * -1);
            isperspective = this.Document.Model.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON;
            double ViewSize, FocalLength, twistAngle;
            Vector framing;
            m.GetWorldToViewProperties(out framing, out ViewSize, out FocalLength, out twistAngle);
            Matrix m2 = m.GetInvertion();
            double newEyeDistance = 0;
            // In parallel projection the eye only needs to be in front of everything: the extents
            // in view space give ZMax and the eye goes 0.001 beyond it, e.g. ZMax 12.5 puts it at
            // 12.501.
            if (!isperspective)
            {
                PrimitivesRender p;
                try { p = GetPrimitives(); }
                catch (Exception ex)
                {
                    RaiseError("PointViewFromDocumentModel", ex.Message);
                    return null;
                }
                Box b = new Box(p.extents); b.TransformBy(m);
                newEyeDistance = b.ZMax + 0.001;
            }
            else
                newEyeDistance = this.FocalLength;
            gPoint newCameraPosition = new gPoint(0, 0, newEyeDistance);
            gPoint newtargetPosition = newCameraPosition + new Vector(0, 0, -1);
            newCameraPosition = m2.Transform(newCameraPosition);
            newtargetPosition = m2.Transform(newtargetPosition);
            return new vdPointView(newCameraPosition, newtargetPosition) { TwistAngle = twistAngle };
        }

        /// <summary>
        /// Only clears the cache; the costly export happens lazily at the next render.
        /// </summary>
        private void OnDocumentModified()
        {
            Regen();
        }
        /// <summary>
        /// True when the cache is already empty, in which case the change handlers have nothing to
        /// invalidate.
        /// </summary>
        private bool NeedRegen { get { return mPrimitives == null; } }
        /// <summary>
        /// Unhooks first so a repeated call never subscribes twice.
        /// </summary>
        private void InitDocumentEvents()
        {
            UnInitDocumentEvents();
            if (Document == null) return;
            Document.OnAfterNewDocument += new vdDocument.AfterNewDocument(Document_OnAfterNewDocument);
            Document.OnAfterOpenDocument += new vdDocument.AfterOpenDocument(Document_OnAfterOpenDocument);
            Document.OnAfterModifyObject += new vdDocument.AfterModifyObjectEventHandler(this.Document_OnAfterModifyObject);
            Document.OnAfterAddItem += new vdDocument.AfterAddItemEventHandler(Document_OnAfterAddItem);
        }
        private void UnInitDocumentEvents()
        {
            if (Document == null) return;
            // Removing with a new delegate instance works because delegates compare equal by
            // target and method.
            Document.OnAfterNewDocument -= new vdDocument.AfterNewDocument(Document_OnAfterNewDocument);
            Document.OnAfterOpenDocument -= new vdDocument.AfterOpenDocument(Document_OnAfterOpenDocument);
            Document.OnAfterModifyObject -= new vdDocument.AfterModifyObjectEventHandler(this.Document_OnAfterModifyObject);
            Document.OnAfterAddItem -= new vdDocument.AfterAddItemEventHandler(Document_OnAfterAddItem);
        }
        /// <summary>
        /// Only figures, lights, layers and colors clear the cache; with AutoRegen off, changes
        /// leave it untouched until Regen is called.
        /// </summary>
        void Document_OnAfterAddItem(object obj)
        {
            if (!this.AutoRegen) return;
            if (this.NeedRegen) return;
            bool needRegen = false;
            if (obj is vdFigure || obj is vdLight || obj is vdLayer || obj is vdColor) needRegen = true;
            if (needRegen) this.OnDocumentModified();
        }
        void Document_OnAfterModifyObject(object sender, string propertyname)
        {
            if (!this.AutoRegen) return;
            if (this.NeedRegen) return;
            bool needRegen = false;
            if (sender is vdFigure || sender is vdLight || sender is vdLayer || sender is vdColor) needRegen = true;
            if (needRegen) this.OnDocumentModified();

        }
        /// <summary>
        /// A newly opened or created document always clears a filled cache when AutoRegen is on.
        /// </summary>
        void Document_OnAfterOpenDocument(object sender)
        {
            if (!this.AutoRegen) return;
            if (this.NeedRegen) return;
            this.OnDocumentModified();
        }
        void Document_OnAfterNewDocument(object sender)
        {
            if (!this.AutoRegen) return;
            if (this.NeedRegen) return;
            this.OnDocumentModified();
        }
        /// <summary>
        /// Stored in the shared vdRayGlobals, so it applies to every instance.
        /// </summary>
        [Category(vdRayComponent.CategoryName), Description("The name of the DLL containing the definition of component's forms")]
        public string ResourcesDllName
        {
            get
            { return vdRayGlobals.ResourcesDllName; }
            set { vdRayGlobals.ResourcesDllName = value; }
        }
        [Browsable(false)]
        public vdDocument Document
        {
            get
            {
                return mDocument;
            }
            // Assigning the same document does nothing; otherwise the handlers move from the old
            // document to the new and the cache is cleared.
            set
            {
                if (mDocument == value) return;
                this.UnInitDocumentEvents();
                mDocument = value;
                this.InitDocumentEvents();
                this.OnDocumentModified();
            }
        }
        [Category(vdRayComponent.CategoryName), DefaultValue(0), Description("Width of Bitmap that will be created.")]
        public int RenderWidth
        {
            get
            {
                return mRenderWidth;
            }
            // Ignored while the bitmap is locked, so the size can't change under a render, and for
            // values below 1.
            set
            {
                if (this.IsLock) return;
                if (value < 1) return;
                mRenderWidth = value;
            }
        }
        [Category(vdRayComponent.CategoryName), DefaultValue(0), Description("Height of Bitmap that will be created.")]
        public int RenderHeight
        {
            get
            {
                return mRenderHeight;
            }
            set
            {
                if (this.IsLock) return;
                if (value < 1) return;
                mRenderHeight = value;
            }
        }
        /// <summary>
        /// When true, ReallocCurrentBitmap copies the control's Width and Height into RenderWidth
        /// and RenderHeight before each render.
        /// </summary>
        [Category(vdRayComponent.CategoryName), DefaultValue(true), Description("If true, the component's Width and Height will be used as RenderWidht and RenderHeight.")]
        public bool AutoFitBitmap
        {
            get
            {
                return mAutoFitBitmap;
            }
            set
            {
                mAutoFitBitmap = value;
            }
        }
        /// <summary>
        /// null while a render holds the lock. Unlicensed callers get a new watermarked copy on
        /// every read; licensed callers get the live m_bitmap itself, which later renders modify or
        /// replace.
        /// </summary>
        [Browsable(false)]
        public object CurrentImage
        {
            get
            {
                if (this.IsLock) return null;
                if (!this.IsLicensed)
                {
                    return ModiFyBitmapWithEval(m_bitmap);
                }
                return this.m_bitmap;
            }
        }
        [Category(vdRayComponent.CategoryName), DefaultValue(true), Description("Whether or not the render will use an Antialiasing algorithm.")]
        public bool Antialiasing
        {
            get
            {
                return mIsAntialiasing;
            }
            set
            {
                mIsAntialiasing = value;
            }
        }
        /// <summary>
        /// Passed unchanged to the native RenderFile together with Antialiasing and
        /// AntialiasThreshold.
        /// </summary>
        [Category(vdRayComponent.CategoryName), DefaultValue(3), Description("The depth of the Antialiasing of the object.")]
        public int AntialiasDepth
        {
            get
            {
                return mAntialiasDepth;
            }
            set
            {
                mAntialiasDepth = value;
            }
        }
        [Category(vdRayComponent.CategoryName), DefaultValue(0.3), Description("The Threshold (limit) of the Antialiasing.")]
        public double AntialiasThreshold
        {
            get
            {
                return mAntialiasThreshold;
            }
            set
            {
                mAntialiasThreshold = value;
            }
        }
        /// <summary>
        /// Also selects the fixed name Scene.pov and, in RenderPrimitives, the document's folder as
        /// output.
        /// </summary>
        [Category(vdRayComponent.CategoryName), DefaultValue(false),
        Description("Whether or not, the temporary files used for the rendering will be deleted.")]
        public bool KeepFiles
        {
            get
            {
                return mKeepFiles;
            }
            set
            {
                mKeepFiles = value;
            }
        }
        [Category(vdRayComponent.CategoryName), DefaultValue(RenderFlagsEnum.None),
        Description("The flags defining if Text and Lines will be included in the rendering.")]
        public RenderFlagsEnum RenderFlags
        {
            get
            {
                return mRenderFlags;
            }
            // A different value clears the cached primitives so the next export uses the new
            // flags.
            set
            {
                if (mRenderFlags == value) return;
                this.Regen();
                mRenderFlags = value;
            }
        }
        /// <summary>
        /// RenderDocumentModel replaces this and LensAngle with the document model's values for one
        /// render and restores them afterwards.
        /// </summary>
        [Browsable(false)]
        public double FocalLength
        {
            get { return mFocalLength; }
            set { mFocalLength = value; }
        }
        [Browsable(false)]
        public double LensAngle
        {
            get { return mLensAngle; }
            set { mLensAngle = value; }
        }
        [Category(vdRayComponent.CategoryName), DefaultValue(true), Description("Automatically call the Regen method whenever needed")]
        public bool AutoRegen
        {
            get { return mAutoRegen; }
            set { mAutoRegen = value; }
        }
        /// <summary>
        /// Suppresses progress and refresh events and repaints; PauseStopParse still runs on every
        /// progress step.
        /// </summary>
        [Category(vdRayComponent.CategoryName), DefaultValue(false), Description("Freeze all events of the component")]
        public bool FreezeEvents
        {
            get { return mFreezeEvents; }
            set { mFreezeEvents = value; }
        }
        [Category(vdRayComponent.CategoryName), DefaultValue(false), Description("Freeze all events that cause the component to redraw itself")]
        public bool FreezeRefreshEvents
        {
            get { return mFreezeRefreshEvents; }
            set { mFreezeRefreshEvents = value; }
        }
        /// <summary>
        /// SetCamera writes its settings into global_settings through Radiosity.WriteRadiosity.
        /// </summary>
        Radiosity radiosity = new Radiosity();
        [Category(vdRayComponent.CategoryName), Description("Use of Radiosity")]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public Radiosity Radiosity
        {
            get { return radiosity; }
            set { radiosity = value; }
        }

        Bitmap mSkyImage = null;
        [Category(vdRayComponent.CategoryName), Description("Image set as background for your scene"), DefaultValue(null)]
        public Bitmap SkyImage
        {
            get {
                return mSkyImage;
            }
            // SkyFront defaults to (0, 1, 0) when an image is set and no direction exists yet, so
            // setSky always has one to orient the sphere.
            set
            {
                if (mSkyFront == null)
                    mSkyFront = new Vector(0, 1, 0);
                mSkyImage = value;
            }
        }
        SkyImageTypeEnum mSkyImageType = SkyImageTypeEnum.SphericalSingle;
        [Category(vdRayComponent.CategoryName), Description("How the sky image will be displayed on your scene"), DefaultValue(SkyImageTypeEnum.SphericalSingle)]
        public SkyImageTypeEnum SkyImageType
        {
            get { return this.mSkyImageType; }
            set { mSkyImageType = value; }
        }
        /// <summary>
        /// Degrees of rotation about X that setSky applies to the sky image.
        /// </summary>
        double mSkyTwist = 0;
        [Category(vdRayComponent.CategoryName), Description("Twist angle of sky"), DefaultValue(0.0)]
        public double SkyTwist
        {
            get { return this.mSkyTwist; }
            set { mSkyTwist = value; }
        }
        Vector mSkyFront = null;
        [Category(vdRayComponent.CategoryName), Description("Up direction of sky"), DefaultValue(typeof(Vector), "(0.0000,1.0000,0.0000)")]
        public Vector SkyFront
        {
            get { return this.mSkyFront; }
            set { mSkyFront = value; }
        }

        /// <summary>
        /// Takes effect at the next progress step through PauseStopParse, or at the next frame in
        /// PlayVideo; nothing is interrupted directly.
        /// </summary>
        public void Stop()
        {
            this.mPlayMode = PlayMode.Stop;
        }
        public void Play()
        {
            this.mPlayMode = PlayMode.Play;
        }
        /// <summary>
        /// Makes PauseStopParse and PlayVideo spin while pumping messages until Play or Stop is
        /// called.
        /// </summary>
        public void Pause()
        {
            this.mPlayMode = PlayMode.Pause;
        }
        /// <summary>
        /// Only drops the cache; GetPrimitives re-exports on next use.
        /// </summary>
        public void Regen()
        {
            this.mPrimitives = null;
        }

        /// <summary>
        /// Dispatches on the input: null renders the document model's current view; a string
        /// ray-traces that existing .pov file; a two-element array { "export", path } writes the
        /// scene files without rendering and returns their names. Any other input returns null.
        /// </summary>
        public object RenderDocumentModel(object inputParams)
        {
            Play();
            if (inputParams == null)
            {
                if (this.Document == null) return null;
                bool isperspective = true;
                vdPointView pointview = PointViewFromDocumentModel(ref isperspective);
                if (pointview == null) return null;
                // The model's focal length and lens angle override the component's for this render
                // only; the saved values are put back afterwards.
                double FocalLength = this.FocalLength, LensAngle = this.LensAngle;
                this.FocalLength = this.Document.Model.FocalLength;
                this.LensAngle = this.Document.Model.LensAngle;
                Bitmap bmp = this.RenderPrimitives(isperspective, pointview, this.Document.Model.ViewSize, this.Document.FileName);
                this.FocalLength = FocalLength;
                this.LensAngle = LensAngle;
                return bmp;
            }
            if (inputParams is String)
                return this.RenderFile((String)inputParams);
            if (inputParams is System.Array && ((System.Array)inputParams).Length == 2 && ((object[])inputParams)[0].Equals("export") && ((object[])inputParams)[1] is String)
            {
                if (this.Document == null) return null;
                // Example: C:\out\house.pov gives the name house and the folder C:\out, and the
                // scene is written as C:\out\house.pov.
                String filename = (String)((object[])inputParams)[1];
                String fileName2 = ""; String outputFolder = "";
                try
                {
                    fileName2 = System.IO.Path.GetFileNameWithoutExtension(filename);
                    outputFolder = System.IO.Path.GetDirectoryName(filename);
                }
                catch
                {
                    fileName2 = "";
                    outputFolder = "";
                }

                // A path without a usable name or folder falls back to a save dialog opened on the
                // desktop; cancelling returns null.
                if (fileName2 == "" || outputFolder == "")
                {
                    SaveFileDialog saveAs = new SaveFileDialog();
                    saveAs.Filter = "POV Files(*.pov)|*.pov||";
                    saveAs.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory);
                    saveAs.FileName = "Scene";

                    if (saveAs.ShowDialog() != System.Windows.Forms.DialogResult.OK)
                        return null;
                    outputFolder = System.IO.Path.GetDirectoryName(saveAs.FileName);
                    fileName2 = System.IO.Path.GetFileName(saveAs.FileName);
                }
                fileName2 += ".pov";

                bool isperspective = true;
                vdPointView pointview = PointViewFromDocumentModel(ref isperspective);
                if (pointview == null) return null;
                double FocalLength = this.FocalLength, LensAngle = this.LensAngle;
                this.FocalLength = this.Document.Model.FocalLength;
                this.LensAngle = this.Document.Model.LensAngle;
                string[] createdFiles = this.ExportToFile(outputFolder, fileName2, isperspective, pointview, this.Document.Model.ViewSize);
                this.FocalLength = FocalLength;
                this.LensAngle = LensAngle;
                return createdFiles;
            }
            return null;
        }
        /// <summary>
        /// Parallel projection with the caller's view size; files stay next to the document when
        /// KeepFiles is set.
        /// </summary>
        public object RenderOrthographic(vdPointView pointview, double ViewSize)
        {
            Play();
            return this.RenderPrimitives(false, pointview, ViewSize, this.Document != null ? this.Document.FileName : null);

        }
        /// <summary>
        /// Perspective render with the view size fixed at 1.0; FocalLength and LensAngle of the
        /// component define the field of view.
        /// </summary>
        public object Render(vdPointView pointview)
        {
            Play();

            return this.RenderPrimitives(true, pointview, 1.0, this.Document != null ? this.Document.FileName : null);
        }


        /// <summary>
        /// Runs on every progress step. It pumps pending window messages so Stop and Pause clicks
        /// are handled during a long job, throws "Stopped by user" when stopped and loops while
        /// paused. A stop during ReadingPov doesn't throw; it takes effect once the stage changes.
        /// </summary>
        private void PauseStopParse()
        {
            do
            {
                System.Windows.Forms.Application.DoEvents();
                if (mPlayMode == PlayMode.Stop && this.State != RenderState.ReadingPov)
                    throw new Exception(errors[ErrorMessages.errorNo.Stopped_by_user]);

            } while (mPlayMode == PlayMode.Pause);
        }

        private void meterProgress_OnProgressStop(object sender, string jobDescription)
        {
            if (this.FreezeEvents) return;
            if (this.OnProgressStop != null)
                this.OnProgressStop(this, jobDescription);
        }
        /// <summary>
        /// The long limit is cast to int for the public event.
        /// </summary>
        private void meterProgress_OnProgressStart(object sender, string jobDescription, long meterLimit)
        {
            if (this.FreezeEvents) return;
            if (this.OnProgressStart != null)
                this.OnProgressStart(this, jobDescription, (int)meterLimit);
        }
        /// <summary>
        /// PauseStopParse runs before the freeze check, so stopping and pausing work even with
        /// events frozen.
        /// </summary>
        private void meterProgress_OnProgress(object sender, long percent, string jobDescription)
        {
            this.PauseStopParse();
            if (this.FreezeEvents) return;
            if (this.OnProgress != null)
                this.OnProgress(this, (int)percent, jobDescription);
        }
        /// <summary>
        /// With no OnError subscriber the error is silently dropped.
        /// </summary>
        private void RaiseError(string Membername, string errormessage)
        {
            if (this.OnError != null)
                this.OnError(this, Membername, errormessage);
        }
        /// <summary>
        /// Hands the current image to OnRefresh and invalidates the control. With
        /// checkFreezeEvents, either freeze flag skips everything. The bitmap is unlocked meanwhile
        /// so handlers and painting can use it, then relocked. Unlicensed handlers get a
        /// watermarked copy disposed right after they return, so they must copy it to keep it.
        /// </summary>
        private void RefreshGraphics(bool checkFreezeEvents)
        {
            if (checkFreezeEvents && this.FreezeEvents) return;
            if (checkFreezeEvents && this.FreezeRefreshEvents) return;
            bool Locked = this.IsLock;
            if (Locked) UnLockBitmap();
            RefreshFrameParams frparams = new RefreshFrameParams(this.m_bitmap, 0, 0);
            if (!this.FreezeEvents && !this.FreezeRefreshEvents && this.OnRefresh != null)
            {
                Bitmap bmp = ModiFyBitmapWithEval(m_bitmap);
                if (bmp != null)
                    frparams.UpdateBitmap(bmp);
                this.OnRefresh(this, frparams);
                if (bmp != null) bmp.Dispose();
            }

            // A handler can set Cancel to prevent the repaint; an invisible control isn't
            // invalidated.
            if (!frparams.Cancel && this.Visible)
                base.Invalidate();
                        
            if (Locked) LockBitmap();
        }
        
        /// <summary>
        /// Shows a video frame: m_bitmap becomes a copy of it so later paints show it too,
        /// OnNextFrame gets it unless frozen, the meter advances, and the frame is drawn straight
        /// onto the visible control. Returns the handlers' Cancel; callers add the frame to the
        /// video only when it is false.
        /// </summary>
        private bool RaiseOnNextFrame(Bitmap bmp, int frameIndex, int TotalFrames)
        {
            RefreshFrameParams frparams = new RefreshFrameParams(bmp, TotalFrames, frameIndex);
            this.m_bitmap.Dispose();
            this.m_bitmap = new Bitmap(bmp);
           
            if (!this.FreezeEvents && OnNextFrame != null)
                OnNextFrame(this, frparams);

            this.meterProgress.Progress();
            if (frparams.Cancel) return frparams.Cancel;

            try
            {
                if (this.Visible)
                {
                    Graphics gr = this.CreateGraphics();
                    Rectangle rc = GetAspectRect(this.Width, this.Height, bmp.Width, bmp.Height);
                    gr.DrawImage(bmp, rc, new Rectangle(0, 0, bmp.Width, bmp.Height), GraphicsUnit.Pixel);
                    gr.Dispose();
                }
            }
            catch
            {
                // A drawing failure is reported with the stop message, and the frame still counts
                // as not cancelled.
                RaiseError("RaiseOnNextFrame", errors[ErrorMessages.errorNo.Stopped_by_user]);
            }
            return frparams.Cancel;
        }
        /// <summary>
        /// Clean up any resources being used.
        ///</summary>
        protected override void Dispose(bool disposing)
        {
            // Unhooks document events before dropping the document, and sets Stop so a running
            // loop ends at its next check.
            if (disposing)
            {
                this.UnInitDocumentEvents();
                if (components != null)
                    components.Dispose();
                components = null;
                if (license != null) license.Dispose();
                license = null;
                this.Stop();
                this.mDocument = null;
            }
            base.Dispose(disposing);
        }
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        ///</summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // vdRayComponent
            // 
            this.DoubleBuffered = true;
            this.Name = "vdRayComponent";
            this.ResumeLayout(false);
        }

        /// <summary>
        /// Defaults matching the DefaultValue attributes and the field initializers below.
        /// </summary>
        private const bool cIsAntialiasing = true;
        private const int cAntialiasDepth = 3;
        private const double cAntialiasThreshold = 0.3;
        private const vdRayComponent.RenderFlagsEnum cRenderFlags = vdRayComponent.RenderFlagsEnum.None;
        private const bool cKeepFiles = false;
        private const double cFocalLength = 0.05;
        private const double cLensAngle = 60;
        private const int cRenderWidth = 0;
        private const int cRenderHeight = 0;
        private const bool cAutoFitBitmap = true;
        private const bool cAutoRegen = true;
        private const bool cFreezeEvents = false;
        private const bool cFreezeRefreshEvents = false;
        private const vdRayComponent.SkyImageTypeEnum cSkyImageType = vdRayComponent.SkyImageTypeEnum.SphericalSingle;
        private const double cSkyTwist = 0;

        /// <summary>
        /// Backing fields, initialized to the same values as the constants above.
        /// </summary>
        private vdRayComponent.RenderFlagsEnum mRenderFlags = vdRayComponent.RenderFlagsEnum.None;
        private bool mIsAntialiasing = true;
        private int mAntialiasDepth = 3;
        private double mAntialiasThreshold = 0.3;
        private bool mKeepFiles = false;
        private MiviTro.Professional.vdObjects.vdDocument mDocument = null;
        private double mFocalLength = 0.05, mLensAngle = 60;
        private int mRenderWidth = 0, mRenderHeight = 0;
        private bool mAutoFitBitmap = true, mAutoRegen = true;

        private bool mFreezeEvents = false, mFreezeRefreshEvents = false;

        private System.ComponentModel.IContainer components;

        /// <summary>
        /// Writes one light_source. Intensity scales the color into 0..1: intensity 128 with red
        /// 255 gives about 0.502. Global lights take position and aim from the global_light_*
        /// declares computed by GetNewDeclares; others use the given swapped coordinates. Spots get
        /// radius spotAngle - spotFallOff and falloff spotAngle, so 30 and 10 give 20 and 30.
        /// </summary>
        internal bool AddLight(bool isglobal, LightType type, gPoint position, gPoint target,
                                double spotAngle, double spotFallOff, Color color, byte intensity)
        {
            if (m_file == null) return false;
            double colorValue = intensity / 255.0;
            double[] d = { colorValue * (color.R / 255.0), colorValue * (color.G / 255.0), colorValue * (color.B / 255.0) };
            if (isglobal)
            {
                m_file.Write("light_source\n");
                m_file.Write("{\n");
                m_file.Write("    global_light_position \n");
                m_file.Write("    color <" + d[0].ToString("G", Culture) + ", " + d[1].ToString("G", Culture) + ", " + d[2].ToString("G", Culture) + ">\n");
                // A global light of a type other than Directional or Spot gets neither keyword and
                // acts as a point light.
                if (type == LightType.Directional)
                {
                    m_file.Write("    parallel\n");
                    m_file.Write("    point_at global_light_point_at \n");
                }
                else if (type == LightType.Spot)
                {
                    m_file.Write("    spotlight\n");
                    m_file.Write("    point_at global_light_point_at \n");
                    m_file.Write("    radius " + (spotAngle - spotFallOff).ToString("G", Culture) + "\n");
                    m_file.Write("    falloff " + spotAngle.ToString("G", Culture) + "\n");
                }
                m_file.Write("}\n");
                m_file.Write("\n");
            }
            else
            {
                if (type == LightType.Directional)
                {
                    m_file.Write("light_source\n");
                    m_file.Write("{\n");
                    m_file.Write("    <" + position[0].ToString("G", Culture) + ", " + position[1].ToString("G", Culture) + ", " + position[2].ToString("G", Culture) + ">\n");
                    m_file.Write("    color <" + d[0].ToString("G", Culture) + ", " + d[1].ToString("G", Culture) + ", " + d[2].ToString("G", Culture) + ">\n");
                    m_file.Write("    parallel\n");
                    m_file.Write("    point_at <" + target[0].ToString("G", Culture) + ", " + target[1].ToString("G", Culture) + ", " + target[2].ToString("G", Culture) + ">\n");
                    m_file.Write("}\n");
                    m_file.Write("\n");
                }
                else if (type == LightType.Positional)
                {
                    m_file.Write("light_source\n");
                    m_file.Write("{\n");
                    m_file.Write("    <" + position[0].ToString("G", Culture) + ", " + position[1].ToString("G", Culture) + ", " + position[2].ToString("G", Culture) + ">\n");
                    m_file.Write("    color <" + d[0].ToString("G", Culture) + ", " + d[1].ToString("G", Culture) + ", " + d[2].ToString("G", Culture) + ">\n");
                    m_file.Write("}\n");
                    m_file.Write("\n");
                }
                else
                {
                    // Any non-global type other than Directional and Positional is written as a
                    // spotlight.
                    m_file.Write("light_source\n");
                    m_file.Write("{\n");
                    m_file.Write("    <" + position[0].ToString("G", Culture) + ", " + position[1].ToString("G", Culture) + ", " + position[2].ToString("G", Culture) + ">\n");
                    m_file.Write("    color <" + d[0].ToString("G", Culture) + ", " + d[1].ToString("G", Culture) + ", " + d[2].ToString("G", Culture) + ">\n");
                    m_file.Write("    spotlight\n");
                    m_file.Write("    point_at <" + target[0].ToString("G", Culture) + ", " + target[1].ToString("G", Culture) + ", " + target[2].ToString("G", Culture) + ">\n");
                    m_file.Write("    radius " + (spotAngle - spotFallOff).ToString("G", Culture) + "\n");
                    m_file.Write("    falloff " + spotAngle.ToString("G", Culture) + "\n");
                    m_file.Write("}\n");
                    m_file.Write("\n");
                }
            }
            return true;
        }

        /// <summary>
        /// Callback for MESH enumeration; x, z, y order keeps vertices in the file's swapped axes.
        /// </summary>
        private void DrawVertex(gPoint p)
        {
            m_file.Write("        <" + p.x.ToString("G", Culture) + ", " + p.z.ToString("G", Culture) + ", " + p.y.ToString("G", Culture) + ">\n");
        }
        private void DrawUv(pt2d p)
        {
            m_file.Write("        <" + p.x.ToString("G", Culture) + ", " + p.y.ToString("G", Culture) + ">\n");
        }
        /// <summary>
        /// A missing normal is written as &lt;0, 1, 0&gt;, which in the swapped axes points along
        /// the drawing's Z.
        /// </summary>
        private void DrawNormal(Vector v)
        {
            if ((gPoint)v == null)
            {
                m_file.Write("        <0, 1, 0>\n");
                return;
            }
            m_file.Write("        <" + v.x.ToString("G", Culture) + ", " + v.z.ToString("G", Culture) + ", " + v.y.ToString("G", Culture) + ">\n");
        }
        /// <summary>
        /// Writes one index triple; used for face and normal index lists alike.
        /// </summary>
        private void DrawIndexes(int i0, int i1, int i2)
        {
            m_file.Write("        <" + i0.ToString("G", Culture) + ", " + i1.ToString("G", Culture) + ", " + i2.ToString("G", Culture) + ">\n");
        }
        private void DrawTriangle(TRIANGLE trig, bool isImageRepeated, string imageName)
        {
        }

        /// <summary>
        /// Writes one mesh2 block: vertices, normals, optional UV vectors, face indices, normal
        /// indices and optional UV indices, each list led by its count, then material and clip
        /// planes inside the block so they apply to this mesh only. A mesh without triangles writes
        /// nothing; a non-empty image file name marks it textured.
        /// </summary>
        internal bool AddMesh(Planes planes, Material material, MESH mesh, RenderProperties rprops)
        {
            int numTriangles = mesh.getNumTriangles();
            if (m_file == null || numTriangles <= 0) return false;
            bool IsTextured = material.ImageFilename != "";
            m_file.Write("mesh2\n");
            m_file.Write("{\n");

            m_file.Write("    vertex_vectors\n");
            m_file.Write("    {\n");
            m_file.Write("        " + mesh.getNumVertexes().ToString("G", Culture) + "\n");
            mesh.EnumVertexes(new MESH.VertexMethod(DrawVertex));
            m_file.Write("    }\n");
            m_file.Write("\n");

            m_file.Write("    normal_vectors\n");
            m_file.Write("    {\n");
            m_file.Write("        " + mesh.SmoothNormals.Count.ToString("G", Culture) + "\n");
            mesh.EnumNormals(new MESH.Normal_VectorMethod(DrawNormal));
            m_file.Write("    }\n");
            m_file.Write("\n");
            if (IsTextured)
            {
                m_file.Write("    uv_vectors\n");
                m_file.Write("    {\n");
                m_file.Write("        " + mesh.SmoothNormals.Count.ToString("G", Culture) + "\n");
                mesh.EnumUV_Vectors(new MESH.UV_VectorMethod(DrawUv));
                m_file.Write("    }\n");
                m_file.Write("\n");
            }
            m_file.Write("    face_indices\n");
            m_file.Write("    {\n");
            m_file.Write("        " + numTriangles.ToString("G", Culture) + "\n");
            mesh.EnumTriangle_indices(new MESH.Triangle_indicesMethod(DrawIndexes));
            m_file.Write("    }\n");
            m_file.Write("\n");
            m_file.Write("    normal_indices\n");
            m_file.Write("    {\n");
            m_file.Write("        " + numTriangles.ToString("G", Culture) + "\n");
            mesh.EnumNormal_indices(new MESH.Triangle_indicesMethod(DrawIndexes));
            m_file.Write("    }\n");
            m_file.Write("\n");
            if (IsTextured)
            {
                m_file.Write("    uv_indices\n");
                m_file.Write("    {\n");
                m_file.Write("        " + numTriangles.ToString("G", Culture) + "\n");
                mesh.EnumNormal_indices(new MESH.Triangle_indicesMethod(DrawIndexes));
                m_file.Write("    }\n");
                m_file.Write("\n");
            }

            material.Write(m_file);
            planes.Write(m_file);
            m_file.Write("}\n");
            m_file.Write("\n");
            return true;
        }
        /// <summary>
        /// Writes a mesh2 from raw arrays, vertices mapped by object2view. Normals are written only
        /// when normalVertices is given: one per vertex when its length equals the point count; a
        /// longer array selects the per-triangle path with a normal_indices list.
        /// </summary>
        internal bool AddMesh(List<float[]> colors, int[] colorTriangles, gPoints points, Vector[] normalTriangles, Vector[] normalVertices, List<int[]> triangles, Matrix object2view)
        {
            if (m_file == null) return false;
            bool hasVertexNormal = normalVertices != null && normalVertices.Length == points.Count;
            bool hasTriangleNormal = normalVertices != null && normalVertices.Length > points.Count;
            m_file.Write("mesh2\n");
            m_file.Write("{\n");

            m_file.Write("    vertex_vectors\n");
            m_file.Write("    {\n");
            m_file.Write("        " + points.Count.ToString("G", Culture) + "\n");
            foreach (gPoint ppp in points)
            {
                gPoint ppp2 = object2view.Transform(ppp);
                m_file.Write("        <" + ppp2.x.ToString("G", Culture) + ", " + ppp2.z.ToString("G", Culture) + ", " + ppp2.y.ToString("G", Culture) + ">\n");
            }
            m_file.Write("    }\n");
            m_file.Write("\n");

            // Each null vertex normal takes the normal of the first triangle listing that vertex;
            // the null check keeps earlier assignments. The caller's array is filled in place.
            if (hasVertexNormal)
            {
                for (int csx = 0; csx < triangles.Count; csx++)
                {

                    int index = triangles[csx][0];
                    if (normalVertices[index] == null)
                        normalVertices[index] = normalTriangles[csx];
                    index = triangles[csx][1];
                    if (normalVertices[index] == null)
                        normalVertices[index] = normalTriangles[csx];
                    index = triangles[csx][2];
                    if (normalVertices[index] == null)
                        normalVertices[index] = normalTriangles[csx];
                }
                m_file.Write("    normal_vectors\n");
                m_file.Write("    {\n");
                m_file.Write("        " + normalVertices.Length.ToString("G", Culture) + "\n");
                foreach (Vector vn in normalVertices)
                {
                    if (vn == null)
                    {
                        m_file.Write("        <0, 1, 0>\n");
                        continue;
                    }
                    Vector vn2 = new Vector(vn);
                    // Vertex normals are mapped with object2view's TransformVector like the
                    // positions.
                    object2view.TransformVector(vn2);
                    m_file.Write("        <" + vn2.x.ToString("G", Culture) + ", " + vn2.z.ToString("G", Culture) + ", " + vn2.y.ToString("G", Culture) + ">\n");
                }
                m_file.Write("    }\n");
                m_file.Write("\n");
            }
            else if (hasTriangleNormal)
            {
                for (int csx = 0; csx < triangles.Count; csx++)
                {

                    int index = triangles[csx][0];
                    if (normalVertices[index] == null)
                        normalVertices[index] = normalTriangles[csx];
                    index = triangles[csx][1];
                    if (normalVertices[index] == null)
                        normalVertices[index] = normalTriangles[csx];
                    index = triangles[csx][2];
                    if (normalVertices[index] == null)
                        normalVertices[index] = normalTriangles[csx];
                }
                m_file.Write("    normal_vectors\n");
                m_file.Write("    {\n");
                m_file.Write("        " + normalVertices.Length.ToString("G", Culture) + "\n");
                foreach (Vector vn in normalVertices)
                {
                    if (vn == null)
                    {
                        m_file.Write("        <0, 1, 0>\n");
                        continue;
                    }
                    // In this branch normals are written as stored, without object2view.
                    m_file.Write("        <" + vn.x.ToString("G", Culture) + ", " + vn.z.ToString("G", Culture) + ", " + vn.y.ToString("G", Culture) + ">\n");
                }

                m_file.Write("    }\n");
                m_file.Write("\n");

            }
            m_file.Write("    face_indices\n");
            m_file.Write("    {\n");
            m_file.Write("        " + triangles.Count.ToString("G", Culture) + "\n");
            foreach (int[] trig in triangles)
            {
                m_file.Write("        <" + trig[0].ToString("G", Culture) + ", " + trig[1].ToString("G", Culture) + ", " + trig[2].ToString("G", Culture) + ">\n");
            }
            m_file.Write("    }\n");
            if (hasTriangleNormal)
            {
                int index = 0;
                m_file.Write("    normal_indices\n");
                m_file.Write("    {\n");
                m_file.Write("        " + triangles.Count.ToString("G", Culture) + "\n");
                // Triangle k uses normals 3k, 3k + 1 and 3k + 2: the first gets 0, 1, 2, the
                // second 3, 4, 5.
                for (int csx = 0; csx < triangles.Count; csx++)
                {
                    int[] trig = triangles[csx];
                    m_file.Write("        <" + (index + 0).ToString("G", Culture) + ", " + (index + 1).ToString("G", Culture) + ", " + (index + 2).ToString("G", Culture) + ">\n");
                    index += 3;

                }
                m_file.Write("    }\n");
            }
            // A single color becomes the pigment, with transmit 1 minus alpha, so alpha 0.25 gives
            // 0.75; with several colors no pigment is written.
            if (colors.Count == 1)
            {
                m_file.Write("    pigment { color rgbt <" + colors[0][0].ToString("G", Culture) + ", " + colors[0][1].ToString("G", Culture) + ", " + colors[0][2].ToString("G", Culture) + ", " + (1.0f - colors[0][3]).ToString("G", Culture) + "> }\n");
                m_file.Write("    finish { ambient 0.2 diffuse 1.0 specular 1 }\n");
            }
            m_file.Write("}\n");
            m_file.Write("\n");
            return true;
        }

        /// <summary>
        /// Byte channel to 0..1, e.g. 128 gives about 0.502.
        /// </summary>
        internal static double Double(byte c)
        {
            return c / 255.0;
        }
        /// <summary>
        /// Sphere of the given radius with a flat pigment; a null object2view leaves the point as
        /// given.
        /// </summary>
        internal bool AddPoint(gPoint _position, double radius, Color color, Matrix object2view)
        {
            if (m_file == null) return false;
            gPoint pos;
            if (object2view == null)
                pos = _position;
            else
                pos = object2view.Transform(_position);

            m_file.Write("sphere\n");
            m_file.Write("{\n");
            m_file.Write("    <" + pos.x.ToString("G", Culture) + ", " + pos.z.ToString("G", Culture) + ", " + pos.y.ToString("G", Culture) + "> " + radius.ToString("G", Culture) + "\n");
            m_file.Write("    pigment { color rgb <" + Double(color.R).ToString("G", Culture) + ", " + Double(color.G).ToString("G", Culture) + ", " + Double(color.B).ToString("G", Culture) + "> }\n");
            m_file.Write("    finish { ambient 1.0 diffuse 1.0 specular 1 }\n");
            m_file.Write("}\n");
            m_file.Write("\n");
            return true;
        }
        internal bool AddLine(gPoint _position0, gPoint _position1, double radius, Color color, Matrix object2view)
        {
            if (m_file == null) return false;
            gPoint pos0;
            if (object2view == null)
                pos0 = _position0;
            else
                pos0 = object2view.Transform(_position0);

            gPoint pos1;
            if (object2view == null)
                pos1 = _position1;
            else
                pos1 = object2view.Transform(_position1);

            // A segment shorter than 1e-7 writes nothing and returns false.
            if (pos0.AreEqual(pos1, 0.0000001))
                return false;
            // open leaves the cylinder without end caps; AddPolyline covers the joints with
            // spheres.
            m_file.Write("cylinder\n");
            m_file.Write("{\n");
            m_file.Write("    <" + pos0.x.ToString("G", Culture) + ", " + pos0.z.ToString("G", Culture) + ", " + pos0.y.ToString("G", Culture) + "> ");
            m_file.Write("<" + pos1.x.ToString("G", Culture) + ", " + pos1.z.ToString("G", Culture) + ", " + pos1.y.ToString("G", Culture) + "> " + radius.ToString("G", Culture) + " open\n");
            m_file.Write("    pigment { color rgb <" + Double(color.R).ToString("G", Culture) + ", " + Double(color.G).ToString("G", Culture) + ", " + Double(color.B).ToString("G", Culture) + "> }\n");
            m_file.Write("    finish { ambient 1.0 diffuse 1.0 specular 1 }\n");
            m_file.Write("}\n");
            m_file.Write("\n");
            return true;
        }
        /// <summary>
        /// Draws a tube: a sphere at every vertex and a cylinder between neighbours, so 3 vertices
        /// give 3 spheres and 2 cylinders. At least one vertex is needed because vertices[0] is
        /// read first.
        /// </summary>
        internal bool AddPolyline(gPoints vertices, double radius, Color color, Matrix object2view)
        {
            if (m_file == null) return false;
            this.AddPoint(vertices[0], radius, color, object2view);
            for (int csx = 1; csx < vertices.Count; csx++)
            {
                gPoint p0 = vertices[csx - 1];
                gPoint p1 = vertices[csx];
                this.AddLine(p0, p1, radius, color, object2view);
                this.AddPoint(p1, radius, color, object2view);
            }
            return true;
        }
        /// <summary>
        /// Opens a mesh block that FinishTriangleMesh must close; only the Material overloads of
        /// AddTriangle and AddSmoothTriangle belong in between.
        /// </summary>
        internal bool StartTriangleMesh(Material material)
        {
            if (m_file == null) return false;
            m_file.Write("mesh\n");
            m_file.Write("{\n");
            return true;
        }
        /// <summary>
        /// Material and planes come last so they apply to the whole mesh.
        /// </summary>
        internal bool FinishTriangleMesh(Planes planes, Material material)
        {
            if (m_file == null) return false;
            material.Write(m_file);
            planes.Write(m_file);
            m_file.Write("}\n");
            m_file.Write("\n");
            return true;
        }
        /// <summary>
        /// Triangle inside an open mesh block, without its own pigment; UV vectors are added only
        /// for textured materials.
        /// </summary>
        internal bool AddTriangle(Material material, gPoint vertex0, gPoint vertex1, gPoint vertex2, pt2d uv0, pt2d uv1, pt2d uv2)
        {
            if (m_file == null) return false;
            m_file.Write("    triangle\n");
            m_file.Write("    {\n");
            m_file.Write("        <" + vertex0.x.ToString("G", Culture) + ", " + vertex0.z.ToString("G", Culture) + ", " + vertex0.y.ToString("G", Culture) + ">, ");
            m_file.Write("<" + vertex1.x.ToString("G", Culture) + ", " + vertex1.z.ToString("G", Culture) + ", " + vertex1.y.ToString("G", Culture) + ">, ");
            m_file.Write("<" + vertex2.x.ToString("G", Culture) + ", " + vertex2.z.ToString("G", Culture) + ", " + vertex2.y.ToString("G", Culture) + ">\n");
            if (material.IsTextured)
            {
                m_file.Write("\n");
                m_file.Write("        uv_vectors <" + uv0.x.ToString("G", Culture) + ", " + uv0.y.ToString("G", Culture) + ">, ");
                m_file.Write("<" + uv1.x.ToString("G", Culture) + ", " + uv1.y.ToString("G", Culture) + ">, ");
                m_file.Write("<" + uv2.x.ToString("G", Culture) + ", " + uv2.y.ToString("G", Culture) + ">\n");

            }
            m_file.Write("    }\n");
            m_file.Write("\n");
            return true;
        }
        /// <summary>
        /// Like AddTriangle, with a normal after each vertex in the same swapped order.
        /// </summary>
        internal bool AddSmoothTriangle(Material material, gPoint vertex0, gPoint vertex1, gPoint vertex2, Vector normal0, Vector normal1, Vector normal2, pt2d uv0, pt2d uv1, pt2d uv2)
        {
            if (m_file == null) return false;
            m_file.Write("    smooth_triangle\n");
            m_file.Write("    {\n");
            m_file.Write("        <" + vertex0.x.ToString("G", Culture) + ", " + vertex0.z.ToString("G", Culture) + ", " + vertex0.y.ToString("G", Culture) + ">, <" + normal0.x.ToString("G", Culture) + ", " + normal0.z.ToString("G", Culture) + ", " + normal0.y.ToString("G", Culture) + ">, ");
            m_file.Write("<" + vertex1.x.ToString("G", Culture) + ", " + vertex1.z.ToString("G", Culture) + ", " + vertex1.y.ToString("G", Culture) + ">, <" + normal1.x.ToString("G", Culture) + ", " + normal1.z.ToString("G", Culture) + ", " + normal1.y.ToString("G", Culture) + ">, ");
            m_file.Write("<" + vertex2.x.ToString("G", Culture) + ", " + vertex2.z.ToString("G", Culture) + ", " + vertex2.y.ToString("G", Culture) + ">, <" + normal2.x.ToString("G", Culture) + ", " + normal2.z.ToString("G", Culture) + ", " + normal2.y.ToString("G", Culture) + ">\n");

            if (material.IsTextured)
            {
                m_file.Write("\n");
                m_file.Write("        uv_vectors <" + uv0.x.ToString("G", Culture) + ", " + uv0.y.ToString("G", Culture) + ">, ");
                m_file.Write("<" + uv1.x.ToString("G", Culture) + ", " + uv1.y.ToString("G", Culture) + ">, ");
                m_file.Write("<" + uv2.x.ToString("G", Culture) + ", " + uv2.y.ToString("G", Culture) + ">\n");
            }
            m_file.Write("    }\n");
            m_file.Write("\n");
            return true;
        }

        /// <summary>
        /// Standalone triangle with its own flat pigment; unlike AddPoint, object2view is required
        /// because every vertex is mapped through it.
        /// </summary>
        internal bool AddTriangle(Color color, gPoint _vertex0, gPoint _vertex1, gPoint _vertex2, Matrix object2view)
        {
            if (m_file == null) return false;
            gPoint pos0 = object2view.Transform(_vertex0);
            gPoint pos1 = object2view.Transform(_vertex1);
            gPoint pos2 = object2view.Transform(_vertex2);
            m_file.Write("triangle\n");
            m_file.Write("{\n");
            m_file.Write("    <" + pos0.x.ToString("G", Culture) + ", " + pos0.z.ToString("G", Culture) + ", " + pos0.y.ToString("G", Culture) + ">, ");
            m_file.Write("    <" + pos1.x.ToString("G", Culture) + ", " + pos1.z.ToString("G", Culture) + ", " + pos1.y.ToString("G", Culture) + ">, ");
            m_file.Write("    <" + pos2.x.ToString("G", Culture) + ", " + pos2.z.ToString("G", Culture) + ", " + pos2.y.ToString("G", Culture) + ">\n");
            m_file.Write("    pigment { color rgb <" + Double(color.R).ToString("G", Culture) + ", " + Double(color.G).ToString("G", Culture) + ", " + Double(color.B).ToString("G", Culture) + "> }\n");
            m_file.Write("    finish { ambient 1.0 diffuse 1.0 specular 1 }\n");
            m_file.Write("}\n");
            m_file.Write("\n");
            return true;
        }
        /// <summary>
        /// Standalone smooth triangle; positions and copies of the normals are mapped by
        /// object2view, so the caller's normals stay unchanged.
        /// </summary>
        internal bool AddSmoothTriangle(Color color, gPoint _vertex0, gPoint _vertex1, gPoint _vertex2, Vector _normal0, Vector _normal1, Vector _normal2, Matrix object2view)
        {
            if (m_file == null) return false;
            gPoint pos0 = object2view.Transform(_vertex0);
            gPoint pos1 = object2view.Transform(_vertex1);
            gPoint pos2 = object2view.Transform(_vertex2);

            Vector normal0 = new Vector(_normal0); object2view.TransformVector(normal0);
            Vector normal1 = new Vector(_normal1); object2view.TransformVector(normal1);
            Vector normal2 = new Vector(_normal2); object2view.TransformVector(normal2);

            m_file.Write("smooth_triangle\n");
            m_file.Write("{\n");
            m_file.Write("    <" + pos0.x.ToString("G", Culture) + ", " + pos0.z.ToString("G", Culture) + ", " + pos0.y.ToString("G", Culture) + ">, <" + normal0.x.ToString("G", Culture) + ", " + normal0.z.ToString("G", Culture) + ", " + normal0.y.ToString("G", Culture) + "> ");
            m_file.Write("    <" + pos1.x.ToString("G", Culture) + ", " + pos1.z.ToString("G", Culture) + ", " + pos1.y.ToString("G", Culture) + ">, <" + normal1.x.ToString("G", Culture) + ", " + normal1.z.ToString("G", Culture) + ", " + normal1.y.ToString("G", Culture) + "> ");
            m_file.Write("    <" + pos2.x.ToString("G", Culture) + ", " + pos2.z.ToString("G", Culture) + ", " + pos2.y.ToString("G", Culture) + ">, <" + normal2.x.ToString("G", Culture) + ", " + normal2.z.ToString("G", Culture) + ", " + normal2.y.ToString("G", Culture) + "> ");
            m_file.Write("    pigment { color rgb <" + Double(color.R).ToString("G", Culture) + ", " + Double(color.G).ToString("G", Culture) + ", " + Double(color.B).ToString("G", Culture) + "> }\n");
            m_file.Write("    finish { ambient 1.0 diffuse 1.0 specular 1 }\n");
            m_file.Write("}\n");
            m_file.Write("\n");
            return true;
        }

        /// <summary>
        /// Polygon with all vertices mapped by object2view in the given order and a flat pigment.
        /// </summary>
        internal bool AddPolygon(Color color, gPoints vertices, Matrix object2view)
        {
            if (m_file == null) return false;
            m_file.Write("polygon\n");
            m_file.Write("{\n");
            foreach (gPoint pp in vertices)
            {
                gPoint pos = object2view.Transform(pp);
                m_file.Write("    <" + pos.x.ToString("G", Culture) + ", " + pos.z.ToString("G", Culture) + ", " + pos.y.ToString("G", Culture) + ">\n");
            }
            m_file.Write("    pigment { color rgb <" + Double(color.R).ToString("G", Culture) + ", " + Double(color.G).ToString("G", Culture) + ", " + Double(color.B).ToString("G", Culture) + "> }\n");
            m_file.Write("    finish { ambient 1.0 diffuse 1.0 specular 1 }\n");
            m_file.Write("}\n");
            m_file.Write("\n");
            return true;
        }
        /// <summary>
        /// Writes the header one element per line; the last element from GetNewDeclares is empty,
        /// so the block ends with a blank line.
        /// </summary>
        private static void WriteDeclares(RenderProperties rprops, StreamWriter mfile)
        {
            string[] declares = GetNewDeclares(rprops);
            foreach (string s in declares)
                mfile.Write(s + "\n");
        }

        /// <summary>
        /// Replaces the leading lines of a scene file with a new declare block: new lines go to
        /// filename + ".tmp", the old file follows after skipping as many lines as were written,
        /// and the temp file replaces the original. Returns null or the exception message. The temp
        /// file is opened with CreateNew outside the try, so an existing .tmp throws to the caller.
        /// </summary>
        private static string EditPov(string filename, string[] declares)
        {
            System.IO.FileStream fsout = System.IO.File.Open(filename + ".tmp", FileMode.CreateNew, FileAccess.Write);
            try
            {

                // Each element becomes one line: the 15 elements from GetNewDeclares (14 declares
                // and a trailing empty string) give 14 declare lines plus a blank line, the same
                // shape ExportToFile wrote; the 14 from GetDeclares replace just the declare
                // lines.
                string s = "";
                foreach (string s2 in declares)
                    s = s + s2 + "\n";

                System.IO.StreamWriter fout = new StreamWriter(fsout);
                System.IO.StreamReader fin = new StreamReader(System.IO.File.Open(filename, System.IO.FileMode.Open));
                fout.Write(s);
                fout.Flush();
                string Line = fin.ReadLine();
                int skipped = 0;
                while (Line != null)
                {
                    // Only the leading header lines, as many as the block written above, are
                    // dropped. The new block takes their place.
                    if (skipped < declares.Length)
                        skipped++;
                    else
                        fout.WriteLine(Line);
                    Line = fin.ReadLine();
                }
                fout.Close();
                fin.Close();
                fout.Dispose();
                fin.Dispose();

                // The original is deleted first because File.Move doesn't overwrite an existing
                // target.
                System.IO.File.Delete(filename);
                System.IO.File.Move(filename + ".tmp", filename);
            }
            catch (Exception e)
            {
                return e.Message;
            }
            fsout.Dispose();
            return null;
        }

        /// <summary>
        /// Reads the leading declare block, sets AspectRatioX to newAspect and, where view_angle is
        /// positive, recomputes it as 2 * atan(viewsize * newAspect / 2 / focalLength) in degrees.
        /// GetNewDeclares writes viewsize and focalLength before view_angle, so both are known when
        /// it is reached. Example: viewsize 1, aspect 2, focal length 1 give 2 * 45 = 90.
        /// </summary>
        private String[] ModifyDeclaresAspect(String filename, double newAspect)
        {
            double viewsize = 0, focalLength = 0, angle = 0;
            string[] declares = GetDeclares(filename);
            int property = 0;
            for (int csx = 0; csx < declares.Length; csx++)
            {
                String s = declares[csx];
                if (s.Contains("#declare AspectRatioX"))
                {
                    string[] spl = s.Split(new char[] { '=' });
                    if (spl.Length == 2)
                    {
                        // A value that doesn't parse as a number throws FormatException to the
                        // caller.
                        double.Parse(spl[1].Trim().Trim(';'), Culture);
                        property++;
                        spl[1] = newAspect.ToString("G", Culture) + " ;";
                        declares[csx] = spl[0] + "=" + spl[1];
                    }
                }
                else if (s.Contains("#declare viewsize"))
                {
                    string[] spl = s.Split(new char[] { '=' });
                    if (spl.Length == 2)
                    {
                        viewsize = double.Parse(spl[1].Trim().Trim(';'), Culture);
                        property++;
                    }
                }
                else if (s.Contains("#declare lensAngle"))
                {
                    string[] spl = s.Split(new char[] { '=' });
                    if (spl.Length == 2)
                    {
                        double.Parse(spl[1].Trim().Trim(';'), Culture);
                        property++;
                    }
                }
                else if (s.Contains("#declare focalLength"))
                {
                    string[] spl = s.Split(new char[] { '=' });
                    if (spl.Length == 2)
                    {
                        focalLength = double.Parse(spl[1].Trim().Trim(';'), Culture);
                        property++;
                    }
                }
                else if (s.Contains("#declare view_angle"))
                {
                    string[] spl = s.Split(new char[] { '=' });
                    if (spl.Length == 2)
                    {
                        // Orthographic scenes carry view_angle 0 and keep it.
                        if (double.Parse(spl[1].Trim().Trim(';'), Culture) > 0)
                        {
                            angle = Globals.RadiansToDegrees(Math.Atan(viewsize * newAspect / 2 / focalLength)) * 2;
                            spl[1] = angle.ToString("G", Culture) + " ;";
                            declares[csx] = spl[0] + "=" + spl[1];
                        }
                    }
                }
            }

            return declares;
        }
        /// <summary>
        /// Returns the first line and each following line while it contains "#declare", so for a
        /// file from ExportToFile the 14 declare lines without the blank line after them.
        /// </summary>
        private static string[] GetDeclares(string filename)
        {
            System.IO.StreamReader fin = System.IO.File.OpenText(filename);
            List<String> declares = new List<string>();
            string Line = fin.ReadLine();
            do
            {
                declares.Add(Line);
                Line = fin.ReadLine();
            }
            while ((Line).Contains("#declare"));

            fin.Close();
            fin.Dispose();
            return declares.ToArray();
        }
        /// <summary>
        /// Builds the 14-line declare block every exported scene starts with; camera, background
        /// and global light blocks refer to its names, and splitting after the final newline adds
        /// an empty 15th element. Perspective views get view_angle 2 * atan(ViewSize * AspectRatioX
        /// / 2 / FocalLength) in degrees, e.g. 1, 1 and 0.5 give 90; orthographic views get 0.
        /// </summary>
        private static string[] GetNewDeclares(RenderProperties rprops)
        {
            String retVal = "";

            Matrix m = rprops.GetWorld2ViewMatrix();
            double zNear = rprops.GetEyeNearest();
            double zFar = rprops.GetEyeFarthest();
            gPoint cameraPosition = new gPoint(rprops.CameraPosition);
            gPoint targetPosition = new gPoint(rprops.TargetPosition);
            Vector cameraUpDirection = new Vector(rprops.GetCameraUpDirection());
            System.Drawing.Color bk = rprops.Primitives.palette.Background;
            double viewAngle = 0;
            if (rprops.IsPerspective)
                viewAngle = Globals.RadiansToDegrees(Math.Atan(rprops.ViewSize * rprops.AspectRatioX / 2 / rprops.FocalLength)) * 2;
            else
            {
                // In parallel projection the camera is pulled back in view space so its Z is at
                // least the nearest scene depth, the target one unit further along -Z, and both
                // are mapped back to world space.
                gPoint camPos = m.Transform(cameraPosition); camPos.z = Math.Max(camPos.z, zNear);
                gPoint targetPos = camPos + new Vector(0, 0, -1);
                Matrix m2 = m.GetInvertion();
                cameraPosition = m2.Transform(camPos);
                targetPosition = m2.Transform(targetPos);
            }
            gPoint light0position = new gPoint();
            gPoint light0targtposition = new gPoint();
            // The first global light in the list sets the global light position and aim point;
            // without one both stay at the origin.
            for (int csx = 0; csx < rprops.Primitives.lights.Count; csx++)
            {
                LIGHT light = rprops.Primitives.lights[csx];
                if (light.global)
                {
                    light0position = light.getPosition(m, zNear, zFar);
                    // With perspective the global light sits at the camera position.
                    if (rprops.IsPerspective)
                    {
                        if (light.global)
                            light0position = new gPoint(cameraPosition);
                    }
                    light0targtposition = light0position + light.getDirection(m);
                    break;
                }
            }
            // Positions and the up vector are swapped to the file's Y/Z order before formatting.
            SwapYZ(ref light0position);
            SwapYZ(ref light0targtposition);
            SwapYZ(ref cameraPosition);
            SwapYZ(ref targetPosition);
            SwapYZ(ref cameraUpDirection);

            retVal += "#declare AspectRatioX = " + rprops.AspectRatioX.ToString("G", Culture) + " ;\n";
            retVal += "#declare viewsize = " + rprops.ViewSize.ToString("G", Culture) + " ;\n";
            retVal += "#declare lensAngle = " + rprops.LensAngle.ToString("G", Culture) + " ;\n";
            retVal += "#declare focalLength = " + rprops.FocalLength.ToString("G", Culture) + " ;\n";
            // camera_up and camera_right are expressions over viewsize and AspectRatioX, so
            // rewriting those declares later resizes the camera without touching these lines.
            retVal += "#declare camera_up = < 0 , viewsize , 0 > ;\n";
            retVal += "#declare camera_right = < viewsize * AspectRatioX , 0 , 0 > ;\n";
            retVal += "#declare view_angle = " + viewAngle.ToString("G", Culture) + " ;\n";
            retVal += "#declare camera_location = < " + cameraPosition.x.ToString("G", Culture) + ", " + cameraPosition.y.ToString("G", Culture) + ", " + cameraPosition.z.ToString("G", Culture) + " > ;\n";
            retVal += "#declare camera_sky = < " + cameraUpDirection.x.ToString("G", Culture) + ", " + cameraUpDirection.y.ToString("G", Culture) + ", " + cameraUpDirection.z.ToString("G", Culture) + " > ;\n";
            retVal += "#declare camera_lookat = < " + targetPosition.x.ToString("G", Culture) + ", " + targetPosition.y.ToString("G", Culture) + ", " + targetPosition.z.ToString("G", Culture) + " > ;\n";
            retVal += "#declare bkcolor = < " + Double(bk.R).ToString("G", Culture) + " , " + Double(bk.G).ToString("G", Culture) + " , " + Double(bk.B).ToString("G", Culture) + " > ;\n";
            retVal += "#declare global_light_position = < " + (light0position[0]).ToString("G", Culture) + ", " + (light0position[1]).ToString("G", Culture) + ", " + (light0position[2]).ToString("G", Culture) + " > ;\n";
            retVal += "#declare global_light_point_at = < " + (light0targtposition[0]).ToString("G", Culture) + ", " + (light0targtposition[1]).ToString("G", Culture) + ", " + (light0targtposition[2]).ToString("G", Culture) + " > ;\n";
            retVal += "#declare end_of_vd_declare = 0 ;\n";
            return retVal.Split(new char[] { '\n' });
        }
        /// <summary>
        /// Raised for each video frame while creating or playing a video; handlers may set Cancel
        /// to keep the frame out of the video being created.
        /// </summary>
        [
        Category(vdRayComponent.CategoryName),
        Description("Fired every time a new bitmap is created when making a video"),
        ]
        public event NextFrame OnNextFrame;
        [ComVisible(false)]
        public delegate void NextFrame(object sender, RefreshFrameParams frameparams);
        public delegate void RefreshDelegate(object sender, RefreshFrameParams parameters);
        #region RefreshFrameParams
        /// <summary>
        /// Event argument shared by OnRefresh and OnNextFrame: the frame, its index and total
        /// count, and a Cancel flag handlers set to skip the repaint or the adding of the frame.
        /// For OnRefresh the index and total are 0.
        /// </summary>
        [Guid("2B822DB4-75E1-4A6C-8D13-43A084DE1E1A"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IRefreshFrameParams)), ComVisible(true)]
        public class RefreshFrameParams : IRefreshFrameParams
        {

            Bitmap mframe;
            int mTotalFrames, mcurrentFrame;
            bool mCancel = false;

            /// <summary>
            /// Constructor
            /// </summary>
            internal RefreshFrameParams(Bitmap frame, int totalFrames, int currentFrame)
            {
                mframe = frame;
                mTotalFrames = totalFrames;
                mcurrentFrame = currentFrame;
            }

            /// <summary>
            /// Lets RefreshGraphics substitute a watermarked copy before raising OnRefresh.
            /// </summary>
            internal void UpdateBitmap(Bitmap newBitmap)
            {
                mframe = newBitmap;
            }
            public bool Cancel
            {
                get { return mCancel; }
                set { mCancel = value; }
            }
            public Object CurrentFrame
            {
                get { return mframe; }
            }
            public int CurrentFrameIndex
            {
                get { return mcurrentFrame; }
            }
            public int TotalFrames
            {
                get { return mTotalFrames; }
            }
        }
        #endregion
        /// <summary>
        /// Restores opaque drawing after the transparent passes: no blending, depth writes on, RGB
        /// writes on with alpha masked, less-or-equal depth test.
        /// </summary>
        private static void DisableBlending()
        {
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_BLEND);
            OpenGLImports.glDepthMask(OpenGLImports.GLboolean.GL_TRUE);
            OpenGLImports.glColorMask(OpenGLImports.GLboolean.GL_TRUE, OpenGLImports.GLboolean.GL_TRUE, OpenGLImports.GLboolean.GL_TRUE, OpenGLImports.GLboolean.GL_FALSE);
            OpenGLImports.glDepthFunc(OpenGLImports.ComparisonFunction.GL_LEQUAL);
        }
        /// <summary>
        /// The front pass writes depth only, with every color write off; the other pass blends
        /// colors only where the depth equals the stored value and leaves depth unchanged.
        /// </summary>
        private static void SetBlendDrawMode(bool isFront)
        {
            // Transparent objects are drawn in two passes
            //   1) The object is drawn with only its front faces
            //          alpha = 0 : Color = BackGround
            //          alpha = 1 : Color = Object
            //      because you cannot see the back faces in a real trasnsparency
            //      and draw the fronte face so all the back faces will not appear in scene
            //   2) The object is drawn with only its back faces
            //          If alpha = 1 : Color = Object
            //      because you see back faces too in a real trasnsparency
            if (isFront)
            {
                OpenGLImports.glDisable(OpenGLImports.GLCap.GL_BLEND);
                OpenGLImports.glDepthMask(OpenGLImports.GLboolean.GL_TRUE);
                OpenGLImports.glColorMask(OpenGLImports.GLboolean.GL_FALSE, OpenGLImports.GLboolean.GL_FALSE, OpenGLImports.GLboolean.GL_FALSE, OpenGLImports.GLboolean.GL_FALSE);
                OpenGLImports.glDepthFunc(OpenGLImports.ComparisonFunction.GL_LEQUAL);
            }
            else
            {
                OpenGLImports.glEnable(OpenGLImports.GLCap.GL_BLEND);
                OpenGLImports.glDepthMask(OpenGLImports.GLboolean.GL_FALSE);
                OpenGLImports.glColorMask(OpenGLImports.GLboolean.GL_TRUE, OpenGLImports.GLboolean.GL_TRUE, OpenGLImports.GLboolean.GL_TRUE, OpenGLImports.GLboolean.GL_FALSE);
                OpenGLImports.glDepthFunc(OpenGLImports.ComparisonFunction.GL_EQUAL);
            }
        }
        /// <summary>
        /// Lines are drawn unlit; lighting is re-enabled only if it was on before, so a caller with
        /// lighting off keeps it off.
        /// </summary>
        private static void DrawPline(POLYLINE pl)
        {
            // Get Lighting Register;
            Byte[] lighting = new Byte[1];
            OpenGLImports.glGetBooleanv(OpenGLImports.Parameters.GL_LIGHTING, lighting);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_LIGHTING);
            OpenGLImports.glBegin(OpenGLImports.Primitives.GL_LINE_STRIP);
            foreach (gPoint p in pl.pts)
                OpenGLImports.glVertex3d(p.x, p.y, p.z);
            OpenGLImports.glEnd();
            if (lighting[0] == 1)
                OpenGLImports.glEnable(OpenGLImports.GLCap.GL_LIGHTING);

        }
        /// <summary>
        /// The face normal is set first as a fallback; each vertex's own normal and texture
        /// coordinate, when present, override it right before that vertex.
        /// </summary>
        private static void DrawTRIANGLE(TRIANGLE o)
        {
            OpenGLImports.glBegin(OpenGLImports.Primitives.GL_TRIANGLES);
            OpenGLImports.glNormal3d(o.normal.x, o.normal.y, o.normal.z);
            if ((gPoint)(o.n1) != null)
                OpenGLImports.glNormal3d(o.n1.x, o.n1.y, o.n1.z);
            if (o.tp1 != null)
                OpenGLImports.glTexCoord2d(o.tp1.x, o.tp1.y);
            OpenGLImports.glVertex3d(o.p1.x, o.p1.y, o.p1.z);
            if ((gPoint)(o.n2) != null)
                OpenGLImports.glNormal3d(o.n2.x, o.n2.y, o.n2.z);
            if (o.tp2 != null)
                OpenGLImports.glTexCoord2d(o.tp2.x, o.tp2.y);
            OpenGLImports.glVertex3d(o.p2.x, o.p2.y, o.p2.z);
            if ((gPoint)(o.n3) != null)
                OpenGLImports.glNormal3d(o.n3.x, o.n3.y, o.n3.z);
            if (o.tp3 != null)
                OpenGLImports.glTexCoord2d(o.tp3.x, o.tp3.y);
            OpenGLImports.glVertex3d(o.p3.x, o.p3.y, o.p3.z);
            OpenGLImports.glEnd();
        }
        /// <summary>
        /// Blending is on for meshes with a non-repeated image and switched off again after the
        /// triangles.
        /// </summary>
        private static void DrawMESH(PENSTYLE penstyle, MESH o)
        {
            if (penstyle.MaterialImage != null && !penstyle.IsImageRepeated)
                OpenGLImports.glEnable(OpenGLImports.GLCap.GL_BLEND);
            Color cc = Color.FromArgb(penstyle.alpha, penstyle.red, penstyle.green, penstyle.blue); Color oldcolor = cc;
            o.EnumTriangles(new MESH.TriangleMethod(DrawTRIANGLE));
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_BLEND);
            if (!cc.Equals(oldcolor))
            {
                cc = (oldcolor);
                OpenGLImports.glColor4ub(cc.R, cc.G, cc.B, cc.A);
            }

        }

        /// <summary>
        /// In blending mode the depth and color state is switched before each primitive for the
        /// requested pass.
        /// </summary>
        private static void DrawPrimitiveItem(PENSTYLE penstyle, RenderFormats.PrimitiveRender3d.Primitive prim, bool IsBlending, bool isFront)
        {
            if (IsBlending)
                SetBlendDrawMode(isFront);
            if (prim is TRIANGLE)
                DrawTRIANGLE(prim as TRIANGLE);
            else if (prim is MESH)
                DrawMESH(penstyle, prim as MESH);
            else if (prim is POLYLINE)
                DrawPline(prim as POLYLINE);
        }
        /// <summary>
        /// Opaque mode draws each primitive once; blending mode draws it twice, both passes per
        /// primitive rather than over the whole list.
        /// </summary>
        private static void DrawPrimitives(PenStylePrimitiveObjects item, bool IsBlending)
        {
            foreach (RenderFormats.PrimitiveRender3d.Primitive prim in item.items)
            {
                DrawPrimitiveItem(item.penstyle, prim, IsBlending, true);
                if (IsBlending) DrawPrimitiveItem(item.penstyle, prim, IsBlending, false);
            }
        }
        /// <summary>
        /// Binds the pen style's uploaded texture when it has one (name above 0) and disables
        /// texturing otherwise. Textured styles draw in white with the style's alpha so the base
        /// color doesn't tint the image under the default modulate environment; others use the
        /// style color.
        /// </summary>
        private static void DrawPrimitivesPenStyle(PrimitivesRender Primitives, bool IsBlending, Dictionary<ImageBind, UInt32> binds)
        {
            // for each object
            foreach (PenStylePrimitiveObjects item in Primitives.items)
            {

                UInt32 imageName = 0;
                if (item.penstyle.MaterialImage != null && binds.ContainsKey(item.penstyle.MaterialImage))
                    imageName = binds[item.penstyle.MaterialImage];
                if (imageName > 0)
                {
                    //enable texture environment
                    OpenGLImports.glEnable(OpenGLImports.GLCap.GL_TEXTURE_2D);
                    OpenGLImports.glBindTexture(OpenGLImports.TargetTexture.GL_TEXTURE_2D, imageName);
                }
                else
                    OpenGLImports.glDisable(OpenGLImports.GLCap.GL_TEXTURE_2D);

                if (item.penstyle.MaterialImage != null)
                    OpenGLImports.glColor4ub(255, 255, 255, item.penstyle.alpha);
                else
                    OpenGLImports.glColor4ub(item.penstyle.red, item.penstyle.green, item.penstyle.blue, item.penstyle.alpha);

                // The two conditions pick one pass: the opaque pass draws only alpha 255, the
                // blending pass only alpha below 255, so alpha 128 is skipped first and drawn
                // second.
                if (IsBlending || item.penstyle.alpha >= 255) // only solid objects
                    if (!IsBlending || item.penstyle.alpha != 255) // if transparent object
                        DrawPrimitives(item, IsBlending);
            }
            DisableBlending();
        }
        /// <summary>
        /// Opaque objects fill the depth buffer first, so the transparent passes are tested against
        /// them.
        /// </summary>
        private static void DrawScene(PrimitivesRender Primitives, Dictionary<ImageBind, UInt32> binds)
        {
            DrawPrimitivesPenStyle(Primitives, false, binds);// Draw opaque objects
            DrawPrimitivesPenStyle(Primitives, true, binds);// Draw transparent objects
        }
        /// <summary>
        /// One plane per section up to six. The equation uses the section direction with d = 0 and
        /// is set while translated to the section origin; glClipPlane transforms it by the current
        /// modelview matrix, so the plane passes through that origin, and the translation is undone
        /// afterwards.
        /// </summary>
        private static void ApplySections(PrimitivesRender Primitives)
        {
            // Disable all clip planes
            for (int csx = 0; csx <= 5; csx++)
                OpenGLImports.glDisable(OpenGLImports.GLCap.GL_CLIP_PLANE0 + csx);
            for (int csx = 0; csx < Primitives.sectionclips.Count; csx++)
            {
                if (csx <= 5)// only 0..5 sections clip planes are supported
                {
                    SECTION section = Primitives.sectionclips[csx];
                    double[] dPlaneEquation = { section.direction.x, section.direction.y, section.direction.z, 0 };
                    OpenGLImports.glTranslated(section.origin.x, section.origin.y, section.origin.z);
                    OpenGLImports.glClipPlane(OpenGLImports.ClipPlaneName.GL_CLIP_PLANE0 + csx, dPlaneEquation);
                    OpenGLImports.glEnable(OpenGLImports.GLCap.GL_CLIP_PLANE0 + csx);
                    OpenGLImports.glTranslated(-section.origin.x, -section.origin.y, -section.origin.z);
                }
            }

        }
        /// <summary>
        /// Sets up to eight GL lights in view space given by world2view. Positional and spot lights
        /// use w = 1 positions; directional ones use w = 0 with the direction negated, since GL
        /// reads that vector as pointing toward the light. Ambient is grey from the intensity, 0
        /// replaced by 32 (about 0.125); diffuse is the light color. Constant attenuation 1 alone
        /// means no falloff.
        /// </summary>
        private static void ApplyLights(PrimitivesRender Primitives, double zNear, double zFar, Matrix world2view)
        {
            //enable lighting
            for (int csx = 0; csx <= 7; csx++)
                OpenGLImports.glDisable(OpenGLImports.GLCap.GL_LIGHT0 + csx);
            OpenGLImports.LightName[] LightName = { OpenGLImports.LightName.GL_LIGHT0, OpenGLImports.LightName.GL_LIGHT1, OpenGLImports.LightName.GL_LIGHT2, OpenGLImports.LightName.GL_LIGHT3,
                                OpenGLImports.LightName.GL_LIGHT4, OpenGLImports.LightName.GL_LIGHT5, OpenGLImports.LightName.GL_LIGHT6, OpenGLImports.LightName.GL_LIGHT7};
            for (int csx = 0; csx < Primitives.lights.Count; csx++)
            {
                if (csx <= 7)// only 0..7 lights are supported
                {
                    LIGHT light = Primitives.lights[csx];
                    Vector direction = light.getDirection(world2view);
                    if (light.type == LightType.Directional) direction *= -1;
                    gPoint position = light.getPosition(world2view, zNear, zFar);
                    int IntensityFlat = (light.IntensityValue == 0) ? 32 : light.IntensityValue;
                    float Intensity = (float)IntensityFlat;
                    {
                        float[] af_DimColor = { Intensity / 255.0f, Intensity / 255.0f, Intensity / 255.0f, 1.0f };
                        float[] af_DefaultColor = { (float)light.color.R / 255, (float)light.color.G / 255, (float)light.color.B / 255, 1f };

                        OpenGLImports.LightName gl_light = LightName[csx];
                        OpenGLImports.glEnable(OpenGLImports.GLCap.GL_LIGHT0 + csx);

                        if (light.type == LightType.Positional)// point light
                            OpenGLImports.glLightfv(gl_light, OpenGLImports.LightParameter.GL_POSITION, new float[] { (float)position.x, (float)position.y, (float)position.z, 1.0f });
                        else if (light.type == LightType.Directional)// parallel light
                            OpenGLImports.glLightfv(gl_light, OpenGLImports.LightParameter.GL_POSITION, new float[] { (float)direction.x, (float)direction.y, (float)direction.z, 0.0f });
                        else if (light.type == LightType.Spot)// spot light
                        {
                            OpenGLImports.glLightfv(gl_light, OpenGLImports.LightParameter.GL_POSITION, new float[] { (float)position.x, (float)position.y, (float)position.z, 1.0f });
                            OpenGLImports.glLightfv(gl_light, OpenGLImports.LightParameter.GL_SPOT_DIRECTION, new float[] { (float)direction.x, (float)direction.y, (float)direction.z });
                        }
                        OpenGLImports.glLightfv(gl_light, OpenGLImports.LightParameter.GL_AMBIENT, af_DimColor);
                        OpenGLImports.glLightfv(gl_light, OpenGLImports.LightParameter.GL_DIFFUSE, af_DefaultColor);
                        OpenGLImports.glLightf(gl_light, OpenGLImports.LightSourceParameter.GL_SPOT_CUTOFF, (float)light.SpotAngle);   // 180 is original specification (no cut-off)
                        float[] specular = { 1f, 1f, 1f, 1f };
                        float att0 = 1;
                        float att1 = 0;
                        float att2 = 0;
                        float exp = 0;
                        OpenGLImports.glLightfv(gl_light, OpenGLImports.LightParameter.GL_SPECULAR, specular);
                        OpenGLImports.glLightf(gl_light, OpenGLImports.LightSourceParameter.GL_SPOT_EXPONENT, exp);  //To change concentration of beam
                        OpenGLImports.glLightf(gl_light, OpenGLImports.LightSourceParameter.GL_CONSTANT_ATTENUATION, att0);
                        OpenGLImports.glLightf(gl_light, OpenGLImports.LightSourceParameter.GL_LINEAR_ATTENUATION, att1);
                        OpenGLImports.glLightf(gl_light, OpenGLImports.LightSourceParameter.GL_QUADRATIC_ATTENUATION, att2);
                    }
                }
            }
        }
        /// <summary>
        /// Fixed GL state for the offscreen render: color material so glColor drives ambient and
        /// diffuse, two-sided lighting with a local viewer, normalized normals, smooth shading,
        /// alpha blending, 1-byte pixel alignment, depth test on, culling off, identity modelview.
        /// It needs the context current, as CreateWalkThroughBitmaps arranges.
        /// </summary>
        private static void InitOpenGLSelectMode()
        {
            OpenGLImports.glEnable(OpenGLImports.GLCap.GL_COLOR_MATERIAL);
            OpenGLImports.glColorMaterial(OpenGLImports.FaceMode.GL_FRONT_AND_BACK, OpenGLImports.ColorMaterialParameter.GL_AMBIENT_AND_DIFFUSE);
            float[] lmodel_ambient = { 0.15f, 0.15f, 0.15f, 1.0f };
            OpenGLImports.glLightModelfv(OpenGLImports.LightModelParameter.GL_LIGHT_MODEL_AMBIENT, lmodel_ambient);
            OpenGLImports.glLightModeli(OpenGLImports.LightModelParameter.GL_LIGHT_MODEL_TWO_SIDE, OpenGLImports.GLboolean.GL_TRUE);
            OpenGLImports.glLightModeli(OpenGLImports.LightModelParameter.GL_LIGHT_MODEL_LOCAL_VIEWER, OpenGLImports.GLboolean.GL_TRUE);
            OpenGLImports.glPolygonOffset(0.5f, 0.0f);
            OpenGLImports.glEnable(OpenGLImports.GLCap.GL_POLYGON_OFFSET_FILL);
            OpenGLImports.glLineWidth(1.0f);
            OpenGLImports.glShadeModel(OpenGLImports.ShadingModel.GL_FLAT);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_NORMALIZE);
            OpenGLImports.glEnable(OpenGLImports.GLCap.GL_LIGHTING);
            OpenGLImports.glEnable(OpenGLImports.GLCap.GL_NORMALIZE);
            OpenGLImports.glShadeModel(OpenGLImports.ShadingModel.GL_SMOOTH);
            OpenGLImports.glBlendFunc(OpenGLImports.BlendingFactorSrc.GL_SRC_ALPHA, OpenGLImports.BlendingFactorDest.GL_ONE_MINUS_SRC_ALPHA);
            OpenGLImports.glFrontFace(OpenGLImports.FrontFaceDirection.GL_CCW);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_DITHER);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_POLYGON_SMOOTH);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_FOG);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_INDEX_LOGIC_OP);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_TEXTURE_1D);
            OpenGLImports.glPixelStorei(OpenGLImports.PixelStore.GL_PACK_ALIGNMENT, 1);
            OpenGLImports.glPixelStorei(OpenGLImports.PixelStore.GL_UNPACK_ALIGNMENT, 1);
            OpenGLImports.glPixelTransferi(OpenGLImports.PixelTransfer.GL_RED_SCALE, 1);
            OpenGLImports.glPixelTransferi(OpenGLImports.PixelTransfer.GL_RED_BIAS, 0);
            OpenGLImports.glPixelTransferi(OpenGLImports.PixelTransfer.GL_GREEN_SCALE, 1);
            OpenGLImports.glPixelTransferi(OpenGLImports.PixelTransfer.GL_GREEN_BIAS, 0);
            OpenGLImports.glPixelTransferi(OpenGLImports.PixelTransfer.GL_BLUE_SCALE, 1);
            OpenGLImports.glPixelTransferi(OpenGLImports.PixelTransfer.GL_BLUE_BIAS, 0);
            OpenGLImports.glPixelTransferi(OpenGLImports.PixelTransfer.GL_ALPHA_SCALE, 1);
            OpenGLImports.glPixelTransferi(OpenGLImports.PixelTransfer.GL_ALPHA_BIAS, 0);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_STENCIL_TEST);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_BLEND);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_ALPHA_TEST);
            OpenGLImports.glAlphaFunc(OpenGLImports.ComparisonFunction.GL_ALWAYS, 0.0f);
            OpenGLImports.glColorMask(OpenGLImports.GLboolean.GL_TRUE, OpenGLImports.GLboolean.GL_TRUE, OpenGLImports.GLboolean.GL_TRUE, OpenGLImports.GLboolean.GL_FALSE);
            OpenGLImports.glDepthMask(OpenGLImports.GLboolean.GL_TRUE);
            OpenGLImports.glDepthFunc(OpenGLImports.ComparisonFunction.GL_LEQUAL);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_AUTO_NORMAL);
            OpenGLImports.glHint(OpenGLImports.HintTarget.GL_PERSPECTIVE_CORRECTION_HINT, OpenGLImports.HintMode.GL_FASTEST);
            OpenGLImports.glDrawBuffer(OpenGLImports.ColorBuffers.GL_BACK);
            OpenGLImports.glDisable(OpenGLImports.GLCap.GL_CULL_FACE);
            OpenGLImports.glEnable(OpenGLImports.GLCap.GL_DEPTH_TEST);
            OpenGLImports.glRenderMode(OpenGLImports.RenderingMode.GL_RENDER);
            OpenGLImports.glClearDepth(1);
            OpenGLImports.glMatrixMode(OpenGLImports.MatrixMode.GL_MODELVIEW);
            OpenGLImports.glLoadIdentity();
        }
        /// <summary>
        /// Renders one OpenGL frame per camera/target pair into a GDI+ bitmap through a WGL context
        /// on its device context and appends each uncancelled frame to the video. Textures and a
        /// display list are built once; per frame only projection, view matrix, clip planes and
        /// lights change. Missing or mismatched lists fall back to rprops' single camera. Returns
        /// true; failures surface as exceptions.
        /// </summary>
        private bool CreateWalkThroughBitmaps(MiviTro.Render.PrimitivesExport.RenderProperties rprops,
                                                int ImageWidth, int ImageHeight, gPoints CameraPositions, gPoints TargetPositions,
                                                VdVideo video, System.IO.Stream stream)
        {
            bool ok = true;
            if (CameraPositions == null || TargetPositions == null || CameraPositions.Count != TargetPositions.Count)
            {
                CameraPositions = new gPoints(new gPoint(rprops.CameraPosition));
                TargetPositions = new gPoints(new gPoint(rprops.TargetPosition));
            }
            Bitmap bitmap = null; Graphics gr = null; IntPtr ptr = IntPtr.Zero; UInt32 listName = 0;
            Dictionary<ImageBind, uint> dicImages = null;
            rprops.NumPrimitives();
            bitmap = new Bitmap(ImageWidth, ImageHeight);
            gr = Graphics.FromImage(bitmap);
            // The device context is held while GL draws and released before any GDI+ drawing on
            // gr, then taken again for the next frame.
            IntPtr hdc = gr.GetHdc();
            OpenGLImports.PIXELFORMATDESCRIPTOR.DefaultBitmapPixelFormat =
              OpenGLImports.PIXELFORMATDESCRIPTOR.ChoosePixelFormat(hdc, OpenGLImports.PIXELFORMATDESCRIPTOR.DefaultBitmapPixelFormat, OpenGLImports.PIXELFORMATDESCRIPTOR.DefaultFormatSearchOrder);
            ptr = OpenGLImports.wglCreateContext(hdc); OpenGLImports.wglMakeCurrent(hdc, ptr); InitOpenGLSelectMode();
            dicImages = new Dictionary<ImageBind, UInt32>();
            foreach (RenderFormats.PrimitiveRender3d.PenStylePrimitiveObjects item in rprops.Primitives.items)
            {
                // Each distinct valid material image is uploaded once and mapped to its texture
                // name.
                if (item.penstyle.MaterialImage == null || !dicImages.ContainsKey(item.penstyle.MaterialImage))
                {
                    if (item.penstyle.MaterialImage != null && item.penstyle.MaterialImage.IsValid())
                    {
                        Bitmap bitmap0 = item.penstyle.MaterialImage.GetBitmap();
                        //flip the image because opengl is upside-down
                        bitmap0.RotateFlip(RotateFlipType.RotateNoneFlipY);
                        // Locked as 32-bit, each row holds 4 bytes per pixel in blue, green, red,
                        // alpha order, matching the GL_BGRA_EXT upload; the width passed is Stride
                        // / 4.
                        int numChannels = 4;
                        System.Drawing.Imaging.PixelFormat colorFormat = PixelFormat.Format32bppRgb;
                        // BitmapData contains our physical memory. We'll stick the image data into this
                        Rectangle bounds = new Rectangle(0, 0, bitmap0.Width, bitmap0.Height);
                        BitmapData bitmapData = bitmap0.LockBits(bounds, ImageLockMode.ReadOnly, colorFormat);
                        UInt32[] textures = new UInt32[1];
                        OpenGLImports.glGenTextures(1, textures);
                        OpenGLImports.glBindTexture(OpenGLImports.TargetTexture.GL_TEXTURE_2D, textures[0]);
                        // Generate The MipMapped Texture (Build From The Texture Data)
                        OpenGLImports.TexturePixelFormat pixelFormat = OpenGLImports.TexturePixelFormat.GL_BGRA_EXT;
                        OpenGLImports.gluBuild2DMipmaps(OpenGLImports.TargetTexture.GL_TEXTURE_2D, numChannels, bitmapData.Stride / numChannels, bitmapData.Height, pixelFormat, OpenGLImports.PixelType.GL_UNSIGNED_BYTE, bitmapData.Scan0);
                        //free the bit map
                        bitmap0.UnlockBits(bitmapData);
                        bitmap0.Dispose();
                        OpenGLImports.glBindTexture(OpenGLImports.TargetTexture.GL_TEXTURE_2D, textures[0]);
                        dicImages.Add(item.penstyle.MaterialImage, textures[0]);
                    }
                }

            }
            // The scene compiled once into a display list is replayed per frame with only matrices
            // and lights changed.
            listName = OpenGLImports.glGenLists(1); OpenGLImports.glNewList(listName, OpenGLImports.ListMode.GL_COMPILE);

            DrawScene(rprops.Primitives, dicImages);
            OpenGLImports.glEndList();
            OpenGLImports.glFinish(); OpenGLImports.glFlush();
            OpenGLImports.wglMakeCurrent(IntPtr.Zero, IntPtr.Zero); gr.ReleaseHdc();

            for (int csx = 0; csx < CameraPositions.Count; csx++)
            {
                RenderProperties rprops2 = new RenderProperties(rprops, CameraPositions[csx], TargetPositions[csx]);
                Matrix m = rprops2.GetWorld2ViewMatrix();
                Box bx = new Box(rprops2.Primitives.extents); bx.TransformBy(m);
                // The eye distances are negated before use as near and far planes.
                double zNear = rprops2.GetEyeNearest() * -1;
                double zFar = rprops2.GetEyeFarthest() * -1;
                OpenGLImports.wglMakeCurrent(gr.GetHdc(), ptr);
                //width and height of the viewport
                //set up the coordinate system (the origin is in the lower left corner)
                //set up the rendering context
                gPoint p0 = new gPoint();
                double viewSize = rprops2.ViewSize;
                // View window centered on the origin, ViewSize high and ViewSize * aspect wide:
                // ViewSize 2 and aspect 1.5 span x -1.5..1.5 and y -1..1.
                Box box = new Box(new gPoint(p0.x - rprops2.ViewSize * rprops2.AspectRatioX / 2, p0.y - rprops2.ViewSize / 2),
                    new gPoint(p0.x + rprops2.ViewSize * rprops2.AspectRatioX / 2, p0.y + rprops2.ViewSize / 2));
                // The viewport keeps the view's aspect inside the bitmap, leaving bars where the
                // shapes differ.
                Rectangle rc = GetAspectRect(bitmap.Width, bitmap.Height, rprops2.AspectRatioX);
                OpenGLImports.glViewport(rc.Left, rc.Top, rc.Width, rc.Height);
                OpenGLImports.glMatrixMode(OpenGLImports.MatrixMode.GL_PROJECTION);
                OpenGLImports.glLoadIdentity();  //   and no shear 
                if (!rprops.IsPerspective)// orthographic
                    OpenGLImports.glOrtho((float)box.Min.x, (float)box.Max.x, (float)box.Min.y, (float)box.Max.y, zNear, zFar);
                else// Perspective
                {
                    double zNear2 = rprops2.FocalLength;
                    double zFar2 = zFar;
                    double viewSize2 = rprops2.ViewSize / 2;
                    double top = -viewSize2;
                    double bottom = viewSize2;
                    double right = rprops2.AspectRatioX * viewSize2;
                    double left = -right;
                    // The near plane is the focal length; top and bottom are passed with their
                    // signs exchanged, which flips Y in the projection.
                    OpenGLImports.glFrustum(left, right, top, bottom, zNear2, zFar2);
                }
                //if we are in > nt os we have to flip the y axis
                if ((int)System.Environment.OSVersion.Platform >= 2) OpenGLImports.glScaled(1, -1, 1);
                OpenGLImports.glMatrixMode(OpenGLImports.MatrixMode.GL_MODELVIEW);
                //OpenGL can render geometric primitives (points, lines, polygons) or raster primitives (bitmaps and images)
                //If you are rendering geometric primitives, there are two ways you can specify the color for primitives
                System.Drawing.Color xx = rprops.Primitives.palette.Background;
                OpenGLImports.glClearColor((float)xx.R / 255.0f, (float)xx.G / 255.0f, (float)xx.B / 255.0f, 0f);
                OpenGLImports.glClear(OpenGLImports.ClearMask.GL_COLOR_BUFFER_BIT | OpenGLImports.ClearMask.GL_DEPTH_BUFFER_BIT);// Clear color and Zbuffer
                OpenGLImports.glColor4ub(255, 255, 255, 255);
                OpenGLImports.glMatrixMode(OpenGLImports.MatrixMode.GL_MODELVIEW);
                OpenGLImports.glLoadIdentity();
                OpenGLImports.glLoadMatrixd(OpenGLImports.GetGLMatrix(m));

                ApplySections(rprops2.Primitives);

                ApplyLights(rprops2.Primitives, zNear, zFar, m);
                // The compiled list is replayed when still valid; otherwise the scene is drawn
                // immediately with the same textures.
                if (OpenGLImports.glIsList(listName) != 0)
                    OpenGLImports.glCallList(listName);
                else
                    DrawScene(rprops2.Primitives, dicImages);

                OpenGLImports.glFinish(); OpenGLImports.glFlush();
                OpenGLImports.wglMakeCurrent(IntPtr.Zero, IntPtr.Zero); gr.ReleaseHdc();
                // The DC was released just before, so GDI+ can draw the watermark on gr.
                this.DrawEvlText(gr, new Rectangle(0,0,bitmap.Width,bitmap.Height));

                // The frame is added to the video only when no handler cancelled it.
                if (!this.RaiseOnNextFrame(bitmap, csx, video.FrameNum))
                    video.AddFrame(bitmap, stream);
            }
            // The GL context, Graphics, texture map and bitmap are released after the last frame.
            if (ptr != IntPtr.Zero) OpenGLImports.wglDeleteContext(ptr);
            ptr = IntPtr.Zero;
            if (gr != null) gr.Dispose();
            gr = null;
            if (dicImages != null) dicImages.Clear();
            dicImages = null;
            if (bitmap != null) bitmap.Dispose();
            bitmap = null;
            return ok;
        }
        /// <summary>
        /// Asks for a .vrv file name. An empty default becomes the category name, null leaves the
        /// dialog without a preset name or folder, and a cancelled dialog returns null.
        /// </summary>
        public string getSaveVideoFileDialog(string defaultVideoFileName)
        {
            SaveFileDialog saveAs = new SaveFileDialog();
            saveAs.Filter = "VdRayVideo files(*.vrv)|*.vrv";
            if (defaultVideoFileName == "")
                defaultVideoFileName = vdRayComponent.CategoryName;
            if (defaultVideoFileName != null && defaultVideoFileName != "")
            {
                saveAs.FileName = MiviTro.Professional.Utilities.vdGlobals.GetFileNameWithoutExtension(defaultVideoFileName);
                saveAs.InitialDirectory = MiviTro.Professional.Utilities.vdGlobals.GetDirectoryName(defaultVideoFileName);
            }
            if (saveAs.ShowDialog() != DialogResult.OK)
                return null;
            return saveAs.FileName;
        }


        /// <summary>
        /// Writes a video with one frame per point view: testVideo renders quick OpenGL frames at
        /// 10 frames per second, otherwise each frame is ray-traced at 25. The scene is exported
        /// once with a placeholder camera, then only its declare header is rewritten per view. Once
        /// the file is open, the video is finalized and the stream closed on every path. Returns
        /// false after any reported failure.
        /// </summary>
        public bool createVideo(string filename, vdPointViews pointViews, bool testVideo)
        {
            Play();
            if (filename == null || pointViews == null || pointViews.Count == 0)
                return false;
            System.IO.Stream stream = null;
            try
            {
                // FileMode.Create truncates an existing file of that name.
                stream = System.IO.File.Open(filename, System.IO.FileMode.Create);
            }
            catch (Exception ex)
            {
                RaiseError("createvid", ex.Message);
                return false;
            }
            PrimitivesRender Primitives = null;
            try { Primitives = this.GetPrimitives(); }
            catch (Exception ex) { RaiseError("createVideo", ex.Message); }
            if (Primitives == null) return false;
            bool ok = true;
            VdVideo video = new VdVideo();
            try
            {
                
                if (testVideo)
                    video.Initialize(this.RenderWidth, this.RenderHeight, pointViews.Count, 10);
                else
                    video.Initialize(this.RenderWidth, this.RenderHeight, pointViews.Count, 25);
                video.SaveHeader(stream);
                // Placeholder camera at (0, 0, 1) looking at the origin; the OpenGL path replaces
                // it per frame with the camera and target lists.
                RenderProperties rprops = new RenderProperties(Primitives, true, this.FocalLength, this.LensAngle, 1, this.Aspect,
                    0, new gPoint(0, 0, 1), new gPoint(0, 0, 0));

                ReallocCurrentBitmap();
                meterProgress.start("Video creation", pointViews.Count);
                if (testVideo)
                {
                    try
                    {
                        gPoints poins0 = new gPoints(); gPoints poins1 = new gPoints();
                        foreach (vdPointView l in pointViews)
                        {
                            poins0.Add(l.CameraPosition);
                            poins1.Add(l.CameraPosition + l.TargetDirection);
                        }
                        State = RenderState.CreatingVideo;
                        ok = CreateWalkThroughBitmaps(rprops, this.RenderWidth, this.RenderHeight, poins0, poins1, video, stream);
                        State = RenderState.Idle;

                    }
                    catch (Exception ex)
                    {
                        State = RenderState.Idle;
                        RaiseError("createvid", ex.Message);
                        ok = false;
                    }
                }
                else
                {
                    String outputFolder = Path.GetTempPath();
                    // Exported to the temp folder under the video's name with a placeholder view;
                    // afterwards only the scene file's header changes per frame.
                    string[] createdFiles = ExportToFile(outputFolder, Path.GetFileNameWithoutExtension(filename) + ".pov", true, new vdPointView(new gPoint(0, 0), new gPoint(0, 0, 1)), 1);
                    if (createdFiles != null)
                    {
                        try
                        {
                            int csx = 0;
                            foreach (vdPointView pointview in pointViews)
                            {
                                // A full 15-element header for this view replaces the file's
                                // leading lines; RenderFile then adjusts the aspect once more
                                // before tracing.
                                string[] declares = GetNewDeclares(new RenderProperties(Primitives, true, this.FocalLength, this.LensAngle, 1, this.Aspect,
                                    pointview.TwistAngle, pointview.CameraPosition, pointview.CameraPosition + pointview.TargetDirection));
                                EditPov(createdFiles[0], declares);
                                Bitmap tmpBitmap = null;
                                // A string argument routes to RenderFile; a null frame, from an
                                // error or a stop, ends the video early.
                                tmpBitmap = this.RenderDocumentModel(createdFiles[0]) as Bitmap;
                                if (tmpBitmap == null)
                                {
                                    ok = false;
                                    break;
                                }
                                if (!this.RaiseOnNextFrame(tmpBitmap, csx, video.FrameNum))
                                    video.AddFrame(tmpBitmap, stream);
                                csx++;
                            }
                        }
                        catch (Exception ex)
                        {
                            this.RaiseError("createvid", ex.Message);
                            ok = false;
                        }
                        // Temporary scene, image and sky files are deleted, ignoring failures.
                        foreach (String s in createdFiles)
                            try { System.IO.File.Delete(s); } catch { }
                    }
                }
            }
            catch (Exception ex)
            {
                this.RaiseError("createvideo", ex.Message);
                ok = false;
            }
            meterProgress.stop();
            // Runs after errors too, so the frames written so far are finalized into a readable
            // file.
            video.Finalize(stream);
            stream.Close();
            video.Dispose();
            Play();
            return ok;
        }

        public VdVideo OpenVideo(System.IO.Stream stream)
        {
            return VdVideo.Open(stream);
        }

        public VdVideo OpenVideo(String videoFileName)
        {
            return VdVideo.Open(videoFileName);
        }
        /// <summary>
        /// Plays frames in order on this thread, waiting between frames while pumping messages.
        /// frameRate -1 uses the video's own rate, e.g. 25 gives 40 ms per frame. Stop ends
        /// playback with an error event, Pause lengthens the wait and a missing frame stops
        /// playback.
        /// </summary>
        public void PlayVideo(VdVideo Video, int frameRate)
        {
            Play();
            if (Video == null) return;
            this.mPlayMode = PlayMode.Play;
            double frameDelay;
            if (frameRate == -1)
                frameDelay = 1000.0 / Video.FrameRate;
            else
                frameDelay = 1000.0 / frameRate;
            DateTime currTime = DateTime.Now;
            TimeSpan sp;
            meterProgress.start("Playing Video", Video.FrameNum);

            // Clears the control area to BackColor one pixel at a time before the first frame.
            Bitmap retBmp = new Bitmap(this.Width, this.Height);
            Graphics gr = this.CreateGraphics();
            for (int csx = 0; csx < this.Width; csx++)
                for (int csy = 0; csy < this.Height; csy++)
                    retBmp.SetPixel(csx, csy, this.BackColor);
            gr.DrawImage(retBmp, new Point(0, 0));
            gr.Dispose();
            this.State = RenderState.PlayingVideo;
            for (int csx = 0; csx < Video.FrameNum; csx++)
            {
                if (this.mPlayMode == PlayMode.Stop)
                {
                    this.RaiseError("PlayVideo", errors[ErrorMessages.errorNo.Stopped_by_user]);
                    break;
                }
                currTime = DateTime.Now;
                Bitmap obj = Video.getFrame(csx) as Bitmap;
                if (obj == null)
                {
                    RaiseError("PlayVideo", errors[ErrorMessages.errorNo.Bad_frame]);
                    break;
                }
                // Busy-waits from the time the frame was fetched until the delay has passed and
                // the player isn't paused; DoEvents lets Stop and Pause clicks through.
                do
                {
                    System.Windows.Forms.Application.DoEvents();
                    sp = DateTime.Now - currTime;
                }
                 while (sp.TotalMilliseconds < frameDelay || mPlayMode == PlayMode.Pause);
                // Frames are shown only while the control is visible; an exception while showing
                // one ends playback and resets stage and meter.
                if (this.Visible)
                {
                    try
                    {
                        RaiseOnNextFrame(obj, csx, Video.FrameNum + 1);
                    }
                    catch (Exception ex)
                    {
                        this.Play();
                        this.RaiseError("PlayVideo", ex.Message);
                        this.State = RenderState.Idle;
                        this.meterProgress.stop();
                        return;
                    }
                }
            }
            this.Play();
            this.State = RenderState.Idle;
            this.meterProgress.stop();
        }
    }
}
