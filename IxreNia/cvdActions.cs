/*
 * Keeps a set of on/off options as single bits in one ActionFlags field and copies each change
 * into the wrapped drawing document. Every property setter first clears its own bit, sets it again
 * only when the value is true, raises ActionFlagChanged with that one flag, and then calls
 * UpdateDocumentProperties with the same flag, so only the matching document setting is rewritten.
 * Clear zeroes all bits and replays every flag at once through the same two steps. The document is
 * fixed at construction. When it is null, the bits still change and the event still fires, but
 * nothing is written anywhere.
 */
using System.Runtime.InteropServices;
using IxveVo;
using vdDocument = MiviTro.Professional.vdObjects.vdDocument;

using System.Windows.Forms;

namespace IxreNia
{
	/// <summary>
	/// Summary description for vdActions.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("B784DDE6-1D32-45b5-AE57-DA2736829ED0")]
	[ComDefaultInterface(typeof(vdActions))]
	[ComVisible(true)]
	public class cvdActions : vdActions
	{
		/// <summary>
		/// Document that receives the settings; assigned only by the constructor and never
		/// replaced, and may be null.
		/// </summary>
		MiviTro.Professional.vdObjects.vdDocument mDocument;
		/// <summary>
		/// Current option bits. The default of zero means every option is off until a setter or
		/// Clear changes it.
		/// </summary>
		ActionFlags mActionsFlags;

		/// <summary>
		/// Bit positions are spread out rather than contiguous, and All ORs the eleven named
		/// members so Clear can address every option in one call.
		/// </summary>
		[System.Flags] //these values must be power of 2
		public enum ActionFlags
		{
			DisableRedraw = 1 << 1,
			DisableOsnapDialog = 1 << 5,
			DisableUndoWrite = 1 << 7,
			IgnoreLockLayers = 1 << 9,
			EnableAutoFocus = 1 << 10,
			DisableXrefToolTips = 1 << 13,
			DisableSavePreview = 1 << 22,
			EnableFullCircleArc = 1 << 25,
			DisableVdrawDxf = 1 << 26,
			/// <summary>
			/// Bit 30 (1073741824) is the highest used, so every member, and All, stays positive in
			/// the enum's int underlying type.
			/// </summary>
			DisableShowPrinterPaper = 1 << 30,
			DisableZoomOnResize = 1 << 27,
			All = DisableRedraw |
				DisableOsnapDialog |
				DisableUndoWrite | //this is not realy in action flags
				IgnoreLockLayers |
				EnableAutoFocus |
				DisableXrefToolTips |
				DisableSavePreview |
				EnableFullCircleArc |
				DisableVdrawDxf |
				DisableShowPrinterPaper |	
				DisableZoomOnResize
		};

		/// <summary>
		/// The flags argument only chooses which document settings to rewrite; the values written
		/// always come from the current bits. For example, passing DisableRedraw | EnableAutoFocus
		/// rewrites just those two settings.
		/// </summary>
		public void UpdateDocumentProperties(ActionFlags flags)
		{
			// With no document there is nothing to update, but the caller has already changed the
			// bits and raised the event.
			if (mDocument == null)
				return;

			// When the osnap dialog is disabled it gets no key and no mouse button, and when it is
			// not disabled it gets the engine's default of Control with the right button.
			if ((flags & ActionFlags.DisableOsnapDialog) == ActionFlags.DisableOsnapDialog)
			{
				if (DisableOsnapDialog)
				{
					mDocument.OsnapDialogKey = Keys.None;
					mDocument.OsnapDialogButton = MouseButtons.None;
				}
				else
				{
					mDocument.OsnapDialogKey = Keys.Control;
					mDocument.OsnapDialogButton = MouseButtons.Right;
				}
			}
			// Save preview is the inverse of the bit: with DisableSavePreview set,
			// SaveImagePreview becomes false.
			if ((flags & ActionFlags.DisableSavePreview) == ActionFlags.DisableSavePreview)
				mDocument.FileProperties.SaveImagePreview = !((this.mActionsFlags & ActionFlags.DisableSavePreview) == ActionFlags.DisableSavePreview);
			// The current undo state is compared first, so PushEnable is called only on a real
			// change. With the bit set and Enable true, PushEnable(false) is called; if Enable is
			// already false, nothing is called.
			if ((flags & ActionFlags.DisableUndoWrite) == ActionFlags.DisableUndoWrite)
				if (mDocument.UndoHistory.Enable != !DisableUndoWrite)
					mDocument.UndoHistory.PushEnable(!DisableUndoWrite);
			// These settings map one to one from the bit of the same name, with no inversion.
			if ((flags & ActionFlags.DisableRedraw) == ActionFlags.DisableRedraw)
				mDocument.DisableRedraw = DisableRedraw;
			if ((flags & ActionFlags.EnableAutoFocus) == ActionFlags.EnableAutoFocus)
				mDocument.EnableAutoFocus = EnableAutoFocus;
			if ((flags & ActionFlags.DisableXrefToolTips) == ActionFlags.DisableXrefToolTips)
				mDocument.DisableXrefToolTips = DisableXrefToolTips;
			if ((flags & ActionFlags.DisableShowPrinterPaper) == ActionFlags.DisableShowPrinterPaper)
				mDocument.DisableShowPrinterPaper = DisableShowPrinterPaper;
			if ((flags & ActionFlags.EnableFullCircleArc) == ActionFlags.EnableFullCircleArc)
				mDocument.EnableFullCircleArc = EnableFullCircleArc;
			if ((flags & ActionFlags.DisableZoomOnResize) == ActionFlags.DisableZoomOnResize)
				mDocument.DisableZoomOnResize = DisableZoomOnResize;

			if ((flags & ActionFlags.IgnoreLockLayers) == ActionFlags.IgnoreLockLayers)
			{
				// Each of the four bits is ORed in and then XORed out, which leaves it cleared
				// whatever its prior state: 0 becomes 1 and then 0, and 1 stays 1 and then becomes
				// 0. Other lock-layer bits such as EnableModifyEntity are left as they were.
				if (IgnoreLockLayers)
				{

					mDocument.LockLayerMethod |= vdDocument.LockLayerMethodEnum.EnableGetObjectGrip;
					mDocument.LockLayerMethod |= vdDocument.LockLayerMethodEnum.EnableGetObjectSnap;
					mDocument.LockLayerMethod |= vdDocument.LockLayerMethodEnum.EnableGetEntityFromPoint;
					mDocument.LockLayerMethod |= vdDocument.LockLayerMethodEnum.EnableShowObjectToolTip;

					mDocument.LockLayerMethod ^= vdDocument.LockLayerMethodEnum.EnableGetObjectGrip;
					mDocument.LockLayerMethod ^= vdDocument.LockLayerMethodEnum.EnableGetObjectSnap;
					mDocument.LockLayerMethod ^= vdDocument.LockLayerMethodEnum.EnableGetEntityFromPoint;
					mDocument.LockLayerMethod ^= vdDocument.LockLayerMethodEnum.EnableShowObjectToolTip;
				}
				else
				{
					// When IgnoreLockLayers is off, these six bits are added and any other bits
					// already present are kept.
					mDocument.LockLayerMethod |= vdDocument.LockLayerMethodEnum.EnableModifyEntity |
						vdDocument.LockLayerMethodEnum.EnableGetObjectSnap |
						vdDocument.LockLayerMethodEnum.EnableGetObjectGrip |
						vdDocument.LockLayerMethodEnum.EnableGetEntityFromPoint |
						vdDocument.LockLayerMethodEnum.EnableShowObjectToolTip |
						vdDocument.LockLayerMethodEnum.EnableSelectionPreviewDraw;
				}
			}
		}

		/// <summary>
		/// Raised by every setter and by Clear before the document is updated, so handlers see the
		/// new bits while the document still holds the old settings.
		/// </summary>
		public event ActionFlagChangedEventHandler ActionFlagChanged;

		/// <summary>
		/// The argument names the single flag that changed, or All when Clear reset everything.
		/// </summary>
		private void OnActionFlagChanged(ActionFlags flags)
		{
			if (ActionFlagChanged != null)
				ActionFlagChanged(this, flags);
		}

		/// <summary>
		/// Uses [Flags] enum formatting. For example, DisableRedraw plus EnableAutoFocus gives
		/// "DisableRedraw, EnableAutoFocus", no bits gives "0", and all eleven bits give "All".
		/// </summary>
		public override string ToString()
		{
			return actionFlags.ToString();
		}
		/// <summary>
		/// Read-only view of the bits; only the boolean setters and Clear change them.
		/// </summary>
		public ActionFlags actionFlags
		{
			get
			{
				return this.mActionsFlags;
			}
		}

		/// <summary>
		/// The document is not written here, so it keeps its own settings until a setter or Clear
		/// runs.
		/// </summary>
		public cvdActions(MiviTro.Professional.vdObjects.vdDocument document)
		{
			mDocument = document;
		}
		/// <summary>
		/// Δεν αποθηκεύει το παρών UNDO στον History.
		/// </summary>
		public bool DisableUndoWrite
		{
			get
			{
				return ((this.mActionsFlags & ActionFlags.DisableUndoWrite) == ActionFlags.DisableUndoWrite);
			}
			set
			{
				// OR followed by XOR clears the bit whatever it held, so the next step only has to
				// set it when value is true.
				mActionsFlags = mActionsFlags | ActionFlags.DisableUndoWrite;
				mActionsFlags = mActionsFlags ^ ActionFlags.DisableUndoWrite;

				if (value)
					mActionsFlags = mActionsFlags | ActionFlags.DisableUndoWrite;
				// The event and the update run even when the value did not change.
				OnActionFlagChanged(ActionFlags.DisableUndoWrite);
				UpdateDocumentProperties(ActionFlags.DisableUndoWrite);
			}
		}

		public bool DisableSavePreview
		{
			get
			{
				return ((this.mActionsFlags & ActionFlags.DisableSavePreview) == ActionFlags.DisableSavePreview);
			}
			set
			{
				mActionsFlags = mActionsFlags | ActionFlags.DisableSavePreview;
				mActionsFlags = mActionsFlags ^ ActionFlags.DisableSavePreview;
				if (value)
					mActionsFlags = mActionsFlags | ActionFlags.DisableSavePreview;
				OnActionFlagChanged(ActionFlags.DisableSavePreview);
				// The document side inverts this bit into SaveImagePreview.
				UpdateDocumentProperties(ActionFlags.DisableSavePreview);
			}
		}

		public bool DisableRedraw
		{
			get
			{
				return ((this.mActionsFlags & ActionFlags.DisableRedraw) == ActionFlags.DisableRedraw);
			}
			set
			{
				mActionsFlags = mActionsFlags | ActionFlags.DisableRedraw;
				mActionsFlags = mActionsFlags ^ ActionFlags.DisableRedraw;

				if (value)
					mActionsFlags = mActionsFlags | ActionFlags.DisableRedraw;
				OnActionFlagChanged(ActionFlags.DisableRedraw);
				UpdateDocumentProperties(ActionFlags.DisableRedraw);
			}
		}

		public bool EnableAutoFocus
		{
			get
			{
				return ((this.mActionsFlags & ActionFlags.EnableAutoFocus) == ActionFlags.EnableAutoFocus);
			}
			set
			{
				mActionsFlags = mActionsFlags | ActionFlags.EnableAutoFocus;
				mActionsFlags = mActionsFlags ^ ActionFlags.EnableAutoFocus;

				if (value)
					mActionsFlags = mActionsFlags | ActionFlags.EnableAutoFocus;
				OnActionFlagChanged(ActionFlags.EnableAutoFocus);
				UpdateDocumentProperties(ActionFlags.EnableAutoFocus);
			}
		}

		public bool DisableXrefToolTips
		{
			get
			{
				return ((this.mActionsFlags & ActionFlags.DisableXrefToolTips) == ActionFlags.DisableXrefToolTips);
			}
			set
			{
				mActionsFlags = mActionsFlags | ActionFlags.DisableXrefToolTips;
				mActionsFlags = mActionsFlags ^ ActionFlags.DisableXrefToolTips;

				if (value)
					mActionsFlags = mActionsFlags | ActionFlags.DisableXrefToolTips;
				OnActionFlagChanged(ActionFlags.DisableXrefToolTips);
				UpdateDocumentProperties(ActionFlags.DisableXrefToolTips);
			}
		}

		public bool IgnoreLockLayers
		{
			get
			{
				return ((this.mActionsFlags & ActionFlags.IgnoreLockLayers) == ActionFlags.IgnoreLockLayers);
			}
			set
			{
				mActionsFlags = mActionsFlags | ActionFlags.IgnoreLockLayers;
				mActionsFlags = mActionsFlags ^ ActionFlags.IgnoreLockLayers;

				if (value)
					mActionsFlags = mActionsFlags | ActionFlags.IgnoreLockLayers;
				OnActionFlagChanged(ActionFlags.IgnoreLockLayers);
				// Rewrites the document's lock-layer bits by the rules in
				// UpdateDocumentProperties.
				UpdateDocumentProperties(ActionFlags.IgnoreLockLayers);
			}
		}

		public bool DisableVdrawDxf
		{
			get
			{
				return ((this.mActionsFlags & ActionFlags.DisableVdrawDxf) == ActionFlags.DisableVdrawDxf);
			}
			set
			{
				mActionsFlags = mActionsFlags | ActionFlags.DisableVdrawDxf;
				mActionsFlags = mActionsFlags ^ ActionFlags.DisableVdrawDxf;

				if (value)
					mActionsFlags = mActionsFlags | ActionFlags.DisableVdrawDxf;
				OnActionFlagChanged(ActionFlags.DisableVdrawDxf);
				// UpdateDocumentProperties has no branch for DisableVdrawDxf, so this call writes
				// nothing to the document; only the stored bit and the event reflect the change.
				UpdateDocumentProperties(ActionFlags.DisableVdrawDxf);
			}
		}

		public bool DisableShowPrinterPaper
		{
			get
			{
				return ((this.mActionsFlags & ActionFlags.DisableShowPrinterPaper) == ActionFlags.DisableShowPrinterPaper);
			}
			set
			{
				mActionsFlags = mActionsFlags | ActionFlags.DisableShowPrinterPaper;
				mActionsFlags = mActionsFlags ^ ActionFlags.DisableShowPrinterPaper;

				if (value)
					mActionsFlags = mActionsFlags | ActionFlags.DisableShowPrinterPaper;
				OnActionFlagChanged(ActionFlags.DisableShowPrinterPaper);
				UpdateDocumentProperties(ActionFlags.DisableShowPrinterPaper);
			}
		}

		public bool EnableFullCircleArc
		{
			get
			{
				return ((this.mActionsFlags & ActionFlags.EnableFullCircleArc) == ActionFlags.EnableFullCircleArc);
			}
			set
			{
				mActionsFlags = mActionsFlags | ActionFlags.EnableFullCircleArc;
				mActionsFlags = mActionsFlags ^ ActionFlags.EnableFullCircleArc;

				if (value)
					mActionsFlags = mActionsFlags | ActionFlags.EnableFullCircleArc;
				OnActionFlagChanged(ActionFlags.EnableFullCircleArc);
				UpdateDocumentProperties(ActionFlags.EnableFullCircleArc);
			}
		}
		/// <summary>
		/// Resets every option to off and then writes all mapped settings. After this, redraw is
		/// not disabled, save preview is on, the osnap dialog gets Control with the right button,
		/// the six lock-layer bits are set, and undo is enabled if it was not.
		/// </summary>
		public void Clear()
		{
			mActionsFlags = (ActionFlags)0;
			OnActionFlagChanged(ActionFlags.All);
			UpdateDocumentProperties(ActionFlags.All);
		}

		public bool DisableOsnapDialog
		{
			get
			{
				return ((this.mActionsFlags & ActionFlags.DisableOsnapDialog) == ActionFlags.DisableOsnapDialog);
			}
			set
			{
				mActionsFlags = mActionsFlags | ActionFlags.DisableOsnapDialog;
				mActionsFlags = mActionsFlags ^ ActionFlags.DisableOsnapDialog;

				if (value)
					mActionsFlags = mActionsFlags | ActionFlags.DisableOsnapDialog;
				OnActionFlagChanged(ActionFlags.DisableOsnapDialog);
				// Rewrites the osnap dialog key and mouse button from the new bit.
				UpdateDocumentProperties(ActionFlags.DisableOsnapDialog);
			}
		}

		public bool DisableZoomOnResize
		{
			get
			{
				return ((this.mActionsFlags & ActionFlags.DisableZoomOnResize) == ActionFlags.DisableZoomOnResize);
			}
			set
			{
				mActionsFlags = mActionsFlags | ActionFlags.DisableZoomOnResize;
				mActionsFlags = mActionsFlags ^ ActionFlags.DisableZoomOnResize;

				if (value)
					mActionsFlags = mActionsFlags | ActionFlags.DisableZoomOnResize;
				OnActionFlagChanged(ActionFlags.DisableZoomOnResize);
				UpdateDocumentProperties(ActionFlags.DisableZoomOnResize);
			}
		}
	}
}
