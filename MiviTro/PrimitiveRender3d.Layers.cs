// What the ray-traced rendering (vdRay) reads from the collected primitives (PrimitiveRender3d):
// texture coordinates, per-vertex normals, line pipes, the material values of a pen, the lights,
// the meshes as vertex/normal/index lists, and the camera of the scene.
namespace RenderFormats
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using MiviTro.Geometry;
    using MiviTro.Render;
    using MiviTro.Professional.vdFigures;
    using Matrix = MiviTro.Geometry.Matrix;

    public partial class PrimitiveRender3d
    {
        /// <summary>A texture coordinate (u, v).</summary>
        public class pt2d
        {
            public double x, y;
            public pt2d(double x, double y) { this.x = x; this.y = y; }
            /// <summary>The texture coordinate of a point mapped through a material matrix: its x and y.</summary>
            public static implicit operator pt2d(gPoint p) { return p == null ? null : new pt2d(p.x, p.y); }
        }

        /// <summary>A drawn line kept as a pipe of the given radius through its world points.</summary>
        public class POLYLINE : Primitive
        {
            public double radius;
            public gPoints pts { get { return points; } }
        }

        public partial class PENSTYLE
        {
            /// <summary>The material values of the pen (transparency, ambient, specular, ...).</summary>
            public vdGdiPenStyleMaterialExtra MaterialExtra = vdGdiPenStyleMaterialExtra.CreateDefault();
            /// <summary>Opacity from 0 (clear) to 1 (opaque).</summary>
            public double Transparency { get { return MaterialExtra.Transparency / 255.0; } }
            public double Transmit { get { return MaterialExtra.Transmit; } }
            public double Ambient { get { return MaterialExtra.Ambient; } }
            public double Diffuse { get { return MaterialExtra.Diffuse; } }
            public double Specular { get { return MaterialExtra.Specular; } }
            public double Roughness { get { return MaterialExtra.Roughness; } }
            public double Metallic { get { return MaterialExtra.Metallic; } }
            public double Reflection { get { return MaterialExtra.Reflection; } }
            public double Refraction { get { return MaterialExtra.Refraction; } }
        }

        public partial class TRIANGLE
        {
            /// <summary>The normals at the corners; null for a flat triangle (the face normal serves).</summary>
            public Vector n1, n2, n3;
        }

        public partial class MESH
        {
            public delegate void VertexMethod(gPoint p);
            public delegate void Normal_VectorMethod(Vector v);
            public delegate void UV_VectorMethod(pt2d p);
            public delegate void Triangle_indicesMethod(int i0, int i1, int i2);
            public delegate void TriangleMethod(TRIANGLE t);

            List<int[]> mTriangles;
            List<Vector> mSmoothNormals;

            /// <summary>
            /// The triangles of the faces as 0-based vertex indices and the face each comes from:
            /// a face (four signed 1-based indices, then one more integer) is split along its 1-3
            /// diagonal; a half whose corners repeat is left out.
            /// </summary>
            List<int[]> Triangles
            {
                get
                {
                    if (mTriangles != null) return mTriangles;
                    mTriangles = new List<int[]>();
                    for (int i = 0; i + 3 < FaceList.Count; i += 5)
                    {
                        int i1 = Math.Abs(FaceList[i]) - 1, i2 = Math.Abs(FaceList[i + 1]) - 1, i3 = Math.Abs(FaceList[i + 2]) - 1, i4 = Math.Abs(FaceList[i + 3]) - 1;
                        if (i1 != i2 && i1 != i3 && i2 != i3) mTriangles.Add(new int[] { i1, i2, i3, i / 5 });
                        if (i1 != i3 && i1 != i4 && i3 != i4) mTriangles.Add(new int[] { i1, i3, i4, i / 5 });
                    }
                    return mTriangles;
                }
            }

            gPoint WorldVertex(int i)
            {
                gPoint p = VertexList[i];
                return object2view != null ? object2view.Transform(p) : new gPoint(p);
            }

            public int getNumTriangles() { return Triangles.Count; }
            public int getNumVertexes() { return VertexList.Count; }

            /// <summary>
            /// One normal a vertex (in world directions): the mean of the normals of the faces
            /// that use it.
            /// </summary>
            public List<Vector> SmoothNormals
            {
                get
                {
                    if (mSmoothNormals != null) return mSmoothNormals;
                    Vector[] sums = new Vector[VertexList.Count];
                    foreach (int[] t in Triangles)
                    {
                        Vector n = t[3] < FaceNormals.Length && FaceNormals[t[3]] != null ? FaceNormals[t[3]] : vdRender.GetOrientedNormal(VertexList[t[0]], VertexList[t[1]], VertexList[t[2]], null);
                        for (int k = 0; k < 3; k++)
                            sums[t[k]] = sums[t[k]] == null ? new Vector(n) : sums[t[k]] + n;
                    }
                    mSmoothNormals = new List<Vector>(sums.Length);
                    foreach (Vector s in sums)
                    {
                        Vector v = s ?? new Vector(0, 0, 1);
                        if (object2view != null) object2view.TransformVector(v, true);
                        else v.Normalize();
                        mSmoothNormals.Add(v);
                    }
                    return mSmoothNormals;
                }
            }

            public void EnumVertexes(VertexMethod method)
            {
                for (int i = 0; i < VertexList.Count; i++) method(WorldVertex(i));
            }
            public void EnumNormals(Normal_VectorMethod method)
            {
                foreach (Vector v in SmoothNormals) method(v);
            }
            /// <summary>The texture coordinate of every vertex: the vertex through the material matrix (0, 0 without one).</summary>
            public void EnumUV_Vectors(UV_VectorMethod method)
            {
                foreach (gPoint p in VertexList) method(materialMatrix != null ? (pt2d)materialMatrix.Transform(p) : new pt2d(0, 0));
            }
            public void EnumTriangle_indices(Triangle_indicesMethod method)
            {
                foreach (int[] t in Triangles) method(t[0], t[1], t[2]);
            }
            /// <summary>The normal (and texture coordinate) indices of the triangles: one normal a vertex, so the vertex indices.</summary>
            public void EnumNormal_indices(Triangle_indicesMethod method)
            {
                foreach (int[] t in Triangles) method(t[0], t[1], t[2]);
            }
            /// <summary>Every triangle of the mesh in world coordinates, with its corner normals.</summary>
            public void EnumTriangles(TriangleMethod method)
            {
                List<Vector> normals = SmoothNormals;
                foreach (int[] t in Triangles)
                {
                    Vector n = t[3] < FaceNormals.Length ? FaceNormals[t[3]] : null;
                    TRIANGLE tr = new TRIANGLE(VertexList[t[0]], VertexList[t[1]], VertexList[t[2]], n, object2view, materialMatrix, null, null, null, null, t[3], penstyle != null && !penstyle.IsImageRepeated, 0);
                    tr.n1 = normals[t[0]]; tr.n2 = normals[t[1]]; tr.n3 = normals[t[2]];
                    method(tr);
                }
            }
        }

        /// <summary>A light of the collected scene, as the scene exports read it.</summary>
        public class LIGHT
        {
            readonly IRenderingLight mLight;
            public LIGHT(IRenderingLight light) { mLight = light; }
            /// <summary>The light of the drawing.</summary>
            public IRenderingLight Light { get { return mLight; } }
            public gPoint position { get { return mLight.Position ?? new gPoint(); } }
            public Vector direction { get { return mLight.Direction ?? new Vector(0, 0, -1); } }
            /// <summary>The default light that goes with the eye.</summary>
            public bool global { get { return mLight.GlobalLight; } }
            public LightType type { get { return mLight.TypeOfLight; } }
            public double SpotAngle { get { return mLight.SpotAngle; } }
            public double SpotFallOff { get { return mLight.SpotFallOff; } }
            public Color color { get { return mLight.color; } }
            public byte IntensityValue { get { return mLight.IntensityValue; } }

            /// <summary>
            /// The world position of the light for the view world2view whose geometry lies from
            /// depth zFar to zNear: the light's own, or for the global light a point on the eye's
            /// axis in front of all the geometry.
            /// </summary>
            public gPoint getPosition(Matrix world2view, double zNear, double zFar)
            {
                if (!global || world2view == null) return new gPoint(position);
                double front = Math.Max(zNear, zFar) + Math.Abs(zFar - zNear);
                return world2view.GetInvertion().Transform(new gPoint(0, 0, front));
            }
            /// <summary>The world direction of the light; for the global light the direction the eye looks.</summary>
            public Vector getDirection(Matrix world2view)
            {
                if (!global || world2view == null) return new Vector(direction);
                Vector v = new Vector(0, 0, -1);
                world2view.GetInvertion().TransformVector(v, true);
                return v;
            }
        }

        public partial class PrimitivesRender
        {
            /// <summary>The colours of the drawing the primitives come from (its background).</summary>
            public vdGdiPenStyles palette = new vdGdiPenStyles();
        }
    }
}

namespace MiviTro.Render
{
    using System;
    using MiviTro.Geometry;
    using RenderFormats;
    using Matrix = MiviTro.Geometry.Matrix;

    public static partial class PrimitivesExport
    {
        public partial class RenderProperties
        {
            /// <summary>The same scene and lens seen from another camera position and target.</summary>
            public RenderProperties(RenderProperties from, gPoint cameraPosition, gPoint targetPosition)
                : this(from.Primitives, from.IsPerspective, from.FocalLength, from.LensAngle, from.ViewSize, from.AspectRatioX, from.TwistAngle, cameraPosition, targetPosition)
            {
            }

            /// <summary>World to view: the eye at the origin looking along -Z, turned by the twist angle.</summary>
            public Matrix GetWorld2ViewMatrix()
            {
                Matrix m = new Matrix();
                m.SetLookAt(CameraPosition, TargetPosition, TwistAngle);
                return m;
            }

            Box ViewExtents()
            {
                Box b = new Box(Primitives == null ? new Box() : Primitives.extents);
                if (!b.IsEmpty) b.TransformBy(GetWorld2ViewMatrix());
                return b;
            }
            /// <summary>The view depth of the geometry nearest the eye (the largest z of the view); 0 with no geometry.</summary>
            public double GetEyeNearest()
            {
                Box b = ViewExtents();
                return b.IsEmpty ? 0.0 : b.Max.z;
            }
            /// <summary>The view depth of the geometry farthest from the eye (the smallest z of the view); 0 with no geometry.</summary>
            public double GetEyeFarthest()
            {
                Box b = ViewExtents();
                return b.IsEmpty ? 0.0 : b.Min.z;
            }
            /// <summary>The world direction that is up on the screen.</summary>
            public Vector GetCameraUpDirection()
            {
                Vector up = new Vector(0, 1, 0);
                GetWorld2ViewMatrix().GetInvertion().TransformVector(up, true);
                return up;
            }
        }
    }

    public partial class ImageBind
    {
        /// <summary>The whole image as a bitmap; null when there is no image.</summary>
        public System.Drawing.Bitmap GetBitmap()
        {
            double aspect;
            return GetBitmap(null, out aspect);
        }
    }
}
