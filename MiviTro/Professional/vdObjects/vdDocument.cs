/*
 * Holds part of the drawing document: its working state fields, the events it offers to host code,
 * and the methods that raise those events and hand back any cancel or handled flag a handler sets.
 * Starting, ending or failing an action updates two things that must stay paired: a counter of
 * running command actions and a stack of file-permission disables. Drawing passwords are cached
 * per file name in a static dictionary shared by all documents and guarded by a lock. A cached
 * password is used first, then the GetPassWord event, then a dialog. Typed point filters such as
 * ".x" or ".yz" are applied while an action waits for a point, merging axes from the current point
 * with a second point asked from the user.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;

using MiviTro.Geometry;
using MiviTro.Professional.ActionUtility;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.Components;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Dialogs;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdCommandLine;
using MiviTro.Professional.vdEventArgs;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Table;
using MiviTro.Render;
using MiviTro.Serialize;

using MiviTro.Actions;

namespace MiviTro.Professional.vdObjects
{
	/// <summary>
	/// <para>vdDocument is the representation of a drawing. The interface that represents a vdDocument is IvdDocument.</para>
	/// <para>Objects that can be serialized internally must use the serialization mechanism of MiviTro.Serialize.</para>
	/// </summary>
	/// <remarks>
	/// <para>vdDocument is the representation of a drawing plus all the necessary objects to control the drawing.</para>
	/// <para>As a minimum the document has two layouts the Model and the Layout, each of which contains FigureCollections the regens the figures.</para>
	/// <para>Additionaly, can contain a number of different dictionaries like, blocks, viewport, dimstyles, textstyles etc.</para>
	/// </remarks>
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdDocument))]
	[ComSourceInterfaces(typeof(IvdDocumentEvents))]
	[GuidAttribute("6DB56F9D-6F29-4C08-9DB4-26627B2176F4")]
	public sealed partial class vdDocument : vdBaseObject, IvdDocument, IDisposable, MiviTro.Actions.ISupportObjectSnaps, MiviTro.Render.IDocumentProperties
	{
		/// <summary>
		/// Raw stored value; DocumentDefault is kept here as set and only turned into On by the
		/// ShareLists getter.
		/// </summary>
		private ShareListsEnum mShareLists = ShareListsEnum.DocumentDefault;

		#region Read Only Property

		/// <summary>
		/// Constant message texts that callers can use as fixed strings when reporting open, save
		/// or edit failures.
		/// </summary>
		public const string FILENOTFOUND = "File not found";
		public const string UNSUPPORTEDFORMAT = "Unsupported File Format";
		public const string EMPTYFILENAME = "Empty FileName";
		public const string UNSUPPORTEDVERSION = "Usupported file version";
		public const string MISSINGLIBRARIES = "Missing Libraries";
		public const string GENERICIOERROR = "Generic IO Error";
		public const string LOCKENTITYMODIFYERROR = "Cannot modify lock entities.";

		#endregion

		/// <summary>
		/// Number of running actions whose names do not start with "BaseAction_". RaiseActionStart
		/// increments it, RaiseActionEnd and RaiseActionError decrement it, and each of them clamps
		/// it at zero.
		/// </summary>
		internal int mCommandActionsCount = 0;
		/// <summary>
		/// When true, RaiseFilterActionPoint returns true at once, so neither typed filters nor the
		/// FilterActionPoint event touch the action's point.
		/// </summary>
		internal bool mbFreezeFilterActionPoint = false;
		vdViewCube mScreenBlock = null;
		internal bool mIsOnPaint = false;
		private bool mExtendedDeletedCheck = false;
		MiviTro.Render.vdRender mActivePureDrawEntities = null;



		internal bool mIsXrefFileNotFound = false;
		internal bool mNeedXrefReload = false;

		bool mEnableDimTextHeightStyleOverride = false;

		vdOpenSaveDialog mOpenSaveDlg;

		[MiviTro.Serialize.IgnoreFromObjectWalker()]
		private MiviTro.Professional.vdPrimaries.vdLayout mActiveLayOut;
		private MiviTro.Serialize.Activator mActivator;
		private UrlActionMouseEnum mUrlActionMouse;
		private bool mFreezeActions;
		private MiviTro.Professional.Constants.VdConstHorJust mActiveTextHorJustify;
		private MiviTro.Professional.Constants.VdConstLineWeight mLineWeight;
		private double mActivePenWidth;
		private double mActivehickness;
		private ulong mHandleCurrent;
		private MiviTro.Geometry.OsnapMode mOsnapMode;
		private bool mOsnapModePreserve;
		/// <summary>
		/// Pending point-filter text such as ".x" or ".yz". ActionApplyFilterPoints reads it and
		/// clears it to null on every path.
		/// </summary>
		internal string mOsnapPointFilter;
		private bool mEnableActiveLayerFrozen;
		[MiviTro.Serialize.IgnoreFromObjectWalker()]
		private MiviTro.Professional.vdPrimaries.vdLayer mActiveLayer;
		[MiviTro.Serialize.IgnoreFromObjectWalker()]
		private MiviTro.Professional.vdPrimaries.vdDimstyle mActiveDimStyle;
		[MiviTro.Serialize.IgnoreFromObjectWalker()]
		private MiviTro.Professional.vdPrimaries.vdTextstyle mActiveTextStyle;
		[MiviTro.Serialize.IgnoreFromObjectWalker()]
		private MiviTro.Professional.vdPrimaries.vdLineType mActiveLineType;
		[MiviTro.Serialize.IgnoreFromObjectWalker()]
		private vdHatchProperties mActiveHatchProperties;
		[MiviTro.Serialize.IgnoreFromObjectWalker()]
		private MiviTro.Professional.vdCollections.vdDocuments mXrefs;
		[MiviTro.Serialize.IgnoreFromObjectWalker()]
		private vdPalette mPalette;
		private MiviTro.Professional.vdPrimaries.vdLayout mModel;
		private MiviTro.Professional.vdCollections.vdLayers mLayers;
		private MiviTro.Professional.vdCollections.vdBlocks mBlocks;
		private MiviTro.Professional.vdCollections.vdGroups mGroups;
		private MiviTro.Professional.vdCollections.vdNamedUCSs mNamedUCSs;
		private MiviTro.Professional.vdCollections.vdViews mViews;
		private MiviTro.Professional.vdCollections.vdTextstyles mTextStyles;
		private MiviTro.Professional.vdCollections.vdTextstyles mMtextStyles;
		private MiviTro.Professional.vdCollections.vdDimstyles mDimStyles;
		private MiviTro.Professional.vdCollections.vdLayouts mLayOuts;
		private MiviTro.Professional.vdCollections.vdLineTypes mLineTypes;
		private MiviTro.Professional.vdCollections.vdHatchPatterns mHatchPatterns;
		private MiviTro.Professional.vdCollections.vdLights mLights;
		private MiviTro.Professional.vdCollections.vdProxyClasses mProxyClasses;
		private MiviTro.Professional.vdCollections.vdImages mImages;
		[MiviTro.Serialize.IgnoreFromObjectWalker()]
		private MiviTro.Professional.vdCollections.vdSelections mSelections;
		private VdConstGripBlock mGripBlock;
		private MiviTro.Professional.ActionUtilities.vdCommandAction mCommandAction;
		private MiviTro.Professional.vdCollections.vdMultilineStyles mMultiLineStyles;
		[MiviTro.Serialize.IgnoreFromObjectWalker()]
		private MiviTro.Professional.vdPrimaries.vdMultilineStyle mActiveMLineStyle;
		private ProjectionTrimExtendEnum mProjectionTrimExtend;
		private MiviTro.Professional.vdFigures.vdMText.LineSpaceFlag mActiveMTextLineSpacing;
		private MiviTro.Professional.vdFigures.vdPolyline.PLineDrawFlags mPLineDrawFlag;
		private bool mIsDisposed;
		internal bool IsGripWindowSelection;
		private MiviTro.Geometry.OsnapMode mOsnapModeVisibilty;
		[MiviTro.Serialize.IgnoreFromObjectWalker()]
		private MiviTro.Professional.Table.vdTables mUserTables;
		private MiviTro.Professional.vdPrimaries.vdView mActiveView;
		private bool mSupportExternalReferenceUndo;
		private RenderFormats.JavaScriptObjectReader.WebScript webscriptManager;
		private VisibiltyMethodFlag mvisibilityMethod;

		#region Properties

		[GlobalizedCategory("View"),
		GlobalizedDisplayName("ShareLists"),
		GlobalizedDescription("Controls the sharing of opengl lists for viewport entities."),
		MiviTro.Serialize.NeedRedraw()]
		public ShareListsEnum ShareLists
		{
			get
			{
				// DocumentDefault is reported as On, so the getter never returns DocumentDefault,
				// even right after it was assigned.
				if (mShareLists == ShareListsEnum.DocumentDefault)
					return ShareListsEnum.On;
				return mShareLists;
			}
			set
			{
				mShareLists = value;
			}
		}

		/// <summary>
		/// Gives the factor that converts a value in unit Insvalue to the document's InsUnits. It
		/// divides the source unit's InsUnitScale entry by the document unit's entry; if the table
		/// held 2.0 for Insvalue and 0.5 for the document unit, the result would be 4.0.
		/// </summary>
		internal double getInsUnitScale(InsUnitsEnum Insvalue)
		{
			// If both sides use the same unit the factor is 1.0, so no conversion is applied in
			// that case.
			if (this.InsUnits == Insvalue)
				return 1.0;
			// An enum value outside the table bounds throws here, and the catch returns 1.0, so
			// such a unit leaves values unscaled instead of failing.
			try
			{
				double src = vdDocument.InsUnitScale[(int)Insvalue];
				double dst = vdDocument.InsUnitScale[(int)this.InsUnits];

				return src / dst;

			}
			catch
			{
				return 1.0;
			}
		}
		#endregion

		#region Actions Events

		/// <summary>
		/// Events offered to host code. The Raise methods in this part skip the call when no
		/// handler is attached, and the caller then gets the default flag or value back.
		/// </summary>
		public event BeforeDocumentClearEventHandler OnBeforeDocumentClear;

		public event ViewCubeClickEventHandler OnViewCubeClick;

		public event FilterOsnapEventHandler OnFilterOsnap;

		public event RequestLicValEventHandler OnRequestLicVal;

		public event ObjectHandleChangedEventHandler OnObjectHandleChanged;

		public event ObjectHandleChangedEventHandler OnVDSObjectHandleChanged;

		public event GenericErrorEventHandler GenericError;

		public event GetPassWordEventHandler GetPassWord;

		public event PromptEventHandler OnPrompt;

		public event IsValidOpenFormatEventHandler OnIsValidOpenFormat;

		public event IsValidSaveFormatEventHandler OnIsValidSaveFormat;

		public event GetFileImagePreviewEventHandler OnGetFileImagePreview;

		public event GetOpenFileFilterFormatEventHandler OnGetOpenFileFilterFormat;

		public event GetSaveFileFilterFormatEventHandler OnGetSaveFileFilterFormat;

		public event UndoStoreValueEventHandler OnUndoStoreValue;

		public event AfterUndoStoreValueEventHandler OnAfterUndoStoreValue;

		public event InitBaseActionEventHandler OnInitBaseAction;

		public event LoadUnknownFileName OnLoadUnknownFileName;

		public event SaveUnknownFileName OnSaveUnknownFileName;

		public event MiviTro.Professional.Utilities.ProgressEventHandler OnProgress;

		public event MiviTro.Professional.Utilities.ProgressStartEventHandler OnProgressStart;

		public event MiviTro.Professional.Utilities.ProgressStopEventHandler OnProgressStop;

		public event BeforeOpenDocument OnBeforeOpenDocument;

		public event AfterOpenDocument OnAfterOpenDocument;

		public event AfterNewDocument OnAfterNewDocument;

		public event FigureDrawEventHandler OnDrawFigure;

		public event FigureAfterDrawEventHandler OnDrawAfterFigure;

		public event GetGripPointsEventHandler OnGetGripPoints;

		public event MoveGripPointsAtEventHandler OnMoveGripPointsAt;

		public event AddItemEventHandler OnAddItem;

		public event AfterAddItemEventHandler OnAfterAddItem;

		public event EraseObjectEventHandler OnEraseObject;

		public event BeforeModifyObjectEventHandler OnBeforeModifyObject;

		public event AfterModifyObjectEventHandler OnAfterModifyObject;

		public event FilterFigureEventHandler OnFilterFigure;

		public event DrawAfterEventHandler OnDrawAfter;

		public event DrawBackgroundEventHandler OnDrawBackground;

		public event DrawEventHandler OnDraw;

		public event DrawOverAllEventHandler OnDrawOverAll;

		public event FigureDrawGripsEventHandler OnFigureDrawGrips;

		public event OpenUrlEventHandler OnOpenUrl;

		public event NoFileFindEventHandler OnNoFileFind;

		public event ActionDrawOsnapEventHandler OnActionDrawOsnap;

		public event ResizeControlWindowEventHandler OnResizeControlWindow;

		public event ScrollEventHandler OnScroll;

		public event ActionDrawEventHandler OnActionDraw;

		public event ActionJobLoopEventHandler OnActionJobLoop;

		public event ActionJobLoopExEventHandler OnActionJobLoopEx;

		public event GripSelectionModifiedEventHandler GripSelectionModified;

		public event ActionLayoutActivatedEventHandler ActionLayoutActivated;

		public event ActionLayoutBeforeDeActivatedEventHandler ActionLayoutBeforeDeActivated;

		public event ActionFinishEventHandler ActionFinish;

		public event FilterActionPointEventHandler FilterActionPoint;

		public event GetDimensionTextEventHandler GetDimensionText;

		public event ActionErrorEventHandler ActionError;

		public event ActionEndEventHandler ActionEnd;

		public event ActionStartEventHandler ActionStart;

		public event ActionAddedEventHandler ActionAdded;

		public event PolarTrackToolTipEventHandler OnPolarTrackToolTip;

		public event PolarTrackAngleValidateEventHandler OnPolarTrackAngleValidate;

		public event ActionParseEventHandler ActionParse;

		public event CommandExecuteEventHandler OnCommandExecute;

		public event LoadUnknownObjectsEventHandler LoadUnknownObjects;

		public event ActionMouseMoveEventHandler OnActionMouseMove;

		public event FigureMouseOverEventHandler OnFigureMouseOver;

		public event DrawSceneEventHandler OnDrawScene;

		public event ExportedExtraFilesEventHandler OnExportedExtraFiles;
		public event GripSelectionBeforeModifyEventHandler GripSelectionBeforeModify;
		public event vdCollections.AddItemEventHandler OnSelectionsAddItem;
		public event vdCollections.RemoveItemEventHandler OnSelectionsRemoveItem;
		public event vdCollections.RemoveAllItemsEventHandler OnSelectionsRemoveAllItems;
		public event FilterSnapPointEventHandler OnFilterSnapPoint;
		#endregion

		#region RaiseEvents



		/// <summary>
		/// Returns false without a handler. Otherwise the handler may move mousePosition through
		/// the ref argument, and its cancel flag is returned.
		/// </summary>
		internal bool RaiseOnFilterSnapPoint(ref gPoint mousePosition)
		{
			if (OnFilterSnapPoint == null)
				return false;
			bool cancel = false;
			OnFilterSnapPoint(this, ref mousePosition, ref cancel);
			return cancel;
		}
		/// <summary>
		/// A null item returns false without raising the event, so handlers always receive a
		/// figure.
		/// </summary>
		internal bool RaiseOnGripSelectionBeforeModify(vdLayout layout, vdSelection gripSelection, vdFigure item, bool bRemove)
		{
			bool cancel = false;
			if (item == null)
				return cancel;
			if (GripSelectionBeforeModify != null)
				GripSelectionBeforeModify(this, layout, gripSelection, item, bRemove, ref cancel);

			return cancel;
		}
		/// <summary>
		/// A null item is not reported and returns false; otherwise the handler's cancel flag
		/// decides the return value.
		/// </summary>
		internal bool RaiseOnSelectionsAddItem(vdSelections selections, vdSelection item)
		{
			bool cancel = false;
			if (item == null)
				return cancel;
			if (OnSelectionsAddItem != null)
				OnSelectionsAddItem(selections, item, ref cancel);

			return cancel;
		}
		/// <summary>
		/// Null items are ignored, as in the add raiser above.
		/// </summary>
		internal void RaiseOnSelectionsRemoveItem(vdSelections selections, vdSelection item)
		{
			if (item == null)
				return;
			if (OnSelectionsRemoveItem != null)
				OnSelectionsRemoveItem(selections, item);

		}

		internal void RaiseOnSelectionsRemoveAllItems(vdSelections selections)
		{
			if (OnSelectionsRemoveAllItems != null)
				OnSelectionsRemoveAllItems(selections);
		}

		internal void RaiseViewCubeClick(IViewCubeClickArgs args)
		{
			if (OnViewCubeClick == null)
				return;
			OnViewCubeClick(this, args);
		}
		/// <summary>
		/// Raises the OnExportedExtraFiles event.
		/// </summary>
		/// <param name="ParrentFileName">The parrent file name of exported extra files.</param>
		/// <param name="extraFiles">A string array containing the FullPath of each exported file.</param>
		public void RaiseExportedExtraFiles(string ParrentFileName, string[] extraFiles)
		{
			if (extraFiles == null || extraFiles.Length == 0)
				return;
			if (OnExportedExtraFiles != null)
				OnExportedExtraFiles(this, ParrentFileName, extraFiles);
		}

		/// <summary>
		/// Raises the DrawScene event.
		/// </summary>
		/// <param name="render">The active renderer.</param>
		/// <param name="entities">The entities that will display.</param>
		/// <param name="sections">An optional section clasipng entities.</param>
		/// <param name="lights">The display lights.</param>
		/// <param name="status">The display status.</param>
		/// <returns>True if an application overrides the default method. In that case the regular drawing doesn't occur.</returns>
		internal bool RaiseDrawScene(vdRender render, vdEntities entities, vdSectionClips sections, vdLights lights, bool FireMeterProgress, ref vdRender.DrawStatus status)
		{
			bool bCancel = false;
			if (OnDrawScene != null)
				OnDrawScene(this, render, entities, sections, lights, FireMeterProgress, ref status, ref bCancel);
			return bCancel;

		}
		/// <summary>
		/// Issue the FigureMouseOver event.
		/// </summary>
		/// <param name="args">Mouse click and figure clicked parameters.</param>



		internal void RaiseFigureMouseOver(vdFigure.FigureMouseEventArgs args)
		{
			if (OnFigureMouseOver == null)
				return;
			OnFigureMouseOver(this, args);
		}

		/// <summary>
		/// Raises the ActionMouseMove event.
		/// </summary>
		/// <param name="action">The vdAction that will issue the event.</param>
		internal void RaiseActionMouseMove(MiviTro.Actions.BaseAction action)
		{
			if (OnActionMouseMove == null)
				return;
			if (action == null)
				return;
			OnActionMouseMove(this, action);
		}
		/// <summary>
		/// Raises the LoadUnknownObjects event.
		/// </summary>
		/// <param name="args">Event Arguments</param>
		public void RaiseLoadUnknownObjects(LoadUnknownObjectsEventArgs args)
		{
			if (LoadUnknownObjects != null)
				LoadUnknownObjects(this, args);
		}

		/// <summary>
		///Raise OnFilterOsnap event.
		/// </summary>
		/// <param name="objectSnap">The Osnap.</param>
		/// <returns>true if the osnap needs to be disabled,flase otherwise.</returns>
		internal bool RaiseOnFilterOsnap(OsnapPoint objectSnap)
		{
			bool cancel = false;

			if (OnFilterOsnap != null)
			{
				FilterOsnapEventArgs args = new FilterOsnapEventArgs(objectSnap);
				OnFilterOsnap(this, args);
				cancel = args.Cancel;

			}
			return cancel;
		}

		/// <summary>
		/// Raises the GenericError event.
		/// </summary>
		public void RaiseGenericError(string membername, string errormessage)
		{
			if (GenericError != null)
				GenericError(this, membername, errormessage);
		}

		/// <summary>
		/// Explicit interface member, reached only through IDocumentProperties. Without a handler,
		/// tooltipText and cancel keep the caller's values.
		/// </summary>
		void MiviTro.Render.IDocumentProperties.RaisePolaTrackToolTip(gPoint referencePoint, gPoint currentPoint, ref string tooltipText, ref bool cancel)
		{
			if (OnPolarTrackToolTip != null)
				OnPolarTrackToolTip(this, referencePoint, currentPoint, ref tooltipText, ref cancel);
		}
		/// <summary>
		/// Without a handler, NewTrackingAngle, isValid and cancel stay as the caller set them.
		/// </summary>
		internal void RaisePolarTrackAngleValidate(gPoint referencePoint, gPoint currentPoint, double DefaultEquality, ref double NewTrackingAngle, ref bool isValid, ref bool cancel)
		{
			if (OnPolarTrackAngleValidate != null)
				OnPolarTrackAngleValidate(this, referencePoint, currentPoint, DefaultEquality, ref NewTrackingAngle, ref isValid, ref cancel);
		}
		/// <summary>
		/// An empty password is not stored. For a file that already has an entry, the first stored
		/// password is kept and the new one is dropped. The static dictionary is shared by every
		/// document, so it is locked.
		/// </summary>
		private static void AddPassword(string drawingfile, string password)
		{
			if (password == string.Empty)
				return;
			lock (mPasswords)
			{
				if (mPasswords.ContainsKey(drawingfile))
					return;
				mPasswords.Add(drawingfile, password);
			}
		}
		/// <summary>
		/// Returns the cached password for the file name, or an empty string when none is stored.
		/// Callers treat that empty string as "not cached".
		/// </summary>
		private static string PasswordStore(string drawingfile)
		{
			lock (mPasswords)
			{
				if (mPasswords.ContainsKey(drawingfile))
				{
					return mPasswords[drawingfile];
				}
				else
				{
					return string.Empty;
				}
			}
		}
		/// <summary>
		/// Removing the entry makes the next RaiseGetPassWord for that file go back to the event
		/// and dialog.
		/// </summary>
		public static void ClearPassWord(string drawingfile)
		{
			lock (mPasswords)
			{
				if (mPasswords.ContainsKey(drawingfile))
				{
					mPasswords.Remove(drawingfile);
				}
			}
		}
		/// <summary>
		/// Finds the password in three steps: the static cache, the GetPassWord event, then the
		/// password dialog. A password from the event or the dialog is cached, so later requests
		/// for the same file name stop at the first step.
		/// </summary>
		public bool RaiseGetPassWord(string drawingname, ref string password)
		{
			password = PasswordStore(drawingname);
			if (password != string.Empty)
				return true;
			// A handler signals that it supplied the password by setting retval to true; a
			// password it writes while leaving retval false is discarded below.
			bool retval = false;
			if (GetPassWord != null)
				GetPassWord(this, drawingname, ref password, ref retval);
			if (retval)
			{
				AddPassword(drawingname, password);
				return true;
			}
			// Cleared before the dialog, so a dialog closed without OK leaves password null and
			// the method returns false.
			password = null;
			// Only an OK result takes the typed password and caches it.
			frmPassword f = MiviTro.Professional.Dialogs.frmPassword.Show(drawingname, null);
			if (f.DialogResult == System.Windows.Forms.DialogResult.OK)
			{
				password = f.password;
				AddPassword(drawingname, password);
				retval = true;
			}
			return retval;
		}
		#endregion

		#region Properties
		[GlobalizedCategory("Misc"),
		GlobalizedDisplayName("ToolTipText"),
		GlobalizedDescription("Get/Set a string representing the Tooltip of the object.")]
		public string ToolTipText
		{
			get { return mToolTipText; }
			set { mToolTipText = value; }
		}

		#endregion
		/// <summary>
		///  Shows/Hide the control Tooltip window.
		/// </summary>
		/// <param name="bShow">Show/Hide tooltip.</param>
		public void ShowToolTip(bool bShow)
		{
			MiviTro.Actions.BaseAction action = this.ActiveLayOut.OverAllActiveAction;
			if (action == null || !action.IsStarted)
				bShow = false;
			if (bShow)
				action.Draw();
			else
				ActiveLayOut.RefreshGraphicsControl(null);
		}
		/// <summary>
		/// A handler claims the command string by setting bHandled, and that flag is returned to
		/// the caller.
		/// </summary>
		internal bool RaiseCommandExecute(string parseString)
		{
			bool bHandled = false;

			if (OnCommandExecute != null)
				OnCommandExecute(this, parseString, ref bHandled);
			return bHandled;
		}
		/// <summary>
		/// The event gets the name "BaseAction_" plus the action's type name. A null action returns
		/// false without raising.
		/// </summary>
		internal bool RaiseActionParse(MiviTro.Actions.BaseAction action, string parseString)
		{
			bool bHandled = false;
			if (action == null)
				return false;
			if (ActionParse != null)
				ActionParse(this, "BaseAction_" + action.GetType().Name, parseString, ref bHandled);
			return bHandled;
		}
		/// <summary>
		/// <para>This method is called by MiviTro Professional internally.Expert usage only.</para>
		/// <para>Raise ActionStart event.</para>
		/// </summary>
		/// <param name="actionName">The Name of the vdActionclass</param>
		/// <returns>True if parsing needs to stop false otherwise.</returns>

		public bool RaiseActionStart(string actionName)
		{
			if (actionName.StartsWith("BaseAction_") == false)
			{
				if (mCommandActionsCount < 0)
					mCommandActionsCount = 0;
				mCommandActionsCount++;
			}

			bool bHandled = false;

			// This push is undone by the pop in RaiseActionEnd or RaiseActionError, which test the
			// same IsCommandAllowed condition, so each allowed start adds one entry and its end or
			// error removes one.
			if (this.FileProperties.IsCommandAllowed(actionName))
				this.FileProperties.DisableFilePermissions.Push(true);

			if (ActionStart != null)
				ActionStart(this, actionName, ref bHandled);
			return bHandled;
		}
		internal void RaiseActionAdded(MiviTro.Actions.BaseAction action)
		{
			if (ActionAdded != null)
				ActionAdded(action);
		}

		/// <summary>
		/// <para>This method is called by MiviTro Professional internally.Expert usage only.</para>
		/// <para>Raise ActionEnd event</para>
		/// </summary>
		/// <param name="actionName">The Name of the vdActionclass</param>

		public void RaiseActionEnd(string actionName)
		{
			if (actionName.StartsWith("BaseAction_") == false)
			{
				mCommandActionsCount--;
				if (mCommandActionsCount < 0)
					mCommandActionsCount = 0;
			}


			if (this.FileProperties.IsCommandAllowed(actionName))
				if (this.FileProperties.DisableFilePermissions.Count > 0)
					this.FileProperties.DisableFilePermissions.Pop();

			if (ActionEnd != null)
				ActionEnd(this, actionName);
		}

		/// <summary>
		/// <para>This method is called by MiviTro Professional internally.Expert usage only.</para>
		/// <para>Raise ActionError event.</para>
		/// </summary>
		/// <param name="actionName">The Name of the vdActionclass</param>
		public void RaiseActionError(string actionName)
		{
			if (actionName.StartsWith("BaseAction_") == false)
			{
				mCommandActionsCount--;
				if (mCommandActionsCount < 0)
					mCommandActionsCount = 0;
			}
			if (this.FileProperties.IsCommandAllowed(actionName))
				if (this.FileProperties.DisableFilePermissions.Count > 0)
					this.FileProperties.DisableFilePermissions.Pop();


			if (ActionError != null)
				ActionError(this, actionName);
		}

		internal void RaiseGetDimensionText(MiviTro.Professional.vdFigures.vdDimension dim, ref string newText)
		{
			// While the top of FreezeEntityDrawEvents is true, handlers are not asked and the
			// dimension keeps newText as passed in.
			if (FreezeEntityDrawEvents.Peek())
				return;

			if (GetDimensionText != null)
				GetDimensionText(dim, ref newText);
		}

		/// <summary>
		/// Applies a pending typed point filter to an action that is waiting for a point. Axes
		/// named in the filter come from the current snapped or ortho point, and the other axes
		/// come from a second point the user is asked for.
		/// </summary>
		internal void ActionApplyFilterPoints(MiviTro.Actions.BaseAction action)
		{
			// A filter is applied only when one is pending and the action is still waiting for a
			// point and not cancelled.
			if (this.Document.mOsnapPointFilter != null && action.Cancelled == false && action.WaitingPoint == true)
			{
				// The current point is moved into user coordinates, because the second point is
				// asked for in user coordinates and the two are merged there.
				MiviTro.Geometry.gPoint orthopt = this.World2UserMatrix.Transform(action.OsnapOrthoMouseLocation);
				MiviTro.Geometry.gPoint axesPoint = null;
				// Lower-cased with the invariant culture and trimmed, so an input such as " .X "
				// matches ".x".
				string val = mOsnapPointFilter.ToLower(CultureInfo.InvariantCulture).Trim();
				// Cleared before the second point is asked for, so that nested point request does
				// not find the filter still pending.
				Document.mOsnapPointFilter = null;

				// For ".x", x is kept from the current point and y and z come from the user. With
				// a current user point (3,4,5) and a typed (9,7,8), the result is (3,7,8), which
				// is converted to world and becomes the action's ortho point and mouse location.
				if (val == ".x")
				{
					this.Prompt("need .yz");
					axesPoint = this.ActionUtility.getUserFilterPoint(action, MiviTro.Actions.BaseAction.FilterPointValue.FILTERPOINT_YZ) as MiviTro.Geometry.gPoint;
					this.Prompt(null);
					if (axesPoint != null)
					{
						axesPoint.x = orthopt.x;
						// Converted back with User2WorldMatrix because the action's points are
						// stored in world coordinates. Snap points are then reset, since the point
						// is no longer the snapped one.
						action.OrthoPoint = this.User2WorldMatrix.Transform(axesPoint);
						action.MouseLocation = new MiviTro.Geometry.gPoint(action.OrthoPoint);
						action.HasPointZValue = true;
						action.SetOsnapPoints(null, null);
					}
				}
				else if (val == ".y")
				{
					this.Prompt("need .xz");
					axesPoint = this.ActionUtility.getUserFilterPoint(action, MiviTro.Actions.BaseAction.FilterPointValue.FILTERPOINT_XZ) as MiviTro.Geometry.gPoint;
					this.Prompt(null);
					if (axesPoint != null)
					{
						axesPoint.y = orthopt.y;
						action.OrthoPoint = this.User2WorldMatrix.Transform(axesPoint);
						action.MouseLocation = new MiviTro.Geometry.gPoint(action.OrthoPoint);
						action.HasPointZValue = true;
						action.SetOsnapPoints(null, null);
					}
				}
				else if (val == ".z")
				{
					this.Prompt("need .xy");
					axesPoint = this.ActionUtility.getUserFilterPoint(action, MiviTro.Actions.BaseAction.FilterPointValue.FILTERPOINT_XY) as MiviTro.Geometry.gPoint;
					this.Prompt(null);
					if (axesPoint != null)
					{
						axesPoint.z = orthopt.z;
						action.OrthoPoint = this.User2WorldMatrix.Transform(axesPoint);
						action.MouseLocation = new MiviTro.Geometry.gPoint(action.OrthoPoint);
						action.HasPointZValue = true;
						action.SetOsnapPoints(null, null); ;
					}
				}
				else if (val == ".xy")
				{
					this.Prompt("need .z");
					axesPoint = this.ActionUtility.getUserFilterPoint(action, MiviTro.Actions.BaseAction.FilterPointValue.FILTERPOINT_Z) as MiviTro.Geometry.gPoint;
					this.Prompt(null);
					if (axesPoint != null)
					{
						axesPoint.x = orthopt.x;
						axesPoint.y = orthopt.y;
						action.OrthoPoint = this.User2WorldMatrix.Transform(axesPoint);
						action.MouseLocation = new MiviTro.Geometry.gPoint(action.OrthoPoint);
						action.HasPointZValue = true;
						action.SetOsnapPoints(null, null);
					}
				}
				else if (val == ".xz")
				{
					this.Prompt("need .y");
					axesPoint = this.ActionUtility.getUserFilterPoint(action, MiviTro.Actions.BaseAction.FilterPointValue.FILTERPOINT_Y) as MiviTro.Geometry.gPoint;
					this.Prompt(null);
					if (axesPoint != null)
					{
						axesPoint.x = orthopt.x;
						axesPoint.z = orthopt.z;
						action.OrthoPoint = this.User2WorldMatrix.Transform(axesPoint);
						action.MouseLocation = new MiviTro.Geometry.gPoint(action.OrthoPoint);
						action.HasPointZValue = true;
						action.SetOsnapPoints(null, null);
					}
				}
				else if (val == ".yz")
				{
					this.Prompt("need .x");
					axesPoint = this.ActionUtility.getUserFilterPoint(action, MiviTro.Actions.BaseAction.FilterPointValue.FILTERPOINT_X) as MiviTro.Geometry.gPoint;
					this.Prompt(null);
					if (axesPoint != null)
					{
						axesPoint.y = orthopt.y;
						axesPoint.z = orthopt.z;
						action.OrthoPoint = this.User2WorldMatrix.Transform(axesPoint);
						action.MouseLocation = new MiviTro.Geometry.gPoint(action.OrthoPoint);
						action.HasPointZValue = true;
						action.SetOsnapPoints(null, null);
					}
				}
			}

			// Cleared on every path, including when the action was cancelled or not waiting, so a
			// stale filter never carries over to a later point.
			Document.mOsnapPointFilter = null;
		}
		/// <summary>
		/// Raises the FilterActionPoint event.
		/// </summary>
		/// <param name="action">The vdAction that issues the event.</param>
		/// <returns>True event completes successfuly,false if an application cancels it.</returns>
		internal bool RaiseFilterActionPoint(MiviTro.Actions.BaseAction action)
		{
			if (this.mbFreezeFilterActionPoint == true)
				return true;

			// Typed filters run first, so the last point and the event below see the already
			// filtered point.
			ActionApplyFilterPoints(action);

			if (action.Cancelled == false && action.WaitingPoint == true)
			{
				// mLastPoint is kept in user coordinates, converted from the action's world-space
				// snapped or ortho location.
				mLastPoint = new MiviTro.Geometry.gPoint(action.OsnapOrthoMouseLocation);
				mLastPoint = this.World2UserMatrix.Transform(mLastPoint);

				if (FilterActionPoint != null)
				{
					// The handler gets a copy, so its change can be compared against mLastPoint
					// below.
					MiviTro.Geometry.gPoint pt = new MiviTro.Geometry.gPoint(mLastPoint);
					FilterActionPoint(this, action, ref pt);
					if (pt == null)
						return false;

					// The action is updated only when the handler moved the point beyond
					// DefaultPointEquality; the inverted World2UserMatrix turns the user point
					// back into world coordinates.
					if (pt.AreEqual(mLastPoint, MiviTro.Geometry.Globals.DefaultPointEquality) == false)
					{
						mLastPoint = new MiviTro.Geometry.gPoint(pt);
						action.OrthoPoint = this.World2UserMatrix.GetInvertion().Transform(mLastPoint);
						action.MouseLocation = new MiviTro.Geometry.gPoint(action.OrthoPoint);
						action.HasPointZValue = true;
						action.SetOsnapPoints(null, null);
					}
				}
			}

			return true;
		}

		/// <summary>
		/// A handler may replace the prompt text through ref.
		/// </summary>
		internal void RaiseOnPrompt(ref string str)
		{
			if (OnPrompt != null)
				OnPrompt(this, ref str);
		}

		/// <summary>
		/// Reports the action through ActionError when cancelled, otherwise through ActionEnd. The
		/// "BaseAction_" prefix keeps the command counter unchanged, while the permission stack is
		/// still checked. An action still waiting for a point also triggers an after-modify notice
		/// for "osnapMode".
		/// </summary>
		internal void RaiseOnActionFinish(MiviTro.Actions.BaseAction action)
		{
			if (action.Cancelled == true)
				this.RaiseActionError("BaseAction_" + action.GetType().Name);
			else
				this.RaiseActionEnd("BaseAction_" + action.GetType().Name);
			if (ActionFinish != null)
				ActionFinish(this, action);
			if (action.WaitingPoint)
				this.RaiseOnAfterModify("osnapMode");
		}

		/// <summary>
		/// Nothing is raised for a null layout or while FreezeActions is set.
		/// </summary>
		internal void RaiseOnActionLayoutBeforeDeActivated(MiviTro.Professional.vdPrimaries.vdLayout deactivated)
		{
			if (null == deactivated)
				return;
			if (this.FreezeActions)
				return;
			if (ActionLayoutBeforeDeActivated != null)
				ActionLayoutBeforeDeActivated(this, deactivated);
		}

		/// <summary>
		/// Raised when at least one of the two layouts is non-null, unless FreezeActions is set.
		/// </summary>
		internal void RaiseOnActionLayoutActivated(MiviTro.Professional.vdPrimaries.vdLayout deactivated, MiviTro.Professional.vdPrimaries.vdLayout activated)
		{
			if (deactivated == null && activated == null)
				return;
			if (this.FreezeActions)
				return;
			if (ActionLayoutActivated != null)
				ActionLayoutActivated(this, deactivated, activated);
		}

		internal void RaiseOnGripSelectionModified(vdLayout layout, vdSelection gripSelection)
		{
			if (GripSelectionModified != null && gripSelection != null)
				GripSelectionModified(this, layout, gripSelection);
		}

		/// <summary>
		/// Without a handler the filter string comes back unchanged; a handler may replace it
		/// through ref.
		/// </summary>
		internal string RaiseOnGetSaveFileFilterFormat(string filetypes)
		{
			if (OnGetSaveFileFilterFormat != null)
				OnGetSaveFileFilterFormat(ref filetypes);
			return filetypes;
		}

		internal string RaiseOnGetOpenFileFilterFormat(string str)
		{
			if (OnGetOpenFileFilterFormat != null)
				OnGetOpenFileFilterFormat(ref str);
			return str;
		}

		/// <summary>
		/// Returns null when no handler supplies a preview image.
		/// </summary>
		internal System.Drawing.Image RaiseOnGetFileImagePreview(string Filename)
		{
			System.Drawing.Image retImg = null;
			if (OnGetFileImagePreview != null)
				OnGetFileImagePreview(this, Filename, out retImg);
			return retImg;
		}

		/// <summary>
		/// The web script manager of the given document, not of this one, is initialized before
		/// handlers run, and this happens even when no handler is attached.
		/// </summary>
		public void RaiseOnAfterOpenDocument(vdDocument document)
		{
			document.webscriptManager.Init();
			if (OnAfterOpenDocument != null)
				OnAfterOpenDocument(document);
		}
	}
}
