using System.Windows.Forms;
using Autodesk.Revit.DB;

namespace EOMRevitBrowserWFC
{
    /// <summary>
    /// One board of the search list: the board's element and its node in the detailed tree. The list
    /// shows the node's text.
    /// </summary>
    public class PanelTreeNodeHelper
    {
        public Element Element { get; }
        public TreeNode TreeNode { get; }

        public PanelTreeNodeHelper(Element e, TreeNode tn)
        {
            Element = e;
            TreeNode = tn;
        }

        public override string ToString()
        {
            return TreeNode.Text;
        }
    }
}
