/*
 * Works out how full each straight cable tray, trunking run and conduit is, and stores the results
 * back on the elements. A session turns each chosen element into a ContainmentItem with its axis
 * and cross-section. Load then samples every circuit's wiring path to find the circuits running
 * inside each item, merges in the circuits and compartment settings kept on the element, and
 * calculates each item's fill, required size, recommended size and status. WriteParameters,
 * SaveKept and ExportCsv then read those results and write them as shared parameters, as kept
 * choices or as CSV rows. The session caches one CircuitCables per electrical system and shares it
 * between items, so numbering and comparisons see the same object.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;

using static UtilBrowser;
using static RevitLinkOM.ContainmentFill.ContainmentItem;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>Everything the Calculate tab works with: the straight containment with its circuits, fills and sizes.</summary>
    public class ContainmentFillSession
    {
        /// <summary>
        /// Revit lengths are in feet. Multiplying a length in feet by this gives millimetres, and
        /// dividing a millimetre value by it gives feet, as the constants below do.
        /// </summary>
        public const double FeetToMm = 304.8;

        /// <summary>A circuit within this of the ends and sides of the containment still counts as being in it, 50 mm in feet.</summary>
        const double Margin = 50 / FeetToMm;

        /// <summary>Distance between the points sampled along the wiring path, 25 mm in feet.</summary>
        const double SampleStep = 25 / FeetToMm;

        /// <summary>A circuit has to run at least this far along the containment to be counted, 300 mm in feet.</summary>
        const double MinAlong = 300 / FeetToMm;

        /// <summary>
        /// Items holds only the elements MakeItem accepted.
        /// </summary>
        public readonly Document Doc;
        public readonly List<ContainmentItem> Items = new List<ContainmentItem>();
        /// <summary>
        /// Skipped holds one "id: reason" text for each element MakeItem refused.
        /// </summary>
        public readonly List<string> Skipped = new List<string>();

        /// <summary>
        /// Circuits are keyed by their system id, so a circuit found on several containments, or
        /// added by hand, is the same CircuitCables object everywhere. The Numbers map and the
        /// AllCircuits checks rely on that.
        /// </summary>
        readonly Dictionary<ElementId, CircuitCables> circuitCache = new Dictionary<ElementId, CircuitCables>();

        /// <summary>Tray sizes the model makes available, in mm ascending, the standard list if the model gives none.</summary>
        List<double> traySizes;
        /// <summary>
        /// Used only when the model's tray size table yields no usable size, or cannot be read.
        /// </summary>
        static readonly double[] StandardTraySizes = new double[] {
            50, 75, 100, 150, 225, 300, 450, 600, 750, 900
        };

        /// <summary>Makes a session for the containment, finds its circuits, reads what was kept on it and calculates.</summary>
        public static ContainmentFillSession Load(Document doc, IEnumerable<Element> containment)
        {
            // The constructor builds the items. Circuit search and the kept data follow only when
            // at least one element was accepted, so no systems are collected for an empty session.
            ContainmentFillSession session = new ContainmentFillSession(doc, containment);
            if (session.Items.Count > 0)
            {
                // Every electrical system in the model is tested. The bounding-box check in
                // FindCircuitsFromWiringPaths keeps that affordable.
                session.FindCircuitsFromWiringPaths(getElectricalSystemAllRevit(doc));
                session.LoadKept();
            }
            // Runs even when Items is empty, in which case it does nothing.
            session.Calculate();
            return session;
        }

        /// <summary>Recalculates the given containment and writes the results to those that have circuits or were written before.</summary>
        public static int RefreshFor(Document doc, IEnumerable<ElementId> containment)
        {
            // Duplicate ids are removed, and deleted elements and non-containment elements are
            // dropped before a session is built.
            List<Element> elements = containment.Distinct()
                .Select(id => doc.GetElement(id))
                .Where(e => e != null && IsContainment(e)).ToList();
            // Nothing to refresh; no transaction is opened.
            if (elements.Count == 0) return 0;

            // Load finds circuits, reads the kept data and calculates, so the items carry fresh
            // results before they are written.
            ContainmentFillSession session = Load(doc, elements);
            // An element that once had results but now has no circuits is still written. That
            // overwrites its old status with the new, empty one.
            List<ContainmentItem> items = session.Items
                .Where(i => i.CircuitCount > 0 || WrittenBefore(i.Element)).ToList();
            return items.Count == 0 ? 0 : session.WriteParameters(items);
        }

        /// <summary>
        /// The status parameter, ParameterNames[7], only gets text from WriteParameters. A
        /// non-blank value therefore marks an element that was written before.
        /// </summary>
        static bool WrittenBefore(Element e)
        {
            foreach (Parameter p in e.GetParameters(ParameterNames[7]))
            {
                if (!string.IsNullOrWhiteSpace(p.AsString())) return true;
            }
            return false;
        }

        public ContainmentFillSession(Document doc, IEnumerable<Element> containment)
        {
            // Elements that cannot be used are not dropped silently: each is recorded in Skipped
            // with the reason MakeItem gave.
            Doc = doc;
            foreach (Element e in containment)
            {
                string why;
                ContainmentItem item = MakeItem(e, out why);
                if (item != null) Items.Add(item);
                else Skipped.Add(e.Id + ": " + why);
            }
        }

        /// <summary>
        /// Only cable trays and conduits count. Fittings and other MEP curves are refused.
        /// </summary>
        public static bool IsContainment(Element e)
        {
            return e is CableTray || e is Conduit;
        }

        ContainmentItem MakeItem(Element e, out string why)
        {
            why = null;
            // Both casts may give null. The checks below test the element kind first, so a curved
            // tray is reported as "not straight" only once it is known to be containment.
            MEPCurve mc = e as MEPCurve;
            Line axis = (e.Location as LocationCurve)?.Curve as Line;
            if (mc == null || !IsContainment(e)) { why = "not a cable tray or conduit"; return null; }
            if (axis == null) { why = "not straight"; return null; }

            // The type name reads "Family: Type" when the type is found, otherwise the element's
            // own name. It is also what decides trunking below.
            ElementType type = Doc.GetElement(e.GetTypeId()) as ElementType;
            ContainmentItem item = new ContainmentItem
            {
                Element = e,
                TypeName = type == null ? e.Name : type.FamilyName + ": " + type.Name,
                Axis = axis,
                IsConduit = e is Conduit,
                LevelName = mc.ReferenceLevel == null ? "" : mc.ReferenceLevel.Name,
                Length = axis.Length * FeetToMm
            };

            if (item.IsConduit)
            {
                item.Method = FillMethod.Conduit;
                // InnerDiameter and TradeSize are kept in mm for the fill sums. The outer diameter
                // stays in feet because it only feeds Radius.
                item.InnerDiameter = Feet(e, BuiltInParameter.RBS_CONDUIT_INNER_DIAM_PARAM) * FeetToMm;
                item.TradeSize = Feet(e, BuiltInParameter.RBS_CONDUIT_DIAMETER_PARAM) * FeetToMm;
                double outer = Feet(e, BuiltInParameter.RBS_CONDUIT_OUTER_DIAM_PARAM);
                // Radius is in feet: half the larger of the outer and inner diameters, plus
                // Margin. For example, an outer 25 mm over an inner 20 mm gives 12.5 + 50 = 62.5
                // mm, expressed in feet. A missing outer diameter reads as 0, so the inner one is
                // used.
                item.Radius = Math.Max(outer, item.InnerDiameter / FeetToMm) / 2 + Margin;
            }
            else
            {
                // A tray whose type name contains "trunk" in any case is calculated as trunking by
                // area. Every other tray is calculated by laid-out width.
                item.Method = item.TypeName.IndexOf("trunk", StringComparison.OrdinalIgnoreCase) >= 0
                              ? FillMethod.Trunking : FillMethod.Tray;
                item.Width = Feet(e, BuiltInParameter.RBS_CABLETRAY_WIDTH_PARAM) * FeetToMm;
                item.Height = Feet(e, BuiltInParameter.RBS_CABLETRAY_HEIGHT_PARAM) * FeetToMm;
                // A conduit gets no cross-section frame. Inside tests it against Radius alone.
                SetCrossSection(item, mc);
            }
            return item;
        }

        /// <summary>
        /// Sets the two unit directions the tray's width and height lie along, and the half sizes
        /// in feet with Margin added, as used by Inside and BoxesMeet.
        /// </summary>
        static void SetCrossSection(ContainmentItem item, MEPCurve mc)
        {
            XYZ dir = item.Axis.Direction.Normalize();
            XYZ across = null, up = null;
            // The first End connector's frame is taken as the tray's own width and height
            // directions. Only the first one is read.
            foreach (Connector c in mc.ConnectorManager.Connectors)
            {
                if (c.ConnectorType != ConnectorType.End) continue;
                across = c.CoordinateSystem.BasisX;
                up = c.CoordinateSystem.BasisY;
                break;
            }
            // With |Z| below 0.7 the run counts as not steep and the connector frame is discarded.
            // Width is then taken as horizontal and perpendicular to the axis, and "up" as
            // perpendicular to both.
            if (across == null || Math.Abs(dir.Z) < 0.7)
            {
                // No usable end frame, or a run that is not steep: the width is taken across the horizontal.
                XYZ a = dir.CrossProduct(XYZ.BasisZ);
                // A vertical run gives a zero cross product with Z, so the X axis is used for the
                // width instead.
                if (a.IsZeroLength()) a = XYZ.BasisX;
                across = a.Normalize();
                up = across.CrossProduct(dir).Normalize();
                // Up is made to point upward, so HalfHeight is measured on the same side whichever
                // way the run was drawn.
                if (up.Z < 0) up = up.Negate();
            }
            item.Across = across.Normalize();
            item.Up = up.Normalize();
            // Width is in mm and HalfWidth in feet. For example, a 300 mm tray gives 150 + 50 =
            // 200 mm from the axis, about 0.656 ft.
            item.HalfWidth = item.Width / FeetToMm / 2 + Margin;
            item.HalfHeight = item.Height / FeetToMm / 2 + Margin;
        }

        static double Feet(Element e, BuiltInParameter bip)
        {
            // A missing or unset parameter reads as 0 feet. The fill code guards each division
            // against a 0 size.
            Parameter p = e.get_Parameter(bip);
            return p != null && p.HasValue ? p.AsDouble() : 0;
        }

        CircuitCables Circuit(ElectricalSystem s)
        {
            CircuitCables c;
            // The CircuitCables is built once per system and then reused from the cache.
            if (!circuitCache.TryGetValue(s.Id, out c)) { c = CircuitCables.From(s); circuitCache[s.Id] = c; }
            return c;
        }

        // ===== finding the circuits ====================================================================

        /// <summary>
        /// Finds the circuits whose wiring path runs along each containment. The bounding boxes are compared
        /// first, so only paths near a containment are sampled.
        /// </summary>
        public void FindCircuitsFromWiringPaths(IEnumerable<ElectricalSystem> systems)
        {
            // Each system's path is fetched once and then tested against every item.
            foreach (ElectricalSystem s in systems)
            {
                IList<XYZ> path;
                // A system whose path cannot be read is skipped rather than stopping the whole
                // search.
                try { path = s.GetCircuitPath(); }
                catch (Exception) { continue; }
                // One point gives no segment to sample.
                if (path == null || path.Count < 2)
                {
                    continue;
                }
                // The axis-aligned box of all path points is what BoxesMeet compares.
                XYZ min = new XYZ(path.Min(p => p.X), path.Min(p => p.Y), path.Min(p => p.Z));
                XYZ max = new XYZ(path.Max(p => p.X), path.Max(p => p.Y), path.Max(p => p.Z));

                foreach (ContainmentItem item in Items)
                {
                    if (!BoxesMeet(item, min, max))
                    {
                        continue;
                    }
                    // Only paths whose box meets the containment's padded box are sampled.
                    // Sampling is the costly step.
                    double inIt = LengthAlong(item, path);
                    // The threshold is 300 mm, or half the containment when that is shorter. For
                    // example, a 400 mm run needs only 200 mm inside it, so a circuit can still be
                    // found on short pieces.
                    if (inIt < Math.Min(MinAlong, item.Axis.Length / 2)) continue;
                    item.FromPaths.Add(Circuit(s));
                }
            }
        }

        /// <summary>The bounding boxes of a circuit and a containment have to overlap before the path can meet it.</summary>
        static bool BoxesMeet(ContainmentItem item, XYZ min, XYZ max)
        {
            // The pad is the largest of the half width, half height and radius. That makes the box
            // test at least as loose as the shape test in Inside.
            double pad = Math.Max(Math.Max(item.HalfWidth, item.HalfHeight), item.Radius);
            XYZ a = item.Axis.GetEndPoint(0), b = item.Axis.GetEndPoint(1);
            return Math.Min(a.X, b.X) - pad <= max.X && Math.Max(a.X, b.X) + pad >= min.X
                && Math.Min(a.Y, b.Y) - pad <= max.Y && Math.Max(a.Y, b.Y) + pad >= min.Y
                && Math.Min(a.Z, b.Z) - pad <= max.Z && Math.Max(a.Z, b.Z) + pad >= min.Z;
        }

        /// <summary>How far along its own containment the circuit runs while it is inside it, in feet.</summary>
        static double LengthAlong(ContainmentItem item, IList<XYZ> path)
        {
            // Each point is split into its distance d along the axis from the first end, and its
            // offset across the axis. The offset is tested against the cross-section by Inside.
            XYZ origin = item.Axis.GetEndPoint(0);
            XYZ dir = item.Axis.Direction.Normalize();
            double length = item.Axis.Length;
            double inside = 0;

            for (int i = 1; i < path.Count; i++)
            {
                XYZ p0 = path[i - 1], p1 = path[i];
                // Each segment is cut into steps of at most SampleStep. For example, a 1 m segment
                // of 3.281 ft over 0.082 ft gives 40 parts, and so 41 samples including both ends.
                int parts = Math.Max(1, (int)Math.Ceiling(p0.DistanceTo(p1) / SampleStep));
                // The flags are reset for each segment, so the stretch between two segments is
                // never counted. A shared path vertex is sampled once at the end of one segment
                // and again at the start of the next.
                bool prevIn = false;
                double prevAlong = 0;
                for (int s = 0; s <= parts; s++)
                {
                    XYZ p = p0 + (p1 - p0) * (s / (double)parts);
                    XYZ offset = p - origin;
                    double d = offset.DotProduct(dir);
                    // A point counts within Margin beyond either end of the axis, provided it also
                    // lies inside the cross-section.
                    bool isIn = d >= -Margin && d <= length + Margin && Inside(item, offset - dir * d);
                    // Along is clamped to the axis, so the overshoot allowed by Margin adds no
                    // length beyond the containment itself.
                    double along = Math.Max(0, Math.Min(length, d));
                    // Only the stretch between two consecutive inside samples is added. A path
                    // that touches the containment at one sample adds nothing.
                    if (isIn && prevIn) inside += Math.Abs(along - prevAlong);
                    prevIn = isIn;
                    prevAlong = along;
                }
            }
            return inside;
        }

        static bool Inside(ContainmentItem item, XYZ acrossUp)
        {
            // A conduit is round: the distance from the axis is compared with Radius. A tray is a
            // rectangle tested along its two frame directions.
            if (item.IsConduit) return acrossUp.GetLength() <= item.Radius;
            return Math.Abs(acrossUp.DotProduct(item.Across)) <= item.HalfWidth
                && Math.Abs(acrossUp.DotProduct(item.Up)) <= item.HalfHeight;
        }

        // ===== keeping the found circuits ==============================================================

        /// <summary>
        /// Reads what is kept on each containment: the circuits added and hidden by hand and the compartment
        /// settings. Added circuits that are found on the model already are not added again, and added
        /// circuits no longer in the model are counted.
        /// </summary>
        public void LoadKept()
        {
            // Runs after FindCircuitsFromWiringPaths, so the test below can see which added
            // circuits were already found from the paths.
            foreach (ContainmentItem item in Items)
            {
                List<ElementId> added, excluded;
                string settings;
                // The settings text is taken as non-null here, because its Length is read without
                // a null check.
                ContainmentCircuitStore.Read(item.Element, out added, out excluded, out settings);

                item.ReadSettings(settings);
                // The saved copy is the re-serialised SettingsText of what was read, not the raw
                // stored text. It stays empty when nothing was stored.
                item.SavedSettings = settings.Length > 0 ? item.SettingsText : "";

                // Copies of the stored ids are kept as they were read, apart from the working
                // Added and Excluded lists.
                item.SavedAdded = new HashSet<ElementId>(added);
                item.SavedExcluded = new HashSet<ElementId>(excluded);

                List<ElectricalSystem> found = added
                    .Select(id => Doc.GetElement(id) as ElectricalSystem)
                    .Where(s => s != null).ToList();
                // Ids whose element is gone, or is no longer an electrical system, are counted
                // here. Calculate reports them as a warning.
                item.SavedMissing = added.Count - found.Count;

                foreach (ElectricalSystem s in found)
                {
                    // A circuit found on the model again is not added as well.
                    if (!item.AllCircuits.Any(c => c.System.Id == s.Id)) item.Added.Add(Circuit(s));
                }
                // Hidden ids are kept even when their system no longer exists.
                foreach (ElementId id in excluded) item.Excluded.Add(id);

                if (added.Count + excluded.Count > 0 || settings.Length > 0)
                    Trace(item.Label + ": kept circuits " + item.AllCircuits.Count() + " (" + item.Added.Count + " added, "
                          + item.Excluded.Count + " hidden), " + added.Count + " kept of which "
                          + item.SavedMissing + " no longer in the model, settings "
                          + (item.HasCompartments ? item.Compartments.Count + " compartment(s)" : "none"));
            }
        }

        /// <summary>Saves the circuits and the compartment plan of every changed containment back onto the element.</summary>
        public int SaveKept(out int failed)
        {
            failed = 0;
            // Unchanged items are not written. When none changed, no transaction is opened and 0
            // is returned.
            List<ContainmentItem> changed = Items.Where(i => i.CircuitsChanged || i.SettingsChanged).ToList();
            if (changed.Count == 0) return 0;

            int wrote = 0;
            // One transaction covers all items. A failure on one element is counted and the rest
            // are still committed.
            using (Transaction tx = new Transaction(Doc, "EOM Containment Fill settings"))
            {
                tx.Start();
                foreach (ContainmentItem item in changed)
                {
                    try
                    {
                        // Unchanged settings are written back as they were saved.
                        string settings = item.SettingsChanged ? item.SettingsText : item.SavedSettings;
                        ContainmentCircuitStore.Write(item.Element, item.AddedIds, item.ExcludedIds, settings);
                        // The saved copies are updated only after a successful write, so later
                        // change checks compare against what is now stored.
                        item.SavedAdded = new HashSet<ElementId>(item.AddedIds);
                        item.SavedExcluded = new HashSet<ElementId>(item.ExcludedIds);
                        item.SavedSettings = settings;
                        item.SettingsTouched = false;
                        // The missing circuits were left out of AddedIds, so after writing none
                        // remain missing.
                        item.SavedMissing = 0;
                        wrote++;
                    }
                    catch (Exception ex)
                    {
                        failed++;
                        Trace(item.Label + ": not saved, " + ex.Message);
                    }
                }
                tx.Commit();
            }
            return wrote;
        }

        /// <summary>Adds circuits to the given containments, taking them off the hidden list.</summary>
        public void AddCircuits(IEnumerable<ContainmentItem> items, IEnumerable<ElectricalSystem> systems)
        {
            // The systems are listed once, because the sequence is walked again for every item.
            List<ElectricalSystem> list = systems.ToList();
            foreach (ContainmentItem item in items)
            {
                foreach (ElectricalSystem s in list)
                {
                    // Adding a circuit always unhides it, even when it is already present. That
                    // way a hidden circuit found on the paths comes back without a duplicate.
                    item.Excluded.Remove(s.Id);
                    if (item.AllCircuits.Any(c => c.System.Id == s.Id)) continue;
                    // Circuit(s) returns the cached object, so the same circuit added to several
                    // items is one shared instance.
                    item.Added.Add(Circuit(s));
                }
            }
        }

        /// <summary>
        /// Recalculates every item. Call it again after circuits, settings or compartments change,
        /// before the results are written or exported.
        /// </summary>
        public void Calculate()
        {
            foreach (ContainmentItem item in Items) Calculate(item);
        }

        /// <summary>
        /// Works out the fill, the required and recommended size and the status of one containment: a tray by
        /// the width of the laid-out circuits, trunking by cable area, a conduit by inner diameter, each with
        /// the spare allowed.
        /// </summary>
        public void Calculate(ContainmentItem item)
        {
            List<CircuitCables> circuits = item.Circuits.ToList();
            // Circuits with no cable data are counted in CircuitCount but left out of every sum,
            // size and layout below.
            List<CircuitCables> measured = circuits.Where(c => c.Cables != null).ToList();
            // Spare becomes a multiplier. For example, a SparePercent of 25 gives 1.25.
            double spare = 1 + item.SparePercent / 100;

            item.CircuitCount = circuits.Count;
            item.WithoutData = circuits.Count - measured.Count;
            item.CableCount = measured.Sum(c => c.CableCount);
            item.SumDiameter = measured.Sum(c => c.TotalDiameter);
            item.SumArea = measured.Sum(c => c.TotalArea);
            item.MaxDiameter = measured.Count == 0 ? 0 : measured.Max(c => c.MaxDiameter);
            item.OtherCableCount = item.OtherCables.Sum(o => o.Count);
            double weight = measured.Sum(c => c.TotalWeight) + item.OtherCables.Sum(o => o.TotalWeight);
            // The weight total is divided by 1000, which gives the kg/m figure the CSV header
            // names.
            item.WeightPerMetre = weight / 1000;

            List<string> warnings = new List<string>();
            if (item.WithoutData > 0) warnings.Add(item.WithoutData + " circuit(s) without cable data left out");
            if (item.SavedMissing > 0) warnings.Add(item.SavedMissing + " kept circuit(s) no longer in the model");

            // A conduit is always sized by diameter, whatever method was set on it.
            if (item.IsConduit && item.Method != FillMethod.Conduit) item.Method = FillMethod.Conduit;

            // One circuit number per reference, shared by every run, so the report and the compartments agree on which is which.
            item.Numbers.Clear();
            item.SectionCircuits = new List<SectionCircuit>();
            // The numbers run over all circuits, including those without data. SectionCircuits can
            // therefore skip numbers: with three circuits and the second unmeasured, the numbers
            // are 1 and 3.
            for (int i = 0; i < circuits.Count; i++)
            {
                item.Numbers[circuits[i]] = i + 1;
                if (circuits[i].Cables == null) continue;
                item.SectionCircuits.Add(new SectionCircuit
                {
                    Number = i + 1,
                    Arrangement = circuits[i].Arrangement,
                    Cables = circuits[i].Cables,
                    Tag = circuits[i]
                });
            }
            // The tray layout is built for every item. Compartment calculation reads its width and
            // height for a tray's power compartment.
            item.TrayLayout = SectionBuilder.Tray(item.SectionCircuits, item.Spacing);
            item.ForgetLayout();

            // A containment with compartments is worked out for each compartment.
            if (item.HasCompartments)
            {
                // The compartment path sets the status, fill and sizes itself, and returns before
                // the single-space calculation below.
                CalculateCompartments(item, measured.Count > 0, spare, warnings);
                item.Warnings = string.Join("; ", warnings);
                return;
            }

            // With nothing measured the item is Empty with blank sizes. The warnings, for example
            // about circuits without data, are still kept.
            if (measured.Count == 0)
            {
                item.Status = FillStatus.Empty;
                item.FillPercent = 0;
                item.Required = "";
                item.Recommended = "";
                item.Warnings = string.Join("; ", warnings);
                return;
            }

            bool okNow, okSpare;
            if (item.Method == FillMethod.Tray)
            {
                // The tray is sized by the width and height of the laid-out circuits. Spare
                // applies to width only. For example, a 180 mm layout with 25% spare needs 225 mm;
                // on a 200 mm tray that is 90% fill with okNow true but okSpare false, so the
                // status is NoSpare, and NextSize on the standard list gives 225.
                double width = item.TrayLayout.Width;
                double height = item.TrayLayout.Height;
                double widthNeed = width * spare;
                item.FillPercent = item.Width > 0 ? 100 * width / item.Width : 0;

                // A tray with no height set (0) passes the height check.
                bool heightOk = item.Height <= 0 || height <= item.Height;
                okNow = width <= item.Width && heightOk;
                okSpare = widthNeed <= item.Width && heightOk;

                item.Required = "W ≥ " + Mm(Math.Ceiling(widthNeed), "0") + " mm";
                double w = NextSize(TraySizes(), widthNeed);
                // The modelled height is kept when the cables fit it. Otherwise the next size that
                // holds them is used, and it is 0 when no size is large enough.
                double h = heightOk ? item.Height : NextSize(TraySizes(), height);
                item.Recommended = w > 0 ? Mm(w, "0") + "×" + Mm(h, "0") : "beyond the size list";
                if (!heightOk) warnings.Add("cables stand " + Mm(height, "0.#") + " mm high, deeper than the tray");
            }
            else if (item.Method == FillMethod.Trunking)
            {
                double fill = item.TrunkingFillPercent / 100;
                double boxArea = item.Width * item.Height;
                // The area needed is the cable area with spare, divided by the allowed fill. For
                // example, 2000 mm² with 20% spare at 45% fill needs 2000 × 1.2 / 0.45 ≈ 5333 mm²,
                // shown rounded up as 5334.
                double areaNeed = item.SumArea * spare / fill;
                item.FillPercent = boxArea > 0 ? 100 * item.SumArea / boxArea : 0;

                // The largest cable must fit the smaller of the width and the height, whatever the
                // area says.
                bool tallEnough = item.MaxDiameter <= Math.Min(item.Width, item.Height);
                okNow = item.SumArea <= boxArea * fill && tallEnough;
                okSpare = areaNeed <= boxArea && tallEnough;

                item.Required = "W×H ≥ " + Mm(Math.Ceiling(areaNeed), "0") + " mm² ("
                                + Mm(item.TrunkingFillPercent, "0") + "% fill)";
                item.Recommended = RecommendTrunking(item, areaNeed);
            }
            else
            {
                double fill = item.ConduitFillPercent / 100;
                double csa = Math.PI * item.InnerDiameter * item.InnerDiameter / 4;
                // The inner diameter is solved from the area. For example, 200 mm² at 40% fill
                // with no spare gives √(800 / (π × 0.4)) ≈ 25.2 mm. The largest cable's diameter
                // is a lower bound.
                double needId = Math.Sqrt(4 * item.SumArea * spare / (Math.PI * fill));
                needId = Math.Max(needId, item.MaxDiameter);
                item.FillPercent = csa > 0 ? 100 * item.SumArea / csa : 0;

                okNow = item.SumArea <= csa * fill && item.MaxDiameter <= item.InnerDiameter;
                okSpare = needId <= item.InnerDiameter;

                item.Required = "ID ≥ " + Mm(needId, "0.#") + " mm ("
                                + Mm(item.ConduitFillPercent, "0") + "% fill)";
                item.Recommended = RecommendConduit(item, needId);
            }

            // OK when the spare fits, NoSpare when only today's cables fit, and Undersized when
            // even those do not fit.
            item.Status = okSpare ? FillStatus.OK : okNow ? FillStatus.NoSpare : FillStatus.Undersized;
            item.Warnings = string.Join("; ", warnings);
        }

        /// <summary>
        /// The fill of each compartment at its placed width, and from them the status, the fill and the
        /// recommended size of the whole containment, separators included.
        /// </summary>
        void CalculateCompartments(ContainmentItem item, bool anyCircuits, double spare, List<string> warnings)
        {
            List<Compartment> spaces = item.Compartments;
            bool trunking = item.Method == FillMethod.Trunking;
            double height = item.Height;

            // Place sets each compartment's Placed width within the containment width. The text it
            // returns when they do not fit is kept as a warning.
            string overBy = CompartmentPlan.Place(spaces, item.Width);
            if (overBy != null) warnings.Add(overBy);
            // Separators are counted from the second compartment on, one between each pair, and a
            // negative width counts as 0. For example, three compartments with 10 mm separators
            // add 20 mm to the width needed.
            double separators = spaces.Skip(1).Sum(c => Math.Max(0, c.SeparatorWidth));
            double totalNeed = separators;

            double heightUsed = 0;
            foreach (Compartment c in spaces)
            {
                double width = c.Placed;
                bool heightOk = true;

                if (c.Power)
                {
                    c.HasContents = anyCircuits;
                    if (!trunking)
                    {
                        // On a tray, the power compartment takes the width and height of the whole
                        // circuit layout.
                        c.Used = item.TrayLayout.Width;
                        heightUsed = Math.Max(heightUsed, item.TrayLayout.Height);
                        heightOk = height <= 0 || item.TrayLayout.Height <= height + 1e-6;
                    }
                    else
                    {
                        double fill = item.TrunkingFillPercent / 100;
                        // In trunking, the width needed is the area divided by the allowed fill
                        // and the height, and never less than the largest cable. For example, 2000
                        // mm² at 45% in a 50 mm height needs about 88.9 mm.
                        c.Used = anyCircuits ? Math.Max(item.MaxDiameter,
                                height > 0 ? item.SumArea / (fill * height) : 0) : 0;
                        heightUsed = Math.Max(heightUsed, item.MaxDiameter);
                        heightOk = height <= 0 || item.MaxDiameter <= height + 1e-6;
                    }
                    // Need is Used with the spare applied. The width and height checks below
                    // compare against Placed, not the set width.
                    c.Need = c.Used * spare;
                    c.FillPercent = trunking
                        ? (width * height > 0 ? 100 * item.SumArea / (width * height) : 0)
                        : (width > 0 ? 100 * c.Used / width : 0);
                }
                else if (c.Cables.Count > 0)
                {
                    c.HasContents = true;
                    double area = c.Cables.Sum(o => o.TotalArea);
                    double diameter = c.Cables.Max(o => o.Diameter);
                    double fill = (trunking ? item.TrunkingFillPercent : item.OtherFillPercent) / 100;
                    // Other services use the trunking fill in trunking, otherwise their own fill
                    // percentage. The width follows the same area-over-height rule as the power
                    // compartment.
                    c.Used = Math.Max(diameter, height > 0 ? area / (fill * height) : 0);
                    c.Need = c.Used * spare;
                    heightUsed = Math.Max(heightUsed, diameter);
                    heightOk = height <= 0 || diameter <= height + 1e-6;
                    c.FillPercent = width * height > 0 ? 100 * area / (width * height) : 0;
                }
                else
                {
                    c.HasContents = false;
                    // An empty compartment needs its set width. An empty rest compartment needs
                    // nothing.
                    c.Used = c.Need = c.Rest ? 0 : c.Width;
                    c.FillPercent = 0;
                }

                // An empty compartment is OK when reserved and Empty otherwise. The 1e-6 tolerance
                // stops rounding noise from flagging an exact fit.
                if (!c.HasContents) c.Status = c.Reserved ? FillStatus.OK : FillStatus.Empty;
                else if (!heightOk || c.Used > width + 1e-6) c.Status = FillStatus.Undersized;
                else if (c.Need > width + 1e-6) c.Status = FillStatus.NoSpare;
                else c.Status = FillStatus.OK;

                // A compartment that overflows gets one warning. "No room left" is shown when
                // Place gave it no width at all.
                if (c.HasContents && c.Used > width + 1e-6)
                    warnings.Add(c.Label + ": its cables need " + Mm(Math.Ceiling(c.Used), "0")
                                 + " mm, it has " + (width > 0 ? Mm(width, "0") + " mm" : "no room left"));
                else if (c.Status == FillStatus.NoSpare)
                    warnings.Add(c.Label + ": " + Mm(Math.Ceiling(c.Need), "0")
                                 + " mm with the spare, it has " + Mm(width, "0") + " mm");
                if (c.HasContents && !heightOk)
                    warnings.Add(c.Label + ": the cables stand higher than the " + (trunking ? "trunking" : "tray"));

                // The width needed: what a rest compartment needs, otherwise the larger of its set width and its need.
                totalNeed += c.Rest ? c.Need : Math.Max(c.Width, c.Need);
            }

            // Too many fixed widths plus separators for the containment makes the whole item
            // Undersized. That applies even when every compartment is empty.
            bool noRoom = spaces.Where(c => !c.Rest).Sum(c => c.Width)
                          + spaces.Skip(1).Sum(c => Math.Max(0, c.SeparatorWidth)) > item.Width + 1e-6;
            List<Compartment> filled = spaces.Where(c => c.HasContents).ToList();
            if (filled.Count == 0 && !noRoom)
            {
                item.Status = FillStatus.Empty;
                item.FillPercent = 0;
                item.Required = item.Recommended = "";
            }
            else
            {
                // The whole item takes the worst status among the compartments that have contents.
                item.Status = noRoom || filled.Any(c => c.Status == FillStatus.Undersized) ? FillStatus.Undersized
                    : filled.Any(c => c.Status == FillStatus.NoSpare) ? FillStatus.NoSpare : FillStatus.OK;

                Compartment power = spaces.FirstOrDefault(c => c.Power);
                // The power compartment's fill is shown when it has circuits. Otherwise the
                // fullest other compartment is shown.
                item.FillPercent = power != null && power.HasContents ? power.FillPercent
                    : filled.Count > 0 ? filled.Max(c => c.FillPercent) : 0;
                item.Required = "W ≥ " + Mm(Math.Ceiling(totalNeed), "0") + " mm in " + spaces.Count + " compartments";

                List<double> sizes = TraySizes();
                double w = NextSize(sizes, totalNeed);
                // The modelled height is kept when the tallest cable fits it. With no size large
                // enough for the width or the height, the recommendation reads "beyond the size
                // list".
                double h = heightUsed <= height + 1e-6 ? height : NextSize(sizes, heightUsed);
                item.Recommended = w > 0 && h > 0 ? Mm(w, "0") + "×" + Mm(h, "0") : "beyond the size list";
            }
        }

        /// <summary>The tray widths the model knows, in mm, ascending.</summary>
        List<double> TraySizes()
        {
            // The list is built once per session and then reused for every item.
            if (traySizes == null)
            {
                traySizes = new List<double>();
                try
                {
                    IList<MEPSize> sizes = CableTraySizes.GetCableTraySizes(Doc);
                    foreach (MEPSize s in sizes)
                    {
                        // Only sizes marked for sizing or for size lists are kept, rounded to 0.1
                        // mm.
                        if (s.UsedInSizing || s.UsedInSizeLists) traySizes.Add(Math.Round(s.NominalDiameter * FeetToMm, 1));
                    }
                }
                catch (Exception ex)
                {
                    Trace("Tray sizes not read, " + ex.Message);
                }
                if (traySizes.Count == 0) traySizes.AddRange(StandardTraySizes);
                // Distinct and ascending order are what NextSize needs to return the smallest size
                // that fits.
                traySizes = traySizes.Distinct().OrderBy(x => x).ToList();
            }
            return traySizes;
        }

        /// <summary>The smallest size in the list that is large enough, or 0 when none is.</summary>
        static double NextSize(List<double> sizes, double need)
        {
            foreach (double s in sizes)
            {
                // Returns the first size not smaller than the need, within 1e-6, so an exact match
                // is accepted.
                if (s >= need - 1e-6) return s;
            }
            return 0;
        }

        /// <summary>
        /// Tries the modelled height first and then each larger size as the height, and gives the first
        /// width × height that holds the largest cable and the area needed.
        /// </summary>
        string RecommendTrunking(ContainmentItem item, double needArea)
        {
            List<double> sizes = TraySizes();
            // The modelled height comes first, then the listed sizes above it, each tried as the
            // height.
            foreach (double h in new double[] { item.Height }.Concat(sizes.Where(h => h > item.Height)))
            {
                // A height smaller than the largest cable is skipped.
                if (h < item.MaxDiameter) continue;
                // The width is the larger of the height and the area divided by the height. For
                // example, 5334 mm² at a 50 mm height needs 106.7 mm, and the standard list gives
                // 150, so the result is "150×50".
                double w = NextSize(sizes, Math.Max(h, needArea / h));
                if (w > 0) return Mm(w, "0") + "×" + Mm(h, "0");
            }
            return "beyond the size list";
        }

        /// <summary>The smallest trade size in the conduit's size list with a large enough inner diameter, or the inner diameter needed when no list is found.</summary>
        string RecommendConduit(ContainmentItem item, double needId)
        {
            try
            {
                ConduitSizes standard = ConduitStandard(item);
                if (standard != null)
                {
                    ConduitSize best = null;
                    foreach (ConduitSize s in standard)
                    {
                        // Among sizes marked for sizing or lists, the one with the smallest inner
                        // diameter that still meets the need is chosen.
                        if (!s.UsedInSizing && !s.UsedInSizeLists) continue;
                        if (s.InnerDiameter * FeetToMm < needId - 1e-6) continue;
                        if (best == null || s.InnerDiameter < best.InnerDiameter) best = s;
                    }
                    if (best != null) return Mm(best.NominalDiameter * FeetToMm, "0")
                                              + " (ID " + Mm(best.InnerDiameter * FeetToMm, "0.#") + ")";
                    return "beyond the size list";
                }
            }
            catch (Exception ex)
            {
                Trace("Conduit list not read, " + ex.Message);
            }
            // With no matching list, or when the list cannot be read, only the inner diameter
            // needed is given, rounded up to whole mm.
            return "ID " + Mm(Math.Ceiling(needId), "0") + " mm";
        }

        /// <summary>The size list the conduit type names, otherwise the first list holding the conduit's own size.</summary>
        ConduitSizes ConduitStandard(ContainmentItem item)
        {
            ConduitSizeSettings settings = ConduitSizeSettings.GetConduitSizeSettings(Doc);
            ElementType type = Doc.GetElement(item.Element.GetTypeId()) as ElementType;
            Parameter sizing = type == null ? null
                : type.get_Parameter(BuiltInParameter.RBS_CONDUIT_SIZE_SOURCE_PARAM);
            // The size list named on the conduit type is read as its display value first, then as
            // plain text.
            string named = sizing == null ? null : (sizing.AsValueString() ?? sizing.AsString());

            ConduitSizes byDiameter = null;
            foreach (KeyValuePair<string, ConduitSizes> entry in settings)
            {
                // A list matching the type's name by name, in any case, is returned at once, even
                // if another list matched by diameter earlier.
                if (named != null && string.Equals(entry.Key, named, StringComparison.OrdinalIgnoreCase))
                    return entry.Value;
                if (byDiameter == null)
                {
                    foreach (ConduitSize s in entry.Value)
                    {
                        // Otherwise the first list holding a size whose inner diameter and trade
                        // size both equal this conduit's, within 0.05 mm, is kept as the fallback.
                        if (Math.Abs(s.InnerDiameter * FeetToMm - item.InnerDiameter) < 0.05
                            && Math.Abs(s.NominalDiameter * FeetToMm - item.TradeSize) < 0.05)
                        { byDiameter = entry.Value; break; }
                    }
                }
            }
            return byDiameter;
        }

        public static string CompartmentsResult(ContainmentItem item)
        {
            if (!item.HasCompartments) return "";
            // Each compartment reads as its label, its width unless it is a rest compartment, then
            // "free" when empty and reserved, or its fill and any non-OK status. The parts are
            // joined by " | ".
            return string.Join(" | ", item.Compartments.Select(c => c.Label
                + (c.Rest ? "" : " " + Mm(c.Width, "0"))
                + (!c.HasContents ? (c.Reserved ? " free" : "")
                    : (c.Placed <= 0 ? " (no room)" : " " + Mm(c.FillPercent, "0") + "%"
                        + (c.Status == FillStatus.OK ? "" : " (" + StatusText(c.Status).ToLowerInvariant() + ")")))));
        }

        /// <summary>
        /// Any other value reads as "Empty".
        /// </summary>
        public static string StatusText(FillStatus s)
        {
            switch (s)
            {
                case FillStatus.OK: return "OK";
                case FillStatus.NoSpare: return "No spare";
                case FillStatus.Undersized: return "Undersized";
                default: return "Empty";
            }
        }

        public static string MethodText(FillMethod m)
        {
            switch (m)
            {
                case FillMethod.Trunking: return "Trunking";
                case FillMethod.Conduit: return "Conduit";
                default: return "Tray";
            }
        }

        /// <summary>How the circuits are spaced on a tray, touching being the default.</summary>
        public static string SpacingText(GroupSpacing s)
        {
            // The default, touching, also covers any value other than the two spaced ones.
            switch (s)
            {
                case GroupSpacing.OneDe: return "spaced 1×De";
                case GroupSpacing.TwoDe: return "spaced 2×De";
                default: return "touching";
            }
        }

        /// <summary>The fill method as it is written onto the containment, with the spacing for a tray.</summary>
        public string MethodDescription(ContainmentItem item)
        {
            // Trunking and conduit carry no spacing, so they show only the method name.
            string text = item.Method == FillMethod.Tray
                ? "Tray, circuits " + SpacingText(item.Spacing)
                : MethodText(item.Method);
            return text;
        }

        // ===== writing the fill ========================================================================

        /// <summary>
        /// Writes the results into the shared parameters of the containment, all of it or only that given,
        /// and returns how many elements had a parameter written.
        /// </summary>
        public int WriteParameters(IEnumerable<ContainmentItem> only = null)
        {
            int wrote = 0;
            using (Transaction tx = new Transaction(Doc, "EOM Containment Fill"))
            {
                tx.Start();
                // The parameters are bound inside the same transaction, since binding changes the
                // document before any value is set.
                Dictionary<string, Guid> guids = BindParameters();

                // Without a given set, every item in the session is written.
                foreach (ContainmentItem item in only ?? Items)
                {
                    List<CircuitCables> circuits = item.Circuits.ToList();
                    // Keys are ParameterNames entries, and index 7 is the status that
                    // WrittenBefore reads. The values come from the last Calculate.
                    var values = new Dictionary<string, string>
                    {
                        { ParameterNames[0], MethodDescription(item) },
                        { ParameterNames[1], circuits.Count + (circuits.Count > 0
                            ? ": " + string.Join(", ", circuits.Select(c => c.Reference)) : "") },
                        { ParameterNames[2], item.CableCount + " cables, ΣØ " + Mm(item.SumDiameter, "0")
                            + " mm, " + Mm(item.SumArea, "0") + " mm²"
                            + (item.OtherCableCount > 0 ? "; other services " + item.OtherCableCount + " cables" : "") },
                        { ParameterNames[3], Mm(item.FillPercent, "0.#") },
                        { ParameterNames[4], Mm(item.SparePercent, "0.#") },
                        { ParameterNames[5], item.Required },
                        { ParameterNames[6], item.Recommended },
                        { ParameterNames[7], StatusText(item.Status) + (item.Warnings.Length > 0
                            ? " (" + item.Warnings + ")" : "") },
                        { ParameterNames[8], CompartmentsResult(item) }
                    };

                    bool any = false;
                    foreach (KeyValuePair<string, string> kv in values)
                    {
                        Guid g;
                        Parameter p = guids.TryGetValue(kv.Key, out g) ? item.Element.get_Parameter(g) : null;
                        // A parameter that is not bound, or is read-only on this element, is
                        // skipped without an error.
                        if (p == null || p.IsReadOnly) continue;
                        p.Set(kv.Value ?? "");
                        any = true;
                    }
                    // An element counts once, and only when at least one of its parameters was
                    // set.
                    if (any) wrote++;
                }
                tx.Commit();
            }
            return wrote;
        }

        /// <summary>Writes the service type of each compartment onto its containment.</summary>
        public int WriteServiceTypes(IEnumerable<ContainmentItem> items)
        {
            int wrote = 0;
            using (Transaction tx = new Transaction(Doc, "EOM Containment services"))
            {
                tx.Start();
                // Only items with compartments have service types to write. A failure on one
                // element does not stop the others.
                foreach (ContainmentItem item in items.Where(i => i.HasCompartments))
                {
                    try { if (ContainmentServices.WriteServiceType(item.Element, item.Compartments)) wrote++; }
                    catch (Exception ex) { Trace(item.Label + ": service types not written, " + ex.Message); }
                }
                tx.Commit();
            }
            return wrote;
        }

        /// <summary>Adds or updates the eom parameters on the cable trays and conduits.</summary>
        Dictionary<string, Guid> BindParameters()
        {
            Autodesk.Revit.ApplicationServices.Application app = Doc.Application;
            DefinitionFile file = GetSharedParamsFile(app);
            // Without the shared parameter file or group, nothing can be bound. The exception ends
            // the calling transaction before any value is written.
            if (file == null) throw new InvalidOperationException("The shared parameters file could not be opened.");
            DefinitionGroup group = GetOrCreateSharedParamsGroup(file, "ElectricalOM Parameters");
            if (group == null) throw new InvalidOperationException("The ElectricalOM shared parameters group could not be made.");

            Category[] cats = new Category[] {
                Doc.Settings.Categories[BuiltInCategory.OST_CableTray],
                Doc.Settings.Categories[BuiltInCategory.OST_Conduit]
            };

            var guids = new Dictionary<string, Guid>();
            foreach (string name in ParameterNames)
            {
                // Each name is found in, or added to, the group. The GUID is what WriteParameters
                // looks parameters up by.
                ExternalDefinition def = GetOrCreateSharedParamsDefinition(group, name, true) as ExternalDefinition;
                if (def == null) continue;
                guids[name] = def.GUID;

                ElementBinding binding = null;
                // An existing binding is found by the parameter's name.
                DefinitionBindingMapIterator it = Doc.ParameterBindings.ForwardIterator();
                while (it.MoveNext())
                {
                    if (it.Key != null && it.Key.Name == name) { binding = it.Current as ElementBinding; break; }
                }

                CategorySet set = app.Create.NewCategorySet();
                bool needed = binding == null;
                // The existing categories are kept, and the cable tray and conduit categories are
                // added.
                if (binding != null) foreach (Category c in binding.Categories) set.Insert(c);
                foreach (Category c in cats)
                {
                    if (c != null && !set.Contains(c)) { set.Insert(c); needed = true; }
                }
                // A binding that already covers both categories is left untouched.
                if (!needed) continue;

                InstanceBinding ib = app.Create.NewInstanceBinding(set);
                // A new binding is inserted, and an existing one is re-inserted with the widened
                // set.
                if (binding == null) Doc.ParameterBindings.Insert(def, ib, GroupTypeId.Electrical);
                else Doc.ParameterBindings.ReInsert(def, ib, GroupTypeId.Electrical);
            }
            return guids;
        }

        // ===== exporting ==============================================================================

        /// <summary>One row per circuit and per other cable, each with its containment's columns, so an Excel pivot can be made from the file.</summary>
        public void ExportCsv(string file, IEnumerable<ContainmentItem> only = null)
        {
            StringBuilder sb = new StringBuilder();
            // The header has 28 columns: 16 for the containment and 12 for the circuit or cable in
            // the row.
            sb.AppendLine(string.Join(",", new[]
                {
                    "Element Id", "Type", "Method", "Modelled size", "Circuits", "Cables", "Sum Ø (mm)",
                    "Cable area (mm²)", "Fill (%)", "Spare (%)", "Required", "Recommended",
                    "Weight (kg/m)", "Status", "Warnings", "Compartments", "No.", "Circuit",
                    "Load", "Cable makeup", "Cable type", "Sized as", "Arrangement",
                    "Cables taken", "Circuit Ø sum (mm)", "Circuit area (mm²)", "Circuit weight (kg/m)", "Circuit note"
                }.Select(Csv)));

            foreach (ContainmentItem item in only ?? Items)
            {
                string[] row =
                {
                    item.Element.Id.ToString(), item.TypeName, MethodDescription(item), item.ModelledSize,
                    item.CircuitCount.ToString(CultureInfo.InvariantCulture),
                    item.CableCount.ToString(CultureInfo.InvariantCulture),
                    Mm(item.SumDiameter, "0.#"), Mm(item.SumArea, "0"), Mm(item.FillPercent, "0.#"),
                    Mm(item.SparePercent, "0.#"), item.Required, item.Recommended,
                    Mm(item.WeightPerMetre, "0.00"), StatusText(item.Status), item.Warnings, CompartmentsResult(item)
                };
                List<CircuitCables> circuits = item.Circuits.ToList();
                if (circuits.Count == 0 && item.OtherCableCount == 0)
                    sb.AppendLine(string.Join(",", row.Concat(new string[12]).Select(Csv)));
                foreach (Compartment cmp in item.HasCompartments ? item.Compartments.Where(c => !c.Power) : Enumerable.Empty<Compartment>())
                {
                    foreach (OtherCable oc in cmp.Cables)
                    {
                        // Other-service cables in non-power compartments reuse the 12 circuit
                        // columns, and the compartment label sits in the Circuit column.
                        string[] orow =
                        {
                            "", cmp.Label, oc.ToString(), "Other service", "", oc.Name, "",
                            "", Mm(oc.Count * oc.Diameter, "0.#"), Mm(oc.TotalArea, "0"),
                            Mm(oc.TotalWeight / 1000, "0.000"), ""
                        };
                        sb.AppendLine(string.Join(",", row.Concat(orow).Select(Csv)));
                    }
                }
                foreach (CircuitCables c in circuits)
                {
                    int number;
                    string[] crow =
                    {
                        item.Numbers.TryGetValue(c, out number) ? number.ToString(CultureInfo.InvariantCulture) : "",
                        c.Reference, c.LoadName, c.Makeup ?? "", c.CableType ?? "",
                        c.Kind == null ? "" : c.Kind.Label,
                        c.Cables == null ? "" : CircuitCables.ArrangementText(c.Arrangement),
                        c.CablesText,
                        Mm(c.TotalDiameter, "0.#"), Mm(c.TotalArea, "0"),
                        Mm(c.TotalWeight / 1000, "0.000"), c.Problem ?? string.Join("; ", c.Notes)
                    };
                    sb.AppendLine(string.Join(",", row.Concat(crow).Select(Csv)));
                }
            }
            // The UTF-8 encoding writes a byte order mark, so Excel reads characters such as Ø and
            // ² correctly.
            File.WriteAllText(file, sb.ToString(), new UTF8Encoding(true));
        }

        static string Csv(string v)
        {
            v = v ?? "";
            // A value holding a comma, quote or line break is quoted, and its quotes are doubled.
            // For example, a,"b" becomes "a,""b""".
            return v.IndexOfAny(new[] { ',', '"', '\n', '\r' }) >= 0 ? "\"" + v.Replace("\"", "\"\"") + "\"" : v;
        }

        [System.Diagnostics.Conditional("DEBUG")]
        static void Trace(string text)
        {
        }

        /// <summary>
        /// The order matters: WriteParameters fills the values by index, and WrittenBefore reads
        /// index 7 (the status).
        /// </summary>
        public static readonly string[] ParameterNames = {
            "[eom] Containment fill method",
            "[eom] Containment circuits",
            "[eom] Containment cables",
            "[eom] Containment fill (%)",
            "[eom] Containment spare (%)",
            "[eom] Containment required size",
            "[eom] Containment recommended size",
            "[eom] Containment status",
            "[eom] Containment compartments"
        };
    }
}
