/*
 * Declares one delegate per event of the drawing control's event set; parameters passed by ref let
 * a handler send a value back, such as a password, an edited point, a drop effect or a Cancel
 * value.
 */
using System;
using System.Runtime.InteropServices;
using IxveVo;
// These delegates are for Language that not supporting the connection points
namespace VdProControl
{
	/// <summary>
	/// drawingName and password are BSTR refs, so a handler can fill in the password in place;
	/// Cancel is a short that the handler may set.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_GetPasswordEventHandler([MarshalAs(UnmanagedType.BStr)] ref string drawingName ,
		[MarshalAs(UnmanagedType.BStr)] ref string password, ref short Cancel);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_JobPromptEventHandler(ref string promptText);

	/// <summary>
	/// retvalue is a short that the handler writes back for the missing FileName.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_NoFileFindEventHandler([MarshalAs(UnmanagedType.BStr)] ref string FileName ,  ref short retvalue);

	/// <summary>
	/// bvalid is a ref that returns the handler's verdict on FileExtension.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_IsValidOpenFormatEventHandler([MarshalAs(UnmanagedType.BStr)] ref string FileExtension , ref bool bvalid);

	/// <summary>
	/// Unlike its neighbours, FileName here is a plain string with no BStr marshaling, and success
	/// is a bool ref.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_NeedFileConvertEventHandler(bool IsOpen, vdDocument Document, string FileName , ref bool success);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_OpenURLEventHandler([MarshalAs(UnmanagedType.BStr)] ref string URLname ,  ref short Cancel);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_FigureMouseOverEventHandler(vdDocument sender, vdFigureMouseEventArgs args);


	/// <summary>
	/// The job delegates all start with JobName; the start, key, mouse and loop variants add a ref
	/// cancel, while the end and error variants do not.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_JobStartEventHandler(string JobName , ref short Cancel);


	[ComVisible(false)]
	public delegate void _DVdrawEvents_JobKeyDownEventHandler(string JobName,short KeyCode, short Shift, ref short cancel);


	[ComVisible(false)]
	public delegate void _DVdrawEvents_JobKeyPressEventHandler(string JobName, short KeyAscii, ref short cancel);


	/// <summary>
	/// Button and Shift are shorts, as in the plain mouse events, and x and y are doubles.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_JobMouseDownEventHandler(string JobName, short Button, short Shift, double x, double y, ref short cancel);


	[ComVisible(false)]
	public delegate void _DVdrawEvents_JobLoopEventHandler(string JobName, ref short cancel);


	[ComVisible(false)]
	public delegate void _DVdrawEvents_JobEndEventHandler(string JobName);


	[ComVisible(false)]
	public delegate void _DVdrawEvents_JobErrorEventHandler(string JobName);

	/// <summary>
	/// KeyDown and KeyUp pass KeyCode by ref and KeyPress passes KeyAscii by ref, so a handler can
	/// change the key that is reported.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_KeyDownEventHandler(ref short KeyCode, short Shift);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_KeyPressEventHandler(ref short KeyAscii);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_KeyUpEventHandler(ref short KeyCode, short Shift);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_LeftMouseButtonDownEventHandler(double Xpos, double Ypos);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_MouseDownEventHandler(short Button, short Shift, double x, double y);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_MouseMoveEventHandler(short Button, short Shift, double x, double y);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_MouseUpEventHandler(short Button, short Shift, double x, double y);

	/// <summary>
	/// Among the MouseDown, MouseMove, MouseUp and MouseWheel handlers, only the wheel handler has
	/// a Cancel argument.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_MouseWheelEventHandler(short Flags, short Delta, double Xpos, double Ypos, ref short Cancel);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_ScreenPaintEventHandler();

	/// <summary>
	/// dx and dy are refs, so a handler may change the scroll amounts.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_ScrollViewEventHandler(ref double dx , ref double dy, ref short Cancel);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_SizeWindowEventHandler(short cx, short cy, ref short Cancel);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_TimerEventHandler(int timerid, ref short Cancel);

	/// <summary>
	/// DragDrop receives DropEffect by value, DragEnter and DragOver take it by ref so the handler
	/// can set it, and DragLeave gets only the data object.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_VDDragDropExEventHandler(vdDataObject DataObject, double Xpos, double Ypos, double ZPos, VdDropEffect DropEffect, ref short Cancel);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_VDDragEnterExEventHandler(vdDataObject DataObject, double Xpos, double Ypos, double ZPos, ref VdDropEffect DropEffect, ref short Cancel);


	[ComVisible(false)]
	public delegate void _DVdrawEvents_VDDragOverExEventHandler(vdDataObject DataObject, double Xpos, double Ypos, double ZPos, ref VdDropEffect DropEffect, ref short Cancel);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_VDDragLeaveExEventHandler(vdDataObject DataObject);

	/// <summary>
	/// x, y and z are refs, so a handler can replace the point in place.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_FilterPointEventHandler(ref double x, ref double y, ref double z);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_ProgressBarPercentEventHandler(short percent, ref short Cancel);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_FilterFigureEventHandler(short JobID, vdFigure Figure, ref short Cancel);

	/// <summary>
	/// Indexes is marshaled with UnmanagedType.Struct on an object, which makes it a VARIANT for
	/// COM callers.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_MoveGripPointsAtExEventHandler(vdFigure VdEntityObject, [MarshalAs(UnmanagedType.Struct)]ref System.Object Indexes, double dx, double dy, double dz, ref short Cancel);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_GetGripPointsEventHandler(vdFigure VdEntityObject, vdxyzlist Grips, ref short Cancel);

	/// <summary>
	/// FileFilterFormats is a BSTR ref that the handler fills with filter text, and the save
	/// variant below has the same form.
	/// </summary>
	[ComVisible(false)]
	public delegate void _DVdrawEvents_GetOpenFileFilterFormatEventHandler([MarshalAs(UnmanagedType.BStr)] ref string FileFilterFormats);

	[ComVisible(false)]
	public delegate void _DVdrawEvents_GetSaveFileFilterFormatEventHandler([MarshalAs(UnmanagedType.BStr)] ref string FileFilterFormats);
}
