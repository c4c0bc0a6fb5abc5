/*
 * Holds the user's choice of which containment elements a fill run covers and turns it into a list
 * of Revit elements. Containment dispatches on Kind: picked element ids, the active view, a set of
 * chosen views, or by default every containment instance in the document. The view cases go
 * through InViews, which expands sheets into their placed views and collects each element once.
 * Choices and Describe supply and label the views a user can pick. CueBanner is a separate helper
 * that puts grey placeholder text into a WinForms text box through a Win32 message.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI.Selection;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>What the run is restricted to.</summary>
    public class ContainmentScope
    {
        public List<ElementId> Selected = new List<ElementId>();
        public HashSet<ElementId> Views = new HashSet<ElementId>();
        public ScopeKind Kind;
        public int StatusFilter;
        public string Find = "";

        public List<Element> Containment(Document doc, View activeView)
        {
            switch (Kind)
            {
                case ScopeKind.Selected:
                    // Ids whose element is gone (GetElement returns null) or is not containment
                    // are dropped silently.
                    return Selected.Select(id => doc.GetElement(id)).Where(e => e != null && ContainmentFillSession.IsContainment(e)).ToList();
                case ScopeKind.ActiveView:
                    return InViews(doc, new[] { activeView });
                case ScopeKind.Views:
                    return InViews(doc, Views.Select(id => doc.GetElement(id) as View).Where(v => v != null));
                default:
                    // Any other Kind falls back to the whole model: every non-type element in the
                    // containment categories that passes IsContainment.
                    return new FilteredElementCollector(doc)
                        .WherePasses(new ElementMulticategoryFilter(global::ContainmentPath.CategoryIds(false)))
                        .WhereElementIsNotElementType()
                        .Where(ContainmentFillSession.IsContainment).ToList();
            }
        }

        /// <summary>Containment seen in a set of views - a sheet reports what its viewports carry.</summary>
        public static List<Element> InViews(Document doc, IEnumerable<View> views)
        {
            // Keyed by element id, so an element visible in several views, or in two viewports of
            // one sheet, is returned once.
            var seen = new Dictionary<ElementId, Element>();
            foreach (var view in views.SelectMany(Expand))
            {
                List<Element> found;
                try { found = new FilteredElementCollector(doc, view.Id).WherePasses(new ElementMulticategoryFilter(global::ContainmentPath.CategoryIds(false))).WhereElementIsNotElementType().ToList(); }
                catch (Autodesk.Revit.Exceptions.ApplicationException) { continue; } // a view that cannot be read is skipped, not a failed report
                foreach (var element in found) if (ContainmentFillSession.IsContainment(element)) seen[element.Id] = element;
            }
            return seen.Values.ToList();
        }

        static IEnumerable<View> Expand(View v)
        {
            // A sheet is replaced by the views placed on it, so its report covers what those
            // viewports show. Placed ids that do not resolve to a View are skipped.
            if (!(v is ViewSheet sheet)) { yield return v; yield break; }
            foreach (var id in sheet.GetAllPlacedViews())
                if (v.Document.GetElement(id) is View placed) yield return placed;
        }

        /// <summary>The views that can be offered.</summary>
        public static List<View> Choices(Document doc)
        {
            // Templates are left out. Sheets come first, ordered by sheet number ignoring case.
            // Views of the types in Kinds follow, ordered by view type name and then by name.
            var all = new FilteredElementCollector(doc).OfClass(typeof(View)).Cast<View>().Where(v => !v.IsTemplate).ToList();
            var sheets = all.OfType<ViewSheet>().OrderBy(s => s.SheetNumber, StringComparer.OrdinalIgnoreCase);
            var views = all.Where(v => Kinds.Contains(v.ViewType)).OrderBy(v => v.ViewType.ToString()).ThenBy(v => v.Name, StringComparer.OrdinalIgnoreCase);
            return sheets.Concat<View>(views).ToList();
        }

        public static string Describe(View v) => v is ViewSheet s ? "Sheet: " + s.SheetNumber + " - " + s.Name : v.ViewType + ": " + v.Name;

        static readonly ViewType[] Kinds =
        {
            ViewType.FloorPlan, ViewType.CeilingPlan, ViewType.Elevation, ViewType.Section, ViewType.Detail, ViewType.AreaPlan
        };
    }

    /// <summary>A watermark in the text box. .NET 4.8 only offers this through EM_SETCUEBANNER.</summary>
    internal static class CueBanner
    {
        const int EM_SETCUEBANNER = 0x1501;
        [DllImport("user32.dll", CharSet = CharSet.Unicode)]
        static extern IntPtr SendMessage(IntPtr hWnd, int msg, IntPtr wParam, string lParam);
        public static void Set(TextBox box, string text)
        {
            // Without a created handle there is no window to send to, so the call waits for
            // HandleCreated; that handler stays attached and sets the banner again if the handle
            // is recreated. A zero wParam makes the banner disappear while the box has focus.
            if (box.IsHandleCreated) SendMessage(box.Handle, EM_SETCUEBANNER, IntPtr.Zero, text);
            else box.HandleCreated += (s, e) => SendMessage(box.Handle, EM_SETCUEBANNER, IntPtr.Zero, text);
        }
    }
}
