// Stand-in for the Revit host's API (RevitAPI.dll, namespaces Autodesk.Revit.DB and Autodesk.Revit.DB.Electrical):
// MEP models and connectors, electrical circuits (systems) with their panel, loads, slots and paths, electrical
// settings and wire types, cable trays and conduits with their sizes. Loads, currents and phases are worked out
// from the devices on a circuit, as Revit does.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB.Electrical;

namespace Autodesk.Revit.DB
{
    public class ConnectorSet : IEnumerable
    {
        private readonly List<Connector> _items = new List<Connector>();
        public int Size => _items.Count;
        public bool IsEmpty => _items.Count == 0;
        public bool Insert(Connector c) { if (_items.Contains(c)) return false; _items.Add(c); return true; }
        public bool Erase(Connector c) => _items.Remove(c);
        public bool Contains(Connector c) => _items.Contains(c);
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
        public ConnectorSetIterator ForwardIterator() => new ConnectorSetIterator(_items);
    }

    public class ConnectorSetIterator : ElementSetIterator
    {
        internal ConnectorSetIterator(IList items) : base(items) { }
    }

    public class ConnectorManager
    {
        internal readonly List<Connector> list = new List<Connector>();
        internal ConnectorManager(Element owner) { Owner = owner; }
        public Element Owner { get; }
        public ConnectorSet Connectors { get { var s = new ConnectorSet(); foreach (var c in list) s.Insert(c); return s; } }
        public ConnectorSet UnusedConnectors { get { var s = new ConnectorSet(); foreach (var c in list.Where(x => !x.IsConnected)) s.Insert(c); return s; } }
        public Connector Lookup(int index) => list.FirstOrDefault(c => c.Id == index);
    }

    public class Connector : IConnector
    {
        internal readonly List<Connector> refs = new List<Connector>();
        private readonly Func<XYZ> _origin;

        internal Connector(Element owner, int id, Domain domain, ConnectorType type, Func<XYZ> origin, Func<Transform> system)
        {
            Owner = owner; Id = id; Domain = domain; ConnectorType = type; _origin = origin; _system = system;
        }
        private readonly Func<Transform> _system;
        public Element Owner { get; }
        public int Id { get; }
        public Domain Domain { get; }
        public ConnectorType ConnectorType { get; }
        public XYZ Origin => _origin();
        public Transform CoordinateSystem => _system();
        public ConnectorManager ConnectorManager => (Owner as MEPCurve)?.ConnectorManager ?? (Owner as FamilyInstance)?.MEPModel?.ConnectorManager ?? (Owner as MEPSystem)?.ConnectorManager;
        public bool IsConnected => refs.Count > 0;
        public ConnectorSet AllRefs { get { var s = new ConnectorSet(); foreach (var c in refs) s.Insert(c); return s; } }
        public MEPSystem MEPSystem => refs.Select(r => r.Owner).OfType<MEPSystem>().FirstOrDefault() ?? Owner as MEPSystem;
        public double Radius { get; internal set; }
        public double Width { get; internal set; }
        public double Height { get; internal set; }
        public ConnectorProfileType Shape { get; internal set; }

        /// <summary>Joins two physical connectors (undone with the transaction).</summary>
        public void ConnectTo(Connector other)
        {
            var doc = Owner.Document;
            doc.EnsureModifiable();
            Link(this, other);
            doc.Changing(() => Unlink(this, other));
        }

        public void DisconnectFrom(Connector other)
        {
            var doc = Owner.Document;
            doc.EnsureModifiable();
            Unlink(this, other);
            doc.Changing(() => Link(this, other));
        }

        public bool IsConnectedTo(Connector other) => refs.Contains(other);

        internal static void Link(Connector a, Connector b)
        {
            if (!a.refs.Contains(b)) a.refs.Add(b);
            if (!b.refs.Contains(a)) b.refs.Add(a);
        }

        internal static void Unlink(Connector a, Connector b)
        {
            a.refs.Remove(b);
            b.refs.Remove(a);
        }
    }

    public interface IConnector { }

    public enum ConnectorProfileType { Invalid = -1, Round = 0, Rectangular = 1, Oval = 2 }

    public class MEPModel
    {
        internal MEPModel(FamilyInstance owner)
        {
            Owner = owner;
            ConnectorManager = new ConnectorManager(owner);
        }
        internal FamilyInstance Owner { get; }
        public ConnectorManager ConnectorManager { get; }

        internal Connector ElectricalConnector =>
            ConnectorManager.list.FirstOrDefault(c => c.Domain == Domain.DomainElectrical);

        /// <summary>Adds the device's electrical connector (what the family defines).</summary>
        internal Connector AddElectricalConnector()
        {
            var c = new Connector(Owner, ConnectorManager.list.Count + 1, Domain.DomainElectrical, ConnectorType.End,
                () => (Owner.Location as LocationPoint)?.Point ?? XYZ.Zero, () => Owner.GetTransform());
            ConnectorManager.list.Add(c);
            return c;
        }

        /// <summary>The circuits this element is a load of.</summary>
        public ISet<ElectricalSystem> GetElectricalSystems() =>
            new HashSet<ElectricalSystem>(Owner.Document.Elements.OfType<ElectricalSystem>().Where(s => s.members.Contains(Owner)));

        /// <summary>The circuits this element (a panel) feeds.</summary>
        public ISet<ElectricalSystem> GetAssignedElectricalSystems() =>
            new HashSet<ElectricalSystem>(Owner.Document.Elements.OfType<ElectricalSystem>().Where(s => s.BaseEquipment == Owner));
    }

    public abstract class MEPSystem : Element
    {
        protected MEPSystem(Document document) : base(document)
        {
            ConnectorManager = new ConnectorManager(this);
        }
        public ConnectorManager ConnectorManager { get; }
        public virtual FamilyInstance BaseEquipment { get; protected set; }
        public ElementSet Elements
        {
            get { var s = new ElementSet(); foreach (var e in members.Where(m => m.IsValidObject)) s.Insert(e); return s; }
        }
        internal readonly List<Element> members = new List<Element>();
        public bool IsEmpty => members.Count == 0;
    }

    public abstract class MEPCurve : Element
    {
        private readonly ConnectorManager _cm;
        protected MEPCurve(Document document, XYZ start, XYZ end, Level level) : base(document)
        {
            Location = new LocationCurve(Line.CreateBound(start, end));
            if (level != null) LevelId = level.Id;
            _cm = new ConnectorManager(this);
            var dir = (end - start).Normalize();
            _cm.list.Add(new Connector(this, 0, Domain.DomainCableTrayConduit, ConnectorType.End, () => Curve.GetEndPoint(0), () => Frame(0)));
            _cm.list.Add(new Connector(this, 1, Domain.DomainCableTrayConduit, ConnectorType.End, () => Curve.GetEndPoint(1), () => Frame(1)));
            AddParameter(BuiltInParameter.RBS_REFERENCE_OTHER_DESCRIPTION, "Service Type", StorageType.String, "");
        }
        private Curve Curve => ((LocationCurve)Location).Curve;
        /// <summary>Connector frames point out of the run, as Revit's do (BasisZ away from the curve).</summary>
        private Transform Frame(int end)
        {
            var a = Curve.GetEndPoint(0); var b = Curve.GetEndPoint(1);
            var z = (end == 0 ? a - b : b - a).Normalize();
            var x = Math.Abs(z.Z) > 0.9 ? XYZ.BasisX : XYZ.BasisZ.CrossProduct(z).Normalize();
            var t = Transform.CreateTranslation(end == 0 ? a : b);
            t.BasisZ = z; t.BasisX = x; t.BasisY = z.CrossProduct(x);
            return t;
        }
        public ConnectorManager ConnectorManager => _cm;
        public Level ReferenceLevel => Document.GetElement(LevelId) as Level;
        public virtual double Diameter => 0;
        public virtual double Width => 0;
        public virtual double Height => 0;
        public MEPSystem MEPSystem => null;
    }
}

namespace Autodesk.Revit.DB.Electrical
{
    public enum ElectricalSystemType
    {
        UndefinedSystemType = 0,
        Data = 1,
        PowerCircuit = 2,
        Telephone = 3,
        Security = 4,
        FireAlarm = 5,
        NurseCall = 6,
        Controls = 7,
        Communication = 8,
        PowerBalanced = 9,
        PowerUnBalanced = 10,
    }

    public enum CircuitType { Circuit = 0, Spare = 1, Space = 2 }

    public enum ElectricalPhase { SinglePhase = 0, ThreePhase = 1 }

    public enum ElectricalPhaseConfiguration { Undefined = 0, Wye = 1, Delta = 2 }

    public enum NeutralMode { Reduced = 0, Identical = 1 }

    public enum WireMaterialTypeKind { Copper = 0, Aluminum = 1 }

    /// <summary>
    /// A circuit: its loads, the panel that feeds it, its number on that panel and the loads, currents and
    /// phases worked out from its devices.
    /// </summary>
    public class ElectricalSystem : MEPSystem
    {
        private FamilyInstance _panel;
        private double _rating = 20.0;
        private string _loadName;
        private CircuitType _circuitType = CircuitType.Circuit;
        private IList<XYZ> _path;
        private int _startSlot;

        private ElectricalSystem(Document document, ElectricalSystemType type) : base(document)
        {
            SystemType = type;
            Category = document.Settings.Categories.get_Item(BuiltInCategory.OST_ElectricalCircuit);
            ConnectorManager.list.Add(new Connector(this, 1, Domain.DomainElectrical, ConnectorType.Logical, () => BaseEquipment == null ? XYZ.Zero : ((LocationPoint)BaseEquipment.Location).Point, () => Transform.Identity));
        }

        /// <summary>A circuit of the given loads (each joined to the circuit through its electrical connector).</summary>
        public static ElectricalSystem Create(Document document, IList<ElementId> electricalComponents, ElectricalSystemType systemType)
        {
            document.EnsureModifiable();
            var s = new ElectricalSystem(document, systemType);
            foreach (var id in electricalComponents)
                if (!s.Add(document.GetElement(id))) throw new Autodesk.Revit.Exceptions.ArgumentException("The element has no free electrical connector.");
            return s;
        }

        public static ElectricalSystem Create(Connector connector, ElectricalSystemType systemType) =>
            Create(connector.Owner.Document, new List<ElementId> { connector.Owner.Id }, systemType);

        private Connector SystemConnector => ConnectorManager.list[0];

        private bool Add(Element e)
        {
            var c = (e as FamilyInstance)?.MEPModel?.ElectricalConnector;
            if (c == null) return false;
            members.Add(e);
            Connector.Link(c, SystemConnector);
            Document.Changing(() => { members.Remove(e); Connector.Unlink(c, SystemConnector); });
            return true;
        }

        public bool AddToCircuit(ElementSet components)
        {
            Document.EnsureModifiable();
            bool ok = true;
            foreach (Element e in components) ok &= Add(e);
            return ok;
        }

        public bool RemoveFromCircuit(ElementSet components)
        {
            Document.EnsureModifiable();
            foreach (Element e in components)
            {
                var c = (e as FamilyInstance)?.MEPModel?.ElectricalConnector;
                if (!members.Remove(e)) continue;
                if (c != null) Connector.Unlink(c, SystemConnector);
                Document.Changing(() => { members.Add(e); if (c != null) Connector.Link(c, SystemConnector); });
            }
            return true;
        }

        /// <summary>Connects the circuit to a panel; it takes the panel's next free slot and number.</summary>
        public void SelectPanel(FamilyInstance panel)
        {
            Document.EnsureModifiable();
            var oldPanel = _panel; var oldSlot = _startSlot;
            var pc = panel.MEPModel.ElectricalConnector ?? panel.MEPModel.AddElectricalConnector();
            if (_panel != null) Connector.Unlink(_panel.MEPModel.ElectricalConnector, SystemConnector);
            var used = panel.MEPModel.GetAssignedElectricalSystems().Where(s => s != this).Select(s => s._startSlot + Math.Max(1, s.PolesNumber) - 1).DefaultIfEmpty(0).Max();
            _panel = panel;
            _startSlot = used + 1;
            Connector.Link(pc, SystemConnector);
            Document.Changing(() =>
            {
                Connector.Unlink(pc, SystemConnector);
                _panel = oldPanel; _startSlot = oldSlot;
                if (oldPanel != null) Connector.Link(oldPanel.MEPModel.ElectricalConnector, SystemConnector);
            });
        }

        public void DisconnectPanel()
        {
            Document.EnsureModifiable();
            if (_panel == null) return;
            var old = _panel; var oldSlot = _startSlot;
            Connector.Unlink(_panel.MEPModel.ElectricalConnector, SystemConnector);
            _panel = null; _startSlot = 0;
            Document.Changing(() => { _panel = old; _startSlot = oldSlot; Connector.Link(old.MEPModel.ElectricalConnector, SystemConnector); });
        }

        public override FamilyInstance BaseEquipment { get => _panel; protected set => _panel = value; }
        public ElectricalSystemType SystemType { get; }

        public string PanelName => _panel == null ? "" : (_panel.get_Parameter(BuiltInParameter.RBS_ELEC_PANEL_NAME)?.AsString() ?? _panel.Name);
        public string CircuitNumber => _panel == null ? "<unnamed>" : string.Join(",", Enumerable.Range(_startSlot, Math.Max(1, PolesNumber)));
        public int StartSlot => _startSlot;

        public string LoadName
        {
            get => _loadName ?? string.Join(", ", members.Select(m => m.Name).Distinct());
            set { Document.EnsureModifiable(); var old = _loadName; Document.Changing(() => _loadName = old); _loadName = value; }
        }

        public override string Name { get => CircuitNumber; set { } }

        public CircuitType CircuitType
        {
            get => _circuitType;
            set { Document.EnsureModifiable(); var old = _circuitType; Document.Changing(() => _circuitType = old); _circuitType = value; }
        }

        public double Rating
        {
            get => _rating;
            set
            {
                Document.EnsureModifiable();
                if (value <= 0) throw new Autodesk.Revit.Exceptions.ArgumentOutOfRangeException("Rating");
                var old = _rating; Document.Changing(() => _rating = old); _rating = value;
            }
        }

        private IEnumerable<Parameter> LoadParams(BuiltInParameter bip) => members.Select(m => m.get_Parameter(bip)).Where(p => p != null);

        public int PolesNumber => LoadParams(BuiltInParameter.RBS_ELEC_NUMBER_OF_POLES).Select(p => p.AsInteger()).DefaultIfEmpty(1).Max();
        public double Voltage => LoadParams(BuiltInParameter.RBS_ELEC_VOLTAGE).Select(p => p.AsDouble()).DefaultIfEmpty(0).Max();
        public double ApparentLoad => LoadParams(BuiltInParameter.RBS_ELEC_APPARENT_LOAD).Sum(p => p.AsDouble());
        public double TrueLoad => members.Sum(m =>
            (m.get_Parameter(BuiltInParameter.RBS_ELEC_APPARENT_LOAD)?.AsDouble() ?? 0) * (m.get_Parameter(BuiltInParameter.RBS_ELEC_POWER_FACTOR)?.AsDouble() ?? 1.0));
        public double PowerFactor => ApparentLoad == 0 ? 1.0 : TrueLoad / ApparentLoad;
        public double ApparentCurrent => Voltage == 0 ? 0 : ApparentLoad / (PolesNumber >= 3 ? Voltage * Math.Sqrt(3) : Voltage);

        /// <summary>Phases the circuit's slots sit on (slot 1 = A, 2 = B, 3 = C, then again).</summary>
        private IEnumerable<int> Phases => _panel == null ? Enumerable.Empty<int>() : Enumerable.Range(_startSlot, Math.Max(1, PolesNumber)).Select(s => (s - 1) % 3);
        private double PhaseShare(int phase, double total) { var ph = Phases.ToList(); return ph.Contains(phase) ? total / ph.Count : 0; }
        public double ApparentLoadPhaseA => PhaseShare(0, ApparentLoad);
        public double ApparentLoadPhaseB => PhaseShare(1, ApparentLoad);
        public double ApparentLoadPhaseC => PhaseShare(2, ApparentLoad);
        public double TrueLoadPhaseA => PhaseShare(0, TrueLoad);
        public double TrueLoadPhaseB => PhaseShare(1, TrueLoad);
        public double TrueLoadPhaseC => PhaseShare(2, TrueLoad);
        public double ApparentCurrentPhaseA => Phases.Contains(0) ? ApparentCurrent : 0;
        public double ApparentCurrentPhaseB => Phases.Contains(1) ? ApparentCurrent : 0;
        public double ApparentCurrentPhaseC => Phases.Contains(2) ? ApparentCurrent : 0;

        public string PhaseLabel
        {
            get
            {
                if (_panel == null) return null;
                var es = ElectricalSetting.GetElectricalSettings(Document);
                var names = new[] { es.CircuitNamePhaseA, es.CircuitNamePhaseB, es.CircuitNamePhaseC };
                return string.Concat(Phases.Select(p => names[p]));
            }
        }

        public string LoadClassifications => string.Join(";", LoadParams(BuiltInParameter.RBS_ELEC_LOAD_CLASSIFICATION).Select(p => p.AsString()).Where(s => !string.IsNullOrEmpty(s)).Distinct());

        /// <summary>Length of the circuit path (feet): the path set, else panel to each load in turn.</summary>
        public double Length
        {
            get
            {
                var p = GetCircuitPath();
                double l = 0;
                for (int i = 1; i < p.Count; i++) l += p[i - 1].DistanceTo(p[i]);
                return l;
            }
        }

        /// <summary>
        /// With no custom path set, the path runs from the panel through every load in turn,
        /// although CircuitPathMode then reads FarthestDevice; in Revit that mode measures only
        /// from the panel to the farthest device.
        /// </summary>
        public IList<XYZ> GetCircuitPath()
        {
            if (_path != null) return _path.ToList();
            var pts = new List<XYZ>();
            if (_panel != null) pts.Add(((LocationPoint)_panel.Location).Point);
            foreach (var m in members) if (m.Location is LocationPoint lp) pts.Add(lp.Point);
            return pts;
        }

        public void SetCircuitPath(IList<XYZ> nodes)
        {
            Document.EnsureModifiable();
            if (nodes == null || nodes.Count < 2) throw new Autodesk.Revit.Exceptions.ArgumentException("A circuit path needs at least two points.");
            var old = _path; Document.Changing(() => _path = old);
            _path = nodes.ToList();
        }

        public CircuitPathMode CircuitPathMode => _path == null ? CircuitPathMode.FarthestDevice : CircuitPathMode.Custom;
        /// <summary>
        /// Always empty in this stub; Revit gives the circuit's wire sizes as text.
        /// </summary>
        public string WireSizeString => "";
        public WireType WireType { get; set; }
    }

    public enum CircuitPathMode { AllDevices = 0, FarthestDevice = 1, Custom = 2 }

    public class ElectricalSetting : Element
    {
        internal readonly List<WireType> wireTypes = new List<WireType>();
        internal ElectricalSetting(Document document) : base(document)
        {
            base.Name = "Electrical Settings";
            var copper = new WireMaterialType(document, "Copper");
            var insulation = new InsulationType(document, "THWN");
            var temp = new TemperatureRatingType(document, "75");
            var cond = new ConduitType(document, "Steel");
            wireTypes.Add(new WireType(document, "Default", copper, temp, insulation, "1000", 1.0, true, NeutralMode.Identical, cond));
        }
        public static ElectricalSetting GetElectricalSettings(Document document) => document.Settings.ElectricalSetting;
        public string CircuitNamePhaseA { get; set; } = "A";
        public string CircuitNamePhaseB { get; set; } = "B";
        public string CircuitNamePhaseC { get; set; } = "C";
        public WireTypeSet WireTypes { get { var s = new WireTypeSet(); foreach (var w in wireTypes.Where(w => w.IsValidObject)) s.Insert(w); return s; } }

        public WireType AddWireType(string name, WireMaterialType material, TemperatureRatingType temperature, InsulationType insulation,
            WireSize maxSize, double neutralMultiplier, bool neutralRequired, NeutralMode neutralMode, ConduitType conduit)
        {
            Document.EnsureModifiable();
            if (wireTypes.Any(w => w.IsValidObject && w.Name == name)) throw new Autodesk.Revit.Exceptions.ArgumentException("A wire type with this name already exists.");
            var w2 = new WireType(Document, name, material, temperature, insulation, maxSize?.Size, neutralMultiplier, neutralRequired, neutralMode, conduit);
            wireTypes.Add(w2);
            Document.Changing(() => wireTypes.Remove(w2));
            return w2;
        }
    }

    public class WireTypeSet : IEnumerable
    {
        private readonly List<WireType> _items = new List<WireType>();
        public int Size => _items.Count;
        public bool Insert(WireType w) { _items.Add(w); return true; }
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public class WireMaterialType : ElementType { internal WireMaterialType(Document d, string name) : base(d) { base.Name = name; } }
    public class InsulationType : ElementType { internal InsulationType(Document d, string name) : base(d) { base.Name = name; } }
    public class TemperatureRatingType : ElementType { internal TemperatureRatingType(Document d, string name) : base(d) { base.Name = name; } }
    public class ConduitType : ElementType { internal ConduitType(Document d, string name) : base(d) { base.Name = name; } }

    public class WireSize
    {
        internal WireSize(string size) { Size = size; }
        public string Size { get; }
    }

    public class WireType : ElementType
    {
        internal WireType(Document document, string name, WireMaterialType material, TemperatureRatingType temperature, InsulationType insulation,
            string maxSize, double neutralMultiplier, bool neutralRequired, NeutralMode neutralMode, ConduitType conduit) : base(document)
        {
            base.Name = name;
            WireMaterial = material; TemperatureRating = temperature; Insulation = insulation;
            MaxSize = new WireSize(maxSize); NeutralMultiplier = neutralMultiplier; NeutralRequired = neutralRequired;
            NeutralSize = neutralMode; Conduit = conduit;
        }
        public WireMaterialType WireMaterial { get; set; }
        public TemperatureRatingType TemperatureRating { get; set; }
        public InsulationType Insulation { get; set; }
        public WireSize MaxSize { get; set; }
        public double NeutralMultiplier { get; set; }
        public bool NeutralRequired { get; set; }
        public NeutralMode NeutralSize { get; set; }
        public ConduitType Conduit { get; set; }
        /// <summary>
        /// Always false here, so a wire type never counts as used; Revit reports whether any wire
        /// in the project has this type.
        /// </summary>
        public bool IsInUse => false;
    }

    public class Wire : MEPCurve
    {
        private Wire(Document document, XYZ a, XYZ b) : base(document, a, b, null) { }
        public static Wire Create(Document document, ElementId wireTypeId, ElementId viewId, WiringType wiringType, IList<XYZ> vertexPoints, Connector startConnectorTo, Connector endConnectorTo)
        {
            // The view, the wiring type, every vertex between the first and the last, and
            // endConnectorTo are ignored, and no connector is joined; Revit draws the wire in that
            // view through all the given vertices and connects it at both ends. Here the wire only
            // takes the first circuit of the element behind startConnectorTo.
            document.EnsureModifiable();
            var w = new Wire(document, vertexPoints.First(), vertexPoints.Last());
            w.Category = document.Settings.Categories.get_Item(BuiltInCategory.OST_Wire);
            w.typeId = wireTypeId;
            if (startConnectorTo?.Owner is FamilyInstance fi)
                w.system = fi.MEPModel.GetElectricalSystems().FirstOrDefault();
            return w;
        }
        internal ElectricalSystem system;
        public new MEPSystem MEPSystem => system;
    }

    public enum WiringType { Arc = 0, Chamfer = 1 }

    public class DistributionSysType : ElementType
    {
        /// <summary>A distribution system (voltage and phases) a panel may be set to.</summary>
        public DistributionSysType(Document document, string name, ElectricalPhase phase) : base(document)
        {
            base.Name = name;
            ElectricalPhase = phase;
        }
        public ElectricalPhase ElectricalPhase { get; set; }
        public int NumWires { get; set; } = 4;
    }

    public abstract class CableTrayConduitBase : MEPCurve
    {
        protected CableTrayConduitBase(Document d, XYZ a, XYZ b, Level l) : base(d, a, b, l) { }
        public double RunId => 0;

        /// <summary>The run takes the document's type of its kind (made once), and is named after it.</summary>
        protected void TakeType<T>(Func<T> make) where T : ElementType
        {
            T type = Document.Elements.OfType<T>().FirstOrDefault() ?? make();
            typeId = type.Id;
            base.Name = type.Name;
        }
    }

    public class CableTrayType : ElementType
    {
        internal CableTrayType(Document d) : base(d) { base.Name = "Ladder"; FamilyName = "Cable Tray with Fittings"; }
    }

    public class CableTray : CableTrayConduitBase
    {
        private CableTray(Document d, XYZ a, XYZ b, Level l, double width, double height) : base(d, a, b, l)
        {
            Category = d.Settings.Categories.get_Item(BuiltInCategory.OST_CableTray);
            TakeType(() => new CableTrayType(d));
            AddParameter(BuiltInParameter.RBS_CABLETRAY_WIDTH_PARAM, "Width", StorageType.Double, width);
            AddParameter(BuiltInParameter.RBS_CABLETRAY_HEIGHT_PARAM, "Height", StorageType.Double, height);
            AddParameter(BuiltInParameter.RBS_CURVE_WIDTH_PARAM, "Width", StorageType.Double, width);
            AddParameter(BuiltInParameter.RBS_CURVE_HEIGHT_PARAM, "Height", StorageType.Double, height);
            AddParameter(BuiltInParameter.RBS_CALCULATED_SIZE, "Size", StorageType.String,
                Math.Round(width * 304.8) + "mmx" + Math.Round(height * 304.8) + "mm");
        }
        /// <summary>A straight run of tray; width and height in feet.</summary>
        public static CableTray Create(Document document, ElementId cableTrayType, XYZ startPoint, XYZ endPoint, ElementId levelId)
        {
            document.EnsureModifiable();
            // The cableTrayType id is ignored: the tray takes the document's first CableTrayType,
            // made if there is none, at a fixed 300 mm by 50 mm, whereas Revit uses the given
            // type.
            return new CableTray(document, startPoint, endPoint, document.GetElement(levelId) as Level, 300 / 304.8, 50 / 304.8);
        }
        public static CableTray Create(Document document, XYZ startPoint, XYZ endPoint, Level level, double width, double height)
        {
            document.EnsureModifiable();
            return new CableTray(document, startPoint, endPoint, level, width, height);
        }
        public override double Width => get_Parameter(BuiltInParameter.RBS_CABLETRAY_WIDTH_PARAM).AsDouble();
        public override double Height => get_Parameter(BuiltInParameter.RBS_CABLETRAY_HEIGHT_PARAM).AsDouble();
    }

    public class Conduit : CableTrayConduitBase
    {
        private Conduit(Document d, XYZ a, XYZ b, Level l, double diameter) : base(d, a, b, l)
        {
            Category = d.Settings.Categories.get_Item(BuiltInCategory.OST_Conduit);
            TakeType(() => new ConduitType(d, "Rigid Steel Conduit") { FamilyName = "Conduit with Fittings" });
            AddParameter(BuiltInParameter.RBS_CONDUIT_DIAMETER_PARAM, "Diameter(Trade Size)", StorageType.Double, diameter);
            AddParameter(BuiltInParameter.RBS_CURVE_DIAMETER_PARAM, "Diameter", StorageType.Double, diameter);
            AddParameter(BuiltInParameter.RBS_CONDUIT_INNER_DIAM_PARAM, "Inside Diameter", StorageType.Double, diameter * 0.9);
            AddParameter(BuiltInParameter.RBS_CONDUIT_OUTER_DIAM_PARAM, "Outside Diameter", StorageType.Double, diameter * 1.1);
            AddParameter(BuiltInParameter.RBS_CONDUIT_SIZE_SOURCE_PARAM, "Standard", StorageType.ElementId, ElementId.InvalidElementId);
            AddParameter(BuiltInParameter.RBS_CALCULATED_SIZE, "Size", StorageType.String, Math.Round(diameter * 304.8) + " mmø");
        }
        public static Conduit Create(Document document, ElementId conduitType, XYZ startPoint, XYZ endPoint, ElementId levelId)
        {
            document.EnsureModifiable();
            // The conduitType id is ignored: the conduit takes the document's first ConduitType,
            // made if there is none, at a fixed 20 mm diameter, whereas Revit uses the given type.
            return new Conduit(document, startPoint, endPoint, document.GetElement(levelId) as Level, 20 / 304.8);
        }
        /// <summary>A straight run of conduit; trade diameter in feet.</summary>
        public static Conduit Create(Document document, XYZ startPoint, XYZ endPoint, Level level, double diameter)
        {
            document.EnsureModifiable();
            return new Conduit(document, startPoint, endPoint, level, diameter);
        }
        public override double Diameter => get_Parameter(BuiltInParameter.RBS_CONDUIT_DIAMETER_PARAM).AsDouble();
    }

    public class MEPSize
    {
        internal MEPSize(double nominal, double inner, double outer, bool usedInSizeLists, bool usedInSizing)
        {
            NominalDiameter = nominal; InnerDiameter = inner; OuterDiameter = outer; UsedInSizeLists = usedInSizeLists; UsedInSizing = usedInSizing;
        }
        public double NominalDiameter { get; }
        public double InnerDiameter { get; }
        public double OuterDiameter { get; }
        public bool UsedInSizeLists { get; }
        public bool UsedInSizing { get; }
    }

    public class ConduitSize : MEPSize
    {
        /// <summary>A conduit trade size (feet).</summary>
        public ConduitSize(double nominalDiameter, double innerDiameter, double outerDiameter, double minimumBendRadius, bool usedInSizeLists, bool usedInSizing)
            : base(nominalDiameter, innerDiameter, outerDiameter, usedInSizeLists, usedInSizing) { BendRadius = minimumBendRadius; }
        public double BendRadius { get; }
    }

    public class ConduitSizes : IEnumerable<ConduitSize>
    {
        internal readonly List<ConduitSize> items = new List<ConduitSize>();
        public int Count => items.Count;
        public void AddSize(ConduitSize size) => items.Add(size);
        public IEnumerator<ConduitSize> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>The project's conduit standards, each a list of trade sizes.</summary>
    public class ConduitSizeSettings : IEnumerable<KeyValuePair<string, ConduitSizes>>
    {
        private static readonly Dictionary<Document, ConduitSizeSettings> _byDoc = new Dictionary<Document, ConduitSizeSettings>();
        private readonly Dictionary<string, ConduitSizes> _standards = new Dictionary<string, ConduitSizes>();
        public static ConduitSizeSettings GetConduitSizeSettings(Document document)
        {
            if (!_byDoc.TryGetValue(document, out var s))
            {
                s = new ConduitSizeSettings();
                var bs = new ConduitSizes();
                foreach (var mm in new[] { 16.0, 20.0, 25.0, 32.0, 40.0, 50.0 })
                    bs.AddSize(new ConduitSize(mm / 304.8, (mm - 2.5) / 304.8, mm / 304.8, mm * 4 / 304.8, true, true));
                s._standards["BS EN 61386"] = bs;
                _byDoc[document] = s;
            }
            return s;
        }
        public IEnumerator<KeyValuePair<string, ConduitSizes>> GetEnumerator() => _standards.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class CableTraySize
    {
        internal CableTraySize(double nominal, bool usedInSizeLists, bool usedInSizing) { NominalDiameter = nominal; UsedInSizeLists = usedInSizeLists; UsedInSizing = usedInSizing; }
        public double NominalDiameter { get; }
        public bool UsedInSizeLists { get; }
        public bool UsedInSizing { get; }
    }

    /// <summary>The project's cable tray widths (feet).</summary>
    public class CableTraySizes : System.Collections.ObjectModel.Collection<MEPSize>
    {
        public static CableTraySizes GetCableTraySizes(Document document)
        {
            // A new list of fixed widths is built on each call, so sizes added to it are not kept
            // with the document, unlike Revit's per-document list.
            var s = new CableTraySizes();
            foreach (var mm in new[] { 50.0, 75.0, 100.0, 150.0, 225.0, 300.0, 450.0, 600.0 })
                s.Add(new MEPSize(mm / 304.8, mm / 304.8, mm / 304.8, true, true));
            return s;
        }
    }
}

namespace Autodesk.Revit.Creation
{
    using Autodesk.Revit.DB;

    /// <summary>Stand-in for Revit's creation helpers of a document (Autodesk.Revit.Creation.Document).</summary>
    public class Document : ItemFactoryBase
    {
        private readonly Autodesk.Revit.DB.Document _doc;
        internal Document(Autodesk.Revit.DB.Document doc) { _doc = doc; }

        /// <summary>Places a family instance; electrical equipment, fixtures and devices get their electrical connector.</summary>
        public FamilyInstance NewFamilyInstance(XYZ location, FamilySymbol symbol, Level level, Autodesk.Revit.DB.Structure.StructuralType structuralType)
        {
            // The electrical connector and electrical parameters are chosen here by the symbol's
            // category, with zero load and voltage, one pole and a power factor of 1; in Revit
            // they come from what the family itself defines.
            _doc.EnsureModifiable();
            var fi = new FamilyInstance(_doc, symbol, location, level);
            var bic = (BuiltInCategory)(int)symbol.Category.Id.Value;
            if (bic == BuiltInCategory.OST_ElectricalEquipment || bic == BuiltInCategory.OST_ElectricalFixtures || bic == BuiltInCategory.OST_LightingFixtures
                || bic == BuiltInCategory.OST_LightingDevices || bic == BuiltInCategory.OST_MechanicalEquipment)
            {
                fi.MEPModel.AddElectricalConnector();
                fi.AddParameter(BuiltInParameter.RBS_ELEC_APPARENT_LOAD, "Apparent Load", StorageType.Double, 0.0);
                fi.AddParameter(BuiltInParameter.RBS_ELEC_VOLTAGE, "Voltage", StorageType.Double, 0.0);
                fi.AddParameter(BuiltInParameter.RBS_ELEC_POWER_FACTOR, "Power Factor", StorageType.Double, 1.0);
                fi.AddParameter(BuiltInParameter.RBS_ELEC_NUMBER_OF_POLES, "Number of Poles", StorageType.Integer, 1);
                fi.AddParameter(BuiltInParameter.RBS_ELEC_LOAD_CLASSIFICATION, "Load Classification", StorageType.String, "");
            }
            if (bic == BuiltInCategory.OST_ElectricalEquipment)
            {
                fi.AddParameter(BuiltInParameter.RBS_ELEC_PANEL_NAME, "Panel Name", StorageType.String, symbol.Name);
                fi.AddParameter(BuiltInParameter.RBS_ELEC_MAX_POLE_BREAKERS, "Max #1 Pole Breakers", StorageType.Integer, 0);
                fi.AddParameter(BuiltInParameter.RBS_FAMILY_CONTENT_DISTRIBUTION_SYSTEM, "Distribution System", StorageType.ElementId, ElementId.InvalidElementId);
            }
            return fi;
        }

        public FamilyInstance NewFamilyInstance(XYZ location, FamilySymbol symbol, Autodesk.Revit.DB.Structure.StructuralType structuralType) =>
            NewFamilyInstance(location, symbol, null, structuralType);

        /// <summary>A space on the level, over the given plan rectangle (feet).</summary>
        public Autodesk.Revit.DB.Mechanical.Space NewSpace(Level level, UV min, UV max)
        {
            _doc.EnsureModifiable();
            return new Autodesk.Revit.DB.Mechanical.Space(_doc, level, min, max);
        }
    }

    /// <summary>Stand-in for Revit's application-level creation helpers (Autodesk.Revit.Creation.Application).</summary>
    public class Application
    {
        public CategorySet NewCategorySet() => new CategorySet();
        public InstanceBinding NewInstanceBinding(CategorySet categories) => new InstanceBinding(categories);
        public TypeBinding NewTypeBinding(CategorySet categories) => new TypeBinding(categories);
        public XYZ NewXYZ(double x, double y, double z) => new XYZ(x, y, z);
    }

    public abstract class ItemFactoryBase
    {
        public CategorySet NewCategorySet() => new CategorySet();
        public InstanceBinding NewInstanceBinding(CategorySet categories) => new InstanceBinding(categories);
        public TypeBinding NewTypeBinding(CategorySet categories) => new TypeBinding(categories);
    }
}
