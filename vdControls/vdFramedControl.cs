/*
 * Wraps a drawing view (vdScrollableControl and its BaseControl) with a property grid on the left,
 * a command line below, and a bottom status strip. The strip holds a coordinate label, a progress
 * bar and toggle buttons for the document's modes. The constructor builds this layout and
 * subscribes to BaseControl events, so document, layout, selection and mouse changes refresh the
 * grid, button captions, coordinate text and progress bar. On load, command and menu text files
 * are read. The menu items built by a separate vdMenuStrip are moved onto the end of the status
 * strip, and each one posts its Tag as a command when clicked.
 */
using Microsoft.VisualBasic;
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.ComponentModel;
using System.IO;
using System.Collections.Generic;
using System.Security.Permissions ;
using MiviTro.Professional;
using MiviTro.Professional.Control;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdCommandLine;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries ;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Constants ;
using MiviTro.Professional.Utilities;
using MiviTro.Geometry;
using MiviTro.Render ;
using MiviTro.Actions;
using MiviTro.Serialize;
using MiviTro.WinMessages;
using System.Reflection;
using MiviTro.Professional.Components;
using MiviTro.Professional.Resources;

namespace vdControls
{
    /// <summary>
    /// Sealed control whose child controls are private designer fields; callers reach them only
    /// through CommandLine, BaseControl, ScrollableControl and vdGrid.
    /// </summary>
    [PermissionSet(SecurityAction.Assert, Name = "FullTrust")]
    [UIPermission(SecurityAction.Assert, Window = UIPermissionWindow.AllWindows)]
    [System.Drawing.ToolboxBitmapAttribute(typeof(toolboximage), "vdFramedControl")]
    public sealed class vdFramedControl : System.Windows.Forms.UserControl
    {
        /// <summary>
        /// When false, every LoadMainMenu and LoadMenu overload returns at once without touching
        /// the strip. Set it before the control loads to skip the automatic menu load done in
        /// OnLoad.
        /// </summary>
        public bool LoadMenutxt { get; set; } = true;
        /// <summary>
        /// When false, every LoadCommands overload returns false without calling the command line,
        /// including the automatic load in OnLoad.
        /// </summary>
        public bool LoadCommandstxt { get; set; } = true;

        /// <summary>
        /// Becomes true only after a load puts at least one menu item on the strip, and UnLoadMenu
        /// clears it. FindMenuFirstItem returns -1 while it is false.
        /// </summary>
        private bool IsMenuLoaded = false ;
        private License license = null;
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Builder strip that is replaced on every menu load; the items it creates are moved onto
        /// CommandStatusStrip, and the builder is kept only to be unhooked and disposed later.
        /// </summary>
        private vdMenuStrip mMenusStrip = new vdMenuStrip();
        private StringArray MenuKeys = new StringArray();
        /// <summary>
        /// Directory and file of the last menu loaded from disk. LoadMenu(path, filename) compares
        /// against them to skip reloading the same file, and they are empty after UnLoadMenu or a
        /// stream load.
        /// </summary>
        private string MenuFname = "";
        private string MenuPathName = "";
        /// <summary>
        /// Text of the first menu item added to the status strip. FindMenuFirstItem looks for it to
        /// find where the built-in status items end and the menu items begin.
        /// </summary>
        private string FirstMenuName = "";

        /// <summary>
        /// Exposes the embedded command line, for example so callers can load commands into it or
        /// send it text directly.
        /// </summary>
        [Browsable(false)]
        public MiviTro.Professional.vdCommandLine.vdCommandLine CommandLine
        {
            get
            {
                return vdCommandLine;
            }
        }
        /// <summary>
        /// These appearance overrides only pass values through to the base control; they exist to
        /// hide the properties from the designer's property browser.
        /// </summary>
        [Browsable(false)]
        public override System.Drawing.Color BackColor
        {
            get
            {
                 return base.BackColor;
            }
            set
            {
                 base.BackColor = value;
            }
        }
        [Browsable(false)]
        public override System.Drawing.Image BackgroundImage
        {
            get
            {
                return base.BackgroundImage;
            }
            set
            {
                 base.BackgroundImage = value;
            }
        }
        [Browsable(false)]
        public override ImageLayout BackgroundImageLayout
        {
            get
            {
                return base.BackgroundImageLayout;
            }
            set
            {
                base.BackgroundImageLayout = value;
            }
        }
       [Browsable(false)]
        public override Font Font
        {
            get
            {
                return base.Font;
            }
            set
            {
                 base.Font = value;
            }
        }
       [Browsable(false)]
       public override Color ForeColor
        {
            get
            {
                return base.ForeColor;
            }
            set
            {
                 base.ForeColor = value;
            }
        }
       /// <summary>
       /// Toggled by clicking the coordinate label. While true, BaseControl_OnActionMouseMove shows
       /// length and angle from the action's reference point instead of x, y, z when such a point
       /// exists.
       /// </summary>
       bool mDisplayPolarCoord = false;
       public bool DisplayPolarCoord
       {
           get { return mDisplayPolarCoord; }
           set
           {
               mDisplayPolarCoord = value;
           }
       }

        public vdFramedControl()
        {
            // This is a static Control property, so it turns off the WinForms cross-thread access
            // check for every control in the process, not just this one.
            CheckForIllegalCrossThreadCalls = false;

            // The validated license object is kept so Dispose can release it.
            this.license = LicManager.Validate(typeof(vdFramedControl), this, Assembly.GetCallingAssembly()) as License;

            // This call is required by the Windows Form Designer.
            InitializeComponent();

            // These sizing calls run after InitializeComponent because they resize child controls
            // that it creates. They set three history lines and a 300-pixel property grid.
            this.HistoryLines = 3;
            this.PropertyGridWidth = 300;

            // BaseControl is read through vdScrollableControl, so these subscriptions must follow
            // InitializeComponent. Together they keep the property grid, status captions,
            // coordinate label and progress bar in step with the drawing.
            this.BaseControl.AfterNewDocument += new AfterNewDocumentEventHandler(this.vDBaseControl_AfterNewDocument);
            this.BaseControl.AfterOpenDocument += new AfterOpenDocumentEventHandler(this.vDBaseControl_AfterOpenDocument);
            this.BaseControl.ActionLayoutActivated += new ActionLayoutActivatedEventHandler(this.vDBaseControl_ActionLayoutActivated);
            this.BaseControl.AfterModifyObject += new AfterModifyObjectEventHandler(vDBaseControl_AfterModifyObject);
            this.BaseControl.Progress += new ProgressEventHandler(this.vDBaseControl_Progress);
            this.BaseControl.MouseMoveAfter += new MouseMoveAfterEventHandler(this.vDBaseControl_MouseMoveAfter);
            this.BaseControl.GripSelectionModified += new GripSelectionModifiedEventHandler(this.vDBaseControl_GripSelectionModified);
            this.BaseControl.vdKeyDown += new MiviTro.Professional.Control.KeyDownEventHandler(this.vDBaseControl_vdKeyDown);
            this.BaseControl.vdKeyPress += new MiviTro.Professional.Control.KeyPressEventHandler(this.BaseControl_vdKeyPress);
            this.BaseControl.OnActionMouseMove += BaseControl_OnActionMouseMove;

            // The status buttons and the coordinate label are wired here rather than in the
            // designer code; each toggle handler ends by refreshing the button captions.
            this.Grid.Click += Grid_Click;
            this.Snap.Click += Snap_Click;
            this.Osnap.Click += Osnap_Click;
            this.Ortho.Click += Ortho_Click;
            this.Paper.Click += Paper_Click;

            this.Spreview.Click += Spreview_Click;
            this.CoordDisplay.Click += this.CoordDisplay_Click;
        }

        /// <summary>
        /// Builds the coordinate text for the cursor position of the running action. Hidden actions
        /// and a null action produce no update. The text passes through the ChangeCoord event and
        /// is then written to the status label.
        /// </summary>
        void BaseControl_OnActionMouseMove(object sender, BaseAction action)
        {
            BaseAction act = action;
            if (action == null)
                return;
            if (!act.IsVisible)
                return;
            string coordText = "";
            short stype = 0;
            // Uses the osnap/ortho-adjusted cursor location, not the raw mouse point, mapped from
            // world into user coordinates. Each axis is formatted with the document's length units
            // and the values are joined as "x , y , z".
            gPoint pt1 = BaseControl.ActiveDocument.World2UserMatrix.Transform(act.OsnapOrthoMouseLocation);
            double x = pt1.x, y = pt1.y, z = pt1.z;
            coordText = BaseControl.ActiveDocument.lunits.FormatLength(x) + " , " + BaseControl.ActiveDocument.lunits.FormatLength(y) + " , " + BaseControl.ActiveDocument.lunits.FormatLength(z);
            // Polar form replaces the text only when three conditions hold together: the action is
            // waiting for a point, its value type includes the REFPOINT flag, and ReferencePoint
            // is set. In every other case stype stays 0 and the Cartesian text is kept.
            if (this.DisplayPolarCoord)
            {
                if (act.WaitingPoint && (act.ValueTypeProp & BaseAction.valueType.REFPOINT) == BaseAction.valueType.REFPOINT)
                {
                    if (act.ReferencePoint != null)
                    {
                        stype = 1;
                        // The polar origin is ExtensionReferencePoint mapped into user
                        // coordinates. Subscribers then receive stype 1 with x as the length, y as
                        // the angle in degrees and z as 0. The text is shown as length<angle, with
                        // the angle formatted by the document's angle units.
                        gPoint pt2 = BaseControl.ActiveDocument.World2UserMatrix.Transform(act.ExtensionReferencePoint);
                        double angle = Globals.GetAngle(pt2, pt1);
                        double length = pt1.Distance3D(pt2);
                        x = length;
                        y = Globals.RadiansToDegrees(angle);
                        z = 0;
                        coordText = BaseControl.ActiveDocument.lunits.FormatLength(length) + "<" + BaseControl.ActiveDocument.aunits.FormatAngle(angle);
                    }
                }
            }
            // Subscribers to ChangeCoord may replace coordText through the ref parameter before it is
            // shown.
            this.OnChangeCoord(stype, x, y, z, ref coordText);
            // FillCoordDisplay may still drop the text, for example when the status bar is hidden
            // or no render graphics exist.
            this.FillCoordDisplay(coordText);
        }

        void CoordDisplay_Click(object sender, EventArgs e)
        {
            this.DisplayPolarCoord = !this.DisplayPolarCoord;
        }

        /// <summary>
        /// Flips only the ON bit of SelectionPreview: XOR clears it when it is set, and OR sets it
        /// when it is clear. Every other preview flag is left unchanged. A missing document makes
        /// the click do nothing.
        /// </summary>
        void Spreview_Click(object sender, EventArgs e)
        {
            vdDocument vDoc = this.BaseControl.ActiveDocument;
            if (vDoc == null)
                return;

            if ((vDoc.GlobalRenderProperties.SelectionPreview & vdRenderGlobalProperties.SelectionPreviewFlags.ON) != 0)
                vDoc.GlobalRenderProperties.SelectionPreview = vDoc.GlobalRenderProperties.SelectionPreview ^ vdRenderGlobalProperties.SelectionPreviewFlags.ON;
            else
                vDoc.GlobalRenderProperties.SelectionPreview |= vdRenderGlobalProperties.SelectionPreviewFlags.ON;
            this.UpdateStatusBarButtonsText();

           
        }

        /// <summary>
        /// Switches the active layout between model and paper space. On a model layout the button
        /// is disabled by UpdateStatusBarButtonsText, so the click normally comes from a paper
        /// layout.
        /// </summary>
        void Paper_Click(object sender, EventArgs e)
        {
            if (BaseControl.ActiveDocument.ActiveLayOut.SpaceMode == VdConstSpaceMode.SPACEMOD_MODEL)
                BaseControl.ActiveDocument.ActiveLayOut.SpaceMode = VdConstSpaceMode.SPACEMOD_PAPER;
            else
                BaseControl.ActiveDocument.ActiveLayOut.SpaceMode = VdConstSpaceMode.SPACEMOD_MODEL;
            this.UpdateStatusBarButtonsText();
        }

        void Ortho_Click(object sender, EventArgs e)
        {
            BaseControl.ActiveDocument.OrthoMode = !BaseControl.ActiveDocument.OrthoMode;
            this.UpdateStatusBarButtonsText();
        }

        /// <summary>
        /// Object snap is switched off by setting the DISABLE bit, not by clearing modes. Toggling
        /// this bit leaves the chosen snap modes intact for when snapping is turned back on.
        /// </summary>
        void Osnap_Click(object sender, EventArgs e)
        {
            if ((BaseControl.ActiveDocument.osnapMode & MiviTro.Geometry.OsnapMode.DISABLE) == MiviTro.Geometry.OsnapMode.DISABLE)
                BaseControl.ActiveDocument.osnapMode ^= MiviTro.Geometry.OsnapMode.DISABLE;
            else
                BaseControl.ActiveDocument.osnapMode |= MiviTro.Geometry.OsnapMode.DISABLE;
            this.UpdateStatusBarButtonsText();
        }

        void Snap_Click(object sender, EventArgs e)
        {
            BaseControl.ActiveDocument.SnapMode = !BaseControl.ActiveDocument.SnapMode;
            this.UpdateStatusBarButtonsText();
        }

        /// <summary>
        /// Grid is the only toggle here that also calls Redraw after updating the captions.
        /// </summary>
        void Grid_Click(object sender, EventArgs e)
        {
            BaseControl.ActiveDocument.GridMode = !BaseControl.ActiveDocument.GridMode; this.UpdateStatusBarButtonsText();
            BaseControl.Redraw();
        }

        /// <summary>
        /// Commands are loaded before the menu. Any exception from either load is swallowed, so a
        /// missing or bad file leaves the control usable, just without commands or a menu.
        /// </summary>
        private void UpdateOnLoad()
		{
			try
			{
                this.LoadCommands();
                this.LoadMainMenu();
			}
			catch
			{
			}
		}

		protected override void OnLoad(EventArgs e)
		{
			base.OnLoad(e);
			this.UpdateOnLoad();
		}

        /// <summary>
        /// ReloadMainMenu unloads first so that LoadMenu's same-file check does not skip re-reading
        /// an unchanged Menu.txt. ReloadCommands unloads before loading commands again.
        /// </summary>
        public void ReloadMainMenu()
        {
            this.UnLoadMenu();
            this.LoadMainMenu();
        }
        public void ReloadCommands()
        {
            this.UnLoadCommands();
            this.LoadCommands();
        }

        public void LoadMainMenu()
        {
            if (this.LoadMenutxt == false) return;
            // The resource path is split back into a directory (forced to end with a separator)
            // and a file name because LoadMenu takes them separately. This method does not call
            // FindFile on the path itself.
            string strFile = MiviTro.Serialize.Activator.GetResourcesDirectory() + "Menu.txt";
            string strDir = MiviTro.Professional.Utilities.vdGlobals.GetDirectoryName(strFile);
            if (!strDir.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString(), StringComparison.CurrentCulture))
            {
                strDir += System.IO.Path.DirectorySeparatorChar.ToString();
            }
            string fileName = MiviTro.Professional.Utilities.vdGlobals.GetFileName(strFile);
            this.LoadMenu(strDir, fileName);

            // Reapplies the visibility last requested through SetStatusBarOption(Menu), so a
            // hidden menu stays hidden after a reload.
            this.ShowMenu(this.mShowMenu);
            return;
        }
        /// <summary>
        /// Requested menu visibility. GetStatusBarOption(Menu) reports this flag rather than the
        /// items' actual Visible state.
        /// </summary>
        bool mShowMenu = true;
        /// <summary>
        /// When menu items are on the strip, sets Visible on each item from the first menu item to
        /// the end. Menu items are always appended after the built-in status items, so those
        /// built-in items are untouched.
        /// </summary>
        public void ShowMenu(bool bShow)
        {
            int menuPosition = this.FindMenuFirstItem();
            if (menuPosition != -1)
            {
                for (int i = CommandStatusStrip.Items.Count - 1; i >= menuPosition; i--)
                {
                    CommandStatusStrip.Items[i].Visible = bShow;
                }
                return;
            }
            if (bShow)
            { 
                // With no menu on the strip, showing it goes through LoadMenu(path), which needs a
                // stored MenuFname and returns at once when that is empty.
                this.LoadMenu(MenuPathName);
            }
        }
        public void UnLoadCommands()
        {
            this.vdCommandLine.UnLoadCommands();
        }
        /// <summary>
        /// Removes the menu items from the last index down to the first menu item, so removals do
        /// not shift indices still to be visited. The stored names and the loaded flag are then
        /// cleared, which lets the next LoadMenu read the same file again.
        /// </summary>
        public void UnLoadMenu()
        {
            int menuPosition = this.FindMenuFirstItem();
            if (menuPosition != -1)
            {
                for (int i = CommandStatusStrip.Items.Count - 1; i >= menuPosition; i--)
                {
                    CommandStatusStrip.Items.RemoveAt(i);
                }
            }
            MenuPathName = "";
            MenuFname = "";
            FirstMenuName = "";
            IsMenuLoaded = false;
        }

        /// <summary>
        /// Builds the path of Commands.txt in the resources directory. If the active document's
        /// FindFile locates it, the found name is used instead. The path is then split into a
        /// directory ending in a separator and a file name for the command line. This needs
        /// BaseControl.ActiveDocument to be non-null.
        /// </summary>
        public bool LoadCommands()
        {
            if (this.LoadCommandstxt == false) return false;
            string strPath = MiviTro.Serialize.Activator.GetResourcesDirectory() + "Commands.txt";
            string fileName = strPath;
            if (BaseControl.ActiveDocument.FindFile(strPath, out fileName))
                strPath = fileName;
            string path = MiviTro.Professional.Utilities.vdGlobals.GetDirectoryName(strPath);
            if (!path.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString(), StringComparison.CurrentCulture))
            {
                path += System.IO.Path.DirectorySeparatorChar.ToString();
            }
            string fname = MiviTro.Professional.Utilities.vdGlobals.GetFileName(strPath);
            return this.vdCommandLine.LoadCommands(path, fname);
        }
        /// <summary>
        /// These overloads pass a caller-supplied location or an open reader straight to the
        /// command line, still subject to LoadCommandstxt.
        /// </summary>
        public bool LoadCommands(string path, string fname)
        {
            if (this.LoadCommandstxt == false) return false;
            return this.vdCommandLine.LoadCommands(path, fname);
        }
        public bool LoadCommands(StreamReader file)
        {
            if (this.LoadCommandstxt == false) return false;
            return this.vdCommandLine.LoadCommands(file);
        }

        /// <summary>
        /// Called by the builder strip for each button it creates, so every menu item, at any
        /// depth, routes its click to item_Click.
        /// </summary>
        void mMenusStrip_OnAddMenuButton(object sender, ToolStripItem item)
        {
            item.Click += new System.EventHandler(item_Click);
        }

        /// <summary>
        /// Closes every open drop-down on the status strip and gives focus to the drawing. It then
        /// posts the clicked item's Tag as the command text. Tag must be a string or null; a Tag of
        /// any other type makes the cast throw.
        /// </summary>
        void item_Click(object sender, System.EventArgs e)
        {

            for (int i = 0; i < CommandStatusStrip.Items.Count; i++)
            {
                ToolStripDropDownItem menu = this.CommandStatusStrip.Items[i] as ToolStripDropDownItem;
                if (menu != null)
                    menu.DropDown.Hide();
            }
            this.BaseControl.Focus();
            this.vdCommandLine.PostExecuteCommand((string)((System.Windows.Forms.ToolStripItem)(sender)).Tag);
            
        }

        /// <summary>
        /// Reloads the stored menu file from the given directory. Nothing happens when no file name
        /// is stored, for example after UnLoadMenu or after a stream load.
        /// </summary>
        [FileIOPermission(SecurityAction.Assert, AllLocalFiles = FileIOPermissionAccess.Read)]
        void LoadMenu(string path)
        {
            if (this.LoadMenutxt == false) return;
            if (MenuFname == "")
                return;
            this.LoadMenu(path, MenuFname);
        }
        /// <summary>
        /// Loads a menu file and appends its top-level items to the status strip. When path and
        /// filename both match the stored pair, ignoring case, the call returns without doing
        /// anything. Passing unloadMenu as false keeps menus already on the strip and appends the
        /// new ones after them.
        /// </summary>
        [FileIOPermission(SecurityAction.Assert, AllLocalFiles = FileIOPermissionAccess.Read)]
        public void LoadMenu(string path, string filename , bool unloadMenu = true)
        {
            if (this.LoadMenutxt == false) return; 
            if (string.Compare(path, MenuPathName, true) == 0 && string.Compare(filename, MenuFname, true) == 0)
                return;
            if (unloadMenu)
                UnLoadMenu();

            MenuFname = filename;
            MenuPathName = path;
            if (mMenusStrip != null)
            {
                // The old builder's handlers are removed before it is disposed and the same
                // handlers are added to the new one, so each menu load leaves a single
                // subscription per builder.
                mMenusStrip.OnAddMenuButton -= new MiviTro.Professional.Control.vdMenuStrip.AddMenuButtonDelegate(mMenusStrip_OnAddMenuButton);
                mMenusStrip.OnFileFind -= new MiviTro.Professional.Control.vdMenuStrip.FileFindEventHandler(mMenusStrip_OnFileFind);
                mMenusStrip.Dispose();
            }
            mMenusStrip = new MiviTro.Professional.Control.vdMenuStrip();
            mMenusStrip.OnAddMenuButton += new MiviTro.Professional.Control.vdMenuStrip.AddMenuButtonDelegate(mMenusStrip_OnAddMenuButton);
            mMenusStrip.OnFileFind += new vdMenuStrip.FileFindEventHandler(mMenusStrip_OnFileFind);

            // A failed CreateMenu raises a document error but does not stop the load; whatever
            // items the builder holds are still moved onto the strip.
            if (mMenusStrip.CreateMenu(MenuPathName, filename, ToolStripItemAlignment.Right) == false)
            {
                BaseControl.ActiveDocument.RaiseGenericError("CreateMenu", "Could not find Menu.txt");
            }
             CommandStatusStrip.ShowItemToolTips = false;
             if (mMenusStrip.Menu.Items.Count != 0)
             {
                 // FirstMenuName changes only when no current strip item matches it. When earlier
                 // menus are kept (unloadMenu false), the boundary therefore stays at the earliest
                 // menu, and ShowMenu and UnLoadMenu cover all the menus together.
                 if (this.FindMenuFirstItem() == -1)
                     FirstMenuName = mMenusStrip.Menu.Items[0].Text;
                 IsMenuLoaded = true;
             }

             
             // The items are copied to an array first because adding a ToolStripItem to another
             // ToolStrip removes it from its current owner's collection. Iterating the builder's
             // live collection while doing so would skip items.
             ToolStripItem[] it = new ToolStripItem[mMenusStrip.Menu.Items.Count];
             mMenusStrip.Menu.Items.CopyTo(it, 0);
            foreach (var item in it)
            {
                CommandStatusStrip.Items.Add(item);
            }

        }

        /// <summary>
        /// Returns the strip index of the first item whose Text exactly equals FirstMenuName. It
        /// returns -1 when no menu is loaded or no item matches. With the nine built-in items
        /// present, the first menu usually sits at index 9.
        /// </summary>
        private int FindMenuFirstItem()
        {
            if (IsMenuLoaded == false)
                return -1;
            int i = -1;
            int k = 0;
            foreach (ToolStripItem st in CommandStatusStrip.Items)
            {
                if (st.Text == FirstMenuName)
                {
                    i = k;
                    break;
                }
                k++;
            }

            return i;

        }

        /// <summary>
        /// Stream variant of the menu load; ImagesPath is passed to the builder along with the
        /// reader. It has no same-file check. It clears the stored path and name, so LoadMenu(path)
        /// and ShowMenu cannot rebuild a menu that came from a stream.
        /// </summary>
        public void LoadMenu(StreamReader file, string ImagesPath, bool unloadMenu = true)
        {
            if (this.LoadMenutxt == false) return; 
            if (unloadMenu)
                UnLoadMenu();
            MenuFname = "";
            MenuPathName = "";
            if (mMenusStrip != null)
            {
                mMenusStrip.OnAddMenuButton -= new MiviTro.Professional.Control.vdMenuStrip.AddMenuButtonDelegate(mMenusStrip_OnAddMenuButton);
                mMenusStrip.OnFileFind -= new MiviTro.Professional.Control.vdMenuStrip.FileFindEventHandler(mMenusStrip_OnFileFind);
                mMenusStrip.Dispose();
            }
            mMenusStrip = new MiviTro.Professional.Control.vdMenuStrip();
            mMenusStrip.OnAddMenuButton += new MiviTro.Professional.Control.vdMenuStrip.AddMenuButtonDelegate(mMenusStrip_OnAddMenuButton);
            mMenusStrip.OnFileFind += new vdMenuStrip.FileFindEventHandler(mMenusStrip_OnFileFind);

            if (mMenusStrip.CreateMenu(file, ToolStripItemAlignment.Right, ImagesPath) == false)
            {
                BaseControl.ActiveDocument.RaiseGenericError("CreateMenu", "Could not Load menu");
            }
            CommandStatusStrip.ShowItemToolTips = false;
            if (mMenusStrip.Menu.Items.Count != 0)
            {
                if (this.FindMenuFirstItem() == -1)
                    FirstMenuName = mMenusStrip.Menu.Items[0].Text;
                IsMenuLoaded = true;
            }


            ToolStripItem[] it = new ToolStripItem[mMenusStrip.Menu.Items.Count];
            mMenusStrip.Menu.Items.CopyTo(it, 0);
            foreach (var item in it)
            {
                CommandStatusStrip.Items.Add(item);
            }
        }

        /// <summary>
        /// Lets the builder resolve file names through the active document. success receives
        /// FindFile's result, and fileName is replaced only when the file was found.
        /// </summary>
        void mMenusStrip_OnFileFind(object sender, ref string fileName, ref bool success)
        {
            string newFname = fileName;
            if ((success = BaseControl.ActiveDocument.FindFile(fileName, out newFname)) == true)
                fileName = newFname;
        }


        /// <summary>
        /// stype is 0 for Cartesian x, y, z and 1 for polar, where x is the length, y is the angle
        /// in degrees and z is 0. A handler may assign NewString to replace the text that is
        /// displayed.
        /// </summary>
        public delegate void ChangeCoordEventHandler(short stype, double x, double y, double z , ref string NewString);

        public event ChangeCoordEventHandler ChangeCoord;

        /// <summary>
        /// Public, so callers can push coordinate text through the same subscribers. It does
        /// nothing when there are no handlers.
        /// </summary>
        public void OnChangeCoord(short stype, double x, double y, double z, ref string NewString)
        {
            if (ChangeCoord != null)
                ChangeCoord(stype, x, y, z, ref NewString);
        }


        /// <summary>
        /// Every handler in this control reaches the drawing and its ActiveDocument through this
        /// property, which forwards to the scrollable control's BaseControl.
        /// </summary>
        public MiviTro.Professional.Control.MiviTroBaseControl BaseControl
		{
			get
			{
                return vdScrollableControl.BaseControl;
			}
        }
        public vdScrollableControl.vdScrollableControl ScrollableControl
        {
            get
            {
                return this.vdScrollableControl;
            }
        }
        public vdPropertyGrid.vdPropertyGrid vdGrid
        {
            get
            {
                return this.vdPropertyGrid;
            }
        }
        public enum LayoutStyle
        {
            CommandLine = 1,
            PropertyGrid = 2,
            StatusBar = 3,
            LayoutTab = 4,
            HorizodalScroll = 5,
            VericalScroll = 6,
            LayoutPopupMenu = 7,
        }
        /// <summary>
        /// Shows or hides one part of the frame. The two split-container cases also adjust panel
        /// minimum sizes so a panel can collapse fully or reopen at a usable size. The other cases
        /// pass the flag to the scrollable control or the status panel.
        /// </summary>
        public void SetLayoutStyle(vdFramedControl.LayoutStyle style , bool enable)
		{
            switch (style)
            {
                case LayoutStyle.CommandLine:
                    if (enable == false)
                        this.splitContainer1.Panel2MinSize = 0;
                    else
                        this.splitContainer1.Panel2MinSize = 25;
                    // update is true only when the collapse state actually changes:
                    // Panel2Collapsed equals enable exactly when the panel is currently the
                    // opposite of the request. When the command line reappears, its height is
                    // reset to two history lines.
                    bool update = (this.splitContainer1.Panel2Collapsed == enable);
                    this.splitContainer1.Panel2Collapsed = !enable;
                    if (update)
                    {
                        if (!splitContainer1.Panel2Collapsed)
                            this.HistoryLines = 2;
                    }
                    break;
                case LayoutStyle.PropertyGrid:
                    if (enable == false)
                    {
                        splitContainer2.Panel1MinSize = 0;
                        // Clearing the grid's selected object when it is hidden stops it holding
                        // on to a document or selection it no longer displays.
                        this.vdPropertyGrid.SelectedObject = null;
                    }
                    else
                        splitContainer2.Panel1MinSize = 250;
                    // Same state-change test as for the command line. On reappearance the splitter
                    // is placed at 251, one pixel past the 250-pixel minimum set just above.
                    bool update2 = (splitContainer2.Panel1Collapsed == enable);
                    splitContainer2.Panel1Collapsed = !enable;
                    if (update2)
                    {
                        if (!splitContainer2.Panel1Collapsed)
                            splitContainer2.SplitterDistance = 251;
                    }
                    break;
                case LayoutStyle.StatusBar:
                    this.panel2.Visible = enable;
                    break;
                case LayoutStyle.LayoutTab:
                    vdScrollableControl.SetShowLayoutTab(enable);
                    break;
                case LayoutStyle.HorizodalScroll:
                    vdScrollableControl.SetShowHscroll(enable);
                    break;
                case LayoutStyle.VericalScroll:
                    vdScrollableControl.SetShowVscroll(enable);
                    break;
                case LayoutStyle.LayoutPopupMenu:
                    vdScrollableControl.ShowLayoutPopupMenu = enable;
                    break;
                default:
                    break;
            }
        }
        /// <summary>
        /// Reads back the same state that SetLayoutStyle sets; any value outside the enum returns
        /// true.
        /// </summary>
        public bool GetLayoutStyle(vdFramedControl.LayoutStyle style)
        {
            switch (style)
            {
                case LayoutStyle.CommandLine:
                    return !this.splitContainer1.Panel2Collapsed;
                case LayoutStyle.PropertyGrid:
                    return !this.splitContainer2.Panel1Collapsed;
                case LayoutStyle.StatusBar:
                    return this.panel2.Visible;
                case LayoutStyle.LayoutTab:
                    return vdScrollableControl.GetShowLayoutTab();
                case LayoutStyle.HorizodalScroll: 
                    return vdScrollableControl.GetShowHscroll();
                case LayoutStyle.VericalScroll:
                    return vdScrollableControl.GetShowVscroll();
                case LayoutStyle.LayoutPopupMenu:
                    return vdScrollableControl.ShowLayoutPopupMenu;
                default:
                    return true;
            }
        }

        /// <summary>
        /// Setting resizes the grid by diff and moves the splitter to the new width. The scrollable
        /// control gets the opposite change unless that would leave it 10 pixels wide or less. For
        /// example, from a 308-pixel grid, setting 300 gives diff -8, and the drawing grows by 8
        /// pixels.
        /// </summary>
        public uint PropertyGridWidth
        {
            get { return (uint)this.vdPropertyGrid.Width; }
            set
            {
                uint val = value ;
                this.SuspendLayout();
                int diff = (int)val  - this.vdPropertyGrid.Width;
                this.vdPropertyGrid.Width += diff;
                splitContainer2.SplitterDistance = (int)val;
                int width = vdScrollableControl.Width - diff;
                if (width > 10)
                    vdScrollableControl.Width = width;
                this.ResumeLayout(false);
            }
        }
        /// <summary>
        /// The getter divides the history box height by the font line height and truncates. For
        /// example, 62 pixels at 15 pixels per line reads as 4.
        /// </summary>
        public uint HistoryLines
        {
            get
            {
                float h = this.Font.GetHeight();
                return (uint)(vdCommandLine.History.Height / h);
            }
            set
            {
                this.SuspendLayout();
                float h = this.Font.GetHeight();
                // The target history height is value + 1 lines, and diff is the change needed.
                // With a 15-pixel font, value 3 aims at 60 pixels; from a 40-pixel history, the
                // command line grows by 20 and panel1 shrinks by 20.
                int diff = (int)((value + 1)* h) - vdCommandLine.History.Height;
                if (value == 0)
                {
                    // Zero lines shrinks the command line down to its input-line height and locks
                    // the splitter, so the history cannot be dragged open again until a non-zero
                    // value is set.
                    diff = -(vdCommandLine.Height - vdCommandLine.CommandLineHeight);
                    splitContainer1.IsSplitterFixed = true;
                }
                else
                {
                    splitContainer1.IsSplitterFixed = false ;
                }
                this.vdCommandLine.Height += diff;
                int height = panel1.Height - diff;
                // The splitter and panel1 are moved only while the drawing area stays taller than
                // one text line. Otherwise only the command line height changes.
                if (height > h)
                {
                    splitContainer1.SplitterDistance = height;
                    panel1.Height = height;
                }
                this.ResumeLayout(false);
            }
        }

        /// <summary>
        /// An empty grip selection puts the document itself back in the property grid; otherwise
        /// the selected grips' objects are shown.
        /// </summary>
        private void vDBaseControl_GripSelectionModified(object sender, vdLayout layout, vdSelection gripSelection)
        {
			if (gripSelection.Count == 0)
                FillPropertyGrid(BaseControl.ActiveDocument);
			else
				FillPropertyGrid(gripSelection);
        }

        /// <summary>
        /// Rebuilds every status button caption from the active document's current state, using
        /// localized text looked up in GlobalizedDictionary. It is called after each toggle and
        /// after document, layout and property changes.
        /// </summary>
        public void UpdateStatusBarButtonsText()
        {

            if (BaseControl.ActiveDocument.GridMode)
            {
                Grid.Text = GlobalizedDictionary.Dictionary["Grid ON"];
            }
            else
            {
                Grid.Text = GlobalizedDictionary.Dictionary["Grid OFF"];
            }
            if (BaseControl.ActiveDocument.SnapMode)
            {
                Snap.Text = GlobalizedDictionary.Dictionary["Snap ON"];
            }
            else
            {
                Snap.Text = GlobalizedDictionary.Dictionary["Snap OFF"];
            }
            if (BaseControl.ActiveDocument.OrthoMode)
            {
                Ortho.Text = GlobalizedDictionary.Dictionary["Ortho ON"];
            }
            else
            {
                Ortho.Text = GlobalizedDictionary.Dictionary["Ortho OFF"];
            }
            if ((BaseControl.ActiveDocument.osnapMode & MiviTro.Geometry.OsnapMode.DISABLE) == MiviTro.Geometry.OsnapMode.DISABLE)
            {
                Osnap.Text = GlobalizedDictionary.Dictionary["Osnap OFF"];
            }
            else
            {
                Osnap.Text = GlobalizedDictionary.Dictionary["Osnap ON"];
            }
            // A model layout always reads MODEL, whatever its SpaceMode, and its Paper button is
            // disabled. Only paper layouts can switch between MODEL and PAPER.
            if (BaseControl.ActiveDocument.ActiveLayOut.SpaceMode == VdConstSpaceMode.SPACEMOD_MODEL ||
                BaseControl.ActiveDocument.ActiveLayOut.IsModel )
                Paper.Text = GlobalizedDictionary.Dictionary["MODEL"];
            else
                Paper.Text = GlobalizedDictionary.Dictionary["PAPER"];

            if (BaseControl.ActiveDocument.ActiveLayOut.IsModel)
                this.Paper.Enabled = false;
            else
                this.Paper.Enabled = true;

            // The caption follows only the ON bit of SelectionPreview, the same bit Spreview_Click
            // toggles.
            if ((BaseControl.ActiveDocument.GlobalRenderProperties.SelectionPreview & vdRenderGlobalProperties.SelectionPreviewFlags.ON) == 0)
                Spreview.Text = GlobalizedDictionary.Dictionary["SPreview OFF"];
            else
                Spreview.Text = GlobalizedDictionary.Dictionary["SPreview ON"];
        }

        /// <summary>
        /// After a layout switch, shows the new layout's grip selection when it has one and the
        /// document otherwise. It then refreshes the captions, because space mode is per layout,
        /// and refreshes the drawing.
        /// </summary>
        private void vDBaseControl_ActionLayoutActivated(object sender, vdLayout deactivated, vdLayout activated)
        {
            vdSelection gripSelection = BaseControl.ActiveDocument.GetGripSelection();
            if (gripSelection != null && gripSelection.Count > 0)
				FillPropertyGrid(gripSelection);
			else
                FillPropertyGrid(BaseControl.ActiveDocument);
            this.UpdateStatusBarButtonsText();
            BaseControl.ReFresh();
        }
        private void vDBaseControl_AfterModifyObject(object sender, string propertyname)
        {
            // Only these exact, case-sensitive property names refresh the captions; changes to any
            // other property are ignored here.
            if (propertyname == "GridMode" || propertyname == "SnapMode" || propertyname == "OrthoMode" || propertyname == "osnapMode" || propertyname == "SpaceMode" || propertyname == "ActiveLayOut" || propertyname == "ActiveViewPort")
            {
                this.UpdateStatusBarButtonsText();
                return;
            }
        }
        /// <summary>
        /// A new or opened document becomes the property grid's object and the command line's
        /// target, and the captions are rebuilt from its modes.
        /// </summary>
        private void vDBaseControl_AfterNewDocument(object sender)
        {
            FillPropertyGrid(BaseControl.ActiveDocument);
            vdCommandLine.SelectDocument(BaseControl.ActiveDocument);
            this.UpdateStatusBarButtonsText();
        }
        private void vDBaseControl_AfterOpenDocument(object sender)
        {
            FillPropertyGrid(BaseControl.ActiveDocument);
            vdCommandLine.SelectDocument(BaseControl.ActiveDocument);
            this.UpdateStatusBarButtonsText();
        }
        void vDBaseControl_MouseMoveAfter(MouseEventArgs e) 
        {
        }
		/// <summary>
		/// percent is cast from long to short, which wraps values outside the short range; for
		/// example, 70000 becomes 4464. FillProgressBar then clamps the result to 0..100.
		/// </summary>
		void vDBaseControl_Progress(object sender, long percent, string jobDescription)
		{
			FillProgressBar((short)percent, jobDescription);
		}
        /// <summary>
        /// Handles key presses only when Kernel32.IsWindowsPlatform is false; the Windows path goes
        /// through vDBaseControl_vdKeyDown. The key is forwarded only while an overall active
        /// action exists and accepts key events.
        /// </summary>
        void BaseControl_vdKeyPress(System.Windows.Forms.KeyPressEventArgs e, ref bool cancel)
         {
             if (Kernel32.IsWindowsPlatform)
                 return;
            BaseAction action = BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveAction;
            if (action == null)
                return ;
            if (!action.SendKeyEvents)
                return ;

             this.vdCommandLine.SendKeyPress(e);
         }
        /// <summary>
        /// Windows-only counterpart of BaseControl_vdKeyPress. It also requires the command line to
        /// be visible before a key is forwarded.
        /// </summary>
        private void vDBaseControl_vdKeyDown(System.Windows.Forms.KeyEventArgs e, ref bool cancel)
        {

            if (!Kernel32.IsWindowsPlatform)
                return;

            BaseAction action = BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveAction;
            if (action == null)
                return;
            if (!action.SendKeyEvents)
                return;

            if (!vdCommandLine.Visible)
                return;

            // The message is addressed to the command line's window handle, with the key code in
            // WParam, so the command line treats it as a key pressed in its own box.
            System.Windows.Forms.Message message = new Message();
            message.HWnd = vdCommandLine.Handle;
            message.Msg = 0x0100;
            message.WParam = (IntPtr)(int)e.KeyCode;
            // Up and Down stop here and are never passed to the command line.
            if(e.KeyCode == Keys.Up || e.KeyCode == Keys.Down)
                return;
            vdCommandLine.vdProcessKeyMessage(ref message);
            // A Result of 1 means the command line consumed the key. SuppressKeyPress then
            // prevents the same keystroke from also arriving as a character.
            if (((int)message.Result) == 1)
                e.SuppressKeyPress = true;
        }
		/// <summary>
		/// Matches single options only; All or any combined value falls through and returns false.
		/// Menu reports the requested flag, while the other options report the item's current
		/// Visible.
		/// </summary>
		public bool GetStatusBarOption(vdFramedControl.StatusBarOptions option)
		{
            switch (option )
            {
                    case StatusBarOptions.ProgressBar:
                    return ProgressBar.Visible;
                    case StatusBarOptions.GridButton:
                    return Grid.Visible;
                    case StatusBarOptions.SnapButton:
                    return Snap.Visible;
                    case StatusBarOptions.OsnapButton:
                    return Osnap.Visible;
                    case StatusBarOptions.OrthoButton:
                    return Ortho.Visible;
                    case StatusBarOptions.Menu:
                    return mShowMenu;
                    case StatusBarOptions.Paper:
                    return Paper.Visible;
                    case StatusBarOptions.Spreview: 
                    return Spreview.Visible;
            }
            return false;
		}
		/// <summary>
		/// Treats option as a bit set, so one call can apply value to several items. For example,
		/// GridButton | SnapButton (0x6) shows or hides both buttons, and All applies it to all
		/// eight. For Menu, the flag is stored and then applied through ShowMenu.
		/// </summary>
		public void SetStatusBarOption(vdFramedControl.StatusBarOptions option, bool value)
		{
            if ((option & StatusBarOptions.ProgressBar) == StatusBarOptions.ProgressBar)
				ProgressBar.Visible = value;

            if ((option & StatusBarOptions.GridButton) == StatusBarOptions.GridButton)
                Grid.Visible = value;
            if ((option & StatusBarOptions.SnapButton) == StatusBarOptions.SnapButton)
                Snap.Visible = value;
            if ((option & StatusBarOptions.OsnapButton) == StatusBarOptions.OsnapButton)
                Osnap.Visible = value;
            if ((option & StatusBarOptions.OrthoButton) == StatusBarOptions.OrthoButton)
                Ortho.Visible = value;
            if ((option & StatusBarOptions.Menu) == StatusBarOptions.Menu)
            {
                mShowMenu = value;
                this.ShowMenu(mShowMenu);
            }

            if ((option & StatusBarOptions.Paper) == StatusBarOptions.Paper)
                Paper.Visible = value;

            if ((option & StatusBarOptions.Spreview) == StatusBarOptions.Spreview)
                Spreview.Visible = value;
		}

        /// <summary>
        /// Writes the coordinate text only while the status bar is visible and the active action
        /// render has a Graphics object to measure with.
        /// </summary>
        private void FillCoordDisplay(string str)
        {
          
            if (!this.GetLayoutStyle(LayoutStyle.StatusBar))
                return;

            if (BaseControl.ActiveDocument == null)
                return;
            System.Drawing.Graphics gr = BaseControl.ActiveDocument.ActiveActionRender.graphics;
            if (gr == null)
                return;
            // The label grows to 1.2 times the measured text width whenever the text does not fit,
            // and it never shrinks. For example, text measuring 250 pixels in a 200-pixel label
            // makes it 300 pixels wide.
            Size siz = gr.MeasureString(str, this.CoordDisplay.Font).ToSize();
            if (siz.Width > CoordDisplay.Size.Width)
            {
                this.CoordDisplay.Size = new System.Drawing.Size((int)(siz.Width * 1.2), this.CoordDisplay.Size.Height);
            }
            CoordDisplay.Text = str;
            this.CommandStatusStrip.Refresh();
        }
		
        private void FillProgressBar(short percent, string operation)
        {
            if (!this.GetLayoutStyle(LayoutStyle.StatusBar))
                return;

            if (GetStatusBarOption(StatusBarOptions.ProgressBar) == false)
                return ;

            // Clamps the value to the progress bar's default 0..100 range; for example, 150 shows
            // as 100 and -5 shows as 0.
            int val = Math.Max((int)percent, 0);
            val = Math.Min(val, 100);

            ProgressBar.Value = val;
        }

		// fille the property grid with the selected object to show it's properties
		private void FillPropertyGrid(object obj)
		{
            // Every property grid update in this control goes through here; the object can be the
            // document or a grip selection.
            this.vdPropertyGrid.SelectedObject = obj;
		}

		/// <summary>
		/// Does nothing unless the document is modified and the user answers Yes. An unnamed
		/// document asks for a file name and save version through the document's dialog, and a null
		/// name cancels the save. Named documents keep their current version.
		/// </summary>
		private void OnSaveModified()
		{
			if (BaseControl.ActiveDocument.IsModified == false)
				return;
            if (MessageBox.Show(GlobalizedDictionary.Dictionary["Save Changes?"], "", MessageBoxButtons.YesNo) == DialogResult.No)
                return;
            string name = BaseControl.ActiveDocument.FileName ;
            string version = BaseControl.ActiveDocument.Version;
            if (BaseControl.ActiveDocument.FileName == "")
            {
                name = BaseControl.ActiveDocument.GetSaveFileNameDlg(BaseControl.ActiveDocument.FileName, out version);
                if (name == null)
                    return;
            }
            BaseControl.ActiveDocument.Version = version;
            BaseControl.ActiveDocument.SaveAs(name);

		}
		protected override bool ProcessCmdKey(ref System.Windows.Forms.Message msg, System.Windows.Forms.Keys keyData)
		{
			return base.ProcessCmdKey(ref msg, keyData);
		}

		/// <summary>
		/// Passes focus on to the scrollable drawing control, so keyboard input reaches the drawing
		/// rather than the frame.
		/// </summary>
		protected override void OnGotFocus(EventArgs e)
		{
			base.OnGotFocus (e);
            this.vdScrollableControl.Focus();
		}
        /// <summary>
        /// Releases the license, the designer components and the current menu builder. It then lets
        /// the base class dispose the child controls.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
           if ( disposing )
           {
               if ( license != null )
               {
                   license.Dispose();
                   license = null;
               }
               if ( components != null )
               {
                   components.Dispose();
                   components = null;
               }
               if (mMenusStrip != null)
                {
                    mMenusStrip.Dispose();
                }
                mMenusStrip = null;
           }
           
           base.Dispose(disposing);
        }

        /// <summary>
        /// One bit per status item, so values combine for SetStatusBarOption. All (0xff) is the
        /// union of the eight bits.
        /// </summary>
        [Flags]
        public enum StatusBarOptions
        {
            ProgressBar = 0x1,
            GridButton = 0x2,
            SnapButton = 0x4,
            OsnapButton = 0x8,
            OrthoButton = 0x10,
            Menu = 0x20,
            Paper = 0x40,
            Spreview = 0x80,
            All = 0xff,
        }
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private ToolStripProgressBar ProgressBar;
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private ToolStripLabel CoordDisplay;
        /// <summary>
        /// Status strip holding the fixed items in designer order; loaded menu items are appended
        /// after them at run time.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private ToolStrip CommandStatusStrip;

        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)] private Panel panel2;
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)] private SplitContainer splitContainer1; 
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)] private Panel panel1;
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)] private System.Windows.Forms.Panel panel3;
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)] private System.Windows.Forms.SplitContainer splitContainer2;

        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private vdPropertyGrid.vdPropertyGrid vdPropertyGrid;
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private MiviTro.Professional.vdCommandLine.vdCommandLine vdCommandLine;

        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private System.Windows.Forms.ToolStripButton Snap;
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private System.Windows.Forms.ToolStripButton Grid;
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private System.Windows.Forms.ToolStripButton Ortho;
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private System.Windows.Forms.ToolStripButton Osnap;
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private System.Windows.Forms.ToolStripButton Paper;
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private ToolStripSeparator toolStripSeparator1;
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private vdScrollableControl.vdScrollableControl vdScrollableControl;

        /// <summary>
        /// Designer layout, from outside in: panel2 is docked at the bottom with the status strip.
        /// splitContainer1 fills the rest, with the drawing area on top and the command line in its
        /// fixed bottom panel. The drawing area nests panel1, panel3 and splitContainer2, whose
        /// fixed left panel holds the property grid and whose right panel holds the scrollable
        /// drawing control.
        /// </summary>
        private void InitializeComponent()
        {
            this.ProgressBar = new System.Windows.Forms.ToolStripProgressBar();
            this.CoordDisplay = new System.Windows.Forms.ToolStripLabel();
            this.CommandStatusStrip = new System.Windows.Forms.ToolStrip();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.Paper = new System.Windows.Forms.ToolStripButton();
            this.Snap = new System.Windows.Forms.ToolStripButton();
            this.Grid = new System.Windows.Forms.ToolStripButton();
            this.Ortho = new System.Windows.Forms.ToolStripButton();
            this.Osnap = new System.Windows.Forms.ToolStripButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.splitContainer2 = new System.Windows.Forms.SplitContainer();
            this.Spreview = new System.Windows.Forms.ToolStripButton();
            this.vdPropertyGrid = new vdPropertyGrid.vdPropertyGrid();
            this.vdScrollableControl = new vdScrollableControl.vdScrollableControl();
            this.vdCommandLine = new MiviTro.Professional.vdCommandLine.vdCommandLine();
            this.CommandStatusStrip.SuspendLayout();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).BeginInit();
            this.splitContainer2.Panel1.SuspendLayout();
            this.splitContainer2.Panel2.SuspendLayout();
            this.splitContainer2.SuspendLayout();
            this.SuspendLayout();
            // 
            // ProgressBar
            // 
            this.ProgressBar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right;
            this.ProgressBar.BackColor = System.Drawing.SystemColors.Control;
            this.ProgressBar.Margin = new System.Windows.Forms.Padding(0);
            this.ProgressBar.Name = "ProgressBar";
            this.ProgressBar.Size = new System.Drawing.Size(180, 42);
            // 
            // CoordDisplay
            // 
            this.CoordDisplay.AutoSize = false;
            this.CoordDisplay.AutoToolTip = true;
            this.CoordDisplay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.CoordDisplay.Margin = new System.Windows.Forms.Padding(0);
            this.CoordDisplay.Name = "CoordDisplay";
            this.CoordDisplay.Size = new System.Drawing.Size(200, 33);
            this.CoordDisplay.Text = "CoordDisplay";
            this.CoordDisplay.ToolTipText = "CoordDisplay";
            // 
            // CommandStatusStrip
            // 
            this.CommandStatusStrip.Dock = System.Windows.Forms.DockStyle.Fill;
            this.CommandStatusStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.CommandStatusStrip.ImageScalingSize = new System.Drawing.Size(24, 24);
            this.CommandStatusStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.CoordDisplay,
            this.toolStripSeparator1,
            this.ProgressBar,
            this.Paper,
            this.Snap,
            this.Grid,
            this.Ortho,
            this.Osnap,
            this.Spreview});
            this.CommandStatusStrip.Location = new System.Drawing.Point(0, 0);
            this.CommandStatusStrip.Name = "CommandStatusStrip";
            this.CommandStatusStrip.ShowItemToolTips = false;
            this.CommandStatusStrip.Size = new System.Drawing.Size(2064, 42);
            this.CommandStatusStrip.TabIndex = 9;
            this.CommandStatusStrip.Text = "CommandStatusStrip";
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 42);
            // 
            // Paper
            // 
            this.Paper.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Paper.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Paper.Margin = new System.Windows.Forms.Padding(0);
            this.Paper.Name = "Paper";
            this.Paper.Size = new System.Drawing.Size(60, 42);
            this.Paper.Text = "Paper";
            // 
            // Snap
            // 
            this.Snap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Snap.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Snap.Margin = new System.Windows.Forms.Padding(0);
            this.Snap.Name = "Snap";
            this.Snap.Size = new System.Drawing.Size(93, 42);
            this.Snap.Text = "Snap OFF";
            // 
            // Grid
            // 
            this.Grid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Grid.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Grid.Margin = new System.Windows.Forms.Padding(0);
            this.Grid.Name = "Grid";
            this.Grid.Size = new System.Drawing.Size(86, 42);
            this.Grid.Text = "Grid OFF";
            // 
            // Ortho
            // 
            this.Ortho.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Ortho.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Ortho.Margin = new System.Windows.Forms.Padding(0);
            this.Ortho.Name = "Ortho";
            this.Ortho.Size = new System.Drawing.Size(100, 42);
            this.Ortho.Text = "Ortho OFF";
            // 
            // Osnap
            // 
            this.Osnap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Osnap.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Osnap.Margin = new System.Windows.Forms.Padding(0);
            this.Osnap.Name = "Osnap";
            this.Osnap.Size = new System.Drawing.Size(105, 42);
            this.Osnap.Text = "Osnap OFF";
            // 
            // panel2
            // 
            this.panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel2.Controls.Add(this.CommandStatusStrip);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel2.Location = new System.Drawing.Point(0, 724);
            this.panel2.Margin = new System.Windows.Forms.Padding(2);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(2066, 44);
            this.panel2.TabIndex = 10;
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.panel1);
            this.splitContainer1.Panel1MinSize = 5;
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.vdCommandLine);
            this.splitContainer1.Panel2MinSize = 22;
            this.splitContainer1.Size = new System.Drawing.Size(2066, 724);
            this.splitContainer1.SplitterDistance = 650;
            this.splitContainer1.SplitterWidth = 6;
            this.splitContainer1.TabIndex = 11;
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.SystemColors.Control;
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(2066, 650);
            this.panel1.TabIndex = 10;
            // 
            // panel3
            // 
            this.panel3.BackColor = System.Drawing.SystemColors.Desktop;
            this.panel3.Controls.Add(this.splitContainer2);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(2066, 650);
            this.panel3.TabIndex = 0;
            // 
            // splitContainer2
            // 
            this.splitContainer2.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer2.Location = new System.Drawing.Point(0, 0);
            this.splitContainer2.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.splitContainer2.Name = "splitContainer2";
            // 
            // splitContainer2.Panel1
            // 
            this.splitContainer2.Panel1.Controls.Add(this.vdPropertyGrid);
            this.splitContainer2.Panel1MinSize = 250;
            // 
            // splitContainer2.Panel2
            // 
            this.splitContainer2.Panel2.Controls.Add(this.vdScrollableControl);
            this.splitContainer2.Panel2MinSize = 5;
            this.splitContainer2.Size = new System.Drawing.Size(2066, 650);
            this.splitContainer2.SplitterDistance = 308;
            this.splitContainer2.SplitterWidth = 6;
            this.splitContainer2.TabIndex = 1;
            // 
            // Spreview
            // 
            this.Spreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Spreview.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Spreview.Margin = new System.Windows.Forms.Padding(0);
            this.Spreview.Name = "Spreview";
            this.Spreview.Size = new System.Drawing.Size(123, 42);
            this.Spreview.Text = "SPreview OFF";
            // 
            // vdPropertyGrid
            // 
            this.vdPropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.vdPropertyGrid.Location = new System.Drawing.Point(0, 0);
            this.vdPropertyGrid.Margin = new System.Windows.Forms.Padding(4, 6, 4, 6);
            this.vdPropertyGrid.MaxSelectedObjectDisplay = 0;
            this.vdPropertyGrid.Name = "vdPropertyGrid";
            this.vdPropertyGrid.ReadOnly = false;
            this.vdPropertyGrid.SelectedObject = new object[] {
        new object[] {
            new object[] {
                new object[] {
                    new object[] {
                        new object[] {
                            new object[] {
                                new object[] {
                                    new object[] {
                                        new object[0]}}}}}}}}};
            this.vdPropertyGrid.ShowSelectedItemComboBox = true;
            this.vdPropertyGrid.ShowSingleFiguresinComboBox = true;
            this.vdPropertyGrid.Size = new System.Drawing.Size(308, 650);
            this.vdPropertyGrid.TabIndex = 0;
            this.vdPropertyGrid.UseGroupItems = true;
            // 
            // vdScrollableControl
            // 
            this.vdScrollableControl.AllowDrop = true;
            this.vdScrollableControl.BackColor = System.Drawing.SystemColors.Control;
            this.vdScrollableControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.vdScrollableControl.Location = new System.Drawing.Point(0, 0);
            this.vdScrollableControl.Margin = new System.Windows.Forms.Padding(4, 6, 4, 6);
            this.vdScrollableControl.Name = "vdScrollableControl";
            this.vdScrollableControl.ShowLayoutPopupMenu = true;
            this.vdScrollableControl.Size = new System.Drawing.Size(1752, 650);
            this.vdScrollableControl.TabIndex = 0;
            // 
            // vdCommandLine
            // 
            this.vdCommandLine.AccessibleRole = System.Windows.Forms.AccessibleRole.Text;
            this.vdCommandLine.Dock = System.Windows.Forms.DockStyle.Fill;
            this.vdCommandLine.EnablePopupForm = true;
            this.vdCommandLine.Location = new System.Drawing.Point(0, 0);
            this.vdCommandLine.Margin = new System.Windows.Forms.Padding(4, 6, 4, 6);
            this.vdCommandLine.MaxNumberOfCommandsShown = 10;
            this.vdCommandLine.Name = "vdCommandLine";
            this.vdCommandLine.PopupBackColor = System.Drawing.Color.White;
            this.vdCommandLine.PopupFormCenterText = false;
            this.vdCommandLine.PopupFormFont = new System.Drawing.Font("Microsoft Sans Serif", 12F);
            this.vdCommandLine.PopupFormIconSize = 24;
            this.vdCommandLine.PopupFormShowBelow = false;
            this.vdCommandLine.PopupFormShowIcons = true;
            this.vdCommandLine.PopupFormWidth = 250;
            this.vdCommandLine.PopuphighlightColor = System.Drawing.SystemColors.Highlight;
            this.vdCommandLine.ProcessKeyMessages = true;
            this.vdCommandLine.ShowPopupFormPerigram = true;
            this.vdCommandLine.Size = new System.Drawing.Size(2066, 68);
            this.vdCommandLine.TabIndex = 0;
            this.vdCommandLine.UserTextString = "";
            // 
            // vdFramedControl
            // 
            this.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane;
            this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 20F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.panel2);
            this.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.Name = "vdFramedControl";
            this.Size = new System.Drawing.Size(2066, 768);
            this.CommandStatusStrip.ResumeLayout(false);
            this.CommandStatusStrip.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.splitContainer2.Panel1.ResumeLayout(false);
            this.splitContainer2.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).EndInit();
            this.splitContainer2.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        /// <summary>
        /// Created in InitializeComponent and placed last among the built-in status items; its
        /// click handler is attached in the constructor.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        private System.Windows.Forms.ToolStripButton Spreview;
    }
}
