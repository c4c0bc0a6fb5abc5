/*
 * Groups child elements under their parent's ElementId, creating each parent's list on first use.
 */
using System.Collections.Generic;
using Autodesk.Revit.DB;

namespace RevitLinkOM
{
    public class MapParentToChildren : Dictionary<ElementId, List<Element>>
    {
        public void Add(ElementId parentId, Element child)
        {
            if (!ContainsKey(parentId))
            {
                base.Add(parentId, new List<Element>());
            }

            // A null child still registers the parent, leaving it with an empty list.
            if (child != null)
            {
                this[parentId].Add(child);
            }
        }
    }
}
