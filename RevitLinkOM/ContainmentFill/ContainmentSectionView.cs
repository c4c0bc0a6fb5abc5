/*
 * Draws one containment item's cross-section through SectionPainter and turns clicks on it into
 * CircuitClicked events. ShowItem stores the item, the highlighted circuit and the caption, then
 * repaints. OnPaint shows a hint until an item is set, and OnMouseClick asks the painter which
 * circuit lies under the pointer.
 */
using System.Drawing;
using System.Windows.Forms;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>Hosts the painter while the section is shown on screen, clickable, and at whatever
    /// size the dialog gives it.</summary>
    public class ContainmentSectionView : Control
    {
        public static Color Colour(int number) => SectionPainter.Colour(number);
        public event System.Action<CircuitCables> CircuitClicked;

        private readonly SectionPainter painter = new SectionPainter();
        private ContainmentItem item;
        private CircuitCables highlighted;
        private string caption = "";

        public ContainmentSectionView()
        {
            // Double buffering avoids flicker, and ResizeRedraw repaints the whole section
            // whenever the dialog resizes it.
            DoubleBuffered = true;
            ResizeRedraw = true;
            BackColor = Color.White;
            Font = new Font("Segoe UI", 9f);
        }

        public void ShowItem(ContainmentItem item, CircuitCables highlighted, string caption)
        {
            this.item = item; this.highlighted = highlighted; this.caption = caption ?? "";
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (item == null)
            {
                TextRenderer.DrawText(e.Graphics, "Select a containment to see its section", Font,
                    ClientRectangle, SystemColors.GrayText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                return;
            }
            painter.Paint(e.Graphics, ClientRectangle, item, highlighted, caption, Font);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            var hit = painter.HitTest(e.Location);
            // A click that hits no circuit raises nothing.
            if (hit != null) CircuitClicked?.Invoke(hit);
        }
    }
}
