/*
 * Turns the text that describes a cable into a construction family, and then into an overall
 * diameter, cross-section area and weight. Classify reads the BS 7671 table reference first, lets
 * patterns in the type and description override or fill that result, and returns a CableKind.
 * Apply takes that kind with a CableGroup and, for a single-core conductor that is not the line
 * conductor, swaps in the kind from Separate. It then looks the size up in the static catalogue
 * tables and writes Diameter, Weight, Area and Kind back onto the group. Any lookup that rounds a
 * size, borrows another core count or falls back to an estimate adds a line to the caller's notes
 * list, so that list must exist whenever a note is written.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using Autodesk.Revit.DB;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>
    /// A family of cable constructions with its own diameter behaviour.
    /// </summary>
    public enum CableFamily
    {
        Unknown = 0,
        /// <summary>Insulated single-core conductor.</summary>
        InsulatedSingle,
        /// <summary>Sheathed single-core cable.</summary>
        SheathedSingle,
        /// <summary>Single-core cable with wire armour.</summary>
        ArmouredSingle,
        /// <summary>Sheathed multicore cable, no armour.</summary>
        UnarmouredMulticore,
        /// <summary>Multicore cable with steel wire armour.</summary>
        ArmouredMulticore,
        /// <summary>Flat twin and earth.</summary>
        FlatTwinEarth,
        /// <summary>Fire-resistant cable.</summary>
        FireResistant
    }

    /// <summary>
    /// The cable construction read from the installation table reference, the cable
    /// description and the type.
    /// </summary>
    public class CableKind
    {
        /// <summary>
        /// Set by Classify, or copied from the main cable by Separate; Unknown sends Apply straight
        /// to the estimate from single cores.
        /// </summary>
        public CableFamily Family;
        public bool Thermoplastic;
        public bool Aluminium;
        /// <summary>Where the reading comes from.</summary>
        public string From = "";

        public string Label
        {
            get
            {
                // Only the five families built from a plastic name append the aluminium marker;
                // flat T&E and fire resistant return fixed labels that ignore both flags.
                string al = this.Aluminium ? " Al" : "";
                switch (this.Family)
                {
                    case CableFamily.InsulatedSingle:
                        return (this.Thermoplastic ? "PVC" : "LSZH/XLPE") + " insulated" + al;
                    case CableFamily.SheathedSingle:
                        return (this.Thermoplastic ? "PVC/PVC" : "XLPE sheathed") + al;
                    case CableFamily.ArmouredSingle:
                        return (this.Thermoplastic ? "PVC/AWA" : "XLPE/AWA") + al;
                    case CableFamily.UnarmouredMulticore:
                        return (this.Thermoplastic ? "PVC" : "XLPE") + " multicore" + al;
                    case CableFamily.ArmouredMulticore:
                        return (this.Thermoplastic ? "PVC/SWA" : "XLPE/SWA") + al;
                    case CableFamily.FlatTwinEarth:
                        return "flat T&E";
                    case CableFamily.FireResistant:
                        return "fire resistant";
                    default:
                        return "type not known";
                }
            }
        }
    }

    /// <summary>
    /// Cable construction tables, overall diameters and lay-up factors.
    /// </summary>
    public static class CableCatalogue
    {
        public const string Source = "typical catalogue values by cable type (ElectricalOM [eom] Cable table, description and type)";

        // --- BS 7671 installation reference -> construction -------------------------------

        private static readonly System.Text.RegularExpressions.Regex BsTable =
            new System.Text.RegularExpressions.Regex("4\\s*([DEHJF])\\s*([1-5])", RegexOptions.IgnoreCase);

        /// <summary>
        /// Work out the construction from the type, the cable description and the
        /// BS 7671 installation reference.
        /// </summary>
        public static CableKind Classify(string type, string description, string table, string methodReference)
        {
            string t = (type ?? "").ToLowerInvariant();
            string d = (description ?? "").ToLowerInvariant();
            string all = t + " " + d;
            var k = new CableKind();

            // The pattern needs a 4, a table letter D, E, H, J or F and a method digit from 1 to
            // 5, with optional spaces between them, so "4d1" gives letter 'D' and method 1;
            // int.Parse cannot fail because the group is a single digit.
            var m = BsTable.Match(table ?? "");
            char letter = m.Success ? char.ToUpperInvariant(m.Groups[1].Value[0]) : ' ';
            int method = m.Success ? int.Parse(m.Groups[2].Value) : 0;

            // Table letters H and J mark aluminium. So does "/al", or " al" at the end of the
            // type, or "alumin" anywhere in the description.
            k.Aluminium = (letter == 'H' || letter == 'J' || t.Contains("/al") || t.EndsWith(" al"))
                          || d.Contains("alumin");

            // Tables D and H are the thermoplastic ones.
            k.Thermoplastic = letter == 'D' || letter == 'H' || t.Contains("pvc70")
                              || (t.Contains("pvc/") && !t.Contains("xlpe"))
                              || System.Text.RegularExpressions.Regex.IsMatch(t, "6181y|6381y|6491x|6242y|6243y")
                              || d.Contains("70°c") || d.Contains("70 °c") || d.Contains("thermoplastic");

            // "armoured" in the description counts only when "non-armoured" and "unarmoured" are
            // absent, because both of those words contain "armoured".
            bool armoured = t.Contains("swa") || t.Contains("awa") || t.Contains("sta/")
                            || t.Contains("bs5467") || t.Contains("bs6724")
                            || (d.Contains("armoured") && !d.Contains("non-armoured") && !d.Contains("unarmoured"));
            bool single = t.Contains("/s/") || t.EndsWith("/s") || t.Contains("single") || d.StartsWith("single");
            bool multi = t.Contains("/m/") || t.Contains("multicore") || d.StartsWith("multicore");

            // A table with letter F gives no family here and leaves the text checks below to
            // decide. For the other letters the method digit picks the family: for example, "4E4"
            // gives ArmouredMulticore, and method 1 is split into insulated or sheathed by
            // SingleUnarmoured.
            if (m.Success && letter != 'F')
            {
                k.From = "BS 7671 table 4" + letter + method;
                if (method == 5) k.Family = CableFamily.FlatTwinEarth;
                else if (method == 3) k.Family = CableFamily.ArmouredSingle;
                else if (method == 4) k.Family = CableFamily.ArmouredMulticore;
                else if (method == 2) k.Family = CableFamily.UnarmouredMulticore;
                else k.Family = SingleUnarmoured(t, methodReference);
            }

            // The flat twin and fire resistant patterns run after the table step, so they override
            // a family already read from the table and record the type as the source.
            if (System.Text.RegularExpressions.Regex.IsMatch(all, @"twin\s*(\+|&|and)\s*e|flattwin|flat twin|flat\+e|6242|6243"))
            {
                k.Family = CableFamily.FlatTwinEarth;
                k.From = "type " + type;
            }
            else if (!armoured && System.Text.RegularExpressions.Regex.IsMatch(all,
                        @"fp\s?\d{3}|fp plus|firetec|lsx|saffire|ftp|bs\s?7629|bs\s?6387|flame-x|fire alarm|fire resistant"))
            {
                k.Family = CableFamily.FireResistant;
                k.From = "type " + type;
            }
            else if (k.Family == CableFamily.Unknown && !all.Contains("mineral"))
            {
                // Only reached while the family is still Unknown and the text has no "mineral", so
                // a mineral cable with no table reference stays Unknown. Armoured cables that are
                // not single-core become ArmouredMulticore whether or not "multi" matched.
                if (armoured) k.Family = single ? CableFamily.ArmouredSingle
                                        : (multi ? CableFamily.ArmouredMulticore : CableFamily.ArmouredMulticore);
                else if (single) k.Family = SingleUnarmoured(t, methodReference);
                else if (multi) k.Family = CableFamily.UnarmouredMulticore;
                // The source names the description when there is one; otherwise it names the type.
                if (k.Family != CableFamily.Unknown)
                    k.From = string.IsNullOrWhiteSpace(description) ? "type " + type : "description " + description;
            }
            return k;
        }

        /// <summary>
        /// The type codes are tried first, and the insulated list is checked before the sheathed
        /// list. Only when neither list matches does the installation method decide: "A", "B" or
        /// any reference starting with "10" gives InsulatedSingle, and everything else, including
        /// an empty reference, gives SheathedSingle.
        /// </summary>
        private static CableFamily SingleUnarmoured(string t, string methodReference)
        {
            if (System.Text.RegularExpressions.Regex.IsMatch(t, "6491|6491b|2491|h07v|h05v|tri-rated|insulated"))
                return CableFamily.InsulatedSingle;
            if (System.Text.RegularExpressions.Regex.IsMatch(t, "6181|6381|n2xh|nyy|xlpe/pvc|singlecore|rz1|u-1000|sheath"))
                return CableFamily.SheathedSingle;
            string r = (methodReference ?? "").Trim().ToUpperInvariant();
            return (r == "A" || r == "B" || r.StartsWith("10")) ? CableFamily.InsulatedSingle : CableFamily.SheathedSingle;
        }

        /// <summary>
        /// The kind of a separate single-core conductor (earth, neutral or screen)
        /// that runs with a cable of the given kind.
        /// </summary>
        public static CableKind Separate(CableKind main, string role)
        {
            // A CPC defaults to an insulated single core and any other role to a sheathed one. A
            // main cable that is itself single-core passes its own family on instead, except that
            // a CPC running with armoured singles becomes sheathed. For example, a Neutral beside
            // ArmouredSingle aluminium cables stays ArmouredSingle and aluminium, while its CPC is
            // SheathedSingle copper.
            var singleKind = role == "CPC" ? CableFamily.InsulatedSingle : CableFamily.SheathedSingle;
            if (main.Family == CableFamily.InsulatedSingle || main.Family == CableFamily.SheathedSingle
                || main.Family == CableFamily.ArmouredSingle)
            {
                singleKind = role == "CPC" && main.Family == CableFamily.ArmouredSingle
                             ? CableFamily.SheathedSingle : main.Family;
            }
            return new CableKind
            {
                Family = singleKind,
                Thermoplastic = main.Thermoplastic,
                Aluminium = main.Aluminium && role != "CPC",
                From = main.From
            };
        }

        // --- sizes -------------------------------------------------------------------------

        /// <summary>
        /// Overall diameter, cross-section and weight of a cable. The tables of its kind
        /// are used where they hold the size; otherwise the diameter is estimated from
        /// its cores, and that is noted.
        /// </summary>
        public static void Apply(CableGroup g, CableKind kind, List<string> notes)
        {
            kind = kind ?? new CableKind();
            // Only single-core conductors that are not the line conductor are re-classified; a
            // multicore group keeps the main kind whatever its role.
            if (g.Role != "Line" && g.Cores == 1) kind = Separate(kind, g.Role);

            double[] dims = null;
            double w = 0;
            bool estimated = false;

            switch (kind.Family)
            {
                case CableFamily.InsulatedSingle:
                case CableFamily.SheathedSingle:
                case CableFamily.ArmouredSingle:
                    // Single-core families are looked up only for one-core groups. A multicore
                    // group classified as single-core keeps dims null and falls through to the
                    // estimate.
                    if (g.Cores == 1)
                        dims = Row(kind.Family == CableFamily.ArmouredSingle ? ArmouredSingle
                                   : kind.Family == CableFamily.SheathedSingle ? SheathedSingle : InsulatedSingle,
                                   g.Csa, notes);
                    break;
                case CableFamily.UnarmouredMulticore:
                    dims = Row(UnarmouredMulticore, g.Cores, g.Csa, notes);
                    break;
                case CableFamily.ArmouredMulticore:
                    dims = Row(ArmouredMulticore, g.Cores, g.Csa, notes);
                    break;
                case CableFamily.FireResistant:
                    dims = Row(FireResistant, g.Cores, g.Csa, notes);
                    // The fire-resistant tables stop at 4 mm², so larger sizes borrow the armoured
                    // multicore rows. At 4 mm² or less, a core count that none of these tables can
                    // serve leaves dims null.
                    if (dims == null && g.Csa > 4) dims = Row(ArmouredMulticore, g.Cores, g.Csa, notes);
                    break;
                case CableFamily.FlatTwinEarth:
                    // For flat T&E the first value is the width, not a diameter. The thickness
                    // table's second column is all zero, so only its first value, the thickness,
                    // is kept in w.
                    dims = Row(FlatTwinEarthWidth, g.Csa, notes);
                    double[] thick = Row(FlatTwinEarthThickness, g.Csa, notes);
                    w = thick == null ? 0 : thick[0];                       // thickness, mm
                    break;
            }

            if (dims == null)
            {
                // Estimated from insulated single cores of this CSA.
                var basis = Row(InsulatedSingle, g.Csa, notes);
                // The single-core row always exists because Row(Table) never returns null. For
                // example, 3 cores of 2.5 mm² give 3.65 × 2.1547 ≈ 7.86 mm and 35 × 3 = 105 kg/km.
                // Zero or negative cores are treated as 1, which gives factor 1.0.
                dims = new[] { basis[0] * LayUpFactor(Math.Max(1, g.Cores)), basis[1] * Math.Max(1, g.Cores) };
                estimated = true;
            }

            double diameter = dims[0], weight = dims[1];

            // Thermoplastic cables carry a larger overall diameter and weight than the
            // thermosetting ones, for the same CSA.
            if (!estimated && kind.Thermoplastic
                && (kind.Family == CableFamily.ArmouredMulticore || kind.Family == CableFamily.ArmouredSingle
                    || kind.Family == CableFamily.UnarmouredMulticore))
            {
                // Applies only to sizes found in the tables, never to estimates. For example, a
                // 4-core 16 mm² XLPE/SWA is 23.2 mm, and read as PVC/SWA it becomes 23.2 × 1.06 ≈
                // 24.59 mm.
                diameter *= kind.Family == CableFamily.UnarmouredMulticore ? 1.04 : 1.06;
                weight *= 1.08;
            }

            // Aluminium conductors weigh less than copper by the density difference, per mm² and km.
            if (kind.Aluminium) weight = Math.Max(weight * 0.3,
                                                  weight - Math.Max(1, g.Cores) * g.Csa * 6.19);

            // The thermoplastic and aluminium adjustments must run before these assignments,
            // because the group keeps only the final values.
            g.Diameter = diameter;
            g.Weight = weight;
            // Flat T&E is taken as an ellipse of width by thickness; for example, 2.5 mm² gives π
            // × 9.6 × 5.1 / 4 ≈ 38.45 mm². Every other cable is a circle of its diameter.
            g.Area = w > 0 ? Math.PI * diameter * w / 4.0 : Math.PI * diameter * diameter / 4.0;
            g.Kind = estimated ? kind.Label + ", estimated" : kind.Label;
            // The note is limited to line conductors, so separate earth, neutral and screen
            // conductors do not repeat it.
            if (estimated && g.Role == "Line")
                notes.Add(kind.Family == CableFamily.Unknown
                          ? "cable type not known: diameter estimated from its cores"
                          : kind.Label + " " + g.Cores + "C " + Num(g.Csa) + "mm² not in the tables: diameter estimated from its cores");
        }

        // --- tables ------------------------------------------------------------------------

        /// <summary>Catalogue rows: CSA in mm², then diameter in mm and weight in kg/km.</summary>
        private class Table : SortedDictionary<double, double[]> { }

        /// <summary>
        /// Reads the arguments in triples of CSA, diameter and weight. A trailing incomplete triple
        /// is ignored, and a repeated CSA keeps its last row.
        /// </summary>
        private static Table T(params double[] rows)
        {
            var t = new Table();
            for (int i = 0; i + 2 < rows.Length; i += 3) t[rows[i]] = new[] { rows[i + 1], rows[i + 2] };
            return t;
        }

        private static double[] Row(Table table, double csa, List<string> notes)
        {
            // The keys are sorted, so this returns the first size equal to or above the request; 3
            // mm² rounds up to the 4 mm² row, and 0 mm² returns the smallest row. The 1e-6 margin
            // lets exact sizes match despite floating-point error.
            foreach (var kv in table) if (kv.Key >= csa - 1e-6) return kv.Value;
            // Above the largest key the top row is used and a note is added, so this overload
            // never returns null for the non-empty tables below.
            var top = table.Last();
            notes.Add(Num(csa) + "mm² is beyond the diameter table; taken as " + Num(top.Key) + "mm²");
            return top.Value;
        }

        private static double[] Row(Dictionary<int, Table> tables, int cores, double csa, List<string> notes)
        {
            Table t;
            // The exact core count is used only when its table reaches the requested CSA. For
            // example, a 5-core armoured 35 mm² goes past the 5-core table, which ends at 25 mm².
            if (tables.TryGetValue(cores, out t) && csa <= t.Keys.Max() + 1e-6) return Row(t, csa, notes);
            // The nearest core count, with the cross-section applied to its row.
            int nearest = tables.Where(kv => csa <= kv.Value.Keys.Max() + 1e-6)
                                .OrderBy(kv => Math.Abs(kv.Key - cores)).Select(kv => kv.Key).DefaultIfEmpty(0).First();
            // Returns null when cores is below 1 or no table reaches the CSA, which makes Apply
            // use its estimate or fallback.
            if (nearest == 0 || cores < 1) return null;
            var basis = Row(tables[nearest], csa, notes);
            notes.Add(cores + "-core " + Num(csa) + "mm² taken from the " + nearest + "-core size");
            // Diameter scales by the ratio of lay-up factors and weight by the ratio of core
            // counts. For example, a 7-core 2.5 mm² armoured cable borrows the 5-core row: 15.6 ×
            // 3.0 / 2.7013 ≈ 17.33 mm and 490 × 7 / 5 = 686 kg/km.
            return new[] { basis[0] * LayUpFactor(cores) / LayUpFactor(nearest), basis[1] * cores / nearest };
        }

        private static string Num(double v)
        {
            return v.ToString(CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Overall diameter of a bundle of equal cores, in core diameters. Beyond the
        /// table it is approximated from the core count.
        /// </summary>
        public static double LayUpFactor(int cores)
        {
            // Core counts up to 12 index the table, and a negative count reads index 0, which is
            // 0. From 13 cores on the square root is used; for example, 16 cores give √(16 / 0.75)
            // ≈ 4.62.
            if (cores < LayUp.Length) return LayUp[Math.Max(0, cores)];
            return Math.Sqrt(cores / 0.75);
        }

        // --- data --------------------------------------------------------------------------

        // Single-core conductors: nominal overall diameter (mm) and mass (kg/km).
        private static readonly Table InsulatedSingle = T(
            1, 2.0, 17, 1.5, 3.0, 22, 2.5, 3.65, 35, 4, 4.2, 53, 6, 4.75, 74,
            10, 6.30, 120, 16, 7.10, 180, 25, 8.90, 280, 35, 9.95, 380, 50, 11.70, 510,
            70, 13.35, 720, 95, 15.60, 990, 120, 17.20, 1200, 150, 19.10, 1500, 185, 21.30, 1900,
            240, 24.30, 2500, 300, 27.05, 3049, 400, 30.35, 3950, 500, 33.00, 4950, 630, 38.10, 6350);

        /// <summary>
        /// Same layout as InsulatedSingle, with larger diameters for every size.
        /// </summary>
        private static readonly Table SheathedSingle = T(
            1, 4.9, 25, 1.5, 5.3, 36, 2.5, 5.9, 48, 4, 6.4, 65, 6, 7.0, 85,
            10, 8.2, 130, 16, 9.3, 190, 25, 11.4, 290, 35, 12.6, 390, 50, 14.1, 520,
            70, 16.0, 730, 95, 18.2, 990, 120, 19.9, 1230, 150, 22.0, 1520, 185, 24.4, 1880,
            240, 27.4, 2440, 300, 30.2, 3030, 400, 34.2, 3900, 500, 38.2, 4920, 630, 42.9, 6250);

        /// <summary>
        /// Starts at 25 mm², so a smaller armoured single core takes the 25 mm² row through Row's
        /// round-up, with no note added.
        /// </summary>
        private static readonly Table ArmouredSingle = T(
            25, 15.6, 440, 35, 16.8, 560, 50, 18.6, 780, 70, 20.4, 1000, 95, 22.6, 1300,
            120, 24.4, 1560, 150, 26.8, 1880, 185, 29.0, 2280, 240, 32.3, 2900, 300, 35.1, 3500,
            400, 39.3, 4450, 500, 43.4, 5550, 630, 48.3, 6950);

        /// <summary>
        /// Keyed by core count. The 5-core table stops at 25 mm², so larger 5-core sizes are scaled
        /// from the nearest table that reaches them.
        /// </summary>
        private static readonly Dictionary<int, Table> ArmouredMulticore = new Dictionary<int, Table>
        {
            { 2, T(1.5, 12.1, 270, 2.5, 13.1, 330, 4, 14.8, 450, 6, 16.0, 540, 10, 18.1, 740, 16,
                   20.0, 930, 25, 20.9, 1230, 35, 22.7, 1470, 50, 25.2, 1820, 70, 28.0, 2400, 95,
                   31.8, 3150, 120, 34.3, 3800, 150, 37.8, 4600, 185, 41.8, 5600, 240, 46.6, 7200, 300, 50.9, 8700, 400, 56.9, 11000) },
            { 3, T(1.5, 12.6, 300, 2.5, 13.7, 370, 4, 15.6, 510, 6, 17.0, 640, 10, 19.2, 880, 16,
                   21.4, 1150, 25, 24.2, 1600, 35, 24.8, 1880, 50, 28.0, 2450, 70, 31.4, 3250, 95,
                   35.8, 4400, 120, 39.0, 5350, 150, 43.2, 6600, 185, 47.6, 8100, 240, 53.5, 10400, 300, 58.2, 12700, 400, 64.9, 16000) },
            { 4, T(1.5, 13.4, 340, 2.5, 14.5, 430, 4, 16.6, 590, 6, 18.2, 750, 10, 20.7, 1050, 16,
                   23.2, 1380, 25, 26.6, 1990, 35, 27.8, 2400, 50, 31.6, 3150, 70, 35.9, 4250, 95,
                   40.8, 5750, 120, 44.7, 7050, 150, 49.4, 8700, 185, 54.6, 10700, 240, 61.2, 13700, 300, 66.9, 16700, 400, 74.6, 21000) },
            { 5, T(1.5, 14.3, 380, 2.5, 15.6, 490, 4, 17.9, 680, 6, 19.6, 870, 10, 22.6, 1250, 16,
                   25.4, 1650, 25, 30.4, 2450) }
        };

        /// <summary>
        /// Same layout and limits as the armoured multicore tables.
        /// </summary>
        private static readonly Dictionary<int, Table> UnarmouredMulticore = new Dictionary<int, Table>
        {
            { 2, T(1.5, 8.8, 100, 2.5, 9.7, 130, 4, 11.0, 180, 6, 12.0, 230, 10, 13.8, 330, 16,
                   15.6, 470, 25, 18.6, 700, 35, 20.6, 920, 50, 22.0, 1150, 70, 24.8, 1570, 95,
                   28.2, 2130, 120, 30.8, 2640, 150, 34.2, 3280, 185, 37.8, 4050, 240, 42.4, 5250, 300, 46.6, 6500) },
            { 3, T(1.5, 9.3, 120, 2.5, 10.2, 160, 4, 11.6, 220, 6, 12.8, 290, 10, 14.7, 420, 16,
                   16.7, 600, 25, 20.0, 900, 35, 21.0, 1130, 50, 24.2, 1480, 70, 27.6, 2050, 95,
                   31.4, 2800, 120, 34.6, 3470, 150, 38.4, 4300, 185, 42.6, 5330, 240, 47.8, 6930, 300, 52.4, 8600) },
            { 4, T(1.5, 10.8, 150, 2.5, 11.8, 200, 4, 13.4, 280, 6, 14.6, 360, 10, 16.8, 520, 16,
                   19.0, 750, 25, 22.8, 1130, 35, 23.4, 1400, 50, 26.8, 1850, 70, 30.6, 2550, 95,
                   35.0, 3500, 120, 38.5, 4350, 150, 42.6, 5400, 185, 47.2, 6700, 240, 53.0, 8700, 300, 58.0, 10800) },
            { 5, T(1.5, 11.8, 180, 2.5, 12.9, 240, 4, 14.8, 340, 6, 16.2, 450, 10, 18.7, 650, 16,
                   21.2, 940, 25, 25.6, 1420) }
        };

        /// <summary>
        /// Flat twin and earth: overall width (mm) and mass (kg/km), and the thickness (mm).
        /// </summary>
        private static readonly Table FlatTwinEarthWidth = T(
            1, 7.1, 72, 1.5, 8.0, 93, 2.5, 9.6, 135, 4, 11.0, 195, 6, 12.4, 265, 10, 15.2, 420, 16, 17.6, 620);
        /// <summary>
        /// The second column is all zero; Apply reads only the first column, the thickness.
        /// </summary>
        private static readonly Table FlatTwinEarthThickness = T(
            1, 4.1, 0, 1.5, 4.4, 0, 2.5, 5.1, 0, 4, 5.7, 0, 6, 6.2, 0, 10, 7.6, 0, 16, 8.8, 0);

        /// <summary>
        /// Covers 2 to 4 cores up to 4 mm² only.
        /// </summary>
        private static readonly Dictionary<int, Table> FireResistant = new Dictionary<int, Table>
        {
            { 2, T(1, 6.8, 60, 1.5, 7.3, 75, 2.5, 8.1, 100, 4, 9.4, 150) },
            { 3, T(1, 7.2, 70, 1.5, 7.7, 90, 2.5, 8.6, 125, 4, 10.0, 190) },
            { 4, T(1, 7.8, 85, 1.5, 8.3, 110, 2.5, 9.4, 155, 4, 10.9, 235) }
        };

        /// <summary>
        /// Indexed by core count; entry 0 is 0 and entry 1 is 1.0.
        /// </summary>
        private static readonly double[] LayUp =
        {
            0, 1.00, 2.0000, 2.1547, 2.4142, 2.7013, 3.0000, 3.0000, 3.3048, 3.6131, 3.8130, 3.9238, 4.0296
        };

        private const double CopperDensity = 8.89;   // kg/dm3
        private const double AluminiumDensity = 2.70; // kg/dm3
    }
}
