namespace MiviTro.Render
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using MiviTro.Geometry;
    using Matrix = MiviTro.Geometry.Matrix;

    /// <summary>Projection, scene and status members of vdRender.</summary>
    public abstract partial class vdRender
    {
        static bool mPenCapsSquare;
        /// <summary>Draw wide lines with square caps (all renders).</summary>
        public static bool PenCapsSquare { get { return mPenCapsSquare; } set { mPenCapsSquare = value; } }

        /// <summary>1 while the render draws, 0 when it is finished.</summary>
        public int Status { get { return Started ? 1 : 0; } }
        /// <summary>Black and white printing and display.</summary>
        public bool IsBlackAndWhite
        {
            get { return ColorPalette == ColorDisplay.BlackAndWhite; }
            set { ColorPalette = value ? ColorDisplay.BlackAndWhite : ColorDisplay.Default; }
        }
        /// <summary>True when a progress meter may follow this drawing (screen drawing on a control).</summary>
        public virtual bool CanUseProgressMeter { get { return control != null && Display == DisplayMode.SCREEN && !IsPrinting; } }
        /// <summary>The GDI+ render needs no device context; OpenGL renders create one.</summary>
        public virtual bool IsContextCreated { get { return true; } }
        /// <summary>The colour of the current pen as painted.</summary>
        public Color SystemPenColor { get { return PenStyle.GetFinalColor(this); } }
        /// <summary>The horizontal lens angle (degrees) that matches the vertical one at the aspect of the render.</summary>
        public double HorizontalLensAngle
        {
            get
            {
                double v = LensAngle * Math.PI / 180.0;
                return 2.0 * Math.Atan(Math.Tan(v / 2.0) * AspectRatio) * 180.0 / Math.PI;
            }
        }
        /// <summary>Draws alpha blended even where the render would not; returns the previous state.</summary>
        public bool ForceBlending(bool bvalue)
        {
            return SetBlendDrawMode(bvalue);
        }
        /// <summary>Re-reads the view settings (alias of UpdateProperties).</summary>
        public void Update()
        {
            UpdateProperties();
        }
        /// <summary>The projection from view coordinates to pixels.</summary>
        public Matrix GetProjectionMatrix()
        {
            Matrix m = new Matrix(ProjectionMatrix);
            m.Multiply(View2PixelMatrix);
            return m;
        }
        /// <summary>Maps the point through world2view (when given) and the projection.</summary>
        public gPoint ProjectTransform(gPoint pt, Matrix world2view, Matrix projection)
        {
            gPoint p = world2view == null ? new gPoint(pt) : world2view.Transform(pt);
            return projection == null ? p : projection.projectTransform(p);
        }
        /// <summary>The inverse of ProjectTransform.</summary>
        public gPoint UnProjectTransform(gPoint pt, Matrix world2view, Matrix projection)
        {
            gPoint p = projection == null ? new gPoint(pt) : projection.GetInvertion().projectTransform(pt);
            return world2view == null ? p : world2view.GetInvertion().Transform(p);
        }
        /// <summary>
        /// The depths of the drawing in view coordinates: x the nearest (highest z), y the
        /// farthest, z the height of the view.
        /// </summary>
        public Vector GetNearFarHeight()
        {
            Box ext = DrawingExtents;
            if (ext == null || ext.IsEmpty) return new Vector(0.0, 0.0, ViewSize);
            Box vb = new Box(ext);
            vb.TransformBy(StartedOrBaseWorldToView);
            return new Vector(vb.Max.z, vb.Min.z, ViewSize);
        }
        /// <summary>Maps a world point to view coordinates.</summary>
        public gPoint WorldToView(gPoint pt)
        {
            return StartedOrBaseWorldToView.Transform(pt);
        }
        /// <summary>Draws the scene (figures, lights, sections) and returns its status.</summary>
        public DrawStatus DrawScene(IDrawScene drawsceneObj)
        {
            if (drawsceneObj == null) return DrawStatus.Failed;
            return PureDrawScene(drawsceneObj);
        }
        internal virtual DrawStatus PureDrawScene(IDrawScene drawsceneObj)
        {
            DrawStatus st = drawsceneObj.Draw();
            if (StatusDraw == DrawStatus.Break) return DrawStatus.Break;
            return st;
        }

        /// <summary>
        /// The vertex normals of a polyface, averaging the normals of the faces around a vertex
        /// when they differ by less than the angle (radians); faces further apart keep their own.
        /// The oriented face list repeats the face list; faceNormals holds one normal per face.
        /// </summary>
        public static Vector[] GetOrientedSmoothingNormals(double angle, Int32Array FaceList, gPoints VertexList, out Int32Array orientedFaceList, out Vector[] faceNormals)
        {
            orientedFaceList = new Int32Array();
            int nfaces = FaceList == null ? 0 : FaceList.Count / 5;
            faceNormals = new Vector[nfaces];
            Vector[] vertexNormals = new Vector[nfaces * 4];
            if (nfaces == 0 || VertexList == null) return vertexNormals;
            for (int i = 0; i < FaceList.Count; i++) orientedFaceList.AddItem(FaceList[i]);
            List<int>[] facesOfVertex = new List<int>[VertexList.Count];
            for (int f = 0; f < nfaces; f++)
            {
                int b = f * 5;
                gPoint p1 = VertexList[Math.Abs(FaceList[b]) - 1];
                gPoint p2 = VertexList[Math.Abs(FaceList[b + 1]) - 1];
                gPoint p3 = VertexList[Math.Abs(FaceList[b + 2]) - 1];
                gPoint p4 = FaceList[b + 3] == 0 ? p3 : VertexList[Math.Abs(FaceList[b + 3]) - 1];
                faceNormals[f] = GetOrientedNormal(p1, p2, p3, p4);
                for (int k = 0; k < 4; k++)
                {
                    int vi = Math.Abs(FaceList[b + k]) - 1;
                    if (vi < 0) continue;
                    if (facesOfVertex[vi] == null) facesOfVertex[vi] = new List<int>();
                    facesOfVertex[vi].Add(f);
                }
            }
            double cosLimit = Math.Cos(angle);
            for (int f = 0; f < nfaces; f++)
            {
                for (int k = 0; k < 4; k++)
                {
                    int vi = Math.Abs(FaceList[f * 5 + k]) - 1;
                    Vector fn = faceNormals[f];
                    if (vi < 0 || angle <= 0.0 || facesOfVertex[vi] == null)
                    {
                        vertexNormals[f * 4 + k] = new Vector(fn);
                        continue;
                    }
                    double x = 0, y = 0, z = 0;
                    foreach (int of in facesOfVertex[vi])
                    {
                        Vector on = faceNormals[of];
                        if (on == null) continue;
                        double dot = on.x * fn.x + on.y * fn.y + on.z * fn.z;
                        if (dot < cosLimit) continue;
                        x += on.x; y += on.y; z += on.z;
                    }
                    Vector n = new Vector(x, y, z);
                    if (n.Length == 0.0) n = new Vector(fn);
                    else n.Normalize();
                    vertexNormals[f * 4 + k] = n;
                }
            }
            return vertexNormals;
        }
    }
}
