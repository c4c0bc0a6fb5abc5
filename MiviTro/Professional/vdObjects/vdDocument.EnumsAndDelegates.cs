using System;
using System.Runtime.InteropServices;
using System.CodeDom;
using System.ComponentModel;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Generics;
using MiviTro.Render;
using MiviTro.Actions;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdFigures;
using System.Windows.Forms.Design;
using MiviTro.Professional.Dialogs;
using System.Drawing;
using System.Drawing.Design;
using MiviTro.Professional.Components;
using MiviTro.Professional.vdEventArgs;
using MiviTro.Professional.ActionUtilities;
using System.Diagnostics.CodeAnalysis;
using System.Xml.Schema;
using System.Reflection.Emit;
using System.Net.Mail;
using System.ComponentModel.Design;
using System.Windows.Forms;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Represents a drawing
    /// </summary>
    public sealed partial class vdDocument : vdBaseObject, IvdDocument
    {
        public const string classname = "vdDocument";
        #region XData Enums

        /// <summary>
        /// Represents flags to be used when enable or disable callbacks for <see cref="IvdActionPromptCallBack">ActionCallBack</see>
        /// which handle a layer to validate a job on cadview.
        /// </summary>
        [Flags]
        [ComVisible(true)]
        [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
        [TypeConverter(typeof(EnumTypeConverter))]
        public enum LockLayerMethodEnum
        {
            /// <summary>
            /// Each Enable flag is its own bit, so flags can be ORed together; DisableAll (zero)
            /// turns every callback off.
            /// </summary>
            DisableAll = 0x0000,
            EnableAddToSelections = 0x0001,
            EnableModifyEntity = 0x0002,
            EnableGetObjectSnap = 0x0004,
            EnableGetObjectGrip = 0x0008,
            EnableGetEntityFromPoint = 0x0010,
            EnableShowObjectToolTip = 0x0020,
            EnableSelectionPreviewDraw = 0x0040,
            /// <summary>
            /// The one bit outside EnableAll: frozen layers count too (a grip job pushes it so
            /// that figures on frozen layers can still be picked).
            /// </summary>
            IncludeFrozenLayers = 0x80,
            /// <summary>
            /// 0xFF - 0x80 = 0x7F, which is exactly the seven Enable bits from 0x01 to 0x40 ORed
            /// together.
            /// </summary>
            EnableAll = 0xFF - 0x80,
            /// <summary>
            /// 0x7F - 0x01 - 0x08 = 0x76, so this is everything except EnableAddToSelections and
            /// EnableGetObjectGrip.
            /// </summary>
            Default = 0xFF - 0x80 - 1 - 0x8,
            /// <summary>
            /// 0x7F - 0x02 = 0x7D, so this is everything except EnableModifyEntity.
            /// </summary>
            Basic = 0xFF - 0x80 - 0x2,
            /// <summary>
            /// 0x7F - 0x02 - 0x04 = 0x79, so this is everything except EnableModifyEntity and
            /// EnableGetObjectSnap.
            /// </summary>
            HighLight = 0xFF - 0x80 - 0x2 - 0x4,
        }

        #endregion

        #region ExtraGrips Enums
        /// <summary>
        /// Represents flags to be used when enable or disable special grips
        /// e.g Text,Rectangle,Image grips etc
        /// </summary>
        [Flags]
        [ComVisible(true), Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum ExtraGripsEnum
        {
            /// <summary>
            /// None
            /// </summary>
            None = 0x0,
            /// <summary>
            /// Extra Text Grips
            /// </summary>
            ExtraTextGrips = 0x0001,
            /// <summary>
            /// Extra rectangle grips
            /// </summary>
            ExtraRectGrips = 0x0002,
            /// <summary>
            /// Extra image grips
            /// </summary>
            ExtraImageGrips = 0x0004,
            /// <summary>
            /// Extra ellipse grips
            /// </summary>
            ExtraEllipseGrips = 0x0008,
            /// <summary>
            /// Extra insert grips
            /// </summary>
            ExtraInsertGrips = 0x0010,
            /// <summary>
            /// All grips
            /// </summary>
            All = ExtraTextGrips | ExtraRectGrips | ExtraImageGrips | ExtraEllipseGrips | ExtraInsertGrips,
        }
        #endregion

        #region GripSelection Enums

        /// <summary>
        /// Draw Aspect for GripSelection
        /// </summary>
        [ComVisible(true), Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum GroupGripsEnum
        {
            /// <summary>
            /// All entities
            /// </summary>
            AllEntities = 0,
            /// <summary>
            /// All entities transformBy
            /// </summary>
            AllEntitiesTransformby = 1,
            /// <summary>
            /// All entities transformBy with BoundingBox
            /// </summary>
            AllEntitiesTransformbyWithBoundingBox = 2,
        }

        #endregion

        #region Units Enums
        /// <summary>
        /// InsUnits values are based on GroupCode 70 from DXF spec.
        /// </summary>
        [ComVisible(true), Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum InsUnitsEnum
        {
            /// <summary>
            /// Unitless
            /// </summary>
            Unspecified = 0,
            /// <summary>
            /// Inches
            /// </summary>
            Inches = 1,
            /// <summary>
            /// Feet
            /// </summary>
            Feet = 2,
            /// <summary>
            /// Miles
            /// </summary>
            Miles = 3,
            /// <summary>
            /// Millimeters
            /// </summary>
            Millimeters = 4,
            /// <summary>
            /// Centimeters
            /// </summary>
            Centimeters = 5,
            /// <summary>
            /// Meters
            /// </summary>
            Meters = 6,
            /// <summary>
            /// Kilometers
            /// </summary>
            Kilometers = 7,
            /// <summary>
            /// Microinches
            /// </summary>
            Microinches = 8,
            /// <summary>
            /// Mils
            /// </summary>
            Mils = 9,
            /// <summary>
            /// Yards
            /// </summary>
            Yards = 10,
            /// <summary>
            /// Angstroms
            /// </summary>
            Angstroms = 11,
            /// <summary>
            /// Nanometers
            /// </summary>
            Nanometers = 12,
            /// <summary>
            /// Microns
            /// </summary>
            Microns = 13,
            /// <summary>
            /// Decimeters
            /// </summary>
            Decimeters = 14,
            /// <summary>
            /// Dekameters
            /// </summary>
            Dekameters = 15,
            /// <summary>
            /// Hectometers
            /// </summary>
            Hectometers = 16,
            /// <summary>
            /// Gigameters
            /// </summary>
            Gigameters = 17,
            /// <summary>
            /// Astronomical units
            /// </summary>
            Astronomical_Units = 18,
            /// <summary>
            /// Light years
            /// </summary>
            Light_Years = 19,
            /// <summary>
            /// Parsecs
            /// </summary>
            Parsecs = 20,
        }
        #endregion

        #region ProjectionTrimExtendEnum Enums
        /// <summary>
        /// Projection Trim and Extend mode
        /// </summary>
        [ComVisible(true), Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum ProjectionTrimExtendEnum
        {
            /// <summary>
            /// No projection, uses Z value from the 2 input points
            /// </summary>
            None = 0,
            /// <summary>
            /// Projects on UCS plane
            /// </summary>
            UCS = 1,
            /// <summary>
            /// Projects on view plane
            /// </summary>
            View = 2,
        }
        #endregion

        #region Mouse Logic Enums
        /// <summary>
        /// Represents flags to be used when we enable or disable mouse logic
        /// </summary>
        [Flags]
        [ComVisible(true), Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum MouseLogicEnum
        {

            /// <summary>
            /// Default is zero, so it is the state with no other flag set. TouchScreen and
            /// SingleClkActionPoint are separate bits and can be combined.
            /// </summary>
            Default = 0x0,
            TouchScreen = 0x1,
            SingleClkActionPoint = 0x2,
        }
        #endregion

        #region MergeTables Enums

        /// <summary>
        /// Represents what action it will be done when currect document has a dublicate entry
        /// </summary>
        [ComVisible(true), Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum MergeTablesFlags
        {
            /// <summary>
            /// This is default Flag. Current document will only keep existing document entry
            /// </summary>
            KeepExisting = 0,
            /// <summary>
            /// Redefines existing document entry with input document entry.
            /// </summary>
            Redefine = 1,
            /// <summary>
            /// Creates a new table entry with a new name for the input document entry.
            /// </summary>
            CreateNew = 2,
        }
        #endregion

        #region OpenFlags Enums

        /// <summary>
        /// Represents flags to be used when we import document in current document <see cref="vdDocument.GetDataFromDoc(vdDocument,OpenFlagsEnum)">GetDataFromDoc</see>
        /// </summary>
        [Flags]
        [ComVisible(true), Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum OpenFlagsEnum
        {
            /// <summary>
            /// No flags are set
            /// </summary>
            None = 0x0,
            /// <summary>
            /// Makes all duplicate handle entities in the corrupted drawing(DXF/DWG) visible in the Drawing as new entities.
            /// </summary>
            RecoverDublicateHandles = 0x0001,
            /// <summary>
            /// Finds all entities with a table name that does not exist in the tables list and restores this table in the document's table list.
            /// </summary>
            RecoverTableNames = 0x0002,
            /// <summary>
            /// this flag applies only for drawings save with .NET SE. Loads all entities even if the file is corrupted.
            /// </summary>
            RecoverIncompleteSavedFiles = 0x0004,
            /// <summary>
            /// this flag makes all duplicate handle owner entities visible in te document as new entities. The entities with duplicate handle owner should 
            /// have the same properties and the same entities. The entities with the same owner handle entries are loaded for each to picked entity.
            /// </summary>
            RecoverDublicateOwners = 0x0008,
            /// <summary>
            /// Ignores dublicate items in dictionary.
            /// </summary>
           IgnoreDublicateItems = 0x0010,
            /// <summary>
            /// Disable loading files from local network.
            /// </summary>
            DisableLoadLocalNetworkFiles = 0x0020,
            /// <summary>
            /// RecoverTableNames and RecoverDublicateHandles
            /// </summary>
            RecoverTableAndHandles = 3,
            /// <summary>
            /// All flags
            /// </summary>
            RecoverAll = RecoverTableAndHandles | RecoverDublicateOwners | RecoverIncompleteSavedFiles | IgnoreDublicateItems,

        }
        #endregion

        #region PanMouseButtons Enums

        /// <summary>
        /// Represents flags to be used when start a pasn from mouse
        /// </summary>
        [ComVisible(true), Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum PanMouseButtons
        {
            /// <summary>
            /// The middle mouse button was pressed.
            /// </summary>
            Middle = 0x00400000,
            /// <summary>
            /// The left mouse button was pressed.
            /// </summary>
            Left = 0x00100000,
            /// <summary>
            /// The right mouse button was pressed.
            /// </summary>
            Right = 0x00200000,
            /// <summary>
            /// The first XButton was pressed
            /// </summary>
            XButton1 = 8388608,
            /// <summary>
            /// The second XButton was pressed
            /// </summary>
            XButton2 = 0x01000000,
            /// <summary>
            /// Shift key combined with the left mouse button
            /// </summary>
            ShiftLeft = (int)Keys.Shift + Left,
            /// <summary>
            /// Shift key combined with the right mouse button
            /// </summary>
            ShiftRight = (int)Keys.Shift + Right,
            /// <summary>
            /// Shift key combined with the middle mouse button
            /// </summary>
            ShiftMiddle = (int)Keys.Shift + Middle,
            /// <summary>
            /// Ctrl key combined with the left mouse button
            /// </summary>
            CtrlLeft = (int)Keys.Control + Left,
            /// <summary>
            /// Ctrl key combined with the right mouse button
            /// </summary>
            CtrlRight = (int)Keys.Control + Right,
            /// <summary>
            /// Ctrl key combined with the middle mouse button
            /// </summary>
            CtrlMiddle = (int)Keys.Control + Middle,
            /// <summary>
            /// Alt key combined with the left mouse button
            /// </summary>
            AltLeft = (int)Keys.Alt + Left,
            /// <summary>
            /// Alt key combined with the right mouse button
            /// </summary>
            AltRight = (int)Keys.Alt + Right,
            /// <summary>
            /// Alt key combined with the middle mouse button
            /// </summary>
            AltMiddle = (int)Keys.Alt + Middle,
            /// <summary>
            /// No mouse buttons was pressed.
            /// </summary>
            None = 0x7FFFFFFF,
        }
        #endregion

        #region Shared Enums
        /// <summary>
        /// Represents the shared entities flags
        /// </summary>
        [ComVisible(true), Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum ShareListsEnum
        {
            /// <summary>
            /// the layer list is shared between the two drawings. all the layers are shown
            /// </summary>
            On = 0,
            /// <summary>
            /// the list is not shared at all. only entities matching the origin drawing's criteria are shown
            /// </summary>
            Off = 1,
            /// <summary>
            /// the dialog will be displayed to allow a choice of settings
            /// </summary>
            DocumentDefault = 2,
        }
        #endregion

        #region UrlActionMouse Enums

        /// <summary>
        /// Determines the mouse action to validate Urls
        /// </summary>
        [ComVisible(true), Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum UrlActionMouseEnum
        {
            /// <summary>
            /// mouse down is used to validate any Urls on Texts
            /// </summary>
            SingleClick = 0,
            /// <summary>
            /// mouse double click is used to validate any Urls on Texts
            /// Note: it works when mouse down click is not active for OpenAUrl method
            /// </summary>
            DoubleClick = 1,
        }
        #endregion

        #region VdConstGrip Enums
        /// <summary>
        /// Grip display mode of blocks
        /// </summary>
        [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum VdConstGripBlock
        {
            /// <summary>
            /// Show all entities grip, but their grips if any is not shown
            /// </summary>
            GripSTANDARD = 0,
            /// <summary>
            /// Show all entities grip
            /// </summary>
            GripALLENTITIES = 1,
            /// <summary>
            /// Show the vdBoundary grip
            /// </summary>
            GripBOUNDARY = 2,
            /// <summary>
            /// Show the vdAttrib grip
            /// </summary>
            GripAttrib = 4,
        }
        #endregion

        #region MatchXpropertiesFlag
        /// <summary>
        /// Represents the matching flag action
        /// </summary>
        public enum MatchXpropertiesFlag
        {
            /// <summary>
            /// this is the default action to merge all the properties
            /// </summary>
            All = 0,
            /// <summary>
            /// no properties are applied
            /// </summary>
            None = 1,
            /// <summary>
            /// this action works only using INSERT command, to match only the same Types with TypeName and XProperties and then apply the Insert properties
            /// </summary>
            TypeSameAndInsert = 2,
        }
        #endregion
        #region Visibility Methods Flag
        /// <summary>
        /// Represents flags to be used when we want 
        /// to include or ignore the lock layer
        /// </summary>
        private enum VisibiltyMethodFlag
        {
            /// <summary>
            /// This is default flag
            /// </summary>
            General = 0,
            /// <summary>
            /// For osnap
            /// </summary>
            OsnapNotIgnoreLockLayer = 1,
            /// <summary>
            /// For osnap
            /// </summary>
            OsnapIgnoreLockLayer = 2,
        }

        #endregion

        #region IvdThread

        /// <summary>
        /// This objects represents the thread and all information about thread
        /// </summary>
        [Guid("B4926F0B-ECAA-4f5c-A204-FD26EE14ACE6")]
        [ComVisible(true)]
        public interface IvdThread
        {
            /// <summary>
            /// The time the thread is working
            /// </summary>
            int TimeWorking { get; }

            /// <summary>
            /// The id of the thread
            /// </summary>
            int Id { get; }

            /// <summary>
            /// The method name, that was called from thread
            /// </summary>
            string MethodName { get; }
        }
        #endregion
        #region KeyWithMouseStroke
        /// <summary>
        /// Represents the buttons we can 
        /// combine with shift ot ctrl buttons
        /// </summary>
        [ComVisible(true), Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor)), TypeConverter(typeof(EnumTypeConverter))]
        public enum KeyWithMouseStroke
        {
            /// <summary>
            /// Shift key combined with the left mouse button
            /// </summary>
            ShiftLeft = (int)Keys.Shift + (int)PanMouseButtons.Left,
            /// <summary>
            /// Shift key combined with the right mouse button
            /// </summary>
            ShiftRight = (int)Keys.Shift + (int)PanMouseButtons.Right,
            /// <summary>
            /// Shift key combined with the middle mouse button
            /// </summary>
            ShiftMiddle = (int)Keys.Shift + (int)PanMouseButtons.Middle,
            /// <summary>
            /// Ctrl key combined with the left mouse button
            /// </summary>
            CtrlLeft = (int)Keys.Control + (int)PanMouseButtons.Left,
            /// <summary>
            /// Ctrl key combined with the right mouse button
            /// </summary>
            CtrlRight = (int)Keys.Control + (int)PanMouseButtons.Right,
            /// <summary>
            /// Ctrl key combined with the middle mouse button
            /// </summary>
            CtrlMiddle = (int)Keys.Control + (int)PanMouseButtons.Middle,
            /// <summary>
            /// Alt key combined with the left mouse button
            /// </summary>
            AltLeft = (int)Keys.Alt + (int)PanMouseButtons.Left,
            /// <summary>
            /// Alt key combined with the right mouse button
            /// </summary>
            AltRight = (int)Keys.Alt + (int)PanMouseButtons.Right,
            /// <summary>
            /// Alt key combined with the middle mouse button
            /// </summary>
            AltMiddle = (int)Keys.Alt + (int)PanMouseButtons.Middle,
            /// <summary>
            /// The middle mouse button alone
            /// </summary>
            Middle = (int)PanMouseButtons.Middle,
            /// <summary>
            /// No mouse buttons was pressed.
            /// </summary>
            None = 0x7FFFFFFF,
        }
        #endregion

        #region delegates

        /// <summary>
        /// Represents the method that will handle the <see cref="FigureBeforeDraw"/> event
        /// </summary>
        public delegate void FigureDrawEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, vdRender render, ref bool cancel);
        /// <summary>
        /// Represents the method that will handle the <see cref="FigureAfterDraw"/> event
        /// </summary>
        public delegate void FigureAfterDrawEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, vdRender render);
        /// <summary>
        /// Represents the method that handles the <see cref="FigureMouseOver"/> event
        /// </summary>
        public delegate void FigureMouseOverEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, vdFigure.FigureMouseEventArgs args);
        /// <summary>
        /// Represents the method that will handle the <see cref="FigureDrawGrips"/> event
        /// </summary>
        public delegate void FigureDrawGripsEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, vdRender render, ref bool cancel);
        /// <summary>
        /// Represents the method that will handle the <see cref="PromptString"/> event
        /// </summary>
        public delegate void PromptEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, ref string promptstr);
        /// <summary>
        /// Represents the method that will handle the <see cref="FilterOsnap"/> event
        /// </summary>
        public delegate void FilterOsnapEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, FilterOsnapEventArgs args);
        /// <summary>
        /// Represents the method that handles the <see cref="FilterActionPoint"/> event
        /// </summary>
        public delegate void FilterActionPointEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, [MarshalAs(UnmanagedType.IDispatch)] object action, ref gPoint pt);
        /// <summary>
        /// Represents the method that handles the <see cref="FilterFigure"/> event
        /// </summary>
        public delegate void FilterFigureEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, VdConstFilterFig JobId, vdFigure fig, ref bool cancel);
        /// <summary>
        /// Represents the method that handles the <see cref="PolarTrackAngleValidate"/> event
        /// </summary>
        public delegate void PolarTrackAngleValidateEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, gPoint referencePoint, gPoint currentPoint, double DefaultEquality, ref double NewTrackingAngle, ref bool isValid, ref bool cancel);
        /// <summary>
        /// Represents the method that handles the <see cref="PolarTrackToolTip"/> event
        /// </summary>
        public delegate void PolarTrackToolTipEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, gPoint referencePoint, gPoint currentPoint, ref string tooltipText, ref bool cancel);
        /// <summary>
        /// Represents the method that handles the <see cref="GripSelectionModified"/> event
        /// </summary>
        public delegate void GripSelectionModifiedEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, vdLayout layout, vdSelection gripSelection);
        /// <summary>
        /// Represents the method that handles the <see cref="GripSelectionBeforeModify"/> event
        /// </summary>
        public delegate void GripSelectionBeforeModifyEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, vdLayout layout, vdSelection gripSelection, vdFigure item, bool bRemove, ref bool cancel);
        /// <summary>
        /// Represents the method that handles the <see cref="GetGripPoints"/> event
        /// </summary>
        public delegate void GetGripPointsEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, gPoints gripPoints, ref bool cancel);
        /// <summary>
        /// Represents the method that handles the <see cref="MoveGripPointsAt"/> event
        /// </summary>
        public delegate void MoveGripPointsAtEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, Int32Array Indexes, double dx, double dy, double dz, ref bool cancel);
        /// <summary>
        /// Represents the method that handles the <see cref="NoFileFind"/> event
        /// </summary>
        public delegate void NoFileFindEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, ref string fileName, ref bool success);
        /// <summary>
        /// Represents the method that handles the <see cref="LoadUnknownFileName"/> event
        /// </summary>
        public delegate void LoadUnknownFileName([MarshalAs(UnmanagedType.IDispatch)] object sender, string fileName, out bool success);
        /// <summary>
        /// Represents the method that handles the <see cref="SaveUnknownFileName"/> event
        /// </summary>
        public delegate void SaveUnknownFileName([MarshalAs(UnmanagedType.IDispatch)] object sender, string fileName, out bool success);
        /// <summary>
        /// Represents the method that handles the <see cref="FilterSnapPointEvent"/> event
        /// </summary>
        public delegate void FilterSnapPointEventHandler(vdDocument sender, ref gPoint mousePosition, ref bool cancel);
        /// <summary>
        /// Represents the method that handles the <see cref="GenericError"/> event
        /// </summary>
        public delegate void GenericErrorEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, string Membername, string errormessage);
        /// <summary>
        /// Represents the mehod that handles the <see cref="ObjectHandleChanged"/> event
        /// </summary>
        public delegate void ObjectHandleChangedEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, [MarshalAs(UnmanagedType.IDispatch)]vdObject obj, string HandleHEX);
        /// <summary>
        /// Represents the mehod that handles the <see cref="GetDimensionText"/> event
        /// </summary>
        public delegate void GetDimensionTextEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, ref string newText);
        /// <summary>
        /// Represents the mehod that handles the <see cref="GetFileImagePreview"/> event
        /// </summary>
        public delegate void GetFileImagePreviewEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, string Filename, out Image img);
        /// <summary>
        /// Represents the method that returns the filter used when opening files
        /// </summary>
        public delegate void GetOpenFileFilterFormatEventHandler(ref string openFilter);
        /// <summary>
        /// Represents the method that returns the filter used when saving files
        /// </summary>
        public delegate void GetSaveFileFilterFormatEventHandler(ref string saveFilter);
        /// <summary>
        /// Represents the mehod that handles the <see cref="InitBaseAction"/> event
        /// </summary>
        public delegate void InitBaseActionEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, ref object action);
        /// <summary>
        /// Represents the mehod that handles the <see cref="GetPassWord"/> event
        /// </summary>
        public delegate void GetPassWordEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, string drawingname, ref string password, ref bool cancel);
        /// <summary>
        /// Represents the mehod that handles the <see cref="OpenUrl"/> event
        /// </summary>
        public delegate void OpenUrlEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, ref string urlname, ref bool cancel);
        /// <summary>
        /// Represents the mehod that handles the <see cref="IsValidOpenFormat"/> event
        /// </summary>
        public delegate void IsValidOpenFormatEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, String extension, ref bool success);
        /// <summary>
        /// Represents the mehod that handles the <see cref="IsValidSaveFormat"/> event
        /// </summary>
        public delegate void IsValidSaveFormatEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, String extension, ref bool success);
        /// <summary>
        /// Represents the mehod that handles the <see cref="ResizeControlWindow"/> event
        /// </summary>
        public delegate void ResizeControlWindowEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, int cx, int cy, ref bool cancel);
        /// <summary>
        /// Represents the method that handles a scroll of the view
        /// </summary>
        public delegate void ScrollEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, ref double cx, ref double cy, ref bool cancel);
        /// <summary>
        /// Represents the mehod that handles the <see cref="RequestLicVal"/> event
        /// </summary>
        public delegate void RequestLicValEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, string UrlFileName, ref string LicenseValue);
        /// <summary>
        /// Represents the mehod that handles the <see cref="UndoStoreValue"/> event
        /// </summary>
        public delegate void UndoStoreValueEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, bool isRedo, object propObject, string propName, object value, ref bool Cancel);
        /// <summary>
        /// Represents the mehod that handles the <see cref="ViewCubeClickEvent"/> event
        /// </summary>
        public delegate void ViewCubeClickEventHandler([MarshalAs(UnmanagedType.IDispatch)] object sender, [MarshalAs(UnmanagedType.IDispatch)] IViewCubeClickArgs args);
        /// <summary>
        /// Gets the finished thread through the IvdThread interface, with its id, running time and
        /// method name.
        /// </summary>
        public delegate void ThreadFinishedDelegate(object sender, IvdThread thread);
        #endregion
    }

    /// <summary>
    /// Represents a Hatch Properties editor types in Visual Studio Designer
    /// </summary>
    public class vdHatchPropertiesEditor : CustomizeUITypeEditor
    {
        /// <summary>
        /// Edit style collection
        /// </summary>
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            // Modal means the designer shows the ellipsis button, and EditValue opens the hatch
            // dialog as a blocking window.
            return UITypeEditorEditStyle.Modal;
        }
        /// <summary>
        /// Edits a value
        /// </summary>
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            ThrowEditValue(context, provider, value);
            // Without a provider or a Windows Forms editor service, no dialog is shown and the
            // incoming value is returned unchanged.
            IWindowsFormsEditorService edSvr = null;
            if (provider != null)
                edSvr = (System.Windows.Forms.Design.IWindowsFormsEditorService)provider.GetService(typeof(System.Windows.Forms.Design.IWindowsFormsEditorService));
            if (edSvr != null)
            {
                vdDocument doc = MiviTro.Professional.Utilities.TypeConverterUtilities.getDocument(context);
                // A multi-object selection in the property grid arrives here as an array of the
                // selected instances.
                if (context.Instance is Array)
                {
                    Array arr = (Array)context.Instance;
                    vdArray<vdFigure> AllFigures = new vdArray<vdFigure>();
                    var AllFiguesFlag = true;
                    IvdHatchFigure hatchFig = null;
                    // Once an item with non-null HatchProperties has been found, later items no
                    // longer replace hatchFig. Until then, each item overwrites it, and an item
                    // that is not a hatch figure sets it to null.
                    foreach (var item in arr)
                    {
                        if (hatchFig == null || hatchFig.HatchProperties == null)
                            hatchFig = item as IvdHatchFigure;
                        // A single item that is not a vdFigure switches the whole selection to the
                        // single-properties path below.
                        if (!(item is vdFigure))
                        {
                            AllFiguesFlag = false;
                        }
                        else
                        {
                            AllFigures.AddItem(item as vdFigure);
                        }
                    }
                    // For a mixed selection, the dialog edits one vdHatchProperties object instead
                    // of the figures themselves.
                    if (!AllFiguesFlag)
                    {
                        vdHatchProperties prop = null;
                        if (hatchFig != null)
                            prop = hatchFig.HatchProperties;
                        // If no selected item supplied properties, a new set is created and
                        // attached to the document unregistered, so the dialog still has something
                        // to edit.
                        if (prop == null)
                        {
                            prop = new vdHatchProperties();
                            prop.SetUnRegisterDocument(doc);
                        }
                        return frmGetHatchDialog.Show(prop, doc);
                    }
                    else
                    {
                        // Copies exactly Count entries from ArrayItems. An empty selection
                        // therefore still takes this path and passes an empty figure array.
                        vdFigure[] figuesarr = new vdFigure[AllFigures.Count];
                        Array.Copy(AllFigures.ArrayItems, figuesarr, AllFigures.Count);
                        return frmGetHatchDialog.Show(figuesarr, doc);
                    }
                }
                else if (context.Instance is vdDocument)
                {
                    vdDocument document = (vdDocument)context.Instance;
                    // For a document, the dialog edits the document's active hatch properties
                    // rather than any figure.
                    return frmGetHatchDialog.Show(document.ActiveHatchProperties, doc);
                }
                else if (context.Instance is vdFigure)
                {
                    vdFigure item = (vdFigure)context.Instance;
                    return frmGetHatchDialog.Show(new vdFigure[] { item }, doc);
                }
                else if (context.Instance is IvdHatchFigure)
                {
                    IvdHatchFigure item = (IvdHatchFigure)context.Instance;
                    return frmGetHatchDialog.Show(item.HatchProperties, doc);
                }
                else if (value is vdHatchProperties)
                    return frmGetHatchDialog.Show(value as vdHatchProperties, doc);
            }
            // Reached when no editor service is available or nothing matched. The value is then
            // returned unchanged.
            return value;
        }
        /// <summary>
        /// Indicates whether it supports painting the representation of a value.
        /// </summary>
        public override bool GetPaintValueSupported(ITypeDescriptorContext context)
        {
            // No value preview is drawn in the property grid.
            return false;
        }
    }
}
