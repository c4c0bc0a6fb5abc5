/*
 * Hosts the MiviTroBaseControl drawing surface with layout tabs and a horizontal scrollbar in a
 * bottom split container, a vertical scrollbar on the right, and ruler bands along the top and
 * left. OnLoad fills the tabs, sizes the base control and wires the event handlers; document
 * changes then refill the tabs, update scroll ranges and redraw the ruler.
 * FireTabLayouts_SelectedIndexChanged mutes tab selection while ReFillTabs rebuilds.
 * freezescrollchange makes scroll ignore events while UpdateScrollExtends writes the bars and, off
 * Windows, makes UpdateScrollExtends skip while a scroll pans the view. The ruler is drawn into a
 * cached control-sized bitmap, copied to the screen band by band, with cursor marks added on mouse
 * moves.
 */
using System;
using System.Globalization;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Professional.Control;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdConst;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Actions;
using MiviTro.Professional.Components;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.WinMessages;

namespace vdScrollableControl
{
    [
    ToolboxBitmap(typeof(MiviTro.Professional.Resources.toolboximage),"vdScrollableControl"),
    ComVisible(false), 
    System.Security.Permissions.UIPermissionAttribute(System.Security.Permissions.SecurityAction.Assert, Window=System.Security.Permissions.UIPermissionWindow.AllWindows), 
    System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Assert, Name="FullTrust") 
    ]
    /// <summary>
    /// Contains a tab control to choose layout and a scrolbar
    /// </summary>
    public partial class vdScrollableControl : UserControl
    {
        /// <summary>
        /// Result of the licence check in the constructor; released in Dispose.
        /// </summary>
        private License license = null;

        /// <summary>
        /// Cleared by ReFillTabs while it rebuilds the pages, so selection changes during the
        /// rebuild do not activate layouts.
        /// </summary>
        bool FireTabLayouts_SelectedIndexChanged = true;
        /// <summary>
        /// Set while UpdateScrollExtends writes bar values and, on non-Windows platforms, while
        /// scroll pans the view; each side returns early when it sees the flag set.
        /// </summary>
        bool freezescrollchange = false;

        bool mShowLayoutPopupMenu = true;
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.TabControl TabLayouts;
        private System.Windows.Forms.HScrollBar hScrollBar;
        private System.Windows.Forms.VScrollBar vScrollBar;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem toolStripAddLayout;
        private System.Windows.Forms.ToolStripMenuItem toolStripDeleteLayout;
        private ToolStripSeparator toolStripSeparator2;
        private ToolStripMenuItem toolStripAddRefViewport;
        private MiviTroBaseControl vDBaseControl;
        private SplitContainer splitContainer1;
        private ToolStripMenuItem toolStripRenameLayout;
        /// <summary>
        /// Creates a new vdControl to the scrollablecontrol
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        public vdScrollableControl()
            : base()
        {
            // The Dump.StartUp flags of every MiviTro assembly are set before the license check
            // and InitializeComponent, so they are in place before the base control is created.
            MiviTro.Serialize.Dump.StartUp = true;
            MiviTro.Generics.Dump.StartUp = true;
            MiviTro.Geometry.Dump.StartUp = true;
            MiviTro.Render.Dump.StartUp = true;
            MiviTro.Actions.Dump.StartUp = true;
            RenderFormats.Dump.StartUp = true;
            MiviTro.Professional.Dump.StartUp = true;
            MiviTro.Professional.Control.Dump.StartUp = true;
            // This static switch applies to every Windows Forms control in the process, not only
            // this one.
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = false;
            // Validated against the assembly that called the constructor; the licence object is
            // kept until Dispose.
            this.license = (MiviTro.Professional.Components.LicManager.Validate(typeof(vdScrollableControl), this, System.Reflection.Assembly.GetCallingAssembly()) as System.ComponentModel.License);
            this.InitializeComponent();
        }

        /// <summary>
        /// Fires when scrollableControl is loaded
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        /// <param name="e">The System.EventArgs that contains the event handler</param>
        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);

            // With Opaque set, the background is not erased before OnPaint.
            SetStyle(ControlStyles.Opaque, true);

            // Tabs, layout and scroll ranges are set up before the handlers below are attached, so
            // this first pass triggers none of them.
            ReFillTabs();
            ResizeBaseControl();
            UpdateScrollExtends();

            GlobalizecontextMenuStrip1();

            TabLayouts.SelectedIndexChanged += new EventHandler(TabLayouts_SelectedIndexChanged);
            TabLayouts.MouseDown += new MouseEventHandler(TabLayouts_MouseDown);


            vScrollBar.Scroll += new System.Windows.Forms.ScrollEventHandler(vScrollBar_Scroll);
            hScrollBar.Scroll += new System.Windows.Forms.ScrollEventHandler(hScrollBar_Scroll);

            vDBaseControl.vdScroll += new MiviTro.Professional.Control.ScrollEventHandler(vDBaseControl_vdScroll);
            vDBaseControl.AfterNewDocument += new AfterNewDocumentEventHandler(vDBaseControl_AfterNewDocument);
            vDBaseControl.AfterOpenDocument += new AfterOpenDocumentEventHandler(vDBaseControl_AfterOpenDocument);


            vDBaseControl.ActionLayoutActivated += new MiviTro.Professional.Control.ActionLayoutActivatedEventHandler(vDBaseControl_ActionLayoutActivated);
            vDBaseControl.AfterModifyObject += new AfterModifyObjectEventHandler(vDBaseControl_AfterModifyObject);
            vDBaseControl.AfterAddItem += new AfterAddItemEventHandler(vDBaseControl_AfterAddItem);

            // Gives the ruler its owner; until this runs, the ruler's IsValid is false and it
            // neither draws nor triggers a resize.
            if (mRuler != null)
                mRuler.SelectControl(this);
            vDBaseControl.MouseMove += new MouseEventHandler(vDBaseControl_MouseMove);
            vDBaseControl.DrawOverAll += new DrawOverAllEventHandler(vDBaseControl_DrawOverAll);
            this.TabLayouts.GotFocus += new System.EventHandler(this.TabLayouts_GotFocus);
            this.vScrollBar.GotFocus += new System.EventHandler(this.vScrollBar_GotFocus);
            this.hScrollBar.GotFocus += new System.EventHandler(this.hScrollBar_GotFocus);
        }

        /// <summary>
        /// Set the text of contextMenuStrip1
        /// </summary>
        private void GlobalizecontextMenuStrip1()
        {
            // Indexes follow the item order in InitializeComponent; index 3 is the separator and
            // is skipped.
            contextMenuStrip1.Items[0].Text = GlobalizedDictionary.Dictionary["Add Layout"];
            contextMenuStrip1.Items[1].Text = GlobalizedDictionary.Dictionary["Delete Layout"];
            contextMenuStrip1.Items[2].Text = GlobalizedDictionary.Dictionary["Rename Layout"];
            contextMenuStrip1.Items[4].Text = GlobalizedDictionary.Dictionary["Add Reference Viewport"];
        }

        /// <summary>
        /// Each of the three child controls passes focus to the base control so keyboard input
        /// stays with the drawing.
        /// </summary>
        private void hScrollBar_GotFocus(object sender, EventArgs e)
        {
            vDBaseControl.Focus();
        }

        private void vScrollBar_GotFocus(object sender, EventArgs e)
        {
            vDBaseControl.Focus();
        }

        private void TabLayouts_GotFocus(object sender, EventArgs e)
        {
            vDBaseControl.Focus();
        }
        #region Properties

        /// <summary>
        /// Gets the tablayouts that contains the popup menu and layouts.
        /// SupportedPlatforms: Win32,CF
        /// </summary>
        public TabControl LayoutTab
        {
            get
            {
                return TabLayouts;
            }
        }
        /// <summary>
        /// Gets the vdBaseControl
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        public MiviTroBaseControl BaseControl
        {
            get { return vDBaseControl; }
        }
        /// <summary>
        /// Gets if the layout tablayouts control is visible in the scrollablecontrol.
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        public bool GetShowLayoutTab()
        {
            // The tab strip lives in Panel1 of the bottom split container; it counts as shown only
            // when the container is visible and Panel1 is not collapsed.
            if (!splitContainer1.Visible)
                return false;
            if (!splitContainer1.Panel1Collapsed)
                return true;
            return false;
        }

        /// <summary>
        /// Shows or Hides layout tablayout control in the scrollablecontrol.
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        public void SetShowLayoutTab(bool value)
        {
            if (value)
            {
                // A hidden container means the horizontal scrollbar was off too, so it is shown
                // with only the tab panel; otherwise Panel1 is just expanded.
                if (!splitContainer1.Visible)
                {
                    splitContainer1.Visible = true;
                    splitContainer1.Panel2Collapsed = true;
                    splitContainer1.Panel1Collapsed = false;
                }
                else
                    splitContainer1.Panel1Collapsed = false;
                ReFillTabs();
            }
            else
            {
                if (!splitContainer1.Visible)
                    return;
                // If the scrollbar panel is already collapsed, the whole container is hidden so
                // ResizeBaseControl stops reserving its height; otherwise only Panel1 collapses.
                if (splitContainer1.Panel2Collapsed)
                    splitContainer1.Visible = false;
                else
                    splitContainer1.Panel1Collapsed = true;
            }
            // The bottom strip may have changed, so the base control is resized to the new free
            // space.
            ResizeBaseControl();
        }
        /// <summary>
        /// Retuns the visibility of the Hscrollbar.
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        public bool GetShowHscroll()
        {
            // Same rule as GetShowLayoutTab, applied to Panel2, which holds the horizontal
            // scrollbar.
            if (!splitContainer1.Visible)
                return false;
            if (!splitContainer1.Panel2Collapsed)
                return true;
            return false;
        }
        /// <summary>
        /// Shows or Hides horizontal scrollbar in the scrollablecontrol.
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        public void SetShowHscroll(bool value)
        {
            // Mirror of SetShowLayoutTab with the panels swapped; no tab refill is needed.
            if (value)
            {
                if (!splitContainer1.Visible)
                {
                    splitContainer1.Visible = true;
                    splitContainer1.Panel1Collapsed = true;
                    splitContainer1.Panel2Collapsed = false;
                }
                else
                    splitContainer1.Panel2Collapsed = false;
            }
            else
            {
                if (!splitContainer1.Visible)
                    return;
                if (splitContainer1.Panel1Collapsed)
                    splitContainer1.Visible = false;
                else
                    splitContainer1.Panel2Collapsed = true;
            }
            ResizeBaseControl();
        }

        public bool GetShowVscroll()
        {
            return this.vScrollBar.Visible;
        }

        /// <summary>
        /// The vertical scrollbar is a separate child docked right, so its visibility is set
        /// directly and the base control is resized around it.
        /// </summary>
        public void SetShowVscroll(bool value)
        {
            vScrollBar.Visible = value;
            ResizeBaseControl();
        }
        /// <summary>
        /// Fires the corresponding vdControl event
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        void vDBaseControl_AfterAddItem(object obj)
        {
            // Only a new layout needs a new tab; other added items are ignored.
            if (obj != null && obj is vdLayout)
                ReFillTabs();
        }
        /// <summary>
        /// Fires the corresponding vdControl event
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        void vDBaseControl_AfterModifyObject(object sender, string propertyname)
        {
            // A layout's Deleted or Name change alters the tab set or the captions.
            if (propertyname == "Deleted")
            {
                if (sender != null && sender is vdLayout)
                    ReFillTabs();
            }
            else if (propertyname == "Name")
            {
                if (sender != null && sender is vdLayout)
                    ReFillTabs();
            }
            else if (propertyname == "ViewCenter" || propertyname == "ViewSize")
            {
              
                // View pans and zooms update the bars only when they belong to the render
                // currently shown, whether that of a layout or of a viewport.
                if (sender == null)
                    return;
                if (sender is vdLayout)
                {
                    if (this.vDBaseControl.ActiveDocument.ActiveRender == (sender as vdLayout).Render)
                        UpdateScrollExtends();
                }
                else if (sender is vdViewport)
                {
                    if (this.vDBaseControl.ActiveDocument.ActiveRender == (sender as vdViewport).Render)
                        UpdateScrollExtends();
                }

            }
            else if (propertyname == "ActiveLayOut" || propertyname == "ActiveViewPort")
            {
                // Switching layout or viewport changes the scroll ranges, the selected tab and the
                // coordinates the ruler shows.
                UpdateScrollExtends();
                ReFillTabs();
                RedrawRuler();
            }
        }
        /// <summary>
        /// Fires the corresponding vdControl event
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        void vDBaseControl_ActionLayoutActivated(object sender, vdLayout deactivated, vdLayout activated)
        {

        }
        /// <summary>
        /// Fires the corresponding vdControl event
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        void vDBaseControl_AfterOpenDocument(object sender)
        {
            ReFillTabs();
            UpdateScrollExtends();
        }
        /// <summary>
        /// Fires the corresponding vdControl event
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        void vDBaseControl_AfterNewDocument(object sender)
        {
            ReFillTabs();
            UpdateScrollExtends();
        }

        /// <summary>
        /// Fires the corresponding vdControl event
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        void vDBaseControl_vdScroll(object sender, ref double cx, ref double cy, ref bool cancel)
        {

        }
        /// <summary>
        /// Fires the corresponding event
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        void TabLayouts_MouseDown(object sender, MouseEventArgs e)
        {
            // Right clicks are hit-tested against each tab's rectangle; a click outside every tab
            // opens no menu.
            if (e.Button == MouseButtons.Right && mShowLayoutPopupMenu)
            {
                int layoutIndex = -1;
                for (int i = 0; i < TabLayouts.TabCount; i++)
                {
                    if (TabLayouts.GetTabRect(i).Contains(e.Location))
                    {
                        layoutIndex = i;
                        break;
                    }
                }
                if (layoutIndex < 0)
                    return;
                string text = TabLayouts.Controls[layoutIndex].Text;
                // The clicked tab's caption goes into the menu's Tag for the delete command; the
                // rename and viewport commands act on the active layout instead.
                contextMenuStrip1.Tag = text;
                GlobalizecontextMenuStrip1();
                // Item 2 is Rename Layout, disabled for the Model tab in any letter case.
                if (text.ToLower(CultureInfo.InvariantCulture) == "model")
                    contextMenuStrip1.Items[2].Enabled = false;
                else
                    contextMenuStrip1.Items[2].Enabled = true;
                contextMenuStrip1.Show(TabLayouts.PointToScreen(e.Location));
            }
        }
        /// <summary>
        /// Fires the corresponding event
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        void contextMenuStrip1_ItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {
            // The menu is hidden before any command prompts for input through the document.
            contextMenuStrip1.Hide();
            if (e.ClickedItem.Name == "toolStripAddLayout")
            {

                // The prompt is shown, the typed name read, and the prompt cleared. A null or
                // empty name, or any case of "model", adds nothing.
                BaseControl.ActiveDocument.CommandAction.Prompt("Layout Name:");
                string text = BaseControl.ActiveDocument.ActionUtility.getUserString();
                BaseControl.ActiveDocument.CommandAction.Prompt(null);
                string text_tolower = text;
                if (text != null)
                    text_tolower = text.ToLower(CultureInfo.InvariantCulture);
                if (text != null && text != "" && text_tolower != "model")
                {
                    (BaseControl.ActiveDocument.LayOuts.Add(text) as vdPrimary).Deleted = false;
                    ReFillTabs();
                    // The new layout's tab is found by name; selecting it activates that layout.
                    TabLayouts.SelectedTab = TabLayouts.TabPages[text];
                }

            }
            else if (e.ClickedItem.Name == "toolStripDeleteLayout")
            {
                // Works on the layout whose tab was right-clicked, found by the name kept in Tag.
                string selectedLayout = contextMenuStrip1.Tag.ToString();
                if (selectedLayout.ToLower(CultureInfo.InvariantCulture) == "model")
                {
                    MessageBox.Show(GlobalizedDictionary.Dictionary["Cannot Delete Model Layout"]);
                    return;
                }
                vdLayout lay = BaseControl.ActiveDocument.LayOuts.FindName(selectedLayout);
                // Marking the layout deleted can throw when other objects depend on it; the error
                // becomes a message and the tabs are not refilled.
                try
                {
                    (lay as vdPrimary).Deleted = true;
                    ReFillTabs();
                }
                catch
                {
                    MessageBox.Show(GlobalizedDictionary.Dictionary["Cannot Delete Layout.It has dependencies!!!"]);
                }
            }
            else if (e.ClickedItem.Name == "toolStripAddRefViewport")
            {
                // Reference viewports go only into a paper layout; in model space a message is
                // shown instead.
                if (BaseControl.ActiveDocument.ActiveLayOut.Name.ToLower(CultureInfo.InvariantCulture) == "model")
                {
                    MessageBox.Show(GlobalizedDictionary.Dictionary["Cannot Add Viewport in Model"]);
                    return;
                }
                BaseControl.ActiveDocument.CommandAction.Prompt("Select Reference Entity:");
                vdFigure fig;
                gPoint pick;
                // The picked entity must be a curve, which becomes the viewport's clip boundary; a
                // failed pick or any other entity adds nothing. The viewport takes the document
                // defaults, zooms to its extents and joins the active layout's entities.
                StatusCode status = BaseControl.ActiveDocument.ActionUtility.getUserEntity(out fig, out pick, (vdDocument.LockLayerMethodEnum)127);
                BaseControl.ActiveDocument.CommandAction.Prompt(null);
                if (status == StatusCode.Success)
                {
                    vdCurve path = fig as vdCurve;
                    if (path == null)
                        return;
                    vdViewport viewport = new vdViewport();
                    viewport.SetUnRegisterDocument(BaseControl.ActiveDocument);
                    viewport.setDocumentDefaults();
                    viewport.ClipObj = path;
                    viewport.ZoomExtents();
                    BaseControl.ActiveDocument.ActiveLayOut.Entities.AddItem(viewport);
                    viewport.Invalidate();
                }
            }
            else if (e.ClickedItem.Name == "toolStripRenameLayout")
            {
                // Rename applies to the active layout, not necessarily the right-clicked tab. A
                // null answer cancels, while "model", a blank name or a name FindName already
                // finds is rejected with a message.
                if (BaseControl.ActiveDocument.ActiveLayOut.Name.ToLower(CultureInfo.InvariantCulture) == "model")
                {
                    MessageBox.Show(GlobalizedDictionary.Dictionary["Cannot Rename Model"]);
                    return;
                }
                BaseControl.ActiveDocument.CommandAction.Prompt("New layout Name:");
                string text = BaseControl.ActiveDocument.ActionUtility.getUserString();
                BaseControl.ActiveDocument.CommandAction.Prompt(null);
                if (text == null)
                    return;
                string text_tolower = text;
                if (text != null)
                    text_tolower = text.ToLower(CultureInfo.InvariantCulture);
                if (text_tolower == "model")
                {
                    MessageBox.Show(this, GlobalizedDictionary.Dictionary["Cannot Rename Layout with this name."],
                        "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    return;
                }
                if (text_tolower.Trim() == "")
                {
                    MessageBox.Show(this, GlobalizedDictionary.Dictionary["The name of the layout cannot be empty."],
                        "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    return;
                }
                // The existing-name lookup uses the lower-cased text.
                if (BaseControl.ActiveDocument.LayOuts.FindName(text_tolower) != null)
                {
                    MessageBox.Show(this, GlobalizedDictionary.Dictionary["This name already exists."],
                        "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    return;
                }

                if (text != null && text != "")
                {
                    // The layout may refuse the name by throwing; the tabs are refilled either
                    // way.
                    try
                    {                        
                        BaseControl.ActiveDocument.ActiveLayOut.Name = text;
                    }
                    catch
                    {
                        MessageBox.Show(GlobalizedDictionary.Dictionary["Cannot Rename Layout with this name."]);
                    }
                    ReFillTabs();
                }
            }
        }

        /// <summary>
        /// Fires the corresponding event
        /// SupportedPlatforms: Win32,CF
        /// </summary>
        void TabLayouts_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Ignored during ReFillTabs; otherwise the layout named by the selected tab's caption
            // is activated and the drawing redrawn.
            if (!FireTabLayouts_SelectedIndexChanged)
                return;
            if (TabLayouts.TabPages.Count == 0)
                return;

            if (TabLayouts.SelectedTab == null)
                return;
            vDBaseControl.ActiveDocument.SelectActivelayout(vDBaseControl.ActiveDocument.LayOuts.FindName(TabLayouts.TabPages[TabLayouts.SelectedIndex].Text));
            vDBaseControl.Redraw();
        }

        #endregion

        /// <summary>
        /// Turns a scrollbar event into a view pan of diff bar units times the active render's
        /// pixel size. On Windows the amount depends on the event type: steps use SmallChange or
        /// LargeChange, and thumb dragging uses NewValue minus OldValue. Any other type, such as
        /// the final thumb position or end of scroll, restores the old value and stops. On other
        /// platforms NewValue minus OldValue is used for every event.
        /// </summary>
        private void scroll(object sender, ScrollEventArgs e)
        {
            if (freezescrollchange)
                return;
            ScrollBar sb = sender as ScrollBar;
            if (sender == null)
                return;

            int diff = 0;
            if (Kernel32.IsWindowsPlatform)
            {
                // Focus returns to the drawing so the bar does not keep keyboard focus.
                this.vDBaseControl.Focus();
                switch (e.Type)
                {
                    case ScrollEventType.LargeDecrement:
                        diff = -sb.LargeChange;
                        break;
                    case ScrollEventType.SmallDecrement:
                        diff = -sb.SmallChange;
                        break;
                    case ScrollEventType.LargeIncrement:
                        diff = sb.LargeChange;
                        break;
                    case ScrollEventType.SmallIncrement:
                        diff = sb.SmallChange;
                        break;
                    case ScrollEventType.ThumbTrack:
                        diff = e.NewValue - e.OldValue;
                        break;
                    default:
                        e.NewValue = e.OldValue;
                        return;
                }
            }
            else
                diff = e.NewValue - e.OldValue;
            
            if (diff == 0)
                return;
            // The current view goes into the document's zoom history before the pan.
            vDBaseControl.ActiveDocument.AddCurentZoomToHistory();
            // Off Windows, the flag makes UpdateScrollExtends return early if the pan triggers it,
            // so the bar keeps the user's position.
            if (!Kernel32.IsWindowsPlatform)
                this.freezescrollchange = true;
            if (e.ScrollOrientation == ScrollOrientation.VerticalScroll)
            {
                // Bar values grow downward, so the y pan is negated: SmallIncrement with
                // SmallChange 5 at 0.1 units per pixel pans y by -0.5.
                vDBaseControl.ActiveDocument.ScrollActiveActionRenderView(0, vDBaseControl.ActiveDocument.ActiveActionRender.PixelSize * diff*-1, false);
            }
            else
            {
                vDBaseControl.ActiveDocument.ScrollActiveActionRenderView(vDBaseControl.ActiveDocument.ActiveActionRender.PixelSize * diff, 0, false);
            }
            // On Windows, NewValue is set to the bar's current Value, which UpdateScrollExtends
            // may have rewritten during the pan, so the bar keeps that value.
            if (!Kernel32.IsWindowsPlatform)
                this.freezescrollchange = false;
            else
                e.NewValue = sb.Value;
        }

        /// <summary>
        /// Fires the corresponding event
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        void hScrollBar_Scroll(object sender, ScrollEventArgs e)
        {
            scroll(sender, e);
        }
        /// <summary>
        /// Fires the corresponding event
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        void vScrollBar_Scroll(object sender, ScrollEventArgs e)
        {
            scroll(sender, e);
        }

        /// <summary>
        /// Updates scrollable control from the current limits of the active dwg.
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        public void UpdateScrollExtends()
        {
            // Copies the active layout's scroll properties into both bars. It does nothing while
            // the flag is set, when neither bar is shown, or while the document has redraw
            // disabled. It sets the flag while writing so that scroll ignores any resulting
            // events.
            if (freezescrollchange)
                return;
            if (!(this.GetShowHscroll() || this.GetShowVscroll()))
                return;
            if (BaseControl.ActiveDocument.DisableRedraw)
                return;
            freezescrollchange = true;
            vdLayout.ScrollPropereties hProps = new vdLayout.ScrollPropereties();
            vdLayout.ScrollPropereties vProps = new vdLayout.ScrollPropereties();
            vDBaseControl.ActiveDocument.ActiveLayOut.GetScrollingProperties(out hProps, out vProps);
            // A bar is updated only if its range lies strictly inside the int range and spans at
            // most 65536 large changes; minimum -1000, maximum 1000 and LargeChange 100 give 20
            // and are applied.
            if (hProps.Minimum > int.MinValue && hProps.Maximum < int.MaxValue && (hProps.Maximum - hProps.Minimum) / hProps.LargeChange <= 65536)
            {
                // Minimum is set before Maximum and Value last. An assignment the bar rejects,
                // such as a Value outside the range, ends that bar's update and keeps the
                // properties already set.
                try
                {
                    hScrollBar.Minimum = hProps.Minimum;
                    hScrollBar.Maximum = hProps.Maximum;
                    hScrollBar.LargeChange = hProps.LargeChange;
                    hScrollBar.SmallChange = hProps.SmallChange;
                    hScrollBar.Value = hProps.Value;
                }
                catch
                {
                }
            }
            if (vProps.Minimum > int.MinValue && vProps.Maximum < int.MaxValue && (vProps.Maximum - vProps.Minimum) / vProps.LargeChange <= 65536)
            {
                try
                {
                    vScrollBar.Minimum = vProps.Minimum;
                    vScrollBar.Maximum = vProps.Maximum;
                    vScrollBar.LargeChange = vProps.LargeChange;
                    vScrollBar.SmallChange = vProps.SmallChange;
                    vScrollBar.Value = vProps.Value;
                }
                catch
                {
                }
            }
            freezescrollchange = false;
        }

        /// <summary>
        /// Refreshes layout tablayouts control.
        /// <para>
        /// SupportedPlatforms: Win32,CF
        /// </para>
        /// </summary>
        public void ReFillTabs()
        {
            // Nothing is done before the tab control has a window handle or after it is disposed.
            if (TabLayouts.IsDisposed || !TabLayouts.IsHandleCreated)
                return;
            // Selection events are muted and the strip hidden while every page is rebuilt.
            this.FireTabLayouts_SelectedIndexChanged = false;
            this.TabLayouts.Visible = false;
            TabLayouts.TabPages.Clear();
            string actlayout = vDBaseControl.ActiveDocument.ActiveLayOut.Name;
            // Model comes first when it is visible on forms, then each layout that is neither
            // deleted nor hidden, each keyed by its name.
            if (vDBaseControl.ActiveDocument.Model.VisibleOnForms)
                this.TabLayouts.TabPages.Add(vDBaseControl.ActiveDocument.Model.Name, vDBaseControl.ActiveDocument.Model.Name);
            foreach (vdLayout lay in vDBaseControl.ActiveDocument.LayOuts)
            {
                if (!lay.Deleted && lay.VisibleOnForms)
                {
                    TabLayouts.TabPages.Add(lay.Name, lay.Name);
                }
            }
            // The active layout's tab is selected by name key; this activates nothing because the
            // handler is still muted.
            TabLayouts.SelectedTab = TabLayouts.TabPages[vDBaseControl.ActiveDocument.ActiveLayOut.Name];
            TabLayouts.Visible = true;
            this.FireTabLayouts_SelectedIndexChanged = true;
            this.BaseControl.Focus();
        }

        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            return base.ProcessCmdKey(ref msg, keyData);
        }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            // Focus given to this control is passed on to the drawing.
            this.BaseControl.Focus();
        }
        /// <summary>
        /// Show or Hide Layout Popupmenu.Default value is true.
        /// </summary>
        public bool ShowLayoutPopupMenu
        {
            get { return mShowLayoutPopupMenu; }
            set { mShowLayoutPopupMenu = value; }
        }

        /// <summary>
        /// Created with the control, linked to it in OnLoad and disposed in Dispose.
        /// </summary>
        private vdRuler mRuler = new vdRuler();


        /// <summary>
        /// Returns the ruler obj that contains the ruler properties.
        /// </summary>
        public vdRuler RulerObject
        {
            get { return mRuler; }
        }

        #region Ruler

        /// <summary>
        /// Cached control-sized bitmap holding the ruler bands, with a Graphics kept open on it;
        /// RedrawRuler rebuilds both when the control's size changes.
        /// </summary>
        Bitmap mRullerBitmap = null;
        Graphics mRullerGraphics = null;
        /// <summary>
        /// The Graphics is released before the bitmap it draws on, and both fields are cleared so
        /// RedrawRuler recreates them.
        /// </summary>
        void DisposeRulerResources()
        {
            if (mRullerGraphics != null)
                mRullerGraphics.Dispose();
            mRullerGraphics = null;
            if (mRullerBitmap != null)
                mRullerBitmap.Dispose();
            mRullerBitmap = null;
        }

        /// <summary>
        /// Fits the base control into the client area left after the right scrollbar and bottom
        /// strip, reserving a band on the top and left for the ruler. A ruler thickness that is
        /// negative, or not smaller than the free width and height, is dropped and mCanFit cleared.
        /// With the designer's 579 x 333, a 17 pixel system scrollbar and a 21 pixel strip leave
        /// 562 x 312; a 25 pixel ruler puts the base control at (25, 25), sized 537 x 287.
        /// </summary>
        internal void ResizeBaseControl()
        {
            int width = ClientSize.Width;
            int height = ClientSize.Height;
            int hH = SystemInformation.HorizontalScrollBarHeight;
            int vW = SystemInformation.VerticalScrollBarWidth;
            // Width comes from the system setting each time, not from the designer value.
            vScrollBar.Width = vW;
            if (GetShowVscroll())
                width -= vScrollBar.Width;
            if (GetShowLayoutTab() || GetShowHscroll())
                height -= splitContainer1.Height;
            int rulerWidth = 0;
            if (mRuler != null)
            {
                mRuler.mCanFit = true;
                if (mRuler.Visible)
                {
                    rulerWidth = mRuler.Width;
                    if (rulerWidth < 0 || rulerWidth >= width || rulerWidth >= height)
                    {
                        mRuler.mCanFit = false;
                        rulerWidth = 0;
                    }
                }
            }
            vDBaseControl.Location = new Point(rulerWidth, rulerWidth);
            vDBaseControl.Width = width - rulerWidth;
            vDBaseControl.Height = height - rulerWidth;
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            ResizeBaseControl();
        }
        #region Ruler events(API)


        
        /// <summary>
        /// Draws the two cursor marks: a PanelWidth-high strip across the left band at the mouse y,
        /// and a PanelWidth-wide strip across the top band at the mouse x. They are filled with the
        /// cursor colour at half opacity and outlined in the text colour. Nothing is drawn until
        /// RedrawRuler has built a bitmap matching the control's size, or when the cursor colour is
        /// empty, transparent or equal to the background.
        /// </summary>
        void DrawRulerMousePos(Graphics graph, bool refreshruler)
        {
            if (mRuler == null || !mRuler.IsDrawable)
                return;
            if (BaseControl.ActiveDocument == null)
                return;
            if (mRullerBitmap == null || mRullerGraphics == null ||
                mRullerBitmap.Width != Width || mRullerBitmap.Height != Height)
                return;
            if (mRuler.CursorColor.Equals(Color.Empty) || mRuler.CursorColor.Equals(Color.Transparent) || mRuler.CursorColor.ToArgb() == mRuler.BackColor.ToArgb())
                return;
            Graphics newgraph = graph;
            // Without a Graphics from the caller, it creates its own and disposes it at the end.
            if (graph == null)
            {
                newgraph = CreateGraphics();
                vdRender.PrepareGraphicsHighSpeed(newgraph);
            }
            // Copying the bands from the bitmap first erases the marks drawn for the previous
            // mouse position.
            if (refreshruler)
                mRuler.Refresh(newgraph, mRullerBitmap);
            Point p = PointToClient(Cursor.Position);
            // Marks are centred on the cursor, so with PanelWidth 6 they start 3 pixels before it.
            Point pX = new Point(0, p.Y - mRuler.PanelWidth / 2);
            Point pY = new Point(p.X - mRuler.PanelWidth / 2, 0);
            Rectangle recX = new Rectangle(pX, new Size(mRuler.Width, mRuler.PanelWidth));
            Rectangle recY = new Rectangle(pY, new Size(mRuler.PanelWidth, mRuler.Width));
            Pen pen = new Pen(Color.FromArgb((int)255, mRuler.TextColor));
            SolidBrush brush = new SolidBrush(Color.FromArgb((int)128, mRuler.CursorColor));
            newgraph.FillRectangle(brush, recX);
            newgraph.FillRectangle(brush, recY);
            newgraph.DrawRectangle(pen, recX);
            newgraph.DrawRectangle(pen, recY);
            if (graph == null)
                newgraph.Dispose();
        }

        void vDBaseControl_MouseMove(object sender, MouseEventArgs e)
        {
            // Skips updates while an action may use the mouse: under ActionMayUseMouse whenever a
            // button is down, and under ActionMayUseLeftMouseOnly unless exactly the left button
            // is down.
            if ((BaseAction.MouseLogic == MouseLogicActionEnum.ActionMayUseMouse && e.Button != 0) ||//0 == MouseButtons.None
                (BaseAction.MouseLogic == MouseLogicActionEnum.ActionMayUseLeftMouseOnly && e.Button != MouseButtons.Left))
                return;
            DrawRulerMousePos(null, true);
        }

        /// <summary>
        /// Rebuilds the bitmap if it is missing or the wrong size, draws both bands into it, copies
        /// them to the screen and adds the cursor marks without a second band copy.
        /// </summary>
        void RedrawRuler()
        {
            if (mRuler == null || !mRuler.IsDrawable)
                return;
            if (mRullerBitmap == null || mRullerGraphics == null ||
                mRullerBitmap.Width != Width || mRullerBitmap.Height != Height)
            {
                DisposeRulerResources();
                mRullerBitmap = new Bitmap(Width, Height, BitmapWrapper.DefaultPixelFormat);
                mRullerGraphics = Graphics.FromImage(mRullerBitmap);
                vdRender.PrepareGraphicsHighSpeed(mRullerGraphics);
            }
            mRuler.DrawRuler(mRullerGraphics);
            Graphics graph = CreateGraphics();
            vdRender.PrepareGraphicsHighSpeed(graph);
            mRuler.Refresh(graph, mRullerBitmap);
            DrawRulerMousePos(graph, false);
            graph.Dispose();
        }


        /// <summary>
        /// Redraws only for the render showing the active viewport, or the active layout when no
        /// viewport is active; renders of other viewports on the page do not trigger it.
        /// </summary>
        void PureRedrawRuler(vdRender render)
        {
            bool valid;
            if (vDBaseControl.ActiveDocument.ActiveLayOut.ActiveViewPort != null)
                valid = render.OwnerObject == vDBaseControl.ActiveDocument.ActiveLayOut.ActiveViewPort;
            else
                valid = render.OwnerObject == vDBaseControl.ActiveDocument.ActiveLayOut;
            if (!valid)
                return;
            RedrawRuler();
        }

        bool mIsOnPaint = false;
        protected override void OnPaint(PaintEventArgs e)
        {
            // While the flag is set, DrawOverAll skips its ruler redraw, so a paint draws the
            // ruler once at the end.
            mIsOnPaint = true;
                       
            base.OnPaint(e);
            if (vDBaseControl.ActiveDocument != null)
                PureRedrawRuler(vDBaseControl.ActiveDocument.ActiveLayOut.ActiveActionRender);
            mIsOnPaint = false;
        }
        /// <summary>
        /// After the base control draws a view, the ruler is redrawn for it unless OnPaint is
        /// running.
        /// </summary>
        void vDBaseControl_DrawOverAll(object sender, vdRender render, ref bool cancel)
        {
            if (mIsOnPaint)
                return;
            PureRedrawRuler(render);
        }
        #endregion
        #endregion

        /// <summary>
        /// Releases the license, the components and the ruler resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // The licence is released even when disposing is false; components, the ruler bitmap
            // and the ruler are released only when disposing.
            if (license != null)
            {
                license.Dispose();
                license = null;
            }
            if (disposing)
            {
                if (components != null)
                    components.Dispose();
                DisposeRulerResources();
                if (mRuler != null)
                    mRuler.Dispose();
                // Clearing the field makes the null checks in ResizeBaseControl and the ruler
                // drawing methods skip the ruler afterwards.
                mRuler = null;
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The bottom split container holds the tabs in Panel1 and the horizontal scrollbar in
        /// Panel2, and the vertical scrollbar docks right. The base control is not anchored because
        /// ResizeBaseControl places it. Menu items are added in the order
        /// GlobalizecontextMenuStrip1 and TabLayouts_MouseDown index by, and
        /// contextMenuStrip1_ItemClicked matches their Name values.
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
            this.splitContainer1.Panel1.Controls.Add(this.TabLayouts);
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
            this.TabLayouts.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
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
    }
}
