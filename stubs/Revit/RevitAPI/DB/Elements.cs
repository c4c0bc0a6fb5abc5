// Stand-in for the Revit host's API (RevitAPI.dll, namespace Autodesk.Revit.DB): element ids, elements,
// categories and the document as an in-memory model. Revit itself can't run here; this holds the model
// the add-in reads and writes, with transactions that commit or roll back.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB.ExtensibleStorage;

namespace Autodesk.Revit.DB
{
    /// <summary>
    /// In-memory model of a Revit project document that the add-in reads and writes. Document hands
    /// out ids from a counter, from 1000 upward, and keeps every element in one dictionary; deleted
    /// elements stay in it, only flagged. Elements hold built-in, shared and extensible-storage
    /// data in their own dictionaries. Each change made while a Transaction is open goes through
    /// Document.Changing as an undo action, so a rollback can replay them. Creating, deleting or
    /// setting entities outside a transaction throws, as in Revit.
    /// </summary>
    public class ElementId : IEquatable<ElementId>, IComparable<ElementId>
    {
        public static readonly ElementId InvalidElementId = new ElementId(-1L);
        public long Value { get; }
        public ElementId(long id) { Value = id; }
        public ElementId(int id) { Value = id; }
        public ElementId(BuiltInCategory category) { Value = (long)category; }
        public ElementId(BuiltInParameter parameter) { Value = (long)parameter; }
        public bool Equals(ElementId other) => !(other is null) && other.Value == Value;
        public override bool Equals(object obj) => Equals(obj as ElementId);
        public override int GetHashCode() => Value.GetHashCode();
        public int CompareTo(ElementId other) => Value.CompareTo(other.Value);
        public override string ToString() => Value.ToString(System.Globalization.CultureInfo.InvariantCulture);
        public static bool operator ==(ElementId a, ElementId b) => a is null ? b is null : a.Equals(b);
        public static bool operator !=(ElementId a, ElementId b) => !(a == b);
    }

    public class APIObject : IDisposable
    {
        public virtual bool IsReadOnly => false;
        public void Dispose() { }
    }

    public class Element : IDisposable
    {
        internal readonly Dictionary<BuiltInParameter, Parameter> builtIn = new Dictionary<BuiltInParameter, Parameter>();
        internal readonly Dictionary<Guid, Parameter> shared = new Dictionary<Guid, Parameter>();
        internal readonly Dictionary<Guid, Entity> entities = new Dictionary<Guid, Entity>();
        private string _name;
        internal bool deleted;

        protected Element(Document document)
        {
            Document = document;
            if (document != null) Id = document.AddElement(this);
            else Id = ElementId.InvalidElementId;
        }

        public ElementId Id { get; internal set; }
        public Document Document { get; }
        public Category Category { get; internal set; }
        public virtual string Name
        {
            get => _name;
            // Revit throws when a name is set outside a transaction; this stub has no such check
            // and only records an undo step if a transaction is open.
            set { var old = _name; Document?.Changing(() => _name = old); _name = value; }
        }
        public ElementId LevelId { get; internal set; } = ElementId.InvalidElementId;
        public Location Location { get; internal set; }
        internal ElementId typeId = ElementId.InvalidElementId;
        public ElementId GetTypeId() => typeId;
        public bool IsValidObject => !deleted;
        /// <summary>
        /// This stub builds the text as "uid-" plus the element id. Revit's UniqueId is a string in
        /// its own stable form, not derived from the id.
        /// </summary>
        public UniqueIdValue UniqueId => new UniqueIdValue(Id);

        public ParameterSet Parameters
        {
            get
            {
                var set = new ParameterSet();
                foreach (var p in builtIn.Values) set.Insert(p);
                foreach (var p in SharedParameters()) set.Insert(p);
                return set;
            }
        }

        internal IEnumerable<Parameter> SharedParameters()
        {
            var list = new List<Parameter>(shared.Values);
            if (Document != null && Category != null)
            {
                foreach (var def in Document.ParameterBindings.BoundTo(Category))
                    if (!shared.ContainsKey(def.GUID)) list.Add(get_Parameter(def.GUID));
            }
            return list;
        }

        public Parameter get_Parameter(BuiltInParameter parameterId)
        {
            builtIn.TryGetValue(parameterId, out var p);
            return p;
        }

        /// <summary>A shared parameter: one the element carries itself, or one bound to its category.</summary>
        public Parameter get_Parameter(Guid guid)
        {
            if (shared.TryGetValue(guid, out var p)) return p;
            if (Document == null || Category == null) return null;
            var def = Document.ParameterBindings.BoundDefinition(guid, Category);
            if (def == null) return null;
            // Every category-bound shared parameter is created here with String storage whatever
            // its definition says. Revit takes the storage type from the parameter's data type.
            p = new Parameter(this, def, StorageType.String, false);
            shared[guid] = p;
            return p;
        }

        public Parameter get_Parameter(Definition definition)
        {
            if (definition is ExternalDefinition ed) return get_Parameter(ed.GUID);
            if (definition is InternalDefinition id && id.BuiltInParameter != BuiltInParameter.INVALID) return get_Parameter(id.BuiltInParameter);
            return LookupParameter(definition.Name);
        }

        public Parameter LookupParameter(string name) => GetParameters(name).FirstOrDefault();

        public IList<Parameter> GetParameters(string name)
        {
            var list = new List<Parameter>();
            foreach (Parameter p in Parameters)
                if (p.Definition.Name == name) list.Add(p);
            return list;
        }

        public IList<Parameter> GetOrderedParameters() => Parameters.Cast<Parameter>().ToList();

        /// <summary>Gives the element a built-in parameter (what a family or Revit itself gives an element).</summary>
        public Parameter AddParameter(BuiltInParameter bip, string name, StorageType storage, object value = null, bool readOnly = false)
        {
            var p = new Parameter(this, new InternalDefinition(name, bip), storage, readOnly);
            p.value = value;
            builtIn[bip] = p;
            return p;
        }

        /// <summary>Gives the element a shared parameter of its family (not bound through the project).</summary>
        public Parameter AddSharedParameter(Guid guid, string name, StorageType storage, object value = null)
        {
            var p = new Parameter(this, new ExternalDefinition(name, guid, null), storage, false);
            p.value = value;
            shared[guid] = p;
            return p;
        }

        /// <summary>
        /// Revit computes the box from the element's geometry. This stub only returns a preset box,
        /// a zero-size box at a location point, or the box around a curve's two end points.
        /// </summary>
        public BoundingBoxXYZ get_BoundingBox(View view)
        {
            if (boundingBox != null) return boundingBox;
            if (Location is LocationPoint lp) return new BoundingBoxXYZ { Min = lp.Point, Max = lp.Point };
            if (Location is LocationCurve lc)
            {
                XYZ a = lc.Curve.GetEndPoint(0), b = lc.Curve.GetEndPoint(1);
                return new BoundingBoxXYZ
                {
                    Min = new XYZ(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Min(a.Z, b.Z)),
                    Max = new XYZ(Math.Max(a.X, b.X), Math.Max(a.Y, b.Y), Math.Max(a.Z, b.Z))
                };
            }
            return null;
        }
        internal BoundingBoxXYZ boundingBox;

        public Entity GetEntity(ExtensibleStorage.Schema schema)
        {
            return entities.TryGetValue(schema.GUID, out var e) ? new Entity(e) : new Entity();
        }

        public void SetEntity(Entity entity)
        {
            Document.EnsureModifiable();
            var guid = entity.Schema.GUID;
            entities.TryGetValue(guid, out var old);
            Document.Changing(() => { if (old == null) entities.Remove(guid); else entities[guid] = old; });
            entities[guid] = new Entity(entity);
        }

        public bool DeleteEntity(ExtensibleStorage.Schema schema)
        {
            Document.EnsureModifiable();
            if (!entities.TryGetValue(schema.GUID, out var old)) return false;
            Document.Changing(() => entities[schema.GUID] = old);
            return entities.Remove(schema.GUID);
        }

        public virtual IEnumerable<ElementId> GetDependentElements(ElementFilter filter) => Enumerable.Empty<ElementId>();

        internal virtual void OnDeleted() { }

        public override string ToString() => GetType().Name + " " + Id;
        public void Dispose() { }
    }

    /// <summary>Unique id text of an element.</summary>
    public struct UniqueIdValue
    {
        private readonly ElementId _id;
        public UniqueIdValue(ElementId id) { _id = id; }
        public override string ToString() => "uid-" + _id;
        public static implicit operator string(UniqueIdValue u) => u.ToString();
    }

    public class ElementType : Element
    {
        public ElementType(Document document) : base(document) { }
        public virtual string FamilyName { get; set; }
    }

    public class Family : Element
    {
        /// <summary>A loaded family (in Revit loaded from a file) of the given category and MEP part type.</summary>
        public Family(Document document, string name, BuiltInCategory category, PartType partType = PartType.Normal) : base(document)
        {
            base.Name = name;
            Category = document.Settings.Categories.get_Item(category);
            FamilyCategory = Category;
            AddParameter(BuiltInParameter.FAMILY_CONTENT_PART_TYPE, "Part Type", StorageType.Integer, (int)partType, true);
        }
        public Category FamilyCategory { get; }
        public ISet<ElementId> GetFamilySymbolIds() => new HashSet<ElementId>(Document.Elements.OfType<FamilySymbol>().Where(s => s.Family == this).Select(s => s.Id));
    }

    public class FamilySymbol : ElementType
    {
        public FamilySymbol(Family family, string typeName) : base(family.Document)
        {
            Family = family;
            base.Name = typeName;
            Category = family.Category;
        }
        public Family Family { get; }
        public override string FamilyName { get => Family.Name; set { } }
        /// <summary>
        /// IsActive is always true and Activate does nothing here. In Revit an inactive type must
        /// be activated inside a transaction before instances of it are placed.
        /// </summary>
        public bool IsActive => true;
        public void Activate() { }
    }

    public class Instance : Element
    {
        protected Instance(Document document) : base(document) { }
        /// <summary>
        /// Only the location point's translation is returned. Revit's instance transform also
        /// carries the instance's rotation and orientation.
        /// </summary>
        public Transform GetTransform() => Location is LocationPoint lp ? Transform.CreateTranslation(lp.Point) : Transform.Identity;
    }

    public class FamilyInstance : Instance
    {
        internal FamilyInstance(Document document, FamilySymbol symbol, XYZ point, Level level) : base(document)
        {
            Symbol = symbol;
            typeId = symbol.Id;
            Category = symbol.Category;
            Location = new LocationPoint(point);
            if (level != null) LevelId = level.Id;
            AddParameter(BuiltInParameter.ALL_MODEL_INSTANCE_COMMENTS, "Comments", StorageType.String);
            MEPModel = new MEPModel(this);
        }
        public FamilySymbol Symbol { get; }
        /// <summary>The type's name; electrical equipment answers with its panel name.</summary>
        public override string Name
        {
            get => get_Parameter(BuiltInParameter.RBS_ELEC_PANEL_NAME)?.AsString() ?? Symbol.Name;
            set { var p = get_Parameter(BuiltInParameter.RBS_ELEC_PANEL_NAME); if (p != null) p.Set(value); }
        }
        public MEPModel MEPModel { get; internal set; }
        public Element Host { get; internal set; }
        public Level Level => Document.GetElement(LevelId) as Level;
        public override string ToString() => Symbol.FamilyName + " : " + Name;
    }

    public class ProjectInfo : Element
    {
        internal ProjectInfo(Document document) : base(document)
        {
            Category = document.Settings.Categories.get_Item(BuiltInCategory.OST_ProjectInformation);
            base.Name = "Project Information";
        }
        public string Number { get; set; } = "";
        public string ClientName { get; set; } = "";
        public string Address { get; set; } = "";
    }

    public class Level : Element
    {
        private Level(Document document, double elevation) : base(document)
        {
            Elevation = elevation;
            Category = document.Settings.Categories.get_Item(BuiltInCategory.OST_Levels);
        }
        public double Elevation { get; set; }
        public double ProjectElevation => Elevation;
        public static Level Create(Document document, double elevation)
        {
            document.EnsureModifiable();
            return new Level(document, elevation) { Name = "Level " + (document.Elements.OfType<Level>().Count()) };
        }
    }

    public class SharedParameterElement : Element
    {
        internal SharedParameterElement(Document document, ExternalDefinition definition) : base(document)
        {
            Definition = definition;
            base.Name = definition.Name;
        }
        public ExternalDefinition Definition { get; }
        public Guid GuidValue => Definition.GUID;
        public ExternalDefinition GetDefinition() => Definition;
        internal override void OnDeleted() { Document.ParameterBindings.Remove(Definition); }
    }

    public class ElementSet : IEnumerable
    {
        private readonly List<Element> _items = new List<Element>();
        public int Size => _items.Count;
        public bool IsEmpty => _items.Count == 0;
        public bool Insert(Element e) { if (_items.Contains(e)) return false; _items.Add(e); return true; }
        public bool Erase(Element e) => _items.Remove(e);
        public bool Contains(Element e) => _items.Contains(e);
        public void Clear() => _items.Clear();
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
        public ElementSetIterator ForwardIterator() => new ElementSetIterator(_items);
    }

    public class ElementSetIterator : IEnumerator
    {
        private readonly IList _items; private int _i = -1;
        internal ElementSetIterator(IList items) { _items = items; }
        public object Current => _items[_i];
        public bool MoveNext() => ++_i < _items.Count;
        public void Reset() => _i = -1;
    }

    public class Category
    {
        internal Category(Document document, BuiltInCategory bic, string name, CategoryType type, bool allowsBoundParameters)
        {
            Id = new ElementId(bic);
            BuiltInCategory = bic;
            Name = name;
            CategoryType = type;
            AllowsBoundParameters = allowsBoundParameters;
        }
        public ElementId Id { get; }
        public BuiltInCategory BuiltInCategory { get; }
        public string Name { get; }
        public CategoryType CategoryType { get; }
        public bool AllowsBoundParameters { get; }
        public bool IsVisibleInUI => true;
        public override bool Equals(object obj) => obj is Category c && c.Id.Equals(Id);
        public override int GetHashCode() => Id.GetHashCode();
        public static Category GetCategory(Document document, BuiltInCategory bic) => document.Settings.Categories.get_Item(bic);
        public static Category GetCategory(Document document, ElementId id) => document.Settings.Categories.get_Item((BuiltInCategory)(int)id.Value);
    }

    public class Categories : IEnumerable
    {
        /// <summary>
        /// Only the categories listed below exist in this stub. A Revit document holds far more.
        /// </summary>
        private readonly Dictionary<BuiltInCategory, Category> _items = new Dictionary<BuiltInCategory, Category>();
        internal Categories(Document document)
        {
            void add(BuiltInCategory b, string n, CategoryType t = CategoryType.Model, bool bound = true) => _items[b] = new Category(document, b, n, t, bound);
            add(BuiltInCategory.OST_ElectricalEquipment, "Electrical Equipment");
            add(BuiltInCategory.OST_ElectricalFixtures, "Electrical Fixtures");
            add(BuiltInCategory.OST_LightingFixtures, "Lighting Fixtures");
            add(BuiltInCategory.OST_LightingDevices, "Lighting Devices");
            add(BuiltInCategory.OST_MechanicalEquipment, "Mechanical Equipment");
            add(BuiltInCategory.OST_ElectricalCircuit, "Electrical Circuits", CategoryType.Internal);
            add(BuiltInCategory.OST_Wire, "Wires", CategoryType.Annotation);
            add(BuiltInCategory.OST_CableTray, "Cable Trays");
            add(BuiltInCategory.OST_CableTrayFitting, "Cable Tray Fittings");
            add(BuiltInCategory.OST_Conduit, "Conduits");
            add(BuiltInCategory.OST_ConduitFitting, "Conduit Fittings");
            add(BuiltInCategory.OST_MEPSpaces, "Spaces");
            add(BuiltInCategory.OST_Rooms, "Rooms");
            add(BuiltInCategory.OST_Levels, "Levels", CategoryType.Annotation, false);
            add(BuiltInCategory.OST_ProjectInformation, "Project Information");
            add(BuiltInCategory.OST_Views, "Views", CategoryType.Annotation, false);
            add(BuiltInCategory.OST_Sheets, "Sheets", CategoryType.Annotation, false);
        }
        public Category get_Item(BuiltInCategory bic)
        {
            if (_items.TryGetValue(bic, out var c)) return c;
            throw new Autodesk.Revit.Exceptions.InvalidOperationException("The category is not in this document.");
        }
        public Category get_Item(string name) => _items.Values.FirstOrDefault(c => c.Name == name);
        [System.Runtime.CompilerServices.IndexerName("Indexer")]
        public Category this[BuiltInCategory bic] => get_Item(bic);
        [System.Runtime.CompilerServices.IndexerName("Indexer")]
        public Category this[string name] => get_Item(name);
        public int Size => _items.Count;
        public IEnumerator GetEnumerator() => _items.Values.GetEnumerator();
    }

    public class Settings
    {
        internal Settings(Document document)
        {
            Categories = new Categories(document);
        }
        public Categories Categories { get; }
        public Electrical.ElectricalSetting ElectricalSetting { get; internal set; }
    }

    /// <summary>
    /// A project document held in memory: its elements, categories, parameter bindings and transactions.
    /// </summary>
    public partial class Document : IDisposable
    {
        private readonly Dictionary<long, Element> _elements = new Dictionary<long, Element>();
        private long _nextId = 1000;
        internal Transaction activeTransaction;

        public Document(ApplicationServices.Application application, string title)
        {
            Application = application;
            Title = title;
            PathName = "";
            Settings = new Settings(this);
            ParameterBindings = new BindingMap(this);
            Create = new Creation.Document(this);
            var setup = new Transaction(this, "document setup");
            setup.Start();
            ProjectInformation = new ProjectInfo(this);
            Settings.ElectricalSetting = new Electrical.ElectricalSetting(this);
            setup.Commit();
            application?.documents.Add(this);
        }

        public ApplicationServices.Application Application { get; }
        public Creation.Document Create { get; }
        public string Title { get; set; }
        public string PathName { get; set; }
        /// <summary>
        /// IsFamilyDocument and IsReadOnly are fixed at false. Revit reports true for a family
        /// document or a read-only one.
        /// </summary>
        public bool IsFamilyDocument => false;
        public bool IsModifiable => activeTransaction != null;
        public bool IsReadOnly => false;
        public Settings Settings { get; }
        public BindingMap ParameterBindings { get; }
        public ProjectInfo ProjectInformation { get; }
        public View ActiveView { get; internal set; }

        internal IEnumerable<Element> Elements => _elements.Values.Where(e => !e.deleted).ToList();

        internal ElementId AddElement(Element e)
        {
            EnsureModifiable();
            var id = new ElementId(_nextId++);
            _elements[id.Value] = e;
            Changing(() => { _elements.Remove(id.Value); e.deleted = true; });
            return id;
        }

        internal void EnsureModifiable()
        {
            if (activeTransaction == null)
                throw new Autodesk.Revit.Exceptions.ModificationOutsideTransactionException("Attempt to modify the model outside of transaction.");
        }

        /// <summary>Records how to undo a change made in the open transaction.</summary>
        internal void Changing(Action undo)
        {
            activeTransaction?.undo.Add(undo);
        }

        public Element GetElement(ElementId id)
        {
            if (id == null) return null;
            return _elements.TryGetValue(id.Value, out var e) && !e.deleted ? e : null;
        }

        public Element GetElement(string uniqueId)
        {
            if (uniqueId != null && uniqueId.StartsWith("uid-") && long.TryParse(uniqueId.Substring(4), out var v)) return GetElement(new ElementId(v));
            return null;
        }

        public Element GetElement(Reference reference) => reference == null ? null : GetElement(reference.ElementId);

        /// <summary>
        /// Revit also deletes dependent elements and returns all of their ids. This stub flags only
        /// the given element and returns just its id.
        /// </summary>
        public ICollection<ElementId> Delete(ElementId id)
        {
            EnsureModifiable();
            var deletedIds = new List<ElementId>();
            var e = GetElement(id);
            if (e == null)
            {
                // A parameter id: a shared parameter binding or an element's own parameter.
                throw new Autodesk.Revit.Exceptions.ArgumentException("The element does not exist in the document.");
            }
            e.deleted = true;
            Changing(() => e.deleted = false);
            e.OnDeleted();
            deletedIds.Add(id);
            return deletedIds;
        }

        public ICollection<ElementId> Delete(ICollection<ElementId> ids)
        {
            var all = new List<ElementId>();
            foreach (var id in ids.ToList()) all.AddRange(Delete(id));
            return all;
        }

        /// <summary>The space whose extent holds the point, or null.</summary>
        public Mechanical.Space GetSpaceAtPoint(XYZ point)
        {
            foreach (var s in Elements.OfType<Mechanical.Space>())
                if (s.IsPointInSpace(point)) return s;
            return null;
        }

        /// <summary>
        /// The phase argument is ignored here. Revit looks the space up in the given phase.
        /// </summary>
        public Mechanical.Space GetSpaceAtPoint(XYZ point, Phase phase) => GetSpaceAtPoint(point);

        /// <summary>
        /// Regenerate does nothing in this stub. Revit updates the model's geometry and dependent
        /// data when it is called.
        /// </summary>
        public void Regenerate() { }
        public bool Equals(Document other) => ReferenceEquals(this, other);
        public void Dispose() { }
        public override string ToString() => Title;
    }

    public class Phase : Element
    {
        public Phase(Document document) : base(document) { }
    }
}
