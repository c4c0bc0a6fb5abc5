/*
 * Wraps a framed drawing control in a COM-visible WinForms user control and republishes the
 * engine's events, settings and helper calls through the _DVdraw interface. The constructor builds
 * the framed control and subscribes handlers to its base control, property grid and command line.
 * Each handler checks the freeze flags, wraps engine objects in cvd* wrappers and calls an On*
 * raiser. Every raiser sends the event to the IVdProControlEvents sink when SetInterfaceEvents has
 * set one, and otherwise to the matching .NET event; it then lets GetEventParamValue replace
 * by-ref arguments with values a client stored through SetEventParamValue. Settings are cached in
 * fields, pushed to the active document when one exists, and pushed again to each new document by
 * vDBaseControl_InitializeDocument.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using MiviTro.Geometry;
using MiviTro.WinMessages;
using MiviTro.Render;
using MiviTro.Serialize;
using IxreNia;
using MiviTro.Actions;
using MiviTro.Professional.Control;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using vdScrollableControl;
using static MiviTro.Render.grTextStyle;
using STDOLE = IxreNia.STDOLE;
using AddItemEventHandler = MiviTro.Professional.Control.AddItemEventHandler;
using AfterAddItemEventHandler = MiviTro.Professional.Control.AfterAddItemEventHandler;
using ProgressEventHandler = MiviTro.Professional.Control.ProgressEventHandler;
using vdControls;
using MiviTro.Professional.Constants;

namespace VdProControl
{
    /// <summary>
    /// ComRegister reads the Guid attribute through t.GUID to build the CLSID key. _DVdraw is
    /// exposed as the default COM interface and _DVdrawEvents as the source interface that COM
    /// clients sink events from.
    /// </summary>
    [Guid("0A38BA85-110C-4257-B8C4-9986158ED7DF"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(_DVdraw)), ComSourceInterfaces(typeof(_DVdrawEvents)), ProgId("VdProControl"), ComVisible(true), System.Security.Permissions.UIPermission(System.Security.Permissions.SecurityAction.Assert, Window = System.Security.Permissions.UIPermissionWindow.AllWindows), System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name = "FullTrust"), System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Assert, UnmanagedCode = true), ToolboxBitmap(typeof(MiviTro.Professional.Resources.toolboximage), "toolboximage")]
    public sealed class VdProControl : System.Windows.Forms.UserControl, _DVdraw, MiviTro.Professional.vdObjects.IWrapperObjectPtr
    {


        #region COM Registration Functions
        /// <summary>
        /// This function is required by .Net for Com Registration
        /// </summary>
        [ComRegisterFunction()]
        static private void ComRegister(System.Type t)
        {
            // The "B" format puts the GUID in braces, so the path becomes CLSID\{0A38BA85-...}
            // under HKEY_CLASSES_ROOT.
            string keyName = @"CLSID\" + t.GUID.ToString("B");
            // OpenSubKey returns null when the key is missing. Every step below therefore needs
            // the CLSID key to exist already and to be writable.
            using (Microsoft.Win32.RegistryKey clsidKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(keyName, true))
            {
                // Nothing is written under the Control subkey, so its handle is closed as soon as
                // it is created.
                clsidKey.CreateSubKey("Control").Close();

                using (Microsoft.Win32.RegistryKey subkey = clsidKey.CreateSubKey("MiscStatus"))
                {
                    // The default MiscStatus value is written as a string and the value under
                    // subkey "1" as a DWORD. Both are fixed literals that ComUnregister removes
                    // with the whole MiscStatus tree.
                    subkey.SetValue("", "131473");
                    Microsoft.Win32.RegistryKey subkey1 = subkey.CreateSubKey("1");
                    int val = 131457;
                    subkey1.SetValue("", val, Microsoft.Win32.RegistryValueKind.DWord);
                    subkey.Close();
                    subkey1.Close();
                }
                // Insertable carries only an empty default value; the key's presence is all that
                // is written.
                using (Microsoft.Win32.RegistryKey subkey = clsidKey.CreateSubKey("Insertable"))
                {
                    subkey.SetValue("", "");
                    subkey.Close();
                }
                using (Microsoft.Win32.RegistryKey subkey = clsidKey.CreateSubKey("InprocServer32"))
                {
                    // The in-process server is the runtime's mscoree.dll in the system directory,
                    // not this assembly's own file.
                    subkey.SetValue("", System.Environment.SystemDirectory + "\\mscoree.dll");
                    subkey.Close();
                }
                using (Microsoft.Win32.RegistryKey subkey = clsidKey.CreateSubKey("TypeLib"))
                {
                    // The TypeLib id comes from the assembly-level GuidAttribute, not the class
                    // GUID. If the assembly has no such attribute, the TypeLib key is created with
                    // no default value.
                    object[] attr = typeof(VdProControl).Assembly.GetCustomAttributes(typeof(System.Runtime.InteropServices.GuidAttribute), false);
                    if ((attr != null) && (attr.Length > 0))
                    {
                        GuidAttribute gid = attr[0] as GuidAttribute;
                        if (gid != null)
                        {
                            subkey.SetValue("", gid.Value);
                        }
                    }
                    subkey.Close();
                }
                using (Microsoft.Win32.RegistryKey subkey = clsidKey.CreateSubKey("Version"))
                {
                    Version version = t.Assembly.GetName().Version;
                    string versionString = String.Format("{0}.{1}", version.Major, version.Minor);

                    subkey.SetValue("", versionString);
                    subkey.Close();
                }
                // Registers three category GUIDs as empty subkeys. ComUnregister deletes exactly
                // these three paths.
                using (Microsoft.Win32.RegistryKey subkey = clsidKey.CreateSubKey("Implemented Categories"))
                {
                    subkey.CreateSubKey("{40FC6ED4-2438-11CF-A3DB-080036F12502}").Close();
                    subkey.CreateSubKey("{7DD95801-9882-11CF-9FA9-00AA006C42C4}").Close();
                    subkey.CreateSubKey("{7DD95802-9882-11CF-9FA9-00AA006C42C4}").Close();
                    subkey.Close();
                }
                clsidKey.Close();
            }
        }


        /// <summary>
        /// This function is required by .Net for Com unRegistration.
        /// </summary>
        [ComUnregisterFunction()]
        static private void ComUnregister(System.Type t)
        {
            // Uses the same CLSID path as ComRegister, so the two functions stay paired only while
            // both read t.GUID.
            String keyName = @"CLSID\" + t.GUID.ToString("B");

            // DeleteSubKeyTree throws when a subkey is missing. The first failure jumps to the
            // catch and skips the deletes after it, which is why the whole CLSID key is deleted
            // again in the second block.
            try
            {
                Microsoft.Win32.RegistryKey clsidKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(keyName, true);

                // Nothing is registered under this GUID, so there is nothing to remove.
                if (clsidKey == null)
                    return;

                clsidKey.DeleteSubKeyTree("Control");
                clsidKey.DeleteSubKeyTree("MiscStatus");
                clsidKey.DeleteSubKeyTree("TypeLib");
                clsidKey.DeleteSubKeyTree("Version");
                clsidKey.DeleteSubKeyTree(@"Implemented Categories\{40FC6ED4-2438-11CF-A3DB-080036F12502}");
                clsidKey.DeleteSubKeyTree(@"Implemented Categories\{7DD95801-9882-11CF-9FA9-00AA006C42C4}");
                clsidKey.DeleteSubKeyTree(@"Implemented Categories\{7DD95802-9882-11CF-9FA9-00AA006C42C4}");

                clsidKey.Close();
            }
            catch
            {
                //Ignore if the remove failed, key may not exist.
            }

            try
            {
                // Removes the CLSID key together with anything left under it, including
                // InprocServer32, which the first block never deletes by name. A failure here is
                // ignored as well.
                Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree(keyName);
            }
            catch
            { }
        }
        #endregion

        #region Events
        /// <summary>
        /// Each event below is raised by its On* method only when no IVdProControlEvents sink is
        /// set. Once SetInterfaceEvents installs a sink, subscribers of these events receive
        /// nothing.
        /// </summary>
        public event PropertyValueChangedDelegate PropertyValueChanged;
        public event _DVdrawEvents_EraseEntityEventHandler EraseEntity;
        public event _DVdrawEvents_AddEntityEventHandler AddEntity;
        public event _DVdrawEvents_AfterAddEntityEventHandler AfterAddEntity;
        public event _DVdrawEvents_AfterModifyEventHandler AfterModify;
        public event _DVdrawEvents_BeforeModifyEventHandler BeforeModify;
        public event _DVdrawEvents_AfterOpenDocumentEventHandler AfterOpenDocument;
        public event _DVdrawEvents_BeforeOpenDocumentEventHandler BeforeOpenDocument;
        public event _DVdrawEvents_GetGripPointsEventHandler GetGripPoints;
        public event _DVdrawEvents_MoveGripPointsAtExEventHandler MoveGripPointsAtEx;
        public event _DVdrawEvents_DrawAfterEntityEventHandler DrawAfterEntity;
        public event _DVdrawEvents_EntityDrawEventHandler EntityDraw;
        public event _DVdrawEvents_ProgressBarPercentEventHandler ProgressBarPercent;
        public event _DVdrawEvents_KeyDownEventHandler KeyDown;
        public event _DVdrawEvents_KeyPressEventHandler KeyPress;
        public event _DVdrawEvents_KeyUpEventHandler KeyUp;
        public event _DVdrawEvents_MouseDownEventHandler MouseDown;
        public event _DVdrawEvents_MouseMoveEventHandler MouseMove;
        public event _DVdrawEvents_CreateControlEventHandler CreateControl;
        public event _DVdrawEvents_MouseUpEventHandler MouseUp;
        public event _DVdrawEvents_MouseWheelEventHandler MouseWheel;
        public event _DVdrawEvents_ChangeCoordEventHandler ChangeCoord;
        public event _DVdrawEvents_CoordMouseMoveEventHandler CoordMouseMove;
        public event _DVdrawEvents_VDDragDropExEventHandler VDDragDropEx;
        public event _DVdrawEvents_VDDragEnterExEventHandler VDDragEnterEx;
        public event _DVdrawEvents_VDDragLeaveExEventHandler VDDragLeaveEx;
        public event _DVdrawEvents_VDDragOverExEventHandler VDDragOverEx;
        public event _DVdrawEvents_LeftMouseButtonDownEventHandler LeftMouseButtonDown;
        public event _DVdrawEvents_DblClickEventHandler DblClick;
        public event _DVdrawEvents_FilterFigureEventHandler FilterFigure;
        public event _DVdrawEvents_DrawAfterEventHandler DrawAfter;
        public event _DVdrawEvents_DrawBackgroundEventHandler DrawBackground;
        public event _DVdrawEvents_DrawEventHandler Draw;
        public event _DVdrawEvents_DrawOverAllEventHandler DrawOverAll;
        public event _DVdrawEvents_ScreenPaintEventHandler ScreenPaint;
        public event _DVdrawEvents_DrawGripsExEventHandler DrawGripsEx;
        public event _DVdrawEvents_OpenURLEventHandler OpenURL;
        public event _DVdrawEvents_NeedFileConvertEventHandler NeedFileConvert;
        public event _DVdrawEvents_GetOpenFileFilterFormatEventHandler GetOpenFileFilterFormat;
        public event _DVdrawEvents_GetSaveFileFilterFormatEventHandler GetSaveFileFilterFormat;
        public event _DVdrawEvents_IsValidOpenFormatEventHandler IsValidOpenFormat;
        public event _DVdrawEvents_TimerEventHandler Timer;
        public event _DVdrawEvents_NoFileFindEventHandler NoFileFind;
        public event _DVdrawEvents_DrawOsnapEventHandler DrawOsnap;
        public event _DVdrawEvents_SizeWindowEventHandler SizeWindow;
        public event _DVdrawEvents_ScrollViewEventHandler ScrollView;
        public event _DVdrawEvents_CommandActionDrawEventHandler CommandActionDraw;
        public event _DVdrawEvents_FilterPointEventHandler FilterPoint;
        public event _DVdrawEvents_DefaultDimTxtEventHandler DefaultDimTxt;
        public event _DVdrawEvents_GetPasswordEventHandler GetPassword;
        public event _DVdrawEvents_JobPromptEventHandler JobPrompt;
        public event _DVdrawEvents_JobEndEventHandler JobEnd;
        public event _DVdrawEvents_JobErrorEventHandler JobError;
        public event _DVdrawEvents_JobStartEventHandler JobStart;
        public event _DVdrawEvents_JobKeyDownEventHandler JobKeyDown;
        public event _DVdrawEvents_JobKeyPressEventHandler JobKeyPress;
        public event _DVdrawEvents_JobMouseDownEventHandler JobMouseDown;
        public event _DVdrawEvents_JobLoopEventHandler JobLoop;
        public event _DVdrawEvents_CommandIdEventHandler CommandId;
        public event _DVdrawEvents_CommandLineExecuteEventHandler CommandLineExecute;
        /// <summary>
        /// These two use the property-descriptor delegate types through the
        /// PropertyDescriptorEvents alias from the project's global using.
        /// </summary>
        public event PropertyDescriptorEvents.FilterVisibilityPropertyDelegate FilterVisibilityProperty;
        public event PropertyDescriptorEvents.FilterReadOnlyPropertyDelegate FilterReadOnlyProperty;
        public event vdPropertyGrid.SelectedGridItemChangedDelegate SelectedGridItemChanged;
        public event vdPropertyGrid.SelectedObjectChangeDelegate SelectedObjectChange;
        /// <summary>
        /// The Action* events reuse the Job* delegate types. They come from the key and mouse
        /// handlers while a started action is running, whereas the Job* events come from the action
        /// job loop.
        /// </summary>
        public event _DVdrawEvents_JobKeyDownEventHandler ActionKeyDown;
        public event _DVdrawEvents_JobKeyPressEventHandler ActionKeyPress;
        public event _DVdrawEvents_JobMouseDownEventHandler ActionMouseDown;
        /// <summary>
        /// Raised from the document hook that vDBaseControl_InitializeDocument attaches and
        /// vDBaseControl_UnInitializeDocument removes.
        /// </summary>
        public event _DVdrawEvents_FigureMouseOverEventHandler FigureMouseOver;
        #endregion


        #region Fields

        /// <summary>
        /// Paper and Menu status bar options start off, while the other status bar options start
        /// on. UpdateOnLoad applies all of them.
        /// </summary>
        private bool mStatusBarPaper = false;
        private bool mStatusBarMenu = false;
        private System.ComponentModel.License license = null;
        /// <summary>
        /// Selects the cursor that CreateCursor builds. The MousePointer, MouseIcon and
        /// MouseIconFile setters all rebuild the cursor from this value.
        /// </summary>
        private IxveVo.VdConstMouse mMousePointer;
        private STDOLE.IPictureDisp mCustomMousePointer = null;
        private string mCustomMousePointerFileName = null;
        /// <summary>
        /// Master switch that almost every handler checks first; it starts false. FreezeEvents also
        /// pushes the value into the document's freeze stacks.
        /// </summary>
        private bool mFreezeEvents = false;
        private bool mBackupOnSave = false;
        private STDOLE.IFontDisp mAltTTFFont = null;
        /// <summary>
        /// Bit flags tested one by one in UpdateLayout, one for each framed-control layout element.
        /// </summary>
        private FrameDisplay mFrames = FrameDisplay.Default;
        /// <summary>
        /// Bit 1 shows the horizontal scroll bar and bit 2 the vertical one, so the default 3 shows
        /// both. UpdateLayout applies these bits after DisplayFrames.
        /// </summary>
        private short mScrollBar = 3;
        /// <summary>
        /// Also gates UpdateOnLoad: while it is false, the status bar options stay cleared and
        /// resources are not loaded there.
        /// </summary>
        private bool mStatusBar = true;
        /// <summary>
        /// Starts hidden, so DefaultVdrawWrapperDrawCCSAxis draws nothing until ShowWCSAxis is
        /// changed.
        /// </summary>
        private IxveVo.VdConstUCSIcon mShowWCSAxis = IxveVo.VdConstUCSIcon.UCSICON_Hide;
        /// <summary>
        /// Besides the status bar option, this flag silences OnProgressBarPercent completely while
        /// it is false.
        /// </summary>
        private bool mEnableProgressBar = true;
        private bool mStatusBarOptionGrid = true;
        private bool mStatusBarOptionOrtho = true;
        private bool mStatusBarOptionOsnap = true;
        private bool mStatusBarOptionSnap = true;
        private bool mStatusBarOptionSPreview = true;
        /// <summary>
        /// The three draw and entity freeze flags start true. Draw, figure and entity events
        /// therefore stay silent until a client clears them with FreezeDrawEvents,
        /// FreezeEntityEvents or FreezeDrawEntityEvents.
        /// </summary>
        private bool mFreezeDrawEntityEvents = true;
        private bool mFreezeDrawEvents = true;
        private bool mFreezeEntityEvents = true;
        /// <summary>
        /// vDBaseControl_AfterNewDocument opens this file into each new active document; it is
        /// empty by default.
        /// </summary>
        private string mPropFileName = "";
        /// <summary>
        /// These cached render settings are applied to the active document by their setters and to
        /// every later document in vDBaseControl_InitializeDocument.
        /// </summary>
        private Int32 mImageSaveSize = 768;
        private Int16 mCrossSize = 50;
        private Int32 mCurveResolution = 500;
        private bool mEnableToolTips = true;
        private bool mEnableURLs = true;
        private Int16 mGripSize = 10;
        private Int16 mOSnapSize = 10;
        private Int16 mPickSize = 15;
        /// <summary>
        /// Colors are kept as strings in the "(r,g,b)" form of these defaults.
        /// StringColorToSysColor converts them each time they are applied.
        /// </summary>
        private string mCursorColor = "(0,0,0)";
        private string mGripColor = "(0,0,255)";
        private string mOSnapColor = "(255,255,0)";
        private string mRubberBandColor = "(0,0,0)";
        private bool mUndoMode = true;
        /// <summary>
        /// Wrapper for the active document, returned by ActiveDocument. It is null from
        /// vDBaseControl_UnInitializeDocument until the next vDBaseControl_InitializeDocument.
        /// </summary>
        private cvdDocument mCvdDocument = null;
        /// <summary>
        /// A single render wrapper shared by every caller. GetRender retargets it on each call, so
        /// all render references handed out point at the render selected last.
        /// </summary>
        private cvdRender mRender = new cvdRender();
        /// <summary>
        /// Created with no document. vDBaseControl_InitializeDocument attaches it with
        /// SelectDocument, and vDBaseControl_UnInitializeDocument detaches it.
        /// </summary>
        private cvdUtility mUtility = new cvdUtility(null);
        /// <summary>
        /// Created per document in vDBaseControl_InitializeDocument. While it is null,
        /// ActionValidates reads 0 and ignores writes.
        /// </summary>
        private cvdActions mActions = null;
        /// <summary>
        /// Set by OnVdCreateControl so that CreateControl is raised at most once per instance.
        /// </summary>
        private bool IsCreateFire = false;
        /// <summary>
        /// Stored as text and parsed case-insensitively into VdConstCodePage each time it is
        /// applied to a document.
        /// </summary>
        private string mdcodepage = "SYSTEM";
        /// <summary>
        /// Resources directory requested through VdrawRes; UpdateResourcesDirectory uses it only
        /// when the directory exists.
        /// </summary>
        private string mVdrawRes = "";
        /// <summary>
        /// Ten override slots, indexed 0 to 9. SetEventParamValue fills a slot, and
        /// GetEventParamValue reads and then clears it right after a raiser's handler returns. The
        /// index is the zero-based position of the by-ref argument in that event's parameter list.
        /// </summary>
        private string[] paramvalues = new string[10];
        /// <summary>
        /// Optional event sink set by SetInterfaceEvents. When it is non-null, every raiser calls
        /// it and returns without touching the .NET events.
        /// </summary>
        private IVdProControlEvents mEventsExtra = null;
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Created in InitializeComponent. The constructor, the handlers and nearly every property
        /// reach the engine through it.
        /// </summary>
        private vdControls.vdFramedControl vdFramedControl;

        /// <summary>
        /// The message id is obtained once, when the class is first used, from a registered message
        /// name. PostCommandId posts it and WndProc turns it into CommandId.
        /// </summary>
        private static int commandIdMessage = MessageManager.vdRegisterWindowMessage("commandIdMessage");
        #endregion

        #region Methods
        // <summary>
        /// Creates a new instance of the vdprocontrol class
        /// </summary>
        public VdProControl()
        {
            // The property is static, so turning the cross-thread check off affects every control
            // in the process, not just this one.
            Control.CheckForIllegalCrossThreadCalls = false;

            // Validates the license for this control against the assembly that called the
            // constructor. The result is kept so that Dispose can release it.
            license = MiviTro.Professional.Components.LicManager.Validate(typeof(VdProControl), this, Assembly.GetCallingAssembly()) as License;

            // This call is required by the Windows.Forms Designer.
            InitializeComponent();
            // These lines must come after InitializeComponent, because vdFramedControl exists only
            // from then on. Auto grips start off here, and EnableAutoGripOn can switch them back
            // on.
            vdFramedControl.BaseControl.EnableAutoGripOn = false;
            // Set through the type name, so the setting is shared by the whole process rather than
            // held per instance.
            GlobalizedDictionary.FreezeGridEvents = false;

            // Event wiring needs the framed control built, so it follows InitializeComponent.
            // UnInitBaseControlEvents in Dispose removes the same handlers.
            InitBaseControlEvents();
            // The command-line popup starts disabled; EnablePopupForm can turn it on.
            vdFramedControl.CommandLine.EnablePopupForm = false;
        }
        /// <summary>
        /// Creates a document only when none exists. A control that is not visible gets a document
        /// with no action control; OnLoad connects the base control as action control later.
        /// </summary>
        public void EnsureDocument()
        {
            if (null == vdFramedControl.BaseControl.ActiveDocument)
            {
                // In case the active document is null create a new one
                vdFramedControl.BaseControl.EnsureDocument();
                // in case the control is not visible also disconnect it from the document
                if (!Visible) vdFramedControl.BaseControl.ActiveDocument.ActionControl = null;
            }
        }

        /// <summary>
        /// Raises the Load event.
        /// </summary>
        /// <param name="e"></param>
        protected override void OnLoad(EventArgs e)
        {
            // The base Load event runs first. UpdateOnLoad then applies layout, status bar options
            // and resources before the document is tied to the base control for actions.
            base.OnLoad(e);
            UpdateOnLoad();
            if (vdFramedControl.BaseControl.ActiveDocument != null)
                vdFramedControl.BaseControl.ActiveDocument.ActionControl = vdFramedControl.BaseControl;
        }

        /// <summary>
        /// Subscribed in vDBaseControl_InitializeDocument. It mirrors the utility's coordinate mode
        /// into the framed control: any nonzero CoordMode turns polar display on, and zero turns it
        /// off.
        /// </summary>
        void mUtility_PropertyChanged(object sender)
        {
            if (vdFramedControl == null)
            {
                return;
            }
            cvdUtility u = sender as cvdUtility;
            if (u == null)
            {
                return;
            }
            vdFramedControl.DisplayPolarCoord = (UInt32)u.CoordMode != 0;
        }

        /// <summary>
        /// Subscribes one handler to each engine, grid and command-line event.
        /// UnInitBaseControlEvents removes the same list, so the two must be edited together;
        /// otherwise Dispose leaves handlers attached to the framed control.
        /// </summary>
        private void InitBaseControlEvents()
        {
            this.vdFramedControl.BaseControl.vdKeyPress += new MiviTro.Professional.Control.KeyPressEventHandler(vDBaseControl_KeyPress);
            this.vdFramedControl.BaseControl.DrawBackground += new DrawBackgroundEventHandler(vDBaseControl_DrawBackground);
            this.vdFramedControl.BaseControl.vdScroll += new MiviTro.Professional.Control.ScrollEventHandler(vDBaseControl_Scroll);
            this.vdFramedControl.BaseControl.vdDragDrop += new DragDropEventHandler(vDBaseControl_DragDrop);
            this.vdFramedControl.BaseControl.vdMouseUp += new MouseUpEventHandler(vDBaseControl_MouseUp);
            this.vdFramedControl.BaseControl.UnInitializeDocument += new UnInitializeDocumentEventHandler(vDBaseControl_UnInitializeDocument);
            this.vdFramedControl.BaseControl.GetOpenFileFilterFormat += new GetOpenFileFilterFormatEventHandler(vDBaseControl_GetOpenFileFilterFormat);
            this.vdFramedControl.BaseControl.ActionDraw += new ActionDrawEventHandler(vDBaseControl_ActionDraw);
            this.vdFramedControl.BaseControl.ActionJobLoopEx += new ActionJobLoopExEventHandler(vDBaseControl_ActionJobLoop);
            this.vdFramedControl.BaseControl.Draw += new DrawEventHandler(vDBaseControl_Draw);
            this.vdFramedControl.BaseControl.AddItem += new AddItemEventHandler(vDBaseControl_AddItem);
            this.vdFramedControl.BaseControl.vdMouseHover += new MouseHoverEventHandler(vDBaseControl_MouseHover);
            this.vdFramedControl.BaseControl.vdKeyUp += new KeyUpEventHandler(vDBaseControl_KeyUp);
            this.vdFramedControl.BaseControl.LoadUnknownFileName += new LoadUnknownFileNameEventHandler(vDBaseControl_LoadUnknownFileName);
            this.vdFramedControl.BaseControl.AfterNewDocument += new AfterNewDocumentEventHandler(vDBaseControl_AfterNewDocument);
            this.vdFramedControl.BaseControl.Progress += new ProgressEventHandler(vDBaseControl_Progress);
            this.vdFramedControl.ChangeCoord += new vdControls.vdFramedControl.ChangeCoordEventHandler(vdFramedControl_ChangeCoord);
            this.vdFramedControl.BaseControl.vdDragEnter += new DragEnterEventHandler(vDBaseControl_DragEnter);
            this.vdFramedControl.BaseControl.FilterFigure += new FilterFigureEventHandler(vDBaseControl_FilterFigure);
            this.vdFramedControl.BaseControl.vdMouseEnter += new MouseEnterEventHandler(vDBaseControl_MouseEnter);
            this.vdFramedControl.BaseControl.vdMouseDown += new MouseDownEventHandler(vDBaseControl_MouseDown);
            this.vdFramedControl.BaseControl.BeforeModifyObject += new BeforeModifyObjectEventHandler(vDBaseControl_BeforeModifyObject);
            this.vdFramedControl.BaseControl.vdMouseDoubleClick += new MouseDoubleClickEventHandler(vDBaseControl_MouseDoubleClick);
            this.vdFramedControl.BaseControl.vdMouseLeave += new MouseLeaveEventHandler(vDBaseControl_MouseLeave);
            this.vdFramedControl.BaseControl.AfterAddItem += new AfterAddItemEventHandler(vDBaseControl_AfterAddItem);
            this.vdFramedControl.BaseControl.GetFileImagePreview += new GetFileImagePreviewEventHandler(vDBaseControl_GetFileImagePreview);
            this.vdFramedControl.BaseControl.GetGripPoints += new GetGripPointsEventHandler(vDBaseControl_GetGripPoints);
            this.vdFramedControl.BaseControl.FigureDrawGrips += new FigureDrawGripsEventHandler(vDBaseControl_FigureDrawGrips);
            this.vdFramedControl.BaseControl.GetSaveFileFilterFormat += new GetSaveFileFilterFormatEventHandler(vDBaseControl_GetSaveFileFilterFormat);
            this.vdFramedControl.BaseControl.vdKeyDown += new KeyDownEventHandler(vDBaseControl_KeyDown);
            this.vdFramedControl.BaseControl.IsValidOpenFormat += new IsValidOpenFormatEventHandler(vDBaseControl_IsValidOpenFormat);
            this.vdFramedControl.BaseControl.InitializeDocument += new InitializeDocumentEventHandler(vDBaseControl_InitializeDocument);
            this.vdFramedControl.BaseControl.MoveGripPointsAt += new MoveGripPointsAtEventHandler(vDBaseControl_MoveGripPointsAt);
            this.vdFramedControl.BaseControl.DrawAfter += new DrawAfterEventHandler(vDBaseControl_DrawAfter);
            this.vdFramedControl.BaseControl.AfterModifyObject += new AfterModifyObjectEventHandler(vDBaseControl_AfterModifyObject);
            this.vdFramedControl.BaseControl.ActionDrawOsnap += new ActionDrawOsnapEventHandler(vDBaseControl_ActionDrawOsnap);
            this.vdFramedControl.BaseControl.InitBaseAction += new InitBaseActionEventHandler(vDBaseControl_InitBaseAction);
            this.vdFramedControl.BaseControl.WindowProc += new WindowProcEventHandler(vDBaseControl_WindowProc);
            this.vdFramedControl.BaseControl.GetPassWord += new GetPassWordEventHandler(vDBaseControl_GetPassWord);
            this.vdFramedControl.BaseControl.OpenUrl += new OpenUrlEventHandler(vDBaseControl_OpenUrl);
            this.vdFramedControl.BaseControl.vdDoubleClick += new DoubleClickEventHandler(vDBaseControl_DoubleClick);
            this.vdFramedControl.BaseControl.ResizeControlWindow += new ResizeControlWindowEventHandler(vDBaseControl_ResizeControlWindow);
            this.vdFramedControl.BaseControl.vdResize += new ResizeEventHandler(vDBaseControl_Resize);
            this.vdFramedControl.BaseControl.DrawAfterFigure += new DrawAfterFigureEventHandler(vDBaseControl_DrawAfterFigure);
            this.vdFramedControl.BaseControl.vdPaint += new MiviTro.Professional.Control.PaintEventHandler(vDBaseControl_Paint);
            this.vdFramedControl.BaseControl.SaveUnknownFileName += new SaveUnknownFileNameEventHandler(vDBaseControl_SaveUnknownFileName);
            this.vdFramedControl.BaseControl.vdDragLeave += new DragLeaveEventHandler(vDBaseControl_DragLeave);
            this.vdFramedControl.BaseControl.vdDragOver += new DragOverEventHandler(vDBaseControl_DragOver);
            this.vdFramedControl.BaseControl.EraseObject += new EraseObjectEventHandler(vDBaseControl_EraseObject);
            this.vdFramedControl.BaseControl.BeforeOpenDocument += new BeforeOpenDocumentEventHandler(vDBaseControl_BeforeOpenDocument);
            this.vdFramedControl.BaseControl.Prompt += new PromptEventHandler(vDBaseControl_Prompt);
            this.vdFramedControl.BaseControl.NoFileFind += new NoFileFindEventHandler(vDBaseControl_NoFileFind);
            this.vdFramedControl.BaseControl.DrawOverAll += new DrawOverAllEventHandler(vDBaseControl_DrawOverAll);
            this.vdFramedControl.BaseControl.AfterOpenDocument += new AfterOpenDocumentEventHandler(vDBaseControl_AfterOpenDocument);
            this.vdFramedControl.BaseControl.vdMouseMove += new MouseMoveEventHandler(vDBaseControl_MouseMove);
            this.vdFramedControl.BaseControl.DrawFigure += new DrawFigureEventHandler(vDBaseControl_DrawFigure);
            this.vdFramedControl.BaseControl.vdMouseWheel += new MouseWheelEventHandler(vDBaseControl_MouseWheel);
            this.vdFramedControl.BaseControl.vdHandleDestroyed += new HandleDestroyedEventHandler(vDBaseControl_HandleDestroyed);
            ((Control)this.vdFramedControl.BaseControl).HandleCreated += new EventHandler(vDBaseControl_HandleCreated);
            this.vdFramedControl.BaseControl.ControlCreated += new ControlCreatedEventHandler(vDBaseControl_ControlCreated);

            // Feed the point filter, the dimension-text event and the job start, end and error
            // events.
            this.vdFramedControl.BaseControl.FilterActionPoint += new FilterActionPointEventHandler(BaseControl_FilterActionPoint);
            this.vdFramedControl.BaseControl.GetDimensionText += new GetDimensionTextEventHandler(BaseControl_GetDimensionText);
            this.vdFramedControl.BaseControl.ActionStart += new ActionStartEventHandler(BaseControl_ActionStart);
            this.vdFramedControl.BaseControl.ActionEnd += new ActionEndEventHandler(BaseControl_ActionEnd);
            this.vdFramedControl.BaseControl.ActionError += new ActionErrorEventHandler(BaseControl_ActionError);

            // Grid and command-line events. These handlers pass their ref arguments straight
            // through to the client rather than using override slots.
            this.vdFramedControl.vdGrid.PropertyValueChanged += new vdPropertyGrid.PropertyValueChangedDelegate(vdGrid_PropertyValueChanged);
            this.vdFramedControl.CommandLine.CommandExecute += new MiviTro.Professional.vdCommandLine.CommandExecuteEventHandler(CommandLine_CommandExecute);
            this.vdFramedControl.vdGrid.FilterReadOnlyProperty += new PropertyDescriptorEvents.FilterReadOnlyPropertyDelegate(vdGrid_FilterReadOnlyProperty);
            this.vdFramedControl.vdGrid.FilterVisibilityProperty += new PropertyDescriptorEvents.FilterVisibilityPropertyDelegate(vdGrid_FilterVisibilityProperty);
            this.vdFramedControl.vdGrid.SelectedGridItemChanged += new vdPropertyGrid.SelectedGridItemChangedDelegate(vdGrid_SelectedGridItemChanged);
            this.vdFramedControl.vdGrid.SelectedObjectChange += new vdPropertyGrid.SelectedObjectChangeDelegate(vdGrid_SelectedObjectChange);
        }

        /// <summary>
        /// A sink or subscriber that sets cancel to true stops the grid from changing its selected
        /// object. Nothing is raised while mFreezeEvents is set.
        /// </summary>
        void vdGrid_SelectedObjectChange(object newObject, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mEventsExtra != null)
            {
                mEventsExtra.SelectedObjectChange(newObject, ref cancel);
                return;
            }
            if (SelectedObjectChange != null) SelectedObjectChange(newObject, ref cancel);
        }

        /// <summary>
        /// Passes the previous and the new grid item as type name plus property name. Setting
        /// cancel to true keeps the previous item selected.
        /// </summary>
        void vdGrid_SelectedGridItemChanged(string oldComponentTypeName, string oldPropertyName, string newComponentTypeName, string newPropertyName, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mEventsExtra != null)
            {
                mEventsExtra.SelectedGridItemChanged(oldComponentTypeName, oldPropertyName, newComponentTypeName, newPropertyName, ref cancel);
                return;
            }
            if (SelectedGridItemChanged != null) SelectedGridItemChanged(oldComponentTypeName, oldPropertyName, newComponentTypeName, newPropertyName, ref cancel);
        }

        /// <summary>
        /// Lets a client hide a grid property, chosen by component type name and property name, by
        /// clearing isvisible.
        /// </summary>
        void vdGrid_FilterVisibilityProperty(string ComponentTypeName, string PropertyName, ref bool isvisible)
        {
            if (mFreezeEvents) return;
            if (mEventsExtra != null)
            {
                mEventsExtra.FilterVisibilityProperty(ComponentTypeName, PropertyName, ref isvisible);
                return;
            }
            if (FilterVisibilityProperty != null) FilterVisibilityProperty(ComponentTypeName, PropertyName, ref isvisible);
        }

        /// <summary>
        /// Lets a client make a grid property read-only by setting isreadonly.
        /// </summary>
        void vdGrid_FilterReadOnlyProperty(string ComponentTypeName, string PropertyName, ref bool isreadonly)
        {
            if (mFreezeEvents) return;
            if (mEventsExtra != null)
            {
                mEventsExtra.FilterReadOnlyProperty(ComponentTypeName, PropertyName, ref isreadonly);
                return;
            }
            if (FilterReadOnlyProperty != null) FilterReadOnlyProperty(ComponentTypeName, PropertyName, ref isreadonly);
        }

        /// <summary>
        /// Removing a freshly built delegate works because C# matches delegates on target and
        /// method, not on instance. The early return covers a framed control that was never
        /// created.
        /// </summary>
        private void UnInitBaseControlEvents()
        {
            if (vdFramedControl == null) return;
            vdFramedControl.BaseControl.vdKeyPress -= new MiviTro.Professional.Control.KeyPressEventHandler(vDBaseControl_KeyPress);
            vdFramedControl.BaseControl.DrawBackground -= new DrawBackgroundEventHandler(vDBaseControl_DrawBackground);
            vdFramedControl.BaseControl.vdScroll -= new MiviTro.Professional.Control.ScrollEventHandler(vDBaseControl_Scroll);
            vdFramedControl.BaseControl.vdDragDrop -= new DragDropEventHandler(vDBaseControl_DragDrop);
            vdFramedControl.BaseControl.vdMouseUp -= new MouseUpEventHandler(vDBaseControl_MouseUp);
            vdFramedControl.BaseControl.UnInitializeDocument -= new UnInitializeDocumentEventHandler(vDBaseControl_UnInitializeDocument);
            vdFramedControl.BaseControl.GetOpenFileFilterFormat -= new GetOpenFileFilterFormatEventHandler(vDBaseControl_GetOpenFileFilterFormat);
            vdFramedControl.BaseControl.ActionDraw -= new ActionDrawEventHandler(vDBaseControl_ActionDraw);
            vdFramedControl.BaseControl.ActionJobLoopEx -= new ActionJobLoopExEventHandler(vDBaseControl_ActionJobLoop);
            vdFramedControl.BaseControl.Draw -= new DrawEventHandler(vDBaseControl_Draw);
            vdFramedControl.BaseControl.AddItem -= new AddItemEventHandler(vDBaseControl_AddItem);
            vdFramedControl.BaseControl.vdMouseHover -= new MouseHoverEventHandler(vDBaseControl_MouseHover);
            vdFramedControl.BaseControl.vdKeyUp -= new KeyUpEventHandler(vDBaseControl_KeyUp);
            vdFramedControl.BaseControl.LoadUnknownFileName -= new LoadUnknownFileNameEventHandler(vDBaseControl_LoadUnknownFileName);
            vdFramedControl.BaseControl.AfterNewDocument -= new AfterNewDocumentEventHandler(vDBaseControl_AfterNewDocument);
            vdFramedControl.BaseControl.Progress -= new ProgressEventHandler(vDBaseControl_Progress);
            vdFramedControl.ChangeCoord -= new vdControls.vdFramedControl.ChangeCoordEventHandler(vdFramedControl_ChangeCoord);
            vdFramedControl.BaseControl.vdDragEnter -= new DragEnterEventHandler(vDBaseControl_DragEnter);
            vdFramedControl.BaseControl.FilterFigure -= new FilterFigureEventHandler(vDBaseControl_FilterFigure);
            vdFramedControl.BaseControl.vdMouseEnter -= new MouseEnterEventHandler(vDBaseControl_MouseEnter);
            vdFramedControl.BaseControl.vdMouseDown -= new MouseDownEventHandler(vDBaseControl_MouseDown);
            vdFramedControl.BaseControl.BeforeModifyObject -= new BeforeModifyObjectEventHandler(vDBaseControl_BeforeModifyObject);
            vdFramedControl.BaseControl.vdMouseDoubleClick -= new MouseDoubleClickEventHandler(vDBaseControl_MouseDoubleClick);
            vdFramedControl.BaseControl.vdMouseLeave -= new MouseLeaveEventHandler(vDBaseControl_MouseLeave);
            vdFramedControl.BaseControl.AfterAddItem -= new AfterAddItemEventHandler(vDBaseControl_AfterAddItem);
            vdFramedControl.BaseControl.GetFileImagePreview -= new GetFileImagePreviewEventHandler(vDBaseControl_GetFileImagePreview);
            vdFramedControl.BaseControl.GetGripPoints -= new GetGripPointsEventHandler(vDBaseControl_GetGripPoints);
            vdFramedControl.BaseControl.FigureDrawGrips -= new FigureDrawGripsEventHandler(vDBaseControl_FigureDrawGrips);
            vdFramedControl.BaseControl.GetSaveFileFilterFormat -= new GetSaveFileFilterFormatEventHandler(vDBaseControl_GetSaveFileFilterFormat);
            vdFramedControl.BaseControl.vdKeyDown -= new KeyDownEventHandler(vDBaseControl_KeyDown);
            vdFramedControl.BaseControl.IsValidOpenFormat -= new IsValidOpenFormatEventHandler(vDBaseControl_IsValidOpenFormat);
            vdFramedControl.BaseControl.InitializeDocument -= new InitializeDocumentEventHandler(vDBaseControl_InitializeDocument);
            vdFramedControl.BaseControl.MoveGripPointsAt -= new MoveGripPointsAtEventHandler(vDBaseControl_MoveGripPointsAt);

            vdFramedControl.BaseControl.DrawAfter -= new DrawAfterEventHandler(vDBaseControl_DrawAfter);
            vdFramedControl.BaseControl.AfterModifyObject -= new AfterModifyObjectEventHandler(vDBaseControl_AfterModifyObject);
            vdFramedControl.BaseControl.ActionDrawOsnap -= new ActionDrawOsnapEventHandler(vDBaseControl_ActionDrawOsnap);
            vdFramedControl.BaseControl.InitBaseAction -= new InitBaseActionEventHandler(vDBaseControl_InitBaseAction);
            vdFramedControl.BaseControl.WindowProc -= new WindowProcEventHandler(vDBaseControl_WindowProc);
            vdFramedControl.BaseControl.GetPassWord -= new GetPassWordEventHandler(vDBaseControl_GetPassWord);
            vdFramedControl.BaseControl.OpenUrl -= new OpenUrlEventHandler(vDBaseControl_OpenUrl);
            vdFramedControl.BaseControl.vdDoubleClick -= new DoubleClickEventHandler(vDBaseControl_DoubleClick);
            vdFramedControl.BaseControl.ResizeControlWindow -= new ResizeControlWindowEventHandler(vDBaseControl_ResizeControlWindow);
            vdFramedControl.BaseControl.vdResize -= new ResizeEventHandler(vDBaseControl_Resize);
            vdFramedControl.BaseControl.DrawAfterFigure -= new DrawAfterFigureEventHandler(vDBaseControl_DrawAfterFigure);
            vdFramedControl.BaseControl.vdPaint -= new MiviTro.Professional.Control.PaintEventHandler(vDBaseControl_Paint);
            vdFramedControl.BaseControl.SaveUnknownFileName -= new SaveUnknownFileNameEventHandler(vDBaseControl_SaveUnknownFileName);
            vdFramedControl.BaseControl.vdDragLeave -= new DragLeaveEventHandler(vDBaseControl_DragLeave);
            vdFramedControl.BaseControl.vdDragOver -= new DragOverEventHandler(vDBaseControl_DragOver);
            vdFramedControl.BaseControl.EraseObject -= new EraseObjectEventHandler(vDBaseControl_EraseObject);
            vdFramedControl.BaseControl.BeforeOpenDocument -= new BeforeOpenDocumentEventHandler(vDBaseControl_BeforeOpenDocument);
            vdFramedControl.BaseControl.Prompt -= new PromptEventHandler(vDBaseControl_Prompt);
            vdFramedControl.BaseControl.NoFileFind -= new NoFileFindEventHandler(vDBaseControl_NoFileFind);
            vdFramedControl.BaseControl.DrawOverAll -= new DrawOverAllEventHandler(vDBaseControl_DrawOverAll);
            vdFramedControl.BaseControl.AfterOpenDocument -= new AfterOpenDocumentEventHandler(vDBaseControl_AfterOpenDocument);
            vdFramedControl.BaseControl.vdMouseMove -= new MouseMoveEventHandler(vDBaseControl_MouseMove);
            vdFramedControl.BaseControl.DrawFigure -= new DrawFigureEventHandler(vDBaseControl_DrawFigure);
            vdFramedControl.BaseControl.vdMouseWheel -= new MouseWheelEventHandler(vDBaseControl_MouseWheel);
            vdFramedControl.BaseControl.vdHandleDestroyed -= new HandleDestroyedEventHandler(vDBaseControl_HandleDestroyed);
            ((Control)vdFramedControl.BaseControl).HandleCreated -= new EventHandler(vDBaseControl_HandleCreated);
            vdFramedControl.BaseControl.ControlCreated -= new ControlCreatedEventHandler(vDBaseControl_ControlCreated);

            vdFramedControl.BaseControl.FilterActionPoint -= new FilterActionPointEventHandler(BaseControl_FilterActionPoint);
            vdFramedControl.BaseControl.GetDimensionText -= new GetDimensionTextEventHandler(BaseControl_GetDimensionText);
            vdFramedControl.BaseControl.ActionStart -= new ActionStartEventHandler(BaseControl_ActionStart);
            vdFramedControl.BaseControl.ActionEnd -= new ActionEndEventHandler(BaseControl_ActionEnd);
            vdFramedControl.BaseControl.ActionError -= new ActionErrorEventHandler(BaseControl_ActionError);

            vdFramedControl.vdGrid.PropertyValueChanged -= new vdPropertyGrid.PropertyValueChangedDelegate(vdGrid_PropertyValueChanged);
            vdFramedControl.CommandLine.CommandExecute -= new MiviTro.Professional.vdCommandLine.CommandExecuteEventHandler(CommandLine_CommandExecute);
            vdFramedControl.vdGrid.FilterReadOnlyProperty -= new PropertyDescriptorEvents.FilterReadOnlyPropertyDelegate(vdGrid_FilterReadOnlyProperty);
            vdFramedControl.vdGrid.FilterVisibilityProperty -= new PropertyDescriptorEvents.FilterVisibilityPropertyDelegate(vdGrid_FilterVisibilityProperty);
            vdFramedControl.vdGrid.SelectedGridItemChanged -= new vdPropertyGrid.SelectedGridItemChangedDelegate(vdGrid_SelectedGridItemChanged);
            vdFramedControl.vdGrid.SelectedObjectChange -= new vdPropertyGrid.SelectedObjectChangeDelegate(vdGrid_SelectedObjectChange);

        }

        /// <summary>
        /// a call to the garbage collector to collect unused memory. Free all the memory
        /// </summary>
        public void CleanUp()
        {
            // Disposes the control and then forces a full garbage collection. The control cannot
            // be used after this call.
            Dispose();
            GC.Collect();
        }
        public IxveVo.vdDataObject GetClipboardDataObject()
        {
            // Wraps whatever the clipboard currently holds in the COM-facing data object wrapper.
            return new cvdDataObject(Clipboard.GetDataObject());
        }
        /// <summary>
        /// Returns null when there is no active document. Every draw event raised at such a time
        /// therefore receives a null render.
        /// </summary>
        private cvdRender GetRender(vdRender wrapObj)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return null;
            mRender.SelectWrapper(wrapObj, vdFramedControl.BaseControl.ActiveDocument);
            return mRender;
        }
        /// <summary>
        /// The string is parsed by vdColor.FromString, so accepted formats are whatever that parser
        /// takes, such as the "(r,g,b)" defaults.
        /// </summary>
        private System.Drawing.Color StringColorToSysColor(string colorstring)
        {
            MiviTro.Professional.vdObjects.vdColor color = new MiviTro.Professional.vdObjects.vdColor();
            color.FromString(colorstring);
            return color.AsSystemColor();
        }
        /// <summary>
        /// Packs the modifier keys as Shift = 1, Control = 2 and Alt = 4; Ctrl+Alt gives 0 + 2 + 4
        /// = 6. The mouse and job handlers build the same layout from Control.ModifierKeys.
        /// </summary>
        private Int16 VdShiftState(System.Windows.Forms.KeyEventArgs e)
        {
            bool shift = ((e.Shift) ? true : false);
            int ctrl = (e.Control) ? 1 : 0;
            int alt = ((e.Alt) ? 1 : 0);
            return (Int16)(((((shift ? 1 : 0) + (ctrl << 1)) + (alt << 2))));
        }

        /// <summary>
        /// Raises the GotFocus event.
        /// </summary>
        /// <param name="e"></param>
        protected override void OnGotFocus(EventArgs e)
        {
            // Passes focus to the framed control, so keyboard input reaches the drawing area
            // instead of the empty user control.
            base.OnGotFocus(e);
            FrameControl.Focus();
        }

        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            return base.ProcessCmdKey(ref msg, keyData);
        }
        /// <summary>
        /// Does nothing until both the framed control and an active document exist. OnLoad,
        /// ScrollBar, StatusBar and DisplayFrames all call it.
        /// </summary>
        private void UpdateLayout()
        {
            if (vdFramedControl == null || vdFramedControl.BaseControl.ActiveDocument == null) return;
            bool show = false;
            // Each flag is tested on its own. For example, DisplayFrames = ShowCommandLine |
            // ShowStatusBar shows only those two of the seven elements.
            show = (mFrames & FrameDisplay.ShowLayoutPopupMenu) == FrameDisplay.ShowLayoutPopupMenu;
            vdFramedControl.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.LayoutPopupMenu, show);
            show = (mFrames & FrameDisplay.ShowCommandLine) == FrameDisplay.ShowCommandLine;
            vdFramedControl.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.CommandLine, show);
            show = (mFrames & FrameDisplay.ShowHorizontalScroll) == FrameDisplay.ShowHorizontalScroll;
            vdFramedControl.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.HorizodalScroll, show);
            show = (mFrames & FrameDisplay.ShowLayoutTab) == FrameDisplay.ShowLayoutTab;
            vdFramedControl.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.LayoutTab, show);
            show = (mFrames & FrameDisplay.ShowPropertyGrid) == FrameDisplay.ShowPropertyGrid;
            vdFramedControl.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.PropertyGrid, show);
            show = (mFrames & FrameDisplay.ShowStatusBar) == FrameDisplay.ShowStatusBar;
            vdFramedControl.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.StatusBar, show);
            show = (mFrames & FrameDisplay.ShowVerticalScroll) == FrameDisplay.ShowVerticalScroll;
            vdFramedControl.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.VericalScroll, show);

            // Runs after the flags above for the same two scroll styles and the status bar, so the
            // last call for each style decides it. ScrollBar = 2 hides the horizontal bar even
            // when DisplayFrames includes ShowHorizontalScroll.
            vdFramedControl.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.HorizodalScroll, ((mScrollBar & 1) == 1));
            vdFramedControl.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.VericalScroll, ((mScrollBar & 2) == 2));
            vdFramedControl.SetLayoutStyle(vdControls.vdFramedControl.LayoutStyle.StatusBar, mStatusBar);
        }
        /// <summary>
        /// Clears every status bar option, then re-enables each one from its property only while
        /// StatusBar is true, and finally loads the resources. Any exception is swallowed, so a
        /// failure here never stops the Load event.
        /// </summary>
        private void UpdateOnLoad()
        {
            try
            {
                UpdateLayout();
                vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.All, false);
                if (StatusBar == true)
                {
                    vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.ProgressBar, this.EnableProgressBar);
                    vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.GridButton, this.StatusBarOptionGrid);
                    vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.OrthoButton, this.StatusBarOptionOrtho);
                    vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.OsnapButton, this.StatusBarOptionOsnap);
                    vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.SnapButton, this.StatusBarOptionSnap);
                    vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.Menu, this.StatusBarMenu);
                    vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.Paper, this.StatusBarPaper);
                    vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.Spreview, this.StatusBarOptionSPreview);
                    UpdateResourcesDirectory();
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Runs the one-time CreateControl raise after WinForms has created the control.
        /// </summary>
        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            OnVdCreateControl();
        }
        /// <summary>
        /// OnVdCreateControl runs for every message but raises CreateControl only once. Whichever
        /// comes first, a window message or OnCreateControl, triggers it.
        /// </summary>
        protected override void WndProc(ref Message m)
        {
            OnVdCreateControl();
            // This message id, when addressed to this control's own handle, is raised as Timer
            // with wParam as the first argument. The cancel value the handler returns is not used.
            if ((m.Msg == 0x113) && (m.HWnd == this.Handle))
            {
                short cancel = 0;
                this.OnTimer(m.WParam.ToInt32(), ref cancel);
            }
            // The lParam holds the id that PostCommandId posted.
            if (m.Msg == commandIdMessage)
            {
                this.OnCommandId(m.LParam.ToInt32());
            }
            // base.WndProc always runs afterwards, so neither event can keep a message from normal
            // processing.
            base.WndProc(ref m);
        }
        /// <summary>
        /// Not gated by mFreezeEvents. success travels by ref, so the client decides whether the
        /// command counts as handled.
        /// </summary>
        void CommandLine_CommandExecute(string commandname, bool isDefaultImplemented, ref bool success)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.CommandLineExecute(commandname, isDefaultImplemented, ref success);
                return;
            }
            if (CommandLineExecute != null) CommandLineExecute(commandname, isDefaultImplemented, ref success);
        }
        /// <summary>
        /// Forwards grid value changes with the old value by ref; it is silent while events are
        /// frozen.
        /// </summary>
        void vdGrid_PropertyValueChanged(string propertyName, ref object OldValue)
        {
            if (mFreezeEvents) return;
            this.OnPropertyValueChanged(propertyName, ref OldValue);
        }
        /// <summary>
        /// Reports an action that ended in error, using the action name the engine supplies.
        /// </summary>
        void BaseControl_ActionError(object sender, string actionName)
        {
            if (mFreezeEvents) return;
            OnJobError(actionName);
        }
        void BaseControl_ActionEnd(object sender, string actionName)
        {
            if (mFreezeEvents) return;
            OnJobEnd(actionName);
        }
        /// <summary>
        /// JobStart returns a short, and any nonzero value cancels the action before it starts.
        /// </summary>
        void BaseControl_ActionStart(object sender, string actionName, ref bool cancel)
        {
            if (mFreezeEvents) return;
            short t = 0;
            OnJobStart(actionName, ref t);
            cancel = t != 0;
        }
        /// <summary>
        /// Needs both the master and the entity freeze flags clear, and only dimension senders
        /// qualify. The client receives the measured DimLength and may replace the text, directly
        /// or through override slot 1.
        /// </summary>
        void BaseControl_GetDimensionText(object sender, ref string newText)
        {
            if (mFreezeEvents) return;
            if (mFreezeEntityEvents) return;
            MiviTro.Professional.vdFigures.vdDimension dim = sender as MiviTro.Professional.vdFigures.vdDimension;
            if (dim == null) return;
            OnDefaultDimTxt(dim.DimLength, ref newText);
        }
        /// <summary>
        /// The point's coordinates are copied into locals so FilterPoint can change them by ref,
        /// then written back into pt. This lets a client move the point the action receives.
        /// </summary>
        void BaseControl_FilterActionPoint(object sender, object action, ref MiviTro.Geometry.gPoint pt)
        {
            if (mFreezeEvents) return;
            double x1 = pt.x, y1 = pt.y, z1 = pt.z;
            OnFilterPoint(ref x1, ref y1, ref z1);
            pt.x = x1;
            pt.y = y1;
            pt.z = z1;
        }
        /// <summary>
        /// Raises JobLoop first, with the action's bare type name. If JobLoop does not cancel, the
        /// pending message, when it is not empty and is addressed to the base control's window,
        /// becomes JobMouseDown, JobKeyDown or JobKeyPress, named "BaseAction_" plus that type
        /// name.
        /// </summary>
        void vDBaseControl_ActionJobLoop(object sender, object action, MessageManager.MSG msg, ref bool cancel)
        {
            if (mFreezeEvents) return;
            short t = 0;
            MiviTro.Actions.BaseAction ac = action as MiviTro.Actions.BaseAction;
            // Actions that are not BaseAction instances raise no job events at all.
            if (ac == null) return;
            this.OnActionJobLoop(action.GetType().Name, ref t);
            cancel = t != 0;
            // On this path t is still 0, so the later job event starts from "not cancelled".
            if (cancel) return;
            if (msg.Equals(MiviTro.WinMessages.MessageManager.MSG.Empty)) return;
            if (msg.hwnd != vdFramedControl.BaseControl.Handle) return;
            // These three message ids map to the left, right and middle buttons below. No other id
            // raises a mouse event.
            if ((((msg.message == 0x201) || (msg.message == 0x204)) || (msg.message == 0x207)))
            {
                short button = 0;
                if (msg.message == 0x201) button = (short)IxveVo.VdConstButton.LeftButton;
                else if (msg.message == 0x204) button = (short)IxveVo.VdConstButton.RightButton;
                else if (msg.message == 0x207) button = (short)IxveVo.VdConstButton.MiddleButton;
                short shift = 0;
                if ((Control.ModifierKeys & Keys.Shift) != Keys.None) shift = (short)(shift + 1);
                if ((Control.ModifierKeys & Keys.Control) != Keys.None) shift = (short)(shift + 2);
                if ((Control.ModifierKeys & Keys.Alt) != Keys.None) shift = (short)(shift + 4);
                // The click position is decoded from lParam, turned into a cursor point and
                // transformed by World2ViewMatrix. The job event therefore gets view coordinates,
                // as MouseDown does.
                gPoint gp = vdFramedControl.BaseControl.ActiveDocument.CursorPos(MiviTro.WinMessages.MessageManager.MousePositionFromLParam(msg.lParam));
                gp = vdFramedControl.BaseControl.ActiveDocument.World2ViewMatrix.Transform(gp);
                this.OnJobMouseDown("BaseAction_" + ac.GetType().Name, button, shift, gp.x, gp.y, ref t);
            }
            else if (msg.message == 0x100)
            {
                short shift = 0;
                if ((Control.ModifierKeys & Keys.Shift) != Keys.None) shift = (short)(shift + 1);
                if ((Control.ModifierKeys & Keys.Control) != Keys.None) shift = (short)(shift + 2);
                if ((Control.ModifierKeys & Keys.Alt) != Keys.None) shift = (short)(shift + 4);
                this.OnJobKeyDown("BaseAction_" + ac.GetType().Name, (short)(msg.wParam.ToInt32()), shift, ref t);
            }
            else if (msg.message == 0x102)
            {
                this.OnJobKeyPress("BaseAction_" + ac.GetType().Name, (short)(msg.wParam.ToInt32()), ref t);
            }
            // Whichever job event was raised, its nonzero result cancels the message in the
            // engine.
            cancel = t != 0;
        }
        /// <summary>
        /// Needs both the master and the draw freeze flags clear. The action's reference point and
        /// current mouse location reach the client as cvdxyz wrappers, together with a wrapper for
        /// the action's own render.
        /// </summary>
        void vDBaseControl_ActionDraw(object sender, object action, bool isHideMode, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeDrawEvents) return;
            short t = 0;
            MiviTro.Actions.BaseAction ac = action as MiviTro.Actions.BaseAction;
            if (ac == null) return;
            this.OnCommandActionDraw(this.GetRender(ac.Render), action.GetType().Name,
                new cvdxyz(ac.ReferencePoint), new cvdxyz(ac.MouseLocation), ref t);
            cancel = t != 0;
        }
        /// <summary>
        /// The engine's osnap mode is cast straight to VdConstOsnap. OnDrawOsnap hands it to a sink
        /// as Int32.
        /// </summary>
        void vDBaseControl_ActionDrawOsnap(object sender, MiviTro.Geometry.OsnapMode mode, MiviTro.Render.vdRender render, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeDrawEvents) return;
            short t = 0;
            this.OnDrawOsnap(GetRender(render), (IxveVo.VdConstOsnap)mode, ref t);
            cancel = t != 0;
        }
        /// <summary>
        /// Objects that are not vdPrimary give a null wrapper and are added without any event. A
        /// nonzero AddEntity result cancels the addition.
        /// </summary>
        void vDBaseControl_AddItem(object obj, ref bool Cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeEntityEvents) return;
            IxveVo.vdPrimary o = cvdPrimary.Create(obj as MiviTro.Professional.vdObjects.vdPrimary);
            if (o == null) return;
            short t = 0;
            OnAddEntity(o, ref t);
            Cancel = t != 0;
        }
        /// <summary>
        /// Fires after the object is in place, so there is nothing to cancel.
        /// </summary>
        void vDBaseControl_AfterAddItem(object obj)
        {
            if (mFreezeEvents) return;
            if (mFreezeEntityEvents) return;
            IxveVo.vdPrimary o = cvdPrimary.Create(obj as MiviTro.Professional.vdObjects.vdPrimary);
            if (o == null) return;
            OnAfterAddEntity(o);
        }
        /// <summary>
        /// Passes the wrapper and the name of the modified property to AfterModify.
        /// </summary>
        void vDBaseControl_AfterModifyObject(object sender, string propertyname)
        {
            if (mFreezeEvents) return;
            if (mFreezeEntityEvents) return;
            IxveVo.vdPrimary o = cvdPrimary.Create(sender as MiviTro.Professional.vdObjects.vdPrimary);
            OnAfterModify(o, propertyname);
        }
        /// <summary>
        /// Ignores documents that are not the active one. It opens PropFileName into the new
        /// document as starting content, then restores the file name the document had before, so
        /// the template's name does not stick. None of the freeze flags affect this.
        /// </summary>
        void vDBaseControl_AfterNewDocument(object sender)
        {
            if (sender != vdFramedControl.BaseControl.ActiveDocument) return;
            string fn = vdFramedControl.BaseControl.ActiveDocument.FileName;
            vdFramedControl.BaseControl.ActiveDocument.Open(PropFileName);
            vdFramedControl.BaseControl.ActiveDocument.FileName = fn;
        }
        /// <summary>
        /// Raised once a drawing has been opened, unless events are frozen.
        /// </summary>
        void vDBaseControl_AfterOpenDocument(object sender)
        {
            if (mFreezeEvents) return;
            OnAfterOpenDocument();
        }
        /// <summary>
        /// Color values skip the event entirely. newvalue goes to BeforeModify by ref but is only a
        /// local copy here, so only the cancel flag returns to the engine; the second object
        /// argument starts null and is dropped.
        /// </summary>
        void vDBaseControl_BeforeModifyObject(object sender, string propertyname, object newvalue, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeEntityEvents) return;
            IxveVo.vdPrimary o = cvdPrimary.Create(sender as MiviTro.Professional.vdObjects.vdPrimary);
            if (o == null) return;
            if (newvalue is System.Drawing.Color) return;
            short t = 0; object obj = null;
            this.OnBeforeModify(o, propertyname, ref newvalue, ref obj, ref t);
            cancel = t != 0;
        }
        void vDBaseControl_BeforeOpenDocument(object sender)
        {
            if (mFreezeEvents) return;
            this.OnBeforeOpenDocument();
        }
        /// <summary>
        /// Raised on every double click, ignoring the freeze flags; cancel is never changed.
        /// </summary>
        void vDBaseControl_DoubleClick(EventArgs e, ref bool cancel)
        {
            this.OnDblClick();

        }
        /// <summary>
        /// The screen coordinates of the drag are turned into client pixels and then into a point
        /// by CursorPosCCS. Effect keeps only its Copy and Move bits, so Copy|Link arrives as Copy.
        /// A nonzero result cancels the drop.
        /// </summary>
        void vDBaseControl_DragDrop(DragEventArgs drgevent, ref bool cancel)
        {
            if (mFreezeEvents) return;
            System.Drawing.Point pt = vdFramedControl.BaseControl.PointToClient(new System.Drawing.Point(drgevent.X, drgevent.Y));
            MiviTro.Geometry.gPoint ptp = vdFramedControl.BaseControl.ActiveDocument.CursorPosCCS(pt);
            IxveVo.VdDropEffect d = (IxveVo.VdDropEffect)(((int)drgevent.Effect & (int)DragDropEffects.Copy) |
                        ((int)drgevent.Effect & (int)DragDropEffects.Move));
            short t = 0;
            this.OnVDDragDropEx(new cvdDataObject(drgevent.Data), ptp.x, ptp.y, ptp.z, d, ref t);
            cancel = t != 0;
        }
        /// <summary>
        /// Uses the same conversion as DragDrop, but the effect goes by ref. The client's value is
        /// written back into drgevent.Effect, which is the effect WinForms reports to the drag
        /// source.
        /// </summary>
        void vDBaseControl_DragEnter(DragEventArgs drgevent, ref bool cancel)
        {
            if (mFreezeEvents) return;
            System.Drawing.Point pt = vdFramedControl.BaseControl.PointToClient(new System.Drawing.Point(drgevent.X, drgevent.Y));
            MiviTro.Geometry.gPoint ptp = vdFramedControl.BaseControl.ActiveDocument.CursorPosCCS(pt);
            IxveVo.VdDropEffect d = (IxveVo.VdDropEffect)(((int)drgevent.Effect & (int)DragDropEffects.Copy) |
                        ((int)drgevent.Effect & (int)DragDropEffects.Move));
            short t = 0;
            this.OnVDDragEnterEx(new cvdDataObject(drgevent.Data), ptp.x, ptp.y, ptp.z, ref d, ref t);
            cancel = t != 0;
            drgevent.Effect = (DragDropEffects)d;
        }

        /// <summary>
        /// The drag data is no longer available, so the client receives a null data object; cancel
        /// is never changed.
        /// </summary>
        void vDBaseControl_DragLeave(EventArgs e, ref bool cancel)
        {
            if (mFreezeEvents) return;
            this.OnVDDragLeaveEx(null);

        }
        /// <summary>
        /// Repeats the DragEnter logic on every move, so the client can change the allowed effect
        /// as the pointer moves.
        /// </summary>
        void vDBaseControl_DragOver(DragEventArgs drgevent, ref bool cancel)
        {
            if (mFreezeEvents) return;
            System.Drawing.Point pt = vdFramedControl.BaseControl.PointToClient(new System.Drawing.Point(drgevent.X, drgevent.Y));
            MiviTro.Geometry.gPoint ptp = vdFramedControl.BaseControl.ActiveDocument.CursorPosCCS(pt);
            IxveVo.VdDropEffect d = (IxveVo.VdDropEffect)(((int)drgevent.Effect & (int)DragDropEffects.Copy) |
                        ((int)drgevent.Effect & (int)DragDropEffects.Move));
            short t = 0;
            this.OnVDDragOverEx(new cvdDataObject(drgevent.Data), ptp.x, ptp.y, ptp.z, ref d, ref t);
            cancel = t != 0;
            drgevent.Effect = (DragDropEffects)d;
        }
        /// <summary>
        /// Needs both the master and the draw freeze flags clear. A nonzero Draw result cancels the
        /// engine's drawing of this pass.
        /// </summary>
        void vDBaseControl_Draw(object sender, MiviTro.Render.vdRender render, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeDrawEvents) return;
            short t = 0;
            this.OnDraw(this.GetRender(render), ref t);
            cancel = t != 0;
        }
        void vDBaseControl_DrawAfter(object sender, MiviTro.Render.vdRender render)
        {
            if (mFreezeEvents) return;
            if (mFreezeDrawEvents) return;
            this.OnDrawAfter(this.GetRender(render));
        }
        /// <summary>
        /// Needs all three of the master, draw and figure-draw freeze flags clear, and a sender
        /// that is a vdFigure.
        /// </summary>
        void vDBaseControl_DrawAfterFigure(object sender, MiviTro.Render.vdRender render)
        {
            if (mFreezeEvents) return;
            if (mFreezeDrawEvents) return;
            if (mFreezeDrawEntityEvents) return;
            IxveVo.vdFigure e = cvdFigure.Create(sender as MiviTro.Professional.vdPrimaries.vdFigure);
            if (e == null) return;
            OnDrawAfterEntity(GetRender(render), e);
        }
        /// <summary>
        /// Uses the same gates as DrawAfterFigure. A nonzero EntityDraw result cancels the engine's
        /// drawing of that figure.
        /// </summary>
        void vDBaseControl_DrawFigure(object sender, MiviTro.Render.vdRender render, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeDrawEvents) return;
            if (mFreezeDrawEntityEvents) return;
            IxveVo.vdFigure f = cvdFigure.Create(sender as MiviTro.Professional.vdPrimaries.vdFigure);
            if (f == null) return;
            short t = 0;
            OnEntityDraw(GetRender(render), f, ref t);
            cancel = t != 0;
        }
        /// <summary>
        /// A nonzero DrawBackground result cancels the engine's background drawing.
        /// </summary>
        void vDBaseControl_DrawBackground(object sender, MiviTro.Render.vdRender render, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeDrawEvents) return;
            short t = 0;
            this.OnDrawBackground(GetRender(render), ref t);
            cancel = t != 0;
        }
        /// <summary>
        /// Draws the axis icon unless ShowWCSAxis is UCSICON_Hide or no document is given. isOrigin
        /// is true for Show_Origin and Show_World_Origin, and isVisible for Show and Show_Origin.
        /// So Show_World_Origin gives isOrigin true and isVisible false, while Show gives false and
        /// true.
        /// </summary>
        void DefaultVdrawWrapperDrawCCSAxis(MiviTro.Professional.vdObjects.vdDocument document, MiviTro.Render.vdRender render)
        {
            if (ShowWCSAxis != IxveVo.VdConstUCSIcon.UCSICON_Hide && document != null)
            {
                bool isOrigin = (ShowWCSAxis == IxveVo.VdConstUCSIcon.UCSICON_Show_Origin || ShowWCSAxis == IxveVo.VdConstUCSIcon.UCSICON_Show_World_Origin);
                bool isVisible = (ShowWCSAxis == IxveVo.VdConstUCSIcon.UCSICON_Show || ShowWCSAxis == IxveVo.VdConstUCSIcon.UCSICON_Show_Origin);
                document.ActiveLayOut.DrawCCSAxis(render, true, true, true, true, Color.Red, Color.Green, Color.Blue, isVisible, isOrigin);
            }
        }
        /// <summary>
        /// cancel ends true on every path. While events are frozen, the axis is drawn directly.
        /// Otherwise DrawOverAll runs first, and the axis is drawn only when the client did not
        /// cancel.
        /// </summary>
        void vDBaseControl_DrawOverAll(object sender, MiviTro.Render.vdRender render, ref bool cancel)
        {
            if (mFreezeEvents || mFreezeDrawEvents)
            {
                DefaultVdrawWrapperDrawCCSAxis(sender as MiviTro.Professional.vdObjects.vdDocument, render);
                cancel = true;
                return;
            }
            short t = 0;
            this.OnDrawOverAll(GetRender(render), ref t);
            cancel = t != 0;
            if (cancel) return;
            DefaultVdrawWrapperDrawCCSAxis(sender as MiviTro.Professional.vdObjects.vdDocument, render);
            cancel = true;
        }
        /// <summary>
        /// A nonzero EraseEntity result keeps the object from being erased.
        /// </summary>
        void vDBaseControl_EraseObject(object sender, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeEntityEvents) return;
            IxveVo.vdPrimary o = cvdPrimary.Create(sender as MiviTro.Professional.vdObjects.vdPrimary);
            if (o == null) return;
            short t = 0;
            OnEraseEntity(o, ref t);
            cancel = t != 0;
        }
        /// <summary>
        /// Needs the master, figure-draw and draw freeze flags all clear. A nonzero result cancels
        /// the engine's grip drawing for the figure.
        /// </summary>
        void vDBaseControl_FigureDrawGrips(object sender, MiviTro.Render.vdRender render, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeDrawEntityEvents) return;
            if (mFreezeDrawEvents) return;
            IxveVo.vdFigure f = cvdFigure.Create(sender as MiviTro.Professional.vdPrimaries.vdFigure);
            if (f == null) return;
            short t = 0;
            OnDrawGripsEx(f, GetRender(render), ref t);
            cancel = t != 0;
        }
        /// <summary>
        /// The filter job id is cast to short and passed as the first argument. A nonzero result
        /// cancels that figure for this job.
        /// </summary>
        void vDBaseControl_FilterFigure(object sender, MiviTro.Professional.Constants.VdConstFilterFig JobId, MiviTro.Professional.vdPrimaries.vdFigure fig, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeEntityEvents) return;
            IxveVo.vdFigure f = cvdFigure.Create(fig);
            if (f == null) return;
            short t = 0;
            OnFilterFigure((short)JobId, f, ref t);
            cancel = t != 0;
        }
        /// <summary>
        /// Always returns no preview image.
        /// </summary>
        void vDBaseControl_GetFileImagePreview(object sender, string Filename, out System.Drawing.Image img)
        {
            img = null; //this event is not supported

        }
        /// <summary>
        /// Hands the grip list to the client wrapped in cvdxyzlist. A nonzero result cancels the
        /// engine's own grip handling.
        /// </summary>
        void vDBaseControl_GetGripPoints(object sender, MiviTro.Geometry.gPoints gripPoints, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeEntityEvents) return;
            IxveVo.vdFigure f = cvdFigure.Create(sender as MiviTro.Professional.vdPrimaries.vdFigure);
            if (f == null) return;
            short t = 0;
            OnGetGripPoints(f, new cvdxyzlist(gripPoints), ref t);
            cancel = t != 0;
        }
        /// <summary>
        /// Not gated by any freeze flag; the filter text may also come from override slot 0.
        /// </summary>
        void vDBaseControl_GetOpenFileFilterFormat(ref string openFilter)
        {
            OnGetOpenFileFilterFormat(ref openFilter);

        }
        /// <summary>
        /// The drawing name is passed by ref but is a local copy here, so only the password and the
        /// cancel flag return to the engine.
        /// </summary>
        void vDBaseControl_GetPassWord(string drawingname, ref string password, ref bool cancel)
        {
            short t = 0;
            OnGetPassword(ref drawingname, ref password, ref t);
            cancel = t != 0;

        }
        void vDBaseControl_GetSaveFileFilterFormat(ref string saveFilter)
        {
            OnGetSaveFileFilterFormat(ref saveFilter);
        }
        void vDBaseControl_InitBaseAction(object sender, ref object action)
        {
        }

        /// <summary>
        /// Undoes what vDBaseControl_InitializeDocument attached: the figure mouse-over hook, the
        /// action-flag hook and the utility hook. It then drops the wrappers, so ActiveDocument and
        /// Actions return null until the next document is initialised.
        /// </summary>
        void vDBaseControl_UnInitializeDocument(MiviTro.Professional.vdObjects.vdDocument document)
        {
            if (document != null)
            {
                document.OnFigureMouseOver -= new MiviTro.Professional.vdObjects.vdDocument.FigureMouseOverEventHandler(document_OnFigureMouseOver);
            }
            if (mActions != null)
            {
                mActions.ActionFlagChanged -= new ActionFlagChangedEventHandler(mActions_ActionFlagChanged);
            }
            mCvdDocument = null;
            mActions = null;
            mUtility.PropertyChanged -= new IxreNia.PropertyChangedEventHandler(mUtility_PropertyChanged);
            mUtility.SelectDocument(null);
        }
        /// <summary>
        /// Runs for each document the base control sets up. It creates the wrappers, attaches the
        /// utility and then pushes every cached setting into the document. The Freeze calls push
        /// the current flags again. The self-assignments of AltTTFFont and DwgCodePage run their
        /// setters so the cached font and code page reach the new document.
        /// </summary>
        void vDBaseControl_InitializeDocument(MiviTro.Professional.vdObjects.vdDocument document)
        {
            if (document == null) return;
            mCvdDocument = new cvdDocument(document);
            mActions = new cvdActions(document);
            mUtility.SelectDocument(document);
            mUtility.PropertyChanged += new IxreNia.PropertyChangedEventHandler(mUtility_PropertyChanged);
            // mCvdDocument and mActions must already exist here, because the freeze methods and
            // the later mActions calls go through the new document.
            this.FreezeDrawEvents((short)(mFreezeDrawEvents ? 1 : 0));
            this.FreezeEntityEvents((short)(mFreezeEntityEvents ? 1 : 0));
            this.FreezeEvents(mFreezeEvents);
            this.AltTTFFont = this.AltTTFFont;
            this.DwgCodePage = DwgCodePage;
            document.EnableActiveLayerFrozen = true;
            document.BackupOnSave = BackupOnSave;
            document.ImageSaveSize = IMGSaveSize;
            // Enum.Parse ignores case here, so "System" and "SYSTEM" resolve to the same member. A
            // string that names no member throws ArgumentException and stops the remaining setup.
            document.FileProperties.DefaultDrawingCodePage = (VdConstCodePage)Enum.Parse(
                typeof(VdConstCodePage), DwgCodePage, true);
            document.GlobalRenderProperties.CurveResolution = CurveResolution;
            document.GlobalRenderProperties.AxisSize = CrossSize;
            document.GlobalRenderProperties.GripSize = GripSize;
            document.GlobalRenderProperties.OsnapSize = OSnapSize;
            document.GlobalRenderProperties.PickSize = PickSize;
            // The one CursorColor string sets three colors: the cursor axis, the pick box and the
            // reference cross.
            document.GlobalRenderProperties.CursorAxisColor = StringColorToSysColor(CursorColor);
            document.GlobalRenderProperties.CursorPickColor = StringColorToSysColor(CursorColor);
            document.GlobalRenderProperties.ReferenceCrossColor = StringColorToSysColor(CursorColor);
            document.GlobalRenderProperties.GripColor = StringColorToSysColor(GripColor);
            document.GlobalRenderProperties.OsnapColor = StringColorToSysColor(OSnapColor);
            document.GlobalRenderProperties.RubberBandColor = StringColorToSysColor(RubberBandColor);
            document.EnableToolTips = EnableToolTips;
            document.EnableUrls = EnableURLs;
            document.ShowUCSAxis = (UInt32)ShowWCSAxis != 0;
            // PushEnable is called only when the document's undo state differs from UndoMode.
            if (document.UndoHistory.Enable != UndoMode)
                document.UndoHistory.PushEnable(UndoMode);
            // Copies every action flag into the document first. DisableVdrawDxf is then mirrored
            // to the base control, and the change hook keeps that mirror current afterwards.
            mActions.UpdateDocumentProperties(cvdActions.ActionFlags.All);
            this.vdFramedControl.BaseControl.DisableVdrawDxf = mActions.DisableVdrawDxf;
            mActions.ActionFlagChanged += new ActionFlagChangedEventHandler(mActions_ActionFlagChanged);
            document.OnFigureMouseOver += new MiviTro.Professional.vdObjects.vdDocument.FigureMouseOverEventHandler(document_OnFigureMouseOver);
        }

        /// <summary>
        /// Blocked by either the master or the entity freeze flag. The client receives the document
        /// wrapper together with a wrapper for the mouse arguments.
        /// </summary>
        void document_OnFigureMouseOver(object sender, MiviTro.Professional.vdPrimaries.vdFigure.FigureMouseEventArgs args)
        {
            if (mFreezeEvents || mFreezeEntityEvents) return;
            this.OnFigureMouseOver(mCvdDocument, new cvdFigureMouseEventArgs(sender as MiviTro.Professional.vdObjects.vdDocument, args));
        }

        /// <summary>
        /// Only a change to DisableVdrawDxf matters here; the other flags are read directly from
        /// mActions where they are used.
        /// </summary>
        void mActions_ActionFlagChanged(object sender, cvdActions.ActionFlags flags)
        {
            if ((flags & cvdActions.ActionFlags.DisableVdrawDxf) == cvdActions.ActionFlags.DisableVdrawDxf)
                vdFramedControl.BaseControl.DisableVdrawDxf = mActions.DisableVdrawDxf;
        }

        /// <summary>
        /// The extension is passed by ref but is a local copy, so only success returns to the
        /// engine.
        /// </summary>
        void vDBaseControl_IsValidOpenFormat(object sender, string extension, ref bool success)
        {
            OnIsValidOpenFormat(ref extension, ref success);
        }

        /// <summary>
        /// KeyDown is raised for every key unless events are frozen. A key code changed by the
        /// handler does not return to the engine, but it is what ActionKeyDown receives.
        /// ActionKeyDown needs a started overall action and, when the OverAllActiveActions list
        /// exists, at least two entries in it.
        /// </summary>
        void vDBaseControl_KeyDown(System.Windows.Forms.KeyEventArgs e, ref bool cancel)
        {
            if (mFreezeEvents) return;
            short t = (short)e.KeyValue;
            OnKeyDown(ref t, this.VdShiftState(e));
            BaseAction currentaction = vdFramedControl.BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveAction;
            if (currentaction == null) return;
            if (!currentaction.IsStarted) return;
            if (vdFramedControl.BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveActions != null && vdFramedControl.BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveActions.Count < 2)
                return;
            short cN = 0;
            this.OnActionKeyDown("BaseAction_" + currentaction.GetType().Name, t, this.VdShiftState(e), ref cN);
            cancel = cN != 0;
        }
        /// <summary>
        /// Follows the same pattern as KeyDown, using the character code and no modifier state.
        /// </summary>
        void vDBaseControl_KeyPress(System.Windows.Forms.KeyPressEventArgs e, ref bool cancel)
        {
            if (mFreezeEvents) return;
            short t = (short)e.KeyChar;
            this.OnKeyPress(ref t);
            BaseAction currentaction = vdFramedControl.BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveAction;
            if (currentaction == null) return;
            if (!currentaction.IsStarted) return;
            if (vdFramedControl.BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveActions != null && vdFramedControl.BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveActions.Count < 2)
                return;
            short cN = 0;
            this.OnActionKeyPress("BaseAction_" + currentaction.GetType().Name, t, ref cN);
            cancel = cN != 0;
        }
        /// <summary>
        /// Raises KeyUp with the key value and the VdShiftState bits. Nothing is cancelled.
        /// </summary>
        void vDBaseControl_KeyUp(System.Windows.Forms.KeyEventArgs e, ref bool cancel)
        {
            if (mFreezeEvents) return;
            short t = (short)e.KeyValue;
            this.OnKeyUp(ref t, this.VdShiftState(e));
        }
        void vDBaseControl_MouseDoubleClick(System.Windows.Forms.MouseEventArgs e, ref bool cancel)
        {
        }
        /// <summary>
        /// A button code of 0 means none of left, right or middle. For left clicks,
        /// LeftMouseButtonDown is raised before MouseDown. ActionMouseDown also needs a started
        /// action with more than one entry in OverAllActiveActions, and only its result can cancel.
        /// </summary>
        void vDBaseControl_MouseDown(System.Windows.Forms.MouseEventArgs e, ref bool cancel)
        {
            if (mFreezeEvents) return;
            Int16 button = 0;
            if (e.Button == System.Windows.Forms.MouseButtons.Left) button = (Int16)IxveVo.VdConstButton.LeftButton;
            if (e.Button == System.Windows.Forms.MouseButtons.Right) button = (Int16)IxveVo.VdConstButton.RightButton;
            if (e.Button == System.Windows.Forms.MouseButtons.Middle) button = (Int16)IxveVo.VdConstButton.MiddleButton;
            short shift = 0;
            if ((Control.ModifierKeys & Keys.Shift) != Keys.None) shift = (short)(shift + 1);
            if ((Control.ModifierKeys & Keys.Control) != Keys.None) shift = (short)(shift + 2);
            if ((Control.ModifierKeys & Keys.Alt) != Keys.None) shift = (short)(shift + 4);
            // The pixel location becomes a cursor point and is then transformed by
            // World2ViewMatrix, so every mouse event reports view coordinates.
            MiviTro.Geometry.gPoint gp = vdFramedControl.BaseControl.ActiveDocument.CursorPos(e.Location);
            gp = vdFramedControl.BaseControl.ActiveDocument.World2ViewMatrix.Transform(gp);

            if (e.Button == System.Windows.Forms.MouseButtons.Left)
                this.OnLeftMouseButtonDown(gp.x, gp.y);
            this.OnMouseDown(button, shift, gp.x, gp.y);
            BaseAction act = vdFramedControl.BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveAction;
            if (act != null && act.IsStarted && vdFramedControl.BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveActions.Count > 1)
            {
                short cN = 0;
                this.OnActionMouseDown("BaseAction_" + act.GetType().Name, button, shift, gp.x, gp.y, ref cN);
                cancel = cN != 0;
            }
        }
        /// <summary>
        /// Focuses the drawing area on mouse entry when the EnableAutoFocus action flag is set.
        /// ActionValidates is where that flag is set.
        /// </summary>
        void vDBaseControl_MouseEnter(System.EventArgs e, ref bool cancel)
        {
            if (Actions.EnableAutoFocus)
                if (!vdFramedControl.BaseControl.Focused) vdFramedControl.BaseControl.Focus();

        }
        void vDBaseControl_MouseHover(System.EventArgs e, ref bool cancel)
        {
        }
        void vDBaseControl_MouseLeave(System.EventArgs e, ref bool cancel)
        {
        }
        /// <summary>
        /// Raises CoordMouseMove and then MouseMove with the same view point; neither can cancel.
        /// </summary>
        void vDBaseControl_MouseMove(System.Windows.Forms.MouseEventArgs e, ref bool cancel)
        {
            if (mFreezeEvents) return;
            Int16 button = 0;
            if (e.Button == System.Windows.Forms.MouseButtons.Left) button = (Int16)IxveVo.VdConstButton.LeftButton;
            if (e.Button == System.Windows.Forms.MouseButtons.Right) button = (Int16)IxveVo.VdConstButton.RightButton;
            if (e.Button == System.Windows.Forms.MouseButtons.Middle) button = (Int16)IxveVo.VdConstButton.MiddleButton;
            short shift = 0;
            if ((Control.ModifierKeys & Keys.Shift) != Keys.None) shift = (short)(shift + 1);
            if ((Control.ModifierKeys & Keys.Control) != Keys.None) shift = (short)(shift + 2);
            if ((Control.ModifierKeys & Keys.Alt) != Keys.None) shift = (short)(shift + 4);
            MiviTro.Geometry.gPoint gp = vdFramedControl.BaseControl.ActiveDocument.CursorPos(e.Location);
            gp = vdFramedControl.BaseControl.ActiveDocument.World2ViewMatrix.Transform(gp);
            this.OnCoordMouseMove(gp.x, gp.y);
            this.OnMouseMove(button, shift, gp.x, gp.y);
        }
        /// <summary>
        /// The client may replace the coordinate text shown for the given point, directly or
        /// through override slot 4.
        /// </summary>
        void vdFramedControl_ChangeCoord(short stype, double x, double y, double z, ref string NewString)
        {
            if (mFreezeEvents) return;
            OnChangeCoord(stype, x, y, z, ref NewString);
        }
        /// <summary>
        /// Reports the released button and modifiers at the view point; nothing is cancelled.
        /// </summary>
        void vDBaseControl_MouseUp(System.Windows.Forms.MouseEventArgs e, ref bool cancel)
        {
            if (mFreezeEvents) return;
            Int16 button = 0;
            if (e.Button == System.Windows.Forms.MouseButtons.Left) button = (Int16)IxveVo.VdConstButton.LeftButton;
            if (e.Button == System.Windows.Forms.MouseButtons.Right) button = (Int16)IxveVo.VdConstButton.RightButton;
            if (e.Button == System.Windows.Forms.MouseButtons.Middle) button = (Int16)IxveVo.VdConstButton.MiddleButton;
            short shift = 0;
            if ((Control.ModifierKeys & Keys.Shift) != Keys.None) shift = (short)(shift + 1);
            if ((Control.ModifierKeys & Keys.Control) != Keys.None) shift = (short)(shift + 2);
            if ((Control.ModifierKeys & Keys.Alt) != Keys.None) shift = (short)(shift + 4);
            MiviTro.Geometry.gPoint gp = vdFramedControl.BaseControl.ActiveDocument.CursorPos(e.Location);
            gp = vdFramedControl.BaseControl.ActiveDocument.World2ViewMatrix.Transform(gp);
            this.OnMouseUp(button, shift, gp.x, gp.y);
        }
        /// <summary>
        /// The indexes travel as a variant so COM clients can edit them. After the event, the
        /// variant is converted back and replaces the contents of Indexes in place, whether or not
        /// the move is cancelled.
        /// </summary>
        void vDBaseControl_MoveGripPointsAt(object sender, MiviTro.Geometry.Int32Array Indexes, double dx, double dy, double dz, ref bool cancel)
        {
            if (mFreezeEvents) return;
            if (mFreezeEntityEvents) return;
            IxveVo.vdFigure f = cvdFigure.Create(sender as MiviTro.Professional.vdPrimaries.vdFigure);
            if (f == null) return;
            short t = 0;
            object o = Variants.Int32Array2Variant(Indexes);
            OnMoveGripPointsAtEx(f, ref o, dx, dy, dz, ref t);
            MiviTro.Geometry.Int32Array ns = Variants.Variant2Int32Array(o);
            Indexes.RemoveAll();
            Indexes.AddRange(ns);
            cancel = t != 0;

        }
        /// <summary>
        /// Here a nonzero result sets success rather than cancel. fileName goes by ref, so the
        /// client can supply another name for the missing file.
        /// </summary>
        void vDBaseControl_NoFileFind(object sender, ref string fileName, ref bool success)
        {
            if (mFreezeEvents) return;
            short t = 0;
            OnNoFileFind(ref fileName, ref t);
            success = t != 0;

        }
        /// <summary>
        /// The client may change the URL or return nonzero to stop it being opened.
        /// </summary>
        void vDBaseControl_OpenUrl(object sender, ref string urlname, ref bool cancel)
        {
            if (mFreezeEvents) return;
            short t = 0;
            OnOpenURL(ref urlname, ref t);
            cancel = t != 0;

        }
        /// <summary>
        /// Only the draw freeze flag is checked, not mFreezeEvents. Because that flag starts true,
        /// ScreenPaint is silent until FreezeDrawEvents(0) is called.
        /// </summary>
        void vDBaseControl_Paint(System.Windows.Forms.PaintEventArgs e)
        {
            if (mFreezeDrawEvents) return;
            OnScreenPaint();
        }
        /// <summary>
        /// The percent is cast to short and the cancel result is discarded. OnProgressBarPercent
        /// itself stays silent while EnableProgressBar is false.
        /// </summary>
        void vDBaseControl_Progress(object sender, long percent, string jobDescription)
        {
            if (mFreezeEvents) return;
            short t = 0;
            OnProgressBarPercent((short)percent, ref t);
        }
        /// <summary>
        /// The prompt text goes by ref, so a client can rewrite it; no freeze flag applies.
        /// </summary>
        void vDBaseControl_Prompt(object sender, ref string promptstr)
        {
            OnJobPrompt(ref promptstr);
        }
        /// <summary>
        /// base.OnResize runs even while events are frozen; only SizeWindow is suppressed. The size
        /// is cast to Int16, so a width above 32767 wraps: 40000 arrives as 40000 - 65536 = -25536.
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            if (mFreezeEvents) return;
            short t = 0;
            OnSizeWindow((Int16)(Width), (Int16)(Height), ref t);
        }
        void vDBaseControl_Resize(EventArgs e, ref bool cancel)
        {
        }
        void vDBaseControl_ResizeControlWindow(object sender, int cx, int cy, ref bool cancel)
        {
        }
        /// <summary>
        /// success starts false and becomes true only when the client sets it, directly or through
        /// override slot 3. The document passed is a new wrapper around the sender.
        /// </summary>
        void vDBaseControl_SaveUnknownFileName(object sender, string fileName, out bool success)
        {
            success = false;
            //raise an  event and see if the client know how to save the file (be converted)
            OnNeedFileConvert(false, new cvdDocument(sender as MiviTro.Professional.vdObjects.vdDocument), fileName, ref success);
        }
        /// <summary>
        /// Uses the same contract as saving, with IsOpen true, so one NeedFileConvert handler can
        /// serve both directions.
        /// </summary>
        void vDBaseControl_LoadUnknownFileName(object sender, string fileName, out bool success)
        {
            success = false;
            //raise an event and see if the client knows how to read this file
            OnNeedFileConvert(true, new cvdDocument(sender as MiviTro.Professional.vdObjects.vdDocument), fileName, ref success);
        }
        /// <summary>
        /// cx and cy go by ref, so the client can change the scroll amounts as well as cancel the
        /// scroll.
        /// </summary>
        void vDBaseControl_Scroll(object sender, ref double cx, ref double cy, ref bool cancel)
        {
            if (mFreezeEvents) return;
            short t = 0;
            OnScrollView(ref cx, ref cy, ref t);
            cancel = t != 0;
        }
        void vDBaseControl_WindowProc(ref System.Windows.Forms.Message m)
        {
        }

        void vDBaseControl_HandleDestroyed(EventArgs e)
        {
        }
        void vDBaseControl_HandleCreated(object sender, EventArgs e)
        {
        }
        void vDBaseControl_ControlCreated()
        {
        }

        /// <summary>
        /// Builds a bit set: each pressed button and Shift or Control ORs in its VdConstWheel flag,
        /// and Alt is not reported. Delta is cast to short and the point is in view coordinates.
        /// </summary>
        void vDBaseControl_MouseWheel(System.Windows.Forms.MouseEventArgs e, ref bool cancel)
        {
            if (mFreezeEvents) return;
            short i = 0;
            if (e.Button == System.Windows.Forms.MouseButtons.Left) i |= (short)IxveVo.VdConstWheel.wheelLeft;
            if (e.Button == System.Windows.Forms.MouseButtons.Right) i |= (short)IxveVo.VdConstWheel.wheelRight;
            if (e.Button == System.Windows.Forms.MouseButtons.Middle) i |= (short)IxveVo.VdConstWheel.wheelMiddle;
            if ((Control.ModifierKeys & Keys.Shift) != Keys.None) i |= (short)IxveVo.VdConstWheel.wheelShift;
            if ((Control.ModifierKeys & Keys.Control) != Keys.None) i |= (short)IxveVo.VdConstWheel.wheelControl;
            MiviTro.Geometry.gPoint gp = vdFramedControl.BaseControl.ActiveDocument.CursorPos(e.Location);
            gp = vdFramedControl.BaseControl.ActiveDocument.World2ViewMatrix.Transform(gp);
            short t = 0;
            this.OnMouseWheel(i, (short)e.Delta, gp.x, gp.y, ref t);
            cancel = t != 0;
        }
        /// <summary>
        /// Runs the text as if typed on the command line; this works even when the command line is
        /// hidden.
        /// </summary>
        public void ExecuteCommandEx(string fullcommandline)
        {
            this.vdFramedControl.CommandLine.ExecuteCommandEx(fullcommandline);
        }
        /// <summary>
        /// Once a sink is set, every raiser calls it instead of the .NET events; passing null
        /// switches back to the events. The grid descriptors are rebuilt only when a sink is
        /// installed.
        /// </summary>
        public void SetInterfaceEvents(IVdProControlEvents IObj)
        {
            mEventsExtra = IObj;
            if (mEventsExtra != null)
                GlobalizedDictionary.Dictionary.UpdateGridPropertyDescriptors();//make sure that the grid to use the events from the interface
        }
        /// <summary>
        /// The flag is set before raising, so a re-entrant call from the handler returns at once
        /// and CreateControl fires at most once per instance.
        /// </summary>
        private void OnVdCreateControl()
        {
            if (IsCreateFire)
                return;
            IsCreateFire = true;
            if (mEventsExtra != null)
            {
                mEventsExtra.CreateControl();
                return;
            }
            if (CreateControl != null) CreateControl();
        }
        #endregion

        #region Event raisers
        public void OnDrawAfterEntity(IxveVo.vdRender render1, IxveVo.vdFigure figure1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.DrawAfterEntity(render1, figure1);
                return;
            }
            if (DrawAfterEntity != null) DrawAfterEntity(render1, figure1);

        }
        /// <summary>
        /// After the handler returns, slot 2 (the third argument) may replace numRef1. A nonzero
        /// result makes vDBaseControl_DrawFigure cancel the figure's drawing.
        /// </summary>
        public void OnEntityDraw(IxveVo.vdRender render1, IxveVo.vdFigure figure1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.EntityDraw(render1, figure1, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
                return;
            }
            if (EntityDraw != null)
            {
                EntityDraw(render1, figure1, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
            }
        }

        /// <summary>
        /// Passes the old value by ref and uses no override slot.
        /// </summary>
        public void OnPropertyValueChanged(string propertyName, ref object OldValue)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.PropertyValueChanged(propertyName, ref OldValue);
                return;
            }
            if (PropertyValueChanged != null) PropertyValueChanged(propertyName, ref OldValue);
        }
        /// <summary>
        /// Slot 1 matches numRef1's position after primary1.
        /// </summary>
        public void OnAddEntity(IxveVo.vdPrimary primary1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.AddEntity(primary1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
                return;
            }

            if (AddEntity != null)
            {
                AddEntity(primary1, ref numRef1);
                GetEventParamValue(1, ref numRef1);
            }
        }
        public void OnAfterAddEntity(IxveVo.vdPrimary primary1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.AfterAddEntity(primary1);
                return;
            }
            if (AfterAddEntity != null) AfterAddEntity(primary1);
        }

        public void OnAfterModify(IxveVo.vdPrimary primary1, string ModificationType)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.AfterModify(primary1, ModificationType);
                return;
            }
            if (AfterModify != null) AfterModify(primary1, ModificationType);
        }

        public void OnAfterOpenDocument()
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.AfterOpenDocument();
                return;
            }
            if (AfterOpenDocument != null) AfterOpenDocument();
        }
        /// <summary>
        /// Slot 4 matches numRef1's position after primary1, ModificationType, objRef1 and objRef2.
        /// The two object refs have no override slot.
        /// </summary>
        public void OnBeforeModify(IxveVo.vdPrimary primary1, string ModificationType, ref object objRef1, ref object objRef2, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.BeforeModify(primary1, ModificationType, ref objRef1, ref objRef2, ref numRef1);
                this.GetEventParamValue(4, ref numRef1);
                return;
            }
            if (BeforeModify != null)
            {
                BeforeModify(primary1, ModificationType, ref objRef1, ref objRef2, ref numRef1);
                this.GetEventParamValue(4, ref numRef1);
            }
        }
        public void OnBeforeOpenDocument()
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.BeforeOpenDocument();
                return;
            }
            if (BeforeOpenDocument != null) BeforeOpenDocument();
        }

        /// <summary>
        /// Slot 4 can replace the coordinate text; the short type and the three coordinates are
        /// read-only inputs.
        /// </summary>
        public void OnChangeCoord(Int16 num1, double num2, double num3, double num4, ref string textRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.ChangeCoord(num1, num2, num3, num4, ref textRef1);
                this.GetEventParamValue(4, ref textRef1);
                return;
            }
            if (ChangeCoord != null)
            {
                ChangeCoord(num1, num2, num3, num4, ref textRef1);
                this.GetEventParamValue(4, ref textRef1);
            }
        }
        /// <summary>
        /// Queues the id instead of raising the event now. PostMessage returns at once, and
        /// CommandId fires later from WndProc on the control's own thread, with the id in lParam.
        /// </summary>
        public void PostCommandId(int cmdid)
        {
            MessageManager.PostMessage(this.Handle, commandIdMessage, IntPtr.Zero, new IntPtr(cmdid));
        }
        public void OnCommandId(int cmdid)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.CommandId(cmdid);
                return;
            }
            if (CommandId != null) CommandId(cmdid);
        }
        /// <summary>
        /// Slot 1 can override the cancel value. vDBaseControl_ActionJobLoop stops the loop's
        /// further events when the result is nonzero.
        /// </summary>
        public void OnActionJobLoop(string actionType, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.JobLoop(actionType, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
                return;
            }
            if (JobLoop != null)
            {
                JobLoop(actionType, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
            }
        }
        /// <summary>
        /// Slot 4 follows the render, the action type and the two points.
        /// </summary>
        public void OnCommandActionDraw(IxveVo.vdRender render1, string actionType, IxveVo.vdxyz vdxyz1, IxveVo.vdxyz vdxyz2, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.CommandActionDraw(render1, actionType, vdxyz1, vdxyz2, ref numRef1);
                this.GetEventParamValue(4, ref numRef1);
                return;
            }
            if (CommandActionDraw != null)
            {
                CommandActionDraw(render1, actionType, vdxyz1, vdxyz2, ref numRef1);
                this.GetEventParamValue(4, ref numRef1);
            }
        }

        public void OnCoordMouseMove(double num1, double num2)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.CoordMouseMove(num1, num2);
                return;
            }
            if (CoordMouseMove != null) CoordMouseMove(num1, num2);
        }
        public void OnDblClick()
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.DblClick();
                return;
            }
            if (DblClick != null) DblClick();
        }
        /// <summary>
        /// Slot 1 can replace the dimension text after the handler runs.
        /// </summary>
        public void OnDefaultDimTxt(double num1, ref string textRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.DefaultDimTxt(num1, ref textRef1);
                this.GetEventParamValue(1, ref textRef1);
                return;
            }
            if (DefaultDimTxt != null)
            {
                DefaultDimTxt(num1, ref textRef1);
                this.GetEventParamValue(1, ref textRef1);
            }
        }
        /// <summary>
        /// Slot 1 can override the cancel result of the main draw pass.
        /// </summary>
        public void OnDraw(IxveVo.vdRender render1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.Draw(render1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
                return;
            }
            if (Draw != null)
            {
                Draw(render1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
            }
        }
        public void OnDrawAfter(IxveVo.vdRender render1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.DrawAfter(render1);
                return;
            }
            if (DrawAfter != null) DrawAfter(render1);
        }
        public void OnDrawBackground(IxveVo.vdRender render1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.DrawBackground(render1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
                return;
            }
            if (DrawBackground != null)
            {
                DrawBackground(render1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
            }
        }
        public void OnDrawGripsEx(IxveVo.vdFigure figure1, IxveVo.vdRender render1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.DrawGripsEx(figure1, render1, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
                return;
            }
            if (DrawGripsEx != null)
            {
                DrawGripsEx(figure1, render1, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
            }
        }
        /// <summary>
        /// A sink receives the osnap mode as Int32, while .NET subscribers receive the enum; the
        /// numeric value is the same.
        /// </summary>
        public void OnDrawOsnap(IxveVo.vdRender render1, IxveVo.VdConstOsnap osnap1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.DrawOsnap(render1, (Int32)osnap1, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
                return;
            }
            if (DrawOsnap != null)
            {
                DrawOsnap(render1, osnap1, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
            }
        }
        /// <summary>
        /// Slot 1 holds the cancel value. A nonzero result also keeps vDBaseControl_DrawOverAll
        /// from drawing the axis icon.
        /// </summary>
        public void OnDrawOverAll(IxveVo.vdRender render1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.DrawOverAll(render1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
                return;
            }
            if (DrawOverAll != null)
            {
                DrawOverAll(render1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
            }
        }
        public void OnEraseEntity(IxveVo.vdPrimary primary1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.EraseEntity(primary1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
                return;
            }
            if (EraseEntity != null)
            {
                EraseEntity(primary1, ref numRef1);
                GetEventParamValue(1, ref numRef1);
            }
        }
        public void OnFilterFigure(Int16 num1, IxveVo.vdFigure figure1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.FilterFigure(num1, figure1, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
                return;
            }
            if (FilterFigure != null)
            {
                FilterFigure(num1, figure1, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
            }
        }
        /// <summary>
        /// Slots 0, 1 and 2 can override x, y and z separately. For example, SetEventParamValue(1,
        /// "2.5") during the handler makes y 2.5 while x and z stay as the handler left them.
        /// </summary>
        public void OnFilterPoint(ref double numRef1, ref double numRef2, ref double numRef3)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.FilterPoint(ref numRef1, ref numRef2, ref numRef3);
                this.GetEventParamValue(0, ref numRef1);
                this.GetEventParamValue(1, ref numRef2);
                this.GetEventParamValue(2, ref numRef3);
                return;
            }
            if (FilterPoint != null)
            {
                FilterPoint(ref numRef1, ref numRef2, ref numRef3);
                this.GetEventParamValue(0, ref numRef1);
                this.GetEventParamValue(1, ref numRef2);
                this.GetEventParamValue(2, ref numRef3);
            }
        }
        /// <summary>
        /// Slot 2 follows the figure and the point list.
        /// </summary>
        public void OnGetGripPoints(IxveVo.vdFigure figure1, IxveVo.vdxyzlist vdxyzlist1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.GetGripPoints(figure1, vdxyzlist1, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
                return;
            }
            if (GetGripPoints != null)
            {
                GetGripPoints(figure1, vdxyzlist1, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
            }
        }
        public void OnGetOpenFileFilterFormat(ref string textRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.GetOpenFileFilterFormat(ref textRef1);
                this.GetEventParamValue(0, ref textRef1);
                return;
            }
            if (GetOpenFileFilterFormat != null)
            {
                GetOpenFileFilterFormat(ref textRef1);
                this.GetEventParamValue(0, ref textRef1);
            }
        }
        /// <summary>
        /// Only slots 1 and 2 are read, so the drawing name cannot be replaced through a slot, but
        /// the password and the cancel value can.
        /// </summary>
        public void OnGetPassword(ref string textRef1, ref string textRef2, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.GetPassword(ref textRef1, ref textRef2, ref numRef1);
                this.GetEventParamValue(1, ref textRef2);
                this.GetEventParamValue(2, ref numRef1);
                return;
            }
            if (GetPassword != null)
            {
                GetPassword(ref textRef1, ref textRef2, ref numRef1);
                this.GetEventParamValue(1, ref textRef2);
                this.GetEventParamValue(2, ref numRef1);
            }
        }
        public void OnGetSaveFileFilterFormat(ref string textRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.GetSaveFileFilterFormat(ref textRef1);
                this.GetEventParamValue(0, ref textRef1);
                return;
            }
            if (GetSaveFileFilterFormat != null)
            {
                GetSaveFileFilterFormat(ref textRef1);
                this.GetEventParamValue(0, ref textRef1);
            }
        }
        /// <summary>
        /// Slot 1 is read as a short, where nonzero means true: "1" gives true and "0" false, while
        /// "true" fails to parse and leaves the handler's value.
        /// </summary>
        public void OnIsValidOpenFormat(ref string textRef1, ref bool flagRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.IsValidOpenFormat(ref textRef1, ref flagRef1);
                this.GetEventParamValue(1, ref flagRef1);
                return;
            }
            if (IsValidOpenFormat != null)
            {
                IsValidOpenFormat(ref textRef1, ref flagRef1);
                GetEventParamValue(1, ref flagRef1);
            }
        }
        public void OnJobEnd(String JobName)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.JobEnd(JobName);
                return;
            }
            if (JobEnd != null) JobEnd(JobName);
        }
        public void OnJobError(String JobName)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.JobError(JobName);
                return;
            }
            if (JobError != null) JobError(JobName);
        }
        /// <summary>
        /// Slot 3 follows the job name, the key code and the shift bits.
        /// </summary>
        public void OnActionKeyDown(String JobName, short KeyCode, short Shift, ref Int16 cancel)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.ActionKeyDown(JobName, KeyCode, Shift, ref cancel);
                this.GetEventParamValue(3, ref cancel);
                return;
            }
            if (ActionKeyDown != null)
            {
                ActionKeyDown(JobName, KeyCode, Shift, ref cancel);
                this.GetEventParamValue(3, ref cancel);
            }

        }
        public void OnActionKeyPress(String JobName, short KeyAscii, ref Int16 cancel)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.ActionKeyPress(JobName, KeyAscii, ref cancel);
                this.GetEventParamValue(2, ref cancel);
                return;
            }
            if (ActionKeyPress != null)
            {
                ActionKeyPress(JobName, KeyAscii, ref cancel);
                this.GetEventParamValue(2, ref cancel);
            }
        }
        public void OnFigureMouseOver(IxveVo.vdDocument sender, IxveVo.vdFigureMouseEventArgs args)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.FigureMouseOver(sender, args);
                return;
            }
            if (FigureMouseOver != null) FigureMouseOver(sender, args);
        }
        /// <summary>
        /// Slot 5 follows the name, the button, the shift bits and the two coordinates.
        /// </summary>
        public void OnActionMouseDown(String JobName, short Button, short Shift, double x, double y, ref short cancel)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.ActionMouseDown(JobName, Button, Shift, x, y, ref cancel);
                this.GetEventParamValue(5, ref cancel);
                return;
            }
            if (ActionMouseDown != null)
            {
                ActionMouseDown(JobName, Button, Shift, x, y, ref cancel);
                this.GetEventParamValue(5, ref cancel);
            }

        }
        public void OnJobKeyDown(String JobName, short KeyCode, short Shift, ref Int16 cancel)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.JobKeyDown(JobName, KeyCode, Shift, ref cancel);
                this.GetEventParamValue(3, ref cancel);
                return;
            }
            if (JobKeyDown != null)
            {
                JobKeyDown(JobName, KeyCode, Shift, ref cancel);
                this.GetEventParamValue(3, ref cancel);
            }

        }
        public void OnJobKeyPress(String JobName, short KeyAscii, ref Int16 cancel)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.JobKeyPress(JobName, KeyAscii, ref cancel);
                this.GetEventParamValue(2, ref cancel);
                return;
            }
            if (JobKeyPress != null)
            {
                JobKeyPress(JobName, KeyAscii, ref cancel);
                this.GetEventParamValue(2, ref cancel);
            }

        }
        public void OnJobMouseDown(String JobName, short Button, short Shift, double x, double y, ref short cancel)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.JobMouseDown(JobName, Button, Shift, x, y, ref cancel);
                this.GetEventParamValue(5, ref cancel);
                return;
            }
            if (JobMouseDown != null)
            {
                JobMouseDown(JobName, Button, Shift, x, y, ref cancel);
                this.GetEventParamValue(5, ref cancel);
            }

        }
        /// <summary>
        /// Slot 0 can replace the prompt text.
        /// </summary>
        public void OnJobPrompt(ref String promptText)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.JobPrompt(ref promptText);
                this.GetEventParamValue(0, ref promptText);
                return;
            }
            if (JobPrompt != null)
            {
                JobPrompt(ref promptText);
                this.GetEventParamValue(0, ref promptText);
            }
        }
        public void OnJobStart(String JobName, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.JobStart(JobName, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
                return;
            }
            if (JobStart != null)
            {
                JobStart(JobName, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
            }
        }
        /// <summary>
        /// The key events read no override slot; only the handler's own by-ref change applies.
        /// </summary>
        public void OnKeyDown(ref Int16 numRef1, Int16 num1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.KeyDown(ref numRef1, num1);
                return;
            }
            if (KeyDown != null) KeyDown(ref numRef1, num1);
        }
        public void OnKeyPress(ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.KeyPress(ref numRef1);
                return;
            }
            if (KeyPress != null) KeyPress(ref numRef1);
        }
        public void OnKeyUp(ref Int16 numRef1, Int16 num1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.KeyUp(ref numRef1, num1);
                return;
            }
            if (KeyUp != null) KeyUp(ref numRef1, num1);

        }
        public void OnLeftMouseButtonDown(double num1, double num2)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.LeftMouseButtonDown(num1, num2);
                return;
            }
            if (LeftMouseButtonDown != null) LeftMouseButtonDown(num1, num2);
        }
        public void OnMouseDown(Int16 num1, Int16 num2, double num3, double num4)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.MouseDown(num1, num2, num3, num4);
                return;
            }
            if (MouseDown != null) MouseDown(num1, num2, num3, num4);

        }
        public void OnMouseMove(Int16 num1, Int16 num2, double num3, double num4)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.MouseMove(num1, num2, num3, num4);
                return;
            }
            if (MouseMove != null) MouseMove(num1, num2, num3, num4);
        }
        public void OnMouseUp(Int16 num1, Int16 num2, double num3, double num4)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.MouseUp(num1, num2, num3, num4);
                return;
            }
            if (MouseUp != null) MouseUp(num1, num2, num3, num4);
        }

        public void OnMouseWheel(Int16 num1, Int16 num2, double num3, double num4, ref short numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.MouseWheel(num1, num2, num3, num4, ref numRef1);
                this.GetEventParamValue(4, ref numRef1);
                return;
            }
            if (MouseWheel != null)
            {
                MouseWheel(num1, num2, num3, num4, ref numRef1);
                this.GetEventParamValue(4, ref numRef1);
            }
        }
        /// <summary>
        /// Slot 5 overrides the cancel value; the variant of indexes has no slot.
        /// </summary>
        public void OnMoveGripPointsAtEx(IxveVo.vdFigure figure1, ref object objRef1, double num1, double num2, double num3, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.MoveGripPointsAtEx(figure1, ref objRef1, num1, num2, num3, ref numRef1);
                this.GetEventParamValue(5, ref numRef1);
                return;
            }
            if (MoveGripPointsAtEx != null)
            {
                MoveGripPointsAtEx(figure1, ref objRef1, num1, num2, num3, ref numRef1);
                this.GetEventParamValue(5, ref numRef1);
            }
        }
        /// <summary>
        /// Slot 3 is read as a short and any nonzero value means success.
        /// </summary>
        public void OnNeedFileConvert(bool IsOpen, IxveVo.vdDocument Document, string FileName, ref bool success)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.NeedFileConvert(IsOpen, Document, FileName, ref success);
                this.GetEventParamValue(3, ref success);
                return;
            }
            if (NeedFileConvert != null)
            {
                NeedFileConvert(IsOpen, Document, FileName, ref success);
                this.GetEventParamValue(3, ref success);
            }
        }
        /// <summary>
        /// Slot 0 can replace the file name and slot 1 the success value.
        /// </summary>
        public void OnNoFileFind(ref string textRef1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.NoFileFind(ref textRef1, ref numRef1);
                this.GetEventParamValue(0, ref textRef1);
                this.GetEventParamValue(1, ref numRef1);
                return;
            }
            if (NoFileFind != null)
            {
                NoFileFind(ref textRef1, ref numRef1);
                this.GetEventParamValue(0, ref textRef1);
                this.GetEventParamValue(1, ref numRef1);
            }

        }
        public void OnOpenURL(ref string textRef1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.OpenURL(ref textRef1, ref numRef1);
                this.GetEventParamValue(0, ref textRef1);
                this.GetEventParamValue(1, ref numRef1);
                return;
            }
            if (OpenURL != null)
            {
                OpenURL(ref textRef1, ref numRef1);
                this.GetEventParamValue(0, ref textRef1);
                this.GetEventParamValue(1, ref numRef1);
            }

        }
        /// <summary>
        /// Checked before the sink, so EnableProgressBar = false silences both the sink and the
        /// event.
        /// </summary>
        public void OnProgressBarPercent(Int16 num1, ref Int16 numRef1)
        {
            if (!mEnableProgressBar) return;
            if (mEventsExtra != null)
            {
                mEventsExtra.ProgressBarPercent(num1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
                return;
            }
            if (ProgressBarPercent != null)
            {
                ProgressBarPercent(num1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
            }
        }
        public void OnScreenPaint()
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.ScreenPaint();
                return;
            }
            if (ScreenPaint != null) ScreenPaint();
        }
        /// <summary>
        /// Slots 0 to 2 override the two scroll amounts and the cancel value in argument order.
        /// </summary>
        public void OnScrollView(ref double numRef1, ref double numRef2, ref Int16 numRef3)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.ScrollView(ref numRef1, ref numRef2, ref numRef3);
                this.GetEventParamValue(0, ref numRef1);
                this.GetEventParamValue(1, ref numRef2);
                this.GetEventParamValue(2, ref numRef3);
                return;
            }
            if (ScrollView != null)
            {
                ScrollView(ref numRef1, ref numRef2, ref numRef3);
                this.GetEventParamValue(0, ref numRef1);
                this.GetEventParamValue(1, ref numRef2);
                this.GetEventParamValue(2, ref numRef3);
            }
        }
        public void OnSizeWindow(Int16 num1, Int16 num2, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.SizeWindow(num1, num2, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
                return;
            }
            if (SizeWindow != null)
            {
                SizeWindow(num1, num2, ref numRef1);
                this.GetEventParamValue(2, ref numRef1);
            }

        }
        /// <summary>
        /// The timer id is the first argument, and slot 1 holds the cancel value that WndProc does
        /// not use.
        /// </summary>
        public void OnTimer(int num1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.Timer(num1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
                return;
            }
            if (Timer != null)
            {
                Timer(num1, ref numRef1);
                this.GetEventParamValue(1, ref numRef1);
            }
        }
        /// <summary>
        /// A sink receives the drop effect as Int32, while .NET subscribers receive the enum.
        /// </summary>
        public void OnVDDragDropEx(IxveVo.vdDataObject obj1, double num1, double num2, double num3, IxveVo.VdDropEffect effect1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.VDDragDropEx(obj1, num1, num2, num3, (Int32)effect1, ref numRef1);
                this.GetEventParamValue(5, ref numRef1);
                return;
            }
            if (VDDragDropEx != null)
            {
                VDDragDropEx(obj1, num1, num2, num3, effect1, ref numRef1);
                this.GetEventParamValue(5, ref numRef1);
            }

        }
        /// <summary>
        /// The sink works on an int copy of the effect, which is cast back afterwards, so sink and
        /// event clients can both change it.
        /// </summary>
        public void OnVDDragEnterEx(IxveVo.vdDataObject obj1, double num1, double num2, double num3, ref IxveVo.VdDropEffect effectRef1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                int effectRef1i = (int)effectRef1;
                mEventsExtra.VDDragEnterEx(obj1, num1, num2, num3, ref effectRef1i, ref numRef1);
                effectRef1 = (IxveVo.VdDropEffect)effectRef1i;
                this.GetEventParamValue(5, ref numRef1);
                return;
            }
            if (VDDragEnterEx != null)
            {
                VDDragEnterEx(obj1, num1, num2, num3, ref effectRef1, ref numRef1);
                this.GetEventParamValue(5, ref numRef1);
            }

        }
        public void OnVDDragLeaveEx(IxveVo.vdDataObject obj1)
        {
            if (mEventsExtra != null)
            {
                mEventsExtra.VDDragLeaveEx(obj1);
                return;
            }
            if (VDDragLeaveEx != null) VDDragLeaveEx(obj1);

        }
        /// <summary>
        /// Uses the same round trip through an int copy for sinks as OnVDDragEnterEx.
        /// </summary>
        public void OnVDDragOverEx(IxveVo.vdDataObject obj1, double num1, double num2, double num3, ref IxveVo.VdDropEffect effectRef1, ref Int16 numRef1)
        {
            if (mEventsExtra != null)
            {
                int o = (int)effectRef1;
                mEventsExtra.VDDragOverEx(obj1, num1, num2, num3, ref o, ref numRef1);
                effectRef1 = (IxveVo.VdDropEffect)o;
                this.GetEventParamValue(5, ref numRef1);
                return;
            }
            if (VDDragOverEx != null)
            {
                VDDragOverEx(obj1, num1, num2, num3, ref effectRef1, ref numRef1);
                this.GetEventParamValue(5, ref numRef1);
            }

        }
        #endregion

        #region Object model properties
        /// <summary>
        /// Searches depth first: the container is returned if it is focused itself, before any
        /// child is searched. Returns null when nothing in the tree has focus.
        /// </summary>
        private Control FindFocusedControl(Control container)
        {
            if (container.Focused)
                return container;
            foreach (Control childControl in container.Controls)
            {
                Control focusedControl = FindFocusedControl(childControl);
                if (focusedControl != null) return focusedControl;
            }
            return null;
        }
        /// <summary>
        /// Returns 0 when no control in this tree has focus.
        /// </summary>
        int _DVdraw.FocusedHandle
        {
            get
            {
                Control ctrl = FindFocusedControl(this);
                if (ctrl == null) return 0;
                return ctrl.Handle.ToInt32();
            }
        }
        void _DVdraw.SetFocus()
        {
            this.Focus();
        }
        bool _DVdraw.Enabled
        {
            get
            {
                return base.Enabled;
            }
            set
            {
                base.Enabled = value;
            }
        }
        #endregion
        /// <summary>
        /// Shows only the full type name in a message box.
        /// </summary>
        public void AboutBox()
        {
            MessageBox.Show(this.GetType().FullName);
        }
        /// <summary>
        /// ID is 1-based: ID 1 uses Palette[0]. The image file is added to the document's image
        /// list and becomes the material of that palette entry.
        /// </summary>
        public bool AttachMaterial(string FileName, Int16 ID)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return false;
            vdImageDef imgdef = vdFramedControl.BaseControl.ActiveDocument.Images.Add(FileName);

            vdFramedControl.BaseControl.ActiveDocument.Palette[ID - 1].MaterialImage = imgdef;
            return true;
        }

        /// <summary>
        /// The getter reads 0 while there is no document.
        /// </summary>
        public Int32 ActionValidates
        {
            get
            {
                if (mActions == null) return 0;
                return (Int32)mActions.actionFlags;
            }
            set
            {
                if (mActions == null) return;
                // Clear runs first, and then only the flags present in value are turned on.
                // Assigning DisableRedraw | EnableAutoFocus therefore leaves exactly those two
                // set, with no other flag carried over.
                mActions.Clear();
                if ((value & (int)cvdActions.ActionFlags.DisableRedraw) != 0)
                    mActions.DisableRedraw = true;
                if ((value & (int)cvdActions.ActionFlags.DisableZoomOnResize) != 0)
                    mActions.DisableZoomOnResize = true;
                if ((value & (int)cvdActions.ActionFlags.DisableSavePreview) != 0)
                    mActions.DisableSavePreview = true;
                if ((value & (int)cvdActions.ActionFlags.DisableShowPrinterPaper) != 0)
                    mActions.DisableShowPrinterPaper = true;
                if ((value & (int)cvdActions.ActionFlags.DisableUndoWrite) != 0)
                    mActions.DisableUndoWrite = true;
                if ((value & (int)cvdActions.ActionFlags.DisableVdrawDxf) != 0)
                    mActions.DisableVdrawDxf = true;
                if ((value & (int)cvdActions.ActionFlags.DisableXrefToolTips) != 0)
                    mActions.DisableXrefToolTips = true;
                if ((value & (int)cvdActions.ActionFlags.EnableAutoFocus) != 0)
                    mActions.EnableAutoFocus = true;
                if ((value & (int)cvdActions.ActionFlags.EnableFullCircleArc) != 0)
                    mActions.EnableFullCircleArc = true;
                if ((value & (int)cvdActions.ActionFlags.IgnoreLockLayers) != 0)
                    mActions.IgnoreLockLayers = true;
                if ((value & (int)cvdActions.ActionFlags.DisableOsnapDialog) != 0)
                    mActions.DisableOsnapDialog = true;
            }
        }

        /// <summary>
        /// BaseAction.MouseLogic is accessed through the type, so this setting is shared rather
        /// than kept per control. The value is cast between the two enums by number.
        /// </summary>
        public vdDocument.MouseLogicEnum MouseLogic
        {
            get
            {
                return (vdDocument.MouseLogicEnum)BaseAction.MouseLogic;
            }
            set
            {
                BaseAction.MouseLogic = (MouseLogicActionEnum)value;
            }
        }
        #region Object model properties prototype
        /// <summary>
        /// Returns null until a document has been initialised.
        /// </summary>
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public IxveVo.vdActions Actions
        {
            get
            {
                return mActions;
            }
        }

        [Browsable(false)]
        public IxveVo.vdDocument ActiveDocument
        {
            get
            {
                return mCvdDocument;
            }
        }

        /// <summary>
        /// Follows the same pattern as the other cached settings: the field always takes the value,
        /// the active document receives it if one exists, and vDBaseControl_InitializeDocument
        /// gives it to later documents.
        /// </summary>
        public bool BackupOnSave
        {
            get { return mBackupOnSave; }
            set
            {
                mBackupOnSave = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.BackupOnSave = BackupOnSave;
            }
        }
        /// <summary>
        /// Maps 0 to None, 1 to FixedSingle and 2 to Fixed3D; any other value is ignored. The
        /// getter returns the same numbers, because those BorderStyle members have the values 0, 1
        /// and 2.
        /// </summary>
        public new Int32 BorderStyle
        {
            get
            {
                return (Int32)base.BorderStyle;
            }
            set
            {
                switch (value)
                {
                    case 0:
                        base.BorderStyle = System.Windows.Forms.BorderStyle.None;
                        break;
                    case 1:
                        base.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
                        break;
                    case 2:
                        base.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
                        break;
                }
            }
        }
        /// <summary>
        /// Builds a new wrapper on every read, so two reads return different objects.
        /// </summary>
        [Browsable(false)]
        public IxveVo.vdCommand CommandAction
        {
            get
            {
                if (vdFramedControl.BaseControl.ActiveDocument == null) return null;
                return new cvdCommand(
                    vdFramedControl.BaseControl.ActiveDocument.CommandAction);
            }
        }

        /// <summary>
        /// The value reaches documents as GlobalRenderProperties.AxisSize.
        /// </summary>
        public Int16 CrossSize
        {
            get
            {
                return mCrossSize;
            }
            set
            {
                mCrossSize = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                {
                    vdFramedControl.BaseControl.ReFresh();
                    vdFramedControl.BaseControl.ActiveDocument.GlobalRenderProperties.AxisSize = CrossSize;
                }
            }
        }
        /// <summary>
        /// Returns the cursor position in the current coordinate system as a variant, or null when
        /// there is no document.
        /// </summary>
        [Browsable(false)]
        public object CursorPos
        {
            get
            {
                if (vdFramedControl.BaseControl.ActiveDocument == null)
                    return null;
                else
                    return Variants.GPoint2Variant(vdFramedControl.BaseControl.ActiveDocument.CCS_CursorPos());
            }
        }
        public int CurveResolution
        {
            get
            {
                return mCurveResolution;
            }
            set
            {
                mCurveResolution = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.GlobalRenderProperties.CurveResolution = CurveResolution;
            }
        }
        public bool EnableToolTips
        {
            get
            {
                return mEnableToolTips;
            }
            set
            {
                mEnableToolTips = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.EnableToolTips = EnableToolTips;
            }
        }
        public bool EnableURLs
        {
            get
            {
                return mEnableURLs;
            }
            set
            {
                mEnableURLs = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.EnableUrls = EnableURLs;
            }
        }
        public Int16 GripSize
        {
            get
            {
                return mGripSize;
            }
            set
            {
                mGripSize = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.GlobalRenderProperties.GripSize = GripSize;

            }
        }
        public Int32 IMGSaveSize
        {
            get
            {
                return mImageSaveSize;
            }
            set
            {
                mImageSaveSize = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.ImageSaveSize = value;
            }
        }
        /// <summary>
        /// Passes straight through to the active document. It reads "" and ignores writes while
        /// there is none.
        /// </summary>
        [Browsable(false)]
        public string LicVAL
        {
            get
            {
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    return vdFramedControl.BaseControl.ActiveDocument.LicVal;
                return "";
            }
            set
            {
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.LicVal = value;
            }
        }
        public Int16 OSnapSize
        {
            get
            {
                return mOSnapSize;
            }
            set
            {
                mOSnapSize = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.GlobalRenderProperties.OsnapSize = OSnapSize;
            }
        }

        /// <summary>
        /// A new wrapper is created on every read.
        /// </summary>
        public IxveVo.vdPalette Palette
        {
            get
            {
                if (vdFramedControl.BaseControl.ActiveDocument == null) return null;
                return new cvdPalette(
                    vdFramedControl.BaseControl.ActiveDocument.Palette);
            }
        }

        public Int16 PickSize
        {
            get
            {
                return mPickSize;
            }
            set
            {
                mPickSize = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.GlobalRenderProperties.PickSize = PickSize;
            }
        }
        /// <summary>
        /// Takes effect only for the next new document, through vDBaseControl_AfterNewDocument.
        /// </summary>
        public string PropFileName
        {
            get
            {
                return mPropFileName;
            }
            set
            {
                mPropFileName = value;
            }
        }
        /// <summary>
        /// Returns the shared mRender retargeted to the active render. A later read of ScreenRender
        /// retargets that same object.
        /// </summary>
        [Browsable(false)]
        public IxveVo.vdRender Render
        {
            get
            {
                if (vdFramedControl.BaseControl.ActiveDocument == null) return null;
                return GetRender(vdFramedControl.BaseControl.ActiveDocument.ActiveRender);
            }
        }
        public string CursorColor
        {
            get
            {
                return mCursorColor;
            }
            set
            {
                mCursorColor = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                {
                    vdFramedControl.BaseControl.ActiveDocument.GlobalRenderProperties.CursorAxisColor = StringColorToSysColor(CursorColor);
                    vdFramedControl.BaseControl.ActiveDocument.GlobalRenderProperties.CursorPickColor = StringColorToSysColor(CursorColor);
                    vdFramedControl.BaseControl.ActiveDocument.GlobalRenderProperties.ReferenceCrossColor = StringColorToSysColor(CursorColor);
                }
            }
        }
        public string GripColor
        {
            get
            {
                return mGripColor;
            }
            set
            {
                mGripColor = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.GlobalRenderProperties.GripColor = StringColorToSysColor(GripColor);
            }
        }
        public string OSnapColor
        {
            get
            {
                return mOSnapColor;
            }
            set
            {
                mOSnapColor = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.GlobalRenderProperties.OsnapColor = StringColorToSysColor(OSnapColor);
            }
        }
        public string RubberBandColor
        {
            get
            {
                return mRubberBandColor;
            }
            set
            {
                mRubberBandColor = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.GlobalRenderProperties.RubberBandColor = StringColorToSysColor(RubberBandColor);
            }
        }

        /// <summary>
        /// Returns the same shared object as Render, now aimed at the action render. Holding both
        /// references means holding one object that points at whichever was read last.
        /// </summary>
        [Browsable(false)]
        public IxveVo.vdRender ScreenRender
        {
            get
            {
                if (vdFramedControl.BaseControl.ActiveDocument == null) return null;
                return GetRender(vdFramedControl.BaseControl.ActiveDocument.ActiveActionRender);
            }
        }

        /// <summary>
        /// Any nonzero enum value turns the document's UCS axis on. DefaultVdrawWrapperDrawCCSAxis
        /// reads the exact value to pick origin and visibility.
        /// </summary>
        public IxveVo.VdConstUCSIcon ShowWCSAxis
        {
            get
            {
                return mShowWCSAxis;
            }
            set
            {
                mShowWCSAxis = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.ShowUCSAxis = (UInt32)ShowWCSAxis != 0u;
            }
        }

        /// <summary>
        /// PushEnable is called only when the document's state differs, so setting the same value
        /// twice pushes once.
        /// </summary>
        public bool UndoMode
        {
            get
            {
                return mUndoMode;
            }
            set
            {
                mUndoMode = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null &&
                    vdFramedControl.BaseControl.ActiveDocument.UndoHistory.Enable != UndoMode)
                    vdFramedControl.BaseControl.ActiveDocument.UndoHistory.PushEnable(UndoMode);
            }
        }
        /// <summary>
        /// Returns the shared utility only while a document exists, otherwise null.
        /// </summary>
        [Browsable(false)]
        public IxveVo.vdUtility Utility
        {
            get
            {
                if (vdFramedControl.BaseControl.ActiveDocument == null)
                    return null;
                else
                    return mUtility;
            }
        }
        /// <summary>
        /// A VdrawRes naming an existing directory becomes the resources directory; otherwise the
        /// current resources directory stays in effect. Commands and the main menu are reloaded,
        /// then vdres.txt is searched for, and a new dictionary is built only when the found path
        /// differs from the current one, ignoring case.
        /// </summary>
        private void UpdateResourcesDirectory()
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return;
            string path = this.mVdrawRes;
            try
            {
                // Directory.Exists returns false for a missing or malformed path instead of
                // throwing. The catch covers a failure in SetResourcesDirectory.
                if (System.IO.Directory.Exists(path) == false) path = "";
                else MiviTro.Serialize.Activator.SetResourcesDirectory(path);
            }
            catch
            {
                path = "";
            }


            // Runs whether or not the directory above was accepted, so menus and commands come
            // from whichever resources directory is current.
            vdFramedControl.LoadCommands();
            vdFramedControl.LoadMainMenu();
            string resfile = MiviTro.Serialize.Activator.GetResourcesDirectory() + "vdres.txt";
            string outfile;
            if (vdFramedControl.BaseControl.ActiveDocument.FindFile(resfile, out outfile) == true)
            {
                resfile = outfile;
                if (GlobalizedDictionary.Dictionary == null ||
                    String.Compare(
                    GlobalizedDictionary.Dictionary.FilePathName, resfile, true) != 0)
                    GlobalizedDictionary.Dictionary = new GlobalizedDictionary(resfile);
            }

        }
        /// <summary>
        ///   Gets or sets the resources directory.
        /// </summary>
        public string VdrawRes
        {
            get
            {
                return mVdrawRes;
            }
            set
            {
                mVdrawRes = value;
                UpdateResourcesDirectory();
            }
        }
        /// <summary>
        /// The base control's window handle is cast to Int32.
        /// </summary>
        [Browsable(false)]
        public Int32 hWndView
        {
            get
            {
                return (Int32)this.vdFramedControl.BaseControl.Handle;
            }
        }

        /// <summary>
        /// Returns all four version parts, unlike the two-part Version key written by ComRegister.
        /// </summary>
        public string version
        {
            get
            {
                return this.GetType().Assembly.GetName().Version.ToString();
            }
        }
        #endregion
        #region Prototypes
        /// <summary>
        /// Needs an initialised document, because mCvdDocument is used without a check.
        /// </summary>
        public object CreateInstance(IxveVo.VdConstObjectType ObjectType)
        {
            return mCvdDocument.CreateInstance(ObjectType);
        }
        public object CreateNewVdFigure(string FigureName)
        {
            return mCvdDocument.CreateNewVdFigure(FigureName);
        }
        /// <summary>
        /// ID is 1-based, as in AttachMaterial; only the material link is cleared, and the image
        /// stays in the document.
        /// </summary>
        public bool DetachMaterial(Int16 ID)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return false;
            vdFramedControl.BaseControl.ActiveDocument.Palette[ID - 1].MaterialImage = null;
            return true;
        }
        public void DoEvents()
        {
            Application.DoEvents();
        }
        /// <summary>
        /// Accepts only the figure wrapper type. A nonzero UpdateBoundRect first calls Update on
        /// the figure, and the underlying figure is then drawn through the document's action
        /// drawing.
        /// </summary>
        public bool DrawEntity(object entity, Int16 UpdateBoundRect)
        {
            IxveVo.vdFigure figure = entity as IxveVo.vdFigure;
            if (figure == null) return false;
            if (UpdateBoundRect != 0) figure.Update();
            MiviTro.Professional.vdPrimaries.vdFigure fig = figure.WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure;
            if (fig == null) return false;
            vdFramedControl.BaseControl.ActiveDocument.ActionDrawFigure(fig);
            return true;
        }
        /// <summary>
        /// Each set pushes a new value onto FreezeEntityDrawEvents. FreezeDrawEvents and
        /// FreezeEvents push onto the same object, so the latest of these calls is the one on top.
        /// </summary>
        public bool FreezeDrawEntityEvents
        {
            get
            {
                return mFreezeDrawEntityEvents;
            }
            set
            {
                mFreezeDrawEntityEvents = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.FreezeEntityDrawEvents.Push(mFreezeDrawEntityEvents);
            }
        }
        /// <summary>
        /// Any nonzero bFreeze freezes. vDBaseControl_InitializeDocument calls this with the
        /// current flag so new documents match.
        /// </summary>
        public void FreezeDrawEvents(Int16 bFreeze)
        {
            if (bFreeze == 0)
                mFreezeDrawEvents = false;
            else
                mFreezeDrawEvents = true;
            if (vdFramedControl.BaseControl.ActiveDocument != null)
                vdFramedControl.BaseControl.ActiveDocument.FreezeEntityDrawEvents.Push(mFreezeDrawEvents);
        }
        /// <summary>
        /// Any nonzero bFreeze freezes. The value is pushed onto the document's FreezeModifyEvents.
        /// </summary>
        public void FreezeEntityEvents(Int16 bFreeze)
        {
            if (bFreeze == 0)
                mFreezeEntityEvents = false;
            else
                mFreezeEntityEvents = true;
            if (vdFramedControl.BaseControl.ActiveDocument != null)
                vdFramedControl.BaseControl.ActiveDocument.FreezeModifyEvents.Push(mFreezeEntityEvents);
        }
        /// <summary>
        /// Sets the master flag checked by almost every handler and pushes the value onto both
        /// document freeze stacks.
        /// </summary>
        public void FreezeEvents(bool bFreeze)
        {
            mFreezeEvents = bFreeze;
            if (vdFramedControl.BaseControl.ActiveDocument != null)
            {
                vdFramedControl.BaseControl.ActiveDocument.FreezeModifyEvents.Push(bFreeze);
                vdFramedControl.BaseControl.ActiveDocument.FreezeEntityDrawEvents.Push(bFreeze);
            }
        }
        /// <summary>
        /// Scales the palette entry's 0 to 255 alpha to 0 to 1: 255 gives 1.0 and 51 gives 0.2.
        /// Index is 1-based, and without a document the result is 1.0.
        /// </summary>
        public double GetColorTrasparency(Int16 Index)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return 1.0;
            return vdFramedControl.BaseControl.ActiveDocument.Palette[Index - 1].AlphaBlending / 255.0;
        }
        public double GetMaterialScale(Int16 ID)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return 1.0;
            return vdFramedControl.BaseControl.ActiveDocument.Palette[ID - 1].GetMaterialScale();
        }
        /// <summary>
        /// Reads a value under HKEY_CURRENT_USER through vdGlobals, returning defaultValue when
        /// there is none.
        /// </summary>
        public string GetUserValue(string SectionName, string defaultValue)
        {
            return vdGlobals.getuservalue(Microsoft.Win32.Registry.CurrentUser, SectionName, defaultValue);
        }
        /// <summary>
        /// Returns true whatever the write did.
        /// </summary>
        public bool WriteUserValue(string SectionName, string Value)
        {
            vdGlobals.writeuservalue(Microsoft.Win32.Registry.CurrentUser, SectionName, Value);
            return true;
        }
        /// <summary>
        /// Null is never valid. Any other object counts as valid when its type's full name starts
        /// with the fixed prefix tested below.
        /// </summary>
        public bool IsValidVDObject(object Object)
        {
            if (Object == null) return false;
            return Object.GetType().FullName.StartsWith("VdrawPro");
        }
        /// <summary>
        /// Queues the command text on the document for the base control. Without a document it
        /// returns false.
        /// </summary>
        public bool PostCommandString(string String)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return false;
            vdFramedControl.BaseControl.ActiveDocument.PostCommandActionString(vdFramedControl.BaseControl, String);
            return true;
        }
        /// <summary>
        /// Trims spaces only. A string that is empty or all spaces becomes null, so "  " and ""
        /// both reach the document as null.
        /// </summary>
        public bool Prompt(string String)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return false;
            string st = String;
            if (st != null) st = st.Trim(' ');
            if (st == "") st = null;
            vdFramedControl.BaseControl.ActiveDocument.Prompt(st);
            return true;
        }
        /// <summary>
        /// Index 0 sets the palette background. Other indexes are 1-based, so Index 3 sets
        /// Palette[2], and an index past the palette's end returns false. The components are cast
        /// to byte, so 300 becomes 44.
        /// </summary>
        public bool RGBToVdColorIndex(Int16 RedValue, Int16 GreenValue, Int16 BlueValue, Int16 Index)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return false;
            if (Index == 0)
            {
                vdFramedControl.BaseControl.ActiveDocument.Palette.Background = Color.FromArgb((Int32)RedValue, (Int32)GreenValue, (Int32)BlueValue);
                return true;
            }
            if (Index - 1 >= vdFramedControl.BaseControl.ActiveDocument.Palette.Count) return false;
            vdFramedControl.BaseControl.ActiveDocument.Palette[Index - 1].FromRGB((byte)RedValue, (byte)GreenValue, (byte)BlueValue);
            return true;
        }
        public void ReFresh()
        {
            vdFramedControl.BaseControl.Refresh();
        }
        public void Redraw()
        {
            vdFramedControl.BaseControl.Redraw();
        }

        /// <summary>
        /// Scrolls the action render's view by dx and dy; without a document the call does nothing.
        /// </summary>
        public void Scroll(double dx, double dy)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return;
            vdFramedControl.BaseControl.ActiveDocument.ScrollActiveActionRenderView(dx, dy, false);
        }
        /// <summary>
        /// Value is scaled and truncated to a byte: 1.0 gives 255 and 0.5 gives 127, since 127.5 is
        /// cut down.
        /// </summary>
        public bool SetColorTrasparency(Int16 Index, double Value)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return false;
            vdFramedControl.BaseControl.ActiveDocument.Palette[Index - 1].AlphaBlending = (byte)(Value * 255.0);
            return true;
        }
        /// <summary>
        /// A stored string is read as a short, and any nonzero number gives true. An empty slot
        /// leaves value untouched.
        /// </summary>
        private void GetEventParamValue(int Position, ref bool value)
        {
            if (Position < 0 || Position > paramvalues.LongLength - 1) return;
            try
            {

                string derefValue = (string)paramvalues.GetValue(Position);
                if (derefValue == null) return;
                value = (Int16.Parse(derefValue.ToString())) != 0;
            }
            catch
            {
            }
            // The slot is cleared even after a parse failure, so a stored value applies to one
            // raise only.
            paramvalues.SetValue(null, Position);
        }
        private void GetEventParamValue(int Position, ref double value)
        {
            if (Position < 0 || Position > paramvalues.LongLength - 1) return;
            try
            {

                string derefValue = (string)paramvalues.GetValue(Position);
                if (derefValue == null) return;
                // Double.Parse uses the current culture here, so the decimal separator in the
                // stored string must match the thread's culture.
                value = Double.Parse(derefValue.ToString());
            }
            catch
            {
            }
            paramvalues.SetValue(null, Position);

        }
        private void GetEventParamValue(int Position, ref Int16 value)
        {
            if (Position < 0 || Position > paramvalues.LongLength - 1) return;
            try
            {

                string derefValue = (string)paramvalues.GetValue(Position);
                if (derefValue == null) return;
                value = Int16.Parse(derefValue.ToString());
            }
            catch
            {
            }
            paramvalues.SetValue(null, Position);
        }
        private void GetEventParamValue(int Position, ref string value)
        {
            if (Position < 0 || Position > paramvalues.LongLength - 1) return;
            try
            {
                string derefValue = (string)paramvalues.GetValue(Position);
                if (derefValue == null) return;
                value = derefValue.ToString();
            }
            catch
            {
            }
            paramvalues.SetValue(null, Position);

        }
        /// <summary>
        /// A position outside 0 to 9 is ignored. Storing null clears the slot, and the next
        /// GetEventParamValue then leaves the argument alone.
        /// </summary>
        public void SetEventParamValue(int Position, String Value)
        {
            if (Position < 0 || Position > paramvalues.LongLength - 1) return;
            paramvalues.SetValue(Value, Position);

        }
        public bool SetMaterialScale(Int16 ID, double Scale)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return false;
            vdFramedControl.BaseControl.ActiveDocument.Palette[ID - 1].SetMaterialScale(Scale);
            return true;
        }
        /// <summary>
        /// A negative percent starts the meter with a range of 100 when it is idle. A value above 2
        /// stops it when it is running. Anything else is passed on: -1 starts, 0.5 sets the bar,
        /// and 3 stops.
        /// </summary>
        public void SetProgressBarPercent(double percent)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return;
            if (percent < 0 && vdFramedControl.BaseControl.ActiveDocument.MeterProgress.IsEmpty)
            {
                vdFramedControl.BaseControl.ActiveDocument.MeterProgress.start("", 100);
                return;
            }
            if (percent > 2 && !vdFramedControl.BaseControl.ActiveDocument.MeterProgress.IsEmpty)
            {
                vdFramedControl.BaseControl.ActiveDocument.MeterProgress.stop();
                return;
            }
            vdFramedControl.BaseControl.ActiveDocument.MeterProgress.SetProgressBarPercent(percent);
        }
        /// <summary>
        /// Stops the timer with this id on the control's own window.
        /// </summary>
        public void KillTimer(Int32 timerid)
        {
            User32Lib.KillTimer(this.Handle, (UInt32)timerid);

        }
        /// <summary>
        /// With no callback, the timer notifies through the control's message queue, where WndProc
        /// raises Timer with the id.
        /// </summary>
        public void SetTimer(Int32 timerid, Int32 milliseconds)
        {
            User32Lib.SetTimer(this.Handle, (UInt32)timerid, (UInt32)milliseconds, IntPtr.Zero);
        }
        /// <summary>
        /// Moves the control to 0,0, sizes it to the client area of the given window and resizes
        /// the active layout to match.
        /// </summary>
        public void SizeToContent(Int32 WindowHandle)
        {
            User32Lib.RECT rt = new User32Lib.RECT();
            User32Lib.GetClientRect(new IntPtr(WindowHandle), ref rt);
            this.Location = Point.Empty;
            this.Size = rt.Size;
            this.UpdateBounds();
            if (vdFramedControl.BaseControl.ActiveDocument != null)
                vdFramedControl.BaseControl.ActiveDocument.ActiveLayOut.Resize(vdFramedControl.BaseControl);

        }

        /// <summary>
        /// Returns 0 without a document; otherwise the palette wrapper converts the index.
        /// </summary>
        public Int32 VdColorIndexToRGB(Int16 Index)
        {
            if (mCvdDocument == null) return 0;
            return mCvdDocument.Palette.VdColorIndexToRGB(Index);
        }
        /// <summary>
        /// Starts ApplicationName directly with Parameters, since UseShellExecute is false. ShowCmd
        /// 0 asks for a hidden window and any other value a normal one. Process.Start throws on
        /// failure rather than returning false.
        /// </summary>
        public bool VdShellExecute(string Operation, string ApplicationName, string Parameters, Int32 ShowCmd)
        {
            System.Diagnostics.ProcessStartInfo processInfo = new System.Diagnostics.ProcessStartInfo(ApplicationName, Parameters);
            processInfo.UseShellExecute = false;
            processInfo.WindowStyle = (ShowCmd != 0) ? System.Diagnostics.ProcessWindowStyle.Normal : System.Diagnostics.ProcessWindowStyle.Hidden;
            return System.Diagnostics.Process.Start(processInfo) != null;

        }
        /// <summary>
        /// Converts a variant pixel point into view coordinates through the action render's
        /// Pixel2ViewMatrix. Without a document it returns null.
        /// </summary>
        public object PixelToVdView(object PixPoint)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return null;
            MiviTro.Geometry.gPoint pt = Variants.Variant2GPoint(PixPoint);
            pt = vdFramedControl.BaseControl.ActiveDocument.ActiveActionRender.Pixel2ViewMatrix.projectTransform(pt);
            return Variants.GPoint2Variant(pt);
        }
        /// <summary>
        /// The inverse of PixelToVdView, using the action render's View2PixelD.
        /// </summary>
        public object VdViewToPixel(object VdViewPoint)
        {
            if (vdFramedControl.BaseControl.ActiveDocument == null) return null;
            MiviTro.Geometry.gPoint pt = Variants.Variant2GPoint(VdViewPoint);
            pt = vdFramedControl.BaseControl.ActiveDocument.ActiveActionRender.View2PixelD(pt);
            return Variants.GPoint2Variant(pt);
        }
        /// <summary>
        /// Without a document, reads give PENCAPS_OFF and writes are ignored. Any value other than
        /// PENCAPS_ON turns square caps off.
        /// </summary>
        public IxveVo.VdConstPenCaps PenCaps
        {
            get
            {
                if (vdFramedControl.BaseControl.ActiveDocument == null) return IxveVo.VdConstPenCaps.PENCAPS_OFF;
                if (!vdFramedControl.BaseControl.ActiveDocument.PenCapsSquare) return IxveVo.VdConstPenCaps.PENCAPS_OFF;
                return IxveVo.VdConstPenCaps.PENCAPS_ON;

            }
            set
            {
                if (vdFramedControl.BaseControl.ActiveDocument == null) return;
                if (value == IxveVo.VdConstPenCaps.PENCAPS_ON)
                {
                    vdFramedControl.BaseControl.ActiveDocument.PenCapsSquare = true;
                }
                else
                    vdFramedControl.BaseControl.ActiveDocument.PenCapsSquare = false;
            }
        }
        public void ResetScrollPosition()
        {
            vdFramedControl.ScrollableControl.UpdateScrollExtends();
        }
        /// <summary>
        /// Rebuilds the layout at once; see UpdateLayout for the bit meanings.
        /// </summary>
        public Int16 ScrollBar
        {
            get
            {
                return mScrollBar;
            }
            set
            {
                mScrollBar = value;
                UpdateLayout();
            }
        }
        /// <summary>
        /// Rebuilds the layout at once; the status bar options themselves are reapplied only by
        /// UpdateOnLoad.
        /// </summary>
        public bool StatusBar
        {
            get
            {
                return mStatusBar;
            }
            set
            {
                mStatusBar = value;
                UpdateLayout();
            }
        }
        /// <summary>
        /// These setters apply their option to the framed control at once, even while StatusBar is
        /// false.
        /// </summary>
        public bool EnableProgressBar
        {
            get { return mEnableProgressBar; }
            set
            {
                mEnableProgressBar = value;
                vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.ProgressBar, value);
            }
        }
        public bool StatusBarOptionGrid
        {
            get { return mStatusBarOptionGrid; }
            set
            {
                mStatusBarOptionGrid = value;
                vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.GridButton, value);
            }
        }
        public bool StatusBarOptionSPreview
        {
            get { return mStatusBarOptionSPreview; }
            set
            {
                mStatusBarOptionSPreview = value;
                vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.Spreview, value);
            }
        }
        public bool StatusBarOptionOrtho
        {
            get { return mStatusBarOptionOrtho; }
            set
            {
                mStatusBarOptionOrtho = value;
                vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.OrthoButton, value);
            }
        }
        public bool StatusBarOptionOsnap
        {
            get { return mStatusBarOptionOsnap; }
            set
            {
                mStatusBarOptionOsnap = value;
                vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.OsnapButton, value);
            }
        }
        public bool StatusBarOptionSnap
        {
            get { return mStatusBarOptionSnap; }
            set
            {
                mStatusBarOptionSnap = value;
                vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.SnapButton, value);
            }
        }
        public bool StatusBarPaper
        {
            get { return mStatusBarPaper; }
            set
            {
                mStatusBarPaper = value;
                vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.Paper, value);
            }
        }
        public bool StatusBarMenu
        {
            get { return mStatusBarMenu; }
            set
            {
                mStatusBarMenu = value;
                vdFramedControl.SetStatusBarOption(vdControls.vdFramedControl.StatusBarOptions.Menu, value);
            }
        }
        public bool EnableAutoGripOn
        {
            get
            {
                return vdFramedControl.BaseControl.EnableAutoGripOn;
            }
            set
            {
                vdFramedControl.BaseControl.EnableAutoGripOn = value;
            }
        }

        /// <summary>
        /// Replaces all frame flags at once and relayouts; ScrollBar and StatusBar still override
        /// their elements.
        /// </summary>
        public FrameDisplay DisplayFrames
        {
            get
            {
                return mFrames;
            }
            set
            {
                mFrames = value;
                UpdateLayout();
            }
        }

        /// <summary>
        /// Only OLE font objects are kept; any other value stores null and leaves the document font
        /// unchanged. The name and style flags are copied into a new 15-point System.Drawing font.
        /// </summary>
        public object AltTTFFont
        {
            get
            {
                return mAltTTFFont;
            }
            set
            {
                mAltTTFFont = value as STDOLE.IFontDisp;
                if (mAltTTFFont != null && vdFramedControl.BaseControl.ActiveDocument != null)
                {
                    System.Drawing.FontStyle fr = System.Drawing.FontStyle.Regular;
                    if (mAltTTFFont.Bold) fr |= System.Drawing.FontStyle.Bold;
                    if (mAltTTFFont.Italic) fr |= System.Drawing.FontStyle.Italic;
                    if (mAltTTFFont.Strikethrough) fr |= System.Drawing.FontStyle.Strikeout;
                    if (mAltTTFFont.Underline) fr |= System.Drawing.FontStyle.Underline;
                    vdFramedControl.BaseControl.ActiveDocument.AltTTFFont = new Font(mAltTTFFont.Name, 15, fr);
                }
            }
        }

        /// <summary>
        /// A value that is not a picture is not stored, but the cursor is still rebuilt from the
        /// current settings.
        /// </summary>
        public object MouseIcon
        {
            get
            {
                return mCustomMousePointer;
            }
            set
            {
                if (value is STDOLE.IPictureDisp)
                    mCustomMousePointer = value as STDOLE.IPictureDisp;
                this.vdFramedControl.BaseControl.SetCustomMousePointer(CreateCursor());
            }
        }
        /// <summary>
        /// The file is used only when MousePointer is VDIDC_CUSTOM and the picture yields no
        /// cursor.
        /// </summary>
        public string MouseIconFile
        {
            get
            {
                return mCustomMousePointerFileName;
            }
            set
            {
                mCustomMousePointerFileName = value;
                this.vdFramedControl.BaseControl.SetCustomMousePointer(CreateCursor());

            }
        }
        public IxveVo.VdConstMouse MousePointer
        {
            get
            {
                return mMousePointer;
            }
            set
            {
                mMousePointer = value;
                this.vdFramedControl.BaseControl.SetCustomMousePointer(CreateCursor());

            }
        }
        /// <summary>
        /// Maps each pointer constant to a standard cursor. VDIDC_ICON gives Arrow, and both SIZE
        /// constants give SizeAll. DEFAULT, NONE and any unlisted value give null.
        /// </summary>
        System.Windows.Forms.Cursor CreateCursor()
        {
            System.Windows.Forms.Cursor cur = null;
            switch (mMousePointer)
            {
                case IxveVo.VdConstMouse.VDIDC_APPSTARTING:
                    cur = System.Windows.Forms.Cursors.AppStarting;
                    break;
                case IxveVo.VdConstMouse.VDIDC_ARROW:
                    cur = System.Windows.Forms.Cursors.Arrow;
                    break;
                case IxveVo.VdConstMouse.VDIDC_CROSS:
                    cur = System.Windows.Forms.Cursors.Cross;
                    break;
                case IxveVo.VdConstMouse.VDIDC_IBEAM:
                    cur = System.Windows.Forms.Cursors.IBeam;
                    break;
                case IxveVo.VdConstMouse.VDIDC_ICON:
                    cur = System.Windows.Forms.Cursors.Arrow;
                    break;
                case IxveVo.VdConstMouse.VDIDC_NO:
                    cur = System.Windows.Forms.Cursors.No;
                    break;
                case IxveVo.VdConstMouse.VDIDC_SIZE:
                    cur = System.Windows.Forms.Cursors.SizeAll;
                    break;
                case IxveVo.VdConstMouse.VDIDC_SIZEALL:
                    cur = System.Windows.Forms.Cursors.SizeAll;
                    break;
                case IxveVo.VdConstMouse.VDIDC_SIZENESW:
                    cur = System.Windows.Forms.Cursors.SizeNESW;
                    break;
                case IxveVo.VdConstMouse.VDIDC_SIZENS:
                    cur = System.Windows.Forms.Cursors.SizeNS;
                    break;
                case IxveVo.VdConstMouse.VDIDC_SIZENWSE:
                    cur = System.Windows.Forms.Cursors.SizeNWSE;
                    break;
                case IxveVo.VdConstMouse.VDIDC_SIZEWE:
                    cur = System.Windows.Forms.Cursors.SizeWE;
                    break;
                case IxveVo.VdConstMouse.VDIDC_UPARROW:
                    cur = System.Windows.Forms.Cursors.UpArrow;
                    break;
                case IxveVo.VdConstMouse.VDIDC_WAIT:
                    cur = System.Windows.Forms.Cursors.WaitCursor;
                    break;
                case IxveVo.VdConstMouse.VDIDC_CUSTOM:
                    // Tries the OLE picture first and then the cursor file. Any exception leaves
                    // null, so a bad file never escapes as an error.
                    try
                    {
                        if (mCustomMousePointer != null)
                            cur = STDOLE.Utilities.IPictureDispToCursor(mCustomMousePointer);
                        if (cur == null && mCustomMousePointerFileName!=null && mCustomMousePointerFileName!="")
                            cur = new Cursor(mCustomMousePointerFileName);
                    }
                    catch
                    {
                        cur = null;
                    }
                    break;
                case IxveVo.VdConstMouse.VDIDC_DEFAULT:
                    cur = null;
                    break;
                case IxveVo.VdConstMouse.VDIDC_NONE:
                    cur = null; break;
            }
            return cur;
        }
        /// <summary>
        /// The field is set before parsing, so an invalid name stays cached and throws again in
        /// vDBaseControl_InitializeDocument.
        /// </summary>
        public string DwgCodePage
        {
            get
            {
                return mdcodepage;
            }
            set
            {
                mdcodepage = value;
                if (vdFramedControl.BaseControl.ActiveDocument != null)
                    vdFramedControl.BaseControl.ActiveDocument.FileProperties.DefaultDrawingCodePage = (VdConstCodePage)Enum.Parse(
                        typeof(VdConstCodePage), DwgCodePage, true);
            }
        }
        #endregion
        
        #region Interface vdControlImp
        /// <summary>
        /// Marshal.GetIUnknownForObject adds a COM reference on every read. The pointer is returned
        /// as Int32.
        /// </summary>
        public int objectptr
        {
            get { return Marshal.GetIUnknownForObject(this).ToInt32(); }
        }
        /// <summary>
        /// Returns the control itself as its own wrapped object for IWrapperObjectPtr.
        /// </summary>
        public object WrapperObject
        {
            get { return this; }
        }
        public vdControls.vdFramedControl FrameControl
        {
            get { return this.vdFramedControl; }
        }
        
        #endregion
        #region Grid Methods
        public void Grid_Refresh()
        {
            this.vdFramedControl.vdGrid.RefreshGrid();
        }
        /// <summary>
        /// Reads are translated into wrapper objects when a document exists; writes store the given
        /// object as is.
        /// </summary>
        [Browsable(false)]
        public object Grid_SelectedObject
        {
            get
            {
                if (mCvdDocument == null) return this.vdFramedControl.vdGrid.SelectedObject;
                return mCvdDocument.GetWrapperObject(this.vdFramedControl.vdGrid.SelectedObject);
            }
            set
            {
                this.vdFramedControl.vdGrid.SelectedObject = value;
            }
        }
        public void Grid_Clear()
        {
            this.vdFramedControl.vdGrid.Clear();
        }
        [Browsable(false)]
        public string Grid_Font
        {
            get
            {
                return this.vdFramedControl.vdGrid.Font;
            }
            set
            {
                this.vdFramedControl.vdGrid.Font = value;
            }
        }
        [Browsable(false)]
        public vdPropertyGrid.IvdPropertyGrid Grid
        {
            get { return this.vdFramedControl.vdGrid; }
        }
        [Browsable(false)]
        public bool Grid_ReadOnly
        {
            get
            {
                return this.vdFramedControl.vdGrid.ReadOnly;
            }
            set
            {
                this.vdFramedControl.vdGrid.ReadOnly = value;
            }
        }
        #endregion
        #region Ruler2007 Methods
        public bool RulerIsVisible
        {
            get { return vdFramedControl.ScrollableControl.RulerObject.Visible; }
            set { vdFramedControl.ScrollableControl.RulerObject.Visible = value; }
        }
        public bool RulerIsInMillimeters
        {
            get { return vdFramedControl.ScrollableControl.RulerObject.IsMillimeters; }
            set { vdFramedControl.ScrollableControl.RulerObject.IsMillimeters = value; }
        }
        public bool RulerIsModelInPrinterPaper
        {
            get { return this.vdFramedControl.ScrollableControl.RulerObject.IsModelInPrinterPaper; }
            set { this.vdFramedControl.ScrollableControl.RulerObject.IsModelInPrinterPaper = value; }
        }
        /// <summary>
        /// Reads convert the ruler color to vdColor text. Writes parse text through
        /// StringColorToSysColor, so both sides use the same string format.
        /// </summary>
        public string RulerBackColor
        {
            get
            {
                return (new vdColor(this.vdFramedControl.ScrollableControl.RulerObject.BackColor)).ToString();
            }
            set
            {
                this.vdFramedControl.ScrollableControl.RulerObject.BackColor = StringColorToSysColor(value);
            }
        }

        public vdScrollableControl.vdScrollableControl.vdRuler RulerObject
        {
            get { return this.vdFramedControl.ScrollableControl.RulerObject; }
        }
        #endregion

        #region CommandLine methods/properties
        public MiviTro.Professional.vdCommandLine.vdCommandLine CommandLine
        {
            get { return this.vdFramedControl.CommandLine; }
        }
        public bool EnablePopupForm
        {
            get { return this.vdFramedControl.CommandLine.EnablePopupForm; }
            set { this.vdFramedControl.CommandLine.EnablePopupForm = value; }
        }
        public void SetPopupFormFont(string name, int size, int style)
        {
            this.vdFramedControl.CommandLine.SetPopupFormFont(name, size, style);
        }

        /// <summary>
        /// Colors travel as ARGB integers; opaque red is 0xFFFF0000, which is -65536 as an int.
        /// </summary>
        public int PopuphighlightColor
        {
            get { return this.vdFramedControl.CommandLine.PopuphighlightColor.ToArgb(); }
            set { this.vdFramedControl.CommandLine.PopuphighlightColor = Color.FromArgb(value); }
        }
        public int PopupBackColor
        {
            get { return this.vdFramedControl.CommandLine.PopupBackColor.ToArgb(); }
            set { this.vdFramedControl.CommandLine.PopupBackColor = Color.FromArgb(value); }
        }
        public int PopupFormWidth
        {
            get { return this.vdFramedControl.CommandLine.PopupFormWidth; }
            set { this.vdFramedControl.CommandLine.PopupFormWidth = value; }
        }
        public int MaxNumberOfCommandsShown
        {
            get { return this.vdFramedControl.CommandLine.MaxNumberOfCommandsShown; }
            set { this.vdFramedControl.CommandLine.MaxNumberOfCommandsShown = value; }
        }
        public bool PopupFormShowIcons
        {
            get { return this.vdFramedControl.CommandLine.PopupFormShowIcons; }
            set { this.vdFramedControl.CommandLine.PopupFormShowIcons = value; }
        }
        public bool ShowPopupFormPerigram
        {
            get
            {
                return this.vdFramedControl.CommandLine.ShowPopupFormPerigram;
            }
            set
            {
                this.vdFramedControl.CommandLine.ShowPopupFormPerigram = value;
            }
        }
        #endregion
        #region Input Devices


        /// <summary>
        /// Gets or replaces the touch gesture actions of the base control's input device manager.
        /// </summary>
        public MiviTro.Professional.Actions.TouchGestureActions GestureActions
        {
            get
            {
                return vdFramedControl.BaseControl.inputDeviceManager.TouchGesture.Actions;
            }
            set
            {
                vdFramedControl.BaseControl.inputDeviceManager.TouchGesture.Actions = value;
            }
        }
        /// <summary>
        /// Opens the space mouse navigator for the named application through the input device
        /// manager.
        /// </summary>
        public void OpenSpaceMouseNavigator(string ApplicationName)
        {
            vdFramedControl.BaseControl.inputDeviceManager.SpaceMouse.Open(ApplicationName);
        }
        #endregion

        /// <summary>
        /// Handlers are removed before the active document is cleared, so no handler of this
        /// control runs while it is torn down. The license and designer components are released
        /// once and set to null.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {

                UnInitBaseControlEvents();

                if (vdFramedControl != null && vdFramedControl.BaseControl != null)
                    vdFramedControl.BaseControl.SetActiveDocument(null);

                if (license != null)
                {
                    license.Dispose();
                    license = null;
                }
                if (components != null)
                {
                    components.Dispose();
                    components = null;
                }

            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the framed control, docked to fill a 412 by 293 control with a 300-pixel property
        /// grid and three history lines. It must run before InitBaseControlEvents.
        /// </summary>
        private void InitializeComponent()
        {
            this.vdFramedControl = new vdControls.vdFramedControl();
            this.SuspendLayout();
            // 
            // vdFramedControl
            // 
            this.vdFramedControl.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane;
            this.vdFramedControl.AllowDrop = true;
            this.vdFramedControl.DisplayPolarCoord = false;
            this.vdFramedControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.vdFramedControl.HistoryLines = ((uint)(3u));
            this.vdFramedControl.Location = new System.Drawing.Point(0, 0);
            this.vdFramedControl.Name = "vdFramedControl";
            this.vdFramedControl.PropertyGridWidth = ((uint)(300u));
            this.vdFramedControl.Size = new System.Drawing.Size(412, 293);
            this.vdFramedControl.TabIndex = 0;
            // 
            // VdProControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.vdFramedControl);
            this.Name = "VdProControl";
            this.Size = new System.Drawing.Size(412, 293);
            this.ResumeLayout(false);

        }
    }



}
