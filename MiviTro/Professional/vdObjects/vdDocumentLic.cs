/*
 * Builds and tears down the document's state and handles file lookup and view panning. ClearAll
 * disconnects every table collection and either rebuilds them empty or nulls them. EnsureDefaults
 * then attaches the collections to the document, fills their standard entries and repairs the
 * active layer, style and line type references; Init chains the two and resets drawing settings.
 * File lookup goes through FindFile, which checks a cache on the top-most document before
 * searching local paths, downloading via TryFindFileAsURL, and finally asking handlers. Most state
 * changes are bracketed by push/pop calls on the undo, modify-event, layer-lock and action-freeze
 * stacks, which must stay balanced.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.WinMessages;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Memory;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Constants;

namespace MiviTro.Professional.vdObjects
{
    public sealed partial class vdDocument
    {
#region internal
        ///<summary>
        ///Returns all native font names (.shx).
        ///</summary>
        public MiviTro.Professional.vdCollections.StringArray GetBigSHXFonts()
        {
            // The search list starts with SupportPath, then adds the document's folder, the
            // startup path and the executable's folder. If any of these calls throws, the
            // exception is swallowed and the list keeps only what was appended before the failure.
            String sPath = SupportPath;
			try
			{
                sPath = sPath + ";" + vdGlobals.GetDirectoryName(this.FileName);
                sPath = sPath + ";" + Application.StartupPath;
                sPath = sPath + ";" + Path.GetDirectoryName(Application.ExecutablePath);

			}
			catch
			{
			}
			// GetClearSupportPath trims entries, drops empty ones and removes duplicates, so a
			// folder named twice is scanned only once.
			sPath = GetClearSupportPath(sPath);
			string[] paths = sPath.Split(';');
			MiviTro.Professional.vdCollections.StringArray list = new MiviTro.Professional.vdCollections.StringArray();
			foreach (string strPath in paths)
			{
				if (Directory.Exists(strPath))
				{
					foreach (string sfileName in Directory.GetFiles(strPath, "*.shx"))
					{
						string shxFileName = Path.GetFileName(sfileName);
						// A file name already in the list from an earlier folder is not added
						// again, so the first folder in search order wins. Only files that
						// grTextStyle.IsBigFont accepts by their full path are returned.
						if (!list.Contains(shxFileName, true) && grTextStyle.IsBigFont(sfileName))
						{
							list.AddItem(shxFileName);
						}
					}
				}
			}
			return list;
		}

		/// <summary>
		/// Timer and action processing are switched off while Application.DoEvents pumps pending
		/// messages, so queued input cannot start an action during the pump. The timer is then put
		/// back to whatever state it had before, rather than forced on.
		/// </summary>
		internal void ClearMessageQue()
		{
			bool timerEnabled = this.Document.EnableTimer(false);
			this.Document.PushFreezeActionsTrue();
			Application.DoEvents();
			this.Document.PopFreezeActions();
			this.Document.EnableTimer(timerEnabled);
		}
		internal StatusCode ActionWaitToFinish(BaseAction action, bool clearMsgQue)
		{
			// The result is whatever status the action reports once WaitToFinish returns.
			return action.WaitToFinish();
		}
        /// <summary>
        /// Updates the entire view.
        /// </summary>
        /// <param name="doitNow">Specifies whether the invalidation should occur immediately or be queued for later processing.</param>
        public void Redraw(bool doitNow = false)
        {
            ActiveLayOut.Render.Invalidate(doitNow);
        }
        /// <summary>
        /// Scrolls the ActionControl.
        /// </summary>
        /// <param name="cx">The number of pixels to scroll to the left (positive cx) or to the right (negative cx).</param>
        /// <param name="cy">The number of pixels to scroll down (positive cy) or up (negative cy).</param>
        public void ScrollActiveActionRenderView(double cx, double cy, bool scrollDC)
		{
            // Offsets within the mouse-move tolerance of zero on both axes are treated as no
            // scroll, and nothing is redrawn.
            if (Globals.AreEqual(cx, 0, Globals.DefaultMouseMoveEquality) && Globals.AreEqual(cy, 0, Globals.DefaultMouseMoveEquality))
                return;

            // Handlers of the scroll event receive cx and cy by reference and may change them; a
            // true return cancels the scroll entirely.
            if (RaiseOnScroll(ActiveActionRender, ref cx, ref cy) == true)
                return;

            // World offsets become pixel offsets by dividing by PixelSize; y is negated because
            // screen rows grow downward. Example: PixelSize 0.5, cx 5, cy 2 gives scrlDX 10 and
            // scrlDY -4. Offsets that round to 0 pixels on both axes stop here.
            int scrlDX = (int)Math.Round(cx / ActiveActionRender.PixelSize);
            int scrlDY = (int)Math.Round(-cy / ActiveActionRender.PixelSize);
            if (scrlDX == 0 && scrlDY == 0)
                return;

            // Moving the view changes document properties, so the modified flag is saved now and
            // written back after the move.
            bool saveModify = this.IsModified;
            bool needEnable = false;

            // When the latest undo entry is already tagged as a pan or wheel zoom, recording is
            // turned off for this move, so a run of pans does not add one undo entry per step.
            if (this.UndoHistory.LatestUndoHistoryValue != null && this.UndoHistory.LatestUndoHistoryValue.Xprop != null && this.UndoHistory.LatestUndoHistoryValue.Xprop.Equals("ActionPanOrWheelZoom"))
            {
                this.UndoHistory.PushEnable(false);
                needEnable = true;
            }

            vdRender lRender = this.ActiveRender;

            // In perspective mode the view is shifted by translating the world-to-view matrix;
            // otherwise the view center moves by the same offset.
            if(lRender.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
            {
                Matrix mat = new Matrix();
                mat.TranslateMatrix(-cx, -cy, 0);
                this.Document.World2ViewMatrix = this.Document.World2ViewMatrix * mat;
            }
            else
            {
                this.ViewCenter += new gPoint(cx, cy);
            }

            this.IsModified = saveModify;

            if (needEnable)
                this.UndoHistory.PopEnable();

            // Tagging the latest entry lets the next scroll recognise it at the check above.
            if (this.UndoHistory.Enable && this.UndoHistory.LatestUndoHistoryValue != null)
            {
                this.UndoHistory.LatestUndoHistoryValue.Xprop = "ActionPanOrWheelZoom";
            }

            // doitNow is true whenever BreakOnMessage holds any nonzero value.
            bool doitNow = ((uint)lRender.BreakOnMessage) != 0;
            // A zero PanUserFlag disables the bitmap-scroll path; the view is then simply
            // invalidated.
            if ((int)GlobalRenderProperties.PanUserFlag == 0)
                scrollDC = false;
            if (scrollDC)
            {
                vdPrimaries.IvdRenderingView lyout;
                if (this.ActiveLayOut.ActiveViewPort == null)
                    lyout = ActiveLayOut;
                else
                    lyout = ActiveLayOut.ActiveViewPort;
                // The bitmap-scroll path is not used while the grid or a visible grid measure is
                // shown, or while the view cube block is visible.
                if (this.GridMode == true || (lyout.GridMeasure != null && lyout.GridMeasure.Visible == true))
                    scrollDC = false;
                if (this.ViewCube != null && this.ViewCube.screencube.IsBlockVisible() == true)
                    scrollDC = false;
            }
            // The fast path needs an action control, 2D wireframe rendering, no perspective, no
            // gradient background, no active viewport and redraw enabled; if any condition fails,
            // the whole view is invalidated instead.
            if ((this.ActionControl == null) || (scrollDC == false) || (lRender.IsWire2d == false) || (lRender.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON) || (vdRender.IsColorEmpty(lRender.BkGradientColor) == false) || (this.ActiveLayOut.ActiveViewPort != null) || this.Document.DisableRedraw)
            {
                this.ActiveRender.Invalidate(doitNow);
                return;
            }
            try
            {
                // A missing graphics context ends the method without any redraw at all.
                if (lRender.GraphicsContext == null)
                    return;
                // Scroll shifts the existing image by whole pixels. If it reports failure or
                // throws, the method falls back to a full invalidate.
                if (lRender.GraphicsContext.Scroll(this.ActiveActionRender, (int)scrlDX, (int)scrlDY) == false)
                {
                    this.ActiveRender.Invalidate(doitNow);
                    return;
                }
            }
            catch
            {
                this.ActiveRender.Invalidate(doitNow);
                return;
            }
            // IsScrolling stays true while the exposed strips are repainted and is cleared at the
            // end.
            lRender.GraphicsContext.IsScrolling = true;
            Rectangle horzRect = Rectangle.Empty;
            Rectangle vertRect = Rectangle.Empty;

            // Only the strips uncovered by the shift are repainted. A negative dx exposes a strip
            // at the left; a positive dx exposes one at the right. Example: bitmap width 800 and
            // scrlDX 10 give a strip at x 790 that is 10 pixels wide and full height. The vertical
            // strip follows the same rule using rows.
            if (scrlDX < 0)
            {
                horzRect = new Rectangle(0, 0, Math.Abs((int)scrlDX), lRender.GraphicsContext.MemoryBitmap.Height);
            }
            else if (scrlDX > 0)
            {
                horzRect = new Rectangle(lRender.GraphicsContext.MemoryBitmap.Width - (int)scrlDX, 0, Math.Abs((int)scrlDX), lRender.GraphicsContext.MemoryBitmap.Height);
            }
            if (scrlDY < 0)
            {
                vertRect = new Rectangle(0, 0, lRender.GraphicsContext.MemoryBitmap.Width, Math.Abs((int)scrlDY));
            }
            else if (scrlDY > 0)
            {
                vertRect = new Rectangle(0, lRender.GraphicsContext.MemoryBitmap.Height - (int)scrlDY, lRender.GraphicsContext.MemoryBitmap.Width, Math.Abs((int)scrlDY));
            }
            // Each strip is widened by 2 pixels along its scroll axis, so it slightly overlaps the
            // shifted image, and is then clipped to the control's client rectangle.
            int inflate = 2;
            // val collects whether either strip's paint left NeedRedraw set; each strip starts
            // with NeedRedraw forced to true before it is painted.
            bool val = lRender.GraphicsContext.NeedRedraw;
            MessageManager.BreakMessageMethod mthd = lRender.BreakOnMessage;
            Rectangle ClRect = this.ActionControl.ClientRectangle;
            if (!horzRect.IsEmpty)
            {
                lRender.GraphicsContext.NeedRedraw = true;
                horzRect.Inflate(inflate, 0);
                horzRect.Intersect(ClRect);
                this.ActiveLayOut.Invalidated(this.ActionControl, horzRect);
                this.ActiveLayOut.Paint(this.ActionControl, new PaintEventArgs(lRender.GraphicsContext.ControlGraphics, horzRect));
                val = lRender.GraphicsContext.NeedRedraw;
            }
            if (!vertRect.IsEmpty)
            {
                lRender.GraphicsContext.NeedRedraw = true;
                vertRect.Inflate(0, inflate);
                vertRect.Intersect(ClRect);
                // BreakOnMessage is set back to the value captured before the horizontal strip was
                // painted, so both strips paint with the same setting.
                lRender.BreakOnMessage = mthd;
                this.ActiveLayOut.Invalidated(this.ActionControl, vertRect);
                this.ActiveLayOut.Paint(this.ActionControl, new PaintEventArgs(lRender.GraphicsContext.ControlGraphics, vertRect));
                if (val == false)
                    val = lRender.GraphicsContext.NeedRedraw;
            }
            // A shown UCS axis, on the render or on the document, also leaves NeedRedraw set after
            // the scroll.
            lRender.GraphicsContext.NeedRedraw = val || lRender.ShowUCSAxis || this.ShowUCSAxis;
            lRender.GraphicsContext.IsScrolling = false;
		}

        /// <summary>
        /// Gets the string value that represents this instance.
        /// </summary>
        public override string ToString()
        {
            // With an empty FileName the result ends in "()".
            return base.ToString() + "(" + this.FileName + ")";
        }

        /// <summary>
        /// Collects all xproperty names that are used in the document.
        /// </summary>
        public MiviTro.Professional.vdCollections.StringArray GetAllXpropertiesNames()
        {
            // The dictionary, built with vdStringEqualityComparer, decides which names count as
            // duplicates. The names array keeps names in first-seen order.
            MiviTro.Professional.vdCollections.StringArray names = new MiviTro.Professional.vdCollections.StringArray();
            vdPrimariesList list = this.GetPrimaries(true);
            System.Collections.Generic.Dictionary<string, string> uniques = new System.Collections.Generic.Dictionary<string, string>(new vdCollections.vdStringEqualityComparer());

            foreach (vdObjects.vdPrimary pr in list)
            {
                // Primaries without an XProperties reference are skipped outright, proxy figures
                // included.
                if (pr.XPropertiesRef == null)
                    continue;
                if (pr is MiviTro.Serialize.IvdProxyFigure)
                {
                    // A proxy figure is exploded and the xproperties of the resulting figures are
                    // collected before the proxy's own. If Explode does not return vdEntities, the
                    // continue also skips the proxy's own xproperties.
                    vdEntities creatures = ((pr as vdPrimaries.vdFigure).Explode() as vdEntities);
                    if (creatures == null)
                        continue;
                    foreach (vdPrimaries.vdFigure fig in creatures)
                    {
                        if (fig.XPropertiesRef == null)
                            continue;
                        foreach (vdXProperty xp in fig.XProperties)
                        {
                            if (xp.Deleted == true)
                                continue;
                            if (uniques.ContainsKey(xp.Name) == false)
                            {
                                uniques.Add(xp.Name, xp.Name);
                                names.AddItem(xp.Name);
                            }
                        }
                    }
                }
                foreach (vdXProperty xp in pr.XProperties)
                {
                    if (xp.Deleted == true)
                        continue;
                    if (uniques.ContainsKey(xp.Name) == false)
                    {
                        uniques.Add(xp.Name, xp.Name);
                        names.AddItem(xp.Name);
                    }
                }
            }
            return names;
        }
        #endregion

        /// <summary>
        /// Initializes the document.
        /// </summary>
        public void ClearAll()
        {
            // Rebuilds empty collections while action processing is frozen. Callers that need
            // defaults must still call EnsureDefaults, as Init does.
            PushFreezeActionsTrue();
            ClearAll(true);
            PopFreezeActions();
        }

        #region Internal_Methods
        internal vds_notes Notes
        {
            get { return this.mNotes; }
        }
        private void ClearAll(bool initializeNew)
        {
            // The whole reset runs under a lock on the document. The before-clear event fires
            // first, while all collections are still intact.
            lock (this)
            {
                if (OnBeforeDocumentClear != null)
                    OnBeforeDocumentClear(this);
                this.MeterProgress.Clear();
                this.UnInitTimer();
                // Redraw is disabled for the reset, and the caller's setting is restored at the
                // end.
                bool renderdis = mDisableRedraw;
                this.mDisableRedraw = true;
                this.ClearFindFilesDictionary();
                // These pushes are matched by the pops after the rebuild; layer locking is set to
                // EnableAll so locked layers cannot block the teardown.
                this.FreezeModifyEvents.Push(true);
                this.LockLayerMethodStack.Push(LockLayerMethodEnum.EnableAll);
                this.Prompt("");
                this.mPropmptStack.Clear();

                // History is cleared first and recording then disabled, so building the new
                // collections leaves no undo entries.
                this.UndoHistory.Clear();
                this.UndoHistory.PushEnable(false);
                this.ClearHandles();
                this.ActionRemoveAll(false);

                // Active references are nulled here; EnsureDefaults later points them at the
                // standard entries of the new tables.
                this.mXrefLayers = new MiviTro.Professional.vdCollections.vdLayers();
                this.mActiveLayOut = null;
                this.mActiveLayer = null;
                this.mActiveMLineStyle = null;
                this.mActiveDimStyle = null;
                this.mActiveTextStyle = null;
                this.mActiveLineType = null;
                this.mActiveHatchProperties = null;

                if (this.mSelections != null)
                {
                    //ensure not to call SetDocument()
                    this.mSelections.InternalSetOwner(null);
                    this.mSelections.Dispose();
                }
                // Existing collections are disconnected from this document before their fields are
                // replaced or nulled.
                if (this.mProxyClasses != null)
                    this.mProxyClasses.Disconect();
                if (this.mLineTypes != null)
                    this.mLineTypes.Disconect();
                if (this.mTextStyles != null)
                    this.mTextStyles.Disconect();
                if (this.mMtextStyles != null)
                    this.mMtextStyles.Disconect();
                if (this.mImages != null)
                    this.mImages.Disconect();
                if (this.mLayers != null)
                    this.mLayers.Disconect();
                if(this.mMultiLineStyles != null)
                    mMultiLineStyles.Disconect();
                if(this.mBlocks != null)
                    mBlocks.Disconect();
                if(this.mGroups != null)
                    mGroups.Disconect();
                if(this.mDimStyles != null)
                    mDimStyles.Disconect();
                if(this.mHatchPatterns != null)
                    mHatchPatterns.Disconect();
                if(this.mLights != null)
                    mLights.Disconect();
                if (this.mLayOuts != null)
                    mLayOuts.Disconect();
                if (this.mPalette != null)
                    mPalette.Disconect();
                if (this.mModel != null)
                    mModel.Disconect();
                if (this.mUserTables != null)
                    mUserTables.Disconect();
                if (this.mXrefs != null)
                    mXrefs.Disconect();
                if (this.mNotes != null)
                    mNotes.Disconect();

                // The screen block is kept and only updated, not recreated.
                if(mScreenBlock!=null)
                {
                    mScreenBlock.Update();
                }

                // Each new collection gets its owner set first and then SetDocument(this, true).
                // Most owners start as null and are set to the document by EnsureDefaults; the
                // dimension styles, hatch patterns, model and notes are owned by the document
                // right away. The mtext styles are attached with SetUnRegisterDocument instead of
                // SetDocument.
                if (initializeNew == true)
                {
                    this.mProxyClasses = new vdCollections.vdProxyClasses();
                    this.mXrefs = new vdCollections.vdDocuments();
                    this.mXrefs.InternalSetOwner(null);
                    this.mXrefs.SetDocument(this, true);
                    this.mSelections = new vdCollections.vdSelections();
                    this.mSelections.InternalSetOwner(null);
                    this.mSelections.SetDocument(this, true);
                    this.mPalette = new vdPalette();
                    this.mPalette.InternalSetOwner(null);
                    this.mPalette.SetDocument(this, true);
                    this.mImages = new MiviTro.Professional.vdCollections.vdImages();
                    this.mImages.InternalSetOwner(null);
                    this.mImages.SetDocument(this, true);
                    this.mLights = new vdCollections.vdLights();
                    this.mLights.InternalSetOwner(null);
                    this.mLights.SetDocument(this, true);
                    this.mLayOuts = new vdCollections.vdLayouts();
                    this.mLayOuts.InternalSetOwner(null);
                    this.mLayOuts.SetDocument(this, true);
                    this.mLineTypes = new vdCollections.vdLineTypes();
                    this.mLineTypes.InternalSetOwner(null);
                    this.mLineTypes.SetDocument(this, true);
                    this.mTextStyles = new vdCollections.vdTextstyles();
                    this.mTextStyles.InternalSetOwner(null);
                    this.mTextStyles.SetDocument(this, true);
                    this.mMtextStyles = new vdCollections.vdTextstyles();
                    this.mMtextStyles.InternalSetOwner(null);
                    this.mMtextStyles.SetUnRegisterDocument(this);
                    this.mLayers = new MiviTro.Professional.vdCollections.vdLayers();
                    this.mLayers.InternalSetOwner(null);
                    this.mLayers.SetDocument(this, true);
                    this.mMultiLineStyles = new vdCollections.vdMultilineStyles();
                    this.mMultiLineStyles.InternalSetOwner(null);
                    this.mMultiLineStyles.SetDocument(this, true);
                    this.mBlocks = new vdCollections.vdBlocks();
                    this.mBlocks.InternalSetOwner(null);
                    this.mBlocks.SetDocument(this, true);
                    this.mGroups = new vdCollections.vdGroups();
                    this.mGroups.InternalSetOwner(null);
                    this.mGroups.SetDocument(this, true);
                    this.mNamedUCSs = new vdCollections.vdNamedUCSs();
                    this.mNamedUCSs.InternalSetOwner(null);
                    this.mNamedUCSs.SetDocument(this, true);
                    this.mViews = new vdCollections.vdViews();
                    this.mViews.InternalSetOwner(null);
                    this.mViews.SetDocument(this, true);
                    this.mDimStyles = new vdCollections.vdDimstyles();
                    this.mDimStyles.InternalSetOwner(this);
                    this.mDimStyles.SetDocument(this, true);
                    this.mHatchPatterns = new vdCollections.vdHatchPatterns();
                    this.mHatchPatterns.InternalSetOwner(this);
                    this.mHatchPatterns.SetDocument(this, true);
                    this.mActiveLayOut = null;
                    // The model layout is named "Model", has printer paper display turned off and
                    // has its properties initialized before the user tables are created.
                    this.mModel = new vdPrimaries.vdLayout();
                    this.mModel.Name = "Model";
                    this.mModel.DisableShowPrinterPaper = true;
                    this.mModel.InternalSetOwner(this);
                    this.mModel.SetDocument(this, true);
                    this.mModel.InitializeProperties();
                    this.mUserTables = new MiviTro.Professional.Table.vdTables();
                    this.mUserTables.InternalSetOwner(null);
                    this.mUserTables.SetDocument(this, true);
                    this.mActivator = vdproActivator.CreateActivator(this);
                    this.mNotes = new vds_notes();
                    this.mNotes.InternalSetOwner(this);
                    this.mNotes.SetDocument(this, true);
                }
                else
                {
                    // Without reinitialization every collection field is nulled. Notes alone gets
                    // a fresh instance, which is not attached to the document.
                    this.mProxyClasses = null;
                    this.mXrefs = null;
                    this.mSelections = null;
                    this.mPalette = null;
                    this.mImages = null;
                    this.mLights = null;
                    this.mLayOuts = null;
                    this.mLineTypes = null;
                    this.mTextStyles = null;
                    this.mMtextStyles = null;
                    this.mLayers = null;
                    this.mMultiLineStyles = null;
                    this.mBlocks = null;
                    this.mGroups = null;
                    this.mNamedUCSs = null;
                    this.mViews = null;
                    this.mDimStyles = null;
                    this.mHatchPatterns = null;
                    this.mModel = null;
                    this.mUserTables = null;
                    this.mNotes = new vds_notes();
                    this.mActiveLayOut = null;
					this.mActivator = null;
                }
                // The pops below undo the pushes made at the start; IsModified is cleared only
                // after the modify events are unfrozen.
                this.mGlobalProperties.Reset();
                this.mPLineDrawFlag = MiviTro.Professional.vdFigures.vdPolyline.PLineDrawFlags.Default;
                this.FileProperties.Reset();
                this.UndoHistory.PopEnable();
                this.FreezeModifyEvents.Pop();
                this.LockLayerMethodStack.Pop();
                this.IsModified = false;
                this.mDisableRedraw = renderdis;
                this.mCommandActionsCount = 0;
            }
        }
        /// <summary>
        /// Ensure that ActiveLayout is initialized
        /// </summary>
        private void EnsureActiveLayout()
        {
            // A null active layout, or one no longer found in LayOuts, falls back to Model.
            if (this.mActiveLayOut == null)
            {
                this.mActiveLayOut = this.Model;
                return;
            }
            if (this.mActiveLayOut == this.Model)
                return;
            if (this.LayOuts.FindItem(this.mActiveLayOut) == false)
                this.mActiveLayOut = this.Model;
        }

        public void EnsureDefaults()
        {
            // The collections must already exist, as ClearAll(true) leaves them. Undo recording,
            // modify events and layer locking stay suspended until the matching pops at the end.
            UndoHistory.PushEnable(false);
            FreezeModifyEvents.Push(true);
            LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.EnableAll);

            // Every collection is first given the document as owner, and only then attached with
            // SetDocument(this, false).
            mPalette.InternalSetOwner(this);
            Images.InternalSetOwner(this);
            HatchPatterns.InternalSetOwner(this);
            Model.InternalSetOwner(this);
            LayOuts.InternalSetOwner(this);
            LineTypes.InternalSetOwner(this);
            TextStyles.InternalSetOwner(this);
            Layers.InternalSetOwner(this);
            MultilineStyles.InternalSetOwner(this);
            Lights.InternalSetOwner(this);
            Blocks.InternalSetOwner(this);
            Groups.InternalSetOwner(this);
            DimStyles.InternalSetOwner(this);
            UserTables.InternalSetOwner(this);
            mNotes.InternalSetOwner(this);

			NamedUCSs.InternalSetOwner(this);
            Views.InternalSetOwner(this);

			ExternalReferences.SetDocument(this, false);
            Selections.SetDocument(this, false);
            mPalette.SetDocument(this,false);
            // Default colors are loaded only into an empty palette, so a palette that already has
            // entries keeps them.
            if (mPalette.Count == 0)
                mPalette.SetDefault();

            Images.SetDocument(this, false);
            HatchPatterns.SetDocument(this, false);
            Model.SetDocument(this, false);
            // A model with no handle, or a zero handle, gets a new one; otherwise its existing
            // handle value is registered.
            RegisterObjectHandle(mModel, mModel.Handle);
            LayOuts.SetDocument(this, false);
            LineTypes.InitDefaults(this);

            // Each lookup of an active entry runs after the InitDefaults of its collection. An
            // active entry missing from the table is replaced by the table's default: ByLayer for
            // line types, Standard for layers, multiline, text and dimension styles.
            if (LineTypes.FindItem(mActiveLineType) == false)
                mActiveLineType = LineTypes.ByLayer;

            HatchPatterns.AddDefaults();
            if (mActiveHatchProperties == null)
                mActiveHatchProperties = new MiviTro.Professional.vdObjects.vdHatchProperties();
            ActiveHatchProperties.SetDocument(this, false);

            Layers.InitDefaults(this);
            if ((mActiveLayer == null) || (Layers.FindItem(mActiveLayer) == false))
                mActiveLayer = Layers.Standard;

            MultilineStyles.InitDefaults(this);
            if ((mActiveMLineStyle == null) || (MultilineStyles.FindItem(mActiveMLineStyle) == false))
                mActiveMLineStyle = MultilineStyles.Standard;

            TextStyles.InitDefaults(this);
            if ((mActiveTextStyle == null) || (TextStyles.FindItem(mActiveTextStyle) == false))
                mActiveTextStyle = TextStyles.Standard;

            Blocks.InitDefaults(this);

            DimStyles.InitDefaults(this);
            if ((mActiveDimStyle == null) || (DimStyles.FindItem(mActiveDimStyle) == false))
                mActiveDimStyle = DimStyles.Standard;

            Lights.InitDefaults(this);
            
            // Image properties are resolved after all other tables have been initialized.
            this.Images.ResolveProperties();

            this.Groups.SetDocument(this, false);

			UserTables.SetDocument(this, false);

            mNotes.SetDocument(this, false);

            NamedUCSs.SetDocument(this, false);
            Views.SetDocument(this, false);

            // A missing active pen color is created as ByLayer.
            if (this.mActivePenColor == null)
            {
                this.mActivePenColor = new MiviTro.Professional.vdObjects.vdColor();
                this.mActivePenColor.ByLayer = true;
            }
            mActivePenColor.SetDocument(this, false); 
            Model.Name = "Model";
            EnsureActiveLayout();

            // The view cube is created only once and survives later resets, because ClearAll only
            // updates it.
            if (this.mScreenBlock == null)
                this.mScreenBlock = new vdViewCube(this);

            FreezeModifyEvents.Pop();
            LockLayerMethodStack.Pop();
            UndoHistory.PopEnable();
		}
        /// <summary>
        /// creates a new document.
        /// </summary>
        public void New()
        {
            // The before-open event fires before the reset and the after-new event after it, so
            // handlers see the old and the fresh document in turn.
            RaiseOnBeforeOpenDocument(this);
			Init();
            RaiseOnAfterNewDocument(this);
		}
        /// <summary>
        /// Used alone, it creates a blank document and prepares the user interface and the drawing environment for it.
        /// </summary>
        internal void Init()
        {
            // ClearAll runs inside these pushes and rebuilds the collections; EnsureDefaults then
            // fills them. The settings after that reset the drawing defaults.
            PushFreezeActionsTrue();
			FreezeModifyEvents.Push(true);
            LockLayerMethodStack.Push(LockLayerMethodEnum.EnableAll);
			FileProperties.Reset();
            ClearAll();		
			UndoHistory.PushEnable(false);
            EnsureDefaults();
            mBlockStdLayerOper = BlockStdLayerOperFlag.Default;
			mFileName = "";

            // Point style mode is set to 2 with size 0.2, and line type scale to 1.
            mPointStyleMode = 2;
            mPointStyleSize = 0.2;
			mLineTypeScale = 1;
			mActiveTextHorJustify = VdConstHorJust.VdTextHorLeft;
			mActiveTextVerJustify = VdConstVerJust.VdTextVerBaseLine;
            mLineWeight = VdConstLineWeight.LW_0;
			mActiveLineWeight = VdConstLineWeight.LW_BYLAYER;
			mActivePenWidth = 0;
			mActivehickness = 0;
            if (mActivePenColor == null)
                mActivePenColor = new vdObjects.vdColor();
            mActivePenColor.SetDocument(this, false);
            mActivePenColor.ByLayer = true;
			mLastPoint = new gPoint();
            mDisableRedraw = false;
			mNeedXrefReload = false;
			mEnableToolTips = true;
			mEnableUrls = true;
			mOsnapMode = OsnapMode.NONE;
			mOsnapPointFilter = null;
			mLunits = new LUnits();
			mAunits = new AUnits();
			mBasePoint = new gPoint();
			mMirrorText = true;
			mKeepAttributeHeight = false;
            // Caches are refreshed before IsModified is cleared and the stacks are popped.
            Update();
            UndoHistory.PopEnable();
			FreezeModifyEvents.Pop();
			LockLayerMethodStack.Pop();
			IsModified = false;
            mInsUnits = InsUnitsEnum.Unspecified;
            // The global properties are pointed back at this document's progress meter.
            mGlobalProperties.MeterProgress = mProgressMeter;
            PopFreezeActions();
        }
        private void ClearBackround()
        {
            // Only the top-most document clears the shared graphics context, and only when a
            // palette and a graphics context exist. An empty layout background color falls back to
            // the palette background.
            if (IsTopMostDocumet == true && Palette != null && this.GlobalRenderProperties.GraphicsContext != null)
            {
                System.Drawing.Color bkclr = ActiveLayOut.BkColorEx;
                if (vdRender.IsColorEmpty(bkclr))
                    bkclr = Palette.Background;
                GlobalRenderProperties.GraphicsContext.Clear(bkclr);
            }
        }
        #endregion
        /// <summary>
        /// Reloads all linked overlays for the document.
        /// </summary>
        public void ReloadExternalReferences()
        {
            // Update runs first, clearing the file lookup cache, so the reload searches for the
            // referenced files again.
            this.Update();
            this.ExternalReferences.MarkAllAsReload();
        }
        public void Update()
        {
            // Refresh order: render properties, the file lookup cache, blocks, text styles,
            // images, line types, the model and its bounding box, layouts, the default light and
            // every light, and finally the reference section clips.
            GlobalRenderProperties.Update();
            ClearFindFilesDictionary();
            foreach (MiviTro.Professional.vdPrimaries.vdBlock cblock in this.Blocks)
                cblock.Update();
            foreach (MiviTro.Professional.vdPrimaries.vdTextstyle ctextstyle in this.TextStyles)
                ctextstyle.Update();
            foreach (MiviTro.Professional.vdPrimaries.vdImageDef cimage in this.Images)
                cimage.Update(); 
            foreach (MiviTro.Professional.vdPrimaries.vdLineType clinetype in this.LineTypes)
                clinetype.Update();
            this.Model.Update();
            Model.Entities.GetBoundingBox(true, false);
            
            foreach (MiviTro.Professional.vdPrimaries.vdLayout lo in this.LayOuts)
                lo.Update();
            Lights.Default.Update();
            foreach(MiviTro.Professional.vdFigures.vdLight lt in Lights)
                lt.Update();
            this.UpdateReferenceSectionClips();
        }
        #region request lic val, Opening Files under eveluation lic val.
        internal void RaiseRequestLicVal(string urlName, ref string licVal)
        {
            // The value is passed by reference so a handler can replace it; without handlers it
            // stays unchanged.
            if (OnRequestLicVal == null)
                return;
            OnRequestLicVal(this, urlName, ref licVal);
        }
        /// <summary>
        /// Used internaly
        /// If the license value is not accepted for the url, raises OnRequestLicVal. If the value is still not accepted then
        /// the document is marked as using an evaluation license value.
        /// </summary>
        /// <param name="urlName">the url opening</param>
        internal void ExecuteInvalidLicValUrl(string urlName)
        {
            // Only formats the top-most document can open, and that are not raster formats, are
            // checked.
            if (TopMostDocumet.IsvalidOpenFormat(urlName) == false || IsvalidOpenRasterFormat(urlName) == true)
                return;
            string licVal = LicVal;
            // A nonzero result for the current value ends the check. Otherwise handlers on the
            // top-most document may supply another value, which is checked the same way. If it
            // also fails, the top-most document is flagged as using an evaluation value.
            if (MiviTro.Professional.Components.LicManager._VLCV(licVal, urlName) != 0)
                return;
            TopMostDocumet.RaiseRequestLicVal(urlName, ref licVal);
            if (MiviTro.Professional.Components.LicManager._VLCV(licVal, urlName) != 0)
                return;
            TopMostDocumet.mGlobalProperties.IsEvaluationLicVal = true;
        }
        #endregion
        #region finding files
        //tries to download the file from its url, or from the support paths when asked
        //if succeed it returns true
        private bool TryFindFileAsURL(string filename, out string retFileName, bool TryWithSupportPath)
        {
            // Redraw is disabled and actions frozen during the downloads; both are restored before
            // either return path. If nothing is found, retFileName keeps the input name.
            bool fileExist = false;
            bool curRenderDis = mDisableRedraw;
            mDisableRedraw = true;
            PushFreezeActionsTrue();
            retFileName = filename;
            string retVal = WebRequest_DownLoadFile.DownLoad(filename, this.TopMostDocumet.MeterProgress, this.TopMostDocumet.FileProperties.CacheLevel, this);//we first call to see if PROJECT URL or WEB
            if (retVal != null)
            {
                retFileName = retVal;
                fileExist = true;
            }
            else
            {
                if (TryWithSupportPath == true)
                {
                    string sPath = SupportPath;
                    int indx = -1;
                    // The folder part of a path is cut at its last '\' or '/'. Example:
                    // "D:/proj/plan.vdml" gives "D:/proj".
                    if (this.FileName != null && this.FileName != "")
                    {
                        indx = this.FileName.LastIndexOfAny(new char[] {'\\', '/'});
                        if (indx > -1)
                        {
                            sPath += ";";
                            sPath += this.FileName.Substring(0, indx);
                        }
                    }
                    if (this.TopMostDocumet.FileName != null && this.TopMostDocumet.FileName != "")
                    {
                        indx = this.TopMostDocumet.FileName.LastIndexOfAny(new char[] {'\\', '/'});
                        if (indx > -1)
                        {
                            sPath += ";";
                            sPath += this.TopMostDocumet.FileName.Substring(0, indx);
                        }
                    }
                    sPath = GetClearSupportPath(sPath);
                    // Each candidate joins a folder with the name from vdGlobals.GetFileName.
                    // Blank entries are skipped, an exception on one candidate moves to the next,
                    // and the first success stops the loop.
                    string retName2 = vdGlobals.GetFileName(filename);
                    string[] spaths = sPath.Split(';');
                    string curPath = "";
                    for (int i = 0; i < spaths.GetLength(0); i++)
                    {
                        curPath = spaths[i];
                        curPath = curPath.Trim();
                        if (curPath == "")
                            continue;
                        curPath = curPath + Path.DirectorySeparatorChar + retName2;
                        try
                        {
                            retVal = WebRequest_DownLoadFile.DownLoad(curPath, this.TopMostDocumet.MeterProgress, this.TopMostDocumet.FileProperties.CacheLevel, this);//we first call to see if PROJECT URL or WEB
                            if (retVal != null)
                            {
                                retFileName = retVal;
                                fileExist = true;
                                break;
                            }
                        }
                        catch
                        {
                        }
                    }
                }
            }
            mDisableRedraw = curRenderDis;
            PopFreezeActions();
            return fileExist;
        }
        private static string GetClearSupportPath(string supportpath)
        {
            // Example: " C:\a\;C:\a;;D:\b" yields "C:\a;D:\b;" when ValidateFilenamePath leaves
            // those entries unchanged. Only the platform separator is trimmed from entry ends, the
            // result keeps a trailing ';', and blank input gives "".
            MiviTro.Professional.vdCollections.StringArray sr = new MiviTro.Professional.vdCollections.StringArray();
            string retStr = "";
            string[] fileSupportPath = supportpath.Split(';');
            string value;
            foreach (string str in fileSupportPath)
            {
                value = str.Trim();
                value = value.TrimEnd(Path.DirectorySeparatorChar);
                value = MiviTro.Serialize.Activator.ValidateFilenamePath(value);
                if (value == "")
                    continue;
                if (sr.Contains(value, true) == true)
                    continue;
                sr.AddItem(value);
                retStr += value;
                retStr += ";";
            }
            return retStr;
        }
        #region file finding dictionaries
		public bool FindFile(string filename, bool searchResourcesDirectory, out string retFileName)
        {
            // Both public overloads allow cached results to be returned.
            return FindFile(filename, out retFileName, true, searchResourcesDirectory);
        }
        public bool FindFile(string filename, out string retFileName)
        {
            return FindFile(filename, out retFileName, true, false);
        }
        internal bool FindFile(string filename, out string retFileName,bool ReturnFromExistingListIfExist, bool searchResourcesDirectory)
        {
            // Empty names, names with invalid path characters and names without an extension fail
            // at once and are not cached.
            filename = MiviTro.Serialize.Activator.ValidateFilenamePath(filename);
            retFileName = filename;
            if (filename == null || filename == "")
                return false;
            if (filename.IndexOfAny(Path.GetInvalidPathChars()) >= 0)
                return false;
            if (Path.HasExtension(filename) == false)
                return false;

            bool ret=false;
            string inputfile=filename;

            // Results are cached on the top-most document under the validated input name, with ""
            // meaning not found. When ReturnFromExistingListIfExist is false, the entry is dropped
            // and searched again, which also keeps the Add at the end from meeting a duplicate
            // key.
            if (TopMostDocumet.mFindFiles.ContainsKey(inputfile) == true)
            {
                if (ReturnFromExistingListIfExist == false)
                    TopMostDocumet.mFindFiles.Remove(inputfile);
                else
                {
                    retFileName = TopMostDocumet.mFindFiles[inputfile];
                    if (retFileName == "")
                    {
                        retFileName = filename;
                        return false;
                    }
                    else
                        return true;
                }
            }

            bool found = false;
            bool skipSearch = false;
            string fname = Path.GetFileName(filename);
            // A name that includes a folder is first tried as given, locally and then as a URL.
            // With LoadLocalNetworkFilesTimeout at 0, an absolute file URI with a host name skips
            // every search and goes straight to the handlers.
            if (String.Compare(fname, filename, StringComparison.OrdinalIgnoreCase) != 0)
            {
                if (LoadLocalNetworkFilesTimeout == 0)
                {
                    try
                    {
                        Uri uri = null;
                        if (Uri.TryCreate(filename, UriKind.Absolute ,out uri) && !string.IsNullOrEmpty(uri.Host) && uri.IsFile)
                            skipSearch = true;
                    }
                    catch
                    {
                    }
                }
                if (skipSearch == false)
                {
                    ret = vdGlobals.GetExistingFullPathName(filename, out retFileName,"","","",LoadLocalNetworkFilesTimeout);
                    if (ret == false)
                        ret = TryFindFileAsURL(filename, out retFileName, false);
                    found = ret;
                }
            }
            if (found == false && skipSearch == false)
            {
                // The fallback searches for the bare file name. The folder list is the support
                // path, optionally the resources directory, this document's and the top-most
                // document's folders, the startup path and the executable's folder.
                filename = fname;
                string sPath = "";
                string sPath10 = "";
                try
                {
                    sPath = System.Windows.Forms.Application.StartupPath;
                    sPath10 = Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath);
                }
                catch
                {//in web for policy causes an unauthorized exception
                }
                string paths = SupportPath;
                if (searchResourcesDirectory == true)
                {
                    paths += ";";
                    paths += MiviTro.Serialize.Activator.GetResourcesDirectory();
                }
                paths += ";";
                paths += vdGlobals.GetDirectoryName(this.FileName);
                paths += ";";
                paths += vdGlobals.GetDirectoryName(TopMostDocumet.FileName);
                paths += ";";
                paths += sPath;
                paths += ";";
                paths += sPath10;
                if(filename.EndsWith(".exp", StringComparison.OrdinalIgnoreCase) == true)
                {
                    // For ".exp" files the name is lowercased and the Schemas folders under the
                    // assembly and installation paths are added.
                    filename = filename.ToLower(System.Globalization.CultureInfo.InvariantCulture);
                    paths += ";";
                    paths += MiviTro.Serialize.Activator.GetAssemplyPath() + "Schemas/";
                    paths += ";";
                    paths += MiviTro.Serialize.Activator.GetInstallationPath() + "Schemas/";
                }           
                paths = GetClearSupportPath(paths);
                ret = vdGlobals.GetExistingFullPathName(filename, out retFileName, paths, "", "",LoadLocalNetworkFilesTimeout);
                if (ret == false)
                    ret = TryFindFileAsURL(filename, out retFileName, true);
                found = ret;
            }
            if (found == false)
            {
                // As a last resort, handlers may supply a name by reference; a true return makes
                // that name the result.
                ret = RaiseOnNoFileFind(ref filename);
                if (ret == true)
                    retFileName = filename;
            }
            // Results are cached whether found or not, so a missing file is not searched for again
            // until the cache is cleared, as Update and ClearAll do.
            TopMostDocumet.mFindFiles.Add(inputfile, ret ? retFileName : ""); //empty string if does not exist.
            return ret;
        }
        private void ClearFindFilesDictionary()
        {
            this.mFindFiles.Clear();
        }
        #endregion
        #endregion
        public void RegisterObjectHandle(vdObject obj, vdHandle handle)
        {
            // A null object is ignored. A null or zero handle gets a new handle from the table;
            // any other handle value is registered as given.
            if (obj == null)
                return;
            if (handle == null || handle.Value == 0)
                AddObjectHandleToTable(obj);
            else
                this.PureRegisterObjectHandle(handle.Value, obj);
        }
    }
}
