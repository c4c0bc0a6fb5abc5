/*
 * Reads a line-based menu description from a file, an embedded resource or a given reader, and
 * builds a ToolStrip of split buttons whose drop-downs hold items, separators and one level of
 * nested submenus. CreateMenu fills the private strip. GetMenuStrip then copies its top-level
 * buttons into a MenuStrip that reuses their drop-downs, and CreateToolbars turns the same
 * drop-downs into image-only toolbars. State set during parsing (an optional image resource
 * assembly and the list of items kept off toolbars) is shared by the parser, ReadButtonItem,
 * GetImage and the toolbar builder. OnFileFind lets callers remap file paths before they are
 * opened, and OnAddMenuButton sees each button built from a button line or a toolbar entry;
 * CreateMenuStrip uses it to attach one click handler.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Reflection;
using System.Globalization;
using System.IO;
using MiviTro.Serialize;
using MiviTro.Generics;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// <para>Class vdMenuStrip helper class to load a vdMenu txt file in a MenuStrip control.</para> 
	/// </summary>
	public class vdMenuStrip : IDisposable
	{
		/// <summary>
		/// Set to true as soon as an ImagesDll line is processed, even if the assembly then fails
		/// to load. From then on, ReadButtonItem uses only GetImage's result and skips the folder
		/// and resource search.
		/// </summary>
		private bool mIsImageResourceAssemply = false;
		/// <summary>
		/// Once an assembly is loaded, later ImagesDll lines are ignored.
		/// </summary>
		private Assembly mImageResourceAssemply;
		private ToolStrip mMenusStrip = new ToolStrip();
		/// <summary>
		/// Names of items whose fourth field is "false". CreateToolstrip skips these items when
		/// building toolbars.
		/// </summary>
		private MiviTro.Professional.vdCollections.StringArray ExcludedFromToolbars = new MiviTro.Professional.vdCollections.StringArray();

		/// <summary>
		/// <para>vdMenuStrip Constructor</para>  
		/// <returns>void</returns> 
		/// </summary>
		public vdMenuStrip()
		{
		}

		/// <summary>
		/// <para>Gets the menu as MenuStrip control</para>  
		/// </summary> 
		public ToolStrip Menu
		{
			get
			{
				return mMenusStrip;
			}
		}


		/// <summary>
		/// <para>Creates the menu from a specific menu.txt file</para>  
		/// </summary>		
		public bool CreateMenu(string path, string filename, ToolStripItemAlignment Aligment)
		{
			// Each call starts a fresh strip, so items from an earlier load are dropped.
			mMenusStrip = new ToolStrip();
			string resfileName = filename;

			StreamReader file = null;

			// An empty path means the application's base directory.
			if (path == "")
			{
				path = System.Threading.Thread.GetDomain().SetupInformation.ApplicationBase;
			}

			if (!path.EndsWith(new string(Path.DirectorySeparatorChar, 1)))
				path += Path.DirectorySeparatorChar.ToString();

			// Only the file-name part of filename is joined to path; for example, "C:\App\" with
			// "menus\Menu.txt" gives "C:\App\Menu.txt".
			resfileName = path + Path.GetFileName(filename);

			// A handler may rewrite the candidate path. Its success flag is ignored here.
			RaiseOnFileFind(ref resfileName);
            
			if (File.Exists(resfileName))
			{
				file = new StreamReader(File.Open(resfileName, FileMode.Open, FileAccess.Read, FileShare.Read));
			}
			else
			{
				try
				{
					// Fallback to filename exactly as given. It is not passed through OnFileFind,
					// and any exception leaves file null.
					if (File.Exists(filename))
						file = new StreamReader(File.Open(filename, FileMode.Open, FileAccess.Read, FileShare.Read));
				}
				catch
				{
				}
			}

			// The last resort is an embedded resource looked up by file name alone.
			if (file == null)
			{
				//When no path is specified search inside the resources
				System.IO.Stream stream = MiviTro.Serialize.vdResourceManager.GetResourceStream(null, System.IO.Path.GetFileName(filename), "", null, true);
				if (stream != null)
				{
					file = new StreamReader(stream);
				}
			}

			if (file == null)
				return false;

			// The resolved directory becomes ImagesPath, which replaces a leading "..\" in
			// ImagesFolder lines.
			return CreateMenu(file, Aligment, path);

		}

		/// <summary>
		/// <para>Creates the menu from a specific menu.txt file</para>  
		/// </summary>		
		public bool CreateMenu(StreamReader file, ToolStripItemAlignment Aligment, string ImagesPath)
		{
			// Parses one directive per trimmed line; blank lines and lines starting with "//" are
			// skipped. Keys are matched after removing spaces, so "Main Menu =" also counts, and
			// the value is everything after the first '='. SubButton and SubButtonMenu lines need
			// an earlier MainMenu line, because context is null until then. SubMenuButton lines
			// need an earlier SubButtonMenu in the same main menu.
			string ln = "";
			ToolStripSplitButton main = null;
			ContextMenuStrip context = null;
			ToolStripMenuItem Submenu = null;
			string imagesfolderLocal = "";

			while (!file.EndOfStream)
			{
				ln = file.ReadLine().Trim();

				if (ln == "" || ln.StartsWith("//"))
					continue;

				if (ln.Replace(" ", "").StartsWith("MainMenu="))
				{
					// A button is added to the strip only when the next MainMenu line, or the end
					// of input, closes it.
					if (main != null)//Get the previews main button
						mMenusStrip.Items.Add(main);

					// context is created together with main, so this attaches the previous
					// button's collected items.
					if (context != null)
						main.DropDown = context;

					string text = ln.Substring(ln.IndexOf('=') + 1).Trim();

					main = new ToolStripSplitButton(text);
					main.Name = text;
					main.DisplayStyle = ToolStripItemDisplayStyle.Text;
					main.Alignment = Aligment;
					context = new ContextMenuStrip();
					// Resetting Submenu confines SubMenuButton lines to the current main menu.
					Submenu = null;
					continue;
				}
				if (ln.Replace(" ", "").StartsWith("SubButton="))
				{
					// A null result means the text was "-", which becomes a separator.
					ToolStripMenuItem but = ReadButtonItem(ln, imagesfolderLocal);
					if (but == null)
					{
						context.Items.Add(new ToolStripSeparator());
						continue;
					}
					context.Items.Add(but);
					continue;
				}

				if (ln.Replace(" ", "").StartsWith("ImagesDll="))
				{
					if (mImageResourceAssemply != null)
						continue;
					if (ln.IndexOf('=') != -1)
					{
						if (ln.Substring(ln.IndexOf('=') + 1).Trim() != "")
						{
							// The current images folder is prefixed, so ImagesFolder must come
							// before ImagesDll for it to apply.
							string resfileName = imagesfolderLocal.Trim() + ln.Substring(ln.IndexOf('=') + 1).Trim();
							LoadImageDll(resfileName); ;
						}
					}
					continue;
				}

				if (ln.Replace(" ", "").StartsWith("ImagesFolder="))
				{
					// The folder applies to all later button lines until another ImagesFolder line
					// replaces it.
					imagesfolderLocal = ln.Substring(ln.IndexOf('=') + 1).Trim();

					//Relative Path 
					if (imagesfolderLocal.StartsWith("..\\"))
					{
						// The "..\" prefix is replaced by ImagesPath itself, not its parent; for
						// example, "C:\App\" and "..\icons" give "C:\App\icons".
						imagesfolderLocal = ImagesPath + imagesfolderLocal.Substring(3);
					}

					imagesfolderLocal.Replace("\\", new string(Path.DirectorySeparatorChar, 1));

					// A trailing separator lets image file names be appended directly.
					if (!imagesfolderLocal.EndsWith(new string(Path.DirectorySeparatorChar, 1)))
						imagesfolderLocal += Path.DirectorySeparatorChar.ToString();
					continue;
				}

				if (ln.Replace(" ", "").StartsWith("SubButtonMenu="))
				{
					string text = ln.Substring(ln.IndexOf('=') + 1).Trim();
					Submenu = new ToolStripMenuItem(text);
					Submenu.Name = text;
					context.Items.Add(Submenu);
					continue;
				}

				if (ln.Replace(" ", "").StartsWith("SubMenuButton="))
				{
					ToolStripMenuItem but = ReadButtonItem(ln, imagesfolderLocal);
					if (but == null)
					{
						Submenu.DropDownItems.Add(new ToolStripSeparator());
						continue;
					}
					Submenu.DropDownItems.Add(but);
					continue;
				}
			}

			// Flushes the last main button, which no further MainMenu line would add.
			if (main != null)
				mMenusStrip.Items.Add(main);

			if (context != null)
				main.DropDown = context;

			// Adding an item that is already in the strip moves it to the end, so adding from last
			// to first reverses the order: A,B,C becomes C,B,A.
			if (Aligment == ToolStripItemAlignment.Left)
			{
				int count = mMenusStrip.Items.Count;
				ToolStripItem[] items = new ToolStripItem[mMenusStrip.Items.Count];
				mMenusStrip.Items.CopyTo(items, 0);
				for (int i = count - 1; i > -1; i--)
				{
					mMenusStrip.Items.Add(items[i]);
					
				}
			}
			return true;
		}

		/// <summary>
		/// <para>Gets the menu as a MenuStrip Control</para>  
		/// <returns>MenuStrip</returns>  
		/// </summary>		
		public MenuStrip GetMenuStrip()
		{
			return GetMenuStrip(false);
		}




		/// <summary>
		/// <para>Gets the menu as a MenuStrip Control</para>  
		/// <returns>MenuStrip</returns> 
		/// <param name="reverse">if true reverse the items</param>
		/// </summary>		
		public MenuStrip GetMenuStrip(bool reverse)
		{
			// Wraps each top-level button in a new ToolStripMenuItem that is given the same
			// drop-down instance, so the sub-items and their handlers are shared rather than
			// rebuilt.
			MenuStrip menu = new MenuStrip();
			ToolStripItem[] list = new ToolStripItem[mMenusStrip.Items.Count];
			mMenusStrip.Items.CopyTo(list, 0);
			
			for (int i = 0; i < list.Length; i++)
			{
				int index = i;
				if (reverse)
					index = list.Length - i - 1;

				// Every top-level item is a ToolStripSplitButton from CreateMenu, so this cast
				// succeeds for them.
				ToolStripDropDownItem item = list[index] as ToolStripDropDownItem;
				ToolStripMenuItem newItem = new ToolStripMenuItem();
				newItem.Text = newItem.Name = item.Text;
				newItem.DropDown = item.DropDown;
				menu.Items.Add(newItem);
			}
			return menu;
		}


		/// <summary>
		/// <para>Creates a menu from a specific menu.txt file</para>  
		/// </summary>		
		static public MenuStrip CreateMenuStrip(string filename, string ImagesPath, ToolStripItemAlignment Aligment, EventHandler menuItemClick)
		{
			// Null arguments fall back to "Menu.txt" and the resources directory.
			if (filename == null)
			{
				filename = "Menu.txt";
			}
			if (ImagesPath == null)
			{
				ImagesPath = MiviTro.Serialize.Activator.GetResourcesDirectory();
			}
			MenuStrip menu = null;
			vdMenuStrip vdmenuStrip = new vdMenuStrip();
			vdmenuStrip.menuItemClickHandler = menuItemClick;
			// This handler reports success for every path. That lets LoadImageDll load the images
			// assembly, which it skips when no handler reports success.
			vdmenuStrip.OnFileFind += new vdMenuStrip.FileFindEventHandler(vdmenuStrip.vdMenu_OnFileFind);
            vdmenuStrip.OnAddMenuButton += new vdMenuStrip.AddMenuButtonDelegate(vdmenuStrip.vdMenu_OnAddMenuButton);
            try
            {
				// Any exception is swallowed and the method returns null. If no menu file is
				// found, CreateMenu returns false and an empty MenuStrip is returned instead.
				vdmenuStrip.CreateMenu(ImagesPath, filename, ToolStripItemAlignment.Left);
				menu = vdmenuStrip.GetMenuStrip();
				// Dispose only drops references. The MenuStrip already returned keeps the shared
				// drop-downs.
				vdmenuStrip.Dispose();
			}
			catch
			{
			}
			vdmenuStrip.menuItemClickHandler = null;
			vdmenuStrip.OnFileFind -= new vdMenuStrip.FileFindEventHandler(vdmenuStrip.vdMenu_OnFileFind);
            vdmenuStrip.OnAddMenuButton -= new vdMenuStrip.AddMenuButtonDelegate(vdmenuStrip.vdMenu_OnAddMenuButton);

			return menu;
		}
		/// <summary>
		/// Resolves the name through Activator.FindFile and always signals success.
		/// </summary>
		void vdMenu_OnFileFind(object sender, ref string fileName, ref bool success)
		{
			fileName = MiviTro.Serialize.Activator.FindFile(fileName);
			success = true;
		}

        void vdMenu_OnAddMenuButton(object sender, ToolStripItem item)
        {
            item.Click += new EventHandler(menuItemClickHandler);
        }

        public delegate void FileFindEventHandler(object sender, ref string fileName, ref bool success);
        /// <summary>
        /// Handlers receive the path by reference and may replace it. LoadImageDll loads the
        /// assembly only when a handler sets success to true.
        /// </summary>
        public event FileFindEventHandler OnFileFind;
		EventHandler menuItemClickHandler;

		/// <summary>
		/// The flag is set before the attempt. A missing handler, a false success or a swallowed
		/// exception leaves the assembly null, yet image lookup still goes through GetImage.
		/// </summary>
		private void LoadImageDll(string imageAssemplyPath)
		{
			try
			{
				mIsImageResourceAssemply = true;
				if (RaiseOnFileFind(ref imageAssemplyPath))
				{
					mImageResourceAssemply = MiviTro.Serialize.Activator.LoadAssembly(imageAssemplyPath);
				}
			}
			catch
			{ 
			}
		}

		/// <summary>
		/// Finds the first manifest resource whose name ends with the given name, ignoring case;
		/// for example, "Open.bmp" matches "Images.Icons.open.bmp". With no match, the lowercased
		/// name itself is tried. Icons are converted to bitmaps, and any failure returns null.
		/// </summary>
		private Image GetImage(string ResourceName)
		{
			Image buttonImage = null;
			if (mImageResourceAssemply == null)
				return null;
			try
			{
				string name = ResourceName.ToLower();

				foreach (string res in mImageResourceAssemply.GetManifestResourceNames())
				{
					if (res.ToLower().EndsWith(name))
					{
						name = res;
						break;
					}
				}
				Stream stream = mImageResourceAssemply.GetManifestResourceStream(name);
				if (stream == null)
					return null;
				if (MiviTro.Serialize.Activator.IsExtensionOf(name, ".ico"))
				{
					System.Drawing.Icon icon = new System.Drawing.Icon(stream);
					buttonImage = icon.ToBitmap();
					icon.Dispose();
				}
				else
				{
					buttonImage = System.Drawing.Image.FromStream(stream);
				}
				stream.Dispose();
			}
			catch
			{
				return null;
			}
			return buttonImage;
		}

		/// <summary>
		/// Returns false when nobody subscribes.
		/// </summary>
		private bool RaiseOnFileFind(ref string filename)
		{
			bool success = false;
			if (OnFileFind != null)
				OnFileFind(this, ref filename, ref success);
			return success;
		}



		/// <summary>
		/// Fields are comma-separated: text after '=' ("-" means separator), tag, image name, and
		/// an optional "false" that keeps the item off toolbars. Any further fields are ignored.
		/// </summary>
		private ToolStripMenuItem ReadButtonItem(string ln, string imagesfolder)
		{
			ToolStripMenuItem item = new ToolStripMenuItem();
			string[] lns = ln.Split(',');
			//menu.SubButton	= reset    	      reset.bmp   reverse
			int i = 1;
			foreach (string l in lns)
			{
				switch (i++)
				{
					case 1:
						string text = l.Substring(l.IndexOf('=') + 1).Trim();
						if (text == "-") return null;
						item.Text = item.Name = text;
						break;
					case 2: item.Tag = l.Trim(); break;
					case 3:
						System.Drawing.Image img = null;

						string imgString = l.Trim();
						if (imgString == "")
							continue;
						// For an image, the lookup tries the images assembly first, then a file in
						// the current folder, then the "icons" resources. Files with extensions
						// other than .ico, .bmp or .jpg give no image.
						img = GetImage(imgString);
						if (mIsImageResourceAssemply || img != null)
						{
							item.Image = img;
							continue;
						}
						string resfileName = imagesfolder.Trim() + imgString;
						RaiseOnFileFind(ref resfileName);
						if (System.IO.File.Exists(resfileName))
						{
							try
							{
								if (MiviTro.Serialize.Activator.IsExtensionOf(resfileName, ".ico"))
									img = new System.Drawing.Icon(resfileName).ToBitmap();
								else if (MiviTro.Serialize.Activator.IsExtensionOf(resfileName, ".bmp"))
									img = System.Drawing.Image.FromFile(resfileName);
								else if (MiviTro.Serialize.Activator.IsExtensionOf(resfileName, ".jpg"))
									img = System.Drawing.Image.FromFile(resfileName);
							}
							catch
							{
								img = null;
							}
							item.Image = img;
							break;
						}
						img = vdResourceManager.GetResourceBitmap(null, imgString, "icons", null, true);
						if (img == null)
							continue;
						item.Image = img;
						break;
					case 4:
						if (l.ToLower(CultureInfo.InvariantCulture).Trim() == "false")
							ExcludedFromToolbars.AddItem(item.Name);
						break;
				}
			}
			// Raised for every non-separator item. CreateMenuStrip uses this to wire the click
			// handler.
			if (OnAddMenuButton != null) OnAddMenuButton(this, item);
			return item;
		}

		public delegate void AddMenuButtonDelegate(object sender, ToolStripItem item);
		public event AddMenuButtonDelegate OnAddMenuButton;

		/// <summary>
		/// An item whose drop-down has more than one entry becomes its own toolbar, added before
		/// its parent's toolbar. Items with fewer entries become image-only buttons that copy the
		/// name, tag and a cloned image. Non-menu items become separators.
		/// </summary>
		private ToolStrip CreateToolstrip(string name, ToolStripItemCollection col, vdArray<ToolStrip> toolbars)
		{
			ToolStrip toolstrip = new ToolStrip();
			toolstrip.Name = name;
			foreach (ToolStripItem itemm in col)
			{
				ToolStripMenuItem item = itemm as ToolStripMenuItem;
				if (item != null)
				{
					if (((ToolStrip)item.DropDown).Items.Count > 1)
					{
						ToolStrip newStrip = CreateToolstrip(item.Name, ((ToolStrip)item.DropDown).Items, toolbars);
						if (newStrip.Items.Count > 0)
						{
							// Trims trailing separators but never index 0: [Btn, Sep, Btn2, Sep,
							// Sep] becomes [Btn, Sep, Btn2].
							for (int i = newStrip.Items.Count - 1; i > 0; i--)
							{
								ToolStripSeparator sep = newStrip.Items[i] as ToolStripSeparator;
								if (sep == null)
									break;
								newStrip.Items.Remove(sep);
							}
							toolbars.AddItem(newStrip);
						}
					}

					else
					{
						if (ExcludedFromToolbars.Contains(item.Name, true))
							continue;
						ToolStripButton newitem = new ToolStripButton();
						newitem.DisplayStyle = ToolStripItemDisplayStyle.Image;
						newitem.Text = newitem.Name = item.Name;
						newitem.Tag = item.Tag;
						if (item.Image != null)
							newitem.Image = item.Image.Clone() as Image;
						if (OnAddMenuButton != null) OnAddMenuButton(this, newitem);
						toolstrip.Items.Add(newitem);
					}
				}
				else
				{
					toolstrip.Items.Add(new ToolStripSeparator());
				}
			}
			return toolstrip;
		}

		/// <summary>
		/// Creates toolbars using the current menu
		/// </summary>
		/// <returns></returns>
		public vdArray<ToolStrip> CreateToolbars()
		{
			// Returns null when no menu has been loaded. Otherwise there is one toolbar per main
			// button with any items, plus one for each larger submenu.
			if (mMenusStrip.Items.Count == 0)
				return null;
			vdArray<ToolStrip> toolbars = new vdArray<ToolStrip>(10);
			foreach (ToolStripSplitButton item in mMenusStrip.Items)
			{
				ToolStrip toolstrip = CreateToolstrip(item.Name, ((ToolStrip)item.DropDown).Items, toolbars);
				if (toolstrip.Items.Count > 0)
				{
					for (int i = toolstrip.Items.Count - 1; i > 0; i--)
					{
						ToolStripSeparator sep = toolstrip.Items[i] as ToolStripSeparator;
						if (sep == null)
							break;
						toolstrip.Items.Remove(sep);
					}
					toolbars.AddItem(toolstrip);
				}
			}
			return toolbars;
		}

		/// <summary>
		/// <para>vdMenuStrip Destructor</para> 
		/// </summary>	
		public void Dispose()
		{
			mIsImageResourceAssemply = false;
			mImageResourceAssemply = null;
			mMenusStrip = null;
			ExcludedFromToolbars = null;
		}
	}
}
