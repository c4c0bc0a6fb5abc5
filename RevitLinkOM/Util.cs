using System.Collections.Generic;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;
using RevitLinkOM.ContainmentFill;

/// <summary>
/// The add-in's helpers: the browser's UtilBrowser, under the name the commands use, with the
/// containment pick the wiring window needs.
/// </summary>
public class Util : UtilBrowser
{
    /// <summary>
    /// Lets the user pick containment (trays, trunking, conduits): several, starting from those given,
    /// where each click adds or takes one off, or a single one. Null when the pick is cancelled.
    /// </summary>
    public static IList<Reference> PickContainment(UIDocument uidoc, bool multiple, IList<Reference> picked, string prompt)
    {
        try
        {
            if (multiple)
            {
                return uidoc.Selection.PickObjects(ObjectType.Element, new ContainmentOnly(), prompt, picked ?? new List<Reference>());
            }
            return new List<Reference> { uidoc.Selection.PickObject(ObjectType.Element, new ContainmentOnly(), prompt) };
        }
        catch (Autodesk.Revit.Exceptions.OperationCanceledException)
        {
            return null;
        }
    }

    class ContainmentOnly : ISelectionFilter
    {
        public bool AllowElement(Element e) { return ContainmentFillSession.IsContainment(e); }
        public bool AllowReference(Reference r, XYZ p) { return false; }
    }
}
