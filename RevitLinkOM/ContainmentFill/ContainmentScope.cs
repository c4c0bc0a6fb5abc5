/*
 * Works out which containment elements a report covers: the selection, the active view, a chosen
 * set of views and sheets, or the whole model. Containment dispatches on Kind. The view cases go
 * through InViews, which expands each sheet into its placed views, collects per view and merges
 * the results by element id. Choices and Describe build and label the list a user picks views
 * from.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>Which elements a report is assembled from.</summary>
    public class ContainmentScope
    {
        public ScopeKind Kind;
        /// <summary>
        /// Read only when Kind is Selected, just as Views is read only when Kind is Views.
        /// </summary>
        public List<ElementId> Selected = new List<ElementId>();
        public HashSet<ElementId> Views = new HashSet<ElementId>();
        public int StatusFilter;
        public string Find = "";

        /// <summary>The containment elements in the scope.</summary>
        public List<Element> Containment(Document doc, View activeView)
        {
            switch (Kind)
            {
                case ScopeKind.Selected:
                    // Ids that no longer resolve to an element are dropped, as are elements that
                    // IsContainment rejects.
                    return Selected.Select(id => doc.GetElement(id))
                        .Where(e => e != null && ContainmentFillSession.IsContainment(e))
                        .ToList();
                case ScopeKind.ActiveView:
                    return InViews(doc, new[] { activeView });
                case ScopeKind.Views:
                    return InViews(doc, Views.Select(id => doc.GetElement(id) as View).Where(v => v != null));
                // Any other Kind reports every containment instance in the model, with element
                // types excluded.
                default:
                    var model = new FilteredElementCollector(doc)
                        .WherePasses(new ElementMulticategoryFilter(ContainmentPath.CategoryIds(false)))
                        .WhereElementIsNotElementType();
                    return model.Where(ContainmentFillSession.IsContainment).ToList();
            }
        }

        /// <summary>Collected per view; a view that cannot be collected from is skipped, and an
        /// element seen in several views is reported once.</summary>
        public static List<Element> InViews(Document doc, IEnumerable<View> views)
        {
            // Keyed by element id, so an element seen in several views, or in a view reached both
            // directly and through its sheet, is kept once.
            var found = new Dictionary<ElementId, Element>();
            foreach (View v in views.SelectMany(Expand))
            {
                IEnumerable<Element> there;
                // ToList runs the collector inside the try, so a failure during enumeration also
                // skips that view.
                try { there = new FilteredElementCollector(doc, v.Id)
                        .WherePasses(new ElementMulticategoryFilter(ContainmentPath.CategoryIds(false)))
                        .WhereElementIsNotElementType()
                        .ToList(); }
                catch (Autodesk.Revit.Exceptions.ApplicationException) { continue; }
                foreach (Element e in there)
                    if (ContainmentFillSession.IsContainment(e)) found[e.Id] = e;
            }
            return found.Values.ToList();
        }

        /// <summary>A sheet stands for the drawings placed on it, so choosing the sheet reports all
        /// of them rather than the otherwise empty sheet itself.</summary>
        private static IEnumerable<View> Expand(View v)
        {
            // A sheet with no placed views yields nothing.
            if (!(v is ViewSheet sheet)) { yield return v; yield break; }
            foreach (ElementId id in sheet.GetAllPlacedViews())
                if (v.Document.GetElement(id) is View placed) yield return placed;
        }

        /// <summary>Sheets first, then drawings.</summary>
        public static List<View> Choices(Document doc)
        {
            var views = new FilteredElementCollector(doc).OfClass(typeof(View)).Cast<View>()
                .Where(v => !v.IsTemplate).ToList();
            // Sheets are views too, but their view type is not in Kinds, so each one appears only
            // here.
            var sheets = views.OfType<ViewSheet>().OrderBy(s => s.SheetNumber, StringComparer.OrdinalIgnoreCase);
            var drawings = views.Where(v => Kinds.Contains(v.ViewType))
                .OrderBy(v => v.ViewType.ToString()).ThenBy(v => v.Name, StringComparer.OrdinalIgnoreCase);
            return sheets.Concat(drawings).ToList();
        }

        private static readonly Autodesk.Revit.DB.ViewType[] Kinds =
        {
            Autodesk.Revit.DB.ViewType.FloorPlan, Autodesk.Revit.DB.ViewType.CeilingPlan,
            Autodesk.Revit.DB.ViewType.Elevation, Autodesk.Revit.DB.ViewType.Section,
            Autodesk.Revit.DB.ViewType.ThreeD, Autodesk.Revit.DB.ViewType.Rendering,
            Autodesk.Revit.DB.ViewType.DraftingView, Autodesk.Revit.DB.ViewType.AreaPlan,
            Autodesk.Revit.DB.ViewType.EngineeringPlan
        };

        public static string Describe(View v)
        {
            // For example "Sheet: A101 - Ground floor" or "FloorPlan: Level 1".
            return v is ViewSheet s ? "Sheet: " + s.SheetNumber + " - " + s.Name
                : v.ViewType + ": " + v.Name;
        }
    }
}
