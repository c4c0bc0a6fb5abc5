// Stand-in for the Revit host's user-interface API (RevitAPIUI.dll, namespaces Autodesk.Revit.UI, .UI.Selection,
// .UI.Events): the application and its open document, selection and picks, external commands and applications,
// the ribbon, dockable panes and external events. Revit's user can't act here: picks are answered from a queue
// the host side fills (an empty queue is the user pressing Esc), and raised external events run when the host
// is next idle (UIApplication.RaiseIdling).
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI.Selection;

namespace Autodesk.Revit.UI
{
    public enum Result { Failed = -1, Succeeded = 0, Cancelled = 1 }

    public enum ExternalEventRequest { Accepted = 0, Pending = 1, Denied = 2, TimedOut = 3 }

    public interface IExternalCommand
    {
        Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements);
    }

    public interface IExternalApplication
    {
        Result OnStartup(UIControlledApplication application);
        Result OnShutdown(UIControlledApplication application);
    }

    public interface IExternalEventHandler
    {
        void Execute(UIApplication app);
        string GetName();
    }

    public interface IExternalCommandAvailability
    {
        bool IsCommandAvailable(UIApplication applicationData, CategorySet selectedCategories);
    }

    public class ExternalCommandData
    {
        /// <summary>What Revit hands a command when the user runs it.</summary>
        public ExternalCommandData(UIApplication application) { Application = application; }
        public UIApplication Application { get; }
        public IDictionary<string, string> JournalData { get; set; } = new Dictionary<string, string>();
        public View View => Application.ActiveUIDocument?.ActiveView;
    }

    /// <summary>An external event: Raise queues its handler, which the host runs in its API context when idle.</summary>
    public class ExternalEvent : IDisposable
    {
        private readonly IExternalEventHandler _handler;
        private bool _pending, _disposed;
        private ExternalEvent(IExternalEventHandler handler) { _handler = handler; }

        public static ExternalEvent Create(IExternalEventHandler handler)
        {
            if (handler == null) throw new Autodesk.Revit.Exceptions.ArgumentNullException("handler");
            var e = new ExternalEvent(handler);
            UIApplication.events.Add(e);
            return e;
        }

        public ExternalEventRequest Raise()
        {
            if (_disposed) return ExternalEventRequest.Denied;
            if (_pending) return ExternalEventRequest.Pending;
            _pending = true;
            return ExternalEventRequest.Accepted;
        }

        public bool IsPending => _pending;

        internal void RunIfPending(UIApplication app)
        {
            if (!_pending || _disposed) return;
            _pending = false;
            _handler.Execute(app);
        }

        public void Dispose() { _disposed = true; UIApplication.events.Remove(this); }
    }

    /// <summary>The running host: its open document and what happens when it is idle.</summary>
    public class UIApplication
    {
        internal static readonly List<ExternalEvent> events = new List<ExternalEvent>();
        public UIApplication(Autodesk.Revit.ApplicationServices.Application application) { Application = application; }
        public Autodesk.Revit.ApplicationServices.Application Application { get; }
        public UIDocument ActiveUIDocument { get; set; }
        private System.Windows.Forms.Form _mainWindow;
        /// <summary>The host's main window (a plain window here), which add-ins make the owner of theirs.</summary>
        public IntPtr MainWindowHandle => (_mainWindow ?? (_mainWindow = new System.Windows.Forms.Form { Text = "Revit", ShowInTaskbar = false })).Handle;
        public event EventHandler<Events.IdlingEventArgs> Idling;
        public event EventHandler<Events.ViewActivatedEventArgs> ViewActivated;

        /// <summary>The host is idle: raised external events run, then the Idling handlers.</summary>
        public void RaiseIdling()
        {
            foreach (var e in events.ToList()) e.RunIfPending(this);
            Idling?.Invoke(this, new Events.IdlingEventArgs());
        }

        /// <summary>
        /// The path is ignored in this stub and the current ActiveUIDocument is returned, while
        /// Revit opens the file at that path and makes it the active document.
        /// </summary>
        public UIDocument OpenAndActivateDocument(string path) => ActiveUIDocument;
        public DockablePane GetDockablePane(DockablePaneId id) => UIControlledApplication.panes.TryGetValue(id.Guid, out var p) ? p : null;
        public static bool IsCommandAvailable => true;
    }

    /// <summary>The host while it loads add-ins: ribbon and dockable panes are set up here.</summary>
    public class UIControlledApplication
    {
        internal static readonly Dictionary<Guid, DockablePane> panes = new Dictionary<Guid, DockablePane>();
        private readonly List<RibbonPanel> _panels = new List<RibbonPanel>();
        private readonly List<string> _tabs = new List<string>();
        public UIControlledApplication(Autodesk.Revit.ApplicationServices.Application application) { ControlledApplication = application; }
        public Autodesk.Revit.ApplicationServices.Application ControlledApplication { get; }
        public void CreateRibbonTab(string tabName)
        {
            if (_tabs.Contains(tabName)) throw new Autodesk.Revit.Exceptions.ArgumentException("The tab already exists.");
            _tabs.Add(tabName);
        }
        public RibbonPanel CreateRibbonPanel(string panelName) => CreateRibbonPanel("Add-Ins", panelName);
        public RibbonPanel CreateRibbonPanel(string tabName, string panelName)
        {
            if (tabName != "Add-Ins" && !_tabs.Contains(tabName)) throw new Autodesk.Revit.Exceptions.ArgumentException("The tab does not exist.");
            var p = new RibbonPanel(tabName, panelName);
            _panels.Add(p);
            return p;
        }
        public List<RibbonPanel> GetRibbonPanels() => _panels.Where(p => p.Tab == "Add-Ins").ToList();
        public List<RibbonPanel> GetRibbonPanels(string tabName) => _panels.Where(p => p.Tab == tabName).ToList();

        public void RegisterDockablePane(DockablePaneId id, string title, IDockablePaneProvider provider)
        {
            if (panes.ContainsKey(id.Guid)) throw new Autodesk.Revit.Exceptions.ArgumentException("A pane with this id is already registered.");
            var data = new DockablePaneProviderData();
            provider.SetupDockablePane(data);
            panes[id.Guid] = new DockablePane(id, title, data);
        }
        /// <summary>
        /// These two events are never raised in this stub, while Revit raises Idling when it is
        /// idle and ViewActivated when a view becomes active.
        /// </summary>
        public event EventHandler<Events.IdlingEventArgs> Idling;
        public event EventHandler<Events.ViewActivatedEventArgs> ViewActivated;
    }

    public abstract class RibbonItem
    {
        protected RibbonItem(string name, string text) { Name = name; ItemText = text; }
        public string Name { get; }
        public string ItemText { get; set; }
        public string ToolTip { get; set; }
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
    }

    public abstract class RibbonItemData
    {
        protected RibbonItemData(string name, string text) { Name = name; Text = text; }
        public string Name { get; }
        public string Text { get; set; }
        public string ToolTip { get; set; }
        public string LongDescription { get; set; }
    }

    public abstract class ButtonData : RibbonItemData
    {
        protected ButtonData(string name, string text) : base(name, text) { }
        public System.Windows.Media.ImageSource LargeImage { get; set; }
        public System.Windows.Media.ImageSource Image { get; set; }
    }

    public class PushButtonData : ButtonData
    {
        public PushButtonData(string name, string text, string assemblyName, string className) : base(name, text)
        {
            AssemblyName = assemblyName; ClassName = className;
        }
        public string AssemblyName { get; set; }
        public string ClassName { get; set; }
        public string AvailabilityClassName { get; set; }
    }

    public class PushButton : RibbonItem
    {
        internal PushButton(PushButtonData d) : base(d.Name, d.Text) { AssemblyName = d.AssemblyName; ClassName = d.ClassName; ToolTip = d.ToolTip; }
        public string AssemblyName { get; }
        public string ClassName { get; }
    }

    public class TextBoxData : RibbonItemData
    {
        public TextBoxData(string name) : base(name, "") { }
    }

    /// <summary>A text box on the ribbon.</summary>
    public class TextBox : RibbonItem
    {
        internal TextBox(TextBoxData d) : base(d.Name, d.Text) { ToolTip = d.ToolTip; }
        public object Value { get; set; }
        public string PromptText { get; set; }
        public double Width { get; set; } = 200;
    }

    public class RibbonPanel
    {
        private readonly List<RibbonItem> _items = new List<RibbonItem>();
        internal RibbonPanel(string tab, string name) { Tab = tab; Name = name; }
        internal string Tab { get; }
        public string Name { get; }
        public string Title { get; set; }
        public bool Enabled { get; set; } = true;
        public RibbonItem AddItem(RibbonItemData data)
        {
            if (_items.Any(i => i.Name == data.Name)) throw new Autodesk.Revit.Exceptions.ArgumentException("An item with this name is already on the panel.");
            RibbonItem item;
            if (data is PushButtonData pb) item = new PushButton(pb);
            else if (data is TextBoxData tb) item = new TextBox(tb);
            else throw new Autodesk.Revit.Exceptions.ArgumentException("Only push buttons and text boxes are held by this stand-in.");
            _items.Add(item);
            return item;
        }
        /// <summary>
        /// Does nothing in this stub, while Revit adds a separator line to the panel.
        /// </summary>
        public void AddSeparator() { }
        public IList<RibbonItem> GetItems() => _items.ToList();
    }

    public class UIDocument
    {
        /// <summary>The open document as the user sees it.</summary>
        public UIDocument(UIApplication application, Document document)
        {
            Application = application;
            Document = document;
            Selection = new Selection.Selection(document);
        }
        public UIApplication Application { get; }
        public Document Document { get; }
        public Selection.Selection Selection { get; }
        public View ActiveView { get => Document.ActiveView; set => Document.ActiveView = value; }
        public View ActiveGraphicalView => ActiveView;
        internal readonly List<ElementId> shown = new List<ElementId>();
        /// <summary>The elements last zoomed to.</summary>
        public IList<ElementId> ShownElements => shown.ToList();
        public int RefreshCount { get; private set; }
        /// <summary>
        /// Here ShowElements only records the ids, while Revit zooms the active view to show those
        /// elements.
        /// </summary>
        public void ShowElements(ICollection<ElementId> ids) { shown.Clear(); shown.AddRange(ids); }
        public void ShowElements(ElementId id) => ShowElements(new[] { id });
        public void ShowElements(Element e) => ShowElements(new[] { e.Id });
        /// <summary>
        /// Only counts calls in this stub, while Revit redraws the active view.
        /// </summary>
        public void RefreshActiveView() => RefreshCount++;
        public void RequestViewChange(View view) => ActiveView = view;
        /// <summary>
        /// Only the active view is returned in this stub, while Revit returns a UIView for each
        /// open view window of the document.
        /// </summary>
        public IList<UIView> GetOpenUIViews() => ActiveView == null ? new List<UIView>() : new List<UIView> { new UIView(ActiveView.Id) };
    }

    public class UIView
    {
        internal UIView(ElementId viewId) { ViewId = viewId; }
        public ElementId ViewId { get; }
        /// <summary>
        /// The corners are fixed in this stub, whatever the view, while Revit returns the corners
        /// of the view's zoomed area; ZoomAndCenterRectangle below does nothing here, while Revit
        /// zooms the view to that rectangle.
        /// </summary>
        public IList<XYZ> GetZoomCorners() => new List<XYZ> { XYZ.Zero, new XYZ(100, 100, 0) };
        public void ZoomAndCenterRectangle(XYZ a, XYZ b) { }
    }

    public enum TaskDialogResult { None = 0, Ok = 1, Cancel = 2, Retry = 4, Yes = 6, No = 7, Close = 8, CommandLink1 = 1001, CommandLink2 = 1002 }

    [Flags]
    public enum TaskDialogCommonButtons { None = 0, Ok = 1, Yes = 2, No = 4, Cancel = 8, Retry = 16, Close = 32 }

    /// <summary>Revit's message dialog: the host's user isn't here, so it is recorded and answered "Ok"/"Close".</summary>
    public class TaskDialog
    {
        public static readonly List<string> Shown = new List<string>();
        public TaskDialog(string title) { Title = title; }
        public string Title { get; }
        public string MainInstruction { get; set; }
        public string MainContent { get; set; }
        public TaskDialogCommonButtons CommonButtons { get; set; }
        /// <summary>
        /// No dialog opens in this stub, and Close is returned whatever buttons are set, while
        /// Revit shows a modal dialog and returns the button the user chose.
        /// </summary>
        public TaskDialogResult Show() { Shown.Add(Title + ": " + MainInstruction + " " + MainContent); return TaskDialogResult.Close; }
        public static TaskDialogResult Show(string title, string mainInstruction) { Shown.Add(title + ": " + mainInstruction); return TaskDialogResult.Close; }
        public static TaskDialogResult Show(string title, string mainInstruction, TaskDialogCommonButtons buttons)
        {
            Shown.Add(title + ": " + mainInstruction);
            return (buttons & TaskDialogCommonButtons.Ok) != 0 ? TaskDialogResult.Ok : TaskDialogResult.Close;
        }
    }

    // ---- dockable panes ----

    public class DockablePaneId
    {
        public DockablePaneId(Guid guid) { Guid = guid; }
        public Guid Guid { get; }
    }

    public enum DockPosition { Top = 0, Left = 1, Right = 2, Bottom = 3, Floating = 4, Tabbed = 5 }

    public class DockablePaneState
    {
        public DockPosition DockPosition { get; set; } = DockPosition.Floating;
        public DockablePaneId TabBehind { get; set; }
    }

    public class DockablePaneProviderData
    {
        public System.Windows.FrameworkElement FrameworkElement { get; set; }
        public DockablePaneState InitialState { get; set; }
        public bool VisibleByDefault { get; set; } = true;
    }

    public interface IDockablePaneProvider
    {
        void SetupDockablePane(DockablePaneProviderData data);
    }

    public class DockablePane
    {
        internal DockablePane(DockablePaneId id, string title, DockablePaneProviderData data) { Id = id; Title = title; Data = data; Shown = data.VisibleByDefault; }
        public DockablePaneId Id { get; }
        public string Title { get; }
        internal DockablePaneProviderData Data { get; }
        internal bool Shown;
        public bool IsShown() => Shown;
        public void Show() => Shown = true;
        public void Hide() => Shown = false;
        public string GetTitle() => Title;
    }

    namespace DockablePanes
    {
        public static class BuiltInDockablePanes
        {
            public static DockablePaneId ProjectBrowser { get; } = new DockablePaneId(new Guid("B9CE5F17-4B03-4D69-8D0E-91A2FA8EC5E0"));
            public static DockablePaneId PropertiesPalette { get; } = new DockablePaneId(new Guid("6E3F0B0A-5C0E-4E1B-94D1-0E6F0D53A5A3"));
        }
    }
}

namespace Autodesk.Revit.UI.Events
{
    public class RevitAPIEventArgs : EventArgs { }
    public class IdlingEventArgs : RevitAPIEventArgs
    {
        /// <summary>
        /// Does nothing in this stub, while Revit raises Idling again soon even when the user does
        /// nothing.
        /// </summary>
        public void SetRaiseWithoutDelay() { }
    }
    public class ViewActivatedEventArgs : RevitAPIEventArgs { }
}

namespace Autodesk.Revit.UI.Selection
{
    public enum ObjectType { Nothing = 0, Element = 1, PointOnElement = 2, Edge = 3, Face = 4, LinkedElement = 5, Subelement = 6 }

    public interface ISelectionFilter
    {
        bool AllowElement(Element elem);
        bool AllowReference(Reference reference, XYZ position);
    }

    /// <summary>
    /// The user's selection. Picks take the next answers queued with QueuePick/QueuePoint (what the user would
    /// click); an element the filter refuses is skipped, as Revit won't let it be clicked; an empty queue is Esc.
    /// </summary>
    public class Selection
    {
        private readonly Document _doc;
        private readonly List<ElementId> _ids = new List<ElementId>();
        private readonly Queue<object> _picks = new Queue<object>();
        internal Selection(Document doc) { _doc = doc; }

        public ICollection<ElementId> GetElementIds() => _ids.Where(id => _doc.GetElement(id) != null).ToList();
        public void SetElementIds(ICollection<ElementId> ids) { _ids.Clear(); _ids.AddRange(ids); }

        /// <summary>Queues the user's next click on an element (at a point, when given).</summary>
        public void QueuePick(Element element, XYZ point = null) => _picks.Enqueue(new Reference(element, point ?? (element.Location as LocationPoint)?.Point));
        /// <summary>Queues the user's next click on a point.</summary>
        public void QueuePoint(XYZ point) => _picks.Enqueue(point);
        /// <summary>Queues the end of a multiple pick (the user's Finish button).</summary>
        public void QueueFinish() => _picks.Enqueue(Finish);
        private static readonly object Finish = new object();

        private Reference NextReference(ISelectionFilter filter)
        {
            while (_picks.Count > 0)
            {
                var o = _picks.Dequeue();
                if (ReferenceEquals(o, Finish)) return null;
                if (o is Reference r)
                {
                    var e = _doc.GetElement(r.ElementId);
                    if (e != null && (filter == null || filter.AllowElement(e))) return r;
                }
            }
            throw new Autodesk.Revit.Exceptions.OperationCanceledException();
        }

        /// <summary>
        /// The ObjectType and the prompt are ignored in this stub, while Revit limits the pick to
        /// that kind of object and shows the prompt in its status bar.
        /// </summary>
        public Reference PickObject(ObjectType type) => NextReference(null) ?? throw new Autodesk.Revit.Exceptions.OperationCanceledException();
        public Reference PickObject(ObjectType type, string prompt) => PickObject(type);
        public Reference PickObject(ObjectType type, ISelectionFilter filter) => NextReference(filter) ?? throw new Autodesk.Revit.Exceptions.OperationCanceledException();
        public Reference PickObject(ObjectType type, ISelectionFilter filter, string prompt) => PickObject(type, filter);

        public IList<Reference> PickObjects(ObjectType type) => PickObjects(type, (ISelectionFilter)null);
        public IList<Reference> PickObjects(ObjectType type, string prompt) => PickObjects(type, (ISelectionFilter)null);
        public IList<Reference> PickObjects(ObjectType type, ISelectionFilter filter, string prompt) => PickObjects(type, filter);
        public IList<Reference> PickObjects(ObjectType type, ISelectionFilter filter) => PickObjects(type, filter, "", null);

        /// <summary>Each click adds an element, or takes off one already chosen; Finish ends, Esc cancels.</summary>
        public IList<Reference> PickObjects(ObjectType type, ISelectionFilter filter, string prompt, IList<Reference> preSelected)
        {
            var list = (preSelected ?? new List<Reference>()).ToList();
            while (true)
            {
                var r = NextReference(filter);
                if (r == null) return list;
                int at = list.FindIndex(x => x.ElementId.Equals(r.ElementId));
                if (at >= 0) list.RemoveAt(at); else list.Add(r);
            }
        }

        public IList<Element> PickElementsByRectangle(ISelectionFilter filter, string prompt) => PickObjects(ObjectType.Element, filter).Select(r => _doc.GetElement(r)).ToList();

        public XYZ PickPoint() => PickPoint("");
        public XYZ PickPoint(string prompt)
        {
            while (_picks.Count > 0)
            {
                var o = _picks.Dequeue();
                if (o is XYZ p) return p;
                if (o is Reference r && r.GlobalPoint != null) return r.GlobalPoint;
            }
            throw new Autodesk.Revit.Exceptions.OperationCanceledException();
        }
    }
}
