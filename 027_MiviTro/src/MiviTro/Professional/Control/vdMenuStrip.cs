/*
 * Builds WinForms menus and toolbars from a line-based text file. CreateMenu reads the file into
 * an internal ToolStrip of split buttons, one per MainMenu line, each with a context menu of items
 * and nested submenus. GetMenuStrip rewraps those buttons as a MenuStrip, and CreateToolbars turns
 * them into image-only ToolStrips. Paths for the menu file, an image resource assembly and loose
 * image files all pass through OnFileFind so a handler can redirect them, and each created item is
 * offered to OnAddMenuButton. CreateMenu must run before GetMenuStrip or CreateToolbars, because
 * both read the strip it fills.
 */
namespace MiviTro.Professional.Control
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.IO;
    using System.Reflection;
    using System.Windows.Forms;
    using MiviTro.Generics;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Serialize;
    using Activator = MiviTro.Serialize.Activator;

    public class vdMenuStrip : IDisposable
    {
        public delegate void AddMenuButtonDelegate(object sender, ToolStripItem item);

        /// <summary>
        /// Set to true as soon as an image assembly load is attempted, even if the load is skipped
        /// or fails. While it is true, ReadButtonItem stops looking for image files on disk.
        /// </summary>
        private bool mIsImageResourceAssemply;

        private ToolStrip mMenusStrip = new ToolStrip();

        private Assembly mImageResourceAssemply;

        /// <summary>
        /// Names of items whose fourth field is "false". CreateToolstrip leaves them out of
        /// toolbars, but they stay in the menu.
        /// </summary>
        private StringArray ExcludedFromToolbars = new StringArray();

        /// <summary>
        /// Click handler stored by CreateMenuStrip so that vdMenu_OnAddMenuButton can attach it to
        /// each item.
        /// </summary>
        private System.EventHandler menuItemClickHandler;

        public event AddMenuButtonDelegate OnAddMenuButton;

        /// <summary>
        /// A handler may rewrite the path it receives. It must also set success, or the image
        /// assembly is not loaded.
        /// </summary>
        public event FileFindEventHandler OnFileFind;

        public vdMenuStrip()
        {
        }

        public delegate void FileFindEventHandler(object sender, ref string fileName, ref bool success);

        public ToolStrip Menu => this.mMenusStrip;

        /// <summary>
        /// Any exception from the load is swallowed and mImageResourceAssemply stays null, so
        /// GetImage then returns null for every image.
        /// </summary>
        private void LoadImageDll(string imageAssemplyPath)
        {
            try
            {
                this.mIsImageResourceAssemply = true;
                if (RaiseOnFileFind(ref imageAssemplyPath))
                    this.mImageResourceAssemply = Activator.LoadAssembly(imageAssemplyPath);
            }
            catch { }
        }
        /// <summary>
        /// Looks for the menu file in path (the application base directory when path is empty),
        /// using only the file-name part of filename. OnFileFind may rewrite that path, and if the
        /// result does not exist, filename is tried exactly as given. Returns false when neither
        /// file exists. Example: path "C:\app" and filename "cfg\Menu.txt" first try
        /// "C:\app\Menu.txt".
        /// </summary>
        public bool CreateMenu(string path, string filename, ToolStripItemAlignment Aligment)
        {
            // Only this overload starts a new strip. Calling the StreamReader overload directly
            // appends to the current one.
            this.mMenusStrip = new ToolStrip();
            string filenamewithpath = filename;
            StreamReader file = null;
            if (path == "")
                path = System.Threading.Thread.GetDomain().SetupInformation.ApplicationBase;
            if (!path.EndsWith((new string(Path.DirectorySeparatorChar, 1))))
                path = path + Path.DirectorySeparatorChar.ToString();

            filenamewithpath = path + Path.GetFileName(filename);
            // The handler's success flag is ignored here; only whether the rewritten path exists
            // matters.
            RaiseOnFileFind(ref filenamewithpath);
            if (File.Exists(filenamewithpath))
                file = new StreamReader(File.Open(filenamewithpath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite));
            else
            {
                try
                {
                    if (File.Exists(filename))
                        file = new StreamReader(File.Open(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite));
                    else
                        return false;
                }
                catch
                { return false; }
            }

            // Passing path as ImagesPath makes an ImagesFolder value that starts with ..\ resolve
            // against the menu file's directory.
            return CreateMenu(file, Aligment, path);
        }
        /// <summary>
        /// Parses one directive per line, matched after removing spaces. MainMenu= starts a
        /// top-level split button with its own context menu, SubButton= adds an item to it,
        /// SubButtonMenu= adds a submenu, and SubMenuButton= adds an item to the latest submenu.
        /// ImagesFolder= and ImagesDll= set where images come from. Blank lines, lines starting
        /// with //, and unknown lines are skipped. Returns true when the end of the stream is
        /// reached; errors propagate as exceptions.
        /// </summary>
        public bool CreateMenu(StreamReader file, ToolStripItemAlignment Aligment, string ImagesPath)
        {
            string Line = "";
            ToolStripSplitButton mainbutton = null;
            ContextMenuStrip cm = null;
            ToolStripMenuItem menu = null;
            string imagesfolder = "";
            while (!file.EndOfStream)
            {
                Line = file.ReadLine().Trim();
                if ((Line == "") || Line.StartsWith("//"))
                    continue;
                // Directives are handled in file order. A SubButton or SubButtonMenu line before
                // any MainMenu line meets a null cm and throws NullReferenceException.
                if (Line.Replace(" ", "").StartsWith("MainMenu="))
                {
                    // Both of these lines still refer to the previous main button. A button is
                    // added to the strip only when the next MainMenu line or the end of the stream
                    // is reached.
                    if (mainbutton != null)
                        this.mMenusStrip.Items.Add(mainbutton);
                    if (cm != null)
                        mainbutton.DropDown = cm;
                    // The name is everything after the first '='. Inner spaces are kept, because
                    // spaces were removed only for matching.
                    string Buttonname = Line.Substring(Line.IndexOf('=') + 1).Trim();
                    mainbutton = new ToolStripSplitButton(Buttonname);
                    mainbutton.Name = Buttonname;
                    mainbutton.DisplayStyle = ToolStripItemDisplayStyle.Text;
                    mainbutton.Alignment = Aligment;
                    cm = new ContextMenuStrip();
                    // Resetting menu means each main menu needs its own SubButtonMenu before any
                    // SubMenuButton lines; otherwise the Add below throws.
                    menu = null;
                }
                else if (Line.Replace(" ", "").StartsWith("SubButton="))
                {
                    ToolStripMenuItem item = ReadButtonItem(Line, imagesfolder);
                    if (item == null)
                        cm.Items.Add(new ToolStripSeparator());
                    else
                        cm.Items.Add(item);
                }
                else if (Line.Replace(" ", "").StartsWith("ImagesDll="))
                {
                    // A load is tried only while no assembly is loaded, so after a successful load
                    // later ImagesDll lines are ignored. The prefix is the ImagesFolder value seen
                    // so far, so ImagesFolder must come first to apply.
                    if ((this.mImageResourceAssemply == null) && (Line.IndexOf('=') != -1) && (Line.Substring(Line.IndexOf('=') + 1).Trim() != ""))
                    {
                        string path = imagesfolder.Trim() + Line.Substring(Line.IndexOf('=') + 1).Trim();
                        LoadImageDll(path);
                    }
                }
                else if (Line.Replace(" ", "").StartsWith("ImagesFolder="))
                {
                    imagesfolder = Line.Substring(Line.IndexOf('=') + 1).Trim();
                    // Example: with ImagesPath "C:\app\", "ImagesFolder = ..\icons" becomes
                    // "C:\app\icons\". Only a single leading ..\ is recognised.
                    if (imagesfolder.StartsWith("..\\"))
                        imagesfolder = ImagesPath + imagesfolder.Substring(3);
                    imagesfolder.Replace("\\", new string(Path.DirectorySeparatorChar, 1));
                    // A trailing separator is added so image file names can be appended directly.
                    if (!imagesfolder.EndsWith((new string(Path.DirectorySeparatorChar, 1))))
                        imagesfolder = imagesfolder + Path.DirectorySeparatorChar.ToString();
                }
                else if (Line.Replace(" ", "").StartsWith("SubButtonMenu="))
                {
                    string Buttonnamec = Line.Substring(Line.IndexOf('=') + 1).Trim();
                    menu = new ToolStripMenuItem(Buttonnamec);
                    menu.Name = Buttonnamec;
                    cm.Items.Add(menu);
                }
                else if (Line.Replace(" ", "").StartsWith("SubMenuButton="))
                {
                    ToolStripMenuItem items = ReadButtonItem(Line, imagesfolder);
                    if (items == null)
                        menu.DropDownItems.Add(new ToolStripSeparator());
                    else
                        menu.DropDownItems.Add(items);
                }
            }
            if (mainbutton != null)
                this.mMenusStrip.Items.Add(mainbutton);
            if (cm != null)
                mainbutton.DropDown = cm;
            // With Left alignment the collected items are re-added from last to first.
            if (Aligment == ToolStripItemAlignment.Left)
            {
                int count = this.mMenusStrip.Items.Count;
                ToolStripItem[] items = new ToolStripItem[this.mMenusStrip.Items.Count];
                this.mMenusStrip.Items.CopyTo(items, 0);
                for (int i = count - 1; i > -1; i--)
                    this.mMenusStrip.Items.Add(items[i]);
            }
            return true;
        }

        /// <summary>
        /// Picks the first embedded resource whose name ends with ResourceName, ignoring case; if
        /// none matches, the lowercased name itself is requested. Returns null when there is no
        /// assembly, no stream, or any exception. Example: "line.bmp" matches a resource named
        /// "X.Images.Line.bmp".
        /// </summary>
        private Image GetImage(String ResourceName)
        {
            Image img = null;
            if (this.mImageResourceAssemply == null) return null;
            try
            {
                string name = ResourceName.ToLower();
                foreach (string value in mImageResourceAssemply.GetManifestResourceNames())
                {
                    if (value.ToLower().EndsWith(name))
                    {
                        name = value;
                        break;
                    }
                }

                Stream stream = mImageResourceAssemply.GetManifestResourceStream(name);
                if (stream == null)
                    return null;
                // An icon is converted to a Bitmap so callers always get a plain Image; the Icon
                // is disposed once the copy is made.
                if (Activator.IsExtensionOf(name, ".ico"))
                {
                    Icon ico = new Icon(stream);
                    img = ico.ToBitmap();
                    ico.Dispose();
                }
                else
                    img = Image.FromStream(stream);
                stream.Dispose();
            }
            catch
            {
                return null;
            }
            return img;
        }

        public MenuStrip GetMenuStrip()
        {
            return GetMenuStrip(false);
        }

        /// <summary>
        /// Each top-level split button becomes a new ToolStripMenuItem that takes the button's own
        /// DropDown object, not a copy. reverse takes the buttons from last to first.
        /// </summary>
        public MenuStrip GetMenuStrip(bool reverse)
        {
            MenuStrip menuStrip = new MenuStrip();
            ToolStripItem[] items = new ToolStripItem[this.mMenusStrip.Items.Count];
            this.mMenusStrip.Items.CopyTo(items, 0);
            for (int i = 0; i < items.Length; i++)
            {
                int index = i;
                if (reverse)
                    index = items.Length - i - 1;
                ToolStripDropDownItem item = items[index] as ToolStripDropDownItem;
                ToolStripMenuItem menu = new ToolStripMenuItem();
                menu.Text = menu.Name = item.Text;
                menu.DropDown = item.DropDown;
                menuStrip.Items.Add(menu);
            }
            return menuStrip;
        }

        /// <summary>
        /// Returns false when no handler is attached, and otherwise the handler's success. filename
        /// keeps any rewrite either way.
        /// </summary>
        private bool RaiseOnFileFind(ref string filename)
        {
            bool success = false;
            if (this.OnFileFind != null)
                this.OnFileFind(this, ref filename, ref success);
            return success;
        }

        /// <summary>
        /// Splits the line on commas. Field 1 is the name after '=', field 2 the Tag, field 3 an
        /// image name, and field 4 set to "false" keeps the item off toolbars; extra fields are
        /// ignored. Example: "SubButton = Line, LINE, line.bmp, false" gives Name "Line", Tag
        /// "LINE", image line.bmp, and excludes "Line" from toolbars.
        /// </summary>
        private ToolStripMenuItem ReadButtonItem(string ln, string imagesfolder)
        {
            ToolStripMenuItem but = new ToolStripMenuItem();
            string[] spvalues = ln.Split(',');
            int i = 1;
            foreach (string value in spvalues)
            {
                switch (i)
                {
                    case 1:
                        string btname = value.Substring(value.IndexOf('=') + 1).Trim();
                        // Returning here skips OnAddMenuButton, so separators never get a click
                        // handler.
                        if (btname == "-") //Separator
                            return null;
                        but.Text = but.Name = btname;
                        break;
                    case 2: //Tag
                        but.Tag = value.Trim();
                        break;
                    case 3:
                        Image img = null;
                        string imgfilename = value.Trim();
                        img = GetImage(imgfilename);
                        // Once an image assembly load has been attempted, whatever GetImage
                        // returned, null included, is used and the disk is not searched.
                        if (this.mIsImageResourceAssemply || (img != null))
                            but.Image = img;
                        else
                        {
                            // Tries the images folder plus the name, lets OnFileFind rewrite it,
                            // then falls back to the images subfolder of the installation path
                            // using only the file name.
                            string fName = imagesfolder.Trim() + imgfilename;
                            RaiseOnFileFind(ref fName);
                            if (!File.Exists(fName))
                                fName = Activator.GetInstallationPath() + "images\\" + Path.GetFileName(fName);

                            if (File.Exists(fName))
                            {
                                try
                                {
                                    // Only .ico, .bmp and .jpg are decoded. Any other extension or
                                    // a load error leaves img null, and the item gets no image.
                                    if (Activator.IsExtensionOf(fName, ".ico"))
                                    {
                                        Icon ico = new Icon(fName);
                                        img = ico.ToBitmap();
                                    }
                                    else if (Activator.IsExtensionOf(fName, ".bmp"))
                                        img = Image.FromFile(fName);
                                    else if (Activator.IsExtensionOf(fName, ".jpg"))
                                        img = Image.FromFile(fName);
                                }
                                catch
                                { img = null; }
                                but.Image = img;
                            }
                        }
                        break;
                    case 4:
                        // The comparison ignores case and surrounding spaces; any value other than
                        // "false" keeps the item on toolbars.
                        if (value.ToLower(System.Globalization.CultureInfo.InvariantCulture).Trim() == "false")
                            ExcludedFromToolbars.AddItem(but.Name);
                        break;
                }
                i++;
            }
            if (OnAddMenuButton != null)
                OnAddMenuButton(this, but);
            return but;
        }

        /// <summary>
        /// Builds one toolbar from a menu collection. An item with more than one child becomes its
        /// own toolbar, built recursively and added to toolbars before this one, so nested toolbars
        /// come first. An item with zero or one child becomes an image-only button unless excluded.
        /// Anything that is not a ToolStripMenuItem becomes a separator.
        /// </summary>
        private ToolStrip CreateToolstrip(string name, ToolStripItemCollection col, vdArray<ToolStrip> toolbars)
        {
            ToolStrip strip = new ToolStrip();
            strip.Name = name;
            foreach (object obj in col)
            {
                ToolStripMenuItem item = obj as ToolStripMenuItem;
                if (item != null)
                {
                    if (item.DropDown.Items.Count > 1)
                    {
                        ToolStrip model = CreateToolstrip(item.Name, item.DropDown.Items, toolbars);
                        if (model.Items.Count > 0)
                        {
                            // Trailing separators are removed back to the first non-separator, and
                            // index 0 is never removed. Example: [A, sep, sep] becomes [A].
                            for (int j = model.Items.Count - 1; j > 0; j--)
                            {
                                ToolStripSeparator separator = model.Items[j] as ToolStripSeparator;
                                if (separator == null)
                                {
                                    break;
                                }
                                model.Items.Remove(separator);
                            }
                            toolbars.AddItem(model);
                        }
                    }
                    else if (!this.ExcludedFromToolbars.Contains(item.Name, true))
                    {
                        ToolStripButton button = new ToolStripButton();
                        button.DisplayStyle = ToolStripItemDisplayStyle.Image;
                        button.Text = button.Name = item.Name;
                        button.Tag = item.Tag;
                        if (item.Image != null)
                            button.Image = item.Image.Clone() as Image;
                        // Toolbar buttons are offered to OnAddMenuButton too, so they get the same
                        // click handler as the menu items.
                        if (OnAddMenuButton != null)
                            OnAddMenuButton(this, button);
                        strip.Items.Add(button);
                    }
                }
                else
                {
                    strip.Items.Add(new ToolStripSeparator());
                }
            }
            return strip;
        }

        /// <summary>
        /// Only drops references. Afterwards Menu returns null, and GetMenuStrip or CreateToolbars
        /// would throw. A MenuStrip returned earlier keeps the drop-downs it shares.
        /// </summary>
        public void Dispose()
        {
            this.mIsImageResourceAssemply = false;
            this.mImageResourceAssemply = null;
            this.mMenusStrip = null;
            this.ExcludedFromToolbars = null;
        }

        /// <summary>
        /// Defaults the file to Menu.txt and the folder to the resources directory, routes lookups
        /// through Activator.FindFile, and attaches menuItemClick to every item. The menu is always
        /// built with Left alignment, whatever Aligment is. An exception gives null, but a missing
        /// file gives an empty MenuStrip, because the false from CreateMenu is ignored.
        /// </summary>
        public static MenuStrip CreateMenuStrip(string filename, string ImagesPath, ToolStripItemAlignment Aligment, EventHandler menuItemClick)
        {
            if (filename == null) 
                filename = "Menu.txt";
            if (ImagesPath == null) 
                ImagesPath = Activator.GetResourcesDirectory();
            MenuStrip menuStrip = null;
            vdMenuStrip vdmenu = new vdMenuStrip();
            vdmenu.menuItemClickHandler = menuItemClick;
            vdmenu.OnFileFind += new FileFindEventHandler(vdmenu.vdMenu_OnFileFind);
            vdmenu.OnAddMenuButton += new AddMenuButtonDelegate(vdmenu.vdMenu_OnAddMenuButton);
            try
            {
                vdmenu.CreateMenu(ImagesPath, filename, ToolStripItemAlignment.Left);
                menuStrip = vdmenu.GetMenuStrip();
                // Disposing here is possible because the returned MenuStrip already holds the
                // drop-downs.
                vdmenu.Dispose();
            }
            catch
            { }
            // Click subscriptions already added to items stay in place after the handlers are
            // detached here.
            vdmenu.menuItemClickHandler = null;
            vdmenu.OnFileFind -= new FileFindEventHandler(vdmenu.vdMenu_OnFileFind);
            vdmenu.OnAddMenuButton -= new AddMenuButtonDelegate(vdmenu.vdMenu_OnAddMenuButton);
            return menuStrip;
        }

        /// <summary>
        /// Always reports success, so with this handler any ImagesDll line leads to a load of the
        /// path Activator.FindFile returns.
        /// </summary>
        private void vdMenu_OnFileFind(object sender, ref string fileName, ref bool success)
        {
            fileName = Activator.FindFile(fileName);
            success = true;
        }
        private void vdMenu_OnAddMenuButton(object sender, ToolStripItem item)
        {
            // Binding Invoke captures the current handler delegate, so clearing
            // menuItemClickHandler afterwards does not detach it from the item.
            item.Click += new System.EventHandler(this.menuItemClickHandler.Invoke);
        }
        /// <summary>
        /// Returns null when no main menus were built. Otherwise it returns, in an array with
        /// initial capacity 10, one toolbar per main menu that yields buttons, each preceded by its
        /// larger submenus' toolbars. The cast holds because CreateMenu adds only
        /// ToolStripSplitButton items.
        /// </summary>
        public vdArray<ToolStrip> CreateToolbars()
        {
            if (this.mMenusStrip.Items.Count == 0)
                return null;
            vdArray<ToolStrip> toolbars = new vdArray<ToolStrip>(10);
            foreach (ToolStripSplitButton button in this.mMenusStrip.Items)
            {
                ToolStrip model = CreateToolstrip(button.Name, button.DropDown.Items, toolbars);
                if (model.Items.Count > 0)
                {
                    for (int j = model.Items.Count - 1; j > 0; j--)
                    {
                        ToolStripSeparator sep = model.Items[j] as ToolStripSeparator;
                        if (sep == null)
                        {
                            break;
                        }
                        model.Items.Remove(sep);
                    }
                    toolbars.AddItem(model);
                }
            }
            return toolbars;
        }
    }
}
