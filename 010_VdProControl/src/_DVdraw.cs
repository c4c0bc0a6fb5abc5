using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Professional.vdPrimaries;
using IxveVo;
using VdProControl;
using MiviTro.Professional.vdObjects;
using vdPropertyGrid;
using MiviTro.Professional.ComponentModel;
using MiviTro.Command.Popup;
using vdScrollableControl.vdScrollableControl;

namespace VdProControl
{
    /// <summary>
    /// Dispatch interface of the control for COM hosts. Hosts bind late by DispId, so each DispId
    /// must stay unique and unchanged.
    /// </summary>
    [ComVisible(true)]
    [Guid("4A012E1F-895E-4E77-9F7F-14F582210C16")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DVdraw
    {
            /// <summary>
            /// Property that returns true if the application has a PropertyGrid docked.
            /// </summary>
            [DispId(7010)]
            bool Enabled { get; set; }

            /// <summary>
            /// Ensures that there is always an active document.
            /// </summary>
            [DispId(7011)]
            void EnsureDocument();

            /// <summary>
            /// Gets and sets the PopupActief property.
            /// </summary>
            [DispId(7002)]
            bool EnablePopupForm { get; set; }

            /// <summary>
            /// Sets the font of the PopupForm.
            /// </summary>
            /// <param name="name">The name of the default font of this control,The font to apply.</param>
            /// <param name="size">The size of the newly created font. </param>
            /// <param name="style">One or more FontStyle values indicating style information applied to the newly created font.</param>
            [DispId(7003)]
            void SetPopupFormFont(string name, int size, int style);

            /// <summary>
            /// Gets and sets the MouseLogic property.
            /// </summary>
            [DispId(80012)]
            MiviTro.Professional.vdObjects.vdDocument.MouseLogicEnum MouseLogic { get; set; }

            /// <summary>
            /// Provides access to an associated PropertyGrid.
            /// </summary>
            [DispId(80581)]
            IvdPropertyGrid Grid { get; }

            /// <summary>
            /// Gets and sets the highlightcolor of the PopupForm.
            /// <remarks> set in AARRGGBB </remarks>
            /// </summary>
            [DispId(7004)]
            int PopuphighlightColor { get; set; }

            /// <summary>
            /// Gets and sets the backcolor of the PopupForm.
            /// <remarks> set in AARRGGBB </remarks>
            /// </summary>
            [DispId(7005)]
            int PopupBackColor { get; set; }

            /// <summary>
            /// Gets and sets the width of the PopupForm.
            /// </summary>
            [DispId(7006)]
            int PopupFormWidth { get; set; }

            /// <summary>
            /// Gets and sets the max number of commands shown.
            /// </summary>
            [DispId(7007)]
            int MaxNumberOfCommandsShown { get; set; }

            /// <summary>
            /// Gets and sets if the Icons are show on the PopupForm or not.
            /// </summary>
            [DispId(7008)]
            bool PopupFormShowIcons { get; set; }

            /// <summary>
            /// Gets and sets if show the parigram on the PopupForm or not.
            /// </summary>
            [DispId(7009)]
            bool ShowPopupFormPerigram { get; set; }
            /// <summary>
            /// File name used for the control's properties.
            /// </summary>
            [DispId(6)]
            string PropFileName
            { 
					get; set; 
            }
            /// <summary>
            /// Returns the clipboard contents wrapped as a drawing data object.
            /// </summary>
            [DispId(6011)]
            vdDataObject GetClipboardDataObject();
            /// <summary>
            /// This displays the type library that describes all OCX-SDK objects.
            /// </summary>
            [DispId(-552)]
            void AboutBox();

            /// <summary>
            /// This returns true if there is any actions loaded. Defalut is false.
            /// <remarks>
            /// When an action is loaded, more command aliases appear.
            /// A lot of SDK members are not working, i.e the Prompt()
            /// </remarks>
            /// </summary>
            [DispId(30)]
            int ActionValidates
            {
					get; set; 
            }
            /// <summary>
            /// Gets the actions object.
            /// </summary>
            [DispId(4098)]
            vdActions Actions
            { 
					get;
            }
            /// <summary>
            /// This property returns the vdDocument object.
            /// </summary>
            [DispId(9)]
            IxveVo.vdDocument ActiveDocument
            { 
					get;
            }
            /// <summary>
            /// This property returns or sets the vdAltTTF Font Object.
            /// <remarks>since 16.0 </remarks>
            /// </summary>
            [DispId(28)]
            Object AltTTFFont
                {
					get; set; 
            }
            /// <summary>
            /// This returns a true value if a file backup is going to be created
            /// during file saving.
            /// </summary>
            [DispId(5037)]
            bool BackupOnSave
                {
					get; set; 
            }
            /// <summary>
            /// Returns or sets the border style of the container.
            /// </summary>
            /// <remarks>
            /// 0 - No border,
            /// 1 - Fixed Line
            /// </remarks>
            [DispId(4042)]
            int BorderStyle
                { 
					get; set; 
            }
            /// <summary>
            /// Returns the active command obect.Read Only property.
            /// </summary>
            [DispId(10)]
            vdCommand CommandAction
            { 
					get;
            }
            /// <summary>
            /// Returns,sets the size of the cross.-in pixels.
            /// </summary>
            [DispId(3)]
            short CrossSize
            { 
					get; set; 
            }
            /// <summary>
            /// Color as a string, in the same form as the other color properties of this interface.
            /// </summary>
            [DispId(5064)]
            string CursorColor
            {
                    get; set;
            }
            /// <summary>
            /// Current cursor position, returned as an untyped object for late-bound hosts.
            /// </summary>
            [DispId(4097)]
            Object CursorPos
            {
                    get;
            }
            /// <summary>
            /// Ruler object. Its visibility and units are set by the Ruler properties below.
            /// </summary>
            [DispId(6120)]
            vdRuler RulerObject
            {
                get;
            }

            [DispId(6114)]
            bool RulerIsVisible
            { 
                    get; set;
            }

            [DispId(6115)]
            bool RulerIsInMillimeters
            {
                    get; set; 
            }

            [DispId(6116)]
            bool RulerIsModelInPrinterPaper
            {
                     get; set;
            }

            [DispId(6117)]
            string RulerBackColor
            {
                     get; set;
            }
        
            /// <summary>
            /// Refreshs the graphic on the grid.
            /// <remarks>
            /// When SDK Grid has data inside the data grid, this method
            /// will rebuild the current view.
            /// </remarks>
            /// </summary>
            [DispId(6104)]
            void Grid_Refresh();

            /// <summary>
            /// Returns,sets the docked select object.
            /// </summary>
            [DispId(6105)]
            Object Grid_SelectedObject { get; set; }

            /// <summary>
            /// Clears data for the entire grid control.
            /// </summary>
            [DispId(6106)]
            void Grid_Clear();

            /// <summary>
            /// Gets,sets the font for the SDK Grid.
            /// </summary>
            [DispId(6107)]
            string Grid_Font { get; set; }

            /// <summary>
            /// Gets,sets the ReadOnly property of the Grid.
            /// </summary>
            /// <remarks>
            /// The Grid will NOT fire codes on the parent command,indicated data are for view only.
            /// </remarks>
            [DispId(6108)]
            bool Grid_ReadOnly { get; set; }

            /// <summary>
            /// Returns,sets the layout (Model/Paper) picture box.
            /// </summary>
            [DispId(6103)]
            bool StatusBarPaper
            { 
					get; set; 
            }
            /// <summary>
            /// Returns,sets the Osnap popup menu.
            /// </summary>
            [DispId(6102)]
            bool StatusBarMenu
            { 
					get; set; 
            }
            /// <summary>
            /// Returns/sets if the control inherits the EnableAutoGripOn property value
            /// from the WCP file that is used to configure this control.
            /// </summary>
            [DispId(6101)]
            bool EnableAutoGripOn
            { 
                    get; set;
            }
            /// <summary>
            /// Returns,sets a combination of bitwise additions.
            /// </summary>
            [DispId(6100)]
            FrameDisplay DisplayFrames { get; set; }
            /// <summary>
            /// This property returns,sets the resolution of the circles,arcs and ellipses.
            /// <seealso cref="MiviTro.Professional.vdObjects.vdDocument.CurveDisplay"/>
            /// <remarks>Default = 12</remarks>
            /// </summary>
            [DispId(32)]
            int CurveResolution
                {
					get; set; 
            }
            /// <summary>
            /// Returns or sets the Code page that VDRAW is currently using to read DWG files.
            /// You may use ts code page API to get all installed code page available for reading.
            /// </summary>
            [DispId(25)]
            string DwgCodePage
                {
					get; set; 
            }
            /// <summary>
            /// Determines if an indicator will be displayed during drawing or procesing.
            /// Default = true.
            /// </summary>
            [DispId(12)]
            bool EnableProgressBar
                { 
					get; set; 
            }
            [DispId(34)]
            bool EnableToolTips
                { 
					get; set; 
            }
            /// <summary>
            /// Determines if the URL activation will occur.
            /// </summary>
            /// <remarks>True means URLs will be activated</remarks> 
            [DispId(35)]
            bool EnableURLs
                { 
					get; set; 
            }
            /// <summary>
            /// Freeze Entity Events when drawing (i.e 50% faster drawing)
            /// Means DrawEntity Event will not fire and Draw Event must be used.
            /// </summary>
            /// <remarks>
            /// Also Filtering of entities is important.
            /// <seealso cref="OcxControl.EventsDispID.eventDrawEntity" />
            /// <seealso cref="MiviTro.Professional.vdObjects.vdDocument.Entities" />
            /// </remarks>
            [DispId(5118)]
            bool FreezeDrawEntityEvents
                {
					get; set; 
            }
            /// <summary>
            /// Returns,sets the color of the grips when they appear (upon entity selection)
            /// </summary>
            [DispId(23)]
            string GripColor
                { 
					get; set; 
            }
            /// <summary>
            /// Returns,sets the size of the grips.-in pixels.
            /// </summary>
            [DispId(22)]
            short GripSize
                {
					get; set; 
            }
            /// <summary>
            /// Returns the window handle valid since 16.0
            /// </summary>
            [ComAliasName("stdole.OLE_HANDLE")]
            [DispId(7)]
            int hWndView
            { 
					get;
            }
            /// <summary>
            /// Returns,sets the size in pixels,of the saved bitmap.
            /// <see cref="MiviTro.Professional.vdObjects.vdDocument.SaveToBitmap"/>
            /// </summary>
            [DispId(4005)]
            int IMGSaveSize
                { 
					get; set; 
            }
            /// <summary>
            /// This returns,sets the private licence key for this control.
            /// </summary>
            [DispId(21)]
            string LicVAL
                {
					get; set; 
            }
            /// <summary>
            /// This property returns or sets a picture for the mouse cursor when it has the state vdConstMouse.CursorStyleUser.
            /// <seealso cref="vdConstMouse.CursorStyleUser"/>
            /// </summary>
            [DispId(19)]
            Object MouseIcon
                {
					get; set; 
            }
            /// <summary>
            /// This property sets or returns the file name of an associated image where
            /// where the image will replace the mouse cursor in the drawing area.
            /// </summary>
            /// <remarks>
            /// This mouse setting works with the  vdConstMouse.CursorStyleUser mouse cursor type.
            /// </remarks>
            [DispId(4119)]
            string MouseIconFile
            {
					get; set; 
            }
            /// <summary>
            /// This property returns or sets the current mouse cursor loaded by the program.
            /// </summary>
            [DispId(17)]
            VdConstMouse MousePointer
                { 
					get; set; 
            }
            /// <summary>
            /// Gets or Sets the color,if true the color value is the one that is been used,
            /// else the value will not be used.
            /// </summary>
            [DispId(1300)]
            string OSnapColor
                { 
					get; set; 
            }
            /// <summary>
            /// Gets or Sets the size of the marker-in pixels.
            /// </summary>
            [DispId(1301)]
            short OSnapSize
                {
					get; set; 
            }
            /// <summary>
            /// A palette color object (read only), used to set and configure colors.
            /// </summary>
            [DispId(4095)]
            vdPalette Palette
            { 
					get;
            }
            /// <summary>
            /// Determines the way segments of thick lines will be joined at vertices.
            /// <seealso cref="vdConstPenCaps"/>
            /// </summary>
            [DispId(31)]
            VdConstPenCaps PenCaps
                { 
					get; set; 
            }
            /// <summary>
            /// Returns,sets the size of the pick box (when entity selects)
            /// </summary>
            [DispId(2)]
            short PickSize
                { 
					get; set; 
            }
            /// <summary>
            /// Render object of the control. ScreenRender exposes the screen render separately.
            /// </summary>
            [DispId(4018)]
            vdRender Render
            { 
					get;
            }
            /// <summary>
            /// This returns,sets the color of the rubberland (line that appears when user inputs with the mouse)
            /// </summary>
            [DispId(5063)]
            string RubberBandColor
                { 
					get; set; 
            }
            /// <summary>
            /// This returns the ScreenRender Object
            /// </summary>
            [DispId(4092)]
            vdRender ScreenRender
            {
					get;
            }
            /// <summary>
            /// Determines if a scroll bar will appear at the side of the drawing area.
            /// </summary>
            [DispId(4)]
            short ScrollBar
                { 
					get; set; 
            }
            /// <summary>
            /// Determines the appearance of the user coordinate system (UCS)
            /// </summary>
            /// <seealso cref="vdConstUCSIcon"/>
            [DispId(4006)]
            VdConstUCSIcon ShowWCSAxis
                { 
					get; set; 
            }
            /// <summary>
            /// Determines if an indicator will be displayed at the bottom of the drawing area.
            /// </summary>
            /// <remarks>default = false</remarks>
            [DispId(5)]
            bool StatusBar
                {
					get; set; 
            }
            /// <summary>
            /// Determines if the Grid dot option will appear.
            /// </summary>
            /// <remarks>
            /// Applies if the container has any status bar.
            /// </remarks>
            [DispId(14)]
            bool StatusBarOptionGrid
                {
					get; set; 
            }
            /// <summary>
            /// Determines if the ortho option will appear.
            /// </summary>
            /// <remarks>
            /// Applies if the container has any status bar.
            /// </remarks>
            [DispId(15)]
            bool StatusBarOptionOrtho
                {
					get; set; 
            }
            /// <summary>
            /// Determines if the Osnap option will appear.
            /// </summary>
            /// <remarks>
            /// Applies if the container has any status bar.
            /// </remarks>
            [DispId(16)]
            bool StatusBarOptionOsnap
                {
					get; set; 
            }
            /// <summary>
            /// Determines if the snap option will appear.
            /// </summary>
            /// <remarks>
            /// Applies if the container has any status bar.
            /// </remarks>
            [DispId(24)]
            bool StatusBarOptionSnap
                {
					get; set; 
            }
            /// <summary>
            /// This property returns/sets if the undo mode is set or not.
            /// </summary>
            [DispId(20)]
            bool UndoMode
            { 
					get; set; 
            }
            /// <summary>
            /// Returns a vdUtility object.
            /// </summary>
            [DispId(11)]
            vdUtility Utility
            {
					get;
            }
            /// <summary>
            /// This is returns,sets the name of the resource (*.wcp) file
            /// that VDRAW uses to configure its overall behavior.
            /// The design time default file name is VdrawRes.wcp,
            /// you may provide a different file name of the same format.
            /// <remarks>Which resource file is used is determined in two stages.
            /// First at startup is loaded the resource file determined by VdrawRes property.
            /// A second resource load is after the document is loaded.In the second stage
            /// is searched in the document for a property file and if found is loaded.
            /// If not found will be loaded the file determined by the VdrawRes property.
            /// In any case the resource file loaded from the document, replaces at first at
            /// run time the VdrawRes and subsequent resource files load will be determined by
            /// the file that is found in the document.
            /// </remarks>
            /// </summary>
            [DispId(29)]
            string VdrawRes
                {
					get; set; 
            }
            /// <summary>
            /// Returns the version of vdrawi.dll
            /// </summary>
            [DispId(4007)]
            string version
            { 
					get;
            }
            /// <summary>
            /// This method scrolls the view of the control to default position.
            /// And it calls a ZoomExtends command if the document entities are more that 0.
            /// </summary>
            [DispId(38)]
            void ResetScrollPosition();
            /// <summary>
            /// Create a symbol material
            /// </summary>
            /// <param name="FileName">The image file to load.</param>
            /// <param name="ID">The ID of this material.</param>
            /// <returns>true if successful</returns>
            [DispId(49)]
            bool AttachMaterial(string FileName, [MarshalAs(UnmanagedType.I2)] short ID);
            /// <summary>
            /// Releases all drawing objects that are displayable in this control,such as layouts,view ports,
            /// blocks , dictionaries,layers,xrecords,line types,text styles,multiline styles and Unknown objects.
            /// <Remarks>
            /// You must call this method before disposing the control.
            /// </Remarks> 
            /// </summary>
            [DispId(6010)]
            void CleanUp();
            /// <summary>
            /// Creates a MiviTro object.
            /// </summary>
            /// <param name="ObjectType">One of DVdraw.Constants.vd</param>
            /// <returns>Created object</returns>
            [DispId (4100)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            Object CreateInstance(VdConstObjectType ObjectType);
            /// <summary>
            /// Attaches a custom object so the program can handle this object.
            /// This method associates Ids for reading/writing a document. After calling certain methods like vdDocument.LoadFromFile()
            /// or vdDocument.LoadFromStream() the user must call this method to attach the custom Figure to the internal database structure.
            /// <Remarks>This method works better on simple,primitive,easy to process entities.</Remarks>
            /// <remarks><see cref="MiviTro.Professional.vdObjects.vdDocument.UnknownsByName"/></remarks>
            /// </summary>
            /// <param name="FigureName">Determined by the FigName property of the DxfDef attribute of the class of the connected entity</param>
            /// <returns>Attaches custom created entity it to docment</returns>
            [DispId(46)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            Object CreateNewVdFigure(string FigureName);
            /// <summary>
            /// Dettaches a symbol material
            /// </summary>
            /// <param name="ID">The id of this material.</param>
            /// <returns>true if successful</returns>
            [DispId(48)]
            bool DetachMaterial(short ID);
            /// <summary>
            /// This method yields control to Windows so that any pending messages in the Windows Message Queue can be processed.
            /// This is attempt to keep your program running smoothly while you are doing some lengthy drawing or processing,for example.
            /// </summary>
            [DispId(320)]
            void DoEvents();
            // Draws an entity asynchronously
            [DispId(40)]
            bool DrawEntity([MarshalAs(UnmanagedType.IDispatch)]Object entity, [MarshalAs(UnmanagedType.I2)] short UpdateBoundRect);
            /// <summary>
            /// This method freeze (true) or enable (false) the OnDraw events
            /// </summary>
            /// <param name="bFreeze">Flag if true freeze else enable the OnDraw events</param>
            [DispId(3403)]
            void FreezeDrawEvents([MarshalAs(UnmanagedType.I2)] short bFreeze);
            /// <summary>
            /// Takes a short flag, unlike FreezeEvents, which takes a bool. Hosts are expected to
            /// pass a nonzero value to freeze.
            /// </summary>
            [DispId(3404)]
            void FreezeEntityEvents(short bFreeze);
            /// <summary>
            /// Freeze (true) or enable (false) any drawing of entities
            /// </summary>
            /// <param name="bFreeze">if true freezing the control will not draw entities.
            /// <remarks> <seealso cref="MiviTro.Professional.vdObjects.vdDocument.FreezeEvents"/></remarks>
            /// </param>
            [DispId(4084)]
            void FreezeEvents(bool bFreeze);
            /// <summary>
            /// Returns the 2D transparency percentage of a color index.
            /// </summary>
            /// <param name="Index">a valid colorIndex </param>
            /// <returns>A number from 0 to 100 indicating transparency percentage</returns>
            [DispId(3611)]
            double GetColorTrasparency(short Index);
            /// <summary>
            /// Returns the scale of a material
            /// </summary>
            /// <param name="ID">The ID of the material</param>
            [DispId(51)]
            double GetMaterialScale(short ID);
            /// <summary>
            /// Reads a stored user value for the section, returning defaultValue when none is
            /// found.
            /// </summary>
            [DispId(4063)]
            string GetUserValue(string SectionName, string defaultValue);
            /// <summary>
            /// Lets hosts check an object before passing it to other calls.
            /// </summary>
            [DispId(44)]
            bool IsValidVDObject([MarshalAs(UnmanagedType.IDispatch)]Object Object);
            /// <summary>
            /// Stops a timer started with SetTimer, matched by the same id.
            /// </summary>
            [DispId(4088)]
            void KillTimer(int timerid);
            /// <summary>
            /// This method converts the client area coordinates to mivitro area coordinate.
            /// </summary>
            /// <remarks>
            /// This method works on Client area of the cvdrawControl.
            /// For negative numbers rounding has affected.
            /// For positive numbers works perfect.If we convert for example 
            /// vdview(3.6,-3.9) to client area we have pixel(36,-39).Integer rounding
            /// in *.NET will simple crop the number for view point it will be -3.
            /// For screen coordinates we must take care of the screen zoom factor.
            /// </remarks>
            [DispId(41)]
            Object PixelToVdView(Object PixPoint);
            /// <summary>
            /// Queues the command string for execution instead of running it at once.
            /// </summary>
            [DispId(47)]
            bool PostCommandString(string String);
            /// <summary>
            /// Shows the string as a prompt. The ActionValidates remarks note that this may not
            /// work while an action is loaded.
            /// </summary>
            [DispId(39)]
            bool Prompt(string String);
            /// <summary>
            /// Redraws the full drawing
            /// </summary>
            [DispId(36)]
            void Redraw();
            /// <summary>
            /// Updates the drawing after drawing commands.
            /// </summary>
            [DispId(4077)]
            void ReFresh();
            /// <summary>
            /// All channels and the index are marshalled as 16-bit integers, so values must fit in
            /// a short.
            /// </summary>
            [DispId(45)]
            bool RGBToVdColorIndex([MarshalAs(UnmanagedType.I2)] short RedValue, [MarshalAs(UnmanagedType.I2)] short GreenValue, [MarshalAs(UnmanagedType.I2)] short BlueValue, [MarshalAs(UnmanagedType.I2)] short Index);
            /// <summary>
            /// Scrolls the view by dx and dy. The ScrollView event reports such deltas in document
            /// units.
            /// </summary>
            [DispId(3405)]
            void Scroll(double dx, double dy);
            /// <summary>
            /// Value uses the same 0 to 100 percentage that GetColorTrasparency returns.
            /// </summary>
            [DispId(3610)]
            bool SetColorTrasparency(short Index, double Value);
            /// <summary>
            /// Sets the value of an event parameter at the given position.
            /// </summary>
            [DispId(3001)]
            void SetEventParamValue(int Position, string Value);
            /// <summary>
            /// Pairs with GetMaterialScale for the material with the same id.
            /// </summary>
            [DispId(50)]
            bool SetMaterialScale(short ID, double Scale);
            /// <summary>
            /// Takes a double, while the ProgressBarPercent event reports a short percent.
            /// </summary>
            [DispId(300)]
            void SetProgressBarPercent(double percent);
            /// <summary>
            /// Set a timer for a new timer event
            /// </summary>
            /// <param name="timerid">A timer id always positive value</param>
            /// <param name="milliseconds">Delay time in milliseconds</param>
            [DispId(4087)]
            void SetTimer(int timerid, int milliseconds);
            /// <summary>
            /// Sizes the control to fit the window whose handle is passed in.
            /// </summary>
            [DispId(37)]
            void SizeToContent(int WindowHandle);
            /// <summary>
            /// Returns the packed RGB value for a palette index. The reverse is RGBToVdColorIndex.
            /// </summary>
            [DispId(43)]
            int VdColorIndexToRGB([MarshalAs(UnmanagedType.I2)] short Index);
            /// <summary>
            /// Runs an external program or document. ShowCmd is a window show value passed through
            /// unchanged.
            /// </summary>
            [DispId(5053)]
            bool VdShellExecute(string Operation, string ApplicationName, string Parameters, int ShowCmd);
            /// <summary>
            /// Inverse of PixelToVdView. The rounding remarks on that method apply here as well.
            /// </summary>
            [DispId(42)]
            Object VdViewToPixel(Object VdViewPoint);
            /// <summary>
            /// Counterpart of GetUserValue for the same section name.
            /// </summary>
            [DispId(4064)]
            bool WriteUserValue(string SectionName, string Value);

            /// <summary>
            /// Queues a command by id. The CommandId event reports the ids executed through the
            /// command line.
            /// </summary>
            [DispId(5069)]
            void PostCommandId(int cmdid);

            /// <summary>
            /// To receive events of the control in another custom control or from another program, 
            /// it is needed to pass a custom interfaces implemented object through the SetInterfaceEvents() method.
            /// <remarks>When the implementation of the methods has been completed inside the method of the given object,
            /// the SetInterfaceEvents() method is passed to the object and activates the fire events of the IvdProControlEvents</remarks>
            /// </summary>
            [DispId(6111)]
            void SetInterfaceEvents(IVdProControlEvents IObj);

            /// <summary>
            /// This method executes a complete command line,including arguments and option separated with a space in order to interact
            /// with the end user.For example to insert a block the command string must be
            /// insert MyBlock,0,0,0,1,1,0,3,..,..,I,Y
            /// </summary>
            [DispId(6112)]
            void ExecuteCommandEx(string fullcommandline);


            /// <summary>
            /// Touch gesture settings. This uses a MiviTro managed type instead of a COM
            /// interface, so only hosts that can use that type can call it.
            /// </summary>
            [DispId(70141)]
            MiviTro.Professional.Actions.TouchGestureActions GestureActions { get; set; }
            /// <summary>
            /// Opens the 3D mouse navigator, registered under the given application name.
            /// </summary>
            [DispId(70142)]
            void OpenSpaceMouseNavigator(string ApplicationName);
    }

}
