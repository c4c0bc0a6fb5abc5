// The rest of the drawing control's events (MiviTro.Professional.Control.MiviTroBaseControl), as the ActiveX-style
// control (VdProControl) subscribes to them: the document's events raised again by the control, the control's own
// creation, window-message and document-change events, and the document it shows set or made anew.
using System;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;

namespace MiviTro.Professional.Control
{
    public partial class MiviTroBaseControl
    {
        #region Events of the document, raised again by the control
        /// <summary>
        /// Each event in this region has one forwarder below, named Doc plus the event name, and
        /// HookLayerEvents attaches that forwarder to the document. An event is null while no host
        /// subscribes, and its forwarder then does nothing. Any ref or out argument the host
        /// changes goes back to the document, which is how a host cancels an action or supplies a
        /// filter, file name or password.
        /// </summary>
        public event MiviTro.Professional.Control.DrawBackgroundEventHandler DrawBackground;
        public event MiviTro.Professional.Control.GetOpenFileFilterFormatEventHandler GetOpenFileFilterFormat;
        public event MiviTro.Professional.Control.ActionDrawEventHandler ActionDraw;
        public event MiviTro.Professional.Control.ActionJobLoopExEventHandler ActionJobLoopEx;
        public event MiviTro.Professional.Control.DrawEventHandler Draw;
        public event MiviTro.Professional.Control.AddItemEventHandler AddItem;
        public event MiviTro.Professional.Control.LoadUnknownFileNameEventHandler LoadUnknownFileName;
        public event MiviTro.Professional.Control.FilterFigureEventHandler FilterFigure;
        public event MiviTro.Professional.Control.BeforeModifyObjectEventHandler BeforeModifyObject;
        public event MiviTro.Professional.Control.GetFileImagePreviewEventHandler GetFileImagePreview;
        public event MiviTro.Professional.Control.GetGripPointsEventHandler GetGripPoints;
        public event MiviTro.Professional.Control.FigureDrawGripsEventHandler FigureDrawGrips;
        public event MiviTro.Professional.Control.GetSaveFileFilterFormatEventHandler GetSaveFileFilterFormat;
        public event MiviTro.Professional.Control.IsValidOpenFormatEventHandler IsValidOpenFormat;
        public event MiviTro.Professional.Control.MoveGripPointsAtEventHandler MoveGripPointsAt;
        public event MiviTro.Professional.Control.DrawAfterEventHandler DrawAfter;
        public event MiviTro.Professional.Control.ActionDrawOsnapEventHandler ActionDrawOsnap;
        public event MiviTro.Professional.Control.InitBaseActionEventHandler InitBaseAction;
        public event MiviTro.Professional.Control.GetPassWordEventHandler GetPassWord;
        public event MiviTro.Professional.Control.OpenUrlEventHandler OpenUrl;
        public event MiviTro.Professional.Control.ResizeControlWindowEventHandler ResizeControlWindow;
        public event MiviTro.Professional.Control.DrawAfterFigureEventHandler DrawAfterFigure;
        public event MiviTro.Professional.Control.SaveUnknownFileNameEventHandler SaveUnknownFileName;
        public event MiviTro.Professional.Control.EraseObjectEventHandler EraseObject;
        public event MiviTro.Professional.Control.BeforeOpenDocumentEventHandler BeforeOpenDocument;
        public event MiviTro.Professional.Control.NoFileFindEventHandler NoFileFind;
        public event MiviTro.Professional.Control.DrawFigureEventHandler DrawFigure;
        public event MiviTro.Professional.Control.FilterActionPointEventHandler FilterActionPoint;
        public event MiviTro.Professional.Control.GetDimensionTextEventHandler GetDimensionText;
        public event MiviTro.Professional.Control.ActionStartEventHandler ActionStart;
        public event MiviTro.Professional.Control.ActionEndEventHandler ActionEnd;
        public event MiviTro.Professional.Control.ActionErrorEventHandler ActionError;
        #endregion

        /// <summary>Raised once the window of the control is created.</summary>
        public event MiviTro.Professional.Control.ControlCreatedEventHandler ControlCreated;
        /// <summary>Raised with every window message before the control handles it.</summary>
        public event MiviTro.Professional.Control.WindowProcEventHandler WindowProc;
        /// <summary>Raised when a document becomes the document of the created control.</summary>
        public event MiviTro.Professional.Control.InitializeDocumentEventHandler InitializeDocument;
        /// <summary>Raised when the control lets its document go.</summary>
        public event MiviTro.Professional.Control.UnInitializeDocumentEventHandler UnInitializeDocument;

        /// <summary>
        /// Created once with the control and never replaced, because the field is readonly; the
        /// inputDeviceManager property always returns this same instance.
        /// </summary>
        readonly InputDeviceManager mInputDeviceManager = new InputDeviceManager();

        /// <summary>The touch and 3D-mouse input of the control.</summary>
        public InputDeviceManager inputDeviceManager { get { return mInputDeviceManager; } }

        /// <summary>
        /// Every forwarder follows one pattern: test the event for null, then raise it with the
        /// document's arguments. When no host subscribes, ref values such as cancel stay as the
        /// document passed them, so the document keeps its own default.
        /// </summary>
        void DocDrawBackground(object sender, vdRender render, ref bool cancel) { if (DrawBackground != null) DrawBackground(sender, render, ref cancel); }
        void DocGetOpenFileFilterFormat(ref string openFilter) { if (GetOpenFileFilterFormat != null) GetOpenFileFilterFormat(ref openFilter); }
        void DocActionDraw(object sender, object action, bool isHideMode, ref bool cancel) { if (ActionDraw != null) ActionDraw(sender, action, isHideMode, ref cancel); }
        void DocActionJobLoopEx(object sender, object action, MiviTro.WinMessages.MessageManager.MSG msg, ref bool cancel) { if (ActionJobLoopEx != null) ActionJobLoopEx(sender, action, msg, ref cancel); }
        void DocDraw(object sender, vdRender render, ref bool cancel) { if (Draw != null) Draw(sender, render, ref cancel); }
        void DocAddItem(object obj, ref bool Cancel) { if (AddItem != null) AddItem(obj, ref Cancel); }
        /// <summary>
        /// The out parameter is set to false before the handler runs because C# requires it to be
        /// assigned even when there is no handler. With no subscriber, loading an unknown file
        /// reports failure. With a subscriber, the handler's value overwrites the false.
        /// </summary>
        void DocLoadUnknownFileName(object sender, string fileName, out bool success) { success = false; if (LoadUnknownFileName != null) LoadUnknownFileName(sender, fileName, out success); }
        void DocFilterFigure(object sender, VdConstFilterFig JobId, vdFigure fig, ref bool cancel) { if (FilterFigure != null) FilterFigure(sender, JobId, fig, ref cancel); }
        void DocBeforeModifyObject(object sender, string propertyname, object newvalue, ref bool cancel) { if (BeforeModifyObject != null) BeforeModifyObject(sender, propertyname, newvalue, ref cancel); }
        /// <summary>
        /// img starts as null for the same out-parameter reason, so with no subscriber the document
        /// gets no preview image.
        /// </summary>
        void DocGetFileImagePreview(object sender, string Filename, out Image img) { img = null; if (GetFileImagePreview != null) GetFileImagePreview(sender, Filename, out img); }
        void DocGetGripPoints(object sender, gPoints gripPoints, ref bool cancel) { if (GetGripPoints != null) GetGripPoints(sender, gripPoints, ref cancel); }
        void DocFigureDrawGrips(object sender, vdRender render, ref bool cancel) { if (FigureDrawGrips != null) FigureDrawGrips(sender, render, ref cancel); }
        void DocGetSaveFileFilterFormat(ref string saveFilter) { if (GetSaveFileFilterFormat != null) GetSaveFileFilterFormat(ref saveFilter); }
        void DocIsValidOpenFormat(object sender, string extension, ref bool success) { if (IsValidOpenFormat != null) IsValidOpenFormat(sender, extension, ref success); }
        void DocMoveGripPointsAt(object sender, Int32Array Indexes, double dx, double dy, double dz, ref bool cancel) { if (MoveGripPointsAt != null) MoveGripPointsAt(sender, Indexes, dx, dy, dz, ref cancel); }
        /// <summary>
        /// DrawAfter, like DrawAfterFigure, BeforeOpenDocument, ActionEnd and ActionError, has no
        /// cancel flag, so its host is only notified.
        /// </summary>
        void DocDrawAfter(object sender, vdRender render) { if (DrawAfter != null) DrawAfter(sender, render); }
        void DocActionDrawOsnap(object sender, OsnapMode mode, vdRender render, ref bool cancel) { if (ActionDrawOsnap != null) ActionDrawOsnap(sender, mode, render, ref cancel); }
        void DocInitBaseAction(object sender, ref object action) { if (InitBaseAction != null) InitBaseAction(sender, ref action); }
        /// <summary>
        /// Unlike the other forwarders, this one does not pass sender on. GetPassWord handlers
        /// receive only the drawing name and the ref password and cancel values.
        /// </summary>
        void DocGetPassWord(object sender, string drawingname, ref string password, ref bool cancel) { if (GetPassWord != null) GetPassWord(drawingname, ref password, ref cancel); }
        void DocOpenUrl(object sender, ref string urlname, ref bool cancel) { if (OpenUrl != null) OpenUrl(sender, ref urlname, ref cancel); }
        void DocResizeControlWindow(object sender, int cx, int cy, ref bool cancel) { if (ResizeControlWindow != null) ResizeControlWindow(sender, cx, cy, ref cancel); }
        void DocDrawAfterFigure(object sender, vdRender render) { if (DrawAfterFigure != null) DrawAfterFigure(sender, render); }
        /// <summary>
        /// success starts as false for the same reason as in DocLoadUnknownFileName.
        /// </summary>
        void DocSaveUnknownFileName(object sender, string fileName, out bool success) { success = false; if (SaveUnknownFileName != null) SaveUnknownFileName(sender, fileName, out success); }
        void DocEraseObject(object sender, ref bool cancel) { if (EraseObject != null) EraseObject(sender, ref cancel); }
        void DocBeforeOpenDocument(object sender) { if (BeforeOpenDocument != null) BeforeOpenDocument(sender); }
        void DocNoFileFind(object sender, ref string fileName, ref bool success) { if (NoFileFind != null) NoFileFind(sender, ref fileName, ref success); }
        void DocDrawFigure(object sender, vdRender render, ref bool cancel) { if (DrawFigure != null) DrawFigure(sender, render, ref cancel); }
        void DocFilterActionPoint(object sender, object action, ref gPoint pt) { if (FilterActionPoint != null) FilterActionPoint(sender, action, ref pt); }
        void DocGetDimensionText(object sender, ref string newText) { if (GetDimensionText != null) GetDimensionText(sender, ref newText); }
        void DocActionStart(object sender, string actionName, ref bool cancel) { if (ActionStart != null) ActionStart(sender, actionName, ref cancel); }
        void DocActionEnd(object sender, string actionName) { if (ActionEnd != null) ActionEnd(sender, actionName); }
        void DocActionError(object sender, string actionName) { if (ActionError != null) ActionError(sender, actionName); }

        /// <summary>
        /// Attaches all 32 forwarders to doc. Adding a delegate twice makes it fire twice, so a
        /// document must not be hooked again while it is already hooked; SetActiveDocument's
        /// same-document check prevents that. Every line here has a matching removal in
        /// UnhookLayerEvents, and the two lists must be changed together. Otherwise a released
        /// document keeps raising this control's events, or one event goes out twice.
        /// </summary>
        void HookLayerEvents(vdDocument doc)
        {
            doc.OnDrawBackground += DocDrawBackground;
            doc.OnGetOpenFileFilterFormat += DocGetOpenFileFilterFormat;
            doc.OnActionDraw += DocActionDraw;
            doc.OnActionJobLoopEx += DocActionJobLoopEx;
            doc.OnDraw += DocDraw;
            doc.OnAddItem += DocAddItem;
            doc.OnLoadUnknownFileName += DocLoadUnknownFileName;
            doc.OnFilterFigure += DocFilterFigure;
            doc.OnBeforeModifyObject += DocBeforeModifyObject;
            doc.OnGetFileImagePreview += DocGetFileImagePreview;
            doc.OnGetGripPoints += DocGetGripPoints;
            doc.OnFigureDrawGrips += DocFigureDrawGrips;
            doc.OnGetSaveFileFilterFormat += DocGetSaveFileFilterFormat;
            doc.OnIsValidOpenFormat += DocIsValidOpenFormat;
            doc.OnMoveGripPointsAt += DocMoveGripPointsAt;
            doc.OnDrawAfter += DocDrawAfter;
            doc.OnActionDrawOsnap += DocActionDrawOsnap;
            doc.OnInitBaseAction += DocInitBaseAction;
            doc.GetPassWord += DocGetPassWord;
            doc.OnOpenUrl += DocOpenUrl;
            doc.OnResizeControlWindow += DocResizeControlWindow;
            doc.OnDrawAfterFigure += DocDrawAfterFigure;
            doc.OnSaveUnknownFileName += DocSaveUnknownFileName;
            doc.OnEraseObject += DocEraseObject;
            doc.OnBeforeOpenDocument += DocBeforeOpenDocument;
            doc.OnNoFileFind += DocNoFileFind;
            doc.OnDrawFigure += DocDrawFigure;
            doc.FilterActionPoint += DocFilterActionPoint;
            doc.GetDimensionText += DocGetDimensionText;
            doc.ActionStart += DocActionStart;
            doc.ActionEnd += DocActionEnd;
            doc.ActionError += DocActionError;
        }

        /// <summary>
        /// Removes the same 32 forwarders that HookLayerEvents attached. Removing a delegate that
        /// is not attached does nothing in C#, so a missing hook makes the matching unhook do
        /// nothing, with no error.
        /// </summary>
        void UnhookLayerEvents(vdDocument doc)
        {
            doc.OnDrawBackground -= DocDrawBackground;
            doc.OnGetOpenFileFilterFormat -= DocGetOpenFileFilterFormat;
            doc.OnActionDraw -= DocActionDraw;
            doc.OnActionJobLoopEx -= DocActionJobLoopEx;
            doc.OnDraw -= DocDraw;
            doc.OnAddItem -= DocAddItem;
            doc.OnLoadUnknownFileName -= DocLoadUnknownFileName;
            doc.OnFilterFigure -= DocFilterFigure;
            doc.OnBeforeModifyObject -= DocBeforeModifyObject;
            doc.OnGetFileImagePreview -= DocGetFileImagePreview;
            doc.OnGetGripPoints -= DocGetGripPoints;
            doc.OnFigureDrawGrips -= DocFigureDrawGrips;
            doc.OnGetSaveFileFilterFormat -= DocGetSaveFileFilterFormat;
            doc.OnIsValidOpenFormat -= DocIsValidOpenFormat;
            doc.OnMoveGripPointsAt -= DocMoveGripPointsAt;
            doc.OnDrawAfter -= DocDrawAfter;
            doc.OnActionDrawOsnap -= DocActionDrawOsnap;
            doc.OnInitBaseAction -= DocInitBaseAction;
            doc.GetPassWord -= DocGetPassWord;
            doc.OnOpenUrl -= DocOpenUrl;
            doc.OnResizeControlWindow -= DocResizeControlWindow;
            doc.OnDrawAfterFigure -= DocDrawAfterFigure;
            doc.OnSaveUnknownFileName -= DocSaveUnknownFileName;
            doc.OnEraseObject -= DocEraseObject;
            doc.OnBeforeOpenDocument -= DocBeforeOpenDocument;
            doc.OnNoFileFind -= DocNoFileFind;
            doc.OnDrawFigure -= DocDrawFigure;
            doc.FilterActionPoint -= DocFilterActionPoint;
            doc.GetDimensionText -= DocGetDimensionText;
            doc.ActionStart -= DocActionStart;
            doc.ActionEnd -= DocActionEnd;
            doc.ActionError -= DocActionError;
        }

        /// <summary>
        /// Makes document the control's document (null lets the current one go): the old one is
        /// let go (UnInitializeDocument); once the control is created the new one is drawn in it
        /// (InitializeDocument).
        /// </summary>
        public void SetActiveDocument(vdDocument document)
        {
            // Setting the current document again does nothing. Without this check the same
            // document would be released and then hooked again, and hosts would get a redundant
            // UnInitializeDocument and InitializeDocument pair.
            if (ReferenceEquals(document, mDocument)) return;
            vdDocument old = mDocument;
            if (old != null)
            {
                // Hosts are told before the forwarders are removed, so the old document's events
                // still reach the control while UnInitializeDocument handlers run.
                if (UnInitializeDocument != null) UnInitializeDocument(old);
                UnhookLayerEvents(old);
                // ActionControl is cleared only when it points at this control, so a document that
                // another control has since taken keeps that control.
                if (ReferenceEquals(old.ActionControl, this)) old.ActionControl = null;
            }
            mDocument = document;
            // With null the control is left with no document and no hooks; EnsureDocument can
            // later restore the component's document.
            if (document == null) return;
            // HookDocument is called only for a document other than mComponent.Document; the
            // component's own document is not passed to it here.
            if (!ReferenceEquals(document, mComponent.Document)) HookDocument(document);
            HookLayerEvents(document);
            // Before the window exists, the method stops once the events are hooked. In that case
            // ActionControl is not set and InitializeDocument is not raised here; OnCreateControl
            // raises InitializeDocument for mDocument when the window is created.
            if (!Created) return;
            document.ActionControl = this;
            if (InitializeDocument != null) InitializeDocument(document);
            // The redraw comes after the InitializeDocument handlers, so anything they change in
            // the document is drawn.
            document.Redraw(true);
        }

        /// <summary>Gives the control its own document again when it has none.</summary>
        public void EnsureDocument()
        {
            // When mComponent.Document is also null, SetActiveDocument receives null while
            // mDocument is null. Its reference-equality check then returns at once and nothing
            // changes.
            if (mDocument == null) SetActiveDocument(mComponent.Document);
        }

        /// <summary>The document is initialized in the control once the control is created, and its
        /// hosts are told of it as of a new document (the frame hands it to its command line).</summary>
        protected override void OnCreateControl()
        {
            // The base handling runs first. After it, the hosts are told in this order:
            // InitializeDocument, then AfterNewDocument, then ControlCreated.
            base.OnCreateControl();
            // This covers a document set while the control had no window, since SetActiveDocument
            // skipped InitializeDocument for it then.
            if (mDocument != null && InitializeDocument != null) InitializeDocument(mDocument);
            if (mDocument != null && AfterNewDocument != null) AfterNewDocument(mDocument);
            // ControlCreated is raised even when the control has no document.
            if (ControlCreated != null) ControlCreated();
        }

        protected override void WndProc(ref Message m)
        {
            // A WindowProc handler gets the message by ref and can change it before the base
            // handling sees it. It cannot stop the message, because base.WndProc runs on every
            // call.
            if (WindowProc != null) WindowProc(ref m);
            base.WndProc(ref m);
        }
    }

    /// <summary>
    /// The input devices of a drawing control besides mouse and keyboard: touch gestures and the
    /// 3D mouse.
    /// </summary>
    public class InputDeviceManager
    {
        /// <summary>
        /// Both input objects are built once per manager and are readonly, so the properties below
        /// always return the same instances.
        /// </summary>
        readonly TouchGestureInput mTouchGesture = new TouchGestureInput();
        readonly SpaceMouseInput mSpaceMouse = new SpaceMouseInput();

        public TouchGestureInput TouchGesture { get { return mTouchGesture; } }
        public SpaceMouseInput SpaceMouse { get { return mSpaceMouse; } }
    }

    /// <summary>Which touch gestures the control acts on (pan, zoom, rotate).</summary>
    public class TouchGestureInput
    {
        /// <summary>
        /// The default is All, so every gesture acts until a host narrows the set through Actions.
        /// </summary>
        MiviTro.Professional.Actions.TouchGestureActions mActions = MiviTro.Professional.Actions.TouchGestureActions.All;

        public MiviTro.Professional.Actions.TouchGestureActions Actions
        {
            get { return mActions; }
            // The value is only stored here; the setter does not check it.
            set { mActions = value; }
        }
    }

    /// <summary>
    /// The 3D mouse (SpaceNavigator). Its driver is the device maker's native library, which is not
    /// to be had here: Open finds no device and leaves the control as it is.
    /// </summary>
    public class SpaceMouseInput
    {
        /// <summary>Opens the device for the application; false when there is no device driver.</summary>
        public bool Open(string applicationName)
        {
            // The result is false on every call, whatever applicationName is, so code that runs
            // only once the device opens is never reached.
            return false;
        }
    }
}
