// Stand-in for DevExpress.XtraPrintingLinks.TreeViewLink, which the main program (ElectricalOM)
// prints its project tree with: the WinForms TreeView as shown (expanded nodes only), one line per
// node, indented by level, with the node's image where the tree has an image list.
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraPrinting;

namespace DevExpress.XtraPrintingLinks
{
    public class TreeViewLink : Link
    {
        public TreeViewLink() { }
        public TreeViewLink(PrintingSystemBase ps) : base(ps) { }

        /// <summary>The tree printed.</summary>
        public TreeView TreeView { get; set; }

        protected override void CreateDetail(BrickGraphics graph)
        {
            if (TreeView != null)
            {
                float y = 0;
                float line = graph.Font.SizeInPoints * 1.6f;
                foreach (TreeNode n in TreeView.Nodes) y = DrawNode(graph, n, 0, y, line);
            }
            base.CreateDetail(graph);
        }

        float DrawNode(BrickGraphics graph, TreeNode node, int level, float y, float line)
        {
            float x = level * line;
            Image image = null;
            var images = TreeView.ImageList;
            if (images != null)
            {
                int i = node.ImageIndex >= 0 ? node.ImageIndex : (!string.IsNullOrEmpty(node.ImageKey) ? images.Images.IndexOfKey(node.ImageKey) : TreeView.ImageIndex);
                if (i >= 0 && i < images.Images.Count) image = images.Images[i];
            }
            if (image != null)
            {
                graph.DrawImage(image, new RectangleF(x, y, line * 0.9f, line * 0.9f));
                x += line;
            }
            var color = node.ForeColor.IsEmpty ? Color.Black : node.ForeColor;
            graph.DrawString(node.Text ?? "", color, new RectangleF(x, y, graph.ClientPageWidth - x, line), BorderSide.None);
            y += line;
            if (node.IsExpanded)
                foreach (TreeNode c in node.Nodes) y = DrawNode(graph, c, level + 1, y, line);
            return y;
        }
    }
}
