using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using IxveVo;
using vdControls;

namespace VdProControl
{
    /// <summary>
    /// Event sink interface for COM hosts. The DispId values form the contract with existing hosts,
    /// so changing or reusing one breaks event binding in the host.
    /// </summary>
    [ComVisible(true)]
    [Guid("0CCBF065-69E7-4b84-A1A4-835F11E69C83")]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IVdProControlEvents
    {
		    #region IVdrawEvents Members
		    /// <summary>
		    /// Fired before an entity adds in the document object.
		    /// </summary>
		    /// <param name="entity">The entity that will add in the document object</param>
		    /// <param name="Cancel">Set False to cancel adding the entity</param>
		    [DispId(22)]
		    void AddEntity(vdPrimary entity, ref short Cancel);
		    /// <summary>
		    /// Fired after an entity add in the document, the entity has a valid ID before it add in the document object.
		    /// </summary>
		    /// <param name="entity">The entity that added in the document object</param>
		    [DispId(3410)]
		    void AfterAddEntity(vdPrimary entity);
		    /// <summary>
		    /// Fired after Entity modification
		    /// </summary>
		    /// <param name="Figure">Entity Figure Object</param>
		    /// <param name="ModificationType">Type of modification</param>
		    [DispId(18)]
		    void AfterModify(vdPrimary Figure, string ModificationType);
		    /// <summary>
		    /// Fired after a vdf document is opened
		    /// </summary>
		    [DispId(3008)] //'0x00000BC0
		    void AfterOpenDocument();
		    /// <summary>
		    /// Fired before an entity modification
		    /// </summary>
		    /// <param name="Figure">Entity Figure Object</param>
		    /// <param name="ModificationType">Type of modification</param>
		    /// <param name="newValue">Entity modified value</param>
		    /// <param name="exValue">Entity value before modification</param>
		    /// <param name="Cancel">Set False to cancel modification</param>
		    [DispId(19)]
		    void BeforeModify(vdPrimary Figure, string ModificationType, [MarshalAs(UnmanagedType.Struct)] ref object newValue, [MarshalAs(UnmanagedType.Struct)] ref object exValue, ref short Cancel);
		    /// <summary>
		    /// Fired before a vdf document is opened
		    /// </summary>
		    [DispId(3007)] //'0x00000BBF
		    void BeforeOpenDocument();
		    /// <summary>
		    /// Fired if the currently active behaviour needs to know the Coords type (i.e dynamic input fields are to be created)
		    /// </summary>
		    /// <param name="stype">The type refers to the cursor type</param>
		    /// <param name="x">the x position of the cursor</param>
		    /// <param name="y">the y position of the cursor</param>
		    /// <param name="z">the z position of the cursor</param>
		    /// <param name="NewString">The dynamic prompt string</param>
		    [DispId(15)]
		    void ChangeCoord(short stype, double x, double y, double z, [MarshalAs(UnmanagedType.BStr)] ref string NewString);
		    /// <summary>
		    /// CommandActionDraw
		    /// </summary>
		    /// <param name="Render">Render that used to show last redraw line</param>
		    /// <param name="actionType">Type of action object</param>
		    /// <param name="referencePoint">First picked point</param>
		    /// <param name="currentPoint">current point</param>
		    /// <param name="Cancel">Set False to cancel redrawing the last line</param>
		    [DispId(4019)] //'0x00000FB3
		    void CommandActionDraw(vdRender Render, string actionType, vdxyz referencePoint, vdxyz currentPoint, ref short Cancel);
		    /// <summary>
		    /// Fired while the mouse moves over the drawing, with the cursor position in drawing
		    /// coordinates.
		    /// </summary>
		    [DispId(1)]
		    void CoordMouseMove(double Xpos, double Ypos);
            /// <summary>
            /// Fired once the control has been created, before the host can safely use it.
            /// </summary>
            [DispId(3005)]
            void CreateControl();
		    /// <summary>
		    /// DefaultDimTxt
		    /// </summary>
		    /// <param name="Length">dimension length</param>
		    [DispId(12)]
		    void DefaultDimTxt(double Length, [MarshalAs(UnmanagedType.BStr)] ref string dimText);
		    /// <summary>
		    /// Draw
		    /// </summary>
		    /// <param name="Render">Rendering Object</param>
		    /// <param name="Cancel">Set True to cancel draw event</param>
		    [DispId(4)]
		    void Draw(vdRender Render, ref short Cancel);
		    /// <summary>
		    /// Fired after the drawing has been drawn, with no way to cancel. Use Draw to cancel.
		    /// </summary>
		    [DispId(7)]
		    void DrawAfter(vdRender Render);
		    /// <summary>
		    /// DrawAfterEntity
		    /// </summary>
		    /// <param name="Render">Rendering Object</param>
		    /// <param name="VdEntityObject">Draw the next entity</param>
		    [DispId(6)]
		    void DrawAfterEntity(vdRender Render, vdFigure VdEntityObject);
		    /// <summary>
		    /// DrawBackground
		    /// </summary>
		    /// <param name="Render">Rendering Object</param>
		    /// <param name="Cancel">Set True to cancel draw background</param>
		    [DispId(13)]
		    void DrawBackground(vdRender Render, ref short Cancel);
		    /// <summary>
		    /// Draws the grips as this is being described by the associated entity.
		    /// </summary>
		    /// <param name="VdEntityObject">The vdFigure object that is selected.</param>
		    /// <param name="Render">The rendering object where the grips are going to be drawn</param>
		    /// <param name="Cancel">Set this property to true to indicate that the DoDraw() method must not be called.</param>
		    /// <remarks>The DoDrawGrips()-GripPoints_Upgrade() methods will be called if the MinDrawGrips() method exist</remarks>
		    [DispId(4049)] //'0x00000FD1
		    void DrawGripsEx(vdFigure VdEntityObject, vdRender Render, ref short Cancel);
		    /// <summary>
		    /// Draws the OSnap Marker
		    /// </summary>
		    /// <param name="Render">The VdRender object.</param>
		    /// <param name="OsnapType">One of the vdConstants.VdConstOsnap</param>
		    /// <param name="Cancel">Set this property to true to indicate that the drawing is done by you</param>
		    [DispId(5097)] //'0x000013E9
		    void DrawOsnap(vdRender Render, Int32 OsnapType, ref short Cancel);
		    /// <summary>
		    /// Draws over all
		    /// </summary>
		    /// <param name="Render">Rendering Object</param>
		    /// <param name="Cancel">Set True to cancel event</param>
		    [DispId(5050)] //'0x000013BA
		    void DrawOverAll(vdRender Render, ref short Cancel);
		    /// <summary>
		    /// EntityDraw
		    /// </summary>
		    /// <param name="Render">Rendering Object</param>
		    /// <param name="VdEntityObject">vdFigureObject</param>
		    /// <param name="Cancel">Set True to cancel draw the next entity</param>
		    [DispId(5)]
		    void EntityDraw(vdRender Render, IxveVo.vdFigure VdEntityObject, ref short Cancel);
		    /// <summary>
		    /// Fired before an entity erases in the document object.
		    /// </summary>
		    /// <param name="entity">The entity that will be erased in the document object</param>
		    /// <param name="Cancel">Set False to cancel erasing the entity</param>
		    [DispId(23)]
		    void EraseEntity(vdPrimary entity, ref short Cancel);
		    /// <summary>
		    /// FilterFigure
		    /// </summary>
		    /// <param name="JobId">Active Job ID</param>
		    /// <param name="Figure">VdFigure Object</param>
		    /// <param name="Cancel">Set True to cancel figure event</param>
		    [DispId(17)]
		    void FilterFigure(short JobId, vdFigure Figure, ref short Cancel);
            /// <summary>
            /// The coordinates are passed by reference, so the host can move the picked point
            /// before it is used.
            /// </summary>
            [DispId(3672)]
            void FilterPoint(ref double x, ref double y, ref double z);
    		
            /// <summary>
            /// The host may add to or replace the grip list. Setting Cancel skips the default
            /// grips.
            /// </summary>
            [DispId(4057)] //'0x00000FD9'
            void GetGripPoints(vdFigure VdEntityObject, vdxyzlist Grips, ref short Cancel);
		    /// <summary>
		    /// GetOpenFileFilterFormat
		    /// </summary>
		    /// <param name="FileFilterFormats">File Filters</param>
		    [DispId(5054)] //'0x000013BE
		    void GetOpenFileFilterFormat([MarshalAs(UnmanagedType.BStr)] ref string FileFilterFormats);
		    /// <summary>
		    /// The name and password are passed by reference so the host can supply them. Setting
		    /// Cancel stops the protected drawing from loading.
		    /// </summary>
		    [DispId(5065)] //'0x000013C9
		    void GetPassword([MarshalAs(UnmanagedType.BStr)] ref string drawingName, [MarshalAs(UnmanagedType.BStr)] ref string password, ref short Cancel);
		    /// <summary>
		    /// GetSaveFileFilterFormat
		    /// </summary>
		    /// <param name="FileFilterFormats">File Filters</param>
		    [DispId(5058)] //'0x000013C2
		    void GetSaveFileFilterFormat([MarshalAs(UnmanagedType.BStr)] ref string FileFilterFormats);
		    /// <summary>
		    /// IsValidOpenFormat
		    /// </summary>
		    /// <param name="FileExtension">File extension</param>
		    /// <param name="bvalid">Set True to cancel event</param>
		    [DispId(5055)] //'0x000013BF
		    void IsValidOpenFormat([MarshalAs(UnmanagedType.BStr)] ref string FileExtension, ref bool bvalid);
		    /// <summary>
		    /// JobEnd
		    /// </summary>
		    /// <param name="JobName">Job Name</param>
		    [DispId(9)]
		    void JobEnd(string JobName);
		    /// <summary>
		    /// JobError
		    /// </summary>
		    /// <param name="JobName">Job Name</param>
		    [DispId(10)]
		    void JobError(string JobName);
		    /// <summary>
		    /// JobPrompt
		    /// </summary>
		    /// <param name="promptText">Prompt Text</param>
		    [DispId(11)]
		    void JobPrompt(ref string promptText);
		    /// <summary>
		    /// JobStart
		    /// </summary>
		    /// <param name="JobName">Job Name</param>
		    /// <param name="Cancel">Set True to cancel the job</param>
		    [DispId(8)]
		    void JobStart(string JobName, ref short Cancel);
		    /// <summary>
		    /// Left Mouse Button Down
		    /// </summary>
		    /// <param name="Xpos">The x position of the mouse within the internal vdraw</param>
		    /// <param name="Ypos">The y position of the mouse within the internal vdraw</param>
		    [DispId(3)]
		    void LeftMouseButtonDown(double Xpos, double Ypos);
		    /// <summary>
		    /// Mouse wheel
		    /// </summary>
		    /// <param name="Flags">Code to send the mouse event to the Windows CreateEvent function.</param>
		    /// <param name="Delta">Distance the wheel is rotated.</param>
		    /// <param name="Xpos">The x position of the mouse within the internal vdraw</param>
		    /// <param name="Ypos">The y position of the mouse within the internal vdraw</param>
		    [DispId(16)]
		    void MouseWheel(short Flags, short Delta, double Xpos, double Ypos, ref short Cancel);
		    /// <summary>
		    /// This method ocurs before an entity change it's grip point.
		    /// </summary>
		    /// <param name="VdEntityObject">vdFigure object</param>
		    /// <param name="Indexes">Variant Array of grip point indexes</param>
		    /// <param name="dx">Added value at X coordinate</param>
		    /// <param name="dy">Added value at Y coordinate</param>
		    /// <param name="dz">Added value at Z coordinate</param>
		    /// <param name="Cancel">Set True to cancel event</param>
		    /// <remarks>Use the MouseMove()-MouseDown() events by putting a user defined mousemode action in order to change a grip point with the mouse</remarks>
		    [DispId(4048)] //'0x00000FD0
		    void MoveGripPointsAtEx(vdFigure VdEntityObject, [MarshalAs(UnmanagedType.Struct)] ref object Indexes, double dx, double dy, double dz, ref short Cancel);
		    /// <summary>
		    /// NeedFileConvert
		    /// </summary>
		    /// <param name="IsOpen">True for open dialog.</param>
		    /// <param name="DocumentObject">Document object</param>
		    /// <param name="FileName">File Name</param>
		    /// <param name="success">Set True to succeed file convertion</param>
		    [DispId(5052)] //'0x000013BC
		    void NeedFileConvert(bool IsOpen, vdDocument DocumentObject, string FileName, ref bool success);
		    /// <summary>
		    /// Fixelad an event when an image file or a background associated file is not found
		    /// </summary>
		    /// <param name="FileName">On Input:The original file name that is not found.On Output: The new file name to replace the original one that is not found.</param>
		    /// <param name="retvalue">-2 to cancel to load the file, -1 to show dialog box, else to load images</param>
		    [DispId(20)]
		    void NoFileFind([MarshalAs(UnmanagedType.BStr)] ref string FileName, ref short retvalue);
		    /// <summary>
		    /// it is fixel an event when the α url is pass over or a mouse left button click
		    /// </summary>
		    /// <param name="URLname">the URL of the string to run it in the default browser</param>
		    /// <param name="Cancel">-2 to show a dialog box to open the url in a new browser</param>
		    [DispId(21)]
		    void OpenURL([MarshalAs(UnmanagedType.BStr)] ref string URLname, ref short Cancel);
		    /// <summary>
		    /// ProressBarPercent
		    /// </summary>
		    /// <param name="percent">Percent</param>
		    /// <param name="Cancel">Set True to cancel event</param>
		    [DispId(3009)] //'0x00000BC1
		    void ProgressBarPercent(short percent, ref short Cancel);
		    /// <summary>
		    /// Screen paint (if used)
		    /// </summary>
		    [DispId(4047)] //'0x00000FCF
		    void ScreenPaint();
		    /// <summary>
		    /// Fixelad an event to return the delta of scrolling
		    /// </summary>
		    /// <param name="dx">Delta for Horizontal scroll-in document units</param>
		    /// <param name="dy">Delta for Vertical scroll-in document units</param>
		    /// <param name="Cancel">Set True to cancel event</param>
		    [DispId(24)]
		    void ScrollView(ref double dx, ref double dy, ref short Cancel);
		    /// <summary>
		    /// Determines if the control has change its size
		    /// </summary>
		    /// <param name="cx">Width</param>
		    /// <param name="cy">height</param>
		    /// <param name="Cancel">Set true to cancel change size</param>
		    [DispId(14)]
		    void SizeWindow(short cx, short cy, ref short Cancel);
		    /// <summary>
		    /// Notification for the expiration of a timer you have set by using SetTimer().
		    /// </summary>
		    /// <param name="timerid">Id of the timer you have set using SetTimer()</param>
		    /// <param name="Cancel">Set True to cancel event</param>
		    [DispId(4089)] //'0x00000FF9
		    void Timer(int timerid, ref short Cancel);
		    /// <summary>
		    /// Fired on drop, with the drop position in drawing coordinates. The drop effect here
		    /// is read-only.
		    /// </summary>
		    [DispId(4045)] //'0x00000FCD
		    void VDDragDropEx(vdDataObject DataObject, double Xpos, double Ypos, double ZPos, Int32 DropEffect, ref short Cancel);
		    /// <summary>
		    /// The drop effect is passed by reference on enter and over, so the host decides
		    /// whether a drop is allowed.
		    /// </summary>
		    [DispId(4043)] //'0x00000FCB
		    void VDDragEnterEx(vdDataObject DataObject, double Xpos, double Ypos, double ZPos, ref Int32 DropEffect, ref short Cancel);
		    /// <summary>
		    /// Carries no position and has no cancel flag, because the drag has already left the
		    /// control.
		    /// </summary>
		    [DispId(4046)] //'0x00000FCE
		    void VDDragLeaveEx(vdDataObject DataObject);
		    /// <summary>
		    /// Fired repeatedly while dragging over the control. Keep the handler light.
		    /// </summary>
		    [DispId(4044)] //'0x00000FCC
		    void VDDragOverEx(vdDataObject DataObject, double Xpos, double Ypos, double ZPos, ref Int32 DropEffect, ref short Cancel);
		    #endregion
            /// <summary>
            /// Called when the corresponding property in property Grid changed
            /// </summary>
            /// <param name="propertyName">The name of the changed property right now</param>
            /// <param name="OldValue">The old value of the changed property</param>
            [DispId(6610)] //'0x000019D2
            void PropertyValueChanged(string propertyName, [MarshalAs(UnmanagedType.Struct)] ref object OldValue);
            /// <summary>
            /// Double click event
            /// </summary>
            /// 
            [DispId(6601)]
            void DblClick();

            /// <summary>
            /// KeyDown event
            /// </summary>
            /// <param name="KeyCode">id of the key pressed</param>
            /// <param name="Shift">a combination of shift, control and alt</param>
            /// 
            [DispId(6602)]
            void KeyDown(ref short KeyCode, short Shift);

            /// <summary>
            /// KeyPress event
            /// </summary>
            /// <param name="KeyAscii">Character code corresponding to the key pressed.</param>
            /// 
            [DispId(6603)]
            void KeyPress(ref short KeyAscii);

            /// <summary>
            /// KeyUp event
            /// </summary>
            /// <param name="KeyCode">id of the key pressed</param>
            /// <param name="Shift">a combination of shift, control and alt</param>
            /// 
            [DispId(6604)]
            void KeyUp(ref short KeyCode, short Shift);

            /// <summary>
            /// MouseDown event
            /// </summary>
            /// <param name="Button">the mouse button pressed</param>
            /// <param name="Shift">the flags associated with the event</param>
            /// <param name="x">the position that the mouse button pressed,relative to the container in device units.</param>
            /// <param name="y">the position that the mouse button pressed,relative to the container in device units.</param>
            /// 
            [DispId(6605)]
            void MouseDown(short Button, short Shift, double x, double y);

            /// <summary>
            /// MouseMove event
            /// </summary>
            /// <param name="Button">the mouse button pressed</param>
            /// <param name="Shift">the flags associated with the event</param>
            /// <param name="x">the position of the mouse, relative to the container in device units.</param>
            /// <param name="y">the position of the mouse, relative to the container in device units.</param>
            /// 
            [DispId(6606)]
            void MouseMove( short Button,short Shift, double x, double y);

            /// <summary>
            /// MouseUp event
            /// </summary>
            /// <param name="Button">the mouse button pressed</param>
            /// <param name="Shift">the flags associated with the event</param>
            /// <param name="x">the position of the mouse, relative to the container in device units.</param>
            /// <param name="y">the position of the mouse, relative to the container in device units.</param>
            /// 
            [DispId(6607)]
            void MouseUp(short Button, short Shift, double x, double y);

            /// <summary>
            /// Mouse press during a running job. The job name tells the host which job received it,
            /// and cancel lets the host absorb the press.
            /// </summary>
            [DispId(3000)]
            void JobMouseDown(String JobName, short Button, short Shift, double x, double y, ref short cancel);

            /// <summary>
            /// Key press during a running job, reported as a key code with shift state.
            /// </summary>
            [DispId(3001)]
            void JobKeyDown(String JobName, short KeyCode, short Shift, ref short cancel);

            /// <summary>
            /// Character input during a running job, as a character code.
            /// </summary>
            [DispId(3002)]
            void JobKeyPress(String JobName, short KeyAscii, ref short cancel);

            /// <summary>
            /// Fired on each pass of a running job. Setting cancel lets the host end the loop.
            /// </summary>
            [DispId(3003)]
            void JobLoop(String JobName, ref short cancel);

            /// <summary>
            /// This event occurs after execute command by vdCommandLine
            /// </summary>
            /// <param name="cmdid">id of the corresponding command to run</param>
            /// 
            [DispId(5068)]
            void CommandId(int cmdid);
            /// <summary>
            /// This event occurs when the user executes a command from the command line.
            /// </summary>
            /// <param name="commandname">the text that is typed in the command line</param>
            /// <param name="isDefaultImplemented">if true then the implementation of the method is on the control if false then it is on the caller.</param>
            /// <param name="success">
            /// Applicable if the isDefaultImplemented flag is true.
            /// This flag sets whether or not the command implemented by the caller has been successfully implemented.
            /// In such case return true, if the command has not been implemented then return false.
            /// </param>

            [DispId(6121)]
            void CommandLineExecute(string commandname, bool isDefaultImplemented, ref bool success);

            /// <summary>
            /// Is called when the corresponding PropertyGrid present, indicating the command will be visible.
            /// </summary>
            /// <param name="ComponentTypeName">The string name of the component that is associated with the UI element you have clicked on.</param>
            /// <param name="PropertyName">The string name of the property that is associated with the UI element you have clicked on.<</param>
            /// <param name="isvisible">Sets whether this property will be visible or not.</param>
            [DispId(6123)]
            void FilterVisibilityProperty(string ComponentTypeName, string PropertyName, ref bool isvisible);


            /// <summary>
            /// This event fires when preparing to display items in the attribute table. 
            /// It enables you to make read-only any desired item/attribute, by setting the IsReadOnly property to true.
            /// </summary>
            /// <param name="ComponentTypeName">The string name of the component that is associated with the UI element you have clicked on.</param>
            /// <param name="PropertyName">The string name of the property that is associated with the UI element you have clicked on.<</param>
            /// <param name="isreadonly">Setting this property to true will make the property according to its code read-only.</param>
            [DispId(6124)]
            void FilterReadOnlyProperty(string ComponentTypeName, string PropertyName, ref bool isreadonly);

            /// <summary>
            /// This event occurs when a new GridItem is selected within the PropertyGrid control. 
            /// This situation occurs when changing the currently selected GridItem by any means, including selecting a 
            /// new gridentry with the mouse, changing it by selecting a different object with the drop-down menu in
            /// PropertyGrid control or changing it through code.
            /// </summary>
            /// <param name="oldComponentTypeName">The name of the Component/object of the property that is being replaced </param>
            /// <param name="oldPropertyName">The name of the Property/attribute that is being replaced </param>
            /// <param name="newComponentTypeName">The name of the incoming object</param>
            /// <param name="newPropertyName">The name of the incoming property</param>
            /// <param name="cancel">Canceling the event logic is left to the programmer and must be implemented by the programmer</param>
            [DispId(6125)]
            void SelectedGridItemChanged(string oldComponentTypeName,string oldPropertyName,string newComponentTypeName,string newPropertyName, ref bool cancel);

            /// <summary>
            /// This event occurs when the currently selected object changes, usually when the user selects a different 
            /// object within the current PropertyGrid control and you will need to overwrite this event and enable
            /// that changes work in the program.
            /// </summary>
            /// <param name="newObject">The new current object</param>
            /// <param name="cancel">If you cancel this event, the old object must remain the selected object</param>
            [DispId(6126)]
            void SelectedObjectChange([MarshalAs(UnmanagedType.IDispatch)]object newObject, ref bool cancel);

            /// <summary>
            /// The Action events mirror the Job events with their own DispIds, so the two groups
            /// stay separate for hosts.
            /// </summary>
            [DispId(6210)]
            void ActionMouseDown(string JobName, short Button, short Shift, double x, double y, ref short cancel);

            /// <summary>
            /// Key press during an action, with shift state. Setting cancel stops the default
            /// handling.
            /// </summary>
            [DispId(6211)]
            void ActionKeyDown(string JobName, short KeyCode, short Shift, ref short cancel);

            /// <summary>
            /// Character input during an action. Setting cancel stops the default handling.
            /// </summary>
            [DispId(6212)]
            void ActionKeyPress(string JobName, short KeyAscii, ref short cancel);

            /// <summary>
            /// The argument is a cvdFigureMouseEventArgs wrapper. Setting its Cancel changes the
            /// underlying managed event.
            /// </summary>
            [DispId(7001)]
            void FigureMouseOver(IxveVo.vdDocument sender, IxveVo.vdFigureMouseEventArgs args);
     
    }
}
