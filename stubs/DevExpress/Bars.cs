// Stands in for DevExpress.XtraBars, Navigation, XtraNavBar, XtraWizard, XtraTabbedMdi and XtraSplashScreen
// (commercial WinForms suite): menus, toolbars, tab panes, the TabForm main window with MDI tabs, the nav bar,
// the wizard and the wait form, on plain WinForms controls.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraBars
{
    public enum BarItemVisibility { Always, Never, OnlyInCustomizing, OnlyInRuntime }
    public enum BarItemPaintStyle { Standard, Caption, CaptionInMenu, CaptionGlyph }
    public enum ShowTabsInTitleBar { Default, True, False }

    public class BarItemImageOptions
    {
        public Image Image { get; set; }
        public Image LargeImage { get; set; }
        public bool AllowGlyphSkinning { get; set; }
        public DefaultBoolean AllowGlyphSkinningValue { get; set; }
    }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);
    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }

    /// <summary>A command shown as a menu entry or toolbar button; ItemClick runs it.</summary>
    [DesignerCategory("Code")]
    public class BarItem : Component
    {
        string caption = "";
        bool enabled = true;
        public BarItem() { ImageOptions = new BarItemImageOptions(); }
        public BarItem(BarManager manager, string caption) : this() { Manager = manager; Caption = caption; }
        public BarManager Manager { get; set; }
        public string Name { get; set; }
        public int Id { get; set; }
        public string Caption { get => caption; set { caption = value ?? ""; OnChanged(); } }
        public string Hint { get; set; }
        public bool Enabled { get => enabled; set { enabled = value; OnChanged(); } }
        /// <summary>
        /// Only Never hides an item's links in this stub (see CreateToolStripItem and
        /// CreateMenuItem), so an OnlyInCustomizing item shows at run time, unlike DevExpress,
        /// which shows such an item only while the bars are customized.
        /// </summary>
        public BarItemVisibility Visibility { get; set; }
        public BarItemImageOptions ImageOptions { get; }
        public Image Glyph { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public BarItemPaintStyle PaintStyle { get; set; }
        public StringAlignment TextAlignment { get; set; }
        public object Tag { get; set; }
        /// <summary>
        /// The shortcut is only stored and no key press runs the item in this stub, unlike
        /// DevExpress, where pressing the shortcut raises ItemClick.
        /// </summary>
        public Shortcut ItemShortcut { get; set; }
        public event ItemClickEventHandler ItemClick;
        public event EventHandler Changed;
        public BarItemLinkCollection Links { get; } = new BarItemLinkCollection();
        protected void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
        public void PerformClick() => PerformClick(null);
        public void Refresh() => OnChanged();
        internal void PerformClick(BarItemLink link) { if (Enabled) ItemClick?.Invoke(this, new ItemClickEventArgs(this, link)); }
        internal virtual ToolStripItem CreateToolStripItem(BarItemLink link)
        {
            var ti = new ToolStripButton(Caption, ImageOptions.Image) { Enabled = Enabled, ToolTipText = Hint, Visible = link.Visible && Visibility != BarItemVisibility.Never };
            ti.DisplayStyle = ImageOptions.Image != null && PaintStyle != BarItemPaintStyle.CaptionGlyph && PaintStyle != BarItemPaintStyle.Caption ? ToolStripItemDisplayStyle.Image : ToolStripItemDisplayStyle.ImageAndText;
            if (string.IsNullOrEmpty(Caption)) ti.DisplayStyle = ToolStripItemDisplayStyle.Image;
            ti.Click += (s, e) => PerformClick(link);
            Changed += (s, e) => { ti.Text = Caption; ti.Enabled = Enabled; ti.Image = ImageOptions.Image; };
            return ti;
        }
        internal virtual ToolStripItem CreateMenuItem(BarItemLink link)
        {
            var ti = new ToolStripMenuItem(Caption, ImageOptions.Image) { Enabled = Enabled, Visible = link.Visible && Visibility != BarItemVisibility.Never };
            ti.Click += (s, e) => PerformClick(link);
            return ti;
        }
    }
    public class BarButtonItem : BarItem
    {
        public BarButtonItem() { }
        public BarButtonItem(BarManager manager, string caption) : base(manager, caption) { }
        /// <summary>
        /// ButtonStyle and Down are only stored here: a Check button does not toggle Down when
        /// clicked and is not drawn pressed, unlike DevExpress.
        /// </summary>
        public BarButtonStyle ButtonStyle { get; set; }
        public bool Down { get; set; }
        public object DropDownControl { get; set; }
    }
    public enum BarButtonStyle { Default, Check, DropDown, CheckDropDown }
    public class BarStaticItem : BarItem
    {
        internal override ToolStripItem CreateToolStripItem(BarItemLink link)
        {
            var l = new ToolStripLabel(Caption, ImageOptions.Image) { Visible = link.Visible };
            Changed += (s, e) => { l.Text = Caption; l.Image = ImageOptions.Image; };
            return l;
        }
    }
    public class BarHeaderItem : BarStaticItem { }
    /// <summary>
    /// Checked never changes on a click in this stub and the entry shows no check mark, unlike
    /// DevExpress, where clicking the item toggles Checked.
    /// </summary>
    public class BarCheckItem : BarItem { public bool Checked { get; set; } }
    /// <summary>
    /// The ItemLinks of a sub item are not shown in this stub: in a menu or toolbar it is a plain
    /// entry that raises ItemClick, unlike DevExpress, where it opens its links as a submenu.
    /// </summary>
    public class BarSubItem : BarItem { public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection(); }

    /// <summary>A place where an item is shown (menu, toolbar).</summary>
    public class BarItemLink
    {
        public BarItemLink(BarItem item) { Item = item; }
        public BarItem Item { get; }
        public bool Visible { get; set; } = true;
        public bool BeginGroup { get; set; }
        public object Caption => Item?.Caption;
    }
    public class BarItemLinkCollection : Collection<BarItemLink>
    {
        public BarItemLink Add(BarItem item) { var l = new BarItemLink(item); Add(l); return l; }
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
        public void Remove(BarItem item) { foreach (var l in this.Where(l => l.Item == item).ToList()) Remove(l); }
    }
    public class LinkPersistInfo
    {
        public LinkPersistInfo() { }
        public LinkPersistInfo(BarItem item) { Item = item; }
        public LinkPersistInfo(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        public BarItem Item { get; set; }
        public bool BeginGroup { get; set; }
    }
    public class LinksInfo : Collection<LinkPersistInfo>
    {
        public void AddRange(LinkPersistInfo[] items) { foreach (var i in items) Add(i); }
    }
    public class BarItems : Collection<BarItem>
    {
        readonly BarManager manager;
        public BarItems(BarManager m) { manager = m; }
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, BarItem item) { if (manager != null) item.Manager = manager; base.InsertItem(index, item); }
        public BarItem this[string name] => this.FirstOrDefault(i => i.Name == name);
    }

    /// <summary>Holds bar items and the dock controls of a form.</summary>
    public class BarManager : Component, ISupportInitialize
    {
        public BarManager() { Items = new BarItems(this); }
        public BarManager(IContainer container) : this() { container?.Add(this); }
        public BarItems Items { get; }
        public Control Form { get; set; }
        public int MaxItemId { get; set; }
        public Collection<BarDockControl> DockControls { get; } = new Collection<BarDockControl>();
        /// <summary>
        /// Bars are only held in this stub: nothing docks or draws them as toolbars, unlike
        /// DevExpress.
        /// </summary>
        public Collection<Bar> Bars { get; } = new Collection<Bar>();
        public bool AllowCustomization { get; set; }
        /// <summary>
        /// BeginUpdate and EndUpdate do nothing in this stub, unlike DevExpress, which holds off
        /// redrawing the bars until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public void BeginInit() { }
        public void EndInit() { }
        public void SetPopupContextMenu(Control control, PopupMenu menu) { if (control != null) control.MouseUp += (s, e) => { if (e.Button == MouseButtons.Right) menu.ShowPopup(control.PointToScreen(e.Location)); }; }
    }
    public class Bar { public string BarName { get; set; } public string Text { get; set; } }

    /// <summary>Edge area of a form for toolbars; the bars here are shown elsewhere, so it takes no room.</summary>
    public class BarDockControl : Control
    {
        public BarDockControl() { Size = Size.Empty; }
        public BarManager Manager { get; set; }
    }

    /// <summary>A context menu made from bar items.</summary>
    public class PopupMenu : Component, ISupportInitialize
    {
        public PopupMenu() { }
        public PopupMenu(IContainer container) { container?.Add(this); }
        public PopupMenu(BarManager manager) { Manager = manager; }
        public BarManager Manager { get; set; }
        public string Name { get; set; }
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        public event CancelEventHandler BeforePopup;
        public event EventHandler CloseUp;
        public BarItemLink AddItem(BarItem item) { var l = ItemLinks.Add(item); return l; }
        public void AddItems(BarItem[] items) { foreach (var i in items) AddItem(i); }
        public void ClearLinks() { ItemLinks.Clear(); LinksPersistInfo.Clear(); }
        public void BeginInit() { }
        public void EndInit() { }
        IEnumerable<BarItemLink> Links() => LinksPersistInfo.Select(p => new BarItemLink(p.Item) { BeginGroup = p.BeginGroup }).Concat(ItemLinks);
        public void ShowPopup(Point screenPoint)
        {
            var c = new CancelEventArgs();
            BeforePopup?.Invoke(this, c);
            if (c.Cancel) return;
            var menu = new ContextMenuStrip();
            foreach (var l in Links().Where(l => l.Item != null && l.Visible))
            {
                if (l.BeginGroup && menu.Items.Count > 0) menu.Items.Add(new ToolStripSeparator());
                menu.Items.Add(l.Item.CreateMenuItem(l));
            }
            menu.Closed += (s, e) => CloseUp?.Invoke(this, EventArgs.Empty);
            menu.Show(screenPoint);
        }
        /// <summary>
        /// The manager argument is ignored in this stub; the menu is built from this menu's own
        /// links as in the other overload.
        /// </summary>
        public void ShowPopup(BarManager manager, Point screenPoint) => ShowPopup(screenPoint);
        /// <summary>
        /// Does nothing in this stub, unlike DevExpress, which closes the open menu; a menu opened
        /// by ShowPopup closes only when the user dismisses it.
        /// </summary>
        public void HidePopup() { }
    }

    /// <summary>The strip on top of a TabForm: the item links left and right of the tabs.</summary>
    public class TabFormControl : Control, ISupportInitialize
    {
        readonly ToolStrip strip = new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden };
        public TabFormControl()
        {
            Dock = DockStyle.Top;
            Height = 30;
            Controls.Add(strip);
            Items = new BarItems(null);
        }
        public BarItems Items { get; }
        public BarItemLinkCollection TabLeftItemLinks { get; } = new BarItemLinkCollection();
        public BarItemLinkCollection TabRightItemLinks { get; } = new BarItemLinkCollection();
        /// <summary>
        /// Rebuild puts only TabLeftItemLinks and TabRightItemLinks on the strip; TitleItemLinks is
        /// only stored and draws nothing in this stub.
        /// </summary>
        public BarItemLinkCollection TitleItemLinks { get; } = new BarItemLinkCollection();
        public TabForm TabForm { get; set; }
        /// <summary>
        /// The tab options from here to ShowTabsInTitleBar are only stored and change nothing on
        /// screen in this stub, so there is no add button, no tab close button and no tab dragging.
        /// </summary>
        public bool AllowMoveTabs { get; set; }
        public bool AllowMoveTabsToOuterForm { get; set; }
        public bool AllowTabAnimation { get; set; }
        public int MaxTabWidth { get; set; }
        public bool ShowAddPageButton { get; set; }
        public bool ShowTabCloseButtons { get; set; }
        public ShowTabsInTitleBar ShowTabsInTitleBar { get; set; }
        /// <summary>
        /// Pages and SelectedPage are only stored: this strip draws no tabs, unlike DevExpress's
        /// TabFormControl, which shows its pages as tabs. In this stub the tabs of MDI children
        /// come from XtraTabbedMdiManager.
        /// </summary>
        public Collection<TabFormPage> Pages { get; } = new Collection<TabFormPage>();
        public TabFormPage SelectedPage { get; set; }
        public void BeginInit() { }
        public void EndInit() => Rebuild();
        public void Rebuild()
        {
            strip.Items.Clear();
            foreach (var l in TabLeftItemLinks) strip.Items.Add(l.Item.CreateToolStripItem(l));
            foreach (var l in TabRightItemLinks)
            {
                var ti = l.Item.CreateToolStripItem(l);
                ti.Alignment = ToolStripItemAlignment.Right;
                strip.Items.Add(ti);
            }
        }
        protected override void OnCreateControl() { base.OnCreateControl(); Rebuild(); }
    }
    public class TabFormPage { public string Text { get; set; } public Control ContentContainer { get; set; } }

    /// <summary>The main window kind: a Form whose top strip is a TabFormControl; MDI children show as tabs (see XtraTabbedMdiManager).</summary>
    public class TabForm : Form
    {
        TabFormControl control;
        public TabForm() { }
        public TabFormControl TabFormControl
        {
            get => control;
            set { control = value; if (value != null) value.TabForm = this; }
        }
        public FormIconOptions IconOptions { get; } = new FormIconOptions();
        public bool AllowMdiBar { get; set; }
        protected override void OnLoad(EventArgs e)
        {
            if (control == null) control = Controls.OfType<TabFormControl>().FirstOrDefault();
            if (IconOptions.Icon != null) Icon = IconOptions.Icon;
            base.OnLoad(e);
        }
    }
    public class FormIconOptions
    {
        public Icon Icon { get; set; }
        public Image Image { get; set; }
    }
}

namespace DevExpress.XtraBars.Navigation
{
    public delegate void SelectedPageChangedEventHandler(object sender, SelectedPageChangedEventArgs e);
    public class SelectedPageChangedEventArgs : EventArgs
    {
        public SelectedPageChangedEventArgs(INavigationPageBase oldPage, INavigationPageBase page) { OldPage = oldPage as NavigationPageBase; Page = page as NavigationPageBase; }
        public NavigationPageBase Page { get; }
        public NavigationPageBase OldPage { get; }
    }
    public delegate void SelectedPageChangingEventHandler(object sender, SelectedPageChangingEventArgs e);
    public class SelectedPageChangingEventArgs : CancelEventArgs
    {
        public SelectedPageChangingEventArgs(NavigationPageBase oldPage, NavigationPageBase page) { OldPage = oldPage; Page = page; }
        public NavigationPageBase Page { get; }
        public NavigationPageBase OldPage { get; }
    }
    public interface INavigationPageBase { }

    /// <summary>A page of a TabPane or NavigationFrame: a scrollable panel.</summary>
    public class NavigationPageBase : Panel, INavigationPageBase, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        string caption;
        public NavigationPageBase() { Dock = DockStyle.Fill; Visible = false; }
        public string Caption { get => caption ?? Text; set { caption = value; CaptionChanged?.Invoke(this, EventArgs.Empty); } }
        public string PageText { get => Caption; set => Caption = value; }
        public bool AllowTouchScroll { get; set; }
        public Image Image { get; set; }
        internal event EventHandler CaptionChanged;
    }
    public partial class TabNavigationPage : NavigationPageBase { }
    public class NavigationPage : NavigationPageBase { }

    public class NavigationPageCollection : Collection<NavigationPageBase>
    {
        readonly NavigationPane owner;
        public NavigationPageCollection(NavigationPane owner) { this.owner = owner; }
        public void AddRange(NavigationPageBase[] pages) { foreach (var p in pages) if (!Contains(p)) Add(p); }
        public NavigationPageBase this[string caption] => this.FirstOrDefault(p => p.Caption == caption || p.Name == caption);
        protected override void InsertItem(int index, NavigationPageBase item) { base.InsertItem(index, item); owner.OnPagesChanged(item, true); }
        protected override void RemoveItem(int index) { var p = this[index]; base.RemoveItem(index); owner.OnPagesChanged(p, false); }
        protected override void ClearItems() { var all = this.ToList(); base.ClearItems(); foreach (var p in all) owner.OnPagesChanged(p, false); }
    }

    /// <summary>Pages of which one is shown; TabPane adds a header strip.</summary>
    public class NavigationPane : Control, ISupportInitialize
    {
        NavigationPageBase selected;
        public NavigationPane()
        {
            Pages = new NavigationPageCollection(this);
        }
        public NavigationPageCollection Pages { get; }
        public event SelectedPageChangedEventHandler SelectedPageChanged;
        public event SelectedPageChangingEventHandler SelectedPageChanging;
        /// <summary>
        /// RegularSize and AllowCollapse are only stored. A NavigationPane in this stub shows only
        /// the selected page and no page buttons, unlike DevExpress, which draws a strip of page
        /// headers beside the pages.
        /// </summary>
        public Size RegularSize { get; set; }
        public bool AllowCollapse { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is NavigationPageBase p) p.Visible = p == selected;
        }
        internal virtual void OnPagesChanged(NavigationPageBase page, bool added)
        {
            if (added) { if (page.Parent != this) Controls.Add(page); page.Visible = false; if (selected == null) SelectedPage = page; }
            else
            {
                Controls.Remove(page);
                if (page == selected) { selected = null; SelectedPage = Pages.FirstOrDefault(); }
            }
        }
        public NavigationPageBase SelectedPage
        {
            get => selected;
            set
            {
                if (value == selected) return;
                var ch = new SelectedPageChangingEventArgs(selected, value);
                SelectedPageChanging?.Invoke(this, ch);
                if (ch.Cancel) return;
                var old = selected;
                selected = value;
                foreach (var p in Pages) p.Visible = p == value;
                value?.BringToFront();
                OnSelectedChanged();
                SelectedPageChanged?.Invoke(this, new SelectedPageChangedEventArgs(old, value));
            }
        }
        public int SelectedPageIndex { get => selected == null ? -1 : Pages.IndexOf(selected); set => SelectedPage = value >= 0 && value < Pages.Count ? Pages[value] : null; }
        protected virtual void OnSelectedChanged() { }
    }

    public class TabPane : NavigationPane
    {
        readonly ToolStrip header = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden, RenderMode = ToolStripRenderMode.System };
        public TabPane() { Controls.Add(header); header.SendToBack(); }
        internal override void OnPagesChanged(NavigationPageBase page, bool added)
        {
            base.OnPagesChanged(page, added);
            if (added) page.CaptionChanged += (s, e) => RebuildHeader();
            RebuildHeader();
        }
        void RebuildHeader()
        {
            header.Items.Clear();
            foreach (var p in Pages)
            {
                var page = p;
                var b = new ToolStripButton(p.Caption, p.Image) { Checked = p == SelectedPage, CheckOnClick = false };
                b.Click += (s, e) => SelectedPage = page;
                header.Items.Add(b);
            }
        }
        protected override void OnSelectedChanged()
        {
            foreach (ToolStripButton b in header.Items.OfType<ToolStripButton>()) b.Checked = Pages.ElementAtOrDefault(header.Items.IndexOf(b)) == SelectedPage;
        }
    }
    public class NavigationFrame : NavigationPane { }
}

namespace DevExpress.XtraNavBar
{
    public enum NavBarGroupStyle { Default, LargeIconsText, SmallIconsText, LargeIconsList, SmallIconsList, ControlContainer }
    [Flags] public enum NavBarDragDrop { None = 0, Default = 1, AllowDrag = 2, AllowDrop = 4, AllowOuterDrop = 8 }

    public class NavBarGroupControlContainer : Panel, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public NavBarGroupControlContainer()
        {
            Appearance.Changed += (s, e) =>
            {
                if (!Appearance.BackColor.IsEmpty) BackColor = Appearance.BackColor;
                if (Appearance.IsFontSet && Appearance.Options.UseFont) Font = Appearance.Font;
            };
        }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }
    public class NavBarImageOptions { public Image SmallImage { get; set; } public Image LargeImage { get; set; } }

    public class NavBarGroup : Component
    {
        bool expanded, visible = true;
        string caption;
        public NavBarGroup() { }
        public NavBarGroup(string caption) { Caption = caption; }
        internal NavBarControl Owner;
        public string Name { get; set; }
        public string Caption { get => caption; set { caption = value; Owner?.LayoutGroups(); } }
        public NavBarGroupControlContainer ControlContainer { get; set; }
        public int GroupClientHeight { get; set; } = 100;
        public NavBarGroupStyle GroupStyle { get; set; }
        public bool Expanded
        {
            get => expanded;
            set
            {
                if (expanded == value) return;
                expanded = value;
                Owner?.LayoutGroups();
                Owner?.RaiseExpanded(this, value);
            }
        }
        public bool Visible { get => visible; set { visible = value; Owner?.LayoutGroups(); } }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public NavBarImageOptions ImageOptions { get; } = new NavBarImageOptions();
        public object Tag { get; set; }
        internal Button Header;
    }
    public class NavBarGroupCollection : Collection<NavBarGroup>
    {
        readonly NavBarControl owner;
        public NavBarGroupCollection(NavBarControl owner) { this.owner = owner; }
        public void AddRange(NavBarGroup[] groups) { foreach (var g in groups) Add(g); }
        protected override void InsertItem(int index, NavBarGroup item) { item.Owner = owner; base.InsertItem(index, item); owner.LayoutGroups(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); owner.LayoutGroups(); }
    }
    public delegate void NavBarGroupEventHandler(object sender, NavBarGroupEventArgs e);
    public class NavBarGroupEventArgs : EventArgs
    {
        public NavBarGroupEventArgs(NavBarGroup group) { Group = group; }
        public NavBarGroup Group { get; }
    }
    public class NavBarHitInfo
    {
        public NavBarGroup Group { get; internal set; }
        public bool InGroupCaption { get; internal set; }
        public bool InGroupButton { get; internal set; }
        public bool InGroup => Group != null;
    }
    public class OptionsNavPane { public int ExpandedWidth { get; set; } = 200; public bool ShowOverflowPanel { get; set; } }

    /// <summary>An explorer bar: group captions that expand their control containers, stacked top to bottom.</summary>
    public class NavBarControl : Panel, ISupportInitialize
    {
        bool layingOut;
        public NavBarControl() { Groups = new NavBarGroupCollection(this); AutoScroll = true; }
        public NavBarGroupCollection Groups { get; }
        /// <summary>
        /// ActiveGroup, OptionsNavPane and DragDropFlags are only stored. GroupStyle is ignored as
        /// well, so LayoutGroups gives every group the same header button and control container
        /// whatever its style.
        /// </summary>
        public NavBarGroup ActiveGroup { get; set; }
        public OptionsNavPane OptionsNavPane { get; } = new OptionsNavPane();
        public bool ExplorerBarStretchLastGroup { get; set; }
        public NavBarDragDrop DragDropFlags { get; set; }
        public event NavBarGroupEventHandler GroupExpanded;
        public event NavBarGroupEventHandler GroupCollapsed;
        public void BeginInit() { }
        public void EndInit() => LayoutGroups();
        internal void RaiseExpanded(NavBarGroup g, bool expanded) => (expanded ? GroupExpanded : GroupCollapsed)?.Invoke(this, new NavBarGroupEventArgs(g));
        internal void LayoutGroups()
        {
            if (layingOut) return;
            layingOut = true;
            SuspendLayout();
            try
            {
                int y = AutoScrollPosition.Y;
                var visible = Groups.Where(g => g.Visible).ToList();
                foreach (var g in Groups)
                {
                    if (g.Header == null)
                    {
                        var grp = g;
                        g.Header = new Button { FlatStyle = FlatStyle.Flat, TextAlign = ContentAlignment.MiddleLeft, Height = 24, TabStop = false };
                        g.Header.Click += (s, e) => grp.Expanded = !grp.Expanded;
                        g.Header.MouseDown += (s, e) => OnMouseDown(new MouseEventArgs(e.Button, e.Clicks, e.X + grp.Header.Left, e.Y + grp.Header.Top, e.Delta));
                        Controls.Add(g.Header);
                    }
                    g.Header.Text = (g.Expanded ? "▾ " : "▸ ") + g.Caption;
                    g.Header.Image = g.ImageOptions.SmallImage;
                    g.Header.ImageAlign = ContentAlignment.MiddleRight;
                    if (g.Appearance.IsFontSet) g.Header.Font = g.Appearance.Font;
                    g.Header.Visible = g.Visible;
                    if (g.ControlContainer != null && g.ControlContainer.Parent != this) Controls.Add(g.ControlContainer);
                    if (!g.Visible) { if (g.ControlContainer != null) g.ControlContainer.Visible = false; continue; }
                    int w = ClientSize.Width;
                    g.Header.SetBounds(0, y, w, 24);
                    y += 24;
                    if (g.ControlContainer != null)
                    {
                        g.ControlContainer.Visible = g.Expanded;
                        if (g.Expanded)
                        {
                            int h = g.GroupClientHeight;
                            if (ExplorerBarStretchLastGroup && g == visible.LastOrDefault()) h = Math.Max(h, ClientSize.Height - y);
                            g.ControlContainer.SetBounds(0, y, w, h);
                            y += h;
                        }
                    }
                }
            }
            finally { ResumeLayout(); layingOut = false; }
        }
        protected override void OnResize(EventArgs eventargs) { base.OnResize(eventargs); LayoutGroups(); }
        protected override void OnControlAdded(ControlEventArgs e) { base.OnControlAdded(e); if (e.Control is NavBarGroupControlContainer) e.Control.Visible = false; }
        public NavBarHitInfo CalcHitInfo(Point p)
        {
            var hi = new NavBarHitInfo();
            foreach (var g in Groups.Where(g => g.Visible))
            {
                // The header is a plain button with no separate expand button, so InGroupButton is
                // taken as a point within 20 pixels of either end of the header. For example, on a
                // 200-pixel header, x = 10 and x = 185 count, and x = 100 does not.
                if (g.Header != null && g.Header.Bounds.Contains(p)) { hi.Group = g; hi.InGroupCaption = true; hi.InGroupButton = p.X < 20 || p.X > g.Header.Width - 20; return hi; }
                if (g.ControlContainer != null && g.ControlContainer.Visible && g.ControlContainer.Bounds.Contains(p)) { hi.Group = g; return hi; }
            }
            return hi;
        }
    }
}

namespace DevExpress.XtraWizard
{
    public enum Direction { Forward, Backward }

    public class BaseWizardPage : Panel, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public BaseWizardPage() { Dock = DockStyle.Fill; }
        public string DescriptionText { get; set; }
        public bool AllowNext { get; set; } = true;
        public bool AllowBack { get; set; } = true;
        public bool AllowFinish { get; set; } = true;
        public bool AllowCancel { get; set; } = true;
    }
    public class WizardPage : BaseWizardPage { }
    public class WelcomeWizardPage : BaseWizardPage { }
    public class CompletionWizardPage : BaseWizardPage { }

    public delegate void WizardCommandButtonClickEventHandler(object sender, WizardCommandButtonClickEventArgs e);
    public class WizardCommandButtonClickEventArgs : EventArgs
    {
        public WizardCommandButtonClickEventArgs(BaseWizardPage page) { Page = page; }
        public BaseWizardPage Page { get; }
        public bool Handled { get; set; }
    }
    public delegate void WizardPageChangingEventHandler(object sender, WizardPageChangingEventArgs e);
    public class WizardPageChangingEventArgs : CancelEventArgs
    {
        public WizardPageChangingEventArgs(BaseWizardPage prev, BaseWizardPage page, Direction direction) { PrevPage = prev; Page = page; Direction = direction; }
        public BaseWizardPage PrevPage { get; }
        public BaseWizardPage Page { get; set; }
        public Direction Direction { get; }
    }
    public delegate void WizardPageChangedEventHandler(object sender, WizardPageChangedEventArgs e);
    public class WizardPageChangedEventArgs : EventArgs
    {
        public WizardPageChangedEventArgs(BaseWizardPage prev, BaseWizardPage page, Direction direction) { PrevPage = prev; Page = page; Direction = direction; }
        public BaseWizardPage PrevPage { get; }
        public BaseWizardPage Page { get; }
        public Direction Direction { get; }
    }
    public class WizardPageCollection : Collection<BaseWizardPage>
    {
        readonly WizardControl owner;
        public WizardPageCollection(WizardControl owner) { this.owner = owner; }
        public void AddRange(BaseWizardPage[] pages) { foreach (var p in pages) Add(p); }
        protected override void InsertItem(int index, BaseWizardPage item) { base.InsertItem(index, item); owner.OnPageAdded(item); }
    }

    /// <summary>Pages shown one at a time with Back / Next / Finish / Cancel buttons.</summary>
    public class WizardControl : Control, ISupportInitialize
    {
        readonly Panel body = new Panel { Dock = DockStyle.Fill };
        readonly Label title = new Label { Dock = DockStyle.Top, Height = 48, Font = new Font(SystemFonts.DefaultFont.FontFamily, 11f, FontStyle.Bold), Padding = new Padding(8, 4, 8, 4) };
        readonly FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 40, FlowDirection = FlowDirection.RightToLeft, Padding = new Padding(6) };
        readonly Button back = new Button { Text = "< Back" }, next = new Button { Text = "Next >" }, cancel = new Button { Text = "Cancel" }, finish = new Button { Text = "Finish" };
        BaseWizardPage selected;
        public WizardControl()
        {
            Dock = DockStyle.Fill;
            Pages = new WizardPageCollection(this);
            buttons.Controls.AddRange(new Control[] { cancel, finish, next, back });
            Controls.Add(body); Controls.Add(buttons); Controls.Add(title);
            back.Click += (s, e) => Go(-1);
            next.Click += (s, e) => Go(+1);
            finish.Click += (s, e) => { var a = new CancelEventArgs(); FinishClick?.Invoke(this, a); if (!a.Cancel) FindForm()?.Close(); };
            cancel.Click += (s, e) => { var a = new CancelEventArgs(); CancelClick?.Invoke(this, a); if (!a.Cancel) FindForm()?.Close(); };
        }
        public WizardPageCollection Pages { get; }
        public event WizardCommandButtonClickEventHandler NextClick;
        public event WizardCommandButtonClickEventHandler PrevClick;
        public event CancelEventHandler FinishClick;
        public event CancelEventHandler CancelClick;
        public event WizardPageChangingEventHandler SelectedPageChanging;
        public event WizardPageChangedEventHandler SelectedPageChanged;
        public string NextText { get => next.Text; set => next.Text = value; }
        public string PreviousText { get => back.Text; set => back.Text = value; }
        public string FinishText { get => finish.Text; set => finish.Text = value; }
        public string CancelText { get => cancel.Text; set => cancel.Text = value; }
        public void BeginInit() { }
        public void EndInit() { }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is BaseWizardPage p) { Controls.Remove(p); body.Controls.Add(p); p.Visible = p == selected; }
        }
        internal void OnPageAdded(BaseWizardPage p)
        {
            if (p.Parent != body) body.Controls.Add(p);
            p.Visible = false;
            if (selected == null) Show(p, Direction.Forward, false);
            UpdateButtons();
        }
        public BaseWizardPage SelectedPage { get => selected; set => Show(value, Pages.IndexOf(value) >= Pages.IndexOf(selected) ? Direction.Forward : Direction.Backward, true); }
        public int SelectedPageIndex { get => Pages.IndexOf(selected); set { if (value >= 0 && value < Pages.Count) SelectedPage = Pages[value]; } }
        void Go(int step)
        {
            var a = new WizardCommandButtonClickEventArgs(selected);
            (step > 0 ? NextClick : PrevClick)?.Invoke(this, a);
            if (a.Handled) return;
            int i = Pages.IndexOf(selected) + step;
            if (i >= 0 && i < Pages.Count) Show(Pages[i], step > 0 ? Direction.Forward : Direction.Backward, true);
        }
        void Show(BaseWizardPage page, Direction dir, bool raise)
        {
            if (page == null || page == selected) return;
            var old = selected;
            if (raise)
            {
                var ch = new WizardPageChangingEventArgs(old, page, dir);
                SelectedPageChanging?.Invoke(this, ch);
                if (ch.Cancel) return;
                page = ch.Page ?? page;
            }
            selected = page;
            foreach (var p in Pages) p.Visible = p == page;
            title.Text = page.Text + (string.IsNullOrEmpty(page.DescriptionText) ? "" : Environment.NewLine + page.DescriptionText);
            UpdateButtons();
            if (raise) SelectedPageChanged?.Invoke(this, new WizardPageChangedEventArgs(old, page, dir));
        }
        void UpdateButtons()
        {
            int i = Pages.IndexOf(selected);
            back.Enabled = i > 0 && (selected?.AllowBack ?? true);
            next.Visible = i < Pages.Count - 1; next.Enabled = selected?.AllowNext ?? true;
            finish.Visible = i == Pages.Count - 1; finish.Enabled = selected?.AllowFinish ?? true;
            cancel.Enabled = selected?.AllowCancel ?? true;
        }
    }
}

namespace DevExpress.XtraTab
{
    public enum ClosePageButtonShowMode { Default, InAllTabPageHeaders, InActiveTabPageHeader, InAllTabPagesAndTabControlHeader, InActiveTabPageAndTabControlHeader, InTabControlHeader, InActiveTabPageHeaderAndOnMouseHover, InAllTabPageHeadersAndOnMouseHover }
}

namespace DevExpress.XtraTabbedMdi
{
    public enum CloseTabOnMiddleClick { Never, OnMouseDown, OnMouseUp }

    /// <summary>Shows the MDI children of a form as tabs over the MDI area (children maximized).</summary>
    public class XtraTabbedMdiManager : Component, ISupportInitialize
    {
        Form parent;
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Top, Height = 24 };
        bool syncing;
        public XtraTabbedMdiManager() { tabs.SelectedIndexChanged += (s, e) => { if (!syncing && tabs.SelectedTab?.Tag is Form f) f.Activate(); }; tabs.MouseUp += OnTabsMouseUp; }
        public XtraTabbedMdiManager(IContainer container) : this() { container?.Add(this); }
        /// <summary>
        /// ClosePageButtonShowMode, FloatOnDoubleClick and FloatOnDrag are only stored. The tabs
        /// have no close buttons and children never float, unlike DevExpress.
        /// </summary>
        public DevExpress.XtraTab.ClosePageButtonShowMode ClosePageButtonShowMode { get; set; }
        public CloseTabOnMiddleClick CloseTabOnMiddleClick { get; set; }
        public DefaultBoolean FloatOnDoubleClick { get; set; }
        public DefaultBoolean FloatOnDrag { get; set; }
        public Form MdiParent
        {
            get => parent;
            set
            {
                if (parent != null) parent.MdiChildActivate -= OnChildActivate;
                parent = value;
                if (parent == null) return;
                parent.MdiChildActivate += OnChildActivate;
                if (!parent.Controls.Contains(tabs)) parent.Controls.Add(tabs);
            }
        }
        public IEnumerable<Form> Pages => tabs.TabPages.Cast<TabPage>().Select(p => p.Tag as Form);
        public void BeginInit() { }
        public void EndInit() { }
        void OnChildActivate(object sender, EventArgs e)
        {
            var child = parent.ActiveMdiChild;
            if (child == null) return;
            var page = tabs.TabPages.Cast<TabPage>().FirstOrDefault(p => p.Tag == child);
            if (page == null)
            {
                page = new TabPage(child.Text) { Tag = child };
                syncing = true;
                tabs.TabPages.Add(page);
                syncing = false;
                child.TextChanged += (s, a) => page.Text = child.Text;
                child.FormClosed += (s, a) => { syncing = true; tabs.TabPages.Remove(page); syncing = false; };
                child.WindowState = FormWindowState.Maximized;
            }
            syncing = true;
            tabs.SelectedTab = page;
            syncing = false;
        }
        void OnTabsMouseUp(object sender, MouseEventArgs e)
        {
            // OnMouseDown and OnMouseUp both close the tab when the middle button goes up in this
            // stub, unlike DevExpress, where OnMouseDown closes the tab as the button goes down.
            if (e.Button != MouseButtons.Middle || CloseTabOnMiddleClick == CloseTabOnMiddleClick.Never) return;
            for (int i = 0; i < tabs.TabCount; i++)
                if (tabs.GetTabRect(i).Contains(e.Location)) { (tabs.TabPages[i].Tag as Form)?.Close(); break; }
        }
    }
}

namespace DevExpress.XtraWaitForm
{
    /// <summary>A small modeless window with a caption and a description line.</summary>
    public class WaitForm : DevExpress.XtraEditors.XtraForm
    {
        readonly Label caption = new Label { Dock = DockStyle.Top, Height = 24, Font = new Font(SystemFonts.DefaultFont, FontStyle.Bold), Text = "Please Wait" };
        readonly Label description = new Label { Dock = DockStyle.Top, Height = 24, Text = "Loading ..." };
        public WaitForm()
        {
            FormBorderStyle = FormBorderStyle.None; StartPosition = FormStartPosition.CenterParent; ShowInTaskbar = false;
            Size = new Size(260, 66); Padding = new Padding(10);
            Controls.Add(description); Controls.Add(caption);
        }
        public virtual void SetCaption(string text) => caption.Text = text;
        public virtual void SetDescription(string text) => description.Text = text;
        public virtual void ProcessCommand(Enum cmd, object arg) { }
    }
    /// <summary>
    /// This panel only stores its values and draws nothing, unlike DevExpress, which paints an
    /// animated indicator with Caption and Description.
    /// </summary>
    public class ProgressPanel : Control
    {
        public string Caption { get; set; }
        public string Description { get; set; }
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDescription { get; } = new AppearanceObject();
        public bool ShowDescription { get; set; } = true;
    }
}

namespace DevExpress.XtraSplashScreen
{
    /// <summary>Shows and closes a wait form of a given type over a parent form.</summary>
    public class SplashScreenManager : Component
    {
        readonly Form parent;
        readonly Type formType;
        Form shown;
        public SplashScreenManager() { }
        /// <summary>
        /// useFadeIn and useFadeOut are ignored, so the form appears and closes at once.
        /// </summary>
        public SplashScreenManager(Form parent, Type formType, bool useFadeIn, bool useFadeOut) { this.parent = parent; this.formType = formType; }
        public SplashScreenManager(IContainer container) { container?.Add(this); }
        /// <summary>
        /// ClosingDelay is only stored; CloseWaitForm closes the form at once.
        /// </summary>
        public int ClosingDelay { get; set; }
        public bool IsSplashFormVisible => shown != null && !shown.IsDisposed && shown.Visible;
        public static SplashScreenManager Default { get; private set; }
        /// <summary>
        /// Shows the form on the calling thread, unlike DevExpress, which runs the wait form on a
        /// thread of its own. The form here repaints only when that thread is free or Refresh is
        /// called, as this method and the SetWaitForm methods do.
        /// </summary>
        public void ShowWaitForm()
        {
            if (IsSplashFormVisible) return;
            shown = (formType != null && typeof(Form).IsAssignableFrom(formType) ? (Form)Activator.CreateInstance(formType) : new DevExpress.XtraWaitForm.WaitForm());
            shown.TopMost = true;
            shown.StartPosition = parent != null ? FormStartPosition.Manual : FormStartPosition.CenterScreen;
            if (parent != null && parent.IsHandleCreated)
                shown.Location = new Point(parent.Left + (parent.Width - shown.Width) / 2, parent.Top + (parent.Height - shown.Height) / 2);
            shown.Show();
            shown.Refresh();
            Default = this;
        }
        public void CloseWaitForm()
        {
            if (shown == null) return;
            if (!shown.IsDisposed) shown.Close();
            shown = null;
            if (Default == this) Default = null;
        }
        public void SetWaitFormDescription(string text) { if (shown is DevExpress.XtraWaitForm.WaitForm w) { w.SetDescription(text); w.Refresh(); } }
        public void SetWaitFormCaption(string text) { if (shown is DevExpress.XtraWaitForm.WaitForm w) { w.SetCaption(text); w.Refresh(); } }
        public static void ShowForm(Type type) { var m = new SplashScreenManager(null, type, false, false); m.ShowWaitForm(); }
        public static void ShowForm(Form parent, Type type) { var m = new SplashScreenManager(parent, type, false, false); m.ShowWaitForm(); }
        public static void ShowForm(Form parent, Type type, bool fadeIn, bool fadeOut) => ShowForm(parent, type);
        public static void CloseForm() => Default?.CloseWaitForm();
        /// <summary>
        /// throwException is ignored: nothing is thrown when no form is shown, unlike DevExpress,
        /// which throws for true in that case.
        /// </summary>
        public static void CloseForm(bool throwException) => CloseForm();
    }
}

namespace DevExpress.XtraLayout
{
    /// <summary>
    /// The group only stores its values and nothing lays out or draws it, unlike DevExpress, where
    /// it arranges the layout items of its control.
    /// </summary>
    public class LayoutControlGroup : Component, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public string Name { get; set; }
        public Point Location { get; set; }
        public Size Size { get; set; }
        public bool AllowDrawBackground { get; set; }
        public bool GroupBordersVisible { get; set; }
        public bool EnableIndentsWithoutBorders { get; set; }
        public string Text { get; set; }
        public bool TextVisible { get; set; }
    }
}
