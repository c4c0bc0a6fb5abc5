using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing.Design;
using System.Net.Mail;
using System.Runtime.InteropServices;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography;
using System.Threading;
using System.Xml.Serialization;
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Components;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.WinMessages;
using Clipboard = System.Windows.Forms.Clipboard;
using Keys = System.Windows.Forms.Keys;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// A vdDocument represents a MiviTro Document instance.
    /// </summary>
    /// <example>
    /// VB.NET: Open a new Obj file and save it as an AutoCAD dxf version 2010 file.
    /// <code>
    /// '// Create the document.
    /// Dim myDocument As New vdDocument
    /// '// Open a drawing.
    /// if (myDocument.Open("drawing1.obj") = vdDocument.FileOpenStatus.Success) Then
    ///    '// Set export criteria.
    ///    myDocument.Export.EllipseSides = 180  '// Set the sides for a converted elliptic arc into polyline.
    ///    '// Save the drawing to a dxf file version 2010.
    ///    myDocument.SaveAs("drawing1.dxf", vdDocument.SaveAsType.Version_10)
    /// EndIf
    /// '// Free Resources.
    /// myDocument.Dispose()
    /// </code>
    /// </example>
    public sealed partial class vdDocument : vdBaseObject, IvdDocument, System.IDisposable, MiviTro.Actions.ISupportObjectSnaps, MiviTro.Render.IDocumentProperties
    {
        /// <summary>
        /// Starts a rendering compare procedure between the instance and the given document.
        /// </summary>
        /// <param name="with">The document to compare with the instance.</param>
        /// <returns>An IvdCompareResults interface that holds informations about rendering compare procedure.</returns>
        /// <remarks>
        /// <para>
        /// If you compare the same document you must take the first image rendered as result.
        /// </para>
        /// <para>
        /// Does not changes anything in the instance document. In the Given document a TemporaryAttachment is added in order to do not change the modification flag. 
        /// All changes in the given document are re-validated. 
        /// In order to set the resulting images to a figure use the functions vdDocument.SetCompareImages(imageA, imageB).
        /// </para>
        /// </remarks>
        public IvdCompareResults Compare(vdDocument with)
        {
            ObjectCompareStatus[] diff1 = null;
            ObjectCompareStatus[] diff2 = null;
            vdCompareResults retVal = new vdCompareResults();

            // Comparing a document with itself returns empty results. mNumberofDiffs keeps its
            // initial value of vdCompareResults, and GetDifferences2 is never run.
            if (this == with)
            {
                return retVal;
            }

            // 'Result variables
            int DifferencesCount = -1;

            // Any exception from the comparer is swallowed. The caller then sees a difference
            // count of -1 instead of an exception.
            try
            {
                DifferencesCount = vdFigureComparer.GetDifferences2(this.Model.Entities, with.Model.Entities, MeterProgress, out  diff1, out diff2);
            }
            catch
            {
            }

            // Missing status arrays are treated as a failure even when a count was returned, so
            // the loops below never run over null.
            if (diff1 == null || diff2 == null)
            {
                DifferencesCount = -1;
            }
            retVal.mNumberofDiffs = DifferencesCount;
            // A negative count returns results with all eight selections empty. Callers must check
            // mNumberofDiffs before using them.
            if (DifferencesCount < 0)
            {
                return retVal;
            }

            // Each figure of this drawing goes into exactly one of four sets by its status. Empty
            // means it has no counterpart in the other drawing. Entries that are null or deleted,
            // and statuses outside these four, are left out.
            foreach (ObjectCompareStatus src in diff1)
            {
                if ((src != null) && (!src.IsDeleted))
                {
                    // If the source object is not a vdFigure, obj is null and is still passed to
                    // AddItem.
                    vdFigure obj = src.sourceobject as vdFigure;
                    switch (src.mStatus)
                    {
                        case ObjectCompareStatus.CompareStatusFlags.Empty:
                            // Nochecking skips the selection's own checks, for example for
                            // duplicates. It relies on each status entry appearing once in its
                            // array.
                            retVal.mDrawing1Exclusive.AddItem(obj, true, vdSelection.AddItemCheck.Nochecking);
                            break;

                        case ObjectCompareStatus.CompareStatusFlags.Same:
                            retVal.mDrawing1Common.AddItem(obj, true, vdSelection.AddItemCheck.Nochecking);
                            break;

                        case ObjectCompareStatus.CompareStatusFlags.Different:
                            retVal.mDrawing1Modified.AddItem(obj, true, vdSelection.AddItemCheck.Nochecking);
                            break;

                        case ObjectCompareStatus.CompareStatusFlags.Incomparable:
                            retVal.mDrawing1Incomparable.AddItem(obj, true, vdSelection.AddItemCheck.Nochecking);
                            break;
                    }
                }
            }

            // Same sorting for the second drawing. Its Empty entries are figures that exist only
            // in the other document.
            foreach (ObjectCompareStatus dest in diff2)
            {
                if ((dest != null) && (!dest.IsDeleted))
                {
                    var obj = dest.sourceobject as vdFigure;
                    switch (dest.mStatus)
                    {
                        case ObjectCompareStatus.CompareStatusFlags.Empty:
                            retVal.mDrawing2Exclusive.AddItem(obj, true, vdSelection.AddItemCheck.Nochecking);
                            break;

                        case ObjectCompareStatus.CompareStatusFlags.Same:
                            retVal.mDrawing2Common.AddItem(obj, true, vdSelection.AddItemCheck.Nochecking);
                            break;

                        case ObjectCompareStatus.CompareStatusFlags.Different:
                            retVal.mDrawing2Modified.AddItem(obj, true, vdSelection.AddItemCheck.Nochecking);
                            break;

                        case ObjectCompareStatus.CompareStatusFlags.Incomparable:
                            retVal.mDrawing2Incomparable.AddItem(obj, true, vdSelection.AddItemCheck.Nochecking);
                            break;
                    }
                }
            }
            return retVal;
        }

        /// <summary>Array save by index of the unit values starting with insUndefined. (To internal units.)</summary>
        internal static double[] InsUnitScale = new double[]
		{
			1, // Undefined 0
			0.0254, // Inches 1
			0.3048, // Feet 2
			1609.344, // Miles 3
			0.001, // Millimeters 4
			0.01, // Centimeters 5
			1, // Meters 6
			1000, // Kilometers 7
			25.4E-9, // Microinches  8
			25.4E-6, // Mils 9
			0.9144, // Yards 10
			1E-10, // Angstroms 11
			1E-9, // Nanometers 12
			1E-6, // Microns 13
			0.1, // Decimeters 14
			10, // Decameters 15
			100, // Hectometers 16
			1E10, // Gigameters 17
			149597870700, //  Astronomical Units 18 
			946073000000000, //Light Years 19
			30856776000000000 //Parsecs  20
		};

        /// <summary>
        /// Static fields are shared by every document in the process, not kept per document.
        /// </summary>
        private static System.Collections.Generic.Dictionary<string, string> mPasswords = new Dictionary<string, string>();
        private bool mDisableZoomOnResize = false;

        private static MiviTro.Professional.Actions.ToolTipDisplayProps mToolTipDispProps = new MiviTro.Professional.Actions.ToolTipDisplayProps(MiviTro.Professional.Actions.ToolTipDisplayProps.JustifyFlag.Right_Top);
        private static MiviTro.Professional.Actions.ToolTipDisplayProps mPolarTrackDispProps = new MiviTro.Professional.Actions.ToolTipDisplayProps(MiviTro.Professional.Actions.ToolTipDisplayProps.JustifyFlag.Right_Bottom);



        /// <summary>
        /// Enumerates Chamfer action methods.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [ComVisible(true)]
        [FlagsAttribute]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public enum ChamferMethodEnum
        {
            /// <summary>0:Chamfer by distances.</summary>
            Distance = 0,
            /// <summary>1:Chamfer by a distance and an angle.</summary>
            Angle = 1
        }

        /// <summary>
        /// Definition of keys used for orbit action.
        /// </summary>
        private static vdDocument.KeyWithMouseStroke mOrbitActionKey = vdDocument.KeyWithMouseStroke.AltLeft;

        /// <summary>
        /// Settings of the Chamfer action.
        /// </summary>
        private static MiviTro.Professional.vdObjects.vdDocument.GroupGripsEnum mGroupGrips = GroupGripsEnum.AllEntities;
        private static MiviTro.Professional.vdObjects.vdDocument.ExtraGripsEnum mExtraGrips = ExtraGripsEnum.All;

        /// <summary>
        /// Definition of keys used to navigate in walkthrough navigation
        /// </summary>
        private static MiviTro.Professional.vdObjects.vdDocument.WalkThroughKeysClass mWalkThroughKeys = new MiviTro.Professional.vdObjects.vdDocument.WalkThroughKeysClass();

        /// <summary>
        /// Class that stores the properties for the walkthrough navigation keys
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.vdBaseObjectExpandableObjectConverter))]
        [ComVisible(true)]
        [ClassInterface(ClassInterfaceType.None)]
        [Guid("1D406198-9CC1-4335-976F-411F70E725F3")]
        [ComDefaultInterface(typeof(IWalkThroughKeysClass))]
        public class WalkThroughKeysClass : IWalkThroughKeysClass
        {
            private Keys mMovementSpeedIncrease = Keys.Add;
            /// <summary>Key to increase movement speed.</summary>
            [GlobalizedDisplayName("MovementSpeedIncrease")]
            [GlobalizedDescription("Key to increase movement speed.")]
            [EditorAttribute(typeof(MiviTro.Serialize.vdShortcutKeysEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public Keys MovementSpeedIncrease
            {
                get
                {
                    return mMovementSpeedIncrease;
                }
                set
                {
                    mMovementSpeedIncrease = value;
                }
            }

            private Keys mMovementSpeedDecrease = Keys.Subtract;
            /// <summary>Key to decrease movement speed.</summary>
            [GlobalizedDisplayName("MovementSpeedDecrease")]
            [GlobalizedDescription("Key to decrease movement speed.")]
            [EditorAttribute(typeof(MiviTro.Serialize.vdShortcutKeysEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public Keys MovementSpeedDecrease
            {
                get
                {
                    return mMovementSpeedDecrease;
                }
                set
                {
                    mMovementSpeedDecrease = value;
                }
            }

            private Keys mFly = Keys.F;
            /// <summary>Key to enable/disable fly mode.</summary>
            [GlobalizedDisplayName("Fly")]
            [GlobalizedDescription("Key to enable/disable fly mode.")]
            [EditorAttribute(typeof(MiviTro.Serialize.vdShortcutKeysEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public Keys Fly
            {
                get
                {
                    return mFly;
                }
                set
                {
                    mFly = value;
                }
            }

            private Keys mUp = Keys.C;
            /// <summary>Key to move up.</summary>
            [GlobalizedDisplayName("Up")]
            [GlobalizedDescription("Key to move up.")]
            [EditorAttribute(typeof(MiviTro.Serialize.vdShortcutKeysEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public Keys Up
            {
                get
                {
                    return mUp;
                }
                set
                {
                    mUp = value;
                }
            }

            private Keys mDown = Keys.Space;
            /// <summary>Key to move down.</summary>
            [GlobalizedDisplayName("Down")]
            [GlobalizedDescription("Key to move down.")]
            [EditorAttribute(typeof(MiviTro.Serialize.vdShortcutKeysEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public Keys Down
            {
                get
                {
                    return mDown;
                }
                set
                {
                    mDown = value;
                }
            }

            private Keys mForward = Keys.W;
            /// <summary>Key to move forward.</summary>
            [GlobalizedDisplayName("Forward")]
            [GlobalizedDescription("Key to move forward.")]
            [EditorAttribute(typeof(MiviTro.Serialize.vdShortcutKeysEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public Keys Forward
            {
                get
                {
                    return mForward;
                }
                set
                {
                    mForward = value;
                }
            }

            private Keys mBackward = Keys.S;
            /// <summary>Key to move backward.</summary>
            [GlobalizedDisplayName("Backward")]
            [GlobalizedDescription("Key to move backward.")]
            [EditorAttribute(typeof(MiviTro.Serialize.vdShortcutKeysEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public Keys Backward
            {
                get
                {
                    return mBackward;
                }
                set
                {
                    mBackward = value;
                }
            }

            private Keys mSidestepLeft = Keys.A;
            /// <summary>Key to sidestep left.</summary>
            [GlobalizedDisplayName("SidestepLeft")]
            [GlobalizedDescription("Key to sidestep left.")]
            [EditorAttribute(typeof(MiviTro.Serialize.vdShortcutKeysEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public Keys SidestepLeft
            {
                get
                {
                    return mSidestepLeft;
                }
                set
                {
                    mSidestepLeft = value;
                }
            }

            private Keys mSidestepRight = Keys.D;
            /// <summary>Key to sidestep right.</summary>
            [GlobalizedDisplayName("SidestepRight")]
            [GlobalizedDescription("Key to sidestep right.")]
            [EditorAttribute(typeof(MiviTro.Serialize.vdShortcutKeysEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public Keys SidestepRight
            {
                get
                {
                    return mSidestepRight;
                }
                set
                {
                    mSidestepRight = value;
                }
            }

            /// <summary>
            /// Returns a string description similar to default Object.ToString()
            /// </summary>
            /// <returns>A string description for this instance</returns>
            public override string ToString()
            {
                return "Walkthrough Keys";
            }
        }

        /// <summary>
        /// Class that stores the settings for the Chamfer action
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.vdBaseObjectExpandableObjectConverter))]
        [ComVisible(true)]
        [ClassInterface(ClassInterfaceType.None)]
        [Guid("B7AE3507-0590-4108-B53E-628DD183B89A")]
        [ComDefaultInterface(typeof(IChamferSettingsClass))]
        public class ChamferSettingsClass : IChamferSettingsClass
        {

            private vdDocument.ChamferMethodEnum mChamferMethod;
            /// <summary>
            /// Chamfer can be build with distances or with an angle and a distance.
            /// </summary>
            [TypeConverter(typeof(DoubleLinearConverter))]
            [EditorAttribute(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public double Distance1
            {
                get
                {
                    return mDistance1;
                }
                set
                {
                    mDistance1 = value;
                }
            }
            private double mDistance1 = 1;

            /// <summary>
            /// Chamfer can be build with distances or with an angle and a distance.
            /// </summary>
            [TypeConverter(typeof(DoubleLinearConverter))]
            [EditorAttribute(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public double Distance2
            {
                get
                {
                    return mDistance2;
                }
                set
                {
                    mDistance2 = value;
                }
            }
            private double mDistance2 = 1;

            /// <summary>
            /// Chamfer can be build with distances or with an angle and a distance.
            /// </summary>
            [TypeConverter(typeof(DoubleLinearConverter))]
            [EditorAttribute(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public double DistanceForAngleMethod
            {
                get
                {
                    return mDistanceForAngleMethod;
                }
                set
                {
                    mDistanceForAngleMethod = value;
                }
            }
            private double mDistanceForAngleMethod = 1;

            /// <summary>
            /// Chamfer can be build with distances or with an angle and a distance.
            /// </summary>
            [TypeConverter(typeof(DoubleAngularConverter))]
            [EditorAttribute(typeof(MiviTro.Professional.PropertyList.getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
            public double Angle
            {
                get
                {
                    return mAngle;
                }
                set
                {
                    mAngle = value;
                }
            }
            /// <summary>
            /// The default is 45. The angle converter on the property decides how this value is
            /// shown and entered.
            /// </summary>
            private double mAngle = 45;

            /// <summary>
            /// Gets or sets the method that is uses in chamfer action.
            /// </summary>
            public vdDocument.ChamferMethodEnum ChamferMethod
            {
                get
                {
                    return mChamferMethod;
                }
                set
                {
                    mChamferMethod = value;
                }
            }

            private bool mTrim = true;
            /// <summary>
            /// Gets or Sets if the entities are trimmed otherwise just extended.
            /// </summary>
            public bool Trim
            {
                get
                {
                    return mTrim;
                }
                set
                {
                    mTrim = value;
                }
            }

            /// <summary>
            /// Returns a string description similar to default Object.ToString()
            /// </summary>
            /// <returns>A string description for this instance</returns>
            public override string ToString()
            {
                return "Chamfer Settings";
            }
        }

        #region Events delegates
        public delegate void ActionAddedEventHandler(MiviTro.Actions.BaseAction action);

        
        public delegate void ActionDrawEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, [MarshalAs(UnmanagedType.IDispatch)]object action, bool isHideMode, ref bool cancel);
        
        public delegate void ActionDrawOsnapEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, MiviTro.Geometry.OsnapMode mode, MiviTro.Render.vdRender render, ref bool cancel);
        
        public delegate void ActionEndEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, string actionName);
        
        public delegate void ActionErrorEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, string actionName);
        
        public delegate void ActionFinishEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, [MarshalAs(UnmanagedType.IDispatch)]object action);
        
        public delegate void ActionJobLoopEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, [MarshalAs(UnmanagedType.IDispatch)]object action, ref bool cancel);
        
        public delegate void ActionJobLoopExEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, [MarshalAs(UnmanagedType.IDispatch)]object action, MiviTro.WinMessages.MessageManager.MSG msg, ref bool cancel);
        
        public delegate void ActionLayoutActivatedEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, MiviTro.Professional.vdPrimaries.vdLayout deactivated, MiviTro.Professional.vdPrimaries.vdLayout activated);
        
        public delegate void ActionLayoutBeforeDeActivatedEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, MiviTro.Professional.vdPrimaries.vdLayout deactivated);
        
        public delegate void ActionMouseMoveEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, [MarshalAs(UnmanagedType.IDispatch)]MiviTro.Actions.BaseAction action);
        
        public delegate void ActionParseEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, string actionName, string parseString, ref bool cancel);
        
        public delegate void ActionStartEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, string actionName, ref bool cancel);
        
        public delegate void AddItemEventHandler([MarshalAs(UnmanagedType.IDispatch)]object obj, ref bool Cancel);
        
        public delegate void AfterAddItemEventHandler([MarshalAs(UnmanagedType.IDispatch)]object obj);
        
        public delegate void AfterModifyObjectEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, string propertyname);

        
        public delegate void AfterNewDocument([MarshalAs(UnmanagedType.IDispatch)]object sender);
        
        public delegate void AfterOpenDocument([MarshalAs(UnmanagedType.IDispatch)]object sender);
        
        public delegate void AfterUndoStoreValueEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, bool isRedo, object propObject, string propName, object value);
        
        public delegate void BeforeDocumentClearEventHandler(vdDocument sender);
        
        public delegate void BeforeModifyObjectEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, string propertyname, object newvalue, ref bool cancel);
        
        public delegate void BeforeOpenDocument([MarshalAs(UnmanagedType.IDispatch)]object sender);
        
        public delegate void CommandExecuteEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, string parseString, ref bool succeed);

        
        public delegate void DrawAfterEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, MiviTro.Render.vdRender render);
        
        public delegate void DrawBackgroundEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, MiviTro.Render.vdRender render, ref bool cancel);
        
        public delegate void DrawEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, MiviTro.Render.vdRender render, ref bool cancel);
        
        public delegate void DrawOverAllEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, MiviTro.Render.vdRender render, ref bool cancel);
        /// <summary>
        /// Delegate befor Draw the scene
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="render"></param>
        /// <param name="entities"></param>
        /// <param name="sections"></param>
        /// <param name="lights"></param>
        /// <param name="FireMeterProgress"></param>
        /// <param name="cancel"></param>
        /// <param name="status"></param>
        
        public delegate void DrawSceneEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, MiviTro.Render.vdRender render, MiviTro.Professional.vdCollections.vdEntities entities,  MiviTro.Professional.vdCollections.vdSectionClips sections, MiviTro.Professional.vdCollections.vdLights lights, bool FireMeterProgress, ref MiviTro.Render.vdRender.DrawStatus status, ref bool cancel);

        
        public delegate void EraseObjectEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, ref bool cancel);

        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [ComVisible(true)]
        [FlagsAttribute]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public enum BlockStdLayerOperFlag
        {
            /// <summary>
            /// When the flag is set the blocks layer should be overriden with the inserting entity's layer
            /// </summary>
            BlockLayer = 0,
            /// <summary>
            /// When the flag is set the blocks color should be overriden with the inserting entity's color
            /// </summary>
            BlockColor = 1,
            /// <summary>
            /// When the flag is set the blocks linetype should be overriden with the inserting entity's linetype
            /// </summary>
            BlockLineType = 2,
            /// <summary>
            /// When the flag is set the blocks lineweight should be overriden with the inserting entity's lineweight
            /// </summary>
            BlockLineWeight = 4,
            /// <summary>
            /// Default behavior, Merges BlockLineType and BlockLineWeight
            /// </summary>
            Default = 6
        }

        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [ComVisible(true)]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public enum BlockColorOperEnum
        {
            /// <summary>
            /// The block entities color is based on their layer     
            /// </summary>
            BlockLayer = 0,
            /// <summary>
            /// The block entities color does not depend on their layer
            /// </summary>
            BlockColor
        }

        private static int mActionParseUserFenberelMessage = 0;

        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [ComVisible(true)]
        [FlagsAttribute]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public enum ExportScriptFlags
        {
            /// <summary>No Flags exist.</summary>
            Default = 0,
            /// <summary>Explode width polyline entities</summary> 
            ExplodePolylineWidths = 1,
            /// <summary>Do not change external reference paths</summary>
            DonNotChangeExternalReferencePaths = 2,

        }

        public delegate void ExportedExtraFilesEventHandler([MarshalAs(UnmanagedType.IDispatch)]object sender, string ParentFileName, string[] ExtraFiles);

        #endregion

        #region Private Data Members

        private static MiviTro.Professional.vdCollections.StringArray TTFFonts = null;
        private static int maxevlconversions = 10;
        private static string evlconversionmessage = "\r\nThis program uses an unauthorized version of MiviTro Component.\r\nThis version is limited only for trial.\r\nNumber of Save and Print is limited.";

        #endregion

        #region Methods
        /// <summary>
        /// vdDocument instance variable for keep thread variables through nested calls.
        /// </summary>
        private class thread_Fields : IvdThread
        {
            private vdDocument mDocument;
            public uint count;
            public readonly Thread mThread;
            public DocumentRenderGlobalProperties mGlobalProperties;

            private ExecutionStopwatch mStartTime = new ExecutionStopwatch();
            private string mMethodName = "";

            public thread_Fields()
                : this(null, null, null, "")
            {
            }

            public thread_Fields(Thread thread, thread_Fields match, vdDocument document, string methodName)
            {
                this.mMethodName = methodName;
                // The flag tells the globals whether this is a root thread (no match) or a copy
                // that is about to be overwritten by CopyFrom.
                mGlobalProperties = new DocumentRenderGlobalProperties(match == null);
                mThread = thread;
                // With no thread given, the state belongs to the thread that runs the constructor.
                if (mThread == null)
                {
                    mThread = Thread.CurrentThread;
                }

                // Only a thread created from an existing one (match not null) inherits the render
                // globals and gets starting stack entries. These entries are: actions frozen,
                // default lock-layer method, modify events enabled, and history recording
                // disabled. A thread built without a match starts with empty stacks.
                if (match != null)
                {
                    this.mDocument = document;
                    mFreezeActionsStack.Push(true);
                    mLockLayerMethodStack.Push(LockLayerMethodEnum.Default);
                    mFreezeModifyEvents.Push(false);
                    mHistory.PushEnable(false);
                    mGlobalProperties.CopyFrom(match.mGlobalProperties);
                    // The copied globals would still point at the source thread's meter and
                    // graphics context. Here they are redirected to this thread's own meter, and
                    // the context is cleared so this thread never draws into the other thread's
                    // context.
                    mGlobalProperties.MeterProgress = mProgressMeter;
                    mGlobalProperties.GraphicsContext = null;
                    // Events from this thread's history and progress meter are forwarded to the
                    // document's handlers only when a document is given. Clear must remove exactly
                    // these handlers.
                    if (mDocument != null)
                    {
                        mHistory.OnStoreValue += new ModificationHistory.StoreValueEventHandler(mDocument.mHistory_OnStoreValue);
                        mHistory.OnAfterStoreValue += new ModificationHistory.AfterStoreValueEventHandler(mDocument.mHistory_OnAfterStoreValue);
                        mProgressMeter.OnProgress += new MiviTro.Professional.Utilities.ProgressEventHandler(mDocument.mProgressMeter_OnProgress);
                        mProgressMeter.OnProgressStart += new MiviTro.Professional.Utilities.ProgressStartEventHandler(mDocument.mProgressMeter_OnProgressStart);
                        mProgressMeter.OnProgressStop += new MiviTro.Professional.Utilities.ProgressStopEventHandler(mDocument.mProgressMeter_OnProgressStop);
                    }
                }
                // CPU timing starts last, so the setup above is mostly excluded from TimeWorking.
                this.mStartTime.Start();
            }

            public void Clear()
            {
                // Stopping first fixes TimeWorking before the finished notification, so handlers
                // read the final duration.
                mStartTime.Stop();
                // Unsubscribes the same five handlers the constructor added, so the document no
                // longer keeps this state alive through its meter or history. Then it raises the
                // finished notification.
                if (mDocument != null)
                {
                    mHistory.OnStoreValue -= mDocument.mHistory_OnStoreValue;
                    mHistory.OnAfterStoreValue -= mDocument.mHistory_OnAfterStoreValue;
                    mProgressMeter.OnProgress -= mDocument.mProgressMeter_OnProgress;
                    mProgressMeter.OnProgressStart -= mDocument.mProgressMeter_OnProgressStart;
                    mProgressMeter.OnProgressStop -= mDocument.mProgressMeter_OnProgressStop;
                    mDocument.RaiseThreadFinished(this);
                }
                // Clearing the reference makes a second Clear call do nothing beyond stopping the
                // stopwatch again.
                this.mDocument = null;
            }

            /// <summary>
            /// Gets one stack store values by object and property index. 
            /// </summary>
            public System.Collections.Generic.Stack<vdDocument.LockLayerMethodEnum> mLockLayerMethodStack = new System.Collections.Generic.Stack<vdDocument.LockLayerMethodEnum>();

            /// <summary>
            /// Gets the history that contains the changes that have made. 
            /// </summary>
            public MiviTro.Professional.UndoRedo.ModificationHistory mHistory = new MiviTro.Professional.UndoRedo.ModificationHistory();

            /// <summary> 
            /// Gets or Sets the vdDocument.MeterProgress.  
            /// </summary>
            public MiviTro.Professional.Utilities.ProgressMeter mProgressMeter = new MiviTro.Professional.Utilities.ProgressMeter();

            /// <summary> 
            /// The default method to use on the next lock layer method. 
            /// </summary>
            public vdDocument.LockLayerMethodEnum mLockLayerMethodCheck = vdDocument.LockLayerMethodEnum.EnableAll;

            public System.Collections.Generic.Stack<bool> mFreezeActionsStack = new System.Collections.Generic.Stack<bool>();

            public System.Collections.Generic.Stack<string> mPropmptStack = new System.Collections.Generic.Stack<string>();

            public System.Collections.Generic.Stack<vdFigures.vdViewport> mCheckFigureVisibilityExStack = new System.Collections.Generic.Stack<vdFigures.vdViewport>();

            public System.Collections.Generic.Stack<bool> mFreezeModifyEvents = new System.Collections.Generic.Stack<bool>();



            /// <summary>
            /// Gets or sets if compile layer plot , produce a valid Plot.
            /// </summary>
            public byte CheckLayerPlot;

            public override string ToString()
            {
                // Produces text such as "Thread :[Open->7] 120 ms" for debugging lists of active
                // threads.
                return string.Format("Thread :[{0}->{1}] {2} ms", MethodName, Id, TimeWorking);
            }

            /// <summary>
            /// Thread Working time.
            /// </summary>
            public int TimeWorking { get { return (int)mStartTime.Elapsed; } }

            /// <summary>
            /// Thread Id.
            /// </summary>
            public int Id { get { return mThread.ManagedThreadId; } }

            /// <summary>
            /// MethodName.
            /// </summary>
            public string MethodName { get { return mMethodName; } }
        }

        #region ExecutionStopwatch
        /// <summary>
        /// Measures the CPU time used by one thread between Start and Stop, using the Windows
        /// GetThreadTimes API.
        /// </summary>
        private class ExecutionStopwatch
        {
            #region Private Members

            private long m_endTimeStamp;
            private long m_startTimeStamp;
            private bool m_isRunning;

            [DllImport("kernel32")]
            private static extern bool GetThreadTimes(IntPtr threadHandle, out long createionTime
                    , out long exitTime
                    , out long kernelTime
                    , out long userTime);

            [DllImport("kernel32")]
            private static extern IntPtr GetCurrentThread();

            #endregion

            #region Methods

            public void Start()
            {
                // Records the thread's CPU time now. Elapsed stays relative to this point until
                // the next Start.
                m_isRunning = true;
                long userTime = GetThreadTimes();
                m_startTimeStamp = userTime;
            }

            public void Stop()
            {
                // Stop only records a second stamp. Elapsed is the difference between the latest
                // Stop and the latest Start.
                m_isRunning = false;
                long userTime = GetThreadTimes();
                m_endTimeStamp = userTime;
            }

            public void Reset()
            {
                // Clears only the stamps and leaves m_isRunning unchanged.
                m_startTimeStamp = 0;
                m_endTimeStamp = 0;
            }

            #endregion

            #region Properties

            /// <summary>
            /// Ms elapsed time
            /// </summary>
            public long Elapsed
            {
                get
                {
                    // Both stamps are in 100-nanosecond ticks, so dividing by TicksPerMillisecond
                    // (10000) gives whole milliseconds. For example, 2,500,000 ticks gives 250 ms.
                    // Before Stop has run, m_endTimeStamp is still 0, so the value is negative.
                    return (m_endTimeStamp - m_startTimeStamp) / TimeSpan.TicksPerMillisecond;
                }
            }

            public bool IsRunning
            {
                get { return m_isRunning; }
            }

            #endregion

            private long GetThreadTimes()
            {
                // Off Windows both Start and Stop return -1, so Elapsed becomes (-1 - -1) / 10000
                // = 0 instead of failing.
                if (!Kernel32.IsWindowsPlatform)
                {
                    return -1;
                }
                long CreationTime;
                long ExitTime;
                long KernelTime;
                long UserTime;
                // Queries the pseudo-handle of the calling thread, so the result is the CPU time
                // of whichever thread calls Start or Stop. Calling Stop from a different thread
                // than Start mixes the counters of two threads.
                bool retVal = GetThreadTimes(GetCurrentThread(), out CreationTime, out ExitTime, out KernelTime, out UserTime);

                if (!retVal)
                {
                    // A failed native call also yields -1. If only one of Start and Stop fails,
                    // Elapsed is meaningless; for example, a start of -1 and an end of 50000 ticks
                    // reads as 5 ms.
                    return -1;
                }

                // Sums kernel and user CPU time for this thread only, in 100-nanosecond units.
                // Time the thread spends blocked or waiting is not counted, so Elapsed measures
                // CPU work rather than wall-clock time.
                return KernelTime + UserTime;
            }
        }
        #endregion

        #endregion

        #region Inner classes for instancing non serializable objects on a per thread basis
        internal sealed class vdDocumentGuidTable : vdGuidTable
        {
        }
        #endregion Inner classes

        #region vdDocument internal/Private Utilities

        /// <summary>
        /// Clipboard format names. Writer and reader must use the same strings, or pasted data is
        /// not recognised.
        /// </summary>
        public static readonly string ClipboardVDMLFormat = "MiviTro.6";
        public static readonly string ClipboardVDMLBytesFormat = "MiviTro.6.vdmlBytes";

        internal static vdDocument glob_ActiveDeserializedDocument = null;

		#endregion
	}
}
#pragma warning restore 0612, 0618
