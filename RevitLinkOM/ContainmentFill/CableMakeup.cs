using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using Autodesk.Revit.DB;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>
    /// What is in a circuit, and how that becomes the cables that will actually be installed.
    /// </summary>
    public static class CableMakeup
    {
        /// <summary>
        /// The makeup string first; the separate size parameters are used only when there is no
        /// makeup to read.
        /// </summary>
        public static List<CableGroup> Read(string makeup, string csa, string cores, string parallel,
                                            CableKind kind, List<string> notes, out string problem)
        {
            // problem stays null whenever groups are returned; it is set only on the null return.
            problem = null;

            List<CableGroup> groups = null;
            // A lone "-" is not parsed as a makeup, so it falls to the size parameters and,
            // failing those, is reported as having no cable.
            if (!string.IsNullOrWhiteSpace(makeup) && makeup.Trim() != "-")
                groups = Parse(makeup, notes);

            // Parse returns null when the first part is not understood, which lets the separate
            // size parameters stand in.
            if (groups == null)
                groups = FromSizes(csa, cores, parallel);

            if (groups == null || groups.Count == 0)
            {
                // Saying why beats "not understood" when there is no makeup to understand, and
                // beats suggesting a change when what is there is already fine.
                bool blank = string.IsNullOrWhiteSpace(makeup);
                if (!blank && makeup.Trim() == "-")
                    problem = "no cable: a busbar or a circuit drawn without conductors";
                else if (!blank)
                    problem = "cable makeup not understood: " + makeup;
                else if (!string.IsNullOrWhiteSpace(csa))
                    problem = "no [eom] Cable makeup, and the other parameters do not say how many "
                            + "single-core cables there are";
                else
                    problem = "no ElectricalOM cable data on the circuit";
                return null;
            }

            // Catalogue data is applied only after the groups are settled, so every returned group
            // has it.
            foreach (var g in groups) CableCatalogue.Apply(g, kind, notes);
            return groups;
        }

        /// <summary>
        /// Reads the makeup. "2x1C x 185" is two single-core cables; "/ 2x1C x 70 N"
        /// is two neutrals; "2x3.5C x 2.5" is three-and-a-half cores, which is four wires.
        /// </summary>
        public static List<CableGroup> Parse(string makeup, List<string> notes)
        {
            // A line break counts as a new part, the same as " + ", so a makeup split over lines
            // reads like one joined by plus signs.
            var parts = makeup.Replace("\r", " ").Replace("\n", " + ")
                              .Split(new[] { " + " }, StringSplitOptions.RemoveEmptyEntries);
            if (parts.Length == 0) return null;

            var head = Main.Match(parts[0]);
            if (!head.Success) return null;

            var multiplier = Multipliers(head.Groups["mult"].Value);
            double cores = Number(head.Groups["cores"].Value);
            double csa = Number(head.Groups["csa"].Value);
            if (cores <= 0 || csa <= 0) return null;

            // Fractional cores round up: 3.5 cores becomes 4 wires.
            int coreCount = (int)Math.Ceiling(cores);
            if (head.Groups["te"].Success) coreCount++;        // "3C+E" has an earth cable added

            var groups = new List<CableGroup>();
            var rest = head.Groups["rest"].Value;

            if (coreCount == 1)
            {
                // Single-core cables come in sets of identical cables; a neutral may follow.
                int runs = multiplier.Count > 0 ? multiplier[multiplier.Count - 1] : 1;
                // The last multiplier is the cables per set and the ones before it multiply into
                // the parallel sets: "2x4x1C x 185" gives 2 sets of 4, so 8 cables.
                int parallelSets = Product(multiplier.Take(Math.Max(0, multiplier.Count - 1)));

                var neutral = ReducedNeutral.Match(rest);
                var separateNeutral = SeparateNeutral.Match(rest);

                // A separate neutral is checked first because "/ 2x1C x 70 N" would also satisfy
                // the looser reduced-neutral pattern.
                if (separateNeutral.Success)
                {
                    groups.Add(new CableGroup { Count = parallelSets * runs, Runs = parallelSets,
                        Cores = 1, Csa = csa, Role = "Line" });
                    groups.Add(new CableGroup {
                        Count = separateNeutral.Groups["n"].Success
                                ? int.Parse(separateNeutral.Groups["n"].Value) : 1,
                        Cores = 1, Csa = Number(separateNeutral.Groups["csa"].Value), Role = "Neutral" });
                }
                else if (neutral.Success && runs > 1)
                {
                    // reduced neutral, e.g. 4x1C x 185 /70N: one cable of each set is a smaller neutral
                    groups.Add(new CableGroup { Count = parallelSets * (runs - 1), Runs = parallelSets,
                        Cores = 1, Csa = csa, Role = "Line" });
                    // One neutral per parallel set: "2x4x1C x 185 /70N" gives 6 line cables of 185
                    // and 2 neutrals of 70.
                    groups.Add(new CableGroup { Count = parallelSets,
                        Cores = 1, Csa = Number(neutral.Groups["csa"].Value), Role = "Neutral" });
                }
                else
                {
                    // A single-core makeup whose rest is neither kind of neutral is kept whole;
                    // nothing in the rest is noted.
                    groups.Add(new CableGroup { Count = parallelSets * runs, Runs = parallelSets,
                        Cores = 1, Csa = csa, Role = "Line" });
                }
            }
            else
            {
                // Multicore: the surrounding copies are the "parallel runs"; all cores are one cable.
                int runs = Product(multiplier);
                // Every multiplier counts as a parallel run: "2x4C x 240" is 2 four-core cables.
                groups.Add(new CableGroup { Count = runs, Runs = runs, Cores = coreCount,
                    Csa = csa, Role = "Line" });

                var separateNeutral = SeparateNeutral.Match(rest);
                if (separateNeutral.Success)
                    groups.Add(new CableGroup {
                        Count = separateNeutral.Groups["n"].Success
                                ? int.Parse(separateNeutral.Groups["n"].Value) : 1,
                        Cores = 1, Csa = Number(separateNeutral.Groups["csa"].Value), Role = "Neutral" });
            }

            // The parts after the first are separate earth cables; anything else there is noted
            // as left out.
            for (int i = 1; i < parts.Length; i++)
            {
                // A later part must be whole earth text such as "2x95mm² E"; the pattern is
                // anchored at both ends.
                var cpc = SeparateCpc.Match(parts[i]);
                if (cpc.Success)
                {
                    groups.Add(new CableGroup { Count = Product(Multipliers(cpc.Groups["mult"].Value)),
                        Cores = 1, Csa = Number(cpc.Groups["csa"].Value), Role = "CPC" });
                    continue;
                }
                // Parts that name a core or cable in words are dropped without a note; any other
                // unread part is noted.
                if (parts[i].IndexOf("core", StringComparison.OrdinalIgnoreCase) < 0
                    && parts[i].IndexOf("καλώδιο", StringComparison.OrdinalIgnoreCase) < 0)
                    notes.Add("part of the makeup left out: \"" + parts[i].Trim() + "\"");
            }

            // A multiplier of zero can yield empty groups; they are removed here.
            return groups.Where(g => g.Count > 0).ToList();
        }

        /// <summary>
        /// One group from the three separate parameters, for a circuit with no conductor makeup:
        /// e.g. "240" mm², 4 cores, 2 parallel runs.
        /// </summary>
        private static List<CableGroup> FromSizes(string csaText, string coresText, string parallelText)
        {
            double csa = Number(csaText);
            // A trailing "C" is stripped so "4C" and "4" read alike.
            var coreText = (coresText ?? "").TrimEnd('C', 'c');
            int cores = (int)Math.Ceiling(Number(coreText));
            int runs = Math.Max(1, (int)Number(parallelText));
            // Fewer than two cores returns null, because single-core cables can't be counted from
            // these parameters; Read then reports that.
            if (csa <= 0 || cores < 2) return null;
            return new List<CableGroup>
            {
                new CableGroup { Count = runs, Runs = runs, Cores = cores, Csa = csa, Role = "Line" },
            };
        }

        private static List<int> Multipliers(string text)
            => Regex.Matches(text ?? "", @"\d+").Cast<Match>().Select(x => int.Parse(x.Value)).ToList();

        /// <summary>
        /// An empty list gives 1, so a makeup with no multipliers means one cable or one set.
        /// </summary>
        private static int Product(IEnumerable<int> values)
        {
            int p = 1;
            foreach (int v in values) p *= v;
            return p;
        }

        private static double Number(string text)
        {
            if (string.IsNullOrWhiteSpace(text)) return 0;
            // A comma is read as a decimal point and only the first number counts: "2,5 mm²" gives
            // 2.5, and text with no digits gives 0.
            var m = Regex.Match(text.Replace(',', '.'), @"\d+(?:\.\d+)?");
            double v;
            return m.Success && double.TryParse(m.Value, NumberStyles.Float, CultureInfo.InvariantCulture, out v)
                ? v : 0;
        }

        /// <summary>
        /// The "x" between cores and size is optional, so "4C240" and "4C x 240" both match; the
        /// outer multipliers need their "x".
        /// </summary>
        private static readonly Regex Main = new Regex(
            @"^\s*(?<mult>(?:\d+\s*x\s*)*)(?<cores>\d+(?:\.\d+)?)\s*C(?<te>\s*\+\s*E)?\s*x?\s*" +
            @"(?<csa>\d+(?:[.,]\d+)?)\s*(?<rest>.*)$", RegexOptions.IgnoreCase);

        private static readonly Regex SeparateNeutral = new Regex(
            @"^\s*/\s*(?:(?<n>\d+)\s*x\s*)?1\s*C\s*x\s*(?<csa>\d+(?:[.,]\d+)?)\s*N", RegexOptions.IgnoreCase);

        private static readonly Regex ReducedNeutral = new Regex(
            @"^\s*/\s*(?<csa>\d+(?:[.,]\d+)?)\s*N", RegexOptions.IgnoreCase);

        private static readonly Regex SeparateCpc = new Regex(
            @"^\s*(?<mult>(?:\d+\s*x\s*)*)(?<csa>\d+(?:[.,]\d+)?)\s*mm²?\s*E\s*$", RegexOptions.IgnoreCase);
    }
}
