// Stand-in for the Revit host's API (RevitAPI.dll, namespace Autodesk.Revit.DB): parameters, shared parameter
// files (read from and written to the text file the application names), definitions and the document's
// parameter bindings, and the unit/group ids (ForgeTypeId) that name them.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public class Parameter
    {
        internal object value;
        private readonly bool _readOnly;

        internal Parameter(Element element, Definition definition, StorageType storageType, bool readOnly)
        {
            Element = element;
            Definition = definition;
            StorageType = storageType;
            _readOnly = readOnly;
        }

        public Element Element { get; }
        public Definition Definition { get; }
        public StorageType StorageType { get; }
        public bool IsReadOnly => _readOnly;
        public bool IsShared => Definition is ExternalDefinition;
        public bool HasValue => value != null;
        public bool UserModifiable => !_readOnly;
        public Guid GUID
        {
            get
            {
                if (Definition is ExternalDefinition ed) return ed.GUID;
                throw new Autodesk.Revit.Exceptions.InvalidOperationException("The parameter is not a shared parameter.");
            }
        }

        public ElementId Id
        {
            get
            {
                if (Definition is ExternalDefinition ed) return Element.Document.SharedParameterElementFor(ed).Id;
                return new ElementId((long)((InternalDefinition)Definition).BuiltInParameter);
            }
        }

        public string AsString() => StorageType == StorageType.String ? value as string : null;
        public double AsDouble() => StorageType == StorageType.Double && value != null ? Convert.ToDouble(value, CultureInfo.InvariantCulture) : 0.0;
        public int AsInteger() => StorageType == StorageType.Integer && value != null ? Convert.ToInt32(value, CultureInfo.InvariantCulture) : 0;
        public ElementId AsElementId() => StorageType == StorageType.ElementId ? (value as ElementId ?? ElementId.InvalidElementId) : ElementId.InvalidElementId;

        /// <summary>The value as shown to the user, in the current culture.</summary>
        public string AsValueString()
        {
            if (value == null) return StorageType == StorageType.String ? null : (StorageType == StorageType.ElementId ? null : "0");
            switch (StorageType)
            {
                case StorageType.Double: return AsDouble().ToString("0.###", CultureInfo.CurrentCulture);
                case StorageType.Integer: return AsInteger().ToString(CultureInfo.CurrentCulture);
                case StorageType.ElementId: return Element.Document.GetElement(AsElementId())?.Name;
                default: return value as string;
            }
        }

        private bool SetValue(object v)
        {
            if (_readOnly) throw new Autodesk.Revit.Exceptions.InvalidOperationException("The parameter is read-only.");
            Element.Document.EnsureModifiable();
            var old = value;
            Element.Document.Changing(() => value = old);
            value = v;
            return true;
        }

        public bool Set(string v) => StorageType == StorageType.String && SetValue(v);
        public bool Set(double v) => StorageType == StorageType.Double && SetValue(v);
        public bool Set(int v) => StorageType == StorageType.Integer ? SetValue(v) : (StorageType == StorageType.Double && SetValue((double)v));
        public bool Set(ElementId v) => StorageType == StorageType.ElementId && SetValue(v);

        /// <summary>Sets the value from its display text; false when the text doesn't read as this parameter's kind.</summary>
        public bool SetValueString(string text)
        {
            if (text == null) return false;
            var number = text.Trim().Split(' ')[0];
            switch (StorageType)
            {
                case StorageType.Double:
                    return double.TryParse(number, NumberStyles.Float, CultureInfo.CurrentCulture, out var d) && SetValue(d);
                case StorageType.Integer:
                    return int.TryParse(number, NumberStyles.Integer, CultureInfo.CurrentCulture, out var i) && SetValue(i);
                case StorageType.String:
                    return SetValue(text);
                default:
                    return false;
            }
        }

        public override string ToString() => Definition.Name + " = " + AsValueString();
    }

    public class ParameterSet : IEnumerable
    {
        private readonly List<Parameter> _items = new List<Parameter>();
        public int Size => _items.Count;
        public bool IsEmpty => _items.Count == 0;
        public bool Insert(Parameter p) { _items.Add(p); return true; }
        public bool Contains(Parameter p) => _items.Contains(p);
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
        public ParameterSetIterator ForwardIterator() => new ParameterSetIterator(_items);
    }

    public class ParameterSetIterator : ElementSetIterator
    {
        internal ParameterSetIterator(IList items) : base(items) { }
    }

    public abstract class Definition
    {
        protected Definition(string name) { Name = name; }
        public string Name { get; }
        public virtual ForgeTypeId GetDataType() => SpecTypeId.String.Text;
        public virtual ForgeTypeId GetGroupTypeId() => new ForgeTypeId("");
    }

    public class InternalDefinition : Definition
    {
        internal InternalDefinition(string name, BuiltInParameter bip) : base(name) { BuiltInParameter = bip; }
        public BuiltInParameter BuiltInParameter { get; }
        public ElementId Id => new ElementId((long)BuiltInParameter);
    }

    public class ExternalDefinition : Definition
    {
        internal ExternalDefinition(string name, Guid guid, DefinitionGroup owner, ForgeTypeId dataType = null, bool visible = true, string description = "") : base(name)
        {
            GUID = guid;
            OwnerGroup = owner;
            DataType = dataType ?? SpecTypeId.String.Text;
            Visible = visible;
            Description = description ?? "";
        }
        public Guid GUID { get; }
        public DefinitionGroup OwnerGroup { get; }
        public bool Visible { get; }
        public string Description { get; }
        internal ForgeTypeId DataType { get; }
        public override ForgeTypeId GetDataType() => DataType;
    }

    public class ExternalDefinitionCreationOptions
    {
        public ExternalDefinitionCreationOptions(string name, ForgeTypeId dataType)
        {
            Name = name;
            Type = dataType;
        }
        public string Name { get; set; }
        public ForgeTypeId Type { get; set; }
        public Guid GUID { get; set; } = Guid.Empty;
        public bool Visible { get; set; } = true;
        public bool UserModifiable { get; set; } = true;
        public string Description { get; set; } = "";
        public bool HideWhenNoValue { get; set; }
    }

    /// <summary>
    /// A shared parameter file: groups of definitions kept in the tab-separated text file the application
    /// names. Every change is written back to the file.
    /// </summary>
    public class DefinitionFile
    {
        internal DefinitionFile(string path)
        {
            Filename = path;
            Groups = new DefinitionGroups(this);
            Read();
        }
        public string Filename { get; }
        public DefinitionGroups Groups { get; }

        private void Read()
        {
            var groupNames = new Dictionary<string, DefinitionGroup>();
            foreach (var raw in File.ReadAllLines(Filename))
            {
                var f = raw.Split('\t');
                if (f[0] == "GROUP" && f.Length >= 3)
                    groupNames[f[1]] = Groups.Add(f[2]);
                else if (f[0] == "PARAM" && f.Length >= 6 && groupNames.TryGetValue(f[5], out var g))
                    g.Definitions.Add(new ExternalDefinition(f[2], new Guid(f[1]), g, SpecTypeId.String.Text, f.Length < 7 || f[6] != "0", f.Length > 7 ? f[7] : ""));
            }
        }

        internal void Write()
        {
            var lines = new List<string>
            {
                "# This is a Revit shared parameter file.",
                "# Do not edit manually.",
                "*META\tVERSION\tMINVERSION",
                "META\t2\t1",
                "*GROUP\tID\tNAME"
            };
            int n = 0;
            var ids = new Dictionary<DefinitionGroup, int>();
            foreach (DefinitionGroup g in Groups) { ids[g] = ++n; lines.Add("GROUP\t" + n + "\t" + g.Name); }
            lines.Add("*PARAM\tGUID\tNAME\tDATATYPE\tDATACATEGORY\tGROUP\tVISIBLE\tDESCRIPTION\tUSERMODIFIABLE\tHIDEWHENNOVALUE");
            foreach (DefinitionGroup g in Groups)
                foreach (ExternalDefinition d in g.Definitions)
                    lines.Add("PARAM\t" + d.GUID.ToString("D") + "\t" + d.Name + "\tTEXT\t\t" + ids[g] + "\t" + (d.Visible ? "1" : "0") + "\t" + d.Description + "\t1\t0");
            File.WriteAllLines(Filename, lines);
        }
    }

    public class DefinitionGroups : IEnumerable
    {
        private readonly DefinitionFile _file;
        private readonly List<DefinitionGroup> _items = new List<DefinitionGroup>();
        internal DefinitionGroups(DefinitionFile file) { _file = file; }
        public int Size => _items.Count;
        public DefinitionGroup get_Item(string name) => _items.FirstOrDefault(g => g.Name == name);
        [System.Runtime.CompilerServices.IndexerName("Indexer")]
        public DefinitionGroup this[string name] => get_Item(name);
        internal DefinitionGroup Add(string name) { var g = new DefinitionGroup(_file, name); _items.Add(g); return g; }
        public DefinitionGroup Create(string name)
        {
            if (get_Item(name) != null) throw new Autodesk.Revit.Exceptions.ArgumentException("A group with this name already exists.");
            var g = Add(name);
            _file.Write();
            return g;
        }
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public class DefinitionGroup
    {
        internal DefinitionGroup(DefinitionFile file, string name)
        {
            File = file;
            Name = name;
            Definitions = new Definitions(this);
        }
        internal DefinitionFile File { get; }
        public string Name { get; }
        public Definitions Definitions { get; }
    }

    public class Definitions : IEnumerable
    {
        private readonly DefinitionGroup _group;
        private readonly List<ExternalDefinition> _items = new List<ExternalDefinition>();
        internal Definitions(DefinitionGroup group) { _group = group; }
        public int Size => _items.Count;
        public Definition get_Item(string name) => _items.FirstOrDefault(d => d.Name == name);
        [System.Runtime.CompilerServices.IndexerName("Indexer")]
        public Definition this[string name] => get_Item(name);
        internal void Add(ExternalDefinition d) => _items.Add(d);
        public bool Contains(Definition d) => _items.Contains(d);

        /// <summary>A new shared definition; its GUID is the one asked for, or a new one.</summary>
        public Definition Create(ExternalDefinitionCreationOptions options)
        {
            if (string.IsNullOrEmpty(options.Name) || get_Item(options.Name) != null)
                throw new Autodesk.Revit.Exceptions.ArgumentException("The name is empty or already used in this group.");
            var guid = options.GUID == Guid.Empty ? Guid.NewGuid() : options.GUID;
            foreach (DefinitionGroup g in _group.File.Groups)
                foreach (ExternalDefinition other in g.Definitions)
                    if (other.GUID == guid) throw new Autodesk.Revit.Exceptions.ArgumentException("The GUID is already used in this file.");
            var d = new ExternalDefinition(options.Name, guid, _group, options.Type, options.Visible, options.Description);
            _items.Add(d);
            _group.File.Write();
            return d;
        }
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public abstract class Binding { }

    public abstract class ElementBinding : Binding
    {
        protected ElementBinding(CategorySet categories) { Categories = categories; }
        public CategorySet Categories { get; set; }
    }

    public class InstanceBinding : ElementBinding
    {
        public InstanceBinding(CategorySet categories) : base(categories) { }
        public InstanceBinding() : base(new CategorySet()) { }
    }

    public class TypeBinding : ElementBinding
    {
        public TypeBinding(CategorySet categories) : base(categories) { }
        public TypeBinding() : base(new CategorySet()) { }
    }

    public class CategorySet : IEnumerable
    {
        private readonly List<Category> _items = new List<Category>();
        public int Size => _items.Count;
        public bool IsEmpty => _items.Count == 0;
        public bool Insert(Category c) { if (c == null) throw new Autodesk.Revit.Exceptions.ArgumentNullException("category"); if (Contains(c)) return false; _items.Add(c); return true; }
        public bool Erase(Category c) => _items.Remove(c);
        public bool Contains(Category c) => _items.Any(x => x.Id.Equals(c.Id));
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    /// <summary>The document's bindings of shared definitions to categories.</summary>
    public class BindingMap : IEnumerable
    {
        private readonly Document _doc;
        private readonly List<KeyValuePair<Definition, Binding>> _items = new List<KeyValuePair<Definition, Binding>>();
        private readonly Dictionary<Definition, ForgeTypeId> _groups = new Dictionary<Definition, ForgeTypeId>();
        internal BindingMap(Document doc) { _doc = doc; }

        public int Size => _items.Count;
        public bool IsEmpty => _items.Count == 0;
        private int IndexOf(Definition d) => _items.FindIndex(p => SameDefinition(p.Key, d));
        private static bool SameDefinition(Definition a, Definition b) =>
            a is ExternalDefinition ea && b is ExternalDefinition eb ? ea.GUID == eb.GUID : ReferenceEquals(a, b);

        public bool Contains(Definition d) => IndexOf(d) >= 0;
        public Binding get_Item(Definition d) { int i = IndexOf(d); return i < 0 ? null : _items[i].Value; }
        [System.Runtime.CompilerServices.IndexerName("Indexer")]
        public Binding this[Definition d] => get_Item(d);

        public bool Insert(Definition d, Binding binding) => Insert(d, binding, GroupTypeId.Data);

        /// <summary>Binds the definition; false when it is bound already.</summary>
        public bool Insert(Definition d, Binding binding, ForgeTypeId group)
        {
            _doc.EnsureModifiable();
            if (d == null || binding == null) throw new Autodesk.Revit.Exceptions.ArgumentNullException("definition");
            if (Contains(d)) return false;
            var pair = new KeyValuePair<Definition, Binding>(d, binding);
            _items.Add(pair);
            _groups[d] = group;
            if (d is ExternalDefinition ed) _doc.SharedParameterElementFor(ed);
            _doc.Changing(() => { _items.Remove(pair); _groups.Remove(d); });
            return true;
        }

        public bool Insert(Definition d, Binding binding, BuiltInParameterGroup group) => Insert(d, binding, new ForgeTypeId(group.ToString()));

        public bool ReInsert(Definition d, Binding binding) => ReInsert(d, binding, _groups.TryGetValue(d, out var g) ? g : GroupTypeId.Data);

        public bool ReInsert(Definition d, Binding binding, ForgeTypeId group)
        {
            _doc.EnsureModifiable();
            int i = IndexOf(d);
            if (i < 0) return false;
            var old = _items[i];
            _items[i] = new KeyValuePair<Definition, Binding>(old.Key, binding);
            _doc.Changing(() => _items[_items.FindIndex(p => SameDefinition(p.Key, d))] = old);
            return true;
        }

        public bool Remove(Definition d)
        {
            _doc.EnsureModifiable();
            int i = IndexOf(d);
            if (i < 0) return false;
            var old = _items[i];
            _items.RemoveAt(i);
            _doc.Changing(() => _items.Insert(Math.Min(i, _items.Count), old));
            if (d is ExternalDefinition ed) _doc.ForgetSharedValues(ed.GUID);
            return true;
        }

        public void Clear() { foreach (var p in _items.ToList()) Remove(p.Key); }

        internal IEnumerable<ExternalDefinition> BoundTo(Category category)
        {
            foreach (var p in _items)
                if (p.Key is ExternalDefinition ed && p.Value is ElementBinding eb && eb.Categories.Contains(category))
                    yield return ed;
        }

        internal ExternalDefinition BoundDefinition(Guid guid, Category category) => BoundTo(category).FirstOrDefault(d => d.GUID == guid);

        public DefinitionBindingMapIterator ForwardIterator() => new DefinitionBindingMapIterator(_items.ToList());
        public DefinitionBindingMapIterator ReverseIterator() { var l = _items.ToList(); l.Reverse(); return new DefinitionBindingMapIterator(l); }
        public IEnumerator GetEnumerator() => _items.Select(p => p.Value).GetEnumerator();
    }

    public class DefinitionBindingMapIterator : IEnumerator
    {
        private readonly List<KeyValuePair<Definition, Binding>> _items;
        private int _i = -1;
        internal DefinitionBindingMapIterator(List<KeyValuePair<Definition, Binding>> items) { _items = items; }
        public Definition Key => _items[_i].Key;
        public object Current => _items[_i].Value;
        public bool MoveNext() => ++_i < _items.Count;
        public void Reset() => _i = -1;
    }

    public class ForgeTypeId : IEquatable<ForgeTypeId>
    {
        public ForgeTypeId() : this("") { }
        public ForgeTypeId(string typeId) { TypeId = typeId ?? ""; }
        public string TypeId { get; }
        public bool Empty() => TypeId.Length == 0;
        public bool Equals(ForgeTypeId other) => other != null && other.TypeId == TypeId;
        public override bool Equals(object obj) => Equals(obj as ForgeTypeId);
        public override int GetHashCode() => TypeId.GetHashCode();
        public override string ToString() => TypeId;
    }

    public static class GroupTypeId
    {
        public static ForgeTypeId Data { get; } = new ForgeTypeId("autodesk.parameter.group:data-1.0.0");
        public static ForgeTypeId Electrical { get; } = new ForgeTypeId("autodesk.parameter.group:electrical-1.0.0");
        public static ForgeTypeId ElectricalCircuiting { get; } = new ForgeTypeId("autodesk.parameter.group:electricalCircuiting-1.0.0");
        public static ForgeTypeId ElectricalEngineering { get; } = new ForgeTypeId("autodesk.parameter.group:electricalEngineering-1.0.0");
        public static ForgeTypeId EnergyAnalysisRoomSpaceData { get; } = new ForgeTypeId("autodesk.parameter.group:energyAnalysisRoomSpaceData-1.0.0");
        public static ForgeTypeId General { get; } = new ForgeTypeId("autodesk.parameter.group:general-1.0.0");
        public static ForgeTypeId IdentityData { get; } = new ForgeTypeId("autodesk.parameter.group:identityData-1.0.0");
        public static ForgeTypeId Text { get; } = new ForgeTypeId("autodesk.parameter.group:text-1.0.0");
    }

    public static class SpecTypeId
    {
        public static class String
        {
            public static ForgeTypeId Text { get; } = new ForgeTypeId("autodesk.spec.aec:string-2.0.0");
        }
        public static class Boolean
        {
            public static ForgeTypeId YesNo { get; } = new ForgeTypeId("autodesk.spec.aec:bool-1.0.0");
        }
        public static ForgeTypeId Length { get; } = new ForgeTypeId("autodesk.spec.aec:length-2.0.0");
        public static ForgeTypeId Number { get; } = new ForgeTypeId("autodesk.spec.aec:number-2.0.0");
        public static ForgeTypeId Int { get; } = new ForgeTypeId("autodesk.spec:int64-2.0.0");
    }

    public static class UnitTypeId
    {
        public static ForgeTypeId Meters { get; } = new ForgeTypeId("autodesk.unit.unit:meters-1.0.1");
        public static ForgeTypeId Millimeters { get; } = new ForgeTypeId("autodesk.unit.unit:millimeters-1.0.1");
        public static ForgeTypeId Feet { get; } = new ForgeTypeId("autodesk.unit.unit:feet-1.0.1");
        public static ForgeTypeId SquareMeters { get; } = new ForgeTypeId("autodesk.unit.unit:squareMeters-1.0.1");
    }

    /// <summary>Conversion between Revit's internal units (feet, square feet) and the units named.</summary>
    public static class UnitUtils
    {
        private static double Factor(ForgeTypeId unit)
        {
            if (unit.Equals(UnitTypeId.Meters)) return 0.3048;
            if (unit.Equals(UnitTypeId.Millimeters)) return 304.8;
            if (unit.Equals(UnitTypeId.SquareMeters)) return 0.09290304;
            return 1.0;
        }
        public static double ConvertFromInternalUnits(double value, ForgeTypeId unit) => value * Factor(unit);
        public static double ConvertToInternalUnits(double value, ForgeTypeId unit) => value / Factor(unit);
    }
}

namespace Autodesk.Revit.DB
{
    public partial class Document
    {
        private readonly Dictionary<Guid, SharedParameterElement> _sharedElements = new Dictionary<Guid, SharedParameterElement>();

        /// <summary>The project's element for a shared definition, made when the definition is first bound.</summary>
        internal SharedParameterElement SharedParameterElementFor(ExternalDefinition d)
        {
            if (_sharedElements.TryGetValue(d.GUID, out var e) && !e.deleted) return e;
            e = new SharedParameterElement(this, d);
            _sharedElements[d.GUID] = e;
            return e;
        }

        /// <summary>Values of a shared parameter that is no longer bound leave the elements (undone with the transaction).</summary>
        internal void ForgetSharedValues(Guid guid)
        {
            foreach (var el in Elements)
            {
                if (el.shared.TryGetValue(guid, out var p) && p.Definition is ExternalDefinition ed && ed.OwnerGroup != null)
                {
                    el.shared.Remove(guid);
                    Changing(() => el.shared[guid] = p);
                }
            }
        }
    }
}
