using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.Exceptions;
using Autodesk.Revit.UI;

namespace RevitLinkOM.AutoRoute
{
    /// <summary>Finds views where elements are shown, and shows one.</summary>
    internal static class ViewFinder
    {
        /// <summary>Most views tried. A model can hold thousands of views.</summary>
        private const int MostViewsTried = 150;

        /// <summary>
        /// Only these kinds are kept in the list of all views and accepted in the scan loop.
        /// </summary>
        private static readonly ViewType[] Kinds =
        {
            ViewType.FloorPlan, ViewType.CeilingPlan, ViewType.EngineeringPlan,
            ViewType.Elevation, ViewType.Section, ViewType.Detail
        };

        /// <summary>Views that can display at least one of the ids: the active and open views
        /// first, then the scope views, plans on the elements' levels, the other views and 3D
        /// views last. The view scan is capped.</summary>
        public static List<View> ViewsShowing(UIDocument uidoc, ICollection<ElementId> ids, IEnumerable<View> scopeViews)
        {
            Document doc = uidoc.Document;
            var shows = new List<View>();
            // With no ids there is nothing to show, so no views are collected or scanned.
            if (ids.Count == 0) return shows;

            var levels = new HashSet<ElementId>();
            foreach (ElementId id in ids)
            {
                Element el = doc.GetElement(id);
                // A cable route's reference level is preferred over its level id. An id with no
                // element falls back to the invalid id, so no level is added.
                Level level = (el as MEPCurve)?.ReferenceLevel ?? doc.GetElement(el?.LevelId ?? ElementId.InvalidElementId) as Level;
                if (level != null) levels.Add(level.Id);
            }

            var all = new FilteredElementCollector(doc).OfClass(typeof(View)).Cast<View>()
                                                       .Where(v => !v.IsTemplate && Kinds.Contains(v.ViewType))
                                                       .ToList();
            // The order of this chain is the priority. A view met again later is skipped, so it
            // keeps its first, higher place.
            IEnumerable<View> byLevel = new[] { uidoc.ActiveView }
                .Concat(uidoc.GetOpenUIViews().Select(delegate(Autodesk.Revit.UI.UIView u) { return doc.GetElement(u.ViewId) as View; }))
                .Concat(scopeViews ?? Enumerable.Empty<View>())
                .Concat(all.OfType<ViewPlan>().Where(p => p.GenLevel != null && levels.Contains(p.GenLevel.Id)).Cast<View>())
                .Concat(all.Where(v => v.ViewType != ViewType.ThreeD))
                .Concat(all.Where(v => v.ViewType == ViewType.ThreeD));

            var tried = new HashSet<ElementId>();
            foreach (View v in byLevel)
            {
                // Nulls, templates, other kinds and repeats are skipped before they count toward
                // the cap.
                if (v == null || v.IsTemplate || !Kinds.Contains(v.ViewType) || !tried.Add(v.Id)) continue;
                // The count includes the view just added, so at most MostViewsTried views are
                // checked.
                if (tried.Count > MostViewsTried) break;
                if (Shows(v, ids)) shows.Add(v);
            }
            return shows;
        }

        private static bool Shows(View v, ICollection<ElementId> ids)
        {
            // A view that cannot be collected from counts as not showing the elements, so the scan
            // goes on.
            try { return new FilteredElementCollector(v.Document, v.Id).WherePasses(new ElementIdSetFilter(ids)).GetElementCount() > 0; }
            catch (ApplicationException) { return false; }
        }

        /// <summary>Make the view active (or request the change), select the ids and zoom
        /// to the given ones.</summary>
        public static void Show(UIDocument uidoc, View view, ICollection<ElementId> select, ICollection<ElementId> zoomTo)
        {
            // Setting the active view can throw in some states. The request is then handled later,
            // so the selection and zoom below still act on the current view.
            if (view != null && view.Id != uidoc.ActiveView.Id)
                try { uidoc.ActiveView = view; }
                catch (ApplicationException) { uidoc.RequestViewChange(view); }

            uidoc.Selection.SetElementIds(select);
            // Zoom happens only when a view was given and there are ids to zoom to.
            if (view != null && zoomTo != null && zoomTo.Count > 0) uidoc.ShowElements(zoomTo);
            uidoc.RefreshActiveView();
        }
    }
}
