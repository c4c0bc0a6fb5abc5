/*
 * Runs a Revit command that sizes containment fill, starting from the containment elements in the
 * current selection, or from the whole model when none are selected. It loads a fill session for
 * that scope and shows the dialog in a loop. When the dialog closes to add circuits, the user
 * picks elements, their circuits are merged into the session, the session is recalculated, and the
 * dialog reopens. When it closes to pick containment, the current session's kept data is saved,
 * the scope becomes the picked elements and a new session is loaded. Any other close ends the
 * loop, saves kept data and warns how many elements could not keep it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.Exceptions;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;
using RevitLinkOM.ContainmentFill;

namespace RevitLinkOM
{
    /// <summary>
    /// EOM Containment Fill (Beta)
    ///
    /// Opens the containment fill dialog for the selected containment, or for the
    /// whole document when none is selected. From the dialog, circuits can be
    /// added by picking elements, and other containment can be picked.
    /// </summary>
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class ContainmentFillCommand : IExternalCommand
    {
        /// <summary>
        /// Title used on every message box this command shows.
        /// </summary>
        private const string Caption = "EOM Containment Fill (Beta)";

        public Result Execute(ExternalCommandData commandData, ref string message,
                              ElementSet elements)
        {
            UIDocument uidoc = commandData.Application.ActiveUIDocument;
            // With no active document there is nothing to size, so the command fails before
            // touching the model.
            if (uidoc == null) return Result.Failed;
            Document doc = uidoc.Document;

            try
            {
                // Scope defaults to the containment currently selected, else
                // the whole document. Only containment elements count as a
                // selection.
                ContainmentScope scope = new ContainmentScope();
                // Filters out non-containment elements. For example, a selection of two trays and
                // a wall gives two ids and Selected scope, while a selection of only walls gives
                // an empty list and Model scope.
                scope.Selected = uidoc.Selection.GetElementIds()
                    .Where(id =>
                    {
                        var e = doc.GetElement(id);
                        return e != null && ContainmentFillSession.IsContainment(e);
                    }).ToList();
                scope.Kind = scope.Selected.Count > 0
                    ? ScopeKind.Selected : ScopeKind.Model;
                ContainmentFillSession session = ContainmentFillSession.Load(
                    doc, scope.Containment(doc, uidoc.ActiveView));

                List<ContainmentItem> selected = null;
                ContainmentFillForm.FormAction action;
                // The dialog is closed for each pick and reopened afterwards. The session, scope
                // and selected items carry over to the new dialog.
                while (true)
                {
                    using (ContainmentFillForm form = new ContainmentFillForm(
                        uidoc, session, scope, selected))
                    {
                        form.ShowDialog();
                        // Reads the session back from the form, since the dialog may return a
                        // different session object than it was given.
                        session = form.Session;
                        selected = form.SelectedItems;
                        action = form.Action;
                    }
                    if (action == ContainmentFillForm.FormAction.AddCircuits)
                    {
                        List<ElectricalSystem> added = PickCircuits(uidoc);
                        // A cancelled or empty pick leaves the session unchanged, and the dialog
                        // reopens as before.
                        if (added.Count > 0)
                        {
                            session.AddCircuits(selected, added);
                            session.Calculate();
                        }
                        continue;
                    }
                    if (action == ContainmentFillForm.FormAction.PickContainment)
                    {
                        List<ElementId> picked = PickContainment(uidoc);
                        if (picked.Count > 0)
                        {
                            int keptOrphans;
                            // Stores the outgoing session's kept data before the session is
                            // replaced. The count of elements not kept is not reported on this
                            // path.
                            session.SaveKept(out keptOrphans);
                            scope.Kind = ScopeKind.Selected;
                            scope.Selected = picked;
                            session = ContainmentFillSession.Load(
                                doc, scope.Containment(doc, uidoc.ActiveView));
                            // Items chosen in the old session do not carry into the newly loaded
                            // one.
                            selected = null;
                        }
                        continue;
                    }
                    // Any action other than the two pick actions ends the loop.
                    break;
                }

                int kept;
                // Saves the final session. The out value counts the elements whose data could not
                // be kept, as the warning below reports.
                session.SaveKept(out kept);
                if (kept > 0)
                    MessageBox.Show(
                        "The settings and circuits set for " + kept + " containment " +
                        "element(s) could not be kept on them. In a workshared model, " +
                        "another user may have them borrowed.",
                        Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return Result.Succeeded;
            }
            catch (System.Exception ex)
            {
                // Any failure, including one during loading or saving, is reported to the user
                // instead of being passed to Revit.
                MessageBox.Show("Containment fill failed: " + ex.Message, Caption,
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                return Result.Failed;
            }
        }

        /// <summary>Pick containment of any type.</summary>
        private static List<ElementId> PickContainment(UIDocument uidoc)
        {
            try
            {
                // The filter limits what can be picked to containment. Pressing Escape raises
                // OperationCanceledException.
                return uidoc.Selection.PickObjects(ObjectType.Element,
                        new ContainmentFilter(),
                        "Select the cable trays, trunking and conduits to size, "
                        + "then click Finish")
                    .Select(r => r.ElementId)
                    .ToList();
            }
            catch (Autodesk.Revit.Exceptions.OperationCanceledException)
            {
                // Cancelling counts as picking nothing, so the caller keeps the current scope.
                return new List<ElementId>();
            }
        }

        /// <summary>
        /// The circuits on picked wires and equipment, merged into one set -
        /// deduplicated.
        /// </summary>
        private static List<ElectricalSystem> PickCircuits(UIDocument uidoc)
        {
            List<ElectricalSystem> added = new List<ElectricalSystem>();
            IList<Reference> refs;
            try
            {
                refs = uidoc.Selection.PickObjects(ObjectType.Element,
                    new CircuitFilter(),
                    "Select the devices, equipment or wires whose circuits run in the " +
                    "containment, then click Finish");
            }
            catch (Autodesk.Revit.Exceptions.OperationCanceledException)
            {
                // Cancelling returns the empty list, and the caller adds nothing.
                return added;
            }
            foreach (Reference r in refs)
            {
                foreach (ElectricalSystem es in CircuitsOf(uidoc.Document.GetElement(r)))
                {
                    // Duplicates are removed by element id. For example, two wires on the same
                    // circuit plus that circuit's panel give one system, not three.
                    if (!added.Any(x => x.Id == es.Id)) added.Add(es);
                }
            }
            return added;
        }

        /// <summary>Circuits of a wire or an electrical host family.</summary>
        private static IEnumerable<ElectricalSystem> CircuitsOf(Element e)
        {
            // The type checks run in order, and each element matches at most one branch.
            if (e is ElectricalSystem es)
            {
                yield return es;
            }
            else if (e is Wire w)
            {
                // A wire whose system is not electrical contributes no circuit.
                if (w.MEPSystem is ElectricalSystem ws) yield return ws;
            }
            else if (e is FamilyInstance fi && fi.MEPModel != null)
            {
                ISet<ElectricalSystem> systems;
                // An API failure while reading the systems is treated as the element having no
                // circuits.
                try { systems = fi.MEPModel.GetElectricalSystems(); }
                catch (Autodesk.Revit.Exceptions.ApplicationException) { systems = null; }
                if (systems != null)
                    foreach (ElectricalSystem s in systems) yield return s;
            }
        }

        /// <summary>Containment, any type.</summary>
        private class ContainmentFilter : ISelectionFilter
        {
            public bool AllowElement(Element e)
            {
                return ContainmentFillSession.IsContainment(e);
            }
            /// <summary>
            /// Only whole elements can be picked, not faces or edges.
            /// </summary>
            public bool AllowReference(Reference r, XYZ p) { return false; }
        }

        /// <summary>Devices/equipment with an MEP model, or wires.</summary>
        private class CircuitFilter : ISelectionFilter
        {
            public bool AllowElement(Element e)
            {
                // Matches the wire and family-instance cases that CircuitsOf can turn into
                // circuits.
                return e is Wire || (e as FamilyInstance)?.MEPModel != null;
            }
            public bool AllowReference(Reference r, XYZ p) { return false; }
        }
    }
}
