/*
 * Collects what a document draws as world-coordinate primitives for exports that need its
 * surfaces. PrimitiveRender3d overrides the draw calls: lines become line strips, polygons and
 * four-sided faces are split into triangles, and every point goes to world coordinates. Each
 * primitive is filed under the group whose PENSTYLE equals the current pen, and triangles also
 * grow the extents box. Images, clears, clip outlines and pixel lines are dropped, and lights are
 * kept once each. PrimitivesExport.Export sets the render up from the document's model render and
 * draws the scene between StartDraw and EndDraw. RenderProperties pairs the result with camera
 * values and flattens its triangles.
 */
namespace RenderFormats
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using MiviTro.Generics;
    using MiviTro.Geometry;
    using MiviTro.Render;
    using Matrix = MiviTro.Geometry.Matrix;

    /// <summary>
    /// A render that collects the faces the figures draw as world-coordinate triangles, grouped
    /// by pen, for the exports that need the surfaces of the drawing (STL, ray tracing).
    /// </summary>
    public partial class PrimitiveRender3d : vdRender
    {
        #region Nested types
        /// <summary>What the collecting keeps.</summary>
        [Flags]
        public enum DrawFlags
        {
            /// <summary>
            /// With None only faces are kept; DrawLines lets AddLine keep line strips, and
            /// DrawStrings lets DrawString reach the base render.
            /// </summary>
            None = 0,
            DrawLines = 1,
            DrawStrings = 2,
            DrawAll = DrawLines | DrawStrings,
        }
        /// <summary>The colour and material of a group of primitives.</summary>
        public partial class PENSTYLE
        {
            /// <summary>
            /// One counter is shared by every pen, and Interlocked.Increment gives each new
            /// instance its own Id even across threads, starting at 1. Id takes no part in Equals,
            /// so two equal pens still carry different Ids.
            /// </summary>
            static int mNextId;
            /// <summary>A number that tells the pens apart (material names).</summary>
            public readonly int Id = System.Threading.Interlocked.Increment(ref mNextId);
            /// <summary>
            /// alpha starts at 255, so a pen made from a null source is opaque black.
            /// </summary>
            public byte red, green, blue, alpha = 255;
            public Color color { get { return Color.FromArgb(alpha, red, green, blue); } }
            public ImageBind MaterialImage;
            public bool IsImageRepeated = true;
            /// <summary>
            /// A new object is built on every call, and grouping relies on Equals rather than
            /// identity. A null source yields the default pen: opaque black, no image, image
            /// repeated.
            /// </summary>
            public static PENSTYLE CrearePen(vdGdiPenStyle pen)
            {
                PENSTYLE p = new PENSTYLE();
                if (pen == null) return p;
                p.red = pen.color.R; p.green = pen.color.G; p.blue = pen.color.B; p.alpha = pen.AlphaBlending;
                p.MaterialImage = pen.MaterialBind;
                p.IsImageRepeated = pen.IsImageRepeated;
                p.MaterialExtra = pen.Extra;
                return p;
            }
            /// <summary>
            /// Colour, alpha and repeat flag are compared by value, the image by reference and
            /// MaterialExtra by its own Equals; Id is ignored.
            /// </summary>
            public override bool Equals(object obj)
            {
                PENSTYLE o = obj as PENSTYLE;
                return o != null && o.red == red && o.green == green && o.blue == blue && o.alpha == alpha && ReferenceEquals(o.MaterialImage, MaterialImage) && o.IsImageRepeated == IsImageRepeated && o.MaterialExtra.Equals(MaterialExtra);
            }
            /// <summary>
            /// Only colour and alpha feed the hash, which stays consistent with Equals because
            /// equal pens share them. Example: red 1, green 2, blue 3, alpha 255 gives 0x010203FF.
            /// </summary>
            public override int GetHashCode() { return (red << 24) ^ (green << 16) ^ (blue << 8) ^ alpha; }
        }
        /// <summary>A primitive: its world points and how they are read.</summary>
        public class Primitive
        {
            public OpenGLPrimitive type;
            public gPoints points = new gPoints();
        }
        /// <summary>How the points of a primitive are read.</summary>
        public enum OpenGLPrimitive
        {
            /// <summary>
            /// The values match OpenGL's GL_LINE_STRIP (3) and GL_TRIANGLES (4) constants.
            /// </summary>
            GL_LINE_STRIP = 3,
            GL_TRIANGLES = 4,
        }
        /// <summary>A triangle in world coordinates with its normal.</summary>
        public partial class TRIANGLE : Primitive
        {
            public gPoint p1, p2, p3;
            public Vector normal;
            /// <summary>The texture coordinates of the corners, or null without a material.</summary>
            public pt2d tp1, tp2, tp3;
            /// <summary>Hidden edges: bit 1 the first, 2 the second, 4 the third.</summary>
            public int visibility;
            public int Id;
            public bool ClampTexture;
            /// <summary>
            /// The corners are copied, so later changes to the caller's points leave the triangle
            /// alone. The same copies go into points, so p1 and points[0] are one object. The
            /// normal follows the corner order.
            /// </summary>
            public TRIANGLE(gPoint p1, gPoint p2, gPoint p3)
            {
                type = OpenGLPrimitive.GL_TRIANGLES;
                this.p1 = new gPoint(p1); this.p2 = new gPoint(p2); this.p3 = new gPoint(p3);
                points.Add(this.p1); points.Add(this.p2); points.Add(this.p3);
                normal = vdRender.GetOrientedNormal(p1, p2, p3, null);
            }
            /// <summary>
            /// A triangle of a mesh: the corners go through object2view (when given); the texture
            /// coordinates are the given ones or the corners through the material matrix.
            /// </summary>
            public TRIANGLE(gPoint p1, gPoint p2, gPoint p3, Vector normal, Matrix object2view, Matrix materialMatrix, gPoint tp1, gPoint tp2, gPoint tp3, object tag, int id, bool clampTexture, int visibility)
                : this(object2view == null ? p1 : object2view.Transform(p1), object2view == null ? p2 : object2view.Transform(p2), object2view == null ? p3 : object2view.Transform(p3))
            {
                // A given normal replaces the one computed from the transformed corners. It is
                // copied first, so the caller's vector is not transformed.
                if (normal != null)
                {
                    this.normal = new Vector(normal);
                    if (object2view != null) object2view.TransformVector(this.normal, true);
                }
                // Given texture coordinates are used only when all three are present. Otherwise
                // the material matrix is applied to the untransformed corner parameters, not to
                // the object2view results. With neither, tp1 to tp3 stay null.
                if (tp1 != null && tp2 != null && tp3 != null) { this.tp1 = tp1; this.tp2 = tp2; this.tp3 = tp3; }
                else if (materialMatrix != null)
                {
                    this.tp1 = materialMatrix.Transform(p1); this.tp2 = materialMatrix.Transform(p2); this.tp3 = materialMatrix.Transform(p3);
                }
                Id = id;
                ClampTexture = clampTexture;
                this.visibility = visibility;
            }
        }
        /// <summary>A polyface kept whole: its vertexes, its face list (five integers a face) and face normals.</summary>
        public partial class MESH : Primitive
        {
            public gPoints VertexList = new gPoints();
            public Int32Array FaceList = new Int32Array();
            public Vector[] FaceNormals = new Vector[0];
            public Matrix object2view;
            public Matrix materialMatrix;
            public PENSTYLE penstyle;
        }
        /// <summary>A section plane applied to the collected drawing.</summary>
        public class SECTION
        {
            public gPoint origin;
            public Vector direction;
        }
        /// <summary>The primitives drawn with one pen.</summary>
        public class PenStylePrimitiveObjects
        {
            public PENSTYLE penstyle;
            public List<Primitive> items = new List<Primitive>();
        }
        /// <summary>The collected drawing.</summary>
        public partial class PrimitivesRender
        {
            /// <summary>
            /// The groups keep the order in which each distinct pen first appeared.
            /// </summary>
            public List<PenStylePrimitiveObjects> items = new List<PenStylePrimitiveObjects>();
            public List<SECTION> sectionclips = new List<SECTION>();
            public List<LIGHT> lights = new List<LIGHT>();
            public Box extents = new Box();
            /// <summary>
            /// The search is linear in the number of groups. A pen equal to none of them starts a
            /// new group at the end.
            /// </summary>
            internal PenStylePrimitiveObjects GroupOf(PENSTYLE pen)
            {
                foreach (PenStylePrimitiveObjects g in items)
                    if (g.penstyle.Equals(pen)) return g;
                PenStylePrimitiveObjects n = new PenStylePrimitiveObjects();
                n.penstyle = pen;
                items.Add(n);
                return n;
            }
            /// <summary>
            /// Counts every kind of primitive, line strips and meshes as well as triangles.
            /// </summary>
            public int NumPrimitives
            {
                get
                {
                    int n = 0;
                    foreach (PenStylePrimitiveObjects g in items) n += g.items.Count;
                    return n;
                }
            }
        }
        #endregion

        readonly DrawFlags mFlags;
        readonly PrimitivesRender mPrimitives = new PrimitivesRender();

        /// <summary>
        /// The render always starts in Shade mode, and the flags are fixed for its lifetime.
        /// </summary>
        public PrimitiveRender3d(DrawFlags flags)
        {
            mFlags = flags;
            RenderMode = Mode.Shade;
        }
        public PrimitivesRender Primitives { get { return mPrimitives; } }
        public override DisplayMode Display { get { return DisplayMode.PRINT_MAX; } }
        public override bool IsBoundaryClip(Box bound) { return true; }

        /// <summary>
        /// A point goes through CurrentMatrix first and then StartedViewToWorldMatrix. Swapping the
        /// order would give other results, since matrix products don't commute.
        /// </summary>
        gPoint ToWorld(gPoint p)
        {
            return StartedViewToWorldMatrix.Transform(CurrentMatrix.Transform(p));
        }
        void AddTriangle(gPoint a, gPoint b, gPoint c)
        {
            gPoint wa = ToWorld(a), wb = ToWorld(b), wc = ToWorld(c);
            // A triangle is dropped when any two of its world corners are AreEqual, so slivers
            // that collapse to a line never reach the export.
            if (wa.AreEqual(wb) || wb.AreEqual(wc) || wa.AreEqual(wc)) return;
            TRIANGLE t = new TRIANGLE(wa, wb, wc);
            mPrimitives.GroupOf(PENSTYLE.CrearePen(PenStyle)).items.Add(t);
            // Only triangles widen the extents; line strips never do.
            mPrimitives.extents.AddPoint(wa); mPrimitives.extents.AddPoint(wb); mPrimitives.extents.AddPoint(wc);
        }
        void AddLine(gPoints points)
        {
            // Lines are kept only with DrawLines and at least two points. The strip's radius is
            // half a pixel size.
            if ((mFlags & DrawFlags.DrawLines) == 0 || points == null || points.Count < 2) return;
            POLYLINE p = new POLYLINE();
            p.type = OpenGLPrimitive.GL_LINE_STRIP;
            p.radius = PixelSize / 2.0;
            foreach (gPoint pt in points) p.points.Add(ToWorld(pt));
            mPrimitives.GroupOf(PENSTYLE.CrearePen(PenStyle)).items.Add(p);
        }
        public override void DrawLine(object sender, gPoint sp, gPoint ep)
        {
            gPoints pts = new gPoints();
            pts.Add(sp); pts.Add(ep);
            AddLine(pts);
        }
        public override void DrawPLine(object sender, gPoints points)
        {
            AddLine(points);
        }
        public override void DrawSolidPolygon(object sender, gPoints inpoints, PolygonType ptype)
        {
            // Fewer than three points make no face.
            if (inpoints == null || inpoints.Count < 3) return;
            if (ptype == PolygonType.TriangleStrip)
            {
                // Triangle i takes points i, i+1 and i+2, and odd triangles swap their first two
                // points so the winding stays the same. Example with five points: (0,1,2),
                // (2,1,3), (2,3,4), which is n−2 triangles.
                for (int i = 0; i + 2 < inpoints.Count; i++)
                {
                    if (i % 2 == 0) AddTriangle(inpoints[i], inpoints[i + 1], inpoints[i + 2]);
                    else AddTriangle(inpoints[i + 1], inpoints[i], inpoints[i + 2]);
                }
                return;
            }
            // a fan over the (convex) polygon
            for (int i = 1; i + 1 < inpoints.Count; i++) AddTriangle(inpoints[0], inpoints[i], inpoints[i + 1]);
        }
        public override void DrawFace4(object sender, gPoint p1, gPoint p2, gPoint p3, gPoint p4, bool visible1, bool visible2, bool visible3, bool visible4)
        {
            // The face is split into (p1,p2,p3) and (p1,p3,p4). The second triangle is skipped
            // when p4 is null or repeats p3 or p1, which makes the face a triangle. The edge
            // visibility flags are not kept.
            AddTriangle(p1, p2, p3);
            if (p4 != null && !p4.AreEqual(p3) && !p4.AreEqual(p1)) AddTriangle(p1, p3, p4);
        }
        public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, string str, Box textBox)
        {
            // Text passes to the base render only when DrawStrings is set.
            if ((mFlags & DrawFlags.DrawStrings) == 0) return;
            base.DrawString(sender, style, extra, str, textBox);
        }
        /// <summary>
        /// Images, background clears, clip outlines and pixel lines add nothing to the collection.
        /// </summary>
        public override void DrawImage(object sender, ImageBind cImage, double cWidth, double cHeight)
        {
        }
        public override void Clear(Color color, bool applyGradient)
        {
        }
        public override void PushClipPerigram(Matrix toView, gPoints perigram, MiviTro.Geometry.GpcWrapper.ClippingOperation oper)
        {
        }
        public override void PopClipPerigram()
        {
        }
        public override void PixelLineDraw(gPoint p1, gPoint p2)
        {
        }
        public override void DrawLight(object sender, IRenderingLight light)
        {
            // A light is added only once: Exists compares the given light by reference with the
            // Light held by each LIGHT already kept.
            if (light != null && !mPrimitives.lights.Exists(l => ReferenceEquals(l.Light, light))) mPrimitives.lights.Add(new LIGHT(light));
        }
    }
}

namespace MiviTro.Render
{
    using System;
    using MiviTro.Generics;
    using MiviTro.Geometry;
    using MiviTro.Professional.Utilities;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdCollections;
    using RenderFormats;
    using Matrix = MiviTro.Geometry.Matrix;

    /// <summary>Collects the surfaces of a document as triangles (see PrimitiveRender3d).</summary>
    public static partial class PrimitivesExport
    {
        /// <summary>A triangle of the export in world coordinates.</summary>
        public class TRIANGLE_EX
        {
            public gPoint p1, p2, p3;
            public Vector normal;
            public PrimitiveRender3d.PENSTYLE penstyle;
        }
        /// <summary>The collected primitives and the view they are seen from.</summary>
        public partial class RenderProperties
        {
            public PrimitiveRender3d.PrimitivesRender Primitives;
            public bool IsPerspective;
            /// <summary>
            /// By default AspectRatioX is 1, the camera sits at the origin and the target is at
            /// (0,0,-1).
            /// </summary>
            public double FocalLength, LensAngle, ViewSize, AspectRatioX = 1.0, TwistAngle;
            public gPoint CameraPosition = new gPoint(), TargetPosition = new gPoint(0, 0, -1);
            public RenderProperties(MiviTro.Professional.vdPrimaries.vdView view, PrimitiveRender3d.PrimitivesRender primitives)
            {
                Primitives = primitives;
            }
            public RenderProperties(PrimitiveRender3d.PrimitivesRender primitives, bool isPerspective, double focalLength, double lensAngle, double viewSize, double aspect, double twistAngle, gPoint cameraPosition, gPoint targetPosition)
            {
                Primitives = primitives;
                IsPerspective = isPerspective;
                FocalLength = focalLength;
                LensAngle = lensAngle;
                ViewSize = viewSize;
                AspectRatioX = aspect;
                TwistAngle = twistAngle;
                // A null camera or target keeps the default position.
                if (cameraPosition != null) CameraPosition = cameraPosition;
                if (targetPosition != null) TargetPosition = targetPosition;
            }
            /// <summary>
            /// Gives 0 when there is no collection.
            /// </summary>
            public int NumPrimitives() { return Primitives == null ? 0 : Primitives.NumPrimitives; }
            /// <summary>Every triangle collected, with its pen.</summary>
            public vdArray<TRIANGLE_EX> GetAllTriangles(ProgressMeter meter)
            {
                vdArray<TRIANGLE_EX> ret = new vdArray<TRIANGLE_EX>();
                if (Primitives == null) return ret;
                foreach (PrimitiveRender3d.PenStylePrimitiveObjects g in Primitives.items)
                    foreach (PrimitiveRender3d.Primitive p in g.items)
                    {
                        // Only TRIANGLE primitives are returned, so line strips and meshes are
                        // skipped. The order runs pen group by pen group, and within each group in
                        // the order the triangles were added.
                        PrimitiveRender3d.TRIANGLE t = p as PrimitiveRender3d.TRIANGLE;
                        if (t == null) continue;
                        ret.AddItem(new TRIANGLE_EX { p1 = t.p1, p2 = t.p2, p3 = t.p3, normal = t.normal, penstyle = g.penstyle });
                    }
                return ret;
            }
        }
        /// <summary>Draws the model of the document into a PrimitiveRender3d and returns what it collected.</summary>
        public static PrimitiveRender3d.PrimitivesRender Export(vdDocument document, PrimitiveRender3d.DrawFlags flags)
        {
            PrimitiveRender3d render = new PrimitiveRender3d(flags);
            // A null document gives an empty collection rather than null.
            if (document == null) return render.Primitives;
            vdRender model = document.Model.Render;
            render.MatchProperties(model);
            // Shade is set after MatchProperties, so it holds whatever mode the copied properties
            // carry.
            render.RenderMode = vdRender.Mode.Shade;
            render.GlobalProperties = document.GlobalRenderProperties;
            // When the model render has no palette, the document palette is used instead. The
            // chosen palette is also stored with the primitives.
            render.Palette = model.Palette ?? document.Palette.AsSystemPalette();
            render.Primitives.palette = render.Palette;
            render.StartDraw(true);
            // The scene is drawn, and EndDraw called, only if StartDraw actually started.
            // Otherwise the collection comes back empty.
            if (render.Started)
            {
                vdEntities.DrawScene(document, null, document.Lights, document.Model.Entities, render, false);
                render.EndDraw();
            }
            return render.Primitives;
        }
    }
}
