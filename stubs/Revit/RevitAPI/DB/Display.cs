// Stand-in for the Revit host's API (RevitAPI.dll): the external-service registry (Autodesk.Revit.DB.ExternalService)
// and the direct-context 3-D drawing types (Autodesk.Revit.DB.DirectContext3D). Nothing is drawn here: buffers keep
// what is written to them and servers are kept in the service's list, so a preview's data can be read back.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Revit.DB
{
    /// <summary>A group of elements placed as one.</summary>
    public class Group : Element
    {
        public Group(Document document) : base(document) { }
        /// <summary>
        /// Always gives an empty list in this stub, whereas Revit returns the ids of the group's
        /// members.
        /// </summary>
        public IList<ElementId> GetMemberIds() => new List<ElementId>();
    }
}

namespace Autodesk.Revit.DB.ExternalService
{
    public class ExternalServiceId
    {
        internal ExternalServiceId(Guid guid) { Guid = guid; }
        public Guid Guid { get; }
        public override bool Equals(object obj) => obj is ExternalServiceId o && o.Guid == Guid;
        public override int GetHashCode() => Guid.GetHashCode();
    }

    public interface IExternalServer
    {
        Guid GetServerId();
        ExternalServiceId GetServiceId();
        string GetName();
        string GetVendorId();
        string GetDescription();
    }

    public class ExternalService
    {
        internal readonly List<IExternalServer> servers = new List<IExternalServer>();
        internal ExternalService(ExternalServiceId id) { ServiceId = id; }
        public ExternalServiceId ServiceId { get; }
        public void AddServer(IExternalServer server)
        {
            if (servers.Any(s => s.GetServerId() == server.GetServerId())) throw new Autodesk.Revit.Exceptions.ArgumentException("The server is already registered.");
            servers.Add(server);
        }
        public IList<Guid> GetRegisteredServerIds() => servers.Select(s => s.GetServerId()).ToList();
        public IExternalServer GetServer(Guid id) => servers.FirstOrDefault(s => s.GetServerId() == id);
    }

    public class MultiServerService : ExternalService
    {
        private List<Guid> _active = new List<Guid>();
        internal MultiServerService(ExternalServiceId id) : base(id) { }
        public IList<Guid> GetActiveServerIds() => _active.ToList();
        public void SetActiveServers(IList<Guid> ids) { _active = ids.ToList(); }
        public bool IsActive(Guid id) => _active.Contains(id);
    }

    public static class ExternalServiceRegistry
    {
        private static readonly Dictionary<ExternalServiceId, ExternalService> _services = new Dictionary<ExternalServiceId, ExternalService>();
        public static ExternalService GetService(ExternalServiceId id)
        {
            if (!_services.TryGetValue(id, out var s))
            {
                s = new MultiServerService(id);
                _services[id] = s;
            }
            return s;
        }
    }

    public static class ExternalServices
    {
        public static class BuiltInExternalServices
        {
            public static ExternalServiceId DirectContext3DService { get; } = new ExternalServiceId(new Guid("C3E0B4A8-7B44-4E3B-9E83-3B0E1F3C6D11"));
        }
    }
}

namespace Autodesk.Revit.DB.DirectContext3D
{
    using Autodesk.Revit.DB.ExternalService;

    public interface IDirectContext3DServer : IExternalServer
    {
        string GetApplicationId();
        string GetSourceId();
        bool UsesHandles();
        bool UseInTransparentPass(View view);
        bool CanExecute(View view);
        Outline GetBoundingBox(View view);
        void RenderScene(View view, DisplayStyle displayStyle);
    }

    public enum DisplayStyle { Undefined = -1, Wireframe = 0, HLR = 1, Shading = 2, ShadingWithEdges = 3, Rendering = 4, Realistic = 5, FlatColors = 6 }

    [Flags]
    public enum VertexFormatBits { Position = 1, PositionNormal = 3, PositionColored = 5, PositionNormalColored = 7 }

    public enum PrimitiveType { TriangleList = 0, LineList = 1, PointList = 2 }

    public class ColorWithTransparency
    {
        public ColorWithTransparency(uint red, uint green, uint blue, uint transparency) { Red = red; Green = green; Blue = blue; Transparency = transparency; }
        public uint Red { get; }
        public uint Green { get; }
        public uint Blue { get; }
        public uint Transparency { get; }
    }

    public class VertexPositionColored
    {
        public VertexPositionColored(XYZ position, ColorWithTransparency color) { Position = position; Color = color; }
        public XYZ Position { get; }
        public ColorWithTransparency Color { get; }
        public static int GetSizeInFloats() => 4;
    }

    public class IndexLine
    {
        public IndexLine(int index0, int index1) { Index0 = index0; Index1 = index1; }
        public int Index0 { get; }
        public int Index1 { get; }
        public static int GetSizeInShortInts() => 2;
    }

    public class VertexFormat
    {
        public VertexFormat(VertexFormatBits bits) { Bits = bits; }
        public VertexFormatBits Bits { get; }
        public bool IsValid() => true;
    }

    public class EffectInstance
    {
        public EffectInstance(VertexFormatBits bits) { Bits = bits; }
        public VertexFormatBits Bits { get; }
        public bool IsValid() => true;
    }

    public class VertexStreamPositionColored
    {
        internal readonly List<VertexPositionColored> items = new List<VertexPositionColored>();
        public void AddVertex(VertexPositionColored v) => items.Add(v);
        public void AddVertices(IList<VertexPositionColored> vs) => items.AddRange(vs);
    }

    public class VertexBuffer
    {
        private readonly VertexStreamPositionColored _stream = new VertexStreamPositionColored();
        private bool _mapped;
        public VertexBuffer(int sizeInFloats) { SizeInFloats = sizeInFloats; }
        public int SizeInFloats { get; }
        public bool IsValid() => true;
        /// <summary>
        /// The requested size is ignored and nothing is set aside; mapping here only lets
        /// GetVertexStreamPositionColored be called until Unmap, while Revit maps a buffer of that
        /// many floats for writing.
        /// </summary>
        public void Map(int sizeInFloats) { _mapped = true; }
        public void Unmap() { _mapped = false; }
        public VertexStreamPositionColored GetVertexStreamPositionColored()
        {
            if (!_mapped) throw new Autodesk.Revit.Exceptions.InvalidOperationException("The buffer is not mapped.");
            return _stream;
        }
        public IList<VertexPositionColored> Vertices => _stream.items.ToList();
    }

    public class IndexStreamLine
    {
        internal readonly List<IndexLine> items = new List<IndexLine>();
        public void AddLine(IndexLine line) => items.Add(line);
    }

    public class IndexBuffer
    {
        private readonly IndexStreamLine _stream = new IndexStreamLine();
        private bool _mapped;
        public IndexBuffer(int sizeInShortInts) { SizeInShortInts = sizeInShortInts; }
        public int SizeInShortInts { get; }
        public bool IsValid() => true;
        public void Map(int sizeInShortInts) { _mapped = true; }
        public void Unmap() { _mapped = false; }
        public IndexStreamLine GetIndexStreamLine()
        {
            if (!_mapped) throw new Autodesk.Revit.Exceptions.InvalidOperationException("The buffer is not mapped.");
            return _stream;
        }
    }

    public class Camera
    {
        public XYZ EyePosition { get; set; } = new XYZ(0, 0, 100);
        public XYZ ViewDirection { get; set; } = XYZ.BasisZ.Negate();
        public XYZ UpDirection { get; set; } = XYZ.BasisY;
        public ProjectionMethod ProjectionMethod { get; set; } = ProjectionMethod.Parallel;
        public double TargetDistance { get; set; } = 100;
    }

    /// <summary>Where a server draws: the last world transform and flushed buffers are kept.</summary>
    public static class DrawContext
    {
        public static Transform WorldTransform { get; private set; } = Transform.Identity;
        public static Camera Camera { get; set; } = new Camera();
        public static int FlushCount { get; private set; }
        public static Camera GetCamera() => Camera;
        public static void SetWorldTransform(Transform t) { WorldTransform = t; }
        /// <summary>
        /// Always false in this stub, so a server never sees a transparent pass; Revit reports
        /// whether the pass being drawn is the transparent one.
        /// </summary>
        public static bool IsTransparentPass() => false;
        public static void FlushBuffer(VertexBuffer vertices, int vertexCount, IndexBuffer indices, int indexCount, VertexFormat format, EffectInstance effect, PrimitiveType primitive, int start, int primitiveCount)
        {
            // Nothing is drawn: the buffers and every other argument are ignored and only
            // FlushCount goes up, whereas Revit draws the given primitives from the buffers.
            FlushCount++;
        }
    }
}
