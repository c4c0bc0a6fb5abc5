using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Linq;
using System.Resources;
using System.Runtime.InteropServices;

namespace VdProControl;

/// <summary>
/// The dispatch interface of the VdPro ActiveX control, exposed to COM consumers and to .NET code that needs
/// late-bound access to the control.
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
[Guid("4A012E1F-895E-4E77-9F7F-14F582210C16")]
public interface _DVdraw
{
    // ---------------------------------------------------------------------
    // Ruler properties (DispIds 6114..6120)
    // ---------------------------------------------------------------------

    /// <summary>
    /// Gets or sets whether the on screen ruler is visible.
    /// </summary>
    [DispId(6114)] bool RulerIsVisible { get; set; }

    /// <summary>
    /// Gets or sets whether the ruler values are expressed in millimetres.
    /// </summary>
    [DispId(6115)] bool RulerIsInMillimeters { get; set; }

    /// <summary>
    /// Gets or sets a Boolean value which determines whether the ruler is calculated in paper space or in
    /// model space.
    /// </summary>
    [DispId(6116)] bool RulerIsModelInPrinterPaper { get; set; }

    /// <summary>
    /// Gets or sets the background colour of the ruler as a string.
    /// </summary>
    [DispId(6117)] string RulerBackColor { get; set; }

    /// <summary>
    /// Returns the underlying <see cref="vdScrollableControl.vdScrollableControl.vdRuler"/> object.
    /// </summary>
    [DispId(6120)] vdScrollableControl.vdScrollableControl.vdRuler RulerObject { get; }

    // ---------------------------------------------------------------------
    // Property grid (Grid_*) (DispIds 6104..6108)
    // ---------------------------------------------------------------------

    /// <summary>
    /// Refreshes the property grid that is bound to the control.
    /// </summary>
    [DispId(6104)] void Grid_Refresh();

    /// <summary>
    /// Gets or sets the object currently bound to the property grid.
    /// </summary>
    [DispId(6105)] object Grid_SelectedObject { get; set; }

    /// <summary>
    /// Removes the entire contents of the property grid.
    /// </summary>
    [DispId(6106)] void Grid_Clear();

    /// <summary>
    /// Gets or sets the font that the property grid uses, as a string.
    /// </summary>
    [DispId(6107)] string Grid_Font { get; set; }

    /// <summary>
    /// Gets or sets a Boolean value which determines whether the contents of the property grid are
    /// read only.
    /// </summary>
    [DispId(6108)] bool Grid_ReadOnly { get; set; }

    // ---------------------------------------------------------------------
    // Status bar and display options
    // ---------------------------------------------------------------------

    /// <summary>
    /// Gets or sets a Boolean value which determines whether the status bar is visible.
    /// </summary>
    [DispId(5)] bool StatusBar { get; set; }

    /// <summary>
    /// Gets or sets a Boolean value which determines whether the status bar paper button is visible.
    /// </summary>
    [DispId(6103)] bool StatusBarPaper { get; set; }

    /// <summary>
    /// Gets or sets a Boolean value which determines whether the status bar popup menu button is visible.
    /// </summary>
    [DispId(6102)] bool StatusBarMenu { get; set; }

    /// <summary>
    /// Gets or sets a Boolean value which determines whether the OSnap status bar button is visible.
    /// </summary>
    [DispId(16)] bool StatusBarOptionOsnap { get; set; }

    /// <summary>
    /// Gets or sets a Boolean value which determines whether the SPreview status bar button is visible.
    /// </summary>
    [DispId(120001)] bool StatusBarOptionSPreview { get; set; }

    /// <summary>
    /// Gets or sets which frames the control displays.
    /// </summary>
    [DispId(6100)] FrameDisplay DisplayFrames { get; set; }

    /// <summary>
    /// Gets or sets a Boolean value which determines whether grips are shown automatically.
    /// </summary>
    [DispId(6101)] bool EnableAutoGripOn { get; set; }

    /// <summary>
    /// Late-bound callers bind by DispId rather than by name, so changing any DispId in this
    /// interface breaks existing hosts even when the member name stays the same.
    /// </summary>
    [DispId(30)] int ActionValidates { get; set; }

    /// <summary>
    /// Gets the document object of the control, typed as the IxveVo document wrapper. Because the
    /// interface is IDispatch-only, hosts reach its members through late binding.
    /// </summary>
    [DispId(9)] IxveVo.vdDocument ActiveDocument { get; }

    // ---------------------------------------------------------------------
    // Core view properties (selected members)
    // ---------------------------------------------------------------------

    /// <summary>
    /// Gets the <see cref="IxveVo.vdActions"/> sub-object of the control.
    /// </summary>
    [DispId(4098)] IxveVo.vdActions Actions { get; }

    /// <summary>
    /// The value is typed as object, so COM passes it as a VARIANT and the control receives
    /// whatever type the host puts in it.
    /// </summary>
    [DispId(28)] object AltTTFFont { get; set; }

    [DispId(5037)] bool BackupOnSave { get; set; }

    /// <summary>
    /// The border style is a plain int and not an enum, so the interface does not limit which
    /// values a host may pass.
    /// </summary>
    [DispId(4042)] int BorderStyle { get; set; }

    /// <summary>
    /// This property is read-only. The command object is always obtained from the control and never
    /// assigned by the host.
    /// </summary>
    [DispId(10)] IxveVo.vdCommand CommandAction { get; }

    /// <summary>
    /// Size properties such as this one are declared as short, so COM hosts exchange them as 16-bit
    /// integers. A value outside the short range cannot be passed through this contract.
    /// </summary>
    [DispId(3)] short CrossSize { get; set; }

    /// <summary>
    /// Colours in this interface are passed as strings, like RulerBackColor and GripColor. The
    /// popup colours further down are passed as ints instead, so the two groups are not
    /// interchangeable.
    /// </summary>
    [DispId(5064)] string CursorColor { get; set; }

    /// <summary>
    /// The cursor position comes back as a VARIANT (object). Callers have to inspect or cast the
    /// result, because the point type is not fixed by this declaration.
    /// </summary>
    [DispId(4097)] object CursorPos { get; }

    /// <summary>
    /// Declared as int. The interface itself sets no upper or lower bound on the resolution.
    /// </summary>
    [DispId(32)] int CurveResolution { get; set; }

    /// <summary>
    /// The code page is exchanged as a string, not as a numeric code page id.
    /// </summary>
    [DispId(25)] string DwgCodePage { get; set; }

    [DispId(12)] bool EnableProgressBar { get; set; }

    [DispId(34)] bool EnableToolTips { get; set; }

    [DispId(35)] bool EnableURLs { get; set; }

    /// <summary>
    /// This is a property-style switch. FreezeDrawEvents, FreezeEntityEvents and FreezeEvents below
    /// are the method-style ways to suppress events.
    /// </summary>
    [DispId(5118)] bool FreezeDrawEntityEvents { get; set; }

    [DispId(23)] string GripColor { get; set; }

    [DispId(22)] short GripSize { get; set; }

    /// <summary>
    /// ComAliasName marks this int as an OLE_HANDLE, so type-library consumers see a window handle
    /// type. Managed callers still receive a 32-bit int.
    /// </summary>
    [DispId(7)][ComAliasName("stdole.OLE_HANDLE")] int hWndView { get; }

    [DispId(4005)] int IMGSaveSize { get; set; }

    /// <summary>
    /// This is a plain read-write string that the host can set or get through the same DispId.
    /// </summary>
    [DispId(21)] string LicVAL { get; set; }

    /// <summary>
    /// Typed as object so the icon can cross COM as a VARIANT. MouseIconFile is the path-based
    /// alternative.
    /// </summary>
    [DispId(19)] object MouseIcon { get; set; }

    [DispId(4119)] string MouseIconFile { get; set; }

    /// <summary>
    /// The mouse pointer is typed with a IxveVo enum, so only values from that enum are meaningful
    /// to typed callers. Late-bound callers can still pass any integer.
    /// </summary>
    [DispId(17)] IxveVo.VdConstMouse MousePointer { get; set; }

    [DispId(1300)] string OSnapColor { get; set; }

    [DispId(1301)] short OSnapSize { get; set; }

    /// <summary>
    /// Read-only. The palette object is owned by the control, and hosts change colours through it
    /// or through the colour-index methods below.
    /// </summary>
    [DispId(4095)] IxveVo.vdPalette Palette { get; }

    [DispId(31)] IxveVo.VdConstPenCaps PenCaps { get; set; }

    /// <summary>
    /// Declared as short, like GripSize and CrossSize.
    /// </summary>
    [DispId(2)] short PickSize { get; set; }

    /// <summary>
    /// Exchanged as a string path.
    /// </summary>
    [DispId(6)] string PropFileName { get; set; }

    /// <summary>
    /// Render and ScreenRender are separate read-only accessors with different DispIds. Both return
    /// the IxveVo render type.
    /// </summary>
    [DispId(4018)] IxveVo.vdRender Render { get; }

    [DispId(5063)] string RubberBandColor { get; set; }

    [DispId(4092)] IxveVo.vdRender ScreenRender { get; }

    /// <summary>
    /// This is a short, not a bool, so it can hold more than the two states an on/off flag would
    /// allow.
    /// </summary>
    [DispId(4)] short ScrollBar { get; set; }

    /// <summary>
    /// Typed with the IxveVo UCS icon enum, not a bool.
    /// </summary>
    [DispId(4006)] IxveVo.VdConstUCSIcon ShowWCSAxis { get; set; }

    /// <summary>
    /// This, Ortho and Snap sit with the other StatusBarOption members but use low DispIds (14, 15,
    /// 24). Hosts bind them by those numbers.
    /// </summary>
    [DispId(14)] bool StatusBarOptionGrid { get; set; }

    [DispId(15)] bool StatusBarOptionOrtho { get; set; }

    [DispId(24)] bool StatusBarOptionSnap { get; set; }

    /// <summary>
    /// Declared as bool, so it is a plain on/off switch for hosts.
    /// </summary>
    [DispId(20)] bool UndoMode { get; set; }

    [DispId(11)] IxveVo.vdUtility Utility { get; }

    /// <summary>
    /// A string property in both directions.
    /// </summary>
    [DispId(29)] string VdrawRes { get; set; }

    /// <summary>
    /// The name is lower-case and get-only. Late-bound callers that match case-sensitively must use
    /// this exact spelling.
    /// </summary>
    [DispId(4007)] string version { get; }

    /// <summary>
    /// Returns a IxveVo data object, the same type used by the drag-drop events, so one handler
    /// can process clipboard and drop data.
    /// </summary>
    [DispId(6011)] IxveVo.vdDataObject GetClipboardDataObject();

    // ---------------------------------------------------------------------
    // Selected methods
    // ---------------------------------------------------------------------

    [DispId(-552)] void AboutBox();

    /// <summary>
    /// Attaches a texture file as the material with the given id.
    /// </summary>
    /// <param name="FileName">The path of the file to use as the material texture.</param>
    /// <param name="ID">The numeric id that should be associated with the material.</param>
    /// <returns>Returns <c>true</c> when the texture was attached successfully; otherwise <c>false</c>.</returns>
    [DispId(49)] bool AttachMaterial(string FileName, short ID);

    /// <summary>
    /// Cleans up memory allocated by the control.
    /// </summary>
    [DispId(6010)] void CleanUp();

    /// <summary>
    /// The return value is marshalled explicitly as IDispatch, so COM hosts get a late-bindable
    /// object whatever its runtime type. The object type is chosen through the IxveVo enum.
    /// </summary>
    [DispId(4100)][return: MarshalAs(UnmanagedType.IDispatch)] object CreateInstance(IxveVo.VdConstObjectType ObjectType);

    /// <summary>
    /// Also returned as IDispatch. The figure type is selected by name, so an unknown name is
    /// resolved by the control.
    /// </summary>
    [DispId(46)][return: MarshalAs(UnmanagedType.IDispatch)] object CreateNewVdFigure(string FigureName);

    /// <summary>
    /// This pairs with AttachMaterial. The material id is a short, so only 16-bit ids can be
    /// attached or detached.
    /// </summary>
    [DispId(48)] bool DetachMaterial(short ID);

    /// <summary>
    /// A method on the control that hosts call by DispId 320.
    /// </summary>
    [DispId(320)] void DoEvents();

    /// <summary>
    /// The entity is marshalled as IDispatch. UpdateBoundRect is a short used as a flag, following
    /// the COM convention of numeric Booleans.
    /// </summary>
    [DispId(40)] bool DrawEntity([MarshalAs(UnmanagedType.IDispatch)] object entity, short UpdateBoundRect);

    /// <summary>
    /// FreezeDrawEvents and FreezeEntityEvents take a short flag, while FreezeEvents below takes a
    /// bool. Callers must pass the matching type for each.
    /// </summary>
    [DispId(3403)] void FreezeDrawEvents(short bFreeze);

    [DispId(3404)] void FreezeEntityEvents(short bFreeze);

    [DispId(4084)] void FreezeEvents(bool bFreeze);

    /// <summary>
    /// The spelling "Trasparency" is part of the contract. Renaming the method changes its name in
    /// the type library, so it stays as written, matching SetColorTrasparency.
    /// </summary>
    [DispId(3611)] double GetColorTrasparency(short Index);

    [DispId(51)] double GetMaterialScale(short ID);

    /// <summary>
    /// The second argument is the value returned when the section holds nothing. This method pairs
    /// with WriteUserValue.
    /// </summary>
    [DispId(4063)] string GetUserValue(string SectionName, string defaultValue);

    [DispId(44)] bool IsValidVDObject([MarshalAs(UnmanagedType.IDispatch)] object Object);

    /// <summary>
    /// The timer id must match the one given to SetTimer. Each tick is raised through the Timer
    /// event with that id.
    /// </summary>
    [DispId(4088)] void KillTimer(int timerid);

    /// <summary>
    /// Points cross as VARIANTs in both directions. VdViewToPixel is the reverse conversion.
    /// </summary>
    [DispId(41)] object PixelToVdView(object PixPoint);

    /// <summary>
    /// Returns a bool, so the host learns whether the command string was accepted. PostCommandId
    /// posts by numeric id instead.
    /// </summary>
    [DispId(47)] bool PostCommandString(string String);

    [DispId(39)] bool Prompt(string String);

    /// <summary>
    /// Redraw and ReFresh are separate members with their own DispIds (36 and 4077). Hosts must not
    /// treat them as aliases.
    /// </summary>
    [DispId(36)] void Redraw();

    [DispId(4077)] void ReFresh();

    [DispId(38)] void ResetScrollPosition();

    /// <summary>
    /// All colour components and the index are shorts. The bool result reports whether the index
    /// was set.
    /// </summary>
    [DispId(45)] bool RGBToVdColorIndex(short RedValue, short GreenValue, short BlueValue, short Index);

    /// <summary>
    /// The offsets are doubles. The ScrollView event exposes the same dx and dy by reference, so
    /// handlers can alter or cancel a scroll.
    /// </summary>
    [DispId(3405)] void Scroll(double dx, double dy);

    [DispId(3610)] bool SetColorTrasparency(short Index, double Value);

    /// <summary>
    /// Position is an int index into the parameters of the event currently being raised.
    /// </summary>
    [DispId(3001)] void SetEventParamValue(int Position, string Value);

    [DispId(50)] bool SetMaterialScale(short ID, double Scale);

    /// <summary>
    /// Percent is a double here, but the ProgressBarPercent event reports a short percent.
    /// </summary>
    [DispId(300)] void SetProgressBarPercent(double percent);

    /// <summary>
    /// The milliseconds value is an int. Ticks arrive through the Timer event until KillTimer is
    /// called with the same id.
    /// </summary>
    [DispId(4087)] void SetTimer(int timerid, int milliseconds);

    /// <summary>
    /// The window handle is passed as a plain int.
    /// </summary>
    [DispId(37)] void SizeToContent(int WindowHandle);

    /// <summary>
    /// Returns the colour as a single int, the inverse of RGBToVdColorIndex.
    /// </summary>
    [DispId(43)] int VdColorIndexToRGB(short Index);

    /// <summary>
    /// ShowCmd is an int that is passed through as the Windows show-window command.
    /// </summary>
    [DispId(5053)] bool VdShellExecute(string Operation, string ApplicationName, string Parameters, int ShowCmd);

    [DispId(42)] object VdViewToPixel(object VdViewPoint);

    /// <summary>
    /// This is the write side of GetUserValue and uses the same section name.
    /// </summary>
    [DispId(4064)] bool WriteUserValue(string SectionName, string Value);

    /// <summary>
    /// CommandId events carry the same kind of int id.
    /// </summary>
    [DispId(5069)] void PostCommandId(int cmdid);

    /// <summary>
    /// This registers an event sink object directly, as an alternative to connection-point
    /// subscription.
    /// </summary>
    [DispId(6111)] void SetInterfaceEvents(IVdProControlEvents IObj);

    /// <summary>
    /// Takes the whole command line as one string, command name and arguments together.
    /// </summary>
    [DispId(6112)] void ExecuteCommandEx(string fullcommandline);

    /// <summary>
    /// The popup members occupy the 7002..7010 DispId block.
    /// </summary>
    [DispId(7002)] bool EnablePopupForm { get; set; }

    /// <summary>
    /// Style is an int, so font style flags are passed as a combined integer.
    /// </summary>
    [DispId(7003)] void SetPopupFormFont(string name, int size, int style);

    /// <summary>
    /// Popup colours are ints, not colour strings like the other colour properties.
    /// </summary>
    [DispId(7004)] int PopuphighlightColor { get; set; }

    [DispId(7005)] int PopupBackColor { get; set; }

    [DispId(7006)] int PopupFormWidth { get; set; }

    /// <summary>
    /// An int count of commands shown in the popup.
    /// </summary>
    [DispId(7007)] int MaxNumberOfCommandsShown { get; set; }

    [DispId(7008)] bool PopupFormShowIcons { get; set; }

    [DispId(7009)] bool ShowPopupFormPerigram { get; set; }

    /// <summary>
    /// Enabled has its own DispId (7010) here, so it does not bind through the standard COM enabled
    /// DispId.
    /// </summary>
    [DispId(7010)] bool Enabled { get; set; }

    /// <summary>
    /// A method on the control that hosts call by DispId 7011.
    /// </summary>
    [DispId(7011)] void EnsureDocument();

    /// <summary>
    /// This member and the next two use DispIds of five or more digits, such as 70141 and 80012.
    /// </summary>
    [DispId(70141)] MiviTro.Professional.Actions.TouchGestureActions GestureActions { get; set; }

    [DispId(70142)] void OpenSpaceMouseNavigator(string ApplicationName);

    /// <summary>
    /// The type is a nested enum on the managed document class, so COM hosts need that assembly's
    /// type library to see the enum values.
    /// </summary>
    [DispId(80012)] MiviTro.Professional.vdObjects.vdDocument.MouseLogicEnum MouseLogic { get; set; }

    /// <summary>
    /// Gets this object's Native VdGrid View Object.
    /// </summary>
    [DispId(80581)] vdPropertyGrid.IvdPropertyGrid Grid { get; }

    /// <summary>
    /// Gets the command line object associated with the control.
    /// </summary>
    MiviTro.Professional.vdCommandLine.vdCommandLine CommandLine { get; }

    /// <summary>
    /// This member and SetFocus have no DispId attribute. Their dispatch ids are assigned
    /// automatically, so adding members before them can change those ids.
    /// </summary>
    int FocusedHandle { get; }

    /// <summary>
    /// Sets focus to the proper window based on the focused handle.
    /// </summary>
    void SetFocus();
}

// ---------------------------------------------------------------------------
// Event source interface
// ---------------------------------------------------------------------------

/// <summary>
/// Event source interface for the VdPro ActiveX control. Clients subscribe to events on this interface to
/// receive notifications from the control (mouse, keyboard, drawing, command line, document loading,
/// rendering, etc.).
/// </summary>
[ComVisible(true)]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
[Guid("2EFE4A0A-62BA-4D43-B74B-EA7BE9481C4E")]
public interface _DVdrawEvents
{
    // ---- Document / drawing events ----

    /// <summary>
    /// Raised before an entity is added to the document.
    /// </summary>
    [DispId(22)] void AddEntity(IxveVo.vdPrimary entity, ref short Cancel);

    /// <summary>
    /// Raised after an entity has been added to the document.
    /// </summary>
    [DispId(3410)] void AfterAddEntity(IxveVo.vdPrimary entity);

    /// <summary>
    /// Raised after an entity has been modified.
    /// </summary>
    [DispId(18)] void AfterModify(IxveVo.vdPrimary Figure, string ModificationType);

    /// <summary>
    /// Raised after a document has been opened.
    /// </summary>
    [DispId(3008)] void AfterOpenDocument();

    /// <summary>
    /// Raised before an entity is modified.
    /// </summary>
    [DispId(19)] void BeforeModify(IxveVo.vdPrimary Figure, string ModificationType,
        [MarshalAs(UnmanagedType.Struct)] ref object newValue,
        [MarshalAs(UnmanagedType.Struct)] ref object exValue,
        ref short Cancel);

    /// <summary>
    /// Raised before a document is opened.
    /// </summary>
    [DispId(3007)] void BeforeOpenDocument();

    /// <summary>
    /// Raised when a coordinate is formatted as a string.
    /// </summary>
    [DispId(15)] void ChangeCoord(short stype, double x, double y, double z, [MarshalAs(UnmanagedType.BStr)] ref string NewString);

    /// <summary>
    /// Raised when a command action draws.
    /// </summary>
    [DispId(4019)] void CommandActionDraw(IxveVo.vdRender Render, string actionType, IxveVo.vdxyz referencePoint, IxveVo.vdxyz currentPoint, ref short Cancel);

    /// <summary>
    /// Raised when the mouse moves over the control.
    /// </summary>
    [DispId(1)] void CoordMouseMove(double Xpos, double Ypos);

    /// <summary>
    /// Raised when the control is created.
    /// </summary>
    [DispId(3005)] void CreateControl();

    /// <summary>
    /// Raised when the dimension text needs to be evaluated.
    /// </summary>
    [DispId(12)] void DefaultDimTxt(double Length, [MarshalAs(UnmanagedType.BStr)] ref string dimText);

    /// <summary>
    /// Raised when the control starts drawing.
    /// </summary>
    [DispId(4)] void Draw(IxveVo.vdRender Render, ref short Cancel);

    /// <summary>
    /// Raised after the draw phase has finished.
    /// </summary>
    [DispId(7)] void DrawAfter(IxveVo.vdRender Render);

    /// <summary>
    /// Raised after a single entity has been drawn.
    /// </summary>
    [DispId(6)] void DrawAfterEntity(IxveVo.vdRender Render, IxveVo.vdFigure VdEntityObject);

    /// <summary>
    /// Raised while the background of the control is being drawn.
    /// </summary>
    [DispId(13)] void DrawBackground(IxveVo.vdRender Render, ref short Cancel);

    /// <summary>
    /// Raised when the grip points of an entity need to be drawn.
    /// </summary>
    [DispId(4049)] void DrawGripsEx(IxveVo.vdFigure VdEntityObject, IxveVo.vdRender Render, ref short Cancel);

    /// <summary>
    /// Raised when an OSnap should be drawn on the screen.
    /// </summary>
    [DispId(5097)] void DrawOsnap(IxveVo.vdRender Render, IxveVo.VdConstOsnap OsnapType, ref short Cancel);

    /// <summary>
    /// Raised on the top most draw phase.
    /// </summary>
    [DispId(5050)] void DrawOverAll(IxveVo.vdRender Render, ref short Cancel);

    /// <summary>
    /// Raised when an entity is drawn.
    /// </summary>
    /// <param name="Render">The render object of the current draw pass.</param>
    /// <param name="VdEntityObject">The entity that is being drawn.</param>
    /// <param name="Cancel">Cancel flag for drawing the current entity.</param>
    [DispId(5)] void EntityDraw(IxveVo.vdRender Render, IxveVo.vdFigure VdEntityObject, ref short Cancel);

    /// <summary>
    /// Raised before an entity is removed from the drawing.
    /// </summary>
    [DispId(23)] void EraseEntity(IxveVo.vdPrimary entity, ref short Cancel);

    /// <summary>
    /// Raised when a figure must be filtered.
    /// </summary>
    [DispId(17)] void FilterFigure(short JobId, IxveVo.vdFigure Figure, ref short Cancel);

    /// <summary>
    /// Raised when a 3d point needs to be filtered.
    /// </summary>
    [DispId(3672)] void FilterPoint(ref double x, ref double y, ref double z);

    /// <summary>
    /// Raised when the grip points of an entity are requested.
    /// </summary>
    [DispId(4057)] void GetGripPoints(IxveVo.vdFigure VdEntityObject, IxveVo.vdxyzlist Grips, ref short Cancel);

    /// <summary>
    /// Raised so the host can supply the filter formats of the open file dialog.
    /// </summary>
    [DispId(5054)] void GetOpenFileFilterFormat([MarshalAs(UnmanagedType.BStr)] ref string FileFilterFormats);

    /// <summary>
    /// Raised when the host needs to supply a password to open a drawing.
    /// </summary>
    [DispId(5065)] void GetPassword([MarshalAs(UnmanagedType.BStr)] ref string drawingName, [MarshalAs(UnmanagedType.BStr)] ref string password, ref short Cancel);

    /// <summary>
    /// Raised so the host can supply the filter formats of the save file dialog.
    /// </summary>
    [DispId(5058)] void GetSaveFileFilterFormat([MarshalAs(UnmanagedType.BStr)] ref string FileFilterFormats);

    /// <summary>
    /// Raised when validation of the file extension is requested.
    /// </summary>
    [DispId(5055)] void IsValidOpenFormat([MarshalAs(UnmanagedType.BStr)] ref string FileExtension, ref bool bvalid);

    /// <summary>
    /// Raised when a job has finished execution.
    /// </summary>
    [DispId(9)] void JobEnd(string JobName);

    /// <summary>
    /// Raised when a job reports an error.
    /// </summary>
    [DispId(10)] void JobError(string JobName);

    /// <summary>
    /// Raised when a job wants to display a prompt text.
    /// </summary>
    [DispId(11)] void JobPrompt(ref string promptText);

    /// <summary>
    /// Raised when a job has been started.
    /// </summary>
    [DispId(8)] void JobStart(string JobName, ref short Cancel);

    /// <summary>
    /// Raised on the left mouse button down event.
    /// </summary>
    [DispId(3)] void LeftMouseButtonDown(double Xpos, double Ypos);

    /// <summary>
    /// Raised when the user spins the mouse wheel.
    /// </summary>
    [DispId(16)] void MouseWheel(short Flags, short Delta, double Xpos, double Ypos, ref short Cancel);

    /// <summary>
    /// Raised when grip points need to be moved by an offset.
    /// </summary>
    [DispId(4048)] void MoveGripPointsAtEx(IxveVo.vdFigure VdEntityObject, [MarshalAs(UnmanagedType.Struct)] ref object Indexes, double dx, double dy, double dz, ref short Cancel);

    /// <summary>
    /// Raised when a drawing file needs to be converted.
    /// </summary>
    [DispId(5052)] void NeedFileConvert(bool IsOpen, IxveVo.vdDocument DocumentObject, string FileName, ref bool success);

    /// <summary>
    /// Raised when a drawing file is not found so the host can supply an alternative file name.
    /// </summary>
    [DispId(20)] void NoFileFind([MarshalAs(UnmanagedType.BStr)] ref string FileName, ref short retvalue);

    /// <summary>
    /// Raised when the host should open a URL.
    /// </summary>
    [DispId(21)] void OpenURL([MarshalAs(UnmanagedType.BStr)] ref string URLname, ref short Cancel);

    /// <summary>
    /// Raised when the control updates the current progress bar percent value.
    /// </summary>
    [DispId(3009)] void ProgressBarPercent(short percent, ref short Cancel);

    /// <summary>
    /// Raised when the screen area is re-painted/refreshed.
    /// </summary>
    [DispId(4047)] void ScreenPaint();

    /// <summary>
    /// Raised when the view is scrolled.
    /// </summary>
    [DispId(24)] void ScrollView(ref double dx, ref double dy, ref short Cancel);

    /// <summary>
    /// Raised when the size of the window changes.
    /// </summary>
    [DispId(14)] void SizeWindow(short cx, short cy, ref short Cancel);

    /// <summary>
    /// Raised on each timer tick.
    /// </summary>
    [DispId(4089)] void Timer(int timerid, ref short Cancel);

    // ---- Universal drag/drop events ----

    /// <summary>
    /// Raised when a drag-drop operation ends.
    /// </summary>
    [DispId(4045)] void VDDragDropEx(IxveVo.vdDataObject DataObject, double Xpos, double Ypos, double ZPos, IxveVo.VdDropEffect DropEffect, ref short Cancel);

    /// <summary>
    /// Raised when a drag-drop operation enters the control.
    /// </summary>
    [DispId(4043)] void VDDragEnterEx(IxveVo.vdDataObject DataObject, double Xpos, double Ypos, double ZPos, ref IxveVo.VdDropEffect DropEffect, ref short Cancel);

    /// <summary>
    /// Raised when a drag-drop operation leaves the control.
    /// </summary>
    [DispId(4046)] void VDDragLeaveEx(IxveVo.vdDataObject DataObject);

    /// <summary>
    /// Raised while a drag-drop operation moves over the control.
    /// </summary>
    [DispId(4044)] void VDDragOverEx(IxveVo.vdDataObject DataObject, double Xpos, double Ypos, double ZPos, ref IxveVo.VdDropEffect DropEffect, ref short Cancel);

    /// <summary>
    /// Raised when a property value is changed in the property grid.
    /// </summary>
    [DispId(6610)] void PropertyValueChanged(string propertyName, [MarshalAs(UnmanagedType.Struct)] ref object OldValue);

    // ---- Standard Windows event handlers (pass through) ----

    /// <summary>
    /// Raised on double click.
    /// </summary>
    [DispId(6601)] void DblClick();

    /// <summary>
    /// Raised on key down.
    /// </summary>
    [DispId(6602)] void KeyDown(ref short KeyCode, short Shift);

    /// <summary>
    /// Raised on key press.
    /// </summary>
    [DispId(6603)] void KeyPress(ref short KeyAscii);

    /// <summary>
    /// Raised on key up.
    /// </summary>
    [DispId(6604)] void KeyUp(ref short KeyCode, short Shift);

    /// <summary>
    /// Raised on mouse down.
    /// </summary>
    [DispId(6605)] void MouseDown(short Button, short Shift, double x, double y);

    /// <summary>
    /// Raised on mouse move.
    /// </summary>
    [DispId(6606)] void MouseMove(short Button, short Shift, double x, double y);

    /// <summary>
    /// Raised on mouse up.
    /// </summary>
    [DispId(6607)] void MouseUp(short Button, short Shift, double x, double y);

    // ---- Job events ----

    /// <summary>
    /// Raised when a running job receives a mouse down.
    /// </summary>
    [DispId(3000)] void JobMouseDown(string JobName, short Button, short Shift, double x, double y, ref short cancel);

    /// <summary>
    /// Raised when a running job receives a key down.
    /// </summary>
    [DispId(3001)] void JobKeyDown(string JobName, short KeyCode, short Shift, ref short cancel);

    /// <summary>
    /// Raised when a running job receives a key press.
    /// </summary>
    [DispId(3002)] void JobKeyPress(string JobName, short KeyAscii, ref short cancel);

    /// <summary>
    /// Raised each loop iteration of a running job.
    /// </summary>
    [DispId(3003)] void JobLoop(string JobName, ref short cancel);

    // ---- Command line events ----

    /// <summary>
    /// Raised with the id of a command.
    /// </summary>
    [DispId(5068)] void CommandId(int cmdid);

    /// <summary>
    /// Raised to handle a command issued from the command line.
    /// </summary>
    [DispId(6121)] void CommandLineExecute(string commandname, bool isDefaultImplemented, ref bool success);

    /// <summary>
    /// Raised so the host can hide/show properties in the property grid.
    /// </summary>
    [DispId(6123)] void FilterVisibilityProperty(string ComponentTypeName, string PropertyName, ref bool isvisible);

    /// <summary>
    /// Raised so the host can make a property read only.
    /// </summary>
    [DispId(6124)] void FilterReadOnlyProperty(string ComponentTypeName, string PropertyName, ref bool isreadonly);

    /// <summary>
    /// Raised when the selected grid item changes.
    /// </summary>
    [DispId(6125)] void SelectedGridItemChanged(string oldComponentTypeName, string oldPropertyName, string newComponentTypeName, string newPropertyName, ref bool cancel);

    /// <summary>
    /// Raised when the object bound to the grid changes.
    /// </summary>
    [DispId(6126)] void SelectedObjectChange([MarshalAs(UnmanagedType.IDispatch)] object newObject, ref bool cancel);

    // ---- Action handler events ----

    /// <summary>
    /// Raised when an action receives a mouse down.
    /// </summary>
    [DispId(6210)] void ActionMouseDown(string JobName, short Button, short Shift, double x, double y, ref short cancel);

    /// <summary>
    /// Raised when an action receives a key down.
    /// </summary>
    [DispId(6211)] void ActionKeyDown(string JobName, short KeyCode, short Shift, ref short cancel);

    /// <summary>
    /// Raised when an action receives a key press.
    /// </summary>
    [DispId(6212)] void ActionKeyPress(string JobName, short KeyAscii, ref short cancel);

    // ---- Figure mouse over ----

    /// <summary>
    /// Raised while the mouse is hovering over figures.
    /// </summary>
    [DispId(7001)] void FigureMouseOver(IxveVo.vdDocument sender, IxveVo.vdFigureMouseEventArgs args);
}

/// <summary>
/// Delegate type for the AddEntity event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_AddEntityEventHandler(IxveVo.vdPrimary entity, ref short Cancel);

/// <summary>
/// Delegate type for the AfterAddEntity event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_AfterAddEntityEventHandler(IxveVo.vdPrimary entity);

/// <summary>
/// Delegate type for the AfterModify event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_AfterModifyEventHandler(IxveVo.vdPrimary Figure, string ModificationType);

/// <summary>
/// Delegate type for the AfterOpenDocument event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_AfterOpenDocumentEventHandler();

/// <summary>
/// Delegate type for the BeforeModify event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_BeforeModifyEventHandler(IxveVo.vdPrimary Figure, string ModificationType, [MarshalAs(UnmanagedType.Struct)] ref object newValue, [MarshalAs(UnmanagedType.Struct)] ref object exValue, ref short Cancel);

/// <summary>
/// Delegate type for the BeforeOpenDocument event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_BeforeOpenDocumentEventHandler();

/// <summary>
/// Delegate type for the ChangeCoord event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_ChangeCoordEventHandler(short stype, double x, double y, double z, [MarshalAs(UnmanagedType.BStr)] ref string NewString);

/// <summary>
/// Delegate type for the CommandActionDraw event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_CommandActionDrawEventHandler(IxveVo.vdRender Render, string actionType, IxveVo.vdxyz referencePoint, IxveVo.vdxyz currentPoint, ref short Cancel);

/// <summary>
/// Delegate type for the CommandId event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_CommandIdEventHandler(int cmdid);

/// <summary>
/// Delegate type for the CommandLineExecute event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_CommandLineExecuteEventHandler(string commandname, bool isDefaultImplemented, ref bool success);

/// <summary>
/// Delegate type for the CoordMouseMove event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_CoordMouseMoveEventHandler(double Xpos, double Ypos);

/// <summary>
/// Delegate type for the CreateControl event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_CreateControlEventHandler();

/// <summary>
/// Delegate type for the DblClick event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_DblClickEventHandler();

/// <summary>
/// Delegate type for the DefaultDimTxt event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_DefaultDimTxtEventHandler(double Length, [MarshalAs(UnmanagedType.BStr)] ref string dimText);

/// <summary>
/// Delegate type for the DrawAfterEntity event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_DrawAfterEntityEventHandler(IxveVo.vdRender Render, IxveVo.vdFigure VdEntityObject);

/// <summary>
/// Delegate type for the DrawAfter event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_DrawAfterEventHandler(IxveVo.vdRender Render);

/// <summary>
/// Delegate type for the DrawBackground event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_DrawBackgroundEventHandler(IxveVo.vdRender Render, ref short Cancel);

/// <summary>
/// Delegate type for the Draw event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_DrawEventHandler(IxveVo.vdRender Render, ref short Cancel);

/// <summary>
/// Delegate type for the DrawGripsEx event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_DrawGripsExEventHandler(IxveVo.vdFigure VdEntityObject, IxveVo.vdRender Render, ref short Cancel);

/// <summary>
/// Delegate type for the DrawOsnap event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_DrawOsnapEventHandler(IxveVo.vdRender Render, IxveVo.VdConstOsnap OsnapType, ref short Cancel);

/// <summary>
/// Delegate type for the DrawOverAll event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_DrawOverAllEventHandler(IxveVo.vdRender Render, ref short Cancel);

/// <summary>
/// Delegate type for the EntityDraw event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_EntityDrawEventHandler(IxveVo.vdRender Render, IxveVo.vdFigure VdEntityObject, ref short Cancel);

/// <summary>
/// Delegate type for the EraseEntity event.
/// </summary>
[ComVisible(false)] public delegate void _DVdrawEvents_EraseEntityEventHandler(IxveVo.vdPrimary entity, ref short Cancel);
