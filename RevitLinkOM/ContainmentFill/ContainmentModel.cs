using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>The conductor cables, control cables and other cable data taken from one circuit.</summary>
    public class CircuitCables
    {
        public ElectricalSystem System;
        public string Reference;
        public string LoadName;

        /// <summary>The stored makeup description. Null if the circuit has none.</summary>
        public string Makeup;

        public string CableType;
        public CableKind Kind;
        public string InstallationMethod;

        /// <summary>The arrangement found for the installation method.</summary>
        public Arrangement Arrangement;

        /// <summary>The circuit's cables, read from its makeup description and its per-size parameters.</summary>
        public List<CableGroup> Cables;
        public List<string> Notes = new List<string>();

        /// <summary>Set when the cable makeup could not be read cleanly.</summary>
        public string Problem;

        /// <summary>
        /// These totals read as zero when the cables could not be read (Cables null), so a circuit
        /// without data adds nothing to a run's sums.
        /// </summary>
        public double TotalDiameter { get { return Cables == null ? 0 : Cables.Sum(c => c.TotalDiameter); } }
        public double TotalArea { get { return Cables == null ? 0 : Cables.Sum(c => c.TotalArea); } }
        public double MaxDiameter { get { return Cables == null || Cables.Count == 0 ? 0 : Cables.Max(c => c.Diameter); } }
        public double TotalWeight { get { return Cables == null ? 0 : Cables.Sum(c => c.TotalWeight); } }
        public int CableCount { get { return Cables == null ? 0 : Cables.Sum(c => c.Count); } }

        public string CablesText { get { return Cables == null ? "" : string.Join(" + ", Cables.Select(c => c.ToString())); } }

        public static CircuitCables From(ElectricalSystem s)
        {
            CircuitCables c = new CircuitCables { System = s };
            // Reference is panel name and circuit number joined by a slash, e.g. "DB1/3".
            c.Reference = s.PanelName + "/" + s.CircuitNumber;
            c.LoadName = s.LoadName ?? "";
            c.Makeup = Eom(s, "[eom] Cable makeup");
            c.CableType = Eom(s, "[eom] Cable type");
            // The kind has to be worked out before the makeup is read, because the reader is
            // passed it.
            c.Kind = CableCatalogue.Classify(c.CableType, Eom(s, "[eom] Cable description"),
                Eom(s, "[eom] Cable table"), Eom(s, "[eom] Installation method reference"));
            string problem;
            c.Cables = CableMakeup.Read(c.Makeup, Eom(s, "[eom] Cable csa (mm²)"), Eom(s, "[eom] Cable cores"),
                Eom(s, "[eom] Cable parallel runs"), c.Kind, c.Notes, out problem);
            c.Problem = problem;
            c.InstallationMethod = Eom(s, "[eom] Installation method");
            string detectionNote;
            // The arrangement depends on the cables just read, so this must follow
            // CableMakeup.Read.
            c.Arrangement = SectionBuilder.ArrangementOf(c.InstallationMethod, c.Cables, out detectionNote);
            // A detection note is added only when there are cables it could refer to.
            if (detectionNote != null && c.Cables != null)
            {
                c.Notes.Add(detectionNote);
            }
            return c;
        }

        public static string ArrangementText(Arrangement a)
        {
            switch (a)
            {
                case Arrangement.Trefoil: return "Trefoil";
                case Arrangement.FlatTouching: return "Flat touching";
                case Arrangement.FlatSpaced: return "Flat spaced";
                default: return "Multicore";
            }
        }

        /// <summary>
        /// Returns the first non-blank value of any parameter with this name, trimmed; null when
        /// every one is blank or none exists.
        /// </summary>
        private static string Eom(Element e, string name)
        {
            foreach (Parameter p in e.GetParameters(name))
            {
                string v = p.AsString();
                if (!string.IsNullOrWhiteSpace(v))
                {
                    return v.Trim();
                }
            }
            return null;
        }
    }

    /// <summary>A cable tray or conduit run, and the circuits added to it.</summary>
    public class ContainmentItem
    {
        public Element Element;
        public string TypeName;
        public double Length;
        public FillMethod Method;
        public bool IsConduit;

        public double Width;
        public double Height;
        public double InnerDiameter;
        public double TradeSize;

        /// <summary>The run's axis and the directions across and up it.</summary>
        internal Line Axis;
        internal XYZ Across;
        internal XYZ Up;
        internal double HalfWidth;
        internal double HalfHeight;
        internal double Radius;

        /// <summary>How many circuits were saved with the run but no longer exist to be found.</summary>
        internal int SavedMissing;

        public const double DefaultSpare = 25.0;
        public const double DefaultTrunkingFill = 45.0;
        public const double DefaultConduitFill = 40.0;
        public const double DefaultOtherFill = 40.0;

        /// <summary>Whether a percentage has been changed by hand.</summary>
        internal bool SettingsTouched;

        /// <summary>What the circuits in the run add up to.</summary>
        public double SumDiameter;
        public double SumArea;
        public double MaxDiameter;
        public double WeightPerMetre;

        /// <summary>How full the run is, as a percentage of its own capacity.</summary>
        public double FillPercent;

        public int CableCount;
        public int CircuitCount;

        /// <summary>How many circuits are added or kept here without cable data for the run to be sized by.</summary>
        public int WithoutData;

        /// <summary>How many other cables the run carries.</summary>
        public int OtherCableCount;

        public FillStatus Status;

        public string LevelName = "";

        /// <summary>Which signals, earths and neutrals to keep clear of each other in a packed run.</summary>
        public GroupSpacing Spacing = GroupSpacing.Touching;

        /// <summary>Circuits read from their wiring paths, and circuits added by hand.</summary>
        public readonly List<CircuitCables> FromPaths = new List<CircuitCables>();
        public readonly List<CircuitCables> Added = new List<CircuitCables>();

        /// <summary>Circuits taken out of this run, whether followed here or added and removed.</summary>
        public readonly HashSet<ElementId> Excluded = new HashSet<ElementId>();

        /// <summary>
        /// The circuit ids loaded from storage, compared with the current lists to tell whether
        /// anything needs writing back.
        /// </summary>
        internal HashSet<ElementId> SavedAdded = new HashSet<ElementId>();
        internal HashSet<ElementId> SavedExcluded = new HashSet<ElementId>();

        /// <summary>Spare capacity to leave, as a percentage.</summary>
        public double SparePercent = DefaultSpare;

        /// <summary>How full the cables may be where a tray is packed rather than laid out in numbered rows.</summary>
        public double TrunkingFillPercent = DefaultTrunkingFill;

        /// <summary>How full a conduit may be.</summary>
        public double ConduitFillPercent = DefaultConduitFill;
        public string Required = "";
        public string Recommended = "";
        public string Warnings = "";

        /// <summary>The number each circuit was given in the layout.</summary>
        public readonly Dictionary<CircuitCables, int> Numbers = new Dictionary<CircuitCables, int>();

        /// <summary>
        /// The same cross-section laid out circuit by circuit - every cable, in a position - rather
        /// than left as one diameter for the whole run to fill.
        /// </summary>
        internal List<SectionCircuit> SectionCircuits = new List<SectionCircuit>();
        internal SectionLayout TrayLayout;
        private SectionLayout packedLayout;

        /// <summary>
        /// A cross-section of the run drawn to scale: numbered layers for a cable tray, a circle packed
        /// with tangent cables for a conduit.
        /// </summary>
        public SectionLayout Layout
        {
            get
            {
                // Standard rows use the tray layout as built; only packed methods and compartments
                // are laid out here, and they are cached until ForgetLayout.
                if (Method == FillMethod.Tray && !HasCompartments)
                {
                    return TrayLayout;
                }
                if (packedLayout == null)
                {
                    if (HasCompartments)
                    {
                        // Each compartment is laid out on its own
                        packedLayout = CompartmentPlan.Lay(this);
                    }
                    else
                    {
                        // Otherwise the cables are packed into the whole run
                        packedLayout = Method == FillMethod.Conduit
                            ? SectionBuilder.Conduit(SectionCircuits, InnerDiameter)
                            : SectionBuilder.Trunking(SectionCircuits, Width, Height);
                    }
                }
                return packedLayout;
            }
        }

        /// <summary>
        /// Must be called after circuits, sizes or compartments change, or Layout keeps returning
        /// the earlier packing.
        /// </summary>
        internal void ForgetLayout()
        {
            packedLayout = null;
        }

        /// <summary>How a circuit came to be in the run.</summary>
        public string FoundBy(CircuitCables c)
        {
            if (FromPaths.Contains(c))
            {
                return "Wiring path";
            }
            // A hand-added circuit that was already in storage when the run was loaded shows as
            // kept.
            return SavedAdded.Contains(c.System.Id) ? "Added, kept" : "Added";
        }

        /// <summary>The run as the log names it: its type, size and element id.</summary>
        public string Label
        {
            get { return TypeName + " " + ModelledSize + " <" + (Element == null ? "" : Element.Id.ToString()) + ">"; }
        }

        /// <summary>The run's size: width × height, or its trade size and inner diameter.</summary>
        public string ModelledSize
        {
            get
            {
                if (IsConduit)
                {
                    return Mm(TradeSize, "0") + " (ID " + Mm(InnerDiameter, "0.#") + ")";
                }
                return Mm(Width, "0") + "×" + Mm(Height, "0");
            }
        }

        /// <summary>Every circuit added to the run - read from its wiring path or added by hand - minus those left out.</summary>
        public IEnumerable<CircuitCables> Circuits
        {
            // A circuit is dropped by id, so a circuit excluded here is left out whether it came
            // from a wiring path or was added.
            get { return FromPaths.Concat(Added).Where(c => !Excluded.Contains(c.System.Id)); }
        }

        /// <summary>Every circuit found for the run, including those left out.</summary>
        public IEnumerable<CircuitCables> AllCircuits
        {
            get { return FromPaths.Concat(Added); }
        }

        internal IEnumerable<ElementId> AddedIds
        {
            get { return Added.Select(c => c.System.Id); }
        }

        internal IEnumerable<ElementId> ExcludedIds
        {
            // Only excluded ids still belonging to a found circuit are saved, so exclusions of
            // circuits no longer present fall away on the next write.
            get { return AllCircuits.Select(c => c.System.Id).Where(Excluded.Contains); }
        }

        /// <summary>Whether the circuits now differ from what was saved.</summary>
        internal bool CircuitsChanged
        {
            get
            {
                // Saved circuits that could not be found count as a change, so writing again
                // clears them from storage.
                return SavedMissing > 0
                    || !SavedAdded.SetEquals(AddedIds)
                    || !SavedExcluded.SetEquals(ExcludedIds);
            }
        }

        /// <summary>Whether the run is split into compartments; never for a conduit.</summary>
        public bool HasCompartments
        {
            // Compartments read for a run later set to conduit are ignored here but still kept in
            // the list.
            get { return Method != FillMethod.Conduit && Compartments.Count > 0; }
        }

        /// <summary>The other cables placed in the compartments.</summary>
        public IEnumerable<OtherCable> OtherCables
        {
            get { return HasCompartments ? Compartments.SelectMany(c => c.Cables) : Enumerable.Empty<OtherCable>(); }
        }

        public string CompartmentsText
        {
            get { return HasCompartments ? CompartmentPlan.Summary(Compartments) : ""; }
        }
        public List<Compartment> Compartments = new List<Compartment>();

        /// <summary>
        /// Invariant culture keeps the decimal point a dot, so the saved settings text parses the
        /// same on any machine locale.
        /// </summary>
        internal static string Mm(double v, string format = "0")
        {
            return v.ToString(format, CultureInfo.InvariantCulture);
        }

        /// <summary>Whether a percentage or the method has been changed by hand.</summary>
        internal bool SettingsChanged
        {
            // A run with default settings that was never touched and has none saved is not treated
            // as changed, so opening it writes nothing; once settings are saved, any difference
            // counts.
            get { return (SettingsTouched || SavedSettings.Length > 0) && SettingsText != SavedSettings; }
        }

        internal string SettingsText
        {
            get
            {
                // Example: "method=Conduit;spare=25;trunking=45;conduit=40;spacing=Touching". The
                // fill and compartment keys are appended only when compartments exist.
                string text = "method=" + Method + ";spare=" + Mm(SparePercent, "0.##")
                    + ";trunking=" + Mm(TrunkingFillPercent, "0.##")
                    + ";conduit=" + Mm(ConduitFillPercent, "0.##")
                    + ";spacing=" + Spacing;
                if (Compartments.Count > 0)
                {
                    text += ";otherfill=" + Mm(OtherFillPercent, "0.##")
                        + ";compartments=" + CompartmentPlan.Write(Compartments);
                }
                return text;
            }
        }

        internal string SavedSettings = "";

        /// <summary>How full a compartment is allowed to get where several cables share it.</summary>
        public double OtherFillPercent = DefaultOtherFill;
        /// <summary>
        /// Unknown keys, fields without '=' and out-of-range values are skipped, leaving the
        /// current value; later fields of the same key override earlier ones.
        /// </summary>
        internal void ReadSettings(string text)
        {
            foreach (string field in (text ?? "").Split(';'))
            {
                // Splits on the first '=' only, so a compartments value may itself contain '='.
                string[] parts = field.Split(new[] { '=' }, 2);
                if (parts.Length != 2)
                {
                    continue;
                }

                string key = parts[0].Trim().ToLowerInvariant();
                string value = parts[1].Trim();
                double d;
                bool isNumber = double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, out d);
                FillMethod method;
                GroupSpacing spacing;
                // A saved method is taken only if it is Conduit exactly when the run is a conduit,
                // so a tray can't be loaded as a conduit or the reverse.
                if (key == "method" && Enum.TryParse(value, out method) && method == FillMethod.Conduit == IsConduit)
                {
                    Method = method;
                }
                else if (key == "spare" && isNumber && d >= 0)
                {
                    SparePercent = d;
                }
                else if (key == "trunking" && isNumber && d > 0 && d <= 100)
                {
                    TrunkingFillPercent = d;
                }
                else if (key == "conduit" && isNumber && d > 0 && d <= 100)
                {
                    ConduitFillPercent = d;
                }
                else if (key == "spacing" && Enum.TryParse(value, out spacing))
                {
                    Spacing = spacing;
                }
                else if (key == "otherfill" && isNumber && d > 0 && d <= 100)
                {
                    OtherFillPercent = d;
                }
                else if (key == "compartments" && !IsConduit)
                {
                    Compartments = CompartmentPlan.Read(value);
                }
            }
        }
    }

}
