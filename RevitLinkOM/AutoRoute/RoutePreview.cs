using System;
using System.Diagnostics;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.DirectContext3D;
using Autodesk.Revit.DB.ExternalService;

namespace RevitLinkOM.AutoRoute
{
    /// <summary>
    /// The route drawn without ever writing it to the model: lines over the containment, handed to
    /// Revit through its direct-context service.  One server is shared by every document, and it
    /// holds whatever was asked for last until somebody asks again.
    /// </summary>
    internal class RoutePreview : IDirectContext3DServer
    {
        private static RoutePreview instance;
        /// <summary>
        /// This id is used both to register the server and to find it in the list of active
        /// servers.
        /// </summary>
        private static readonly Guid ServerId = new Guid("43b404d4-33eb-408e-8d53-872d29dda055");

        /// <summary>How far, in feet, each extra copy of a line is shifted to make it thicker.</summary>
        private const double Offset = 0.006 / 0.3048;

        /// <summary>
        /// A Scene is never changed once it has been published, so a render that reads the field
        /// once sees one consistent scene.
        /// </summary>
        private class Scene
        {
            public Document Document;
            public List<List<XYZ>> Paths = new List<List<XYZ>>();
            /// <summary>How far, in feet, a path must be lifted off containment it touches.</summary>
            public double LiftPlan;
            /// <summary>
            /// The lift used in every view that is not looking straight up or down.
            /// </summary>
            public double LiftAny;
        }

        /// <summary>
        /// Replaced whole, and volatile so that a new scene set on one thread is seen by the render
        /// on another.
        /// </summary>
        private volatile Scene scene = new Scene();

        /// <summary>
        /// The single server is registered only once, on the first call, but its place among the
        /// active servers is checked again on every call.
        /// </summary>
        public static RoutePreview For(Document doc)
        {
            ExternalService service = ExternalServiceRegistry.GetService(ExternalServices.BuiltInExternalServices.DirectContext3DService);
            if (instance == null)
            {
                instance = new RoutePreview();
                service.AddServer(instance);
            }

            if (service is MultiServerService multi)
            {
                IList<Guid> active = multi.GetActiveServerIds();
                // Revit only calls a direct-context server that is in the active list.
                if (!active.Contains(ServerId)) { active.Add(ServerId); multi.SetActiveServers(active); }
            }

            return instance;
        }

        /// <summary>
        /// A null list of points clears the drawing but keeps the document.
        /// </summary>
        public void Show(Document doc, IList<XYZ> points, double liftPlan = 0, double liftAny = 0)
        {
            ShowMany(doc, points == null ? null : new[] { points }, liftPlan, liftAny);
        }

        public void ShowMany(Document doc, IEnumerable<IList<XYZ>> many, double liftPlan = 0, double liftAny = 0)
        {
            scene = new Scene
            {
                Document = doc,
                Paths = many == null ? new List<List<XYZ>>()
                    : many.Where(p => p != null && p.Count > 1).Select(p => p.ToList()).ToList(),
                LiftPlan = liftPlan,
                LiftAny = liftAny,
            };
        }

        public void Clear() { Show(scene.Document, null); }

        /// <summary>How far a wire among these pieces must be lifted so it never lies flush on one.</summary>
        public static void LiftsFor(IEnumerable<Element> containment, out double plan, out double any)
        {
            double tall = 0, across = 0;
            foreach (Element e in containment)
            {
                if (e == null) continue;

                double h = Feet(e, BuiltInParameter.RBS_CURVE_HEIGHT_PARAM);
                double w = Feet(e, BuiltInParameter.RBS_CURVE_WIDTH_PARAM);
                double d = Feet(e, BuiltInParameter.RBS_CURVE_DIAMETER_PARAM);
                // Round conduit gives a diameter, which stands in for both the height and the
                // width.
                if (d > 0) h = w = d;

                tall = Math.Max(tall, h);
                across = Math.Max(across, Math.Sqrt(h * h + w * w));
            }

            const double Clear = 0.1 / 0.3048;
            // With no sizes at all, both lifts come out at Clear, about 0.33 ft. For a tray 0.5 ft
            // tall, the plan lift is 0.25 + 0.164, about 0.41 ft.
            plan = Math.Max(Clear, tall / 2 + Clear / 2);
            any = Math.Max(Clear, across / 2 + Clear / 2);
        }

        private static double Feet(Element e, BuiltInParameter bip)
        {
            Parameter p = e.get_Parameter(bip);
            return p != null && p.HasValue && p.StorageType == StorageType.Double ? p.AsDouble() : 0;
        }

        public Guid GetServerId() { return ServerId; }
        public string GetVendorId() { return "Garvavik"; }
        public ExternalServiceId GetServiceId() { return ExternalServices.BuiltInExternalServices.DirectContext3DService; }
        public string GetName() { return "EOM route preview"; }
        public string GetDescription() { return "Shows the wiring path Auto Route would give a circuit."; }
        public string GetApplicationId() { return ""; }
        public string GetSourceId() { return ""; }
        public bool UsesHandles() { return false; }

        public bool UseInTransparentPass(View view) { return false; }

        public bool CanExecute(View view)
        {
            Scene s = scene;
            // Nothing is drawn in a view of any document other than the one the route was shown
            // for.
            return s.Document != null && s.Paths.Count > 0 && view.Document.Equals(s.Document);
        }

        public Outline GetBoundingBox(View view)
        {
            Scene s = scene;
            List<XYZ> q = s.Paths.SelectMany(p => p).ToList();
            if (q.Count < 2) return null;

            // The wire is drawn shifted by whatever lift the scene asks for, and that lift depends
            // on the camera.  The box must cover the shifted copy or Revit culls it.
            double lift = 1 + Math.Max(s.LiftPlan, s.LiftAny);
            // The box is widened by 1 ft more than the larger of the two lifts.
            XYZ min = new XYZ(q.Min(p => p.X) - lift, q.Min(p => p.Y) - lift, q.Min(p => p.Z) - lift);
            XYZ max = new XYZ(q.Max(p => p.X) + lift, q.Max(p => p.Y) + lift, q.Max(p => p.Z) + lift);
            return new Outline(min, max);
        }

        public void RenderScene(View view, DisplayStyle displayStyle)
        {
            Scene s = scene;
            if (s.Paths.Count == 0) return;

            // The buffers are built again only for a new scene, or when Revit has let the old ones
            // go.
            if (built != s || vertices == null || !vertices.IsValid() || !indices.IsValid() || !effect.IsValid())
            {
                Build(s.Paths);
                built = s;
            }

            if (lineCount == 0) return;

            DrawContext.SetWorldTransform(TowardsViewer(s));
            DrawContext.FlushBuffer(vertices, vertexCount, indices, lineCount * IndexLine.GetSizeInShortInts(), format, effect, PrimitiveType.LineList, 0, lineCount);
        }

        private readonly ColorWithTransparency colour = new ColorWithTransparency(230, 0, 180, 0);

        /// <summary>
        /// The whole route moved by the lift the view asks for, so it is drawn in front of the
        /// containment it runs along: the plan lift when looking straight up or down, the other
        /// lift in every other view.
        /// </summary>
        private Transform TowardsViewer(Scene s)
        {
            Camera camera = DrawContext.GetCamera();
            XYZ view = camera.ViewDirection.Normalize();

            // Looking within about 8 degrees of straight up or down counts as a plan view.
            double lift = Math.Abs(view.Z) > 0.99 ? s.LiftPlan : s.LiftAny;

            if (lift <= 0) return Transform.Identity;

            if (camera.ProjectionMethod == ProjectionMethod.Perspective)
            {
                // Scaled about the eye, so a route at the target distance moves one lift towards
                // the viewer; the distance is kept at least four lifts.
                XYZ eye = camera.EyePosition;
                // Keeping the distance at least four lifts holds the scale factor at 0.75 or more,
                // so it never reaches zero or turns negative.
                double distance = Math.Max(camera.TargetDistance, 4 * lift);
                Transform scale = Transform.Identity.ScaleBasis(1 - lift / distance);
                // Moves to the eye, scales, and moves back, which shrinks the scene about the eye.
                return Transform.CreateTranslation(eye).Multiply(scale).Multiply(Transform.CreateTranslation(eye.Negate()));
            }

            return Transform.CreateTranslation(view.Negate() * lift);
        }

        [Conditional("DEBUG")]
        private static void Trace(string text) { }

        private void Build(List<List<XYZ>> all)
        {
            // Each segment is drawn on the path and once more shifted each way along x, y and z,
            // so the line reads thicker on screen.
            XYZ[] copies = new[]
            {
                XYZ.Zero,
                new XYZ(Offset, 0, 0),  new XYZ(-Offset, 0, 0),
                new XYZ(0, Offset, 0),  new XYZ(0, -Offset, 0),
                new XYZ(0, 0, Offset),  new XYZ(0, 0, -Offset),
            };

            List<VertexPositionColored> corners = new List<VertexPositionColored>();
            foreach (List<XYZ> path in all)
            {
                for (int i = 1; i < path.Count; i++)
                    foreach (XYZ offset in copies)
                    {
                        corners.Add(new VertexPositionColored(path[i - 1] + offset, colour));
                        corners.Add(new VertexPositionColored(path[i] + offset, colour));
                    }
            }

            vertexCount = corners.Count;
            lineCount = corners.Count / 2;

            format = new VertexFormat(VertexFormatBits.PositionColored);
            effect = new EffectInstance(VertexFormatBits.PositionColored);

            // The size given is in floats, as the buffer expects, and not in vertices.
            int stride = VertexPositionColored.GetSizeInFloats() * vertexCount;
            vertices = new VertexBuffer(stride);
            vertices.Map(stride);
            vertices.GetVertexStreamPositionColored().AddVertices(corners);
            vertices.Unmap();

            int ints = IndexLine.GetSizeInShortInts() * lineCount;
            indices = new IndexBuffer(ints);
            indices.Map(ints);
            IndexStreamLine stream = indices.GetIndexStreamLine();
            // The vertices were added in pairs, so line i always joins vertex 2i to vertex 2i+1.
            for (int i = 0; i < lineCount; i++) stream.AddLine(new IndexLine(2 * i, 2 * i + 1));
            indices.Unmap();
        }

        private Scene built;
        private VertexBuffer vertices;
        private IndexBuffer indices;
        private VertexFormat format;
        private EffectInstance effect;
        private int vertexCount;
        private int lineCount;
    }
}
