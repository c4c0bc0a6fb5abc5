using System;
using System.Collections.Generic;
using System.Linq;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>One circuit at a time, at its true diameters — an 80 mm service cable beside a
    /// 20 mm data cable, not two boxes of identical height.</summary>
    public class SectionCircuit
    {
        public int Number;
        public Arrangement Arrangement;
        public List<CableGroup> Cables;
        public object Tag;                       // whatever the caller wants back
    }

    public class PlacedCable
    {
        public SectionCircuit Circuit;
        public OtherCable Other;
        public string Service;
        public string Role;
        public int Cores;
        public double X, Y;                      // centre
        public double Diameter;
        public bool Outside;                     // overflow rather than placed in the tray
    }

    public class SectionLayout
    {
        public readonly List<PlacedCable> Cables = new List<PlacedCable>();
        public double Width, Height;
        public GroupSpacing Spacing;
        public bool Packed;
        public List<Compartment> Compartments;
    }

    /// <summary>Arranges cables on paper.  The tray case lays every circuit at its true diameters in
    /// one row; the trunking case packs the same cables into the real duct size, as many as fit,
    /// and lets the rest run outside it.</summary>
    public static class SectionBuilder
    {
        private const double Sqrt3 = 1.7320508075688772;
        private const double Eps = 1e-6;

        /// <summary>Decides how a run of single cores is laid out, given the installation method's
        /// wording.  When the wording says nothing we answer with the common flat-touching case,
        /// and say so in the note.  Multicore cables are left to the section.</summary>
        public static Arrangement ArrangementOf(string method, List<CableGroup> cables, out string note)
        {
            note = null;
            // Only the first group with the role "Line" decides; with no such group the circuit is
            // treated as multicore.
            var line = cables == null ? null : cables.FirstOrDefault(g => g.Role == "Line");
            if (line == null || line.Cores > 1) return Arrangement.Multicore;   // let the section infer
            // Greek and English wording are both recognised, and trefoil is tested before spaced
            // and flat, so wording naming several takes the first match.
            string m = (method ?? "").ToLowerInvariant();
            if (m.Contains("trefoil") || m.Contains("τριγωνικ")) return Arrangement.Trefoil;
            if (m.Contains("spaced") || m.Contains("αραιωμέν")) return Arrangement.FlatSpaced;
            if (m.Contains("flat") || m.Contains("touching") || m.Contains("ομοεπίπεδ")) return Arrangement.FlatTouching;
            note = "single cores drawn flat touching: the installation method does not say how they lie";
            return Arrangement.FlatTouching;
        }

        // =====================================================================================
        // Tray
        // =====================================================================================

        public static SectionLayout Tray(IEnumerable<SectionCircuit> circuits, GroupSpacing spacing)
        {
            var layout = new SectionLayout { Spacing = spacing };
            // The gap between neighbouring groups is a multiple of the larger diameter of the two:
            // with TwoDe, 20 mm beside 80 mm leaves 160 mm.
            double gap = spacing == GroupSpacing.TwoDe ? 2 : spacing == GroupSpacing.OneDe ? 1 : 0;
            double x = 0;
            Group prev = null;
            foreach (var g in circuits.SelectMany(Groups))
            {
                // No gap goes before the first group.
                if (prev != null) x += gap * Math.Max(prev.MaxCableDiameter, g.MaxCableDiameter);
                // Group cables are built from x = 0, so shifting them by the running x places the
                // group in the row.
                foreach (var c in g.Cables) { c.X += x; layout.Cables.Add(c); }
                x += g.Width;
                layout.Height = Math.Max(layout.Height, g.Height);
                prev = g;
            }
            layout.Width = x;
            return layout;
        }

        // =====================================================================================
        // Trunking and conduit
        // =====================================================================================

        /// <summary>The real inner dimensions, and as many cables as fit; the rest run outside.</summary>
        public static SectionLayout Trunking(IEnumerable<SectionCircuit> circuits, double width, double height)
        {
            // Eps lets a cable that exactly touches a wall count as inside despite rounding.
            return Packed(circuits, (x, y, r) => x - r >= -Eps && x + r <= width + Eps
                                              && y - r >= -Eps && y + r <= height + Eps,
                width, height, width, height);
        }

        /// <summary>A conduit's usable space is the circle itself.</summary>
        public static SectionLayout Conduit(IEnumerable<SectionCircuit> circuits, double bore)
        {
            double R = bore / 2;
            // A cable fits when its centre distance from the bore centre plus its radius stays
            // within the bore radius: in a 50 mm bore, a 20 mm cable centred 14 mm from the middle
            // fits (14 + 10 ≤ 25).
            return Packed(circuits, (x, y, r) =>
                Math.Sqrt((x - R) * (x - R) + (y - R) * (y - R)) + r <= R + Eps,
                bore, bore, bore, bore);
        }

        /// <summary>Cables drop onto the first free grid point, bottom first.  A grid at a quarter
        /// of the smallest diameter keeps an 80 mm cable from being laid through a 20 mm one.  What
        /// will not fit runs outside the drawn duct, because a schedule that hides a cable is worse
        /// than one that shows it.</summary>
        private static SectionLayout Packed(IEnumerable<SectionCircuit> circuits, Func<double, double, double, bool> inside,
            double boxWidth, double boxHeight, double width, double height)
        {
            var layout = new SectionLayout { Packed = true, Width = width, Height = height };
            var all = circuits.SelectMany(Groups).SelectMany(g => g.Cables).ToList();
            // With no cables the empty box is returned; Min and Max below would throw on an empty
            // list.
            if (all.Count == 0) return layout;

            double smallest = all.Min(c => c.Diameter);
            // Floored at 0.5 so very thin cables do not make the search grid too fine; 20 mm as
            // the smallest gives a 5 mm step.
            double step = Math.Max(0.5, smallest / 4);
            // Overflow starts at least 5 units, or one smallest diameter, to the right of the box
            // so it reads as separate.
            double reserve = boxWidth + Math.Max(5, smallest);   // where the overflow starts, right of the box

            // Cables are placed in list order, so earlier circuits claim the lowest free positions
            // first.
            foreach (var c in all)
            {
                double r = c.Diameter / 2;
                bool placed = false;
                for (double y = r; y <= boxHeight - r + Eps && !placed; y += step)
                    for (double x = r; x <= boxWidth - r + Eps; x += step)
                    {
                        if (!inside(x, y, r)) continue;
                        // Overflow cables are ignored here; they lie outside the box and must not
                        // block positions inside it.
                        if (layout.Cables.Any(o => !o.Outside && Overlap(o, x, y, r))) continue;
                        c.X = x; c.Y = y; placed = true;
                        break;
                    }
                if (!placed)
                {
                    c.Outside = true;
                    // Overflow cables sit side by side on the bottom line, each starting where the
                    // last one ended.
                    c.X = reserve + r;
                    c.Y = r;
                    reserve += c.Diameter;
                }
                layout.Cables.Add(c);
            }
            // Widened to take in the overflow so the drawing covers every cable.
            layout.Width = Math.Max(width, layout.Cables.Max(c => c.X + c.Diameter / 2));
            return layout;
        }

        private static bool Overlap(PlacedCable o, double x, double y, double r)
        {
            // Eps lets touching cables sit side by side without counting as an overlap.
            double dx = o.X - x, dy = o.Y - y, d = o.Diameter / 2 + r - Eps;
            return dx * dx + dy * dy < d * d;
        }

        // =====================================================================================
        // Shaping one circuit
        // =====================================================================================

        /// <summary>How one circuit looks, at its true diameters: one group per set of line
        /// conductors, with the other cables shared out between the sets in turn, the CPC last.</summary>
        private static IEnumerable<Group> Groups(SectionCircuit circuit)
        {
            if (circuit.Cables == null || circuit.Cables.Count == 0) { yield break; }
            var line = circuit.Cables.FirstOrDefault(g => g.Role == "Line") ?? circuit.Cables[0];
            // Multicore lines give one set per cable; single cores give one set per run, and never
            // fewer than one set.
            int sets = Math.Max(1, line.Cores > 1 ? line.Count : line.Runs > 0 ? line.Runs : 1);

            var lines = Enumerable.Range(0, sets).Select(_ => new List<Spec>()).ToArray();
            var others = Enumerable.Range(0, sets).Select(_ => new List<Spec>()).ToArray();
            // Line cores are dealt round-robin: six cores over two runs puts three in each set.
            for (int i = 0, n = 0; i < line.Count; i++, n++)
                lines[n % sets].Add(new Spec { Diameter = line.Diameter, Role = line.Role, Cores = line.Cores });
            int next = 0;
            // The CPC sorts last so, dealt in turn, it lands after the neutral and other cables.
            foreach (var g in circuit.Cables.Where(g => g != line).OrderBy(g => g.Role == "CPC" ? 1 : 0))
                for (int i = 0; i < g.Count; i++, next++)
                    others[next % sets].Add(new Spec { Diameter = g.Diameter, Role = g.Role, Cores = g.Cores });

            for (int i = 0; i < sets; i++)
                yield return Shape(circuit, lines[i], others[i]);
        }

        /// <summary>Shapes one cable set into the arrangement the circuit is laid out as.</summary>
        private static Group Shape(SectionCircuit circuit, List<Spec> lines, List<Spec> others)
        {
            var g = new Group();
            double y = 0;

            // A trefoil of single cores: three touching cores, two below and one on top, the rest
            // laid out beside them.
            bool lineCore = lines.Count > 0 && lines[0].Cores == 1;
            if (lineCore && circuit.Arrangement == Arrangement.Trefoil && lines.Count >= 3)
            {
                // The trefoil uses the largest of the three diameters so the triangle stays
                // touching even when the cores differ.
                double d = lines.Take(3).Max(s => s.Diameter);
                double r = d / 2;
                Put(g, circuit, lines[0], r, r);
                Put(g, circuit, lines[1], 3 * r, r);
                // The top core sits √3·r above the lower two, the height of an equilateral
                // triangle with side 2r.
                Put(g, circuit, lines[2], 2 * r, r + Sqrt3 * r);
                // Following cables start at twice the diameter, clear of the trefoil's width of
                // 4r.
                y = 2 * d;
                foreach (var s in lines.Skip(3).Concat(others)) y = Row(g, circuit, s, y);
            }
            // Single cores laid flat and spaced: a gap of the larger neighbour's diameter between
            // each pair of live cores.
            else if (lineCore && circuit.Arrangement == Arrangement.FlatSpaced)
            {
                // The variable y carries the running horizontal position here, as Row takes it for
                // x.
                var all = lines.Concat(others.Where(s => s.Role != "CPC")).ToList();
                for (int i = 0; i < all.Count; i++)
                {
                    if (i > 0) y += Math.Max(all[i - 1].Diameter, all[i].Diameter);
                    y = Row(g, circuit, all[i], y);
                }
                // The CPC follows the live cores without a gap.
                foreach (var s in others.Where(s => s.Role == "CPC")) y = Row(g, circuit, s, y);
            }
            // Anything else lays every cable touching, at its real diameter, in one row.
            else
            {
                foreach (var s in lines.Concat(others)) y = Row(g, circuit, s, y);
            }
            // Every branch places at least one cable when the circuit has any, so Max does not see
            // an empty list.
            g.Width  = g.Cables.Max(c => c.X + c.Diameter / 2);
            g.Height = g.Cables.Max(c => c.Y + c.Diameter / 2);
            g.MaxCableDiameter = g.Cables.Max(c => c.Diameter);
            return g;
        }

        private static double Row(Group g, SectionCircuit circuit, Spec s, double x)
        {
            // Each cable rests on the bottom, its centre one radius up and one radius past the
            // running position.
            Put(g, circuit, s, x + s.Diameter / 2, s.Diameter / 2);
            return x + s.Diameter;
        }

        private static void Put(Group g, SectionCircuit circuit, Spec s, double x, double y)
        {
            g.Cables.Add(new PlacedCable { Circuit = circuit, Role = s.Role, Cores = s.Cores, X = x, Y = y, Diameter = s.Diameter });
        }

        private class Group
        {
            public double Width, Height, MaxCableDiameter;
            public List<PlacedCable> Cables = new List<PlacedCable>();
        }

        private struct Spec
        {
            public double Diameter; public string Role; public int Cores;
        }
    }
}
