// The drawing control that hosts a document (MiviTro.Professional.Control.MiviTroBaseControl). The sources use it in
// vdScrollableControl, vdFramedControl and the VB forms but hold no copy of it: written from those callers. It hands
// its paint, size, mouse, keyboard, focus, drag and idle messages to the active layout of its document (the layout's
// Paint/Resize/Mouse*/Key*/Drag* methods), raises them first as its vd* events (a handler can cancel), and raises
// the document's events again as its own.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Render;

namespace MiviTro.Professional.Control
{
    public partial class MiviTroBaseControl : UserControl
    {
        /// <summary>
        /// Owns the document that the control shows. It is created once in the constructor and
        /// disposed in Dispose.
        /// </summary>
        readonly MiviTro.Professional.Components.vdDocumentComponent mComponent;
        /// <summary>
        /// Holds the component's document. No shown code assigns it again, so every layout call
        /// goes to this same document.
        /// </summary>
        vdDocument mDocument;
        /// <summary>
        /// Keeps the last value set, and the getter returns it when the static method cannot be
        /// found by name.
        /// </summary>
        bool mDisableVdrawDxf;

        public MiviTroBaseControl()
        {
            // With Opaque and AllPaintingInWmPaint the background is never erased, so OnPaint has
            // to cover every pixel itself. Selectable lets the control take focus, so key events
            // reach it.
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.Opaque | ControlStyles.Selectable, true);
            mComponent = new MiviTro.Professional.Components.vdDocumentComponent();
            mDocument = mComponent.Document;
            // Each handler reads the control's event field at the moment it is raised. Handlers
            // added to the control after construction therefore still receive the document's
            // events.
            HookDocument(mDocument);
            HookLayerEvents(mDocument);
        }

        #region Events of the control
        /// <summary>
        /// The mouse, key, drag, resize and double-click events pass a cancel flag by ref, and
        /// setting it true skips the layout's handling. vdPaint, vdGotFocus, vdLostFocus and
        /// vdHandleDestroyed carry no flag and cannot stop the layout.
        /// </summary>
        public event MiviTro.Professional.Control.MouseDownEventHandler vdMouseDown;
        public event MiviTro.Professional.Control.MouseUpEventHandler vdMouseUp;
        public event MiviTro.Professional.Control.MouseMoveEventHandler vdMouseMove;
        public event MiviTro.Professional.Control.MouseWheelEventHandler vdMouseWheel;
        public event MiviTro.Professional.Control.MouseClickEventHandler vdMouseClick;
        public event MiviTro.Professional.Control.MouseDoubleClickEventHandler vdMouseDoubleClick;
        public event MiviTro.Professional.Control.MouseEnterEventHandler vdMouseEnter;
        public event MiviTro.Professional.Control.MouseLeaveEventHandler vdMouseLeave;
        public event MiviTro.Professional.Control.MouseHoverEventHandler vdMouseHover;
        public event MiviTro.Professional.Control.DoubleClickEventHandler vdDoubleClick;
        public event MiviTro.Professional.Control.KeyDownEventHandler vdKeyDown;
        public event MiviTro.Professional.Control.KeyUpEventHandler vdKeyUp;
        public event MiviTro.Professional.Control.KeyPressEventHandler vdKeyPress;
        public event MiviTro.Professional.Control.PaintEventHandler vdPaint;
        public event MiviTro.Professional.Control.ResizeEventHandler vdResize;
        public event MiviTro.Professional.Control.DragDropEventHandler vdDragDrop;
        public event MiviTro.Professional.Control.DragEnterEventHandler vdDragEnter;
        public event MiviTro.Professional.Control.DragLeaveEventHandler vdDragLeave;
        public event MiviTro.Professional.Control.DragOverEventHandler vdDragOver;
        public event MiviTro.Professional.Control.HandleDestroyedEventHandler vdHandleDestroyed;
        public event MiviTro.Professional.Control.GotFocusEventHandler vdGotFocus;
        public event MiviTro.Professional.Control.LostFocusEventHandler vdLostFocus;
        /// <summary>
        /// Raised only after the layout has handled the move. It is not raised when vdMouseMove
        /// cancels or when there is no layout.
        /// </summary>
        public event MiviTro.Professional.Control.MouseMoveAfterEventHandler MouseMoveAfter;
        #endregion

        #region Events of the document, raised again by the control
        public event MiviTro.Professional.Control.AfterNewDocumentEventHandler AfterNewDocument;
        public event MiviTro.Professional.Control.AfterOpenDocumentEventHandler AfterOpenDocument;
        public event MiviTro.Professional.Control.AfterModifyObjectEventHandler AfterModifyObject;
        public event MiviTro.Professional.Control.AfterAddItemEventHandler AfterAddItem;
        public event MiviTro.Professional.Control.ActionLayoutActivatedEventHandler ActionLayoutActivated;
        public event MiviTro.Professional.Control.GripSelectionModifiedEventHandler GripSelectionModified;
        public event MiviTro.Professional.Control.DrawOverAllEventHandler DrawOverAll;
        public event MiviTro.Professional.Control.ScrollEventHandler vdScroll;
        public event MiviTro.Professional.Control.ProgressEventHandler Progress;
        public event MiviTro.Professional.Control.PromptEventHandler Prompt;
        public event Action<object, BaseAction> OnActionMouseMove;
        #endregion

        void HookDocument(vdDocument doc)
        {
            // Every forward passes the document's arguments unchanged and does nothing when the
            // control's event has no handlers.
            doc.OnAfterNewDocument += delegate (object sender) { if (AfterNewDocument != null) AfterNewDocument(sender); };
            doc.OnAfterOpenDocument += delegate (object sender) { if (AfterOpenDocument != null) AfterOpenDocument(sender); };
            doc.OnAfterModifyObject += delegate (object sender, string propertyname) { if (AfterModifyObject != null) AfterModifyObject(sender, propertyname); };
            doc.OnAfterAddItem += delegate (object obj) { if (AfterAddItem != null) AfterAddItem(obj); };
            doc.ActionLayoutActivated += delegate (object sender, vdLayout deactivated, vdLayout activated) { if (ActionLayoutActivated != null) ActionLayoutActivated(sender, deactivated, activated); };
            doc.GripSelectionModified += delegate (object sender, vdLayout layout, vdSelection gripSelection) { if (GripSelectionModified != null) GripSelectionModified(sender, layout, gripSelection); };
            // Cancel, the scroll offsets and the prompt string are passed by ref. A handler on the
            // control can change them, and the document sees the change.
            doc.OnDrawOverAll += delegate (object sender, vdRender render, ref bool cancel) { if (DrawOverAll != null) DrawOverAll(sender, render, ref cancel); };
            doc.OnScroll += delegate (object sender, ref double cx, ref double cy, ref bool cancel) { if (vdScroll != null) vdScroll(sender, ref cx, ref cy, ref cancel); };
            doc.OnPrompt += delegate (object sender, ref string promptstr) { if (Prompt != null) Prompt(sender, ref promptstr); };
            doc.OnActionMouseMove += delegate (object sender, BaseAction action) { if (OnActionMouseMove != null) OnActionMouseMove(sender, action); };
            // Progress comes from the document's meter, not from the document itself.
            doc.MeterProgress.OnProgress += delegate (object sender, long percent, string jobDescription) { if (Progress != null) Progress(sender, percent, jobDescription); };
        }

        /// <summary>The document drawn in this control.</summary>
        [Browsable(false)]
        public vdDocument ActiveDocument { get { return mDocument; } }

        /// <summary>Grips show on the figures the user picks (the document's setting).</summary>
        [DefaultValue(true)]
        public bool EnableAutoGripOn
        {
            // The value has no copy in the control, so reading and writing always go straight to
            // the document.
            get { return mDocument.EnableAutoGripOn; }
            set { mDocument.EnableAutoGripOn = value; }
        }

        /// <summary>On Windows, DXF files go to the native converter instead of the built-in reader: the setting of
        /// vdxFiles.OpenSave in talveRia.dll, reached as the core reaches it (by name).</summary>
        [DefaultValue(false)]
        public bool DisableVdrawDxf
        {
            get
            {
                // The getter looks the static method up by name on every read. If it is found, the
                // library's value wins over the field. Example: set true with no library present,
                // and the getter returns true from the field.
                System.Reflection.MethodInfo get = MiviTro.Serialize.Activator.getDynamicStaticMethod("talveRia.dll", "vdxFiles.OpenSave", "get_DisableVdrawDxf");
                return get != null ? (bool)get.Invoke(null, null) : mDisableVdrawDxf;
            }
            set
            {
                // The field is stored before the lookup, so the fallback getter returns the new
                // value even when the library is absent.
                mDisableVdrawDxf = value;
                System.Reflection.MethodInfo set = MiviTro.Serialize.Activator.getDynamicStaticMethod("talveRia.dll", "vdxFiles.OpenSave", "set_DisableVdrawDxf");
                if (set != null) set.Invoke(null, new object[] { value });
            }
        }

        /// <summary>Redraws the document in the control.</summary>
        public void Redraw() { mDocument.Redraw(true); }

        /// <summary>Paints the control again from the drawn picture.</summary>
        public void ReFresh() { Invalidate(); Update(); }

        /// <summary>Sets the cursor shown over the drawing.</summary>
        public void SetCustomMousePointer(Cursor cursor) { Cursor = cursor; }

        /// <summary>
        /// Read again on every message, so a change of active layout takes effect with the next
        /// message.
        /// </summary>
        vdLayout Layout { get { return mDocument == null ? null : mDocument.ActiveLayOut; } }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            // In the designer the document gets no action control, is not redrawn and does not
            // subscribe to idle.
            if (DesignMode) return;
            // The document gets this control as its action control before the first redraw.
            mDocument.ActionControl = this;
            mDocument.Redraw(true);
            // Application.Idle is static, so this subscription keeps the control reachable. It is
            // removed in OnHandleDestroyed, which keeps a re-created handle from subscribing
            // twice.
            Application.Idle += OnApplicationIdle;
        }

        /// <summary>The layout's actions get their idle call (and, off Windows, the queued command-line strings).</summary>
        void OnApplicationIdle(object sender, EventArgs e)
        {
            if (Layout != null) Layout.OnIdle(this);
        }

        protected override void OnHandleDestroyed(EventArgs e)
        {
            // Unsubscribing first stops idle calls into the layout while the handle goes away.
            Application.Idle -= OnApplicationIdle;
            // This event is raised before the layout hears of the destruction.
            if (vdHandleDestroyed != null) vdHandleDestroyed(e);
            if (!DesignMode && Layout != null) Layout.HandleDestroyed(this, e);
            base.OnHandleDestroyed(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            // Because the Opaque style skips background erasing, the control clears to BackColor
            // itself when nothing else will draw.
            if (DesignMode || Layout == null) { e.Graphics.Clear(BackColor); return; }
            // vdPaint cannot cancel, and the layout paints after it every time.
            if (vdPaint != null) vdPaint(e);
            Layout.Paint(this, e);
        }

        protected override void OnResize(EventArgs e)
        {
            // Calling base first raises the standard Resize event before vdResize.
            base.OnResize(e);
            bool cancel = false;
            if (vdResize != null) vdResize(e, ref cancel);
            // In the designer, or with no layout, the handler returns after the events without
            // resizing anything.
            if (cancel || DesignMode || Layout == null) return;
            Layout.Resize(this);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            // Each input handler follows the same order: base raises the standard event, then the
            // vd event can cancel, then the active layout gets the message.
            base.OnMouseDown(e);
            bool cancel = false;
            if (vdMouseDown != null) vdMouseDown(e, ref cancel);
            if (!cancel && Layout != null) Layout.MouseDown(this, e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            bool cancel = false;
            if (vdMouseUp != null) vdMouseUp(e, ref cancel);
            if (!cancel && Layout != null) Layout.MouseUp(this, e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            bool cancel = false;
            if (vdMouseMove != null) vdMouseMove(e, ref cancel);
            // A cancelled move also skips MouseMoveAfter.
            if (cancel || Layout == null) return;
            Layout.MouseMove(this, e);
            if (MouseMoveAfter != null) MouseMoveAfter(e);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            bool cancel = false;
            if (vdMouseWheel != null) vdMouseWheel(e, ref cancel);
            if (!cancel && Layout != null) Layout.MouseWheel(this, e);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            bool cancel = false;
            if (vdMouseClick != null) vdMouseClick(e, ref cancel);
            if (!cancel && Layout != null) Layout.MouseClick(this, e);
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            bool cancel = false;
            if (vdMouseDoubleClick != null) vdMouseDoubleClick(e, ref cancel);
            if (!cancel && Layout != null) Layout.MouseDoubleClick(this, e);
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            bool cancel = false;
            // Only vdDoubleClick is raised here. The layout gets double clicks through
            // OnMouseDoubleClick.
            if (vdDoubleClick != null) vdDoubleClick(e, ref cancel);
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            base.OnMouseEnter(e);
            bool cancel = false;
            if (vdMouseEnter != null) vdMouseEnter(e, ref cancel);
            if (!cancel && Layout != null) Layout.MouseEnter(this, e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            bool cancel = false;
            if (vdMouseLeave != null) vdMouseLeave(e, ref cancel);
            if (!cancel && Layout != null) Layout.MouseLeave(this, e);
        }

        protected override void OnMouseHover(EventArgs e)
        {
            base.OnMouseHover(e);
            bool cancel = false;
            if (vdMouseHover != null) vdMouseHover(e, ref cancel);
            if (!cancel && Layout != null) Layout.MouseHover(this, e);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            bool cancel = false;
            if (vdKeyDown != null) vdKeyDown(e, ref cancel);
            if (!cancel && Layout != null) Layout.KeyDown(this, e);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);
            bool cancel = false;
            if (vdKeyUp != null) vdKeyUp(e, ref cancel);
            if (!cancel && Layout != null) Layout.KeyUp(this, e);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            bool cancel = false;
            if (vdKeyPress != null) vdKeyPress(e, ref cancel);
            if (!cancel && Layout != null) Layout.KeyPress(this, e);
        }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            // Focus changes cannot be cancelled. The layout is told whenever it exists.
            if (vdGotFocus != null) vdGotFocus(e);
            if (Layout != null) Layout.GotFocus(this, e);
        }

        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);
            if (vdLostFocus != null) vdLostFocus(e);
            if (Layout != null) Layout.LostFocus(this, e);
        }

        protected override void OnDragDrop(DragEventArgs drgevent)
        {
            // The drag handlers follow the same cancel-then-layout order as the mouse handlers.
            base.OnDragDrop(drgevent);
            bool cancel = false;
            if (vdDragDrop != null) vdDragDrop(drgevent, ref cancel);
            if (!cancel && Layout != null) Layout.DragDrop(this, drgevent);
        }

        protected override void OnDragEnter(DragEventArgs drgevent)
        {
            base.OnDragEnter(drgevent);
            bool cancel = false;
            if (vdDragEnter != null) vdDragEnter(drgevent, ref cancel);
            if (!cancel && Layout != null) Layout.DragEnter(this, drgevent);
        }

        protected override void OnDragLeave(EventArgs e)
        {
            base.OnDragLeave(e);
            bool cancel = false;
            if (vdDragLeave != null) vdDragLeave(e, ref cancel);
            if (!cancel && Layout != null) Layout.DragLeave(this, e);
        }

        protected override void OnDragOver(DragEventArgs drgevent)
        {
            base.OnDragOver(drgevent);
            bool cancel = false;
            if (vdDragOver != null) vdDragOver(drgevent, ref cancel);
            if (!cancel && Layout != null) Layout.DragOver(this, drgevent);
        }

        /// <summary>The arrow and tab keys go to the drawing's actions, not to the focus change.</summary>
        protected override bool IsInputKey(Keys keyData)
        {
            // Masking with KeyCode drops the modifier bits, so Shift+Tab or Ctrl+Left also count
            // as input keys. Example: Keys.Shift | Keys.Tab masks to Keys.Tab and returns true.
            switch (keyData & Keys.KeyCode)
            {
                // Escape and Enter are kept as input keys as well, so they also reach the layout's
                // key handlers.
                case Keys.Left: case Keys.Right: case Keys.Up: case Keys.Down: case Keys.Tab: case Keys.Escape: case Keys.Enter:
                    return true;
            }
            // All other keys keep the default UserControl handling.
            return base.IsInputKey(keyData);
        }

        protected override void Dispose(bool disposing)
        {
            // Only a disposing call releases the component, and with it the document. Calls from a
            // finalizer pass false and skip it.
            if (disposing && mComponent != null) mComponent.Dispose();
            base.Dispose(disposing);
        }
    }
}
