using System;
using System.Collections.Generic;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;

namespace EOMRevitBrowserWFC
{
    /// <summary>
    /// Orders the elements of the network by the text the browser shows for them.
    /// </summary>
    public class ElectricalElementComparer : IComparer<Element>
    {
        readonly ElementId _electricalEquipmentCategoryId;

        public ElectricalElementComparer(ElementId electricalEquipmentCategoryId)
        {
            _electricalEquipmentCategoryId = electricalEquipmentCategoryId;
        }

        /// <summary>
        /// A board shows its panel name, a circuit its circuit number, any other element its name.
        /// </summary>
        public static string ElectricalElementText(Element e, ElementId electricalEquipmentCategoryId)
        {
            ElectricalSystem sys = e as ElectricalSystem;
            if (sys != null)
            {
                return sys.CircuitNumber;
            }
            if (e.Category != null && e.Category.Id.Equals(electricalEquipmentCategoryId))
            {
                Parameter panelName = e.get_Parameter(BuiltInParameter.RBS_ELEC_PANEL_NAME);
                if (panelName != null && !string.IsNullOrEmpty(panelName.AsString()))
                {
                    return panelName.AsString();
                }
            }
            return e.Name;
        }

        public int Compare(Element x, Element y)
        {
            return string.Compare(ElectricalElementText(x, _electricalEquipmentCategoryId),
                ElectricalElementText(y, _electricalEquipmentCategoryId), StringComparison.CurrentCultureIgnoreCase);
        }
    }

    /// <summary>
    /// Orders the children of a board by way: circuits by their first slot, ahead of any other element,
    /// which keep the text order.
    /// </summary>
    public class ElectricalElementWayComparer : IComparer<Element>
    {
        readonly ElectricalElementComparer _byText;

        public ElectricalElementWayComparer(ElementId electricalEquipmentCategoryId)
        {
            _byText = new ElectricalElementComparer(electricalEquipmentCategoryId);
        }

        public int Compare(Element x, Element y)
        {
            ElectricalSystem a = x as ElectricalSystem;
            ElectricalSystem b = y as ElectricalSystem;
            if (a != null && b != null)
            {
                int way = a.StartSlot.CompareTo(b.StartSlot);
                return way != 0 ? way : _byText.Compare(x, y);
            }
            if (a != null) return -1;
            if (b != null) return 1;
            return _byText.Compare(x, y);
        }
    }
}
