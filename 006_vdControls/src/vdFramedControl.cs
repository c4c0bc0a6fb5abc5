/*
 * Hosts a drawing control (inside a scrollable control), a property grid and a command line in one
 * user control, with a bottom tool strip that shows coordinates, a progress bar, mode buttons and
 * an optional menu. Two split containers lay these out: splitContainer1 stacks the drawing area
 * over the command line, and splitContainer2 puts the property grid to the left of the scrollable
 * control. The constructor hooks the base control's document, layout, selection, key and progress
 * events, so the grid, status buttons and coordinate label follow the active document. On load,
 * commands and then the menu are read from text files. Menu items are appended after the fixed
 * status items, so showing, hiding and unloading the menu act on the tail of the strip, starting
 * at the first menu item's text.
 */
using System;
using System.Security.Permissions;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;
using System.Xml.Serialization;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Generics;
using MiviTro.Exceptions;
using MiviTro.Professional.Control;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Components;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.ExceptionHandlers;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.dCollections;
using MiviTro.Professional.Attributes;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Const;
using MiviTro.Actions;
using MiviTro.Professional.vdCommandLine;
using vdPropertyGrid;
using vdScrollableControl;

namespace vdControls
{
	/// <summary>
	/// vdFramedControl is a designer who offers to the user an environment with MiviTro control, Status Bar, and command Line.
	/// </summary>
	[ System.Drawing.ToolboxBitmap(typeof(MiviTro.Professional.Resources.toolboximage), "vdFramedControl" ) ]
	[ UIPermission( SecurityAction.Assert, Window=UIPermissionWindow.AllWindows)]
	[ PermissionSet( SecurityAction.Assert, Name="FullTrust" ) ]
	public sealed class vdFramedControl : System.Windows.Forms.UserControl
	{
		/// <summary>
		/// Set only when a loaded menu had at least one item; ShowMenu and UnLoadMenu skip their
		/// search of the strip while it is false.
		/// </summary>
		private bool IsMenuLoaded = false;
		/// <summary>
		/// Result of LicManager.Validate in the constructor; disposed in Dispose.
		/// </summary>
		private System.ComponentModel.License license;
		private System.ComponentModel.IContainer components;
		
		/// <summary>
		/// Selects which part of the frame SetLayoutStyle and GetLayoutStyle act on; the values are
		/// not flags and are handled one at a time.
		/// </summary>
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
		/// Bit flags: SetStatusBarOption accepts any combination, while GetStatusBarOption only
		/// recognizes single values, so a combination such as All (0x7F, the sum 1+2+4+8+16+32+64)
		/// reads as false.
		/// </summary>
		[Flags]
		public enum StatusBarOptions
		{
			ProgressBar = 0x1,
			GridButton = 0x2,
			SnapButton = 0x4,
			OsnapButton = 8,
			OrthoButton = 16,
			Menu = 32,
			Paper = 64,
			All = 0x7F,
		}

		/// <summary>
		/// Exposes the command line child that InitializeComponent creates.
		/// </summary>
		[Browsable(false)]
		public MiviTro.Professional.vdCommandLine.vdCommandLine CommandLine
		{
			get { return vdCommandLine; }
		}

		/// <summary>
		/// Gets and Sets the background color.
		/// </summary>
		[Browsable(false)]
		public override System.Drawing.Color BackColor
		{
			// These overrides only forward to the base; they exist to carry Browsable(false),
			// which hides the property from the designer's property window.
			get
			{
				return base.BackColor;
			}
			set
			{
				base.BackColor = value;
			}
		}

		/// <summary>
		/// Gets and Sets the background image displayed in the control.
		/// </summary>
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


		/// <summary>
		/// Gets and Sets the background image layout as defined in the ImageLayout enumeration.
		/// </summary>
		[Browsable(false)]
		public override System.Windows.Forms.ImageLayout BackgroundImageLayout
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
		public override System.Drawing.Font Font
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
		public override System.Drawing.Color ForeColor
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
		/// Read on each action mouse move: when true and the action is waiting for a distance, the
		/// coordinate label shows distance&lt;angle instead of x , y , z. Clicking the label
		/// toggles it.
		/// </summary>
		bool mDisplayPolarCoord = false;
		public bool DisplayPolarCoord
		{
			get {return mDisplayPolarCoord; }
			set { mDisplayPolarCoord = value; }
		}

		/// <summary>
		/// Gets the instance of the vdBase control of this  TheFramedControl class instance.
		/// </summary>
		public MiviTro.Professional.Control.MiviTroBaseControl BaseControl
		{
			// Read from the scrollable control on each access rather than cached.
			get { return vdScrollableControl.BaseControl;}
		}

		public vdScrollableControl.vdScrollableControl ScrollableControl
		{
			get { return this.vdScrollableControl; }
		}

		public vdPropertyGrid.vdPropertyGrid vdGrid
		{
			get	{	return this.vdPropertyGrid;	}
		}

		/// <param name="style">The LayoutStyle enumeration.</param>
		/// <param name="enable">True to enable the style, false otherwise.</param> 
		public void SetLayoutStyle(LayoutStyle style, bool enable)
		{
			switch (style)
			{
				case LayoutStyle.CommandLine:
					// Panel2 holds the command line; its minimum size drops to 0 before it
					// collapses and rises to 25 when it is shown.
					if (enable==false)
					{
						this.splitContainer1.Panel2MinSize = 0;
					}
					else
					{
						this.splitContainer1.Panel2MinSize = 25;
					}
					// True only when the collapsed state is about to change, so a command line
					// going from hidden to shown is resized to two history lines, while one
					// already shown keeps its height.
					bool dummy = splitContainer1.Panel2Collapsed != !enable;
					splitContainer1.Panel2Collapsed = !enable;
					if (dummy && !splitContainer1.Panel2Collapsed)
					{
						HistoryLines = 2;
					}
					break;
				case LayoutStyle.PropertyGrid:
					if (enable==false)
					{
						this.splitContainer2.Panel1MinSize = 0;
						// Hiding the property grid also clears its selected object.
						vdPropertyGrid.SelectedObject = null;
					}
					else
					{
						this.splitContainer2.Panel1MinSize = 250;
					}
					// Same pattern as the command line: when the grid goes from collapsed to
					// visible, the splitter is placed at 251, one pixel past the 250 minimum.
					bool dd= splitContainer2.Panel1Collapsed != !enable;
					splitContainer2.Panel1Collapsed = !enable;
					if (dd && !splitContainer2.Panel1Collapsed)
					{
						this.splitContainer2.SplitterDistance = 251;
					}
					break;
				case LayoutStyle.StatusBar:
					// GetLayoutStyle reports this panel's visibility for StatusBar, and
					// FillCoordDisplay and FillProgressBar do nothing while it is hidden.
					panel2.Visible = enable;
					break;
				case LayoutStyle.LayoutTab:
					// The remaining styles are forwarded to the scrollable control.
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
			}
		}

		/// <param name="style">The LayoutStyle enumeration.</param>
		public bool GetLayoutStyle(LayoutStyle style)
		{
			switch (style)
			{
				case LayoutStyle.CommandLine:
					return !splitContainer1.Panel2Collapsed;
				case LayoutStyle.PropertyGrid:
					return !splitContainer2.Panel1Collapsed;
				case LayoutStyle.StatusBar:
					return panel2.Visible;
				case LayoutStyle.LayoutTab:
					return vdScrollableControl.GetShowLayoutTab();
				case LayoutStyle.HorizodalScroll:
					return vdScrollableControl.GetShowHscroll();
				case LayoutStyle.VericalScroll:
					return vdScrollableControl.GetShowVscroll();
				case LayoutStyle.LayoutPopupMenu:
					return vdScrollableControl.ShowLayoutPopupMenu;
				// Values outside the enumeration report true.
				default:
					return true;
			}
		}

		/// <summary>
		/// Raised from OnChangeCoord before the coordinate label is updated; handlers get the text
		/// by ref and may replace it.
		/// </summary>
		public event ChangeCoordEventHandler ChangeCoord;
		public uint PropertyGridWidth
		{
			get { return (uint)(vdPropertyGrid.Width); }
			set 
			{ 
				uint newVal = value;
				this.SuspendLayout();
				// Example: with the grid 308 wide, a value of 300 gives dif -8; the grid becomes
				// 300, the splitter moves to 300 and the scrollable control grows by 8. The new
				// scrollable width is applied only when it stays above 10 pixels.
				int dif = (int)newVal- vdPropertyGrid.Width;
				vdPropertyGrid.Width += dif;
				splitContainer2.SplitterDistance = (int)newVal;
				int newd = vdScrollableControl.Width - dif;
				if (newd > 10)
					vdScrollableControl.Width = newd;
				// ResumeLayout(false) resumes without forcing an immediate layout pass.
				this.ResumeLayout(false);
			}
		}
		public uint HistoryLines
		{
			get
			{
				// Line height comes from this control's font, so the count is the history pane
				// height divided by that height, truncated: 45 pixels at 13 per line gives 3.
				float h = (this.Font.GetHeight());
				return (uint)(CommandLine.History.Height /h );
			}
			set
			{
				uint numLines = value ;
				this.SuspendLayout();
				float h = (this.Font.GetHeight());
				// One line more than asked is reserved: 3 lines at 13 pixels give 52 pixels, and
				// dif is that value minus the current history height.
				int newcommdheight =(int)((float)(numLines + 1) * h);
				int dif = newcommdheight - this.CommandLine.History.Height;
				// Zero lines shrinks the command line down to its input row (CommandLineHeight)
				// and locks the splitter; any other count unlocks it.
				if (numLines == 0)
				{
					dif = -(this.CommandLine.Height - this.CommandLine.CommandLineHeight);
					splitContainer1.IsSplitterFixed = true;
				}
				else
				{
					splitContainer1.IsSplitterFixed = false;
				}
				this.CommandLine.Height +=  dif;
				// The drawing area above loses what the command line gains. The splitter and panel
				// move only when more than one line height would remain; otherwise only the
				// command line height changes.
				int newdif = this.panel1.Height - dif;
				if (newdif > h)
				{
					this.splitContainer1.SplitterDistance = newdif;
					this.panel1.Height = newdif;
				}
				this.ResumeLayout(false);
			}
		}

		/// <summary>
		/// Menu visibility requested through SetStatusBarOption(Menu); LoadMainMenu applies it
		/// after loading.
		/// </summary>
		private bool mShowMenu = true;
		/// <summary>
		/// Builds the menu items that LoadMenu moves into CommandStatusStrip; it is replaced and
		/// disposed on each reload.
		/// </summary>
		vdMenuStrip mMenusStrip = new vdMenuStrip();
		StringArray MenuKeys = new StringArray();
		/// <summary>
		/// MenuFname and MenuPathName identify the loaded menu file. LoadMenu compares them,
		/// ignoring case, to skip reloading the same file; both are empty when nothing is loaded or
		/// the menu came from a stream.
		/// </summary>
		string MenuFname = "";
		string MenuPathName = "";
		/// <summary>
		/// Text of the first menu item, used to find where the menu begins inside
		/// CommandStatusStrip.
		/// </summary>
		string FirstMenuName = "";
		private System.Windows.Forms.ToolStripProgressBar ProgressBar;
		private System.Windows.Forms.ToolStripLabel CoordDisplay;
		private System.Windows.Forms.ToolStrip CommandStatusStrip;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.SplitContainer splitContainer1;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Panel panel3;
		private System.Windows.Forms.SplitContainer splitContainer2;
		private vdPropertyGrid.vdPropertyGrid vdPropertyGrid;
		private vdScrollableControl.vdScrollableControl vdScrollableControl;
		private MiviTro.Professional.vdCommandLine.vdCommandLine vdCommandLine;
		private System.Windows.Forms.ToolStripButton Snap;
		private System.Windows.Forms.ToolStripButton Grid;
		private System.Windows.Forms.ToolStripButton Ortho;
		private System.Windows.Forms.ToolStripButton Osnap;
		private System.Windows.Forms.ToolStripButton Paper;
		private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
		/// <summary>
		/// Every menu or command load overload checks these flags; setting one to false after
		/// loading does not unload anything.
		/// </summary>
		private bool loadMenuTxt = true;
		/// <summary>
		/// Enables usage of the default MiviTro Menu.txt file .
		/// </summary>
		public bool LoadMenutxt
		{
			set
			{
				loadMenuTxt = value;
			}
			get
			{
				return loadMenuTxt;
			}
		}
		private bool loadCommandsTxt = true;
		/// <summary>
		/// Enables usage of the default MiviTro Commands.txt file .
		/// </summary>
		public bool LoadCommandstxt
		{
			set
			{
				loadCommandsTxt = value;
			}
			get
			{
				return loadCommandsTxt;
			}
		}

		public vdFramedControl()
		{
			// These startup flags are set before InitializeComponent, so they are already set when
			// the child MiviTro controls are built.
			MiviTro.Serialize.Dump.StartUp = true;
			MiviTro.Generics.Dump.StartUp = true;
			MiviTro.Geometry.Dump.StartUp = true;
			MiviTro.Render.Dump.StartUp = true;
			MiviTro.Actions.Dump.StartUp = true;
			MiviTro.Professional.Dump.StartUp = true;
			MiviTro.Professional.Control.Dump.StartUp = true;
			MiviTro.Professional.vdCommandLine.Dump.StartUp = true;
			// Turns off the Windows Forms check that throws when a control is accessed from a
			// thread other than the one that created it.
			Control.CheckForIllegalCrossThreadCalls = false;
			// GetCallingAssembly here returns the assembly that called this constructor; the
			// result is kept in license and disposed with the control.
			license = LicManager.Validate( typeof(vdFramedControl), this, System.Reflection.Assembly.GetCallingAssembly() ) as License;

			//
			// Required for Windows.Forms Class Composition Designer support
			//
			InitializeComponent();
			//intialize command line controls
			this.HistoryLines = 3;
			// HistoryLines and PropertyGridWidth resize child controls, so they are set only after
			// InitializeComponent has created them.
			this.PropertyGridWidth = 300;
			//Register BaseControl events
			BaseControl.AfterNewDocument += new MiviTro.Professional.Control.AfterNewDocumentEventHandler(vDBaseControl_AfterNewDocument);
			BaseControl.AfterOpenDocument += new MiviTro.Professional.Control.AfterOpenDocumentEventHandler(vDBaseControl_AfterOpenDocument);
			BaseControl.ActionLayoutActivated += new MiviTro.Professional.Control.ActionLayoutActivatedEventHandler(vDBaseControl_ActionLayoutActivated);
			BaseControl.AfterModifyObject += new MiviTro.Professional.Control.AfterModifyObjectEventHandler(vDBaseControl_AfterModifyObject);
			BaseControl.Progress += new ProgressEventHandler(vDBaseControl_Progress);
			BaseControl.MouseMoveAfter += new MouseMoveAfterEventHandler(vDBaseControl_MouseMoveAfter);
			BaseControl.GripSelectionModified += new GripSelectionModifiedEventHandler(vDBaseControl_GripSelectionModified);
			BaseControl.vdKeyDown += new MiviTro.Professional.Control.KeyDownEventHandler(vDBaseControl_vdKeyDown);
			BaseControl.vdKeyPress += new MiviTro.Professional.Control.KeyPressEventHandler(BaseControl_vdKeyPress);
			BaseControl.OnActionMouseMove +=new MiviTro.Professional.vdObjects.vdDocument.ActionMouseMoveEventHandler(BaseControl_OnActionMouseMove);

			// Each mode button toggles a setting of the active document and then refreshes the
			// button texts.
			Grid.Click += new EventHandler(Grid_Click);
			Snap.Click += new EventHandler(Snap_Click);
			Osnap.Click += new EventHandler(Osnap_Click);
			Ortho.Click += new EventHandler(Ortho_Click);
			Paper.Click+=new EventHandler(Paper_Click);
			CoordDisplay.Click += new EventHandler(CoordDisplay_Click);
		}

		/// <summary>
		/// Converts the action's snapped mouse location from world to user coordinates and shows it
		/// as formatted x , y , z; stype 0 marks this Cartesian form.
		/// </summary>
		void BaseControl_OnActionMouseMove(object sender, BaseAction action)
		{
			BaseAction ba=action;
			if(ba==null) return;
			if(!ba.IsVisible) return;
			string str="";
			short stype=(short)0;
			gPoint lLoc=BaseControl.ActiveDocument.World2UserMatrix.Transform(ba.OsnapOrthoMouseLocation);
			double x=lLoc.x, y=lLoc.y, z=lLoc.z;
			str=BaseControl.ActiveDocument.lunits.FormatLength(x) + " , " + BaseControl.ActiveDocument.lunits.FormatLength(y) + " , " + BaseControl.ActiveDocument.lunits.FormatLength(z);
			if(DisplayPolarCoord)
			{
				// Polar form is used only while the action waits for a point that accepts
				// distances and has a reference point. In that case stype becomes 1, x holds the
				// distance, y the angle in degrees and z 0, and the text is distance<angle, with
				// the angle formatted by the document's angle units.
				if (ba.WaitingPoint && (ba.ValueTypeProp & MiviTro.Generics.ValueTypeProperty.DISTANCES)==MiviTro.Generics.ValueTypeProperty.DISTANCES && ba.ReferencePoint!=null)
				{
					stype=(short)1;
					// Angle and distance are measured from ExtensionReferencePoint, which is
					// transformed the same way as the mouse location.
					gPoint refp=BaseControl.ActiveDocument.World2UserMatrix.Transform(ba.ExtensionReferencePoint);
					double ang=refp.GetAngle(lLoc);
					double d=lLoc.Distance3D(refp);
					x=d; y=Globals.RadiansToDegrees(ang); z=(double)0;
					str=BaseControl.ActiveDocument.lunits.FormatLength(d)+"<"+BaseControl.ActiveDocument.aunits.FormatAngle(ang);
				}
			}
			// Handlers may rewrite str before it reaches the label.
			OnChangeCoord(stype,x,y,z,ref str);
			FillCoordDisplay(str);
		}

		private void CoordDisplay_Click(object sender, EventArgs e)
		{
			DisplayPolarCoord=!DisplayPolarCoord;
		}

		private void Paper_Click(object sender, EventArgs e)
		{
			// Switches the active layout between model and paper space.
			if(BaseControl.ActiveDocument.ActiveLayOut.SpaceMode==VdConstSpaceMode.ModelSpace)
				BaseControl.ActiveDocument.ActiveLayOut.SpaceMode = VdConstSpaceMode.PaperSpace;
			else
				BaseControl.ActiveDocument.ActiveLayOut.SpaceMode = VdConstSpaceMode.ModelSpace;
			UpdateStatusBarButtonsText();
		}

		private void Ortho_Click(object sender, EventArgs e)
		{
			BaseControl.ActiveDocument.OrthoMode=!BaseControl.ActiveDocument.OrthoMode;
			this.UpdateStatusBarButtonsText();
		}

		private void Osnap_Click(object sender, EventArgs e)
		{
			// Only the DisableAll bit flips, so the individual snap modes in osnapMode are kept:
			// when the bit is set, XOR clears it; otherwise OR sets it.
			if ((BaseControl.ActiveDocument.osnapMode & OsnapMode.DisableAll)==OsnapMode.DisableAll)
				BaseControl.ActiveDocument.osnapMode = BaseControl.ActiveDocument.osnapMode^OsnapMode.DisableAll;
			else
				BaseControl.ActiveDocument.osnapMode = BaseControl.ActiveDocument.osnapMode|OsnapMode.DisableAll;
			this.UpdateStatusBarButtonsText();
		}

		private void Snap_Click(object sender, EventArgs e)
		{
			BaseControl.ActiveDocument.SnapMode=!BaseControl.ActiveDocument.SnapMode;
			this.UpdateStatusBarButtonsText();
		}

		private void Grid_Click(object sender, EventArgs e)
		{
			BaseControl.ActiveDocument.GridMode=!BaseControl.ActiveDocument.GridMode;  
			this.UpdateStatusBarButtonsText();
			// Grid changes show on screen, so the base control is redrawn; the other toggles only
			// refresh the button texts.
			this.BaseControl.Redraw();
		}

		private void UpdateOnLoad()
		{
			// Any exception is swallowed, so a failure while loading commands also skips the menu,
			// but the control still finishes loading.
			try
			{
				LoadCommands();
				LoadMainMenu();
			}
			catch
			{
			}
		}
		
		#region "UserControl Overridable"
		protected override void OnLoad(EventArgs e)
		{
			  base.OnLoad(e);
			  // Loading runs after base.OnLoad, once the control and its children exist.
			  UpdateOnLoad();
		}

		#endregion
		public void LoadMainMenu()
		{
			if (!this.LoadMenutxt) 
				return;
			// The menu file is always Menu.txt in the resources directory. The directory part gets
			// a trailing separator because LoadMenu takes the path and the file name separately.
			string fullpath = MiviTro.Serialize.Activator.GetResourcesDirectory()+"Menu.txt";
			string path=vdGlobals.GetDirectoryName(fullpath);
			if(!path.EndsWith(new string(System.IO.Path.DirectorySeparatorChar,1)))
				path=path+ System.IO.Path.DirectorySeparatorChar;
			string fname = vdGlobals.GetFileName(fullpath);
			LoadMenu(path,fname);
			// Applies the stored menu visibility to the freshly loaded items.
			ShowMenu(mShowMenu);
		}

		public void ShowMenu(bool bShow)
		{
			if (bShow)
			{
				// Showing reloads from the stored path. LoadMenu(string) returns without work when
				// no file name is stored, and the two-argument LoadMenu returns when path and name
				// match what is already loaded.
				this.LoadMenu(this.MenuPathName);
			}
			int dummy2 = -1;
			int num = 0;
			// Menu items sit at the end of the strip, so every item from the first one whose text
			// equals FirstMenuName to the last is shown or hidden. Nothing changes if no menu is
			// loaded or no item matches.
			if (this.IsMenuLoaded)
			{
				foreach (ToolStripItem item in CommandStatusStrip.Items)
				{
					if (item.Text == this.FirstMenuName)
					{
						dummy2 = num;
						break;
					}
					num++;
				}
				if (dummy2 != -1)
				{
					for (int i = this.CommandStatusStrip.Items.Count - 1; i >= dummy2; i--)
					{
						this.CommandStatusStrip.Items[i].Visible = (bShow);
					}
				}
			}
		}

		public void UnLoadCommands()
		{
			vdCommandLine.UnLoadCommands();
		}

		public void UnLoadMenu()
		{
			// Same search as ShowMenu, but the matching tail of the strip is removed, walking from
			// the last index down so earlier indexes stay valid.
			int dummy2 = -1;
			int num = 0;
			if (this.IsMenuLoaded)
			{
				foreach (ToolStripItem item in CommandStatusStrip.Items)
				{
					if (item.Text == this.FirstMenuName)
					{
						dummy2 = num;
						break;
					}
					num++;
				}
				if (dummy2 != -1)
				{
					for (int i = this.CommandStatusStrip.Items.Count - 1; i >= dummy2; i--)
					{
						this.CommandStatusStrip.Items.RemoveAt(i);
					}
				}
			}
			// The stored file identity is cleared so the next LoadMenu call always reloads.
			this.MenuPathName = "";
			this.MenuFname = "";
			this.FirstMenuName = "";
			this.IsMenuLoaded = false;
		}

		public bool LoadCommands()
		{
			if (!this.loadCommandsTxt) 
				return false;
			// Commands.txt in the resources directory is looked up through the active document's
			// FindFile; the resolved path is used when found, otherwise the resources path is
			// kept.
			string fullpath = MiviTro.Serialize.Activator.GetResourcesDirectory()+"Commands.txt";
			string tt1=fullpath;
			if(BaseControl.ActiveDocument.FindFile(fullpath,out tt1))
				fullpath=tt1;
			string path=vdGlobals.GetDirectoryName(fullpath);
			if(!path.EndsWith(new string(System.IO.Path.DirectorySeparatorChar,1)))
				path=path+ System.IO.Path.DirectorySeparatorChar;
			string fname = vdGlobals.GetFileName(fullpath);
			// Returns the command line's result, or false when loadCommandsTxt is off.
			return vdCommandLine.LoadCommands(path,fname);
		}

		public bool LoadCommands(String path, String fname)
		{
			if (!this.loadCommandsTxt) 
				return false;
			return vdCommandLine.LoadCommands(path,fname);
		}
		
		public bool LoadCommands(System.IO.StreamReader file)
		{
			if (!this.loadCommandsTxt) 
				return false;
			return vdCommandLine.LoadCommands(file);
		}

		void mMenusStrip_OnAddMenuButton(object sender, ToolStripItem item)
		{
			// Every menu button created by the menu strip gets item_Click, which runs the command
			// stored in its Tag.
			item.Click+=new EventHandler(item_Click);
		}

		void item_Click(object sender, EventArgs e)
		{
			// Open drop-downs on the strip are closed and focus goes to the base control before
			// the item's Tag string is posted to the command line.
			for(int i=0;i<CommandStatusStrip.Items.Count;i++)
			{
				ToolStripDropDownItem toolstripItem = CommandStatusStrip.Items[i] as ToolStripDropDownItem;
				if(toolstripItem!=null)
					toolstripItem.DropDown.Hide();
			}
			BaseControl.Focus();
			vdCommandLine.PostExecuteCommand((String)((ToolStripItem)sender).Tag);
		}

		[FileIOPermissionAttribute(SecurityAction.Assert,AllLocalFiles=FileIOPermissionAccess.Read)]
		private void LoadMenu(string path)
		{
			// Reloads the stored file name from the given path; does nothing if no file name is
			// stored.
			if (!this.loadMenuTxt) 
				return;
			if (this.MenuFname == "")
				return;
			LoadMenu(path,this.MenuFname);
		}

		[FileIOPermissionAttribute(SecurityAction.Assert,AllLocalFiles=FileIOPermissionAccess.Read)]
		public void LoadMenu(string path, string filename)
		{
			if (!this.loadMenuTxt) 
				return;
			// When the path and file both match, ignoring case, the menu is already loaded and
			// nothing is done.
			if (string.Compare(path,this.MenuPathName,true)==0 && string.Compare(filename,this.MenuFname,true)==0) 
				return;
			// The old menu is removed from the strip before the new file identity is stored.
			UnLoadMenu();
			MenuFname=filename;
			MenuPathName = path;
			if (mMenusStrip!=null)
			{
				// Handlers are detached from the old menu strip before it is disposed; removing
				// through a new delegate works because delegates for the same method and target
				// compare equal.
				mMenusStrip.OnAddMenuButton -= new vdMenuStrip.AddMenuButtonDelegate(mMenusStrip_OnAddMenuButton);
				mMenusStrip.OnFileFind-=new vdMenuStrip.FileFindEventHandler(mMenusStrip_OnFileFind);
				mMenusStrip.Dispose();
			}
			mMenusStrip= new vdMenuStrip();
			mMenusStrip.OnAddMenuButton+= new vdMenuStrip.AddMenuButtonDelegate(mMenusStrip_OnAddMenuButton);
			mMenusStrip.OnFileFind+=new vdMenuStrip.FileFindEventHandler(mMenusStrip_OnFileFind);
			// A failed CreateMenu raises a generic error on the active document, but loading
			// continues with whatever items the menu holds.
			if (!mMenusStrip.CreateMenu(this.MenuPathName, filename,ToolStripItemAlignment.Right))
				BaseControl.ActiveDocument.RaiseGenericError("CreateMenu","Could not find Menu.txt");
			this.CommandStatusStrip.ShowItemToolTips= false;
			
			// IsMenuLoaded and FirstMenuName are set only when at least one item was created; an
			// empty menu leaves them cleared.
			if (this.mMenusStrip.Menu.Items.Count != 0)
			{
				FirstMenuName = this.mMenusStrip.Menu.Items[0].Text;
				this.IsMenuLoaded = true;
			}
			// Items are copied to an array first because adding a ToolStripItem to another
			// ToolStrip removes it from its current owner's collection, which would change the
			// collection being enumerated.
			ToolStripItem[] subItems = new ToolStripItem[this.mMenusStrip.Menu.Items.Count];
			this.mMenusStrip.Menu.Items.CopyTo(subItems, 0);
			foreach(ToolStripItem item  in subItems)
			{
				this.CommandStatusStrip.Items.Add(item);
			}
		}

		/// <summary>
		/// Stream variant of LoadMenu: it always reloads, leaves the stored path and file empty and
		/// takes the image folder separately; otherwise it follows the same steps as the file
		/// variant.
		/// </summary>
		public void LoadMenu(System.IO.StreamReader file, string ImagesPath)
		{
			if (!this.loadMenuTxt) 
				return;
			UnLoadMenu();
			MenuFname="";
            MenuPathName = "";
			if (mMenusStrip!=null)
			{
				mMenusStrip.OnAddMenuButton -= new vdMenuStrip.AddMenuButtonDelegate(mMenusStrip_OnAddMenuButton);
				mMenusStrip.OnFileFind-=new vdMenuStrip.FileFindEventHandler(mMenusStrip_OnFileFind);
				mMenusStrip.Dispose();
			}
			mMenusStrip= new vdMenuStrip();	
			mMenusStrip.OnAddMenuButton+= new vdMenuStrip.AddMenuButtonDelegate(mMenusStrip_OnAddMenuButton);
			mMenusStrip.OnFileFind+=new vdMenuStrip.FileFindEventHandler(mMenusStrip_OnFileFind);
			if (!mMenusStrip.CreateMenu(file, ToolStripItemAlignment.Right,ImagesPath))
				BaseControl.ActiveDocument.RaiseGenericError("CreateMenu","Could not Load menu");
			this.CommandStatusStrip.ShowItemToolTips= false;
			
			if (this.mMenusStrip.Menu.Items.Count != 0)
			{
				FirstMenuName = this.mMenusStrip.Menu.Items[0].Text;
				this.IsMenuLoaded = true;
			}
			ToolStripItem[] subItems = new ToolStripItem[this.mMenusStrip.Menu.Items.Count];
			this.mMenusStrip.Menu.Items.CopyTo(subItems, 0);
			foreach(ToolStripItem item  in subItems)
			{
				this.CommandStatusStrip.Items.Add(item);
			}
		}

		/// <summary>
		/// Resolves a file requested by the menu strip through the active document's FindFile;
		/// fileName is replaced only on success.
		/// </summary>
		private void mMenusStrip_OnFileFind(object sender, ref string fileName, ref bool success)
		{
			string tt1=fileName;
			success=BaseControl.ActiveDocument.FindFile(fileName,out tt1);
			if(success)
				fileName=tt1;
		}

		/// <summary>
		/// Raises the ChangeCoord event.
		/// This event is fired when the mouse is moved, so you can read the  x,y,z of the world coordinates.
		/// </summary>
		public void OnChangeCoord(short stype, double x, double y, double z , ref string NewString)
		{
			// Does nothing when no handler is attached.
			if(ChangeCoord!=null)
				this.ChangeCoord(stype,x,y,z,ref NewString);
		}
		private void BaseControl_vdKeyPress(System.Windows.Forms.KeyPressEventArgs e, ref bool cancel)
		{
			// Key presses are forwarded only on non-Windows platforms; on Windows the key-down
			// handler below does the forwarding.
			if (MiviTro.WinMessages.Kernel32.IsWindowsPlatform)
				return;
			// Keys go to the command line only while an action is active and asks for key events.
			BaseAction action=BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveAction;
			if(action==null) return;
			if(!action.SendKeyEvents) return;
			this.vdCommandLine.SendKeyPress(e);
		}

		private void vDBaseControl_vdKeyDown(System.Windows.Forms.KeyEventArgs e, ref bool cancel)
		{
			if (!MiviTro.WinMessages.Kernel32.IsWindowsPlatform)
				return;
			BaseAction action=BaseControl.ActiveDocument.ActiveLayOut.OverAllActiveAction;
			if(action==null) return;
			if(!action.SendKeyEvents) return;
			if(this.vdCommandLine.Visible==false) return;
			Message m=new Message();

			// Up and Down are never forwarded to the command line.
			if (e.KeyCode == Keys.Up || e.KeyCode == Keys.Down)
				return;

			// The message carries the key code and targets the command line's handle and is
			// processed directly; a Result of 1 suppresses the key press.
			m.HWnd = this.vdCommandLine.Handle;
			m.Msg =0x100; //key down Windows.Constants.WM_KEYDOWN
			m.WParam = (System.IntPtr)((int)e.KeyCode);
			vdCommandLine.vdProcessKeyMessage(ref m);
			if (m.Result.ToInt32()==1)
			{
				e.SuppressKeyPress = true;
			}

		}

		private void vDBaseControl_GripSelectionModified(object sender, vdLayout layout, vdSelection gripSelection)
		{
			// With no grips selected, the grid shows the document itself; otherwise it shows the
			// grip selection.
			if(gripSelection.Count==0)
				FillPropertyGrid(BaseControl.ActiveDocument);
			else
				FillPropertyGrid(gripSelection);
		}

		public void UpdateStatusBarButtonsText()
		{
			//update Grid
			if (BaseControl.ActiveDocument.GridMode)
				Grid.Text = GlobalizedDictionary.Dictionary["Grid ON"];
			else
				Grid.Text = GlobalizedDictionary.Dictionary["Grid OFF"];

			//update Snap
			if (BaseControl.ActiveDocument.SnapMode)
				Snap.Text = GlobalizedDictionary.Dictionary["Snap ON"];
			else
				Snap.Text = GlobalizedDictionary.Dictionary["Snap OFF"];

			//update Ortho
			if (BaseControl.ActiveDocument.OrthoMode)
				Ortho.Text = GlobalizedDictionary.Dictionary["Ortho ON"];
			else
				Ortho.Text = GlobalizedDictionary.Dictionary["Ortho OFF"];

			//update Osnap
			if ((BaseControl.ActiveDocument.osnapMode & OsnapMode.DisableAll)==OsnapMode.DisableAll)
				Osnap.Text = GlobalizedDictionary.Dictionary["Osnap OFF"];
			else
				Osnap.Text = GlobalizedDictionary.Dictionary["Osnap ON"];

			//update Paper
			if (BaseControl.ActiveDocument.ActiveLayOut.SpaceMode==VdConstSpaceMode.ModelSpace || BaseControl.ActiveDocument.ActiveLayOut.IsModel )
				Paper.Text = GlobalizedDictionary.Dictionary["MODEL"];
			else
				Paper.Text = GlobalizedDictionary.Dictionary["PAPER"];
			// Paper reads MODEL whenever the layout is the model layout, and the button is
			// disabled there, so space can be switched only on other layouts.
			if(BaseControl.ActiveDocument.ActiveLayOut.IsModel)
				Paper.Enabled=false;
			else
				Paper.Enabled=true;
		}
		
		private void vDBaseControl_ActionLayoutActivated(object sender, MiviTro.Professional.vdPrimaries.vdLayout deactivated, MiviTro.Professional.vdPrimaries.vdLayout activated)
		{
			// On a layout change, the grid shows the grip selection when it has items, otherwise
			// the document.
			vdSelection sel=BaseControl.ActiveDocument.GetGripSelection();
			if((sel!=null) && (sel.Count>0))
				FillPropertyGrid(sel);
			else
				FillPropertyGrid(BaseControl.ActiveDocument);
			this.UpdateStatusBarButtonsText();
			BaseControl.ReFresh();
		}

		/// <summary>
		/// Only changes to these display-related properties refresh the button texts; other
		/// modifications are ignored here.
		/// </summary>
		private void vDBaseControl_AfterModifyObject(object sender, String propertyname)
		{
			//display options changed
			if(propertyname=="GridMode" ||
			   propertyname=="SnapMode" ||
			   propertyname=="OrthoMode" ||
			   propertyname=="osnapMode" ||
			   propertyname == "SpaceMode" ||
			   propertyname == "ActiveLayOut" ||
			   propertyname == "ActiveViewPort"
				)
			 UpdateStatusBarButtonsText();
		}

		private void vDBaseControl_AfterNewDocument(object sender)
		{
			// New and opened documents are handled the same way: the grid, the command line's
			// document and the button texts are reset to the active document.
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

		private void vDBaseControl_MouseMoveAfter(System.Windows.Forms.MouseEventArgs e)
		{
		}

		private void vDBaseControl_Progress(object sender, long percent, string jobDescription)
		{
			// The long percent is narrowed to short here and clamped to 0..100 in FillProgressBar.
			FillProgressBar((short)percent,jobDescription);
		}

		public bool GetStatusBarOption(StatusBarOptions option)
		{
			// Matches single flags only; any other value, including combinations, returns false.
			// Menu reports the requested visibility rather than the items' state.
			switch(option)
			{
				case StatusBarOptions.ProgressBar:
					return this.ProgressBar.Visible;
				case StatusBarOptions.GridButton:
					return this.Grid.Visible;
				case StatusBarOptions.SnapButton:
					return this.Snap.Visible;
				case StatusBarOptions.OsnapButton:
					return this.Osnap.Visible;
				case StatusBarOptions.OrthoButton:
					return this.Ortho.Visible;
				case StatusBarOptions.Menu:
					return this.mShowMenu;
				case StatusBarOptions.Paper:
					return this.Paper.Visible;
			}
			return false;
		}
		public void SetStatusBarOption(StatusBarOptions option, bool value)
		{
			// Each flag present in option is applied, so one call can change several items; the
			// Menu flag also stores the choice and shows or hides the loaded menu.
			if ((option & StatusBarOptions.ProgressBar)==StatusBarOptions.ProgressBar)
				this.ProgressBar.Visible = value;
			if ((option & StatusBarOptions.GridButton)==StatusBarOptions.GridButton)
				this.Grid.Visible = value;
			if ((option & StatusBarOptions.SnapButton)==StatusBarOptions.SnapButton)
				this.Snap.Visible = value;
			if ((option & StatusBarOptions.OsnapButton)==StatusBarOptions.OsnapButton)
				this.Osnap.Visible = value;
			if ((option & StatusBarOptions.OrthoButton)==StatusBarOptions.OrthoButton)
				this.Ortho.Visible = value;
			if ((option & StatusBarOptions.Menu)==StatusBarOptions.Menu)
			{
				mShowMenu = value;
				this.ShowMenu(mShowMenu);
			}
			if ((option & StatusBarOptions.Paper)==StatusBarOptions.Paper)
				this.Paper.Visible = value;
	
		}
		private void FillCoordDisplay(string str)
		{
			// Skipped while the status bar is hidden, when there is no active document, or when
			// its action render has no graphics to measure with.
			if (!GetLayoutStyle(LayoutStyle.StatusBar))
				return; 
			if(BaseControl.ActiveDocument==null)
				return;
			if(((vdRender)BaseControl.ActiveDocument.ActiveActionRender).graphics==null)
				return;
			// The label only grows: a 250 pixel string in a 200 pixel label widens it to 300,
			// while shorter text leaves the width unchanged.
			Size s=((vdRender)BaseControl.ActiveDocument.ActiveActionRender).graphics.MeasureString(str, this.CoordDisplay.Font).ToSize();
			if(s.Width>this.CoordDisplay.Size.Width)
				this.CoordDisplay.Size=new Size((int)(s.Width*1.2), this.CoordDisplay.Size.Height);
			this.CoordDisplay.Text=str;
			// Refresh repaints the strip immediately so the label follows the mouse.
			this.CommandStatusStrip.Refresh();
		}

		private void FillProgressBar(short percent, string operation)
		{
			if (!GetLayoutStyle(LayoutStyle.StatusBar))
				return; 
			if (!GetStatusBarOption(StatusBarOptions.ProgressBar))
				return;

			// Clamped to 0..100: 150 becomes 100 and -5 becomes 0.
			int index = Math.Max((int)percent, 0);
			index = Math.Min( index, 100 );
			ProgressBar.Value = (index);
		}

		private void FillPropertyGrid(object obj)
		{
			this.vdPropertyGrid.SelectedObject=obj;
		}

		private void OnSaveModified()
		{
			// Prompts only when the active document is modified. A document without a file name
			// gets a save dialog, which also supplies the version, and a null name cancels the
			// save.
			if (!BaseControl.ActiveDocument.IsModified)
				return;
			if (MessageBox.Show(GlobalizedDictionary.Dictionary["Save Changes?"],"",MessageBoxButtons.YesNo)==DialogResult.No) 
				return;
			string fname = BaseControl.ActiveDocument.FileName;
			string version = BaseControl.ActiveDocument.Version;
			if (BaseControl.ActiveDocument.FileName == "")
			{
				fname= BaseControl.ActiveDocument.GetSaveFileNameDlg(BaseControl.ActiveDocument.FileName,out version);
				if (fname == null) 
					return;
			}
			BaseControl.ActiveDocument.Version=(version);
			BaseControl.ActiveDocument.SaveAs(fname);
		}

		protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
		{
			return base.ProcessCmdKey (ref msg, keyData);
		}
	
		protected override void OnGotFocus(EventArgs e)
		{
			base.OnGotFocus(e);
			// Focus given to this control is passed on to the scrollable drawing control.
			this.vdScrollableControl.Focus();
		}
		protected override void Dispose( bool disposing )
		{
			// The license, designer components and menu strip are released only on an explicit
			// Dispose, not from a finalizer.
			if (disposing == true)
			{
				if( license != null )
				{
					license.Dispose();
					license = null;
				}
				if( components != null )
				{
					components.Dispose();
					components = null;
				}
				if (mMenusStrip != null)
					mMenusStrip.Dispose();
				mMenusStrip = null;
			}
			base.Dispose(disposing);
		}

		#region "Component Designer generated code"
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(vdFramedControl));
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
            this.vdPropertyGrid = new vdPropertyGrid.vdPropertyGrid();
            this.vdScrollableControl = new vdScrollableControl.vdScrollableControl();
            this.vdCommandLine = new MiviTro.Professional.vdCommandLine.vdCommandLine();
            this.CommandStatusStrip.SuspendLayout();
            this.panel2.SuspendLayout();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.panel3.SuspendLayout();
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
            this.ProgressBar.Size = new System.Drawing.Size(120, 27);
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
            this.CommandStatusStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.CoordDisplay,
            this.toolStripSeparator1,
            this.ProgressBar,
            this.Paper,
            this.Snap,
            this.Grid,
            this.Ortho,
            this.Osnap});
            this.CommandStatusStrip.Location = new System.Drawing.Point(0, 0);
            this.CommandStatusStrip.Name = "CommandStatusStrip";
            this.CommandStatusStrip.ShowItemToolTips = false;
            this.CommandStatusStrip.Size = new System.Drawing.Size(1375, 27);
            this.CommandStatusStrip.TabIndex = 9;
            this.CommandStatusStrip.Text = "CommandStatusStrip";
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 27);
            // 
            // Paper
            // 
            this.Paper.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Paper.Image = ((System.Drawing.Image)(resources.GetObject("Paper.Image")));
            this.Paper.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Paper.Margin = new System.Windows.Forms.Padding(0);
            this.Paper.Name = "Paper";
            this.Paper.Size = new System.Drawing.Size(41, 27);
            this.Paper.Text = "Paper";
            // 
            // Snap
            // 
            this.Snap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Snap.Image = ((System.Drawing.Image)(resources.GetObject("Snap.Image")));
            this.Snap.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Snap.Margin = new System.Windows.Forms.Padding(0);
            this.Snap.Name = "Snap";
            this.Snap.Size = new System.Drawing.Size(61, 27);
            this.Snap.Text = "Snap OFF";
            // 
            // Grid
            // 
            this.Grid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Grid.Image = ((System.Drawing.Image)(resources.GetObject("Grid.Image")));
            this.Grid.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Grid.Margin = new System.Windows.Forms.Padding(0);
            this.Grid.Name = "Grid";
            this.Grid.Size = new System.Drawing.Size(57, 27);
            this.Grid.Text = "Grid OFF";
            // 
            // Ortho
            // 
            this.Ortho.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Ortho.Image = ((System.Drawing.Image)(resources.GetObject("Ortho.Image")));
            this.Ortho.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Ortho.Margin = new System.Windows.Forms.Padding(0);
            this.Ortho.Name = "Ortho";
            this.Ortho.Size = new System.Drawing.Size(66, 27);
            this.Ortho.Text = "Ortho OFF";
            // 
            // Osnap
            // 
            this.Osnap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.Osnap.Image = ((System.Drawing.Image)(resources.GetObject("Osnap.Image")));
            this.Osnap.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.Osnap.Margin = new System.Windows.Forms.Padding(0);
            this.Osnap.Name = "Osnap";
            this.Osnap.Size = new System.Drawing.Size(69, 27);
            this.Osnap.Text = "Osnap OFF";
            // 
            // panel2
            // 
            this.panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel2.Controls.Add(this.CommandStatusStrip);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel2.Location = new System.Drawing.Point(0, 470);
            this.panel2.Margin = new System.Windows.Forms.Padding(1);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(1377, 29);
            this.panel2.TabIndex = 10;
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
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
            this.splitContainer1.Size = new System.Drawing.Size(1377, 470);
            this.splitContainer1.SplitterDistance = 398;
            this.splitContainer1.TabIndex = 11;
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.SystemColors.Control;
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1377, 398);
            this.panel1.TabIndex = 10;
            // 
            // panel3
            // 
            this.panel3.BackColor = System.Drawing.SystemColors.Desktop;
            this.panel3.Controls.Add(this.splitContainer2);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(1377, 398);
            this.panel3.TabIndex = 0;
            // 
            // splitContainer2
            // 
            this.splitContainer2.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer2.Location = new System.Drawing.Point(0, 0);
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
            this.splitContainer2.Size = new System.Drawing.Size(1377, 398);
            this.splitContainer2.SplitterDistance = 308;
            this.splitContainer2.TabIndex = 1;
            // 
            // vdPropertyGrid
            // 
            this.vdPropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.vdPropertyGrid.Location = new System.Drawing.Point(0, 0);
            this.vdPropertyGrid.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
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
                                new object[0]}}}}}}};
            this.vdPropertyGrid.ShowSelectedItemComboBox = true;
            this.vdPropertyGrid.ShowSingleFiguresinComboBox = true;
            this.vdPropertyGrid.Size = new System.Drawing.Size(308, 398);
            this.vdPropertyGrid.TabIndex = 0;
            this.vdPropertyGrid.UseGroupItems = true;
            // 
            // vdScrollableControl
            // 
            this.vdScrollableControl.AllowDrop = true;
            this.vdScrollableControl.BackColor = System.Drawing.SystemColors.Control;
            this.vdScrollableControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.vdScrollableControl.Location = new System.Drawing.Point(0, 0);
            this.vdScrollableControl.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.vdScrollableControl.Name = "vdScrollableControl";
            this.vdScrollableControl.ShowLayoutPopupMenu = true;
            this.vdScrollableControl.Size = new System.Drawing.Size(1065, 398);
            this.vdScrollableControl.TabIndex = 0;
            // 
            // vdCommandLine
            // 
            this.vdCommandLine.AccessibleRole = System.Windows.Forms.AccessibleRole.Text;
            this.vdCommandLine.Dock = System.Windows.Forms.DockStyle.Fill;
            this.vdCommandLine.EnablePopupForm = true;
            this.vdCommandLine.Location = new System.Drawing.Point(0, 0);
            this.vdCommandLine.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.vdCommandLine.MaxNumberOfCommandsShown = 10;
            this.vdCommandLine.Name = "vdCommandLine";
            this.vdCommandLine.PopupBackColor = System.Drawing.Color.White;
            this.vdCommandLine.PopupFormFont = new System.Drawing.Font("Microsoft Sans Serif", 12F);
            this.vdCommandLine.PopupFormShowBelow = false;
            this.vdCommandLine.PopupFormShowIcons = true;
            this.vdCommandLine.PopupFormWidth = 250;
            this.vdCommandLine.PopuphighlightColor = System.Drawing.SystemColors.Highlight;
            this.vdCommandLine.ProcessKeyMessages = true;
            this.vdCommandLine.ShowPopupFormPerigram = true;
            this.vdCommandLine.Size = new System.Drawing.Size(1377, 68);
            this.vdCommandLine.TabIndex = 0;
            this.vdCommandLine.UserTextString = "";
            // 
            // vdFramedControl
            // 
            this.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.panel2);
            this.Name = "vdFramedControl";
            this.Size = new System.Drawing.Size(1377, 499);
            this.CommandStatusStrip.ResumeLayout(false);
            this.CommandStatusStrip.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.splitContainer2.Panel1.ResumeLayout(false);
            this.splitContainer2.Panel2.ResumeLayout(false);
            this.splitContainer2.ResumeLayout(false);
            this.ResumeLayout(false);

		}
		#endregion
	}
}
