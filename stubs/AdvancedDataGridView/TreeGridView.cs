// Stand-in for the AdvancedDataGridView tree grid (outside library, not available here): a DataGridView whose
// rows are nodes of a tree. A node's children show as rows under it while it is expanded; a click on the
// +/- box in the tree column expands or collapses it. Own code, written from its callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace AdvancedDataGridView
{
    public class TreeGridView : DataGridView
    {
        public TreeGridView()
        {
            Nodes = new TreeGridNodeCollection(this, null);
            AllowUserToAddRows = false;
        }

        /// <summary>The top-level nodes; each is always a row of the grid.</summary>
        public TreeGridNodeCollection Nodes { get; }

        /// <summary>Indent of one tree level in the tree column, in pixels.</summary>
        public int Indent { get; set; } = 16;

        /// <summary>Images the nodes may show; the tree column's DefaultNodeImage is drawn when set.</summary>
        public ImageList ImageList { get; set; }

        internal TreeGridColumn TreeColumn
        {
            get
            {
                foreach (DataGridViewColumn c in Columns)
                    if (c is TreeGridColumn t) return t;
                return null;
            }
        }

        protected override void OnCellMouseDown(DataGridViewCellMouseEventArgs e)
        {
            base.OnCellMouseDown(e);
            if (e.RowIndex < 0 || e.ColumnIndex < 0 || !(Columns[e.ColumnIndex] is TreeGridColumn)) return;
            if (!(Rows[e.RowIndex] is TreeGridNode node) || node.Nodes.Count == 0) return;
            int glyphLeft = node.Level * Indent;
            if (e.X >= glyphLeft && e.X < glyphLeft + Indent)
            {
                if (node.IsExpanded) node.Collapse(); else node.Expand();
            }
        }

        /// <summary>Puts a node's row at index and, when it is expanded, its children's rows after it; gives the next free index.</summary>
        internal int ShowRows(TreeGridNode node, int index)
        {
            Rows.Insert(index, node);
            index++;
            if (node.IsExpanded)
                foreach (TreeGridNode child in node.Nodes)
                    index = ShowRows(child, index);
            return index;
        }

        internal void HideRows(TreeGridNode node)
        {
            foreach (TreeGridNode child in node.Nodes)
            {
                if (child.DataGridView != null) HideRows(child);
                if (child.DataGridView != null) Rows.Remove(child);
            }
        }

        /// <summary>Grid index just past the last shown row of the node's subtree.</summary>
        internal int EndOfSubtree(TreeGridNode node)
        {
            int end = node.Index + 1;
            foreach (TreeGridNode child in node.Nodes)
                if (child.DataGridView != null) end = EndOfSubtree(child);
            return end;
        }
    }

    public class TreeGridNode : DataGridViewRow
    {
        public TreeGridNode()
        {
            Nodes = new TreeGridNodeCollection(null, this);
        }

        internal TreeGridView Grid { get; set; }

        /// <summary>The child nodes; their rows show under this node while it is expanded.</summary>
        public TreeGridNodeCollection Nodes { get; }

        public TreeGridNode Parent { get; internal set; }

        /// <summary>0 for a top-level node, 1 for its children, and so on.</summary>
        public int Level => Parent == null ? 0 : Parent.Level + 1;

        public bool IsExpanded { get; private set; }

        /// <summary>Whether the node's row is in the grid now (its parents are all expanded).</summary>
        public bool IsVisible => DataGridView != null;

        public bool Expand()
        {
            if (IsExpanded) return true;
            IsExpanded = true;
            if (IsVisible)
            {
                int index = Index + 1;
                foreach (TreeGridNode child in Nodes)
                    index = Grid.ShowRows(child, index);
            }
            return true;
        }

        public bool Collapse()
        {
            if (!IsExpanded) return true;
            IsExpanded = false;
            if (IsVisible) Grid.HideRows(this);
            return true;
        }

        public override object Clone()
        {
            var node = (TreeGridNode)base.Clone();
            node.Grid = Grid;
            return node;
        }
    }

    public class TreeGridNodeCollection : IEnumerable<TreeGridNode>
    {
        readonly List<TreeGridNode> list = new List<TreeGridNode>();
        readonly TreeGridView grid;
        readonly TreeGridNode owner;

        internal TreeGridNodeCollection(TreeGridView grid, TreeGridNode owner)
        {
            this.grid = grid;
            this.owner = owner;
        }

        TreeGridView Grid => grid ?? owner.Grid;

        public int Count => list.Count;

        public TreeGridNode this[int index] => list[index];

        /// <summary>Adds a node whose cells hold the given values, one a column.</summary>
        public TreeGridNode Add(params object[] values)
        {
            var node = new TreeGridNode();
            var g = Grid;
            if (g == null) throw new InvalidOperationException("The node is not in a TreeGridView.");
            node.CreateCells(g, values ?? new object[0]);
            return Add(node);
        }

        public TreeGridNode Add(TreeGridNode node)
        {
            var g = Grid;
            node.Grid = g;
            node.Parent = owner;
            list.Add(node);
            if (g != null && (owner == null || (owner.IsExpanded && owner.IsVisible)))
            {
                int index = owner == null ? g.Rows.Count : g.EndOfSubtree(owner);
                g.ShowRows(node, index);
            }
            return node;
        }

        public bool Remove(TreeGridNode node)
        {
            if (!list.Remove(node)) return false;
            if (node.IsVisible)
            {
                node.Grid.HideRows(node);
                node.Grid.Rows.Remove(node);
            }
            node.Parent = null;
            return true;
        }

        public void Clear()
        {
            foreach (var node in list.ToArray()) Remove(node);
        }

        public IEnumerator<TreeGridNode> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }

    /// <summary>The column that shows the tree: each node's text indented by its level, with a +/- box for a node that has children.</summary>
    public class TreeGridColumn : DataGridViewTextBoxColumn
    {
        public TreeGridColumn()
        {
            CellTemplate = new TreeGridCell();
        }

        /// <summary>An image drawn before each node's text; none when null.</summary>
        public Image DefaultNodeImage { get; set; }

        public override object Clone()
        {
            var column = (TreeGridColumn)base.Clone();
            column.DefaultNodeImage = DefaultNodeImage;
            return column;
        }
    }

    public class TreeGridCell : DataGridViewTextBoxCell
    {
        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState,
            object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            var node = OwningRow as TreeGridNode;
            var grid = DataGridView as TreeGridView;
            if (node == null || grid == null)
            {
                base.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts);
                return;
            }
            int glyphLeft = cellBounds.Left + node.Level * grid.Indent;
            var image = (OwningColumn as TreeGridColumn)?.DefaultNodeImage;
            int imageWidth = image == null ? 0 : image.Width + 2;
            var style = new DataGridViewCellStyle(cellStyle);
            style.Padding = new Padding(cellStyle.Padding.Left + (node.Level + 1) * grid.Indent + imageWidth, cellStyle.Padding.Top, cellStyle.Padding.Right, cellStyle.Padding.Bottom);
            base.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, style, advancedBorderStyle, paintParts);
            if (image != null)
                graphics.DrawImage(image, glyphLeft + grid.Indent, cellBounds.Top + (cellBounds.Height - image.Height) / 2, image.Width, image.Height);
            if (node.Nodes.Count == 0) return;
            var box = new Rectangle(glyphLeft + (grid.Indent - 9) / 2, cellBounds.Top + (cellBounds.Height - 9) / 2, 8, 8);
            graphics.FillRectangle(Brushes.White, box);
            graphics.DrawRectangle(Pens.Gray, box);
            int midY = box.Top + 4, midX = box.Left + 4;
            graphics.DrawLine(Pens.Black, box.Left + 2, midY, box.Right - 2, midY);
            if (!node.IsExpanded) graphics.DrawLine(Pens.Black, midX, box.Top + 2, midX, box.Bottom - 2);
        }
    }
}
