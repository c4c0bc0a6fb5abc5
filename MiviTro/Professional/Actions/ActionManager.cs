namespace MiviTro.Professional.Actions
{
	using System;
	using System.IO;
	using System.Drawing;
	using System.Windows.Forms;
	using MiviTro;
	using MiviTro.Actions;
	using MiviTro.Geometry;
	using MiviTro.Render;
	using MiviTro.Serialize;
    using MiviTro.WinMessages;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.Resources;
    using MiviTro.Professional.Control;
    using System.Diagnostics;
	
	/// <summary>
	/// Idle action for a layout. It forwards mouse and key input to a grip-editing helper when auto
	/// grips are on, tracks the figure under the cursor for tooltips and URLs, swaps cursors, and
	/// paints the grips of the current grip selection on the screen layer. COM clients reach it
	/// through IBaseAction, since no class interface is generated.
	/// </summary>
	[System.Runtime.InteropServices.GuidAttribute("C3752BF5-56D4-42cf-9C3B-4706353988F0")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.ComDefaultInterface(typeof(MiviTro.Actions.IBaseAction))] 
	[System.Runtime.InteropServices.ComVisible(true)]
	public sealed class ActionManager : BaseAction
	{
		/// <summary>
		/// Layout whose document supplies the tooltip, URL and grip settings. When auto grips are
		/// off, its entities also supply the grips.
		/// </summary>
		private vdLayout mLayout;
	    /// <summary>
	    /// Grip helper created in the constructor and sent mouse and key input. Every use checks it
	    /// for null, because Dispose clears it.
	    /// </summary>
	    private ActionGripOn mGripOn;
	    /// <summary>
	    /// Break method assigned to the render while grips are drawn. ScreenPaint switches it to
	    /// ActionDraw only for the length of its own grip paint.
	    /// </summary>
	    private MessageManager.BreakMessageMethod mbreakMethod;
        /// <summary>
        /// Figure under the cursor that has a non-empty tooltip with tooltips enabled, or a
        /// non-empty URL with URLs enabled. UpdateToolTipUrl sets it, and UpdateCursor, DrawToolTip
        /// and ImplementToolTipUrl read it.
        /// </summary>
        private vdFigure mToolTipObject;
        /// <summary>
        /// Control cursor that was in place before a URL hand cursor was shown. It is restored and
        /// cleared once no tooltip figure remains.
        /// </summary>
        private Cursor saveUrlCursor;
        /// <summary>
        /// Cursor saved by Show before StartUpActionCursor is applied, and put back by Hide.
        /// </summary>
        private Cursor msavecursor;
        /// <summary>
        /// Result of the last grip paint. Any value other than Successed makes OnIdle repaint the
        /// grips and makes FixGripPos skip snapping.
        /// </summary>
        private vdRender.DrawStatus mScreenPaintStatus;

		/// <summary>
		/// The base is disposed first, then the grip helper is disposed and both references are
		/// dropped, so later null checks skip all grip work.
		/// </summary>
		public override void Dispose()
		{
			base.Dispose ();
            mLayout = null;
            if (mGripOn != null)
                mGripOn.Dispose();
            mGripOn = null;
        }
			
		public override MiviTro.Actions.ActionWrapperRender Render
		{
			get
			{
				return base.Render;
			}
			set
			{
				// Passes the new render on to the grip helper so both draw on the same target.
				base.Render = value;
                if (mGripOn!=null)
                    mGripOn.Render=value;
			}
		}

        internal void ClearGrips()
        {
            if (mGripOn == null) return;
            mGripOn.ClearAllGrips(null);
        }

        /// <summary>
        /// The grip helper gets the same layout, the optional viewport and a back-reference to this
        /// manager. Both flags are ORed into ValueTypeProp, so flags already set by the base stay
        /// in place.
        /// </summary>
        public ActionManager(vdLayout layout, vdViewport viewPort = null)
			: base()
		{
			mLayout=layout;
            mGripOn = new ActionGripOn(layout, viewPort,this);
            ValueTypeProp|=BaseAction.valueType.MULTIOBJECTSELECT;
            ValueTypeProp |= BaseAction.valueType.SUPPORT_PERSPECTIVEMOD;
        }
        
        internal bool ContainsToolTip()
        {
            return mToolTipObject!=null;
        }

        /// <summary>
        /// The field is cleared first, so a figure with neither a usable tooltip nor a usable URL
        /// leaves nothing behind. For example, a figure that has only a URL while EnableUrls is
        /// false is dropped.
        /// </summary>
        internal void UpdateToolTipUrl(BaseActionMouseEventArgs args)
        {
            mToolTipObject = null;
            vdFigure fig = mLayout.GetToolTipFigure(args.SelectedEntities);
            if (fig != null)
                if (
                    (mLayout.Document.EnableToolTips && fig.ToolTip != null && fig.ToolTip != "") ||
                    (mLayout.Document.EnableUrls && fig.URL != null && fig.URL != "")
                    )
                    mToolTipObject = fig;
        }
        /// <summary>
        /// When over a tooltip figure, any previously saved cursor is restored before the current
        /// cursor is saved. This keeps the saved value as the control's own cursor rather than the
        /// hand set on the last move. A figure with only a tooltip gets its cursor saved but not
        /// changed.
        /// </summary>
        private void UpdateCursor()
        {
            if (mToolTipObject != null)
            {
                if (saveUrlCursor != null)
                    this.Render.control.Cursor = saveUrlCursor;

                saveUrlCursor = null;
                saveUrlCursor = this.Render.control.Cursor;
                if (mToolTipObject.URL != null && mToolTipObject.URL != "" && mLayout.Document.EnableUrls)
                {
                    // The open hand is shown when every bit of UrlActionKey is present in
                    // PressedKeyCode, or when URLs open by double-click. Otherwise the closed hand
                    // is shown.
                    if ((BaseAction.PressedKeyCode & mLayout.Document.UrlActionKey) == mLayout.Document.UrlActionKey ||
                        mLayout.Document.UrlActionMouse == vdDocument.UrlActionMouseEnum.DoubleClick)
                    {
                        this.Render.control.Cursor = ResourcesEx.urlhandopen;
                    }
                    else
                    {
                        this.Render.control.Cursor = ResourcesEx.urlhand;
                    }
                }
            }else
            {
                // With no tooltip figure, the saved cursor is restored once and then forgotten, so
                // later moves leave the cursor alone.
                if (saveUrlCursor != null)
                    this.Render.control.Cursor = saveUrlCursor;

                saveUrlCursor = null;
            }
        }

        internal void DrawToolTip(ActionWrapperRender Render)
        {
           // Drawing happens only when tooltips are enabled, so a figure kept only for its URL
           // shows no tooltip.
           if (mToolTipObject != null && mLayout.Document.EnableToolTips)
               mLayout.Document.ToolTipDispProps.Draw(Render, GdiMousePos, mToolTipObject.ToolTip);
        }

        protected override void PureDraw()
        {
            base.PureDraw();
        }

        public override void MouseMove(System.Windows.Forms.MouseEventArgs e, MiviTro.Geometry.gPoint cursorpos, MiviTro.Geometry.gPoint orthoPoint)
        {
            // The base runs first. The cursor is updated before the perspective check, so the URL
            // cursor still works in perspective while grip tracking is skipped there.
            base.MouseMove(e, cursorpos, orthoPoint);
            if (!IsStarted) 
                return;
            
            if (Render == null) return;
            if (!ContainsMouse(e)) return;
            if (Render.control == null) return;
            UpdateCursor();
            if (mLayout.ActiveRender.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
                return;

            if (mGripOn!=null)
                if(mLayout.Document.EnableAutoGripOn == true)
                mGripOn.MouseMove(e, cursorpos, orthoPoint);
           
        }
       
        /// <summary>
        /// Opens the tooltip figure's URL. In single-click mode the URL action key must be held; in
        /// double-click mode isdoubleclick must be true. Returns true only when Process.Start
        /// succeeds. When RaiseOnOpenUrl returns true, nothing is started and false is returned.
        /// </summary>
        private bool ImplementToolTipUrl(bool isdoubleclick)
        {
           
           if (mToolTipObject != null)
           {
               
               vdFigure fig = mToolTipObject;
               if (fig != null)
               {
                   if (fig.URL != null && fig.URL != "")
                   {
                       if (
                              ((BaseAction.PressedKeyCode & mLayout.Document.UrlActionKey) == mLayout.Document.UrlActionKey && mLayout.Document.UrlActionMouse == vdDocument.UrlActionMouseEnum.SingleClick) ||
                               (mLayout.Document.UrlActionMouse == vdDocument.UrlActionMouseEnum.DoubleClick && isdoubleclick)
                           )
                       {

                           string url = new string(fig.URL.ToCharArray());
                           // The URL is passed by ref, so whatever string the event leaves in url
                           // is what gets started.
                           if (!mLayout.Document.RaiseOnOpenUrl(ref url))
                           {
                               ProcessStartInfo start = new ProcessStartInfo(url, "");
                               // Shell execute lets a URL or a file name open with its associated
                               // application.
                               start.UseShellExecute = true;
                               start.WindowStyle = ProcessWindowStyle.Normal;
                               try
                               {
                                   // For a name with no directory part, the working directory
                                   // becomes the folder where the document's file was found, so a
                                   // relative name resolves next to the drawing. Exceptions from
                                   // the path calls are swallowed, and the start is still
                                   // attempted.
                                   if (Path.GetDirectoryName(url) == "")
                                   {
                                       string foundPath = "";
                                       if (mLayout.Document.FindFile(mLayout.Document.FileName, true, out foundPath))
                                           start.WorkingDirectory = Path.GetDirectoryName(foundPath);

                                   }
                               }
                               catch { }
                               try
                               {
                                   Process.Start(start);
                                   return true;

                               }
                               catch { }
                           }
                       }
                   }
               }
           }
           return false;
        }

        public override void MouseDown(System.Windows.Forms.MouseEventArgs e)
        {
            if (!ContainsMouse(e))
                return;
          
            // URL handling runs before base and grip handling, and its result is ignored, so the
            // grip helper still receives the click.
            ImplementToolTipUrl(false);
            base.MouseDown(e);
            if (mGripOn != null)
                if (mLayout.Document.EnableAutoGripOn == true)
                    mGripOn.MouseDown(e);
        }

        /// <summary>
        /// Base parsing is tried first; if it accepts the value, the action is marked parsed and
        /// finished. Otherwise the value is read as "x,y[,z]" in linear units, projected to a pixel
        /// and fed in as a left MouseDown. For example, "10,20" gives the world point (10,20) with
        /// z left as constructed. Fewer than two parts returns false.
        /// </summary>
        public override bool Parse(string value, Geometry.Matrix user2world, LUnits lunits, AUnits aunits)
		{
			if (base.Parse (value, user2world, lunits, aunits)==true)
			{
				mIsParsed= true;
				base.FinishAction(this );
				return true;
			}

			string [] pts=value.Split(new char [] {','});
			if (pts.Length<2)
				return false;
			gPoint pos=new gPoint();
			if (pts.Length>0) pos.x=lunits.LengthFromString(pts[0]);
			if (pts.Length>1) pos.y=lunits.LengthFromString(pts[1]	);
			if (pts.Length>2) pos.z=lunits.LengthFromString(pts[2]	);
			Point gdipos=Render.World2Pixelmatrix.Transform2GDIPoint(pos);
			MouseDown(new MouseEventArgs(System.Windows.Forms.MouseButtons.Left,0,gdipos.X,gdipos.Y,0));
			return true;
		}

        public override void KeyDown(System.Windows.Forms.KeyEventArgs e)
        {
            base.KeyDown(e);
            // In perspective mode, only Escape reaches the grip helper.
            if (e.KeyValue != (int)System.Windows.Forms.Keys.Escape && mLayout.ActiveRender.PerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
                return;

            if (mGripOn != null)
                if (mLayout.Document.EnableAutoGripOn == true)
                    mGripOn.KeyDown(e);
                
        }

        /// <summary>
        /// With auto grips on, the helper's selection is returned. Otherwise a new selection of
        /// every visible figure with ShowGrips in the layout or viewport entities is built while
        /// the active viewport's frozen layers are pushed. That selection is rebuilt on every call,
        /// including each paint and each FixGripPos.
        /// </summary>
        public vdSelection GetGripSelection()
        {
            vdSelection set=null;
            if (mGripOn != null && mLayout.Document.EnableAutoGripOn == true)
                set = mGripOn.GripSelection();
            else
            {
                mLayout.Document.PushLayoutFrozenLayers(mLayout.ActiveViewPort);
                vdEntities ent=mLayout.LayoutOrViewPortEntities();
               
                set = new vdSelection();
                set.SetUnRegisterDocument(mLayout.Document);
                foreach (vdFigure  fig in ent)
                    if (fig.IsVisible() && fig.ShowGrips)
                        set.AddItem(fig, true, vdSelection.AddItemCheck.Nochecking);
                mLayout.Document.PopLayoutFrozenLayers();
            }
            return set;
        }

        /// <summary>
        /// Snaps the cursor to a grip point whose pixel lies within a square of grip size around
        /// the cursor pixel. It requires GripSnap on, no perspective, a successful last grip paint
        /// and no pending redraw. On a hit, cursorpos, orthoPoint and gdimousepos are all set to
        /// the grip, the search stops at that first hit, and true is returned.
        /// </summary>
        internal bool FixGripPos(ref Point gdimousepos, ref gPoint cursorpos, ref gPoint orthoPoint, bool BreakOnMessage)
        {
            bool retval = false;
            if (mLayout == null || mLayout.Document == null || !mLayout.Document.GripSnap) return retval;
            if (mLayout.IsPerspectiveActive) return retval;
            if (mScreenPaintStatus != MiviTro.Render.vdRender.DrawStatus.Successed) return retval;
            if (mLayout.NeedRedraw) return retval;

            vdSelection set = GetGripSelection();
            if (set == null || set.Count == 0) return retval;
            ActionWrapperRender render = Render;
            if (render == null) return retval;

           
            Point pp = render.World2Pixelmatrix.Transform2GDIPoint(cursorpos); 
            Rectangle recttest = new Rectangle(pp.X, pp.Y, 1, 1);
            // With GripSizeScaled 10, the 1x1 rectangle grows by 5 on each side, giving an 11x11
            // pixel box centred on the cursor.
            recttest.Inflate(render.GlobalProperties.GripSizeScaled / 2, render.GlobalProperties.GripSizeScaled / 2);
            int start = System.Environment.TickCount;
            int timertrig = 20;
            // The initial 20 is always replaced by the document's TimerBreakForSelect. With
            // BreakOnMessage set, the search stops once that many milliseconds have passed and the
            // window has pending messages.
            timertrig = this.mLayout.Document.GlobalRenderProperties.TimerBreakForSelect;
            // Actions stay frozen during the scan. The loops exit only through break, so the pop
            // below always runs.
            mLayout.Document.PushFreezeActionsTrue(); 
            foreach (vdFigure fig in set)
            {
                if (BreakOnMessage)
                    if (Environment.TickCount - start > timertrig && !MessageManager.IsMessageQueEmpty(render.WindowControlHandle, MessageManager.BreakMessageMethod.All))
                        break;
                if (fig.ShowGrips)
                {
                    gPoints pts = fig.GetGripPoints();
                    if (pts != null)
                    {
                        gPoints ptsnow = pts;
                        // When the owner view has section clips, only grip points on the visible
                        // side of the sections can be snapped to.
                        IvdRenderingView view = Owner as IvdRenderingView;
                        if (view != null)
                        {
                            ISectionClips clips = view.AppliedSections();
                            if (clips != null && clips.Count > 0)
                            {
                                ptsnow = new gPoints();
                                foreach (gPoint pt in pts)
                                    if (clips.IsSectionVisible(pt))
                                        ptsnow.Add(pt);
                            }
                        }
                        bool entend = false; 
                        foreach (gPoint pt in ptsnow)
	                    {
		                   Point pp1=render.World2Pixelmatrix.Transform2GDIPoint(pt);
                           if (recttest.Contains(pp1))
		                    {
			                    retval = true;
			                    cursorpos.CopyFrom(pt);
			                    orthoPoint.CopyFrom(pt);
                                gdimousepos = pp1;
                                entend = true;
		                    }
                           // The time and message check is repeated per point, so a single figure
                           // with many grips can also be interrupted.
                           if (!entend && BreakOnMessage)
                               if (Environment.TickCount - start > timertrig && !MessageManager.IsMessageQueEmpty(render.WindowControlHandle, MessageManager.BreakMessageMethod.All))
                                   entend = true; 
                            if (entend)
                                   break;
	                    }
                        if (entend) break;
                    }


                }
            }
            mLayout.Document.PopFreezeActions(); 
            return retval; 
        }

        internal void ReFreshScreen()
        {
            if (mLayout == null) return;
            mLayout.Refresh();
        }

        internal void DrawGrips()
        {
            DrawGrips(Render);
        }

        internal void DrawGrips(ActionWrapperRender render)
       {
           // The grip selection is rebuilt on each call.
           vdSelection set = GetGripSelection();
           DrawGrips(render, set);
          
       }

        public override bool Activated()
       {
           // Split layouts only check FreezeActions and the base, and draw no grips on activation.
           if (mLayout is vdLayoutSplit)
           {
               if (mLayout.Document.FreezeActions)
                   return false;
               return base.Activated();
           }
           if (!base.Activated())
               return false;

           // Grips are drawn here only when they are not already kept visible on other actions.
           if (!Render.GlobalProperties.ShowGripsOnActions)
           DrawGrips(Render);
           return true;
       }

        public override bool DeActivated()
        {
            // The screen layer is cleared before base deactivation, and only when grips are not
            // kept on other actions.
            if(!Render.GlobalProperties.ShowGripsOnActions)
            Render.ClearScreen();
            if (!base.DeActivated())
                return false;
            return true;
        }

        internal vdRender.DrawStatus PureDrawGrips(vdRender render)
        {

            // An unstarted render counts as success without drawing anything.
            if (!render.Started)
                return vdRender.DrawStatus.Successed;
            return this.PureDrawGrips(render, GetGripSelection()); 
        }

        /// <summary>
        /// Draws only when this manager is the overall active action or grips are shown on actions.
        /// If the render has no section clips, the view's clips are applied so the grips match the
        /// sections. Frozen layers and a grip-colour pen are pushed, then popped after the loop.
        /// The first Break status ends the loop and is returned.
        /// </summary>
        private vdRender.DrawStatus PureDrawGrips(vdRender render, vdSelection set)
        {
            vdRender.DrawStatus retStatus = vdRender.DrawStatus.Successed;
            if (set != null)
                if (set.Count > 0)
                    if (mLayout.Document.ActionLayout.OverAllActiveAction == this || render.GlobalProperties.ShowGripsOnActions )
                    {
                        if (render.SectionClips == null)
                        {
                            IvdRenderingView view = Owner as IvdRenderingView;
                            if (view != null)
                            {
                                ISectionClips clipsView = view.AppliedSections();
                                if (clipsView != null && clipsView.Count > 0)
                                {
                                    render.ClearAllSectionClips();
                                    render.ApplySectionClips(clipsView);
                                }
                            }
                        }
                        mLayout.Document.PushLayoutFrozenLayers(mLayout.ActiveViewPort);
                        render.PushPenstyle(render.GlobalProperties.GripColor, 0, null);
                        foreach (vdFigure fig in set)
                        {
                            if (fig != null)
                            {
                                if (fig.BelongsTo != null)
                                {
                                    // In AllEntitiesTransformbyWithBoundingBox mode, each
                                    // non-deleted group that a figure belongs to also gets its
                                    // bounding box drawn.
                                    if (fig.BelongsTo.Count > 0)
                                        if (mLayout.Document.GroupGrips == vdDocument.GroupGripsEnum.AllEntitiesTransformbyWithBoundingBox)
                                        {
                                            foreach (vdGroup grp in fig.BelongsTo)
                                            {
                                                if (!grp.Deleted)
                                                grp.DrawBoundingBoxView(render);
                                            }
                                        }
                                }
                                retStatus = fig.PureDrawGrips(render);
                                if (retStatus == vdRender.DrawStatus.Break)
                                    break;
                                render.TestTimerEvent();
                            }
                        }
                        render.PopPenstyle();
                        mLayout.Document.PopLayoutFrozenLayers();
                    }
            return retStatus;
        }

        private void DrawGrips(ActionWrapperRender render,vdSelection set)
        {
            // The status is reset first, so an empty or null selection counts as a finished paint.
            mScreenPaintStatus = vdRender.DrawStatus.Successed;
            if (set == null)
                return;
            if (set .Count ==0)
                return;

            if (render == null)
                render = Render;
            
            // Screen mode and the break method are set for this paint and restored afterwards.
            bool oldScreenmode = render.SetScreenMode(true);
            MessageManager.BreakMessageMethod oldBreakOnMessage = render.BreakOnMessage;
            render.BreakOnMessage = mbreakMethod;
            bool finished= render.Started;
            // A render that was not already started is cleared, started and ended here. A render
            // that was already started is left open for its caller.
            if (!finished)
            {
                render.ClearScreen();
                render.StartDraw(false); 
            }
            if (render.Started)
            {
                mScreenPaintStatus = this.PureDrawGrips(render, set);
                if (!finished)
                    render.EndDraw(); 
            }


            render.SetScreenMode(oldScreenmode);
            render.BreakOnMessage = oldBreakOnMessage;
        }

        public override void OnIdle()
        {
            if (!IsStarted) return;
            if (Render == null) return;
            if (Render.control == null) return;
            Point gdimousepos = Render.MousePosition();
            if (!Render.Contains(gdimousepos))
                return;

            base.OnIdle();
            // An interrupted grip paint is finished on idle, while the mouse is over the control.
            if (mScreenPaintStatus != vdRender.DrawStatus.Successed)
                DrawGrips(null); 
          
        }

        /// <summary>
        /// StartUpActionCursor replaces the control cursor while the action is shown, and the
        /// previous cursor is kept for Hide.
        /// </summary>
        public override void Show()
        {
            if (this.Render != null)
                if (this.Render.control != null)
                    if (Render.GlobalProperties.StartUpActionCursor != null)
                    {
                        msavecursor = Render.control.Cursor;
                        Render.control.Cursor = Render.GlobalProperties.StartUpActionCursor;
                    }
            base.Show();
        }

        public override void Hide()
        {
            base.Hide();
            if (msavecursor != null)
                if (Render != null)
                    if (Render.control != null)
                        Render.control.Cursor = msavecursor;

            msavecursor = null;
        }

        public override void DrawAxis()
        {
            if (UsesDraw)
                base.DrawAxis();
        }

        public override void DrawPick()
        {
            if(UsesDraw)
            base.DrawPick();
        }


        /// <summary>
        /// False whenever a startup cursor is set, which suppresses the axis and pick box in
        /// DrawAxis and DrawPick.
        /// </summary>
        public override bool UsesDraw
        {
            get
            {
                return this.Render.GlobalProperties.StartUpActionCursor == null;
            }
        }

        /// <summary>
        /// Builds the grip selection just to test whether any grips exist.
        /// </summary>
        public override bool ContainsScreenPaints
        {
            get
            {
                vdSelection set = GetGripSelection();
                return set != null && set.Count>0;
            }
        }

        public override void ScreenPaint(ActionWrapperRender render)
        {
            if (!IsStarted)
                return;

            base.ScreenPaint(render);
            // Grips are skipped while the layout needs a full redraw. Otherwise they are drawn
            // with the ActionDraw break method, and the previous method is restored.
            if (mLayout.NeedRedraw)
                return;

            MessageManager.BreakMessageMethod oldBreak = mbreakMethod;
            mbreakMethod = MessageManager.BreakMessageMethod.ActionDraw;
            DrawGrips(null);
            mbreakMethod = oldBreak; 
        }

        public override void MouseDoubleClick(MouseEventArgs e)
        {
            base.MouseDoubleClick(e);
            // URLs set to open on double-click are handled after the base processes the click.
            ImplementToolTipUrl(true);
        }

        /// <summary>
        /// Left empty, so the base wheel handling never runs for this action.
        /// </summary>
        public override void MouseWheel(MouseEventArgs e)
        {            
        }
    }
}
