// Stand-in for the Revit host's API (RevitAPI.dll): extensible storage (Autodesk.Revit.DB.ExtensibleStorage: schemas,
// fields and entities kept on elements), spaces (Autodesk.Revit.DB.Mechanical), the application
// (Autodesk.Revit.ApplicationServices) with its shared parameter file, the host's exceptions
// (Autodesk.Revit.Exceptions) and the add-in attributes (Autodesk.Revit.Attributes).
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB.ExtensibleStorage;

namespace Autodesk.Revit.DB.ExtensibleStorage
{
    public enum AccessLevel { Public = 1, Vendor = 2, Application = 3 }

    public class Field
    {
        internal Field(Schema schema, string name, Type valueType, bool isArray)
        {
            Schema = schema; FieldName = name; ValueType = valueType; IsArray = isArray;
        }
        public Schema Schema { get; }
        public string FieldName { get; }
        public Type ValueType { get; }
        public bool IsArray { get; }
        public string Documentation { get; internal set; } = "";
    }

    public class FieldBuilder
    {
        internal FieldBuilder(string name, Type type, bool isArray) { Name = name; Type = type; IsArray = isArray; }
        internal string Name { get; }
        internal Type Type { get; }
        internal bool IsArray { get; }
        internal string Documentation = "";
        public FieldBuilder SetDocumentation(string text) { Documentation = text; return this; }
        /// <summary>
        /// The unit is ignored in this stub, while Revit records it on the field.
        /// </summary>
        public FieldBuilder SetUnitType(ForgeTypeId unit) => this;
        /// <summary>
        /// The spec is ignored in this stub, unlike Revit, whose fields keep it and report it
        /// through Field.GetSpecTypeId.
        /// </summary>
        public FieldBuilder SetSpec(ForgeTypeId spec) => this;
    }

    public class SchemaBuilder
    {
        private readonly Guid _guid;
        private readonly List<FieldBuilder> _fields = new List<FieldBuilder>();
        private string _name = "", _doc = "", _vendor = "";
        private AccessLevel _read = AccessLevel.Public, _write = AccessLevel.Public;

        public SchemaBuilder(Guid guid)
        {
            if (Schema.Lookup(guid) != null) throw new Autodesk.Revit.Exceptions.ArgumentException("A schema with this GUID already exists.");
            _guid = guid;
        }
        public SchemaBuilder SetSchemaName(string name) { _name = name; return this; }
        public SchemaBuilder SetDocumentation(string text) { _doc = text; return this; }
        public SchemaBuilder SetReadAccessLevel(AccessLevel level) { _read = level; return this; }
        public SchemaBuilder SetWriteAccessLevel(AccessLevel level) { _write = level; return this; }
        public SchemaBuilder SetVendorId(string vendorId) { _vendor = vendorId; return this; }
        public FieldBuilder AddSimpleField(string name, Type type) => Add(new FieldBuilder(name, type, false));
        public FieldBuilder AddArrayField(string name, Type type) => Add(new FieldBuilder(name, type, true));
        private FieldBuilder Add(FieldBuilder f)
        {
            if (_fields.Any(x => x.Name == name(f))) throw new Autodesk.Revit.Exceptions.ArgumentException("The field name is already used.");
            _fields.Add(f);
            return f;
            string name(FieldBuilder b) => b.Name;
        }
        public Schema Finish()
        {
            if (_write == AccessLevel.Vendor && string.IsNullOrEmpty(_vendor))
                throw new Autodesk.Revit.Exceptions.InvalidOperationException("A vendor id is needed for vendor write access.");
            var s = new Schema(_guid, _name, _doc, _read, _write, _vendor);
            foreach (var f in _fields) s.fields.Add(new Field(s, f.Name, f.Type, f.IsArray) { Documentation = f.Documentation });
            Schema.registry[_guid] = s;
            return s;
        }
    }

    public class Schema
    {
        internal static readonly Dictionary<Guid, Schema> registry = new Dictionary<Guid, Schema>();
        internal readonly List<Field> fields = new List<Field>();
        internal Schema(Guid guid, string name, string doc, AccessLevel read, AccessLevel write, string vendor)
        {
            GUID = guid; SchemaName = name; Documentation = doc; ReadAccessLevel = read; WriteAccessLevel = write; VendorId = vendor;
        }
        public Guid GUID { get; }
        public string SchemaName { get; }
        public string Documentation { get; }
        public AccessLevel ReadAccessLevel { get; }
        public AccessLevel WriteAccessLevel { get; }
        public string VendorId { get; }
        public static Schema Lookup(Guid guid) => registry.TryGetValue(guid, out var s) ? s : null;
        public static IList<Schema> ListSchemas() => registry.Values.ToList();
        public Field GetField(string name) => fields.FirstOrDefault(f => f.FieldName == name);
        public IList<Field> ListFields() => fields.ToList();
        /// <summary>
        /// This stub always reports true, while Revit reports false once the schema object is no
        /// longer valid.
        /// </summary>
        public bool IsValidObject => true;
    }

    public class Entity
    {
        private readonly Dictionary<string, object> _values = new Dictionary<string, object>();
        public Entity() { }
        public Entity(Schema schema) { Schema = schema; }
        public Entity(Guid schemaGuid) { Schema = Schema.Lookup(schemaGuid); }
        internal Entity(Entity source)
        {
            if (source == null) return;
            Schema = source.Schema;
            foreach (var kv in source._values) _values[kv.Key] = kv.Value is System.Collections.IList l ? Copy(l) : kv.Value;
        }
        private static object Copy(System.Collections.IList l)
        {
            var copy = (System.Collections.IList)Activator.CreateInstance(typeof(List<>).MakeGenericType(l.GetType().GetGenericArguments().FirstOrDefault() ?? typeof(object)));
            foreach (var o in l) copy.Add(o);
            return copy;
        }
        public Schema Schema { get; }
        public bool IsValid() => Schema != null;
        public Guid SchemaGUID => Schema?.GUID ?? Guid.Empty;

        private Field Check(string name)
        {
            if (Schema == null) throw new Autodesk.Revit.Exceptions.InvalidOperationException("The entity is not valid.");
            return Schema.GetField(name) ?? throw new Autodesk.Revit.Exceptions.ArgumentException("The field is not in this entity's schema.");
        }

        public T Get<T>(string fieldName)
        {
            Check(fieldName);
            if (_values.TryGetValue(fieldName, out var v)) return (T)v;
            if (typeof(T).IsGenericType && typeof(T).GetGenericTypeDefinition() == typeof(IList<>))
                return (T)Activator.CreateInstance(typeof(List<>).MakeGenericType(typeof(T).GetGenericArguments()[0]));
            return default(T);
        }
        public T Get<T>(Field field) => Get<T>(field.FieldName);
        /// <summary>
        /// The unit is ignored in this stub, so the stored value comes back unconverted; Revit
        /// converts it from internal units into the given unit.
        /// </summary>
        public T Get<T>(string fieldName, ForgeTypeId unit) => Get<T>(fieldName);
        public T Get<T>(Field field, ForgeTypeId unit) => Get<T>(field.FieldName);

        /// <summary>
        /// This stub does not check the value's type against the field's type, which Revit rejects
        /// when they differ.
        /// </summary>
        public void Set<T>(string fieldName, T value)
        {
            var f = Check(fieldName);
            if (value is System.Collections.IList l && f.IsArray) _values[fieldName] = Copy(l);
            else _values[fieldName] = value;
        }
        public void Set<T>(Field field, T value) => Set(field.FieldName, value);
        /// <summary>
        /// The unit is ignored in this stub and the value is stored as given; Revit converts it
        /// from the given unit into internal units.
        /// </summary>
        public void Set<T>(string fieldName, T value, ForgeTypeId unit) => Set(fieldName, value);
        public void Set<T>(Field field, T value, ForgeTypeId unit) => Set(field.FieldName, value);
    }

    public class DataStorage : Element
    {
        private DataStorage(Document document) : base(document) { }
        public static DataStorage Create(Document document) { document.EnsureModifiable(); return new DataStorage(document); }
    }
}

namespace Autodesk.Revit.DB.Mechanical
{
    public class SpatialElement : Element
    {
        protected SpatialElement(Document document) : base(document) { }
        public string Number { get; set; } = "";
        public double Area { get; protected set; }
        public Level Level => Document.GetElement(LevelId) as Level;
    }

    /// <summary>A space over a plan rectangle of a level, up to the next 10 ft.</summary>
    public class Space : SpatialElement
    {
        private readonly UV _min, _max;
        internal Space(Document document, Level level, UV min, UV max) : base(document)
        {
            Category = document.Settings.Categories.get_Item(BuiltInCategory.OST_MEPSpaces);
            LevelId = level?.Id ?? ElementId.InvalidElementId;
            _min = min; _max = max;
            Area = (max.U - min.U) * (max.V - min.V);
            double z = level?.Elevation ?? 0;
            Location = new LocationPoint(new XYZ((min.U + max.U) / 2, (min.V + max.V) / 2, z));
            boundingBox = new BoundingBoxXYZ { Min = new XYZ(min.U, min.V, z), Max = new XYZ(max.U, max.V, z + UnboundedHeight) };
            Number = (document.Elements.OfType<Space>().Count()).ToString();
            base.Name = "Space " + Number;
            AddParameter(BuiltInParameter.ROOM_AREA, "Area", StorageType.Double, Area, true);
        }
        /// <summary>
        /// This stub fixes the height at 10 ft, while in Revit it follows the space's limit and
        /// offset settings.
        /// </summary>
        public double UnboundedHeight => 10.0;
        public ElementId SpaceTypeId { get; set; } = ElementId.InvalidElementId;
        public bool IsPointInSpace(XYZ p)
        {
            double z = Level?.Elevation ?? 0;
            return p.X >= _min.U && p.X <= _max.U && p.Y >= _min.V && p.Y <= _max.V && p.Z >= z - 1e-6 && p.Z <= z + UnboundedHeight;
        }
    }

    /// <summary>A space type with its load densities (internal units).</summary>
    public class HVACLoadSpaceType : ElementType
    {
        private HVACLoadSpaceType(Document document, string name) : base(document) { SpaceTypeName = name; base.Name = name; }
        public static HVACLoadSpaceType Create(Document document, string name) { document.EnsureModifiable(); return new HVACLoadSpaceType(document, name); }
        public string SpaceTypeName { get; set; }
        public double LightingLoadDensity { get; set; }
        public double PowerLoadDensity { get; set; }
    }
}

namespace Autodesk.Revit.ApplicationServices
{
    using Autodesk.Revit.DB;

    /// <summary>The host application: its version, open documents and the shared parameter file it names.</summary>
    public class Application
    {
        internal readonly List<Document> documents = new List<Document>();
        public Application(string versionNumber) { VersionNumber = versionNumber; }
        public string VersionNumber { get; }
        public string VersionName => "Autodesk Revit " + VersionNumber;
        public string VersionBuild => VersionNumber + ".0.0";
        public string Language => "English_GB";
        public string Username { get; set; } = Environment.UserName;
        public string SharedParametersFilename { get; set; } = "";
        public Autodesk.Revit.Creation.Application Create { get; } = new Autodesk.Revit.Creation.Application();
        public DocumentSet Documents { get { var s = new DocumentSet(); foreach (var d in documents) s.Insert(d); return s; } }

        /// <summary>Reads the shared parameter file; null when none is named, an exception when it can't be read.</summary>
        public DefinitionFile OpenSharedParameterFile()
        {
            if (string.IsNullOrEmpty(SharedParametersFilename)) return null;
            if (!System.IO.File.Exists(SharedParametersFilename))
                throw new Autodesk.Revit.Exceptions.InvalidOperationException("The shared parameter file does not exist.");
            return new DefinitionFile(SharedParametersFilename);
        }
    }

    public class DocumentSet : System.Collections.IEnumerable
    {
        private readonly List<Document> _items = new List<Document>();
        public int Size => _items.Count;
        /// <summary>
        /// This stub always adds the document and returns true, while Revit's set returns false for
        /// a document that is already in it.
        /// </summary>
        public bool Insert(Document d) { _items.Add(d); return true; }
        public System.Collections.IEnumerator GetEnumerator() => _items.GetEnumerator();
    }
}

namespace Autodesk.Revit.Exceptions
{
    public class ApplicationException : System.ApplicationException
    {
        public ApplicationException() { }
        public ApplicationException(string message) : base(message) { }
    }
    public class InvalidOperationException : ApplicationException
    {
        public InvalidOperationException() { }
        public InvalidOperationException(string message) : base(message) { }
    }
    public class ModificationOutsideTransactionException : InvalidOperationException
    {
        public ModificationOutsideTransactionException(string message) : base(message) { }
    }
    public class OperationCanceledException : ApplicationException
    {
        public OperationCanceledException() : base("The user aborted the pick operation.") { }
        public OperationCanceledException(string message) : base(message) { }
    }
    public class ArgumentException : ApplicationException
    {
        public ArgumentException(string message) : base(message) { }
    }
    public class ArgumentNullException : ArgumentException
    {
        public ArgumentNullException(string name) : base("The input argument \"" + name + "\" of function is null.") { }
    }
    public class ArgumentOutOfRangeException : ArgumentException
    {
        public ArgumentOutOfRangeException(string name) : base("The input argument \"" + name + "\" is out of range.") { }
    }
    public class ArgumentsInconsistentException : ArgumentException
    {
        public ArgumentsInconsistentException(string message) : base(message) { }
    }
}

namespace Autodesk.Revit.Attributes
{
    public enum TransactionMode { Manual = 1, ReadOnly = 2 }
    public enum RegenerationOption { Manual = 1 }
    public enum JournalingMode { UsingCommandData = 0, NoCommandData = 1 }

    [AttributeUsage(AttributeTargets.Class)]
    public class TransactionAttribute : Attribute
    {
        public TransactionAttribute(TransactionMode mode) { Mode = mode; }
        public TransactionMode Mode { get; }
    }

    [AttributeUsage(AttributeTargets.Class)]
    public class RegenerationAttribute : Attribute
    {
        public RegenerationAttribute(RegenerationOption option) { Option = option; }
        public RegenerationOption Option { get; }
    }

    [AttributeUsage(AttributeTargets.Class)]
    public class JournalingAttribute : Attribute
    {
        public JournalingAttribute(JournalingMode mode) { Mode = mode; }
        public JournalingMode Mode { get; }
    }
}

namespace Autodesk.Revit.DB.Analysis
{
    /// <summary>Energy analysis detail of a model (only named by the add-in's imports).</summary>
    public enum EnergyAnalysisDetailModelTier { NotComputed = 0, FirstLevelBoundaries = 1, SecondLevelBoundaries = 2, Final = 3 }
}
