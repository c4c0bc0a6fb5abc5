/*
 * Turns the cables of circuits into positioned circles for a containment cross-section, and hosts
 * the control that draws one. SectionBuilder splits each SectionCircuit into parallel sets
 * (Groups) and shapes each set as a trefoil, a flat spaced row or a touching row (Shape). It then
 * either lines the sets up side by side along a tray (Tray) or packs every cable into a trunking
 * rectangle or conduit circle by a first-fit search (Packed). Each PlacedCable holds a centre,
 * with x along the width and y up from the base. ContainmentSectionView only stores the item to
 * show, leaves painting and hit testing to a SectionPainter, and raises CircuitClicked when a
 * click lands on a circuit.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>A circuit to be drawn in a section.</summary>
    public class SectionCircuit
    {
        public int Number;
        public Arrangement Arrangement;
        public List<CableGroup> Cables;
        public object Tag;
    }

    public class PlacedCable
    {
        public SectionCircuit Circuit;
        public OtherCable Other;
        public string Service;
        public string Role;
        public int Cores;
        public double X, Y, Diameter;
        /// <summary>
        /// Set by Packed when the cable found no room in the box and was parked beside it.
        /// </summary>
        public bool Outside;
    }

    public class SectionLayout
    {
        public double Width;
        public double Height;
        public GroupSpacing Spacing;
        /// <summary>
        /// True for trunking and conduit layouts, where Width and Height start as the box size;
        /// Width grows to take in parked cables.
        /// </summary>
        public bool Packed;
        public List<Compartment> Compartments;
        public readonly List<PlacedCable> Cables = new List<PlacedCable>();
    }

    public static class SectionBuilder
    {
        const double Sqrt3 = 1.7320508075688772;
        /// <summary>
        /// Tolerance so that cables exactly touching a wall or each other still count as fitting.
        /// </summary>
        const double Eps = 1e-6;

        /// <summary>The arrangement a circuit's line cables lie in.</summary>
        public static Arrangement ArrangementOf(string method, List<CableGroup> cables, out string note)
        {
            note = null;
            var line = cables == null ? null : cables.FirstOrDefault(g => g.Role == "Line");
            // No line group, or a line of multicore cables, means the circuit is drawn as
            // multicore whatever the method says.
            if (line == null || line.Cores > 1) return Arrangement.Multicore;
            var key = (method ?? "").ToLowerInvariant();
            // Checks run in this order on the lowercased method text, so a text naming both
            // trefoil and flat comes out Trefoil; each check also accepts a Greek form.
            if (key.Contains("trefoil") || key.Contains("τριγωνικ")) return Arrangement.Trefoil;
            if (key.Contains("spaced") || key.Contains("αραιωμέν")) return Arrangement.FlatSpaced;
            if (key.Contains("flat") || key.Contains("touching") || key.Contains("ομοεπίπεδ")) return Arrangement.FlatTouching;
            // Single cores with an unrecognised or empty method fall back to flat touching, and
            // the note tells the caller why.
            note = "single cores drawn flat touching: the installation method does not say how they lie";
            return Arrangement.FlatTouching;
        }

        /// <summary>Lays the circuits out for a tray, along its width.</summary>
        public static SectionLayout Tray(IEnumerable<SectionCircuit> circuits, GroupSpacing spacing)
        {
            var layout = new SectionLayout { Spacing = spacing };
            // The gap between neighbouring sets is a multiple of the larger set's De: 2 for TwoDe,
            // 1 for OneDe, none otherwise. With OneDe, sets 30 and 20 wide with De 10 and 8 put
            // the second set at 30 + 10 = 40, giving a width of 60.
            double air = spacing == GroupSpacing.TwoDe ? 2 : spacing == GroupSpacing.OneDe ? 1 : 0;
            double x = 0;
            Group previous = null;
            foreach (var group in circuits.SelectMany(Groups))
            {
                if (previous != null) x += air * Math.Max(previous.De, group.De);
                // Shifts the set's cable objects in place by the running offset; the same
                // PlacedCable instances end up in the layout.
                foreach (var c in group.Cables) { c.X += x; layout.Cables.Add(c); }
                x += group.Width;
                layout.Height = Math.Max(layout.Height, group.Height);
                previous = group;
            }
            layout.Width = x;
            return layout;
        }

        /// <summary>Lays the circuits out inside a trunking cross-section (mm).</summary>
        public static SectionLayout Trunking(IEnumerable<SectionCircuit> circuits, double width, double height)
        {
            return Packed(circuits, (x, y, r) => x - r >= -Eps && x + r <= width + Eps && y - r >= -Eps && y + r <= height + Eps, width, height, width, height);
        }

        /// <summary>Lays the circuits out inside a conduit of the given bore (mm).</summary>
        public static SectionLayout Conduit(IEnumerable<SectionCircuit> circuits, double bore)
        {
            double R = bore / 2;
            return Packed(circuits, (x, y, r) => Math.Sqrt((x - R) * (x - R) + (y - R) * (y - R)) + r <= R + Eps, bore, bore, bore, bore);
        }

        static SectionLayout Packed(IEnumerable<SectionCircuit> circuits, Func<double, double, double, bool> inside, double boxWidth, double boxHeight, double width, double height)
        {
            var layout = new SectionLayout { Packed = true, Width = width, Height = height };
            var cables = circuits.SelectMany(Groups).SelectMany(g => g.Cables).ToList();
            if (cables.Count == 0) return layout;
            double smallest = cables.Min(c => c.Diameter);
            // A smallest diameter of 12 gives a step of 3, and the step never drops below 0.5. A
            // finer step finds tighter fits but tries more positions, each checked against every
            // cable already placed.
            double step = Math.Max(0.5, smallest / 4); // a quarter of the smallest diameter - first fit
            // A cable that will not fit is put outside the box.
            double outside = boxWidth + Math.Max(5, smallest);
            foreach (var cable in cables)
            {
                var r = cable.Diameter / 2;
                bool done = false;
                // Rows are tried from the base upward and positions left to right within a row.
                // Each cable takes the lowest, then leftmost, grid point that passes the shape
                // test and overlaps no cable already inside. Cables are placed in input order, set
                // by set.
                for (double y = r; y <= boxHeight - r + Eps && !done; y += step)
                {
                    for (double x = r; x <= boxWidth - r + Eps; x += step)
                    {
                        if (!inside(x, y, r) || layout.Cables.Any(o => !o.Outside && Overlap(o, x, y, r))) continue;
                        cable.X = x; cable.Y = y; done = true; break;
                    }
                }
                if (!done) { cable.Outside = true; cable.X = outside + r; cable.Y = r; outside += cable.Diameter; }
                layout.Cables.Add(cable);
            }
            // Width grows to include any parked cables, so the drawing can show them beside the
            // box.
            layout.Width = Math.Max(width, layout.Cables.Max(c => c.X + c.Diameter / 2));
            return layout;
        }

        static bool Overlap(PlacedCable o, double x, double y, double r)
        {
            // Eps is taken off the contact distance, so circles that just touch do not count as
            // overlapping.
            double dx = o.X - x, dy = o.Y - y, d = o.Diameter / 2 + r - Eps;
            return dx * dx + dy * dy < d * d;
        }

        /// <summary>A circuit's cables, split into its parallel sets.</summary>
        static IEnumerable<Group> Groups(SectionCircuit circuit)
        {
            if (circuit.Cables == null || circuit.Cables.Count == 0) yield break;
            // If no group has the role Line, the first group stands in for it.
            var line = circuit.Cables.FirstOrDefault(g => g.Role == "Line") ?? circuit.Cables[0];
            // A multicore line gives one set per cable (its Count), and single cores give one set
            // per run, with at least one set. Six single-core line cables with Runs 2 give two
            // sets.
            var sets = Math.Max(1, line.Cores > 1 ? line.Count : (line.Runs > 0 ? line.Runs : 1));
            var lines = new List<Spec>[sets]; var others = new List<Spec>[sets];
            for (int k = 0; k < sets; k++) { lines[k] = new List<Spec>(); others[k] = new List<Spec>(); }
            // Line cables are dealt round-robin: with 6 cables and 2 sets, set 0 gets cables 0, 2
            // and 4, and set 1 gets 1, 3 and 5.
            for (int i = 0; i < line.Count; i++) lines[i % sets].Add(new Spec { D = line.Diameter, Role = line.Role, Cores = line.Cores });
            int next = 0;
            // Other groups are dealt after the line, with non-CPC before CPC. The counter next
            // carries over between groups, so each deal continues where the previous group
            // stopped.
            foreach (var g in circuit.Cables.Where(g => g != line).OrderBy(g => g.Role == "CPC" ? 1 : 0))
                for (int i = 0; i < g.Count; i++, next++) others[next % sets].Add(new Spec { D = g.Diameter, Role = g.Role, Cores = g.Cores });
            for (int k = 0; k < sets; k++) yield return Shape(circuit, lines[k], others[k]);
        }

        static Group Shape(SectionCircuit circuit, List<Spec> lines, List<Spec> others)
        {
            var g = new Group();
            double y = 0;
            // A trefoil needs at least three single-core line cables; with fewer, the set falls
            // through to the touching row.
            if (lines.Count > 0 && lines[0].Cores == 1 && circuit.Arrangement == Arrangement.Trefoil && lines.Count >= 3)
            {
                double r = lines.Take(3).Max(s => s.D) / 2; // trefoil: the method's horizontal centre distance d = 2r
                Put(g, circuit, lines[0], r, r);
                Put(g, circuit, lines[1], 3 * r, r);
                // Centres at (r, r), (3r, r) and (2r, r + √3 r) form an equilateral triangle of
                // side 2r, so all three touch; with D 20 they are (10, 10), (30, 10) and (20,
                // 27.32).
                Put(g, circuit, lines[2], 2 * r, r + Sqrt3 * r);
                // Here y is the horizontal position that Row advances. The trefoil is 4r wide,
                // which is twice the largest diameter, so further cables continue touching to its
                // right.
                y = 2 * lines.Take(3).Max(s => s.D);
                foreach (var s in lines.Skip(3).Concat(others)) y = Row(g, circuit, s, y);
            }
            else if (lines.Count > 0 && lines[0].Cores == 1 && circuit.Arrangement == Arrangement.FlatSpaced)
            {
                // Line cables and non-CPC cables are spaced; CPCs are added afterwards, touching.
                var row = lines.Concat(others.Where(s => s.Role != "CPC")).ToList();
                for (int i = 0; i < row.Count; i++)
                {
                    // With equal diameters D, the first centre is at D/2 and the next at 2.5D, so
                    // the axes stand 2D apart with one diameter of air between.
                    if (i > 0) y += Math.Max(row[i - 1].D, row[i].D); // a full spacing between axes
                    y = Row(g, circuit, row[i], y);
                }
                foreach (var s in others.Where(s => s.Role == "CPC")) y = Row(g, circuit, s, y);
            }
            else
            {
                foreach (var s in lines.Concat(others)) y = Row(g, circuit, s, y);
            }
            g.Width = g.Cables.Max(c => c.X + c.Diameter / 2);
            g.Height = g.Cables.Max(c => c.Y + c.Diameter / 2);
            // De, the largest diameter in the set, is the value Tray multiplies for the gap
            // between sets.
            g.De = g.Cables.Max(c => c.Diameter);
            return g;
        }

        static double Row(Group g, SectionCircuit circuit, Spec s, double x)
        {
            // Places the cable on the base (centre height D/2) with its left edge at x, and
            // returns its right edge.
            Put(g, circuit, s, x + s.D / 2, s.D / 2);
            return x + s.D; // drawn touching - the axes then stand a diameter apart
        }

        static void Put(Group g, SectionCircuit circuit, Spec s, double x, double y)
        {
            g.Cables.Add(new PlacedCable { Circuit = circuit, Role = s.Role, Cores = s.Cores, X = x, Y = y, Diameter = s.D });
        }

        class Group { public double Width, Height, De; public List<PlacedCable> Cables = new List<PlacedCable>(); }
        struct Spec { public double D; public string Role; public int Cores; }
    }

    /// <summary>Draws a selected containment's section.</summary>
    public class ContainmentSectionView : Control
    {
        readonly SectionPainter painter = new SectionPainter();
        ContainmentItem item;
        CircuitCables highlighted;
        string caption = "";

        public ContainmentSectionView()
        {
            // Double buffering stops flicker, and ResizeRedraw repaints the whole section when the
            // control is resized.
            DoubleBuffered = true;
            ResizeRedraw = true;
            BackColor = Color.White;
            Font = new Font("Segoe UI", 9f);
        }

        /// <summary>Raised when a circuit is clicked, so its results row can be picked out.</summary>
        public event Action<CircuitCables> CircuitClicked;

        public void ShowItem(ContainmentItem item, CircuitCables highlighted, string caption)
        {
            this.item = item;
            this.highlighted = highlighted;
            this.caption = caption ?? "";
            // Only stores the new state; the drawing happens in the next OnPaint.
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (item == null)
            {
                // With no item, a centred prompt is drawn instead of a section.
                TextRenderer.DrawText(e.Graphics, "Select a containment to see its section", Font, ClientRectangle,
                    SystemColors.GrayText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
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

        /// <summary>
        /// Returns the same per-number colour the painter uses for circuits.
        /// </summary>
        public static Color Colour(int number) => SectionPainter.Colour(number);
    }
}
