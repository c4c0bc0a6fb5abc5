/*
 * A Windows Forms user control that wraps a drawing control with a vertical scroll bar, a bottom
 * strip holding layout tabs and a horizontal scroll bar, and an optional ruler along the top and
 * left edges. Events from the drawing control drive ReFillTabs, UpdateScrollExtends and
 * RedrawRuler. Tab clicks, scroll events and a right-click menu on the tabs push changes back into
 * the active document. Two flags stop these paths from feeding each other:
 * FireTabLayouts_SelectedIndexChanged while the tabs are rebuilt, and freezescrollchange while the
 * bars or the view are being moved. ResizeBaseControl places the drawing control in the space the
 * bars, tabs and ruler leave free. The nested vdRuler draws ticks and labels into an off-screen
 * bitmap owned by the control, which copies the ruler strips to the screen and draws a cursor
 * marker over them.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using MiviTro.Actions;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Components;
using MiviTro.Professional.Control;
using MiviTro.Professional.Resources;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.WinMessages;
using System.Runtime.CompilerServices;
using MiviTro.Generics;
using System.Reflection;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdObjects;

namespace vdScrollableControl
{
    /// <summary>
    /// Dfines a control with scroll bar and layout tabs in addition to {@link MiviTroBaseControl}.
    /// </summary>
    [ToolboxBitmap(typeof(toolboximage),"vdScrollableControl")]
    [ComVisible(false)]
    [System.Security.Permissions.UIPermission(System.Security.Permissions.SecurityAction.Assert, Window = System.Security.Permissions.UIPermissionWindow.AllWindows)]
    [System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Assert, Name = "FullTrust")]
	public class vdScrollableControl : UserControl
	{
		/// <summary>
		/// Result of the validation in the constructor, kept so Dispose can release it.
		/// </summary>
		private System.ComponentModel.License license;
		/// <summary>
		/// Cleared by ReFillTabs while it clears, refills and reselects the tabs, so the selection
		/// changes that rebuilding causes do not call SelectActivelayout; set back to true at the
		/// end of ReFillTabs.
		/// </summary>
		private bool FireTabLayouts_SelectedIndexChanged=true;
		/// <summary>
		/// Backs ShowLayoutPopupMenu; when false, a right click on a tab shows no menu.
		/// </summary>
		private bool mShowLayoutPopupMenu=true;
		/// <summary>
		/// Raised while UpdateScrollExtends writes bar settings and, off Windows, while scroll
		/// applies a view shift. While it is true, both scroll and UpdateScrollExtends return at
		/// once, so neither reacts to changes the other is making.
		/// </summary>
		private bool freezescrollchange=false;
		/// <summary>
		/// Created with the control but linked to it only in OnLoad through SelectControl; until
		/// then its IsValid is false, so its Refresh and its Width and Visible setters only store
		/// values.
		/// </summary>
		private vdRuler mRuler=new vdRuler();
        /// <summary>
        /// Off-screen image the size of the whole control holding the last drawn ruler. RedrawRuler
        /// rebuilds it when the control size changes, and DrawRulerMousePos draws nothing while its
        /// size differs from the control.
        /// </summary>
        private Bitmap mRullerBitmap;
        /// <summary>
        /// Graphics drawn into mRullerBitmap; created and disposed together with it in RedrawRuler
        /// and DisposeRulerResources.
        /// </summary>
        private Graphics mRullerGraphics;

        /// <summary>
        /// True only while OnPaint runs, so the DrawOverAll handler skips the ruler and OnPaint
        /// draws it once at the end.
        /// </summary>
        private bool mIsOnPaint;

        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.TabControl TabLayouts;
        private System.Windows.Forms.HScrollBar hScrollBar;
        private System.Windows.Forms.VScrollBar vScrollBar;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem toolStripAddLayout;
        private System.Windows.Forms.ToolStripMenuItem toolStripDeleteLayout;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripMenuItem toolStripAddRefViewport;
        /// <summary>
        /// The drawing control; it is not docked, and ResizeBaseControl sets its location and size
        /// from the space left over.
        /// </summary>
        private MiviTro.Professional.Control.MiviTroBaseControl vDBaseControl;
        private System.Windows.Forms.ToolStripMenuItem toolStripRenameLayout;
        /// <summary>
        /// Docked along the bottom; Panel1 holds the layout tabs and Panel2 the horizontal bar. Its
        /// Visible flag and which panel is collapsed together record which of the two is shown.
        /// </summary>
        private System.Windows.Forms.SplitContainer splitContainer1;

		public vdScrollableControl()
		{
            // This static setting applies to every control in the process, not only to this one.
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = false;

			// Validated against the calling assembly; the result is stored through an "as" cast,
			// so a value of another type leaves the field null.
			license = LicManager.Validate(typeof(vdScrollableControl), this, System.Reflection.Assembly.GetCallingAssembly()) as System.ComponentModel.License;
			
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		//overridden void OnLoad method
		protected override void OnLoad(EventArgs e)
		{
			base.OnLoad (e);
			// With Opaque set, the control paints no background of its own; the drawing control,
			// bars and ruler cover its surface.
			this.SetStyle(ControlStyles.Opaque,true);
			//fill layout tabs
			ReFillTabs();
			//resize controls to fit to user control size
			ResizeBaseControl();

			// Bars get their first range here, before the scroll handlers are attached below, so
			// this setup cannot trigger a scroll.
			UpdateScrollExtends();
			//globalisation support
			GlobalizecontextMenuStrip1();

			//Register mouse and other events
			this.TabLayouts.SelectedIndexChanged+=new EventHandler(TabLayouts_SelectedIndexChanged);
			// A right click on a tab opens the layout menu, see TabLayouts_MouseDown.
			this.TabLayouts.MouseDown+=new MouseEventHandler(TabLayouts_MouseDown);

			// Both bars share the scroll method, which tells them apart by ScrollOrientation.
			this.vScrollBar.Scroll+=new System.Windows.Forms.ScrollEventHandler(vScrollBar_Scroll);
			this.hScrollBar.Scroll+=new System.Windows.Forms.ScrollEventHandler(hScrollBar_Scroll);

			
			// Document events below keep the tabs, bars and ruler in step with layout and view
			// changes made anywhere, not only through this control.
			this.vDBaseControl.vdScroll+=new MiviTro.Professional.Control.ScrollEventHandler(vDBaseControl_vdScroll);
			this.vDBaseControl.AfterNewDocument+=new AfterNewDocumentEventHandler(vDBaseControl_AfterNewDocument);
			this.vDBaseControl.AfterOpenDocument+=new AfterOpenDocumentEventHandler(vDBaseControl_AfterOpenDocument);
			this.vDBaseControl.ActionLayoutActivated+=new ActionLayoutActivatedEventHandler(this.vDBaseControl_ActionLayoutActivated);

			// Property changes on layouts and viewports reach AfterModifyObject, which decides per
			// property name what to refresh.
			this.vDBaseControl.AfterModifyObject+=new AfterModifyObjectEventHandler(vDBaseControl_AfterModifyObject);
			this.vDBaseControl.AfterAddItem+=new MiviTro.Professional.Control.AfterAddItemEventHandler(vDBaseControl_AfterAddItem);



			// Linking the ruler here makes its IsValid true, so from now on its setters resize the
			// drawing control and refresh it.
			if(mRuler!=null)
				mRuler.SelectControl(this);

            // Mouse moves over the drawing area move the ruler's cursor marker.
            vDBaseControl.MouseMove += new MouseEventHandler(vDBaseControl_MouseMove);
            // DrawOverAll fires after the drawing control renders, giving the ruler a chance to
            // redraw for the new view.
            vDBaseControl.DrawOverAll += new MiviTro.Professional.Control.DrawOverAllEventHandler(vDBaseControl_DrawOverAll);
			// Focus on the tabs or bars is handed straight back to the drawing control, see the
			// GotFocus handlers.
			this.TabLayouts.GotFocus+=new EventHandler(TabLayouts_GotFocus);
			this.vScrollBar.GotFocus+=new EventHandler(vScrollBar_GotFocus);
			this.hScrollBar.GotFocus+=new EventHandler(hScrollBar_GotFocus);
		}
       
		//globalization support
		private void GlobalizecontextMenuStrip1()
		{
			// Indexes follow the AddRange order in InitializeComponent: 0 Add, 1 Delete, 2 Rename,
			// 3 separator, 4 Add Reference Viewport; the separator has no text. Reordering the
			// menu needs these indexes and the one in TabLayouts_MouseDown changed too.
			this.contextMenuStrip1.Items[0].Text=GlobalizedDictionary.Dictionary["Add Layout"];
			this.contextMenuStrip1.Items[1].Text=GlobalizedDictionary.Dictionary["Delete Layout"];
			this.contextMenuStrip1.Items[2].Text=GlobalizedDictionary.Dictionary["Rename Layout"];
	        this.contextMenuStrip1.Items[4].Text=GlobalizedDictionary.Dictionary["Add Reference Viewport"];
		}

        //moves the focus to the drawing control
        private void hScrollBar_GotFocus(object sender, EventArgs e)
        {
            // Keeps keyboard input going to the drawing control after the user clicks a scroll
            // bar.
            this.vDBaseControl.Focus();
        }

        //moves the focus to the drawing control
        private void vScrollBar_GotFocus(object sender, EventArgs e)
        {
            this.vDBaseControl.Focus();
        }

        //moves the focus to the drawing control
        private void TabLayouts_GotFocus(object sender, EventArgs e)
        {
            this.vDBaseControl.Focus();
        }

        /// <summary>
        /// Returns reference to the layout tabs control.
        /// </summary>
        public TabControl LayoutTab
        {
            get
            {
                return TabLayouts;
            }
        }

        /// <summary>
        /// Returns reference to the {@link MiviTroBaseControl} in this user control.
        /// </summary>
        public MiviTroBaseControl BaseControl
        {
            get
            {
                return this.vDBaseControl;
            }
        }

        //true if the layout tabs are shown
		public bool GetShowLayoutTab()
		{
			// Tabs count as shown only when the bottom strip is visible and the tab panel is not
			// collapsed; a visible strip showing only the bar returns false.
			if(!this.splitContainer1.Visible)
				return false;
			if(!this.splitContainer1.Panel1Collapsed)
				return true;
			return false;
		}

        //shows or hides the layout tabs
        public void SetShowLayoutTab(bool value)
		{
			// The strip holds tabs and bar together. When it is hidden, showing the tabs makes it
			// visible with the bar panel collapsed, so only the tabs appear; when it is already
			// visible, only the tab panel is expanded and the bar keeps its state.
			if(value)
			{
				if(!this.splitContainer1.Visible)
				{
					this.splitContainer1.Visible=true;
					this.splitContainer1.Panel2Collapsed=true;
					this.splitContainer1.Panel1Collapsed=false;
				}
				else
					this.splitContainer1.Panel1Collapsed=false;
				// Tabs are rebuilt each time they are shown, since layouts may have changed while
				// they were hidden.
				ReFillTabs();
			}
			else
			{
				// A SplitContainer cannot have both panels collapsed at once, so hiding the tabs
				// while the bar panel is already collapsed hides the whole strip instead.
				if(!this.splitContainer1.Visible) return;
				if(this.splitContainer1.Panel2Collapsed)
					this.splitContainer1.Visible=false;
				else
					this.splitContainer1.Panel1Collapsed=true;
			}
			// Showing or hiding part of the strip changes the space left for the drawing control.
			ResizeBaseControl();
		}

        //read only property controls control visibility.
        public bool GetShowHscroll()
        {
            // Same rule as GetShowLayoutTab, for the bar panel: strip visible and Panel2 not
            // collapsed.
            if (!this.splitContainer1.Visible)
                return false;
            if (!this.splitContainer1.Panel2Collapsed)
                return true;
            return false;
        }

        //Sets control visibility
        public void SetShowHscroll(bool value)
        {
            // Mirrors SetShowLayoutTab with the panels swapped: showing the bar on a hidden strip
            // collapses the tab panel; hiding it when the tabs are already collapsed hides the
            // strip.
            if (value)
            {
                if (!this.splitContainer1.Visible)
                {
                    this.splitContainer1.Visible = true;
                    this.splitContainer1.Panel1Collapsed = true;
                    this.splitContainer1.Panel2Collapsed = false;
                }
                else
                    this.splitContainer1.Panel2Collapsed = false;
            }
            else
            {
                if (!this.splitContainer1.Visible) return;
                if (this.splitContainer1.Panel1Collapsed)
                    this.splitContainer1.Visible = false;
                else
                    this.splitContainer1.Panel2Collapsed = true;
            }
            ResizeBaseControl();
        }

		//read only property controls control visibility
		public bool GetShowVscroll()
		{
			// The vertical bar is a separate docked control, so its own Visible flag is the whole
			// state.
			return this.vScrollBar.Visible;
		}

        //sets control visibility
		public void SetShowVscroll(bool value)
		{
			// ResizeBaseControl takes the bar width out of the drawing area only while the bar is
			// visible.
			this.vScrollBar.Visible=value;
			ResizeBaseControl();
		}
		
		//register events
		private void vDBaseControl_AfterAddItem(object obj)
		{
            // Only added layouts change the tab list; every other added item, and a null one, is
            // ignored.
            if (obj == null || (obj is vdLayout) == false)
            {
                return;
            }
          
            this.ReFillTabs();
		}
        //register events
		private void vDBaseControl_AfterModifyObject(object sender, string propertyname)
		{
            // Deleting or renaming a layout changes the tab names, so the tabs are rebuilt; the
            // same property names on any other object are ignored here.
            if (propertyname == "Deleted" || propertyname == "Name")
            {
                if (sender != null)
                {
                    if (sender is vdLayout)
                    {
                        this.ReFillTabs();
                    }
                }
                return;
            }

            //according to property name updates the scroll bar 
            if (propertyname == "ViewCenter" || propertyname == "ViewSize")
            {
                if (sender == null)
                {
                    return;
                }
                // View changes move the scroll bars only when they belong to the render now shown,
                // that of the changed layout or viewport; changes to a render not on screen are
                // ignored.
                if ((sender is vdLayout && this.vDBaseControl.ActiveDocument.ActiveRender == ((vdLayout)sender).Render) || 
                    (sender is vdViewport && this.vDBaseControl.ActiveDocument.ActiveRender == ((vdViewport)sender).Render))
                {
                    this.UpdateScrollExtends();
                }
                return;
            }

            // A switch of active layout or viewport changes the scrolled view, the selected tab
            // and the ruler's coordinate frame, so all three are refreshed.
            if (propertyname == "ActiveLayOut" || propertyname == "ActiveViewPort")
            {
                this.UpdateScrollExtends();
                ReFillTabs();
                RedrawRuler();
                return;
            }
		}
		
		//register events
		private void vDBaseControl_ActionLayoutActivated(object sender,vdLayout deactivated, vdLayout activated)
		{
            
		}
		
		//register events
		private void vDBaseControl_AfterOpenDocument(object sender)
		{
			// A new or opened document brings its own layouts and view, so tabs and bars are
			// rebuilt from it.
			this.ReFillTabs();
			this.UpdateScrollExtends();
		}

        //register events
		private void vDBaseControl_AfterNewDocument(object sender)
		{
			this.ReFillTabs();
			this.UpdateScrollExtends();
		}

        //register events
		private void vDBaseControl_vdScroll(object sender, ref double cx, ref double cy, ref bool cancel)
		{
		
		}

        //register events and shows the popup menu

		private void TabLayouts_MouseDown(object sender, MouseEventArgs e)
		{
			// Only the right button opens the menu, and only when ShowLayoutPopupMenu allows it.
			if (e.Button == MouseButtons.Right)
			{
				if (this.mShowLayoutPopupMenu==false) return;
				int index=-1;
				// The click position is tested against each tab's rectangle; a click on the strip
				// outside every tab leaves index at -1 and shows nothing.
				for (int i=0; i<this.TabLayouts.TabCount; i++)
				{
					System.Drawing.Rectangle r = this.TabLayouts.GetTabRect(i);
					if (r.Contains(e.Location)) 
					{
						index=i;
						break;
					}
				}
				if (index<0) return;
				// Tab page text is the layout name; it is parked in the menu's Tag because the
				// Delete item acts on the clicked tab, not on the active layout.
				string layoutname = ((Control) this.TabLayouts.Controls[index]).Text;
                this.contextMenuStrip1.Tag=layoutname;
				this.GlobalizecontextMenuStrip1();
				// Compared case-insensitively, so "Model" and "MODEL" both disable item 2, the
				// Rename entry.
				if(layoutname.ToLower(System.Globalization.CultureInfo.InvariantCulture)=="model") 
				{
					this.contextMenuStrip1.Items[2].Enabled=false;
				}
				else 
				{
					this.contextMenuStrip1.Items[2].Enabled=true;
				}
				// The mouse point is in tab-strip coordinates and is converted to screen
				// coordinates for the menu.
				this.contextMenuStrip1.Show(TabLayouts.PointToScreen(e.Location));
			}
		}
		
		//register events and do actions according to menu items
		private void contextMenuStrip1_ItemClicked(object sender, ToolStripItemClickedEventArgs e)
		{
			// Closing the menu first keeps it off screen while the prompts below wait for input.
			this.contextMenuStrip1.Hide();
			// Actions are chosen by the item Name set in InitializeComponent, not by the
			// translated text.
			if(e.ClickedItem.Name=="toolStripAddLayout")
			{
				// The prompt is shown only while getUserString waits for the name and is cleared
				// right after.
				this.BaseControl.ActiveDocument.CommandAction.Prompt("Layout Name:");
				string layoutname=this.BaseControl.ActiveDocument.ActionUtility.getUserString();
				this.BaseControl.ActiveDocument.CommandAction.Prompt(null);
				string temp=layoutname;
				if(layoutname!=null) temp=layoutname.ToLower(System.Globalization.CultureInfo.InvariantCulture);
				// Null, empty and any casing of "model" are refused silently; a name made only of
				// spaces is accepted here.
				if((layoutname!=null)&&(layoutname!="")&&(temp!="model"))
				{
					// The new layout is marked not deleted explicitly before the tabs are rebuilt,
					// since ReFillTabs lists only layouts whose Deleted is false.
					this.BaseControl.ActiveDocument.LayOuts.Add(layoutname).Deleted=false;
					ReFillTabs();
					// The new layout's tab is found by name; selecting it activates that layout.
					this.TabLayouts.SelectedTab=this.TabLayouts.TabPages[layoutname];
				}
			}
			else if(e.ClickedItem.Name=="toolStripDeleteLayout")
			{
				// Tag holds the name of the tab that was right-clicked, set in
				// TabLayouts_MouseDown.
				string layoutname=this.contextMenuStrip1.Tag.ToString();
				
				string temp=layoutname;
				if(layoutname!=null) temp=layoutname.ToLower(System.Globalization.CultureInfo.InvariantCulture);																													
				if(temp=="model")
				{
					MessageBox.Show(GlobalizedDictionary.Dictionary["Cannot Delete Model Layout"]);
					return;
				}
				// Looked up by the name kept in Tag.
				vdLayout layout=this.BaseControl.ActiveDocument.LayOuts.FindName(layoutname);
				try
				{
					// Marking a layout deleted may throw when other objects still use it; the
					// catch turns that into the dependency message and leaves the tabs as they
					// were.
					layout.Deleted=true;
					ReFillTabs();
				}
				catch
				{
					MessageBox.Show(GlobalizedDictionary.Dictionary["Cannot Delete Layout.It has dependencies!!!"]);
				}
			}
			else if(e.ClickedItem.Name=="toolStripAddRefViewport")
			{
                // Reference viewports can only be placed on a paper layout, so the model is
                // refused up front.
                if (BaseControl.ActiveDocument.ActiveLayOut.Name.ToLower(System.Globalization.CultureInfo.InvariantCulture) == "model")
                {
                    MessageBox.Show(GlobalizedDictionary.Dictionary["Cannot Add Viewport in Model"]);
                    return;
                }
				this.BaseControl.ActiveDocument.CommandAction.Prompt("Select Reference Entity:");
				vdFigure fig;
				gPoint pointOnEntity;
				// The user picks an entity and the point where it was hit; only a successful pick
				// continues.
				StatusCode statuscode=this.BaseControl.ActiveDocument.ActionUtility.getUserEntity(out fig,out pointOnEntity,vdDocument.LockLayerMethodEnum.EnableAll);
				this.BaseControl.ActiveDocument.CommandAction.Prompt(null);
				if(statuscode==StatusCode.Success)
				{
                    // Only a curve can act as the viewport's clipping outline; picking any other
                    // entity ends the action silently.
                    vdCurve curve = fig as vdCurve;
                    if (curve == null)
                    {
                        return;
                    }
                    // The viewport is bound to the document, given its defaults, clipped to the
                    // picked curve and zoomed to extents before it is added to the active layout's
                    // entities, then invalidated so it is redrawn.
                    vdViewport viewport = new vdViewport();
                    viewport.SetUnRegisterDocument(this.BaseControl.ActiveDocument);
                    viewport.setDocumentDefaults();
                    viewport.ClipObj = curve;
                    viewport.ZoomExtents();
                    this.BaseControl.ActiveDocument.ActiveLayOut.Entities.AddItem(viewport);
                    viewport.Invalidate();
				}
			}
			else if(e.ClickedItem.Name=="toolStripRenameLayout")
			{
				// Rename acts on the active layout, not on the tab stored in Tag.
				if(this.BaseControl.ActiveDocument.ActiveLayOut.Name.ToLower(System.Globalization.CultureInfo.InvariantCulture)=="model") 
				{
					MessageBox.Show(GlobalizedDictionary.Dictionary["Cannot Rename Model"]);
					return;
				}
				this.BaseControl.ActiveDocument.CommandAction.Prompt("New layout Name:");
				string layoutname=this.BaseControl.ActiveDocument.ActionUtility.getUserString();
				this.BaseControl.ActiveDocument.CommandAction.Prompt(null);
				// A null result, from a cancelled prompt, ends the action.
				if(layoutname==null) return;
                string temp = layoutname;
                if (layoutname != null) temp = layoutname.ToLower(System.Globalization.CultureInfo.InvariantCulture);
				if(temp=="model") 
				{
					MessageBox.Show(this,GlobalizedDictionary.Dictionary["Cannot Rename Layout with this name."],"Error",MessageBoxButtons.OK,MessageBoxIcon.Error);
					return;
				}
				// A blank name is refused.
				if(temp.Trim()=="")
				{
					MessageBox.Show(this,GlobalizedDictionary.Dictionary["The name of the layout cannot be empty."],"Error",MessageBoxButtons.OK,MessageBoxIcon.Error);
					return;
				}
				// Looked up with the lowercased name.
				if(this.BaseControl.ActiveDocument.LayOuts.FindName(temp)!=null)
				{
					MessageBox.Show(this,GlobalizedDictionary.Dictionary["This name already exists."],"Error",MessageBoxButtons.OK,MessageBoxIcon.Error);
					return;
				}
				if((layoutname!=null)&&(layoutname!=""))
				{
					try
					{
						// A setter that refuses the name throws; the catch shows a message, and
						// the tabs are rebuilt either way.
						this.BaseControl.ActiveDocument.ActiveLayOut.Name=layoutname;
					}
					catch
					{
						MessageBox.Show(GlobalizedDictionary.Dictionary["Cannot Rename Layout with this name."]);
					}
					this.ReFillTabs();
				}
			}
		}

        //register events and redraw according to new tab

		private void TabLayouts_SelectedIndexChanged(object sender, EventArgs e)
		{
			// Ignores the changes ReFillTabs causes, and changes on an empty strip or with no
			// selection.
			if(!FireTabLayouts_SelectedIndexChanged) return;
			if (TabLayouts.TabPages.Count == 0) return;
			if (TabLayouts.SelectedTab == null) return;
			// The selected tab's text is the layout name, so the layout is found by that name and
			// made active, then the drawing control is redrawn to show it.
			this.vDBaseControl.ActiveDocument.SelectActivelayout(this.vDBaseControl.ActiveDocument.LayOuts.FindName(this.TabLayouts.TabPages[this.TabLayouts.SelectedIndex].Text));
			this.vDBaseControl.Redraw();
		}

        //do scrolling according to property value
        private void scroll(Object sender, ScrollEventArgs e)
        {
            // While UpdateScrollExtends is setting the bars, or a non-Windows scroll is still
            // being applied, further scroll events are dropped.
            if (freezescrollchange)
                return;
            ScrollBar sc=sender as ScrollBar;
            if (sender == null)
                return;
            // Change is measured in scroll bar units; it is converted to drawing units further
            // down.
            int change = 0;
            // On Windows the step is taken from the bar's own Small and LargeChange, and dragging
            // uses the thumb's travel.
            if (Kernel32.IsWindowsPlatform)
            {
                this.vDBaseControl.Focus();
                // Example: a click in the track with LargeChange 40 gives -40 or +40; dragging the
                // thumb from 100 to 130 gives 30.
                switch (e.Type)
                {
                    case ScrollEventType.LargeDecrement:
                        change = -sc.LargeChange;
                        break;
                    case ScrollEventType.SmallDecrement: 
                        change = -sc.SmallChange;
                        break;
                    case ScrollEventType.LargeIncrement:
                        change = sc.LargeChange;
                        break;
                    case ScrollEventType.SmallIncrement:
                        change = sc.SmallChange;
                        break;
                    case ScrollEventType.ThumbTrack:
                        change = e.NewValue - e.OldValue;
                        break;
                    // EndScroll, ThumbPosition, First and Last move nothing: the thumb is put back
                    // and the method returns.
                    default:
                        e.NewValue = e.OldValue;
                        return;
                }
            }
            else
            {
                // Off Windows, every event is handled as the plain difference between the new and
                // old value.
                change = e.NewValue - e.OldValue;
            }
            // No movement, no view change and no entry in the zoom history.
            if (change == 0)
                return;
            // Each scroll step is recorded in the zoom history before the view moves.
            this.vDBaseControl.ActiveDocument.AddCurentZoomToHistory();
            if (Kernel32.IsWindowsPlatform == false)
            {
                // Off Windows the flag is raised around the view shift, so any UpdateScrollExtends
                // or scroll call made meanwhile returns early.
                freezescrollchange = true;
            }
            // One bar unit is one pixel of the active render. Example: PixelSize 0.5 and change 10
            // shifts by 5 drawing units. The vertical shift is negated so that moving the bar down
            // moves the view down.
            if (e.ScrollOrientation == ScrollOrientation.VerticalScroll)
                this.vDBaseControl.ActiveDocument.ScrollActiveActionRenderView(0,this.vDBaseControl.ActiveDocument.ActiveActionRender.PixelSize*change*(-1), false);
            else
                this.vDBaseControl.ActiveDocument.ScrollActiveActionRenderView(this.vDBaseControl.ActiveDocument.ActiveActionRender.PixelSize*change,0, false);

            // On Windows the thumb keeps the bar's current value instead of jumping to NewValue;
            // the position of the bars comes from UpdateScrollExtends.
            if (Kernel32.IsWindowsPlatform == false)
            {
                freezescrollchange = false;
            }
            else
                e.NewValue = sc.Value;
        }

        //event listener to scroll events
		private void hScrollBar_Scroll(object sender, ScrollEventArgs e)
		{
            // Both bars go through scroll.
            scroll(sender,e);
		}

        //event listener to scroll events
		private void vScrollBar_Scroll(object sender, ScrollEventArgs e)
		{
            scroll(sender,e);
		}

        /// <summary>
        /// This method refresh the dimension and position of scroll boxes according to the active layout. 
        /// </summary>
        public void UpdateScrollExtends()
        {
            // Returns at once while scroll is moving the view, when there is no document, when
            // both bars are hidden, or while the document has redrawing turned off.
            if (this.freezescrollchange) return;
            if (this.BaseControl.ActiveDocument == null) return;
            if (GetShowHscroll() == false && GetShowVscroll() == false) return;
            if (this.BaseControl.ActiveDocument.DisableRedraw) return;
            // Raised so that setting bar values cannot start a scroll that writes back into the
            // view.
            this.freezescrollchange = true;
            vdLayout.ScrollPropereties hScroll = new vdLayout.ScrollPropereties();
            vdLayout.ScrollPropereties vScroll = new vdLayout.ScrollPropereties();
            // The active layout reports the range, step sizes and current value for both bars in
            // bar units.
            this.vDBaseControl.ActiveDocument.ActiveLayOut.GetScrollingProperties(out hScroll, out vScroll);

            // A bar is updated only when its range stays inside int and spans at most 65536 large
            // steps. Example: Minimum 0, Maximum 1000000, LargeChange 10 gives 100000 steps, so
            // the bar keeps its old settings.
            if (hScroll.Minimum > int.MinValue && hScroll.Maximum < int.MaxValue && 
                (hScroll.Maximum - hScroll.Minimum) / hScroll.LargeChange <= (1 << 16))
            {
                // Any exception from the bar setters is swallowed, so a failure on one bar still
                // lets the other be updated.
                try
                {
                    this.hScrollBar.Minimum = hScroll.Minimum;
                    this.hScrollBar.Maximum = hScroll.Maximum;
                    this.hScrollBar.LargeChange = hScroll.LargeChange;
                    this.hScrollBar.SmallChange = hScroll.SmallChange;
                    this.hScrollBar.Value = hScroll.Value;
                }
                catch
                {
                }
            }
            if (vScroll.Minimum > int.MinValue && vScroll.Maximum < int.MaxValue &&
                (vScroll.Maximum - vScroll.Minimum) / vScroll.LargeChange <= (1 << 16))
            {
                try
                {
                    this.vScrollBar.Minimum = vScroll.Minimum;
                    this.vScrollBar.Maximum = vScroll.Maximum;
                    this.vScrollBar.LargeChange = vScroll.LargeChange;
                    this.vScrollBar.SmallChange = vScroll.SmallChange;
                    this.vScrollBar.Value = vScroll.Value;
                }
                catch
                {
                   
                }
            }
            // Cleared after both bars are done.
            this.freezescrollchange = false;
        }
		
		//redraw tabs according to layot property
		public void ReFillTabs()
		{
            // Returns at once when no document is loaded or the tab control has no window handle
            // yet.
            if (vDBaseControl.ActiveDocument == null)
                return;
            if (TabLayouts.IsDisposed || !TabLayouts.IsHandleCreated)
                return;

            // SelectedIndexChanged is muted for the whole rebuild, so clearing and reselecting
            // tabs does not change the active layout.
            this.FireTabLayouts_SelectedIndexChanged = false;
            // The strip is hidden during the rebuild and shown again once filled.
            TabLayouts.Visible = false;
            TabLayouts.TabPages.Clear();
          
            // Each tab is added with the layout name as both key and text; the key is what the
            // TabPages lookups by name below and in the Add handler use.
            if (this.vDBaseControl.ActiveDocument.Model.VisibleOnForms)
                this.TabLayouts.TabPages.Add(this.vDBaseControl.ActiveDocument.Model.Name, this.vDBaseControl.ActiveDocument.Model.Name);
            // Layouts marked deleted, and those not meant to appear on forms, get no tab.
            foreach (vdLayout layout in this.vDBaseControl.ActiveDocument.LayOuts)
            {
                if (layout.Deleted == false && layout.VisibleOnForms)
                    this.TabLayouts.TabPages.Add(layout.Name, layout.Name);
            }
            // The active layout's tab is selected by name; when it has no tab, the lookup gives
            // null.
            this.TabLayouts.SelectedTab = this.TabLayouts.TabPages[this.vDBaseControl.ActiveDocument.ActiveLayOut.Name];
            TabLayouts.Visible = true;

            this.FireTabLayouts_SelectedIndexChanged = true;
            // Focus goes back to the drawing control after the rebuild.
            this.BaseControl.Focus();
        }

		protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
		{
			return base.ProcessCmdKey (ref msg, keyData);
		}

		protected override void OnGotFocus(EventArgs e)
		{
			base.OnGotFocus(e);
			// Focus given to the user control itself is passed on to the drawing control.
			this.BaseControl.Focus();
		}

        /// <summary>
        /// Get / Set if the popup menu is visible at layout tabs.
        /// </summary>
        public bool ShowLayoutPopupMenu
        {
            get
            {
                return mShowLayoutPopupMenu;
            }
            set
            {
                mShowLayoutPopupMenu = value;
            }
        }

        //read only property for ruler support.
        public vdRuler RulerObject
        {
            get
            {
                return this.mRuler;
            }
        }

        /// <summary>
        /// Disposes the ruler bitmap and its Graphics together and nulls both, so RedrawRuler's
        /// size check recreates them on the next draw.
        /// </summary>
        private void DisposeRulerResources()
        {
            if (mRullerGraphics != null)
                mRullerGraphics.Dispose();
            mRullerGraphics = null;
            if (mRullerBitmap != null)
                mRullerBitmap.Dispose();
            mRullerBitmap = null;
        }

        /// <summary>
        /// Fits the drawing control into the client area left after the bars, strip and ruler.
        /// Example: client 579x333, visible vertical bar of width 17 and strip height 21 leave
        /// 562x312; with a visible ruler of width 25 the drawing control moves to (25,25) and
        /// becomes 537x287.
        /// </summary>
        internal void ResizeBaseControl()
        {
            int x = ClientSize.Width;
            int y = ClientSize.Height;
            int nScrollbarHeight = SystemInformation.HorizontalScrollBarHeight;
            int nScrollbarWidth = SystemInformation.VerticalScrollBarWidth;
            // The bar takes the system scroll bar width every time, not the designer width.
            this.vScrollBar.Width = nScrollbarWidth;
            if (GetShowVscroll())
                x -= this.vScrollBar.Width;
            // The strip's height is subtracted when either tabs or bar is shown, since both share
            // it.
            if (GetShowLayoutTab() || GetShowHscroll())
                y -= this.splitContainer1.Height;

            int offset = 0;

            if (mRuler != null)
            {
                // mCanFit is reset on each layout and cleared only when the ruler does not fit;
                // IsDrawable then reports false and no ruler is drawn.
                mRuler.mCanFit = true;
                if (mRuler.Visible)
                {
                    // A negative width, or one not smaller than both remaining sides, cannot fit.
                    // Example: 40 pixels of height left and ruler width 50 turns the ruler off and
                    // the drawing control fills the space.
                    offset = mRuler.Width;
                    // If the ruler does not fit the we remove it from drawing.
                    if (offset < 0 || offset >= x || offset >= y)
                    {
                        mRuler.mCanFit = false;
                        offset = 0;
                    }
                }
            }

            // The same offset on both axes leaves room for the top ruler strip and the left ruler
            // strip.
            vDBaseControl.Location = new System.Drawing.Point(offset, offset);
            vDBaseControl.Width = x - offset;
            vDBaseControl.Height = y - offset;
        }
        
        //overriden OnResize method
        protected override void OnResize(System.EventArgs e)
        {
            base.OnResize(e);
            // Every resize recomputes the layout of the drawing control.
            ResizeBaseControl();            
        }

        /// <summary>
        /// Draws the cursor marker over the ruler at the mouse position. When graph is null it
        /// creates and disposes its own Graphics; refreshruler first repaints the ruler strips from
        /// the bitmap, which wipes the previous marker.
        /// </summary>
        private void DrawRulerMousePos(Graphics graph, bool refreshruler)
        {
            if (this.mRuler == null || !mRuler.IsDrawable)
                return;
            if (this.BaseControl.ActiveDocument == null)
                return;

            // Nothing is drawn until RedrawRuler has made a bitmap of the current control size.
            if (mRullerBitmap == null || this.mRullerGraphics == null ||
                mRullerBitmap.Width !=this.Width || mRullerBitmap.Height != this.Height)
            {
                return;
            }
            // No marker when its colour is empty, transparent or the same as the ruler background,
            // since it would not be seen.
            if (mRuler.CursorColor.Equals(Color.Empty) ||
                mRuler.CursorColor.Equals(Color.Transparent) ||
                mRuler.CursorColor.ToArgb() == mRuler.BackColor.ToArgb())
                return;

            Graphics graphics = graph;
            if (graph == null)
            {
                graphics = this.CreateGraphics();
                vdRender.PrepareGraphicsHighSpeed(graphics);
            }

            if (refreshruler)
            {
                mRuler.Refresh(graphics, mRullerBitmap);
            }

            // The mouse position is taken from the cursor and converted to client coordinates, so
            // the marker follows the pointer whatever called this.
            Point mousePos = PointToClient(Cursor.Position);
            // horizontalPos marks the mouse height on the left ruler and verticalPos the mouse x
            // on the top ruler, each centred over a band PanelWidth thick. Example: mouse y 100
            // and PanelWidth 6 give a band from y 97.
            Point horizontalPos = new Point(0, mousePos.Y - mRuler.PanelWidth / 2);
            Point verticalPos = new Point(mousePos.X - mRuler.PanelWidth / 2, 0);

            Rectangle horizontalRect = new Rectangle(horizontalPos, new Size(mRuler.Width, mRuler.PanelWidth));
            Rectangle verticalRect = new Rectangle(verticalPos, new Size(mRuler.PanelWidth, mRuler.Width));

            // With PanelWidth 1 the marker is a single solid line across each ruler; with wider
            // bands it is a half-transparent fill (alpha 128) in the cursor colour with an outline
            // in the text colour.
            if (mRuler.PanelWidth == 1)
            {
                Pen pen = new Pen(Color.FromArgb(255, mRuler.CursorColor));
                graphics.DrawLine(pen, horizontalPos, new Point(horizontalPos.X + mRuler.Width, horizontalPos.Y));
                graphics.DrawLine(pen, verticalPos, new Point(verticalPos.X, verticalPos.Y + mRuler.Width));
            }
            else
            {
                Pen pen = new Pen(Color.FromArgb(255, mRuler.TextColor));
                SolidBrush brush = new SolidBrush(Color.FromArgb(128, mRuler.CursorColor));
                graphics.FillRectangle(brush, horizontalRect);
                graphics.FillRectangle(brush, verticalRect);
                graphics.DrawRectangle(pen, horizontalRect);
                graphics.DrawRectangle(pen, verticalRect);
            }

            // Only a Graphics created here is disposed; one passed in belongs to the caller.
            if (graph == null)
            {
                graphics.Dispose();
            }

        }
        /// <summary>
        /// Moves the ruler cursor marker as the mouse moves over the drawing control.
        /// </summary>
        private void vDBaseControl_MouseMove(object sender, MouseEventArgs e)
        {
            // With the normal mouse logic the marker moves only while no button is held; with
            // touch-screen logic only while the left button is held.
            if ((BaseAction.MouseLogic == MouseLogicActionEnum.Normal && e.Button != MouseButtons.None) == true ||
                (BaseAction.MouseLogic == MouseLogicActionEnum.TouchScreen && e.Button != MouseButtons.Left))
            {
                return;
            }
           
            DrawRulerMousePos(null, true);
        }

        /// <summary>
        /// Redraws the ruler into the bitmap, copies its strips to the screen and redraws the
        /// marker over them. Does nothing when the ruler cannot be drawn.
        /// </summary>
        private void RedrawRuler()
        {
            if (this.mRuler == null || !mRuler.IsDrawable)
                return;

            // The bitmap is recreated at the control's current size whenever it is missing or the
            // control has been resized.
            if (mRullerBitmap == null ||
                this.mRullerGraphics == null ||
                 mRullerBitmap.Width != this.Width || 
                 mRullerBitmap.Height != this.Height)
            {
                DisposeRulerResources();
                mRullerBitmap = new Bitmap(this.Width, this.Height, BitmapWrapper.DefaultPixelFormat);
                this.mRullerGraphics = Graphics.FromImage(mRullerBitmap);
                vdRender.PrepareGraphicsHighSpeed(this.mRullerGraphics);
            }

            // Ticks and labels are drawn into the bitmap first, then copied on screen.
            this.mRuler.DrawRuler(mRullerGraphics);

            // A temporary Graphics on the control receives the ruler strips and the marker and is
            // disposed afterwards.
            Graphics graphics = this.CreateGraphics();
            vdRender.PrepareGraphicsHighSpeed(graphics);
            mRuler.Refresh(graphics, mRullerBitmap);
            DrawRulerMousePos(graphics, false);
            graphics.Dispose();
        }

        /// <summary>
        /// Redraws the ruler only for the render now shown: the active viewport's when the active
        /// layout has one, otherwise the layout's own. Renders of other objects are ignored.
        /// </summary>
        private void PureRedrawRuler(MiviTro.Render.vdRender render)
        {
            bool canRedraw = false;
            if (this.vDBaseControl.ActiveDocument.ActiveLayOut.ActiveViewPort != null)
                canRedraw = object.ReferenceEquals(render.OwnerObject, this.vDBaseControl.ActiveDocument.ActiveLayOut.ActiveViewPort);
            else
                canRedraw = object.ReferenceEquals(render.OwnerObject, this.vDBaseControl.ActiveDocument.ActiveLayOut);
            if (canRedraw==false)
                return;
            
            RedrawRuler();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            // Marks painting in progress so DrawOverAll events raised during base.OnPaint are
            // skipped; the ruler is drawn once below.
            this.mIsOnPaint = true;
            base.OnPaint(e);
            if (this.vDBaseControl.ActiveDocument != null)            
            {
                // Redraws the ruler for the active layout's action render after the base painting.
                PureRedrawRuler(this.vDBaseControl.ActiveDocument.ActiveLayOut.ActiveActionRender);
            }

            this.mIsOnPaint = false;
        }

        private void vDBaseControl_DrawOverAll(object sender, MiviTro.Render.vdRender render, ref bool cancel)
        {
            // Skipped during OnPaint, which draws the ruler itself afterwards.
            if (this.mIsOnPaint)
                return;
            PureRedrawRuler(render);
        }

        protected override void Dispose(bool disposing)
        {
            // The license is released on both dispose paths, finaliser included.
            if (license != null)
            {
                license.Dispose();
                license = null;
            }

            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }

                // Ruler bitmap, its Graphics and the ruler's text style are released only on an
                // explicit Dispose.
                DisposeRulerResources();
                if (mRuler != null)
                    mRuler.Dispose();
                mRuler = null;
            }

            base.Dispose(disposing);
        }
		#region Component Designer generated code
        /// <summary>
        /// Builds the child controls. The strip is docked to the bottom with the tabs in Panel1 and
        /// the horizontal bar filling Panel2; the vertical bar is docked right; the drawing control
        /// has no dock and no anchor, so its bounds come only from ResizeBaseControl. The menu item
        /// order set here is what the index-based code relies on.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.hScrollBar = new System.Windows.Forms.HScrollBar();
            this.TabLayouts = new System.Windows.Forms.TabControl();
            this.vScrollBar = new System.Windows.Forms.VScrollBar();
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.toolStripAddLayout = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripDeleteLayout = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripRenameLayout = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripAddRefViewport = new System.Windows.Forms.ToolStripMenuItem();
            this.vDBaseControl = new MiviTro.Professional.Control.MiviTroBaseControl();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.contextMenuStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.splitContainer1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.splitContainer1.Location = new System.Drawing.Point(0, 312);
            this.splitContainer1.Margin = new System.Windows.Forms.Padding(1);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.TabLayouts);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.hScrollBar);
            this.splitContainer1.Size = new System.Drawing.Size(579, 21);
            this.splitContainer1.SplitterDistance = 371;
            this.splitContainer1.SplitterWidth = 1;
            this.splitContainer1.TabIndex = 0;
            // 
            // hScrollBar
            // 
            this.hScrollBar.Dock = System.Windows.Forms.DockStyle.Fill;
            this.hScrollBar.Location = new System.Drawing.Point(0, 0);
            this.hScrollBar.Name = "hScrollBar";
            this.hScrollBar.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.hScrollBar.Size = new System.Drawing.Size(207, 21);
            this.hScrollBar.TabIndex = 0;
            // 
            // TabLayouts
            // 
            this.TabLayouts.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TabLayouts.Appearance = System.Windows.Forms.TabAppearance.FlatButtons;
            this.TabLayouts.Location = new System.Drawing.Point(1, 1);
            this.TabLayouts.Margin = new System.Windows.Forms.Padding(1);
            this.TabLayouts.Multiline = false;
            this.TabLayouts.Name = "TabLayouts";
            this.TabLayouts.SelectedIndex = 0;
            this.TabLayouts.Size = new System.Drawing.Size(369, 21);
            this.TabLayouts.TabIndex = 0;
            // 
            // vScrollBar
            // 
            this.vScrollBar.AccessibleRole = System.Windows.Forms.AccessibleRole.ScrollBar;
            this.vScrollBar.Dock = System.Windows.Forms.DockStyle.Right;
            this.vScrollBar.Location = new System.Drawing.Point(562, 0);
            this.vScrollBar.Name = "vScrollBar";
            this.vScrollBar.Size = new System.Drawing.Size(17, 312);
            this.vScrollBar.TabIndex = 1;
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.contextMenuStrip1.ImageScalingSize = new System.Drawing.Size(24, 24);
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripAddLayout,
            this.toolStripDeleteLayout,
            this.toolStripRenameLayout,
            this.toolStripSeparator2,
            this.toolStripAddRefViewport});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.ShowItemToolTips = false;
            this.contextMenuStrip1.Size = new System.Drawing.Size(202, 98);
            this.contextMenuStrip1.ItemClicked += new System.Windows.Forms.ToolStripItemClickedEventHandler(this.contextMenuStrip1_ItemClicked);
            // 
            // toolStripAddLayout
            // 
            this.toolStripAddLayout.Name = "toolStripAddLayout";
            this.toolStripAddLayout.Size = new System.Drawing.Size(201, 22);
            this.toolStripAddLayout.Text = "Add Layout";
            // 
            // toolStripDeleteLayout
            // 
            this.toolStripDeleteLayout.Name = "toolStripDeleteLayout";
            this.toolStripDeleteLayout.Size = new System.Drawing.Size(201, 22);
            this.toolStripDeleteLayout.Text = "Delete Layout";
            // 
            // toolStripRenameLayout
            // 
            this.toolStripRenameLayout.Name = "toolStripRenameLayout";
            this.toolStripRenameLayout.Size = new System.Drawing.Size(201, 22);
            this.toolStripRenameLayout.Text = "Rename Layout";
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(198, 6);
            // 
            // toolStripAddRefViewport
            // 
            this.toolStripAddRefViewport.Name = "toolStripAddRefViewport";
            this.toolStripAddRefViewport.Size = new System.Drawing.Size(201, 22);
            this.toolStripAddRefViewport.Text = "Add Reference Viewport";
            // 
            // vDBaseControl
            // 
            this.vDBaseControl.AccessibleRole = System.Windows.Forms.AccessibleRole.Window;
            this.vDBaseControl.AllowDrop = true;
            this.vDBaseControl.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.vDBaseControl.Cursor = System.Windows.Forms.Cursors.Default;
            this.vDBaseControl.Location = new System.Drawing.Point(187, 93);
            this.vDBaseControl.Margin = new System.Windows.Forms.Padding(1);
            this.vDBaseControl.Name = "vDBaseControl";
            this.vDBaseControl.Size = new System.Drawing.Size(167, 117);
            this.vDBaseControl.TabIndex = 5;
            // 
            // vdScrollableControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.Controls.Add(this.vScrollBar);
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.vDBaseControl);
            this.Margin = new System.Windows.Forms.Padding(1);
            this.Name = "vdScrollableControl";
            this.Size = new System.Drawing.Size(579, 333);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.ResumeLayout(false);
            this.contextMenuStrip1.ResumeLayout(false);
            this.ResumeLayout(false);

        }
		#endregion

        /// <summary>
        /// Displays a ruler on the control that matches the ruler of drawing units.
        /// </summary>
        [Guid("2BB79DCA-8CA4-432b-A94E-B48C2C138C52")]
        [ClassInterface(ClassInterfaceType.None)]
        [ComDefaultInterface(typeof(IvdRuler))]
        [ComVisible(true)]
        [DefaultProperty("Visible")]
        public class vdRuler : IvdRuler, IDisposable
        {
            /// <summary>
            /// Represent the percentage ofvalue to the maximum
            /// </summary>
            [Serializable]
            [ComVisible(true)]
            public enum SizePercentage
            {
                /// <summary>
                /// Represent the value 50
                /// </summary>
                Small = 50,
                /// <summary>
                /// Represent the value 60
                /// </summary>
                SmallMedium = 60,
                /// <summary>
                /// Represent the value 75
                /// </summary>
                Medium = 75,
                /// <summary>
                /// Represent the value  90
                /// </summary>
                MediumLarge = 90,
                /// <summary>
                /// Represent the value 100
                /// </summary>
                Large = 100,
            }

            /// <summary>
            /// Represent the display type (Decimal, Fractional) .
            /// </summary>
            /// <remarks>
            /// Decimal means that values will be displayed as decimal with limited decimal point precission.
            /// Fractional means that values will be displayed as fractional, for example 1/2.
            /// </remarks>
            [Serializable]
            [ComVisible(true)]
            public enum DisplayType
            {
                /// <summary>
                /// Represent the value Decimal which means that values will be displayed as decimal with limited decimal point precission.
                /// </summary>
                Decimal,
                /// <summary>
                /// Represent the value Fractional which means that values will be displayed as fractional, for example 1/2.
                /// </summary>
                Fractional
            }

            /// <summary>
            /// Mode for the axis label helpers: None draws only the tick, TestFit only measures
            /// whether the label fits, Draw measures and draws it.
            /// </summary>
            private enum DrawTextMod //internal use
            {
                None,
                TestFit,
                Draw
            }

            private const int mDefaultWidth = 25; //default width

            /// <summary>
            /// Text style used for all ruler labels, measured in TestFit mode and drawn in Draw
            /// mode.
            /// </summary>
            private MiviTro.Render.grTextStyle Textstyle { get { return mTextstyle; } }
            /// <summary>
            /// Reference height for TextSize: a TextSize of 100 percent means this height.
            /// </summary>
            private const double mMaxTextHeight = 0.4;
            /// <summary>
            /// Label height as a fraction of the ruler width; 0.4 makes labels 40 percent of the
            /// strip.
            /// </summary>
            private double mTextHeight = 0.4; //text height
            /// <summary>
            /// Tick lengths as fractions of the ruler width: whole units 0.4, half units 0.3,
            /// smallest ticks 0.15.
            /// </summary>
            private double mLineBase = 0.4;
            private double mLineHalf = 0.3;
            private double mLineSmall = 0.15;
            /// <summary>
            /// Thickness in pixels of the cursor marker band; PanelWidth keeps it between 1 and 12.
            /// </summary>
            private int mPanelWidth = 6;
            private MiviTro.Render.grTextStyle mTextstyle = new MiviTro.Render.grTextStyle(); //text style object
            /// <summary>
            /// Thickness in pixels of both ruler strips; also the offset ResizeBaseControl gives
            /// the drawing control.
            /// </summary>
            private int mWidth = 25;
            private System.Drawing.Color mColor = System.Drawing.Color.LightGoldenrodYellow; //background color
            private System.Drawing.Color mPanelColor = System.Drawing.Color.DeepSkyBlue; //cursor line color
            private System.Drawing.Color mTextColor = System.Drawing.Color.Black; //text color
            /// <summary>
            /// Drawing units per ruler unit; labels show drawing values divided by this.
            /// </summary>
            private double mScale = 1.000000; //scale
            /// <summary>
            /// Ticks per whole ruler unit; also the factor DrawRuler multiplies or divides by when
            /// it changes the unit spacing.
            /// </summary>
            private int mTickMarks = 10; //tick marks between whole integer values
            /// <summary>
            /// Subdivisions below one ruler unit; set to 10 it also makes FractionalDivider 10,
            /// otherwise 2.
            /// </summary>
            private int mFractionalTickMarks = 10; //tick marks between fractional values
            /// <summary>
            /// Maps a percentage to the nearest named size, with thresholds halfway between the
            /// enum values. Example: 70 is below 82 but not below 67, so it gives Medium (75).
            /// </summary>
            internal static vdScrollableControl.vdRuler.SizePercentage PercentageFromValue(double value)
            {
                if (value < 55)
                    return SizePercentage.Small;
                if (value < 67)
                    return SizePercentage.SmallMedium;
                if (value < 82)
                    return SizePercentage.Medium;
                if (value < 95)
                    return SizePercentage.MediumLarge;
                return SizePercentage.Large;
            }
            /// <summary>
            /// Set by ResizeBaseControl: false when the ruler does not fit the control, which makes
            /// IsDrawable false.
            /// </summary>
            internal bool mCanFit=true;
            /// <summary>
            /// Largest denominator allowed in fractional labels; 0 or less means no limit.
            /// </summary>
            private int mFractionalLimit;
            /// <summary>
            /// Values above this are written in exponent form; -1 turns exponent form off.
            /// </summary>
            private int mExponentialLimit = 100000;
            /// <summary>
            /// Digits or fraction levels after the point for the current zoom, computed in
            /// DrawRuler and read by FormatLength.
            /// </summary>
            private int mCurrentFractionalPrecision = 0;
            /// <summary>
            /// The owning control, set by SelectControl; needed for sizes, the active document and
            /// refreshing.
            /// </summary>
            private vdScrollableControl mcontrol; // control
            /// <summary>
            /// Starts false, so the ruler is hidden until Visible is set.
            /// </summary>
            private bool mVisible;
            /// <summary>
            /// When true, coordinates are measured from the paper as they are on paper layouts,
            /// even when the model is active.
            /// </summary>
            private bool mIsModelInPrinterPaper;
            
            /// <summary>
            /// Gives the font property a drop-down of the installed font family names.
            /// </summary>
            private class FontFileTypeConverter : TypeConverter
            {
                public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
                {
                    return true;
                }

                public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
                {
                    System.Collections.ArrayList list = new System.Collections.ArrayList();
                    foreach(FontFamily f in FontFamily.Families)
                    {
                        list.Add(f.Name);
                    }
                    return new StandardValuesCollection(list);
                }
            }

            [Description("Get/Set the TrueTypeFont Name used to draw the text.")]
            [Category("Size")]
            [TypeConverter(typeof(FontFileTypeConverter))]
            public string TextFontFile
            {
                get { return mTextstyle.FontFile; }
                // Setting the font refreshes the drawing control.
                set { mTextstyle.FontFile = value; this.Refresh(); }
            }

            [Description("Get/Set the size of the text.")]
            [Category("Size")]
            public SizePercentage TextSize
            {
                // Stored as a height and reported as the nearest named percentage. Example:
                // setting Medium (75) gives 0.4*75/100 = 0.3; reading back gives 100*0.3/0.4 = 75,
                // which is Medium.
                get { return PercentageFromValue(100 * mTextHeight / mMaxTextHeight); }
                set { mTextHeight = mMaxTextHeight * (((int)value)) / 100; this.Refresh(); }
            }

            [Description("Get/Set the width of the horizontal and vertical ruler in pixels.")]
            [Category("Size")]
            public int Width
            {
                get { return mWidth; }
                // Changing the width re-lays out the drawing control once the ruler is linked.
                set { mWidth = value; if (this.IsValid) mcontrol.ResizeBaseControl(); }
            }

            /// <summary>
            /// Get/Set the width of the horizontal and vertical cursors of ruler in pixels.
            /// Default value is 6, minimum value 1, maximum 12.
            /// </summary>
            [Description("Get/Set the width of the horizontal and vertical cursors of ruler in pixels. Default value is 6, minimum value 1, maximum 12.")]
            [Category("Size")]
            public int PanelWidth
            {
                get { return mPanelWidth; }
                set {
                    // Values below 2 become 1 and values above 12 become 12, so 0 or a negative
                    // value gives a one-pixel line. Setting it does not refresh.
                    if (value < 2) value = 1;
                    if (value > 12) value = 12;
                    mPanelWidth = value; 
                }
            }

            /// <summary>
            /// Refreshes the ruler control.
            /// </summary>
            public void Refresh()
            {
                // Does nothing until the ruler is linked to a control with an active document;
                // otherwise it refreshes the drawing control, whose redraw raises DrawOverAll for
                // the ruler.
                if (!IsValid) return;
                mcontrol.BaseControl.ReFresh();
            }

            [Description("Get/Set the the maximum value of fractional denumerator.")]
            public int FractionalLimit
            {
                // Read by FormatLength; setting it does not trigger a refresh.
                get { return mFractionalLimit; }
                set { mFractionalLimit = value; }
            }

            /// <summary>
            /// Get/Set if the ruler is visible. Default value is false.
            /// </summary>
            [Description("Show/Hide the ruler object.")]
            public bool Visible
            {
                get { return mVisible; }
                // Showing or hiding the ruler re-lays out the drawing control, which also decides
                // mCanFit.
                set { mVisible = value; if (this.IsValid) mcontrol.ResizeBaseControl(); }
            }

            internal bool IsDrawable
            {
                get
                {
                    // Drawing needs the ruler shown, a positive width and room for it in the
                    // control.
                    return this.Visible && this.Width > 0 && mCanFit;
                }
            }

            /// <summary>
            /// Get/Set if the selected unit is Millimiter or Inches. Default value is true.
            /// </summary>
            [Description("Get/Set if the selected unit is Millimiter or Inches.")]
            public bool IsMillimeters
            {
                // True only when all four settings equal the millimetre preset; a custom Scale
                // such as 2 makes it false even though no inch preset is set.
                get { return mScale == 1.000000 && mTickMarks == 10 && mFractionalTickMarks == 10 && this.DecimalDisplayType == DisplayType.Decimal; }
                // True applies the millimetre preset and false the inch preset, then refreshes.
                set { if (value) SetToMillimiter(); else SetToInches(); this.Refresh(); }
            }

            /// <summary>
            /// Get/Set the background color of the ruler.
            /// </summary>
            [Description("Get/Set the background color of the ruler.")]
            [Category("Colors")]
            public Color BackColor
            {
                get { return mColor; }
                set { mColor = value; this.Refresh(); }
            }

            /// <summary>
            /// Get/Set the color of ruler cursor.
            /// </summary>
            [Description("Get/Set the color of ruler cursor.")]
            [Category("Colors")]
            public Color CursorColor
            {
                get { return mPanelColor; }
                set { mPanelColor = value; this.Refresh(); }
            }

            /// <summary>
            /// Get/Set the color of the ruler text.
            /// </summary>
            [Description("Get/Set the color of the ruler text.")]
            [Category("Colors")]
            public Color TextColor
            {
                get { return mTextColor; }
                set { mTextColor = value; this.Refresh(); }
            }

            /// <summary>
            /// Get/Set the ruler display type for the decimal part of values. Default value is Decimal.
            /// </summary>
            [Description("Get/Set the ruler display type for the decimal part of values. Default value is Decimal.")]
            public DisplayType DecimalDisplayType { get { return mDecimalDisplayType; } set { mDecimalDisplayType = value; this.Refresh(); } }

            private DisplayType mDecimalDisplayType = DisplayType.Decimal;

            /// <summary>
            /// Get/Set the number of drawing units for one ruler unit. Default value is 1.
            /// </summary>
            [Description("Get/Set the number of drawing units for one ruler unit. Default value is 1.")]
            public double Scale { get { return mScale; } set { mScale = value; this.Refresh(); } }

            /// <summary>
            /// Get/Set the number of drawing units for one ruler unit. Default value is 1.
            /// </summary>
            [Browsable(false)]
            [Description("Get/Set the number of drawing units for one ruler unit. Default value is 1.")]
            public double UnitScale { get { return this.Scale; } set { this.Scale = value; } }

            /// <summary>
            /// Get/Set the number of tick marks between whole integer values. Default value is 10.
            /// </summary>
            [Description("Get/Set the number of tick marks between whole integer values. Default value is 10.")]
            public int TickMarks { get { return mTickMarks; } set { mTickMarks = value; this.Refresh(); } }

            /// <summary>
            /// Get/Set the number of tick marks between fractional values. Default value is 10.
            /// </summary>
            [Description("Get/Set the number of tick marks between fractional values. Default value is 10.")]
            public int FractionalTickMarks
            {
                get { return mFractionalTickMarks; }
                set { mFractionalTickMarks = value; this.Refresh(); }
            }

            [Browsable(false)]
            public bool IsModelInPrinterPaper
            {
                get { return mIsModelInPrinterPaper; }
                set { mIsModelInPrinterPaper = value; this.Refresh(); }
            }

            /// <summary>
            /// Get/Set the minimum coordinate value for non exponential dispaly.
            /// </summary>
            [Description("Get/Set the minimum coordinate value for non exponential dispaly.")]
            public int ExponentialLimit
            {
                get { return mExponentialLimit; }
                set { mExponentialLimit = value; this.Refresh(); }
            }

            public vdRuler()
            {
                // A new ruler starts with the millimetre preset.
                SetToMillimiter();
            }

            private void SetToMillimiter()
            {
                // Millimetre preset: one drawing unit per ruler unit, ten ticks, decimal labels.
                this.mScale = 1.000000; this.mTickMarks = 10; this.mFractionalTickMarks = 10;
                this.mDecimalDisplayType = DisplayType.Decimal;
            }

            private void SetToInches()
            {
                // Inch preset: one ruler unit spans 25.4 drawing units, 12 ticks per unit and 16
                // subdivisions, with fractional labels.
                this.mScale = 25.400000; this.mTickMarks = 12; this.mFractionalTickMarks = 16;
                this.mDecimalDisplayType = DisplayType.Fractional;
            }

            internal void SelectControl(vdScrollableControl ctrl)
            {
                // Links the ruler to its control; until this runs IsValid is false.
                mcontrol = ctrl;
            }

            private uint FractionalDivider
            {
                get
                {
                    // Base for precision steps: with 10 fractional ticks each step is a tenth,
                    // otherwise a half, so fractional labels have denominators 2, 4, 8, 16 and so
                    // on.
                    return mFractionalTickMarks == 10 ? (uint)10 : (uint)2;
                }
            }

            private Size RulerBitmapSize
            {
                get
                {
                    // Empty size while not linked; otherwise the drawing control's size plus one
                    // ruler width each way.
                    if (!IsValid)
                        return new Size(); ;
                    return new Size(mcontrol.BaseControl.Width + Width, mcontrol.BaseControl.Height + Width);
                }
            }

            private bool IsValid
            {
                get
                {
                    // Linked to a control with a drawing control, an active document and a text
                    // style that has not been disposed.
                    return this.mcontrol != null && this.mcontrol.BaseControl != null && this.mcontrol.BaseControl.ActiveDocument != null && mTextstyle != null;
                }
            }

            /// <summary>
            /// Copies two strips from the bitmap to the screen: the top strip across the full width
            /// and the left strip down the full height, each one ruler width thick.
            /// </summary>
            internal void Refresh(Graphics graphics, Bitmap rulerBitmap)
            {
                if (graphics == null || rulerBitmap == null)
                    return;
                Rectangle src = new Rectangle(0, 0, rulerBitmap.Width, Width);
                graphics.DrawImage(rulerBitmap, src, src, GraphicsUnit.Pixel);
                src = new Rectangle(0, 0, Width, rulerBitmap.Height);
                graphics.DrawImage(rulerBitmap, src, src, GraphicsUnit.Pixel);
            }
            

            /// <summary>
            /// Turns a drawing coordinate into label text at the current precision. Values within
            /// half a precision step of zero become "0". Example, Decimal, precision 1, Scale 1:
            /// 12.5 gives "12.5", 10 gives "10", and 0.5 gives ".5" because leading zeros are
            /// trimmed.
            /// </summary>
            private string FormatLength(double value)
            {
                double v = value / Scale;
                double precission = 1.0 / Math.Pow(FractionalDivider, mCurrentFractionalPrecision);
                if (Globals.AreEqual(v, 0, precission*0.5)==true)
                    return "0";
                string format = "";
                string suffix = "";
                bool isNeg = v < 0;
                v = Math.Abs(v);
                switch (this.DecimalDisplayType)
                {
                    case DisplayType.Decimal:
                        // The pattern "0." followed by one zero per precision level; exponent form
                        // replaces it above ExponentialLimit.
                        suffix = string.Format("0.{0}", new string('0', mCurrentFractionalPrecision));
                        if (this.ExponentialLimit!=-1 && v > this.ExponentialLimit)
                        {
                            suffix = string.Format("e{0}", mCurrentFractionalPrecision);
                        }
                        format = v.ToString(suffix, MiviTro.Serialize.Activator.GetNumberFormat());
                        // Trailing zeros are trimmed only when a decimal point is present, so
                        // whole numbers keep their zeros; a lone trailing point is dropped.
                        format = format.TrimStart(new char[] { '0' });
                        if (format.IndexOf(".",StringComparison.Ordinal) >= 0)
                            format = format.TrimEnd(new char[] { '0' });
                        if (format.EndsWith(".")==true)
                            format = format.TrimEnd(new char[] { '.' });
                        break;
                    case DisplayType.Fractional:
                        {
                            // Example with divider 2 and precision 1: v = 2.5 gives denominator 2,
                            // whole part 2, fraction (0.5*2 + 0.25) truncated to 1, so the label
                            // is "2 1/2". A fraction equal to the denominator rolls into the whole
                            // part.
                            uint denominator = (uint)Math.Pow(FractionalDivider, mCurrentFractionalPrecision);
                            uint numerator = (uint)(v);
                            uint fraction = (uint)((v - numerator) * denominator + 0.5 / denominator);
                            if (fraction == denominator)
                            {
                                numerator++;
                                fraction = 0;
                            }
                            // With a limit set, the fraction is reduced by the divider while both
                            // parts allow it. Example: 4/16 with divider 2 becomes 1/4. If the
                            // denominator is still above the limit, the label is an empty string.
                            if (this.FractionalLimit > 0 && fraction != 0 && denominator > 0 && denominator > this.FractionalLimit)
                            {
                                while (fraction >= FractionalDivider && fraction % FractionalDivider == 0 &&
                                    denominator >= FractionalDivider && denominator % FractionalDivider == 0)
                                {
                                    fraction /= FractionalDivider;
                                    denominator /= FractionalDivider;
                                }
                                if (denominator > this.FractionalLimit)
                                    return "";
                            }
                            string sfraction = fraction.ToString() + "/" + denominator.ToString();
                            // A zero fraction leaves only the whole part and a zero whole part
                            // only the fraction; with both empty the label becomes "0".
                            if (fraction == 0)
                                sfraction = "";
                            string sint = numerator.ToString();
                            if (this.ExponentialLimit!=-1 && numerator > this.ExponentialLimit)
                            {
                                sint = numerator.ToString(string.Format("e{0}", mCurrentFractionalPrecision), MiviTro.Serialize.Activator.GetNumberFormat());
                            }
                            sint = sint + " ";
                            if (numerator == 0)
                                sint = "";
                            format = sint + sfraction;
                            if (format == "")
                                format = "0";
                        }
                        break;
                }
                // The sign is put back after formatting the absolute value.
                if (isNeg)
                {
                    format = "-" + format;
                }
                return format;
            }

            /// <summary>
            /// Draws the ruler into the given Graphics at bitmap size. It builds a GDI+ render that
            /// copies the active view's pixel size and position, so ruler positions line up with
            /// the drawing. It then picks tick spacing for the zoom and draws ticks and labels
            /// along the top and left edges.
            /// </summary>
            internal void DrawRuler(Graphics graph)
            {
                if (!IsValid) return;
                if (IsDrawable==false) return;
                if (graph == null)
                    return;

                Size size = RulerBitmapSize;
                vdDocument m_doc = mcontrol.BaseControl.ActiveDocument;
                vdRender m_activeRender = m_doc.ActiveActionRender;

                // Combines view-to-world and world-to-user transforms, so ticks are in user
                // coordinates.
                MiviTro.Geometry.Matrix ucs2WorldMatrix = m_activeRender.View2Worldmatrix * m_doc.World2UserMatrix;
                double angle, width, height;
                MiviTro.Geometry.Vector viewdir;
                ucs2WorldMatrix.GetWorldToViewProperties(out viewdir, out width, out height, out angle);

                // For a view not looking straight down the z axis, or one rotated, the direction
                // and rotation are taken out and the properties read again.
                if (!viewdir.Is001() || !Globals.AreEqualAngle(angle, 0))
                {
                    MiviTro.Geometry.Matrix m = new MiviTro.Geometry.Matrix();
                    m.SetToViewDirection(viewdir, angle);
                    ucs2WorldMatrix.Multiply(m.GetInvertion());
                    ucs2WorldMatrix.GetWorldToViewProperties(out viewdir, out width, out height, out angle);
                }

                // The centre pixel of the drawing control, less the render's graphics offset,
                // converted to view coordinates.
                gPoint viewCenter = m_activeRender.Pixel2ViewMatrix.Transform(new gPoint(mcontrol.vDBaseControl.Width / 2.0 - m_activeRender.OwnerGraphicsOffset.X,
                    mcontrol.vDBaseControl.Height / 2.0 - m_activeRender.OwnerGraphicsOffset.Y));
                gPoint grOffset = ucs2WorldMatrix.Offset;
                double offsetX = grOffset.x;
                double offsetY = grOffset.y;

                GDIPlusRender render = new GDIPlusRender(null);

                // The render draws into the caller's Graphics and covers the whole bitmap.
                render.graphics = graph;
                render.Width = size.Width;
                render.Height = size.Height;
                render.BkColor = System.Drawing.Color.Empty;
                render.Init();
                render.StartDraw(true);
                if (render.Started)
                {
                    // The background is always cleared; ticks and labels are added only for an
                    // unrotated top view.
                    render.Clear(this.BackColor);

                    if (viewdir.Is001() && Globals.AreEqualAngle(angle, 0))
                    {
                        // Per-axis scales of the user transform, used to move between user and
                        // render coordinates.
                        double xscale = ucs2WorldMatrix.Properties.Scales.x;
                        double yscale = ucs2WorldMatrix.Properties.Scales.y;
                        MiviTro.Geometry.Matrix world2RenderMatrix = new MiviTro.Geometry.Matrix();
                        world2RenderMatrix.ScaleMatrix(xscale, yscale, 1);

                        // Same pixel size as the active render: ViewSize is the bitmap height
                        // times that pixel size.
                        render.ViewSize = render.Height * m_activeRender.PixelSize;
                        // Shifted by half a ruler width left and up, because the drawing control
                        // sits one ruler width right and down inside the bitmap.
                        render.ViewCenter = viewCenter
                            + new gPoint(-(Width * render.PixelSize) / 2, (Width * render.PixelSize) / 2);

                        // On a paper layout with no active viewport, or when IsModelInPrinterPaper
                        // is set, the origin moves to the paper's upper-left corner and positions
                        // are multiplied by the print scale; otherwise the user coordinate offset
                        // is added.
                        if ((m_doc.ActiveLayOut.IsModel==false && m_doc.ActiveLayOut.ActiveViewPort == null)||IsModelInPrinterPaper)
                        {
                            double scaleFactor = m_doc.ActiveLayOut.Printer.PrintScale.Numerator / m_doc.ActiveLayOut.Printer.PrintScale.Denumerator;
                            MiviTro.Geometry.Box box = m_doc.ActiveLayOut.Printer.WhitePaperDU();
                            render.ViewCenter = render.ViewCenter - new gPoint(box.UpperLeft.x, box.UpperLeft.y);
                            render.ViewCenter = render.ViewCenter * scaleFactor;
                            render.ViewSize = render.ViewSize * scaleFactor;
                        }
                        else
                        {
                            render.ViewCenter = render.ViewCenter + new gPoint(offsetX, offsetY);
                        }

                        // Smallest tick spacing kept between 4 and 12 pixels. Example with Scale
                        // 1, 10 ticks and 10 subdivisions: at PixelSize 0.01, 0.1 units is 10
                        // pixels and is kept; at 0.001 it is 100 pixels, so the unit becomes 0.1
                        // and the tick 0.01.
                        double minTickmarkPixelSpacing = 4;
                        double maxTickmarkPixelSpacing = 12;
                        double unitviewdistance = this.Scale;
                        double rulerdisplayDistance = unitviewdistance / this.FractionalTickMarks;
                        while ((rulerdisplayDistance / render.PixelSize) > maxTickmarkPixelSpacing)
                        {
                            unitviewdistance /= this.TickMarks;
                            if (Globals.AreEqual(unitviewdistance,this.Scale, Globals.DefaultLinearEquality) || unitviewdistance<this.Scale)
                            {
                                rulerdisplayDistance = unitviewdistance / this.FractionalTickMarks;
                            }
                            else
                            {
                                rulerdisplayDistance = unitviewdistance / this.TickMarks;
                            }
                        }
                        // When zoomed out the unit grows by TickMarks instead. Example: at
                        // PixelSize 0.1, 0.1 units is 1 pixel, so the unit becomes 10 and the tick
                        // 10/10 = 1 unit, which is 10 pixels.
                        while ((rulerdisplayDistance / render.PixelSize) < minTickmarkPixelSpacing)
                        {
                            unitviewdistance *= this.TickMarks;
                            if (Globals.AreEqual(unitviewdistance, this.Scale, Globals.DefaultLinearEquality) || unitviewdistance < this.Scale) 
                            {
                                rulerdisplayDistance = unitviewdistance / this.FractionalTickMarks;
                            }
                            else
                            { 
                                rulerdisplayDistance = unitviewdistance / this.TickMarks;
                            }
                        }
                        // Precision is the number of divider steps from Scale down to the tick
                        // spacing. Example: Scale 1, tick 0.01, divider 10 gives d = 100, then 10,
                        // then 1, so precision 2.
                        this.mCurrentFractionalPrecision=0;
                        double d=this.Scale / rulerdisplayDistance;
                        while(d>1)
                        {
                            d/=this.FractionalDivider;
                            this.mCurrentFractionalPrecision++;
                        }

                        render.PushPenstyle(this.TextColor, 0);
                        gPoint min = new gPoint(render.ClipBounds.Xmin, render.ClipBounds.Ymax);
                        gPoint max = min + new gPoint(this.Width * render.PixelSize, -this.Width * render.PixelSize);
                        render.PushPenstyle(this.BackColor, 0);
                        Box rulerbound = new Box(min, max);
                        render.DrawSolidBoundBox(this, rulerbound);
                        render.PopPenstyle();
                        gPoint lmin = min + new gPoint(4 * render.PixelSize, -4 * render.PixelSize);
                        max = max - new gPoint(4 * render.PixelSize, -4 * render.PixelSize);
                        render.DrawLine(this, min, max);
                        render.DrawLine(this, new gPoint(lmin.x, min.y), new gPoint(lmin.x, max.y));
                        render.DrawLine(this, new gPoint(min.x, lmin.y), new gPoint(max.x, lmin.y));

                        // Clip bounds scaled into user units, so tick positions can be taken at
                        // whole multiples of the unit.
                        var cb = render.ClipBounds.ToBox();
                        cb.TransformBy(world2RenderMatrix);
                        try
                        {
                            uint total = 0;
                            uint passed = 0;
                            double testsize = 0.000000;
                            double lastsize = 0;
                            // The first tick is the rightmost multiple of the unit at or below the
                            // right edge. Example: edge 17.3 and unit 5 give 15. Ticks stop before
                            // the corner square.
                            double nextpos = cb.Max.x - (cb.Max.x) % unitviewdistance;
                            //fit
                            while (nextpos > cb.Min.x + this.Width * render.PixelSize)
                            {
                                // First pass only measures: it counts labels that fit within one
                                // unit and records the widest label.
                                if (this.DrawRulerXvalue(xscale, nextpos, render, DrawTextMod.TestFit, unitviewdistance, true, mLineBase, out testsize))
                                    passed++;

                                lastsize = Math.Max(lastsize, testsize);
                                total++;
                                nextpos -= unitviewdistance;
                            }

                            render.PushPenstyle(this.TextColor, render.PixelSize * 2);
                            double labelStep = unitviewdistance;
                            // If any label is too wide, labels skip whole units. Example: widest
                            // 2.3 with unit 1 gives int(3.8) = 3, a label every third unit.
                            if (total != passed)
                            {
                                labelStep = unitviewdistance * ((int)((lastsize / unitviewdistance)+1.5));
                            }
                            // Zero gets its label without a tick.
                            DrawRulerXvalue(xscale, 0, render, DrawTextMod.Draw, labelStep, false, mLineBase, out testsize);
                            nextpos = cb.Max.x - (cb.Max.x) % unitviewdistance;
                            while (nextpos > cb.Min.x + this.Width * render.PixelSize)
                            {
                                this.DrawRulerXvalue(xscale, nextpos, render, DrawTextMod.Draw, labelStep, true, mLineBase, out testsize);
                                nextpos -= labelStep;
                            }
                            render.PopPenstyle();
                            // Half-unit ticks are drawn without labels, then the smallest ticks
                            // when the spacing is positive.
                            nextpos = cb.Max.x - (cb.Max.x) % (unitviewdistance / 2);
                            while (nextpos > cb.Min.x + this.Width * render.PixelSize)
                            {
                                this.DrawRulerXvalue(xscale, nextpos, render, DrawTextMod.None, (unitviewdistance / 2), true, mLineHalf, out testsize);
                                nextpos -= (unitviewdistance / 2);
                            }
                            if (rulerdisplayDistance > 0)
                            {
                                nextpos = cb.Max.x - (cb.Max.x) % rulerdisplayDistance;
                                while (nextpos > cb.Min.x + this.Width * render.PixelSize)
                                {
                                    this.DrawRulerXvalue(xscale, nextpos, render, DrawTextMod.None, rulerdisplayDistance, true, mLineSmall, out testsize);
                                    nextpos -= rulerdisplayDistance;
                                }
                            }

                            total = 0;
                            passed = 0;
                            lastsize = 0;
                            // Left ruler: same passes from the bottom edge upward, stopping one
                            // ruler width below the top.
                            nextpos = cb.Min.y - (cb.Min.y) % unitviewdistance;
                            while (nextpos < cb.Max.y - this.Width * render.PixelSize)
                            {
                                if (this.DrawRulerYvalue(yscale, nextpos, render, DrawTextMod.TestFit, unitviewdistance, true, mLineBase,out testsize))
                                    passed++;

                                lastsize = Math.Max(lastsize, testsize);
                                total++;
                                nextpos += unitviewdistance;
                            }

                            render.PushPenstyle(this.TextColor, render.PixelSize * 2);
                            labelStep = unitviewdistance;
                            if (total != passed)
                            {
                                labelStep = unitviewdistance * ((int)((lastsize / unitviewdistance) + 1.5));
                            }
                            DrawRulerYvalue(yscale, 0, render, DrawTextMod.Draw, labelStep, false, mLineBase, out testsize);
                            nextpos = cb.Min.y - (cb.Min.y) % unitviewdistance;
                            while (nextpos < cb.Max.y - this.Width * render.PixelSize)
                            {
                                this.DrawRulerYvalue(yscale, nextpos, render, DrawTextMod.Draw, labelStep, true, mLineBase, out testsize);
                                nextpos += labelStep;
                            }
                            render.PopPenstyle();
                            nextpos = cb.Min.y - (cb.Min.y) % (unitviewdistance / 2);
                            while (nextpos < cb.Max.y - this.Width * render.PixelSize)
                            {
                                this.DrawRulerYvalue(yscale, nextpos, render, DrawTextMod.None, (unitviewdistance / 2), true, mLineHalf, out testsize);
                                nextpos += (unitviewdistance / 2);
                            }
                            if (rulerdisplayDistance > 0)
                            {
                                nextpos = cb.Min.y - (cb.Min.y) % rulerdisplayDistance;
                                while (nextpos < cb.Max.y - this.Width * render.PixelSize)
                                {
                                    this.DrawRulerYvalue(yscale, nextpos, render, DrawTextMod.None, rulerdisplayDistance, true, mLineSmall, out testsize);
                                    nextpos += rulerdisplayDistance;
                                }
                            }
                        }
                        catch
                        {
                        }
                        // Pops the text-colour pen pushed before the corner square.
                        render.PopPenstyle();
                    }
                    render.EndDraw();
                }

                // The Graphics belongs to the caller, so it is detached from the render before the
                // render is destroyed.
                render.graphics.Flush();
                render.graphics = null;
                render.Destroy(false);
            }

            /// <summary>
            /// Draws one tick on the top ruler and, by mode, measures or draws its label. Returns
            /// false when the point is outside the clip or the label is wider than testTextsize.
            /// </summary>
            private bool DrawRulerXvalue(double scaleValue, double value, MiviTro.Render.vdRender render, DrawTextMod drawtext, double testTextsize, bool drawline, double lineheightPercent, out double textsize)
            {
                // Converted from user units back to render units with the x scale.
                double sx = value / scaleValue;
                textsize = 0;
                if (render.ClipBounds.Contains(new gPoint(sx, render.ClipBounds.Ymax)) == false)
                    return false;
                if (drawline)
                {
                    // The tick starts at the ruler's inner edge and runs outward by
                    // lineheightPercent of the ruler width; 0.4 gives a tick 40 percent of the
                    // strip.
                    var tickStart = new gPoint(sx, render.ClipBounds.Ymax - (this.Width * render.PixelSize) * (1-lineheightPercent));
                    var tickEnd = new gPoint(sx, render.ClipBounds.Ymax - (this.Width * render.PixelSize));
                    render.DrawLine(this, tickStart, tickEnd);
                }
                if (drawtext == DrawTextMod.None) return true;
                string valuetext = FormatLength(value);
                // Text is scaled so its ascent equals mTextHeight of the ruler width; measured
                // width gets 10 percent extra spacing.
                double scale = (this.Width * render.PixelSize) * mTextHeight / Textstyle.Ascent;
                Box labelBox = Textstyle.GetBaseTextBox(valuetext, null);
                textsize = 1.1 * labelBox.Width * scale;
                bool draw = textsize <= testTextsize;
                if (!draw) return false;
                if (draw && drawtext == DrawTextMod.TestFit) return true;

                MiviTro.Geometry.Matrix lnTrns = new MiviTro.Geometry.Matrix();
                double xy = Textstyle.TopLeftOffsetY;
                // Centres the label horizontally on the tick.
                double xx = -labelBox.Left - labelBox.Width / 2;
                // Baseline offset from the top edge: half of what text and base tick leave free.
                // Example: 0.5*(1-(0.4+0.4)) = 0.1 of the ruler width.
                double yd = 0.5 * (Width * render.PixelSize) * (1.0 - (mTextHeight + mLineBase));
                lnTrns.ScaleMatrix(scale, scale, 1);
                lnTrns.TranslateMatrix(xx * scale, xy * scale, 0);
                lnTrns.RotateZMatrix(0);
                lnTrns.TranslateMatrix(sx, render.ClipBounds.Ymax-yd, 0);
                render.PushMatrix(lnTrns);
                render.DrawString(this, Textstyle, null, valuetext, labelBox);
                render.PopMatrix();

                return true;
            }

            /// <summary>
            /// Left-ruler counterpart of DrawRulerXvalue, using the y scale and x-axis clip edge.
            /// </summary>
            private bool DrawRulerYvalue(double scaleValue, double value, MiviTro.Render.vdRender render, DrawTextMod drawtext, double testTextsize, bool drawline, double lineheightPercent, out double textsize)
            {
                double syy = value / scaleValue;
                textsize = 0;
                // Get the x values of the clip bound
                if (!render.ClipBounds.Contains(new gPoint(render.ClipBounds.Xmin, syy)))
                    return false;
                if (drawline)
                {
                    var tickStart = new gPoint(render.ClipBounds.Xmin + (this.Width * render.PixelSize)*(1-lineheightPercent), syy);
                    var tickEnd = new gPoint(render.ClipBounds.Xmin + (this.Width * render.PixelSize), syy);
                    render.DrawLine(this, tickStart, tickEnd);
                }
                if (drawtext == DrawTextMod.None) return true;
                // On paper layouts, or with IsModelInPrinterPaper, the value is negated, so
                // positions below the upper-left paper origin, which have negative y, show as
                // positive numbers.
                string valuetext = FormatLength(value*(((this.mcontrol.BaseControl.ActiveDocument.ActiveLayOut.IsModel==false && this.mcontrol.BaseControl.ActiveDocument.ActiveLayOut.ActiveViewPort==null)||this.IsModelInPrinterPaper) ? -1 : 1));

                double scale = (this.Width * render.PixelSize) * mTextHeight / Textstyle.Ascent;
                Box labelBox = Textstyle.GetBaseTextBox(valuetext, null);
                textsize = 1.1 * labelBox.Width * scale;
                var draw = textsize <= testTextsize;
                if (!draw) return false;
                if (draw && drawtext == DrawTextMod.TestFit) return true;

                MiviTro.Geometry.Matrix lnTrns = new MiviTro.Geometry.Matrix();
                double xy = Textstyle.TopLeftOffsetY;
                double xx = -labelBox.Left - labelBox.Width / 2;
                double yd = 0.5 * (Width * render.PixelSize) * (1.0 - (mTextHeight + mLineBase));
                lnTrns.ScaleMatrix(scale, scale, 1);
                lnTrns.TranslateMatrix(xx * scale, xy * scale, 0);
                // The label is turned a quarter turn so it runs along the left ruler.
                lnTrns.RotateZMatrix(1.5707963267948);
                lnTrns.TranslateMatrix(render.ClipBounds.Xmin + (yd), syy, 0);
                render.PushMatrix(lnTrns);
                render.DrawString(this, Textstyle, null, valuetext, labelBox);
                render.PopMatrix();
                return true;
            }

            /// <summary>
            /// Releases the text style; the ruler then reports not valid and draws nothing.
            /// </summary>
            public void Dispose()
            {
                mTextstyle.Dispose();
                mTextstyle = null;
            }
        }
        /// <summary>
        /// COM interface exposing the ruler's settings; the class implements it.
        /// </summary>
        [Guid("B853C20B-CE12-4536-AFF7-9256ADF77640")]
        [ComVisible(true)]
        public interface IvdRuler
        {
            string TextFontFile { get; set; }

            vdRuler.SizePercentage TextSize { get; set; }

            int Width { get; set; }

            void Refresh();

            int FractionalLimit { get; set; }

            bool Visible { get; set; }

            bool IsMillimeters { get; set; }

            Color BackColor { get; set; }

            Color CursorColor { get; set; }

            Color TextColor { get; set; }

            vdScrollableControl.vdRuler.DisplayType DecimalDisplayType { get; set; }

            /// <summary>
            /// Same value as Scale: drawing units per ruler unit.
            /// </summary>
            double UnitScale { get; set; }

            int TickMarks { get; set; }

            int FractionalTickMarks { get; set; }

            bool IsModelInPrinterPaper { get; set; }

            int PanelWidth { get; set; }
        }
    }
}
