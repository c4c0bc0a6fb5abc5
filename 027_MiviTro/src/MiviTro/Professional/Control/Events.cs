/*
 * Declares the callback signatures the control uses for actions, drawing, document lifecycle,
 * input, selection and file handling. Many end in a ref Boolean cancel that a handler sets to true
 * to veto the step. Others take ref or out strings, points or images so a handler can replace the
 * value the caller goes on with. When several handlers are attached to one multicast delegate,
 * each ref argument reaches the next handler as the previous one left it, and an out argument ends
 * with the last handler's value. Each type carries ComVisible(false), so none of them is exposed
 * through COM.
 */
namespace MiviTro.Professional.Control
{
	using System;
	using System.Runtime.InteropServices;
	
    using MiviTro.Geometry;
	using MiviTro.Professional.vdCollections;
	
    /// <summary>
    /// The action is typed as Object, so a handler must cast it to the action type it expects;
    /// cancel is the only value a handler can pass back.
    /// </summary>
    [ComVisible(false)]
    public delegate void ActionDrawEventHandler(System.Object sender, System.Object action, Boolean isHideMode, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void ActionDrawOsnapEventHandler(System.Object sender, OsnapMode mode, MiviTro.Render.vdRender render, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void ActionEndEventHandler(Object sender, String actionName);

    [ComVisible(false)]
    public delegate void ActionErrorEventHandler(Object sender, String actionName);

    [ComVisible(false)]
    public delegate void ActionJobLoopEventHandler(System.Object sender, System.Object action, ref Boolean cancel);

    /// <summary>
    /// Adds a MessageManager.MSG argument to the ActionJobLoopEventHandler signature; cancel is
    /// still the only ref parameter.
    /// </summary>
    [ComVisible(false)]
    public delegate void ActionJobLoopExEventHandler(System.Object sender, System.Object action, MiviTro.WinMessages.MessageManager.MSG msg, ref Boolean cancel);

    /// <summary>
    /// Of the three action-name callbacks, only this start signature carries cancel. A handler can
    /// stop an action before it runs, but not after it has ended or failed.
    /// </summary>
    [ComVisible(false)]
    public delegate void ActionStartEventHandler(Object sender, String actionName, ref Boolean cancel);

    /// <summary>
    /// Receives both the layout being left and the layout becoming active, so one handler sees the
    /// whole switch.
    /// </summary>
    [ComVisible(false)]
    public delegate void ActionLayoutActivatedEventHandler(Object sender, MiviTro.Professional.vdPrimaries.vdLayout deactivated, MiviTro.Professional.vdPrimaries.vdLayout activated);

    /// <summary>
    /// Unlike AfterAddItemEventHandler below, this signature has a ref Cancel and gets no sender,
    /// only the item itself.
    /// </summary>
    [ComVisible(false)]
    public delegate void AddItemEventHandler(System.Object obj, ref System.Boolean Cancel);

    [ComVisible(false)]
    public delegate void AfterAddItemEventHandler(System.Object obj);

    [ComVisible(false)]
    public delegate void AfterModifyObjectEventHandler(System.Object sender, System.String propertyname);

    [ComVisible(false)]
    public delegate void AfterNewDocumentEventHandler(System.Object sender);

    [ComVisible(false)]
    public delegate void AfterOpenDocumentEventHandler(System.Object sender);
	
    /// <summary>
    /// Receives the property name and the proposed new value along with cancel. The paired
    /// AfterModifyObjectEventHandler gets only the name and cannot cancel.
    /// </summary>
    [ComVisible(false)]
    public delegate void BeforeModifyObjectEventHandler(System.Object sender, System.String propertyname, System.Object newvalue, ref System.Boolean cancel);

    [ComVisible(false)]
    public delegate void BeforeOpenDocumentEventHandler(System.Object sender);

    /// <summary>
    /// Takes no arguments at all, not even a sender.
    /// </summary>
    [ComVisible(false)]
    public delegate void ControlCreatedEventHandler();

    /// <summary>
    /// This input callback and the drag, key and mouse ones below take the WinForms event arguments
    /// and a ref cancel, but no sender. MouseMoveAfterEventHandler is the only mouse signature here
    /// without cancel.
    /// </summary>
    [ComVisible(false)]
    public delegate void DoubleClickEventHandler(EventArgs e, ref System.Boolean cancel);

    [ComVisible(false)]
    public delegate void DragDropEventHandler(System.Windows.Forms.DragEventArgs drgevent, ref System.Boolean cancel);

    [ComVisible(false)]
    public delegate void DragEnterEventHandler(System.Windows.Forms.DragEventArgs drgevent, ref System.Boolean cancel);

    [ComVisible(false)]
    public delegate void DragLeaveEventHandler(EventArgs e, ref System.Boolean cancel);

    [ComVisible(false)]
    public delegate void DragOverEventHandler(System.Windows.Forms.DragEventArgs drgevent, ref System.Boolean cancel);

    [ComVisible(false)]
    public delegate void DrawAfterEventHandler(System.Object sender, MiviTro.Render.vdRender render);

    [ComVisible(false)]
    public delegate void DrawAfterFigureEventHandler(System.Object sender, MiviTro.Render.vdRender render);

    [ComVisible(false)]
    public delegate void DrawBackgroundEventHandler(System.Object sender, MiviTro.Render.vdRender render, ref System.Boolean cancel);

    [ComVisible(false)]
    public delegate void DrawEventHandler(System.Object sender, MiviTro.Render.vdRender render, ref System.Boolean cancel);

    [ComVisible(false)]
    public delegate void DrawFigureEventHandler(System.Object sender, MiviTro.Render.vdRender render, ref System.Boolean cancel);

    [ComVisible(false)]
    public delegate void DrawOverAllEventHandler(System.Object sender, MiviTro.Render.vdRender render, ref System.Boolean cancel);

    [ComVisible(false)]
    public delegate void EraseObjectEventHandler(Object sender,ref Boolean cancel);

    [ComVisible(false)]
    public delegate void FigureDrawGripsEventHandler(System.Object sender, MiviTro.Render.vdRender render, ref System.Boolean cancel);

    /// <summary>
    /// pt is passed by ref, so assigning it replaces the point held in the caller's variable.
    /// </summary>
    [ComVisible(false)]
    public delegate void FilterActionPointEventHandler(System.Object sender, System.Object action,ref gPoint pt);

    [ComVisible(false)]
    public delegate void FilterFigureEventHandler(System.Object sender, MiviTro.Professional.Constants.VdConstFilterFig JobId, MiviTro.Professional.vdPrimaries.vdFigure fig, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void GetDimensionTextEventHandler(System.Object sender, ref System.String newText);

    [ComVisible(false)]
    public delegate void GetGripPointsEventHandler(System.Object sender, gPoints gripPoints, ref System.Boolean cancel);

    /// <summary>
    /// img is an out parameter, so every handler must assign it, even if only to null.
    /// </summary>
    [ComVisible(false)]
    public delegate void GetFileImagePreviewEventHandler(System.Object sender, System.String Filename, out System.Drawing.Image img);

    /// <summary>
    /// The filter string is ref, so a handler can append to or replace the filter it receives;
    /// GetSaveFileFilterFormatEventHandler works the same way.
    /// </summary>
    [ComVisible(false)]
    public delegate void GetOpenFileFilterFormatEventHandler(ref System.String openFilter);
	
    /// <summary>
    /// Both password and cancel are ref: a handler either fills in password for drawingname or sets
    /// cancel.
    /// </summary>
    [ComVisible(false)]
    public delegate void GetPassWordEventHandler(String drawingname, ref String password, ref bool cancel);

    [ComVisible(false)]
    public delegate void GetSaveFileFilterFormatEventHandler(ref System.String saveFilter);

    [ComVisible(false)]
    public delegate void GotFocusEventHandler(EventArgs e);

    [ComVisible(false)]
    public delegate void GripSelectionModifiedEventHandler(object sender, MiviTro.Professional.vdPrimaries.vdLayout layout, MiviTro.Professional.vdCollections.vdSelection gripSelection);

    [ComVisible(false)]
    public delegate void HandleDestroyedEventHandler(EventArgs e);

    /// <summary>
    /// action is ref, so a handler can put a different action object in its place.
    /// </summary>
    [ComVisible(false)]
    public delegate void InitBaseActionEventHandler(System.Object sender, ref System.Object action);
    
    [ComVisible(false)]
    public delegate void InitializeDocumentEventHandler(MiviTro.Professional.vdObjects.vdDocument document);

    [ComVisible(false)]
    public delegate void InvalidatedEventHandler(System.Windows.Forms.InvalidateEventArgs e);

    /// <summary>
    /// success is ref, so it arrives with the caller's current value and a handler may leave it as
    /// it is.
    /// </summary>
    [ComVisible(false)]
    public delegate void IsValidOpenFormatEventHandler(System.Object sender, String extension, ref System.Boolean success);
    
    [ComVisible(false)]
    public delegate void KeyDownEventHandler(System.Windows.Forms.KeyEventArgs e, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void KeyPressEventHandler(System.Windows.Forms.KeyPressEventArgs e, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void KeyUpEventHandler(System.Windows.Forms.KeyEventArgs e, ref Boolean cancel);

    /// <summary>
    /// success is out, so a handler must always assign it. In NoFileFindEventHandler it is ref
    /// instead, and there it can be left untouched.
    /// </summary>
    [ComVisible(false)]
    public delegate void LoadUnknownFileNameEventHandler(Object sender, System.String fileName, out Boolean success);

    [ComVisible(false)]
    public delegate void LostFocusEventHandler(EventArgs e);

    [ComVisible(false)]
    public delegate void MouseClickEventHandler(System.Windows.Forms.MouseEventArgs e, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void MouseDoubleClickEventHandler(System.Windows.Forms.MouseEventArgs e, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void MouseDownEventHandler(System.Windows.Forms.MouseEventArgs e, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void MouseEnterEventHandler(EventArgs e, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void MouseHoverEventHandler(EventArgs e, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void MouseLeaveEventHandler(EventArgs e, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void MouseMoveAfterEventHandler(System.Windows.Forms.MouseEventArgs e);
	
    [ComVisible(false)]
    public delegate void MouseMoveEventHandler(System.Windows.Forms.MouseEventArgs e, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void MouseUpEventHandler(System.Windows.Forms.MouseEventArgs e, ref bool cancel);

    [ComVisible(false)]
    public delegate void MouseWheelEventHandler(System.Windows.Forms.MouseEventArgs e, ref bool cancel);

    /// <summary>
    /// Receives the indexes of the grips being moved and the offsets dx, dy and dz as separate
    /// doubles.
    /// </summary>
    [ComVisible(false)]
    public delegate void MoveGripPointsAtEventHandler(System.Object sender, Int32Array Indexes, Double dx, Double dy, Double dz, ref Boolean cancel);

    /// <summary>
    /// fileName is ref, so a handler can point the caller at another path and report this through
    /// success.
    /// </summary>
    [ComVisible(false)]
    public delegate void NoFileFindEventHandler(object sender, ref System.String fileName, ref System.Boolean success);

    /// <summary>
    /// urlname is ref, so a handler can rewrite the address or set cancel.
    /// </summary>
    [ComVisible(false)]
    public delegate void OpenUrlEventHandler(Object sender, ref System.String urlname, ref bool cancel);
    
    [ComVisible(false)]
    public delegate void PaintEventHandler(System.Windows.Forms.PaintEventArgs e);

    /// <summary>
    /// percent is an Int64 and comes with a free-text job description.
    /// </summary>
    [ComVisible(false)]
    public delegate void ProgressEventHandler(System.Object sender, System.Int64 percent, System.String jobDescription);

    /// <summary>
    /// promptstr is ref, so a handler may replace the prompt text.
    /// </summary>
    [ComVisible(false)]
    public delegate void PromptEventHandler(System.Object sender, ref System.String promptstr);

    /// <summary>
    /// Takes integer sizes cx and cy, while ScrollEventHandler below takes double offsets by ref.
    /// </summary>
    [ComVisible(false)]
    public delegate void ResizeControlWindowEventHandler(Object sender, int cx, int cy, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void ResizeEventHandler(EventArgs e, ref bool cancel);

    [ComVisible(false)]
    public delegate void SaveUnknownFileNameEventHandler(object sender, System.String fileName, out bool success);

    /// <summary>
    /// cx and cy are ref, so a handler can change the scroll amounts instead of cancelling.
    /// </summary>
    [ComVisible(false)]
    public delegate void ScrollEventHandler(System.Object sender, ref Double cx, ref Double cy, ref Boolean cancel);
	
    /// <summary>
    /// Of the three selection-collection callbacks, only adding an item can be cancelled.
    /// </summary>
    [ComVisible(false)]
    public delegate void SelectionsAddItemEventHandler(vdSelections sender, vdSelection item, ref Boolean cancel);

    [ComVisible(false)]
    public delegate void SelectionsRemoveAllItemsEventHandler(vdSelections sender);

    [ComVisible(false)]
    public delegate void SelectionsRemoveItemEventHandler(vdSelections sender, vdSelection item);

    [ComVisible(false)]
    public delegate void TimerEventHandler(object sender);

    [ComVisible(false)]
    public delegate void UnInitializeDocumentEventHandler(MiviTro.Professional.vdObjects.vdDocument document);
    
    /// <summary>
    /// m is passed by ref, so a handler can change fields such as Result on the caller's Message.
    /// </summary>
    [ComVisible(false)]
    public delegate void WindowProcEventHandler(ref System.Windows.Forms.Message m);
}
