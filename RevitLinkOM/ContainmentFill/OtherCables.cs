/*
 * Describes how a trunking or tray's width is split into compartments, which hold cables that
 * ElectricalOM does not schedule, and turns that split into positions, text and drawn cables.
 * Compartment lists come from a saved settings string, a preset file or the built-in presets, and
 * Read passes each one through Normalise so that exactly one compartment carries the circuits.
 * Place must run before Lay, because Lay reads the Left, Right and Placed values that Place
 * writes. Write and Read convert a list to and from one line of text, and ContainmentServices
 * merges the compartments' services with the element's service type parameter.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using Autodesk.Revit.DB;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>
    /// Cables that ElectricalOM does not schedule.
    /// </summary>
    public class OtherCable
    {
        public string Name = "";
        /// <summary>
        /// Diameter is in millimetres, as SeparatorText and the sizes in the catalogue show.
        /// </summary>
        public double Diameter;            // mm
        public double Weight;
        public int Count;

        /// <summary>
        /// Cross-section area of all Count cables taken as circles; for example, 10 × Cat6 at Ø6.2
        /// gives 10 × π × 6.2² / 4 ≈ 301.9 mm².
        /// </summary>
        public double TotalArea => Count * Math.PI * Diameter * Diameter / 4.0;
        public double TotalWeight => Count * Weight;

        /// <summary>
        /// A shallow copy is enough here, because every field is a number or an immutable string.
        /// </summary>
        public OtherCable Copy() => (OtherCable)MemberwiseClone();

        /// <summary>
        /// Gives text such as "2 × Cat6 U/UTP (Ø6.2)"; a diameter of 6.0 prints as "Ø6". Cables
        /// with a blank name are called "cable".
        /// </summary>
        public override string ToString()
            => Count + " \u00d7 " + (Name.Length > 0 ? Name : "cable")
                     + " (Ø" + Diameter.ToString("0.#", CultureInfo.InvariantCulture) + ")";
    }

    /// <summary>
    /// One sub-section of a trunking's width.
    /// </summary>
    public class Compartment
    {
        /// <summary>
        /// Widths in millimetres. DefaultSpace is used by the space preset, and DefaultDivider is
        /// the starting SeparatorWidth.
        /// </summary>
        public const double DefaultSpace = 50, DefaultWidth = 100, DefaultDivider = 2;

        /// <summary>What runs in this compartment: a service such as "Power" or "Fire alarm + Data".</summary>
        public string Services = "";

        /// <summary>Holds the ElectricalOM circuits.</summary>
        public bool Power;

        /// <summary>The compartment's width; zero or less takes the rest of the trunking.</summary>
        public double Width;

        /// <summary>
        /// Normalise empties this list on the power compartment, and Read keeps only cables whose
        /// diameter and count are above zero.
        /// </summary>
        public List<OtherCable> Cables = new List<OtherCable>();

        /// <summary>The divider or the space between this compartment and the one before it.</summary>
        public SeparatorKind Separator = SeparatorKind.Divider;
        /// <summary>
        /// Place and Summary ignore this value on the first compartment, because nothing comes
        /// before it.
        /// </summary>
        public double SeparatorWidth = DefaultDivider;

        /// <summary>Placed by CompartmentPlan.Place; zero until then.</summary>
        public double Left, Right;

        public double Used;
        public double Need;
        public double FillPercent;
        public FillStatus Status;
        public bool HasContents;

        /// <summary>Takes whatever width the others do not take.</summary>
        public bool Rest => Width <= 0;

        /// <summary>A compartment that is not power and holds no cables: space kept for later.</summary>
        public bool Reserved => !Power && Cables.Count == 0;

        /// <summary>
        /// The width Place gave the compartment. For a rest compartment this is its share of the
        /// free width, not Width.
        /// </summary>
        public double Placed => Right - Left;

        /// <summary>What this compartment is called, and what it is there for.</summary>
        public string Label => Services.Trim().Length > 0 ? Services.Trim()
                             : Power ? "Power" : "Other services";

        /// <summary>"ElectricalOM circuits (192)" or "2 × Cat6 U/UTP (Ø6.2)".</summary>
        public string Holds(int circuits)
        {
            // The power compartment reports the circuit count it is given, because its own Cables
            // list is kept empty.
            if (Power) return "ElectricalOM circuits (" + circuits + ")";
            if (Cables.Count == 0) return "Space kept free";
            return string.Join(" + ", Cables.Select(c => c.ToString()));
        }

        public string SeparatorText
            => (Separator == SeparatorKind.Space ? "space " : "divider ") + Num(SeparatorWidth) + " mm";

        /// <summary>
        /// The list is replaced after MemberwiseClone so the copy does not share its Cables list
        /// with the original; the cables themselves are copied too.
        /// </summary>
        public Compartment Copy()
        {
            var c = (Compartment)MemberwiseClone();
            c.Cables = Cables.Select(x => x.Copy()).ToList();
            return c;
        }

        private static string Num(double v) => v.ToString("0.#", CultureInfo.InvariantCulture);
    }

    /// <summary>
    /// Building a trunking: a power compartment and containers for other kinds of cable, sharing
    /// one width. Nothing here touches Revit.
    /// </summary>
    public static class CompartmentPlan
    {
        /// <summary>
        /// Tolerance for width comparisons, so floating-point rounding does not raise a width
        /// message or push a cable to the side.
        /// </summary>
        private const double Eps = 1e-6;

        /// <summary>Showing more cables than this slows the drawing for no gain.</summary>
        private const int MostDrawn = 600;

        /// <summary>
        /// Deep copy of each compartment, through Compartment.Copy.
        /// </summary>
        public static List<Compartment> Copy(IEnumerable<Compartment> list)
            => list.Select(c => c.Copy()).ToList();

        /// <summary>
        /// Exactly one compartment is power and it holds no other cables; a lone power
        /// compartment taking the whole width means no compartments.
        /// </summary>
        public static void Normalise(List<Compartment> list)
        {
            if (list.Count == 0) return;
            // Picks the power compartment in this order: the first one flagged Power, then the
            // first one with no cables, then the first in the list. For [Data (cables), Fire alarm
            // (empty)], Fire alarm becomes power.
            var power = list.FirstOrDefault(c => c.Power)
                     ?? list.FirstOrDefault(c => c.Cables.Count == 0)
                     ?? list[0];
            // Clears the flag on every other compartment, so a list with two flagged compartments
            // ends with one.
            foreach (var c in list) c.Power = ReferenceEquals(c, power);
            // If the fallback chose list[0] and it held cables, those cables are dropped here.
            power.Cables.Clear();

            // A single power compartment that takes the rest of the width is the same as having no
            // compartments.
            if (list.Count == 1 && power.Rest) list.Clear();   // all power: leave Compartments empty
        }

        /// <summary>
        /// Fills Left and Right for every compartment, sharing what is left of the width among
        /// those that take the rest. Returns a message when the widths do not add up.
        /// </summary>
        public static string Place(List<Compartment> list, double total)
        {
            // Example: a 300 mm trunking with Power (rest), Fire alarm 100 and Data 150, all with
            // 2 mm dividers. fixedWidth is 250, separators is 4 (the first compartment is
            // skipped), free is 46, and the rest compartment gets 46.
            double fixedWidth = list.Where(c => !c.Rest).Sum(c => c.Width);
            double separators = list.Skip(1).Sum(c => Math.Max(0, c.SeparatorWidth));
            int open = list.Count(c => c.Rest);
            double free = Math.Max(0, total - fixedWidth - separators);
            double rest = open > 0 ? free / open : 0;

            // Continuing the example: Power runs 0–46, Fire alarm 48–148 and Data 150–300. A
            // negative separator counts as zero.
            double x = 0;
            for (int i = 0; i < list.Count; i++)
            {
                var c = list[i];
                if (i > 0) x += Math.Max(0, c.SeparatorWidth);
                c.Left = x;
                x += c.Rest ? rest : c.Width;
                c.Right = x;
            }

            // Positions are filled in even when a message is returned. If the widths overflow,
            // free is clamped to zero and any rest compartments get no width.
            double used = fixedWidth + separators;
            if (used > total + Eps)
                return "the compartments and separators take " + Num(used) + " mm of the "
                     + Num(total) + " mm width";
            // With no rest compartment, the fixed widths must fill the whole width. Otherwise the
            // gap is reported.
            if (open == 0 && used < total - Eps)
                return "the compartments and separators take " + Num(used) + " mm of the "
                     + Num(total) + " mm width; " + Num(total - used) + " mm is left over";
            if (open > 0 && rest <= Eps)
                return "nothing is left for the compartment taking the rest of the width";
            return null;
        }

        /// <summary>"Power | Fire alarm 100 | Data 150" or "Power  ‹50›  Other services 100".</summary>
        public static string Summary(IList<Compartment> list)
        {
            if (list == null || list.Count == 0) return "";
            var s = new StringBuilder();
            for (int i = 0; i < list.Count; i++)
            {
                var c = list[i];
                if (i > 0)
                    s.Append(c.Separator == SeparatorKind.Space ? "  \u2039" + Num(c.SeparatorWidth) + "\u203a  " : " | ");
                s.Append(c.Label);
                if (!c.Rest) s.Append(" " + Num(c.Width));
            }
            return s.ToString();
        }

        /// <summary>A compartment mixing two services offers both.</summary>
        public static IEnumerable<string> Services(IEnumerable<Compartment> list)
            => list.SelectMany(c => SplitServices(c.Label));

        /// <summary>
        /// "Fire alarm + Data" gives "Fire alarm" and "Data". Services works from Label, so an
        /// unnamed power compartment still offers "Power".
        /// </summary>
        public static IEnumerable<string> SplitServices(string text)
            => (text ?? "").Split(new[] { ';', ',', '+', '|', '/' }, StringSplitOptions.RemoveEmptyEntries)
                           .Select(s => s.Trim()).Where(s => s.Length > 0);

        // ------------------------------------------------------------------ text form

        /// <summary>label,power,width,sepType,sepWidth,n:d:w:count+n:d:w:count</summary>
        public static string Write(IList<Compartment> list)
        {
            // Compartments are joined by "|", fields by ",", cables by "+" and cable fields by
            // ":". EscapeDataString encodes these characters, and ";", inside names. Num always
            // writes "." as the decimal point. A rest power compartment is written as
            // "Power,1,0,D,2,".
            return string.Join("|", list.Select(c => string.Join(",", new[]
            {
                Uri.EscapeDataString(c.Services ?? ""),
                c.Power ? "1" : "0",
                Num(c.Width),
                c.Separator == SeparatorKind.Space ? "S" : "D",
                Num(c.SeparatorWidth),
                string.Join("+", c.Cables.Select(x => Uri.EscapeDataString(x.Name ?? "") + ":"
                    + Num(x.Diameter) + ":" + Num(x.Weight) + ":" + x.Count)),
            })));
        }

        public static List<Compartment> Read(string text)
        {
            var list = new List<Compartment>();
            foreach (var part in (text ?? "").Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var f = part.Split(',');
                // A part with fewer than the five compartment fields is skipped, not reported.
                if (f.Length < 5) continue;

                // Negative widths are clamped to zero, which makes that compartment a rest
                // compartment.
                var c = new Compartment
                {
                    Services = Unescape(f[0]),
                    Power = f[1] == "1",
                    Width = Math.Max(0, Parse(f[2])),
                    Separator = f[3] == "S" ? SeparatorKind.Space : SeparatorKind.Divider,
                    SeparatorWidth = Math.Max(0, Parse(f[4])),
                };
                // The sixth field, holding the cables, is optional.
                if (f.Length > 5)
                    foreach (var item in f[5].Split(new[] { '+' }, StringSplitOptions.RemoveEmptyEntries))
                    {
                        var p = item.Split(':');
                        if (p.Length < 4) continue;
                        int count;
                        // A count that does not parse stays at zero, so that cable is dropped at
                        // the check below.
                        int.TryParse(p[3], NumberStyles.Integer, CultureInfo.InvariantCulture, out count);
                        var cable = new OtherCable
                        {
                            Name = Unescape(p[0]),
                            Diameter = Parse(p[1]),
                            Weight = Parse(p[2]),
                            Count = count,
                        };
                        if (cable.Diameter > 0 && cable.Count > 0) c.Cables.Add(cable);
                    }
                list.Add(c);
            }
            // Loaded lists follow the one-power rule. A lone rest power compartment comes back as
            // an empty list.
            Normalise(list);
            return list;
        }

        /// <summary>The compartments part of a saved containment.</summary>
        public static List<Compartment> FromSettings(string settings)
        {
            // Settings have the form "key=value;…". Splitting on the first "=" only keeps any "="
            // in the value. Escaping means the compartments value holds no ";". The first
            // "compartments" key wins, and with none the result is an empty list.
            foreach (var part in (settings ?? "").Split(';'))
            {
                var kv = part.Split(new[] { '=' }, 2);
                if (kv.Length == 2 && kv[0].Trim().Equals("compartments", StringComparison.OrdinalIgnoreCase))
                    return Read(kv[1].Trim());
            }
            return new List<Compartment>();
        }

        private static string Unescape(string s)
        {
            // If unescaping throws, the raw text is used, so one bad name does not lose the whole
            // list.
            try { return Uri.UnescapeDataString(s ?? ""); } catch (UriFormatException) { return s ?? ""; }
        }

        private static double Parse(string s)
        {
            double d;
            return double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out d) ? d : 0;
        }

        /// <summary>
        /// Two decimals for saved text and messages; Compartment.Num shows one.
        /// </summary>
        private static string Num(double v) => v.ToString("0.##", CultureInfo.InvariantCulture);

        // ------------------------------------------------------------------ cables in the way

        /// <summary>
        /// Lays out a trunking's or tray's cables. The power compartment gets the circuits' cables;
        /// every other compartment gets its own cables, biggest first, in rows. Whatever does not
        /// fit is set in one row beside the trunking.
        /// </summary>
        public static SectionLayout Lay(ContainmentItem item)
        {
            // Only trunking is packed; a tray is laid out with the item's spacing instead.
            bool trunking = item.Method == FillMethod.Trunking;
            var layout = new SectionLayout
            {
                Spacing = item.Spacing,
                Packed = trunking,
                Width = item.Width,
                Height = item.Height,
                Compartments = item.Compartments,
            };
            var power = item.Compartments.FirstOrDefault(c => c.Power);
            var side = new List<PlacedCable>();

            // The power compartment keeps its own cable sizes.
            if (power != null && item.SectionCircuits.Count > 0)
            {
                // Trunking circuits are packed into the power compartment's placed width, with a
                // floor of 1 mm. Tray circuits are laid out with spacing and no compartment width.
                var l = trunking
                    ? SectionBuilder.Trunking(item.SectionCircuits, Math.Max(1, power.Placed), item.Height)
                    : SectionBuilder.Tray(item.SectionCircuits, item.Spacing);

                foreach (var c in l.Cables)
                {
                    // Adds the compartment's left edge so positions line up with Place's
                    // coordinates.
                    c.X += power.Left;
                    // A cable goes beside the trunking if the builder marked it outside, if it
                    // passes the compartment's right edge, or, when a height is set, if it passes
                    // the top.
                    if (c.Outside || c.X + c.Diameter / 2 > power.Right + Eps
                        || (item.Height > 0 && c.Y + c.Diameter / 2 > item.Height + Eps))
                        side.Add(c);
                    else
                        layout.Cables.Add(c);
                }
            }

            // Every other compartment takes its own cables, biggest first; what does not fit
            // goes to the side.
            foreach (var comp in item.Compartments.Where(c => !c.Power && c.Cables.Count > 0))
                Shelve(layout, side, comp, item.Height);

            // Beside the trunking, in one row along its floor, after a gap of at least 5 mm.
            double tall = Math.Max(item.Width, item.Compartments.Max(c => c.Right))
                          + Math.Max(5, side.Count == 0 ? 0 : side.Min(c => c.Diameter));
            // Side cables sit in one row on the floor, each touching the one before.
            foreach (var c in side)
            {
                c.Outside = true;
                c.X = tall + c.Diameter / 2;
                c.Y = c.Diameter / 2;
                tall += c.Diameter;
                layout.Cables.Add(c);
            }
            return layout;
        }

        private static void Shelve(SectionLayout layout, List<PlacedCable> beside,
                                   Compartment comp, double height)
        {
            // Each cable type is repeated once per cable, biggest first. The total is capped at
            // MostDrawn, so beyond 600 cables the smallest are not drawn.
            var cables = comp.Cables.OrderByDescending(c => c.Diameter)
                            .SelectMany(c => Enumerable.Repeat(c, Math.Max(0, c.Count)))
                            .Take(MostDrawn).ToList();

            double x = comp.Left, y = 0, rowH = 0;
            foreach (var c in cables)
            {
                double d = c.Diameter;
                // Wraps when the next cable would overrun the right edge, except at the start of a
                // row. A cable wider than the compartment is still placed there and then sent
                // beside below.
                if (x + d > comp.Right + Eps && x > comp.Left + Eps)   // wrap inside the compartment
                {
                    x = comp.Left;
                    // Rows are sorted biggest first, so the row height is the first cable's
                    // diameter. Example: in a 100 mm compartment, 16 × Ø6.2 fill 99.2 mm and the
                    // 17th starts a row 6.2 mm up.
                    y += rowH;
                    rowH = 0;
                }

                var pc = new PlacedCable
                {
                    Other = c,
                    Service = comp.Label,
                    Role = "Line",
                    Cores = 1,
                    Diameter = d,
                    X = x + d / 2,
                    Y = y + d / 2,
                };
                // x still advances for a cable sent beside, so the next cable is placed after it.
                if (x + d > comp.Right + Eps || (height > 0 && y + d > height + Eps)) beside.Add(pc);
                else layout.Cables.Add(pc);

                x += d;
                rowH = Math.Max(rowH, d);
            }
        }

        // ------------------------------------------------------------------ starting points

        public class Preset
        {
            public string Name;
            public List<Compartment> Compartments;
            /// <summary>
            /// True for presets read from the preset file, false for the built-in ones.
            /// </summary>
            public bool Saved;
            public override string ToString() => Name;
        }

        /// <summary>
        /// Built-in presets come first, then saved ones. The built-ins are new objects on every
        /// call, so a caller can change them.
        /// </summary>
        public static List<Preset> Presets()
        {
            var list = new List<Preset>
            {
                new Preset { Name = "No compartments: all power", Compartments = new List<Compartment>() },
                new Preset { Name = "Power | Fire alarm | Data", Compartments = new List<Compartment> {
                    new Compartment { Services = "Power", Power = true },
                    new Compartment { Services = "Fire alarm", Width = 100 },
                    new Compartment { Services = "Data", Width = 150 } } },
                new Preset { Name = "Power | Fire alarm + Data", Compartments = new List<Compartment> {
                    new Compartment { Services = "Power", Power = true },
                    new Compartment { Services = "Fire alarm + Data", Width = 150 } } },
                new Preset { Name = "Power  ‹space›  Other services", Compartments = new List<Compartment> {
                    new Compartment { Services = "Power", Power = true },
                    new Compartment { Services = "Other services", Width = 100, Separator = SeparatorKind.Space, SeparatorWidth = Compartment.DefaultSpace } } },
            };
            list.AddRange(SavedPresets());
            return list;
        }

        /// <summary>
        /// One preset file per Windows user, in the roaming application data folder.
        /// </summary>
        private static string PresetFile
            => Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                            "ElectricalOM", "Containment compartments.txt");

        /// <summary>
        /// Any failure reading the file leaves only the built-in presets, so the choice can still
        /// be offered.
        /// </summary>
        private static List<Preset> SavedPresets()
        {
            try
            {
                return ReadPresetFile();
            }
            catch (Exception) { }
            return new List<Preset>();
        }

        private static List<Preset> ReadPresetFile()
        {
            var list = new List<Preset>();
            if (!File.Exists(PresetFile)) return list;
            foreach (var line in File.ReadAllLines(PresetFile, Encoding.UTF8))
            {
                // Each line is a name, a tab, then the Write text. Lines with no tab or an empty
                // name are skipped.
                int tab = line.IndexOf('\t');
                if (tab <= 0) continue;
                list.Add(new Preset { Name = line.Substring(0, tab), Compartments = Read(line.Substring(tab + 1)), Saved = true });
            }
            return list;
        }

        public static void SavePreset(string name, IList<Compartment> compartments)
        {
            // Removes any preset with the same name, ignoring case, so saving replaces it. Null
            // compartments removes that preset and adds nothing.
            var list = ReadPresetFile().Where(p => !p.Name.Equals(name, StringComparison.OrdinalIgnoreCase)).ToList();
            if (compartments != null)
                list.Add(new Preset { Name = name, Compartments = Copy(compartments), Saved = true });
            Directory.CreateDirectory(Path.GetDirectoryName(PresetFile));
            // Tabs in the name are replaced so the first tab stays the separator. The file is
            // written as UTF-8 with a byte-order mark.
            File.WriteAllLines(PresetFile,
                list.Select(p => p.Name.Replace("\t", " ") + "\t" + Write(p.Compartments)), new UTF8Encoding(true));
        }
    }

    /// <summary>
    /// Conversion data for cables ElectricalOM does not schedule: typical manufacturer values.
    /// They are editable, because one supplier's cable differs from another's.
    /// </summary>
    public static class OtherCableCatalogue
    {
        public const string Source = "typical catalogue values; check against the manufacturer's data";

        /// <summary>
        /// Default data for cable types. Count is left at zero here, and Find returns these shared
        /// objects themselves, not copies.
        /// </summary>
        public static readonly OtherCable[] Cables =
        {
            new OtherCable { Name = "Cat5e U/UTP",              Diameter = 5.2, Weight = 30 },
            new OtherCable { Name = "Cat6 U/UTP",               Diameter = 6.2, Weight = 42 },
            new OtherCable { Name = "Cat6A U/UTP",              Diameter = 7.6, Weight = 55 },
            new OtherCable { Name = "Cat6A F/FTP",              Diameter = 7.3, Weight = 62 },
            new OtherCable { Name = "Fibre 12-core",            Diameter = 6.0, Weight = 35 },
            new OtherCable { Name = "Fibre 24-core",            Diameter = 8.0, Weight = 60 },
            new OtherCable { Name = "Coax RG6",                 Diameter = 6.9, Weight = 52 },
            new OtherCable { Name = "Telephone 4-pair CW1308",  Diameter = 5.5, Weight = 35 },
            new OtherCable { Name = "FP200-type 2C 1.5 mm²",    Diameter = 7.3, Weight = 75 },
            new OtherCable { Name = "FP200-type 3C 1.5 mm²",    Diameter = 7.7, Weight = 90 },
            new OtherCable { Name = "FP200-type 4C 1.5 mm²",    Diameter = 8.3, Weight = 110 },
            new OtherCable { Name = "FP200-type 2C 2.5 mm²",    Diameter = 8.1, Weight = 100 },
            new OtherCable { Name = "Alarm 4-core 7/0.2",       Diameter = 4.2, Weight = 22 },
            new OtherCable { Name = "Alarm 6-core 7/0.2",       Diameter = 4.7, Weight = 28 },
            new OtherCable { Name = "Alarm 8-core 7/0.2",       Diameter = 5.1, Weight = 33 },
            new OtherCable { Name = "BMS 1-pair screened",      Diameter = 5.0, Weight = 35 },
            new OtherCable { Name = "BMS 2-pair screened",      Diameter = 6.5, Weight = 50 },
            new OtherCable { Name = "Speaker 2 × 1.5 mm²",      Diameter = 7.5, Weight = 65 },
        };

        public static readonly string[] Services =
        {
            "Power", "Lighting", "Fire alarm", "Emergency lighting", "Data", "Voice", "Security",
            "Access control", "CCTV", "BMS", "AV", "Nurse call", "Other services",
        };

        /// <summary>
        /// Matches the trimmed name, ignoring case. It returns null when nothing matches.
        /// </summary>
        public static OtherCable Find(string name)
            => Cables.FirstOrDefault(c => c.Name.Equals((name ?? "").Trim(), StringComparison.OrdinalIgnoreCase));
    }

    /// <summary>
    /// What a containment carries: the compartments' services, then those in its service type
    /// parameter.
    /// </summary>
    public static class ContainmentServices
    {
        public const string None = "(no service type)";

        /// <summary>
        /// Reads the compartment services first, then the parameter's. Duplicates are removed
        /// ignoring case, and the first spelling is kept.
        /// </summary>
        public static List<string> Of(Element e)
        {
            var list = new List<string>();
            try
            {
                // A failure reading the stored settings is ignored, so the parameter's services
                // are still read.
                List<ElementId> ids, remove; string settings;
                ContainmentCircuitStore.Read(e, out ids, out remove, out settings);
                list.AddRange(CompartmentPlan.Services(CompartmentPlan.FromSettings(settings)));
            }
            catch (Exception) { }

            var p = e.get_Parameter(BuiltInParameter.RBS_REFERENCE_OTHER_DESCRIPTION);
            if (p != null && p.StorageType == StorageType.String)
                list.AddRange(CompartmentPlan.SplitServices(p.AsString()));

            return list.Distinct(StringComparer.OrdinalIgnoreCase).ToList();
        }

        /// <summary>
        /// Writes the containment's service type parameter from its compartments' services,
        /// each named once.
        /// </summary>
        public static bool WriteServiceType(Element e, IEnumerable<Compartment> compartments)
        {
            var p = e.get_Parameter(BuiltInParameter.RBS_REFERENCE_OTHER_DESCRIPTION);
            // Returns false without writing when the element has no writable text service type
            // parameter.
            if (p == null || p.IsReadOnly || p.StorageType != StorageType.String) return false;
            // Services are joined with "; ", which SplitServices splits back apart. Revit requires
            // an open transaction for Set.
            var value = string.Join("; ", CompartmentPlan.Services(compartments)
                                                        .Distinct(StringComparer.OrdinalIgnoreCase));
            return p.Set(value);
        }
    }
}
