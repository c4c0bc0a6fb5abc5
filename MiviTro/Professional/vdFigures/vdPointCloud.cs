/*
 * Holds a point cloud as a list of points in its own coordinate system, with an optional packed
 * RGB value for each point, and draws each point as a small cross or dot sized in pixels.
 * ECSMatrix maps the points to world, and bounding box, osnap, explode, export and drawing all
 * read the points through Count, GetPointAt and GetColorAt. Drawing goes through the nested
 * PointCloudDrawId, which projects each point straight to pixels and thins the points with a
 * static grid shared by every cloud. It then picks an OpenGL, native, selection or plain line
 * writer. Sub-point picking runs ActionSelectSubPoints, which fills mDrawIndexes so the picked
 * points draw in pointSelectionColor until the action is disposed. LAS import and export go
 * through the native reader and writer.
 */
using System;
using System.Collections.Generic;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using System.ComponentModel;
using MiviTro.Professional.Utilities;
using System.Runtime.InteropServices;
using MiviTro.Actions;
using MiviTro.WinMessages;
using static MiviTro.Render.vdgl;
using static MiviTro.Render.vdglTypes;
using System.Drawing;
using static MiviTro.Render.OpenGL.OpenGLImports;
using Primitives = MiviTro.Render.OpenGL.OpenGLImports.Primitives;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Represents a point cloud.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdPointCloud))]
    [Guid("0EE59317-C4A7-49D7-AB78-CBEB6A5BE88A")]
    public class vdPointCloud : vdFigure, IvdPointCloud
    {
        public const string classname = "vdPointCloud";
        private gPoints mPoints;
        /// <summary>
        /// One packed 0xRRGGBB value per point, read by GetColorAt; null means every point is drawn
        /// in the current pen color.
        /// </summary>
        private Int32Array mColors;
        /// <summary>
        /// Indexes of the points picked by ActionSelectSubPoints. While it is non-null, drawing
        /// paints those points in pointSelectionColor with a cross based on at least 8 pixels, and
        /// the selection writer passes -1 as its size.
        /// </summary>
        internal Int32UniqueArray mDrawIndexes;

        /// <summary>
        /// Maps the stored point coordinates to world. It is not left null for readers, because
        /// ECSMatrix recreates it when read.
        /// </summary>
        private Matrix mMatrix = new Matrix();
        /// <summary>
        /// Raw stored value, serialized as is; PointSize normalizes it on read.
        /// </summary>
        private int mPointSize = 8;
        /// <summary>
        /// Cell size in pixels of the screen grid that drops points landing on a cell already
        /// filled during this draw; values of 1 or less turn the grid off.
        /// </summary>
        private int mdigitQuality = 4;

        /// <summary>
        /// Initializes a new instance of the <see cref="vdPointCloud"/> class.
        /// </summary>
        public vdPointCloud() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="vdPointCloud"/> class.
        /// </summary>
        /// <param name="doc">The vdDocument to register object.</param>
        public vdPointCloud(vdDocument doc) : this()
        {
            // Attaches the document without registering this object in it, then applies that
            // document's defaults.
            this.SetUnRegisterDocument(doc);
            this.setDocumentDefaults();
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="vdPointCloud"/> class.
        /// </summary>
        /// <param name="doc">The vdDocument to register object.</param>
        /// <param name="pts">The points of the point cloud.</param>
        public vdPointCloud(vdDocument doc, gPoints pts) : this(doc)
        {
            // Keeps the passed gPoints object itself, so later edits to pts show up in this cloud.
            this.mPoints = pts;
        }

        /// <summary>
        /// Gets or sets the digit Quality.
        /// </summary>
        [Browsable(true)]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("digitQuality")]
        [GlobalizedDescription("Pixel around the center to ignore points.")]
        public virtual int digitQuality
        {
            get { return mdigitQuality; }
            set
            {
                // Returning false from the before-modify event cancels the change; the undo entry
                // is added before the field changes.
                if (!RaiseOnBeforeModify("digitQuality", value))
                    return;

                AddHistory("digitQuality", value);
                mdigitQuality = value;
                RaiseOnAfterModify("digitQuality");
            }
        }

        /// <summary>
        /// Gets or sets the pointsize.
        /// </summary>
        [Browsable(true)]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("PointSize")]
        [GlobalizedDescription("The size of draw cross in pixels.")]
        [ScriptSerialize()]
        public virtual int PointSize
        {
            // Negative and zero stored sizes are folded to a usable value: -6 reads as 6 and 0
            // reads as 1.
            get { return Math.Max(1, Math.Abs(this.mPointSize)); }
            set
            {
                if (!RaiseOnBeforeModify("PointSize", value))
                    return;

                AddHistory("PointSize", value);
                mPointSize = value;
                RaiseOnAfterModify("PointSize");
            }
        }

        /// <summary>
        /// Gets or sets the ECSMatrix.
        /// </summary>
        [ScriptSerialize()]
        public Matrix ECSMatrix
        {
            // Recreated lazily so callers never get null, for example after deserialization stored
            // a null matrix.
            get { if (mMatrix == null) mMatrix = new Matrix(); return mMatrix; }
            set
            {
                if (!RaiseOnBeforeModify("ECSMatrix", value))
                    return;

                AddHistory("ECSMatrix", value);
                // A null value resets the field to a fresh Matrix; otherwise the existing instance
                // is passed to CopyFrom with the new value instead of the field being replaced.
                if (value == null) mMatrix = new Matrix();
                else
                    mMatrix.CopyFrom(value); ;
                RaiseOnAfterModify("ECSMatrix");
            }
        }

        /// <summary>
        /// Gets or sets point array in the entity coordinate system
        /// </summary>
        [Browsable(false)]
        [ScriptSerialize()]
        public gPoints points
        {
            // Plain accessor: unlike PointSize and ECSMatrix it raises no modify events, records
            // no undo history and does not touch the cached bounding box.
            get { return this.mPoints; }
            set { this.mPoints = value; }
        }

        /// <summary>
        /// Gets or sets color array should be same size as points array or null
        /// </summary>
        [Browsable(false)]
        [ScriptSerialize()]
        public Int32Array Colors
        {
            // Nothing checks that the length matches points; GetColorAt indexes it with the point
            // index.
            get { return this.mColors; }
            set { this.mColors = value; }
        }

        /// <summary>
        /// Gets number of points
        /// </summary>
        public virtual int Count
        {
            get
            {
                // A null point list counts as empty, so loops bounded by Count run zero times.
                if (points == null) return 0;
                return points.Count;
            }
        }


        /// <summary>
        /// Gets point at specific index in entity coordinate system.
        /// </summary>
        /// <param name="index"></param>
        /// <param name="x"></param>
        /// <param name="y"></param>
        /// <param name="z"></param>
        public virtual void GetPointAt(int index, ref double x, ref double y, ref double z)
        {
            // With no points the outputs keep whatever values the caller passed in.
            if (points == null) return;
            MiviTro.Geometry.gPoint p = points[index];
            x = p.x;
            y = p.y;
            z = p.z;
        }

        /// <summary>
        /// Gets the color of the point at specific index
        /// </summary>
        /// <param name="index"></param>
        /// <param name="red"></param>
        /// <param name="green"></param>
        /// <param name="blue"></param>
        /// <returns></returns>
        public virtual bool GetColorAt(int index, ref byte red, ref byte green, ref byte blue)
        {
            // Returns false without touching the outputs when there is no color array, so callers
            // pre-load them with a fallback color.
            if (Colors == null)
                return false;

            int color = Colors[index];

            // Unpacks 0xRRGGBB: for 0x00FF8040 this gives red 255, green 128 and blue 64; the top
            // byte is ignored.
            red = (byte)(color >> 16 & 0xff);
            green = (byte)(color >> 8 & 0xff);
            blue = (byte)(color & 0xff);
            return true;
        }

        /// <summary>
        /// Gets a string representation of the current vdPointCloud.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // Appends the point count, for example " (1200 points)", to the base text.
            return base.ToString() + " (" + Count.ToString() + " points)";
        }

        /// <summary>
        /// Gets the current vdPointCloud boundary box.
        /// </summary>
        public override MiviTro.Geometry.Box BoundingBox
        {
            get
            {
                // Double-checked lock: the empty test is repeated inside the lock so two threads
                // don't both fill the box.
                if (this.mBoundBox.IsEmpty)
                {
                    lock (this)
                    {
                        if (this.mBoundBox.IsEmpty)
                        {
                            // Grows the box over all points in entity coordinates, then maps it to
                            // world with ECSMatrix.
                            double x = 0, y = 0, z = 0;
                            for (int i = 0; i < this.Count; i++)
                            {
                                GetPointAt(i, ref x, ref y, ref z);
                                this.mBoundBox.AddPoint(x, y, z);
                            }
                        }
                        this.mBoundBox.TransformBy(this.ECSMatrix);
                        return this.mBoundBox;
                    }
                }
                return this.mBoundBox;
            }
        }

        /// <summary>
        /// Makes properties of this vdPiontCloud equal to those of the passing primary.
        /// </summary>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Nothing to copy when the source is this object.
            if (this == _from)
                return;

            base.MatchProperties(_from, thisdocument);

            vdPointCloud pc = _from as vdPointCloud;
            if (pc == null)
                return;

            // The points are cloned so the two clouds don't share one list; a null source list
            // clears this one.
            if (pc.points != null)
                this.points = pc.points.Clone() as gPoints;
            else
                this.points = null;

            // These go through the property setters, so each one raises modify events and adds
            // undo history.
            this.ECSMatrix = pc.ECSMatrix;
            this.PointSize = pc.PointSize;
            this.digitQuality = pc.digitQuality;

            // Colors are copied into a new array only when the source has them; otherwise this
            // cloud keeps its current Colors.
            if (pc.Colors != null)
                this.Colors = new Int32Array(pc.Colors.ArrayItems);
        }

        /// <summary>
        /// Transforms the entity
        /// </summary>
        public override void Transformby(MiviTro.Geometry.Matrix mat)
        {
            // An identity transform changes nothing, so the method returns before touching the
            // matrix or calling the base.
            if (mat.IsUnitMatrix())
                return;
            // Only the matrix changes; the stored points stay as they are and are mapped when
            // used.
            this.ECSMatrix = this.ECSMatrix * mat;
            base.Transformby(mat);
        }

        /// <summary>
        /// Gets a list of the active osnaps.
        /// </summary>
        /// <param name="object2viewcs">The matrix from current entity to view coordinate system.</param>
        /// <param name="mode">The active osnap mode.</param>
        /// <param name="pickPoi">The selected point in view coordinate system.</param>
        /// <param name="LastPoi">The last entered point in view coordinate system.</param>
        /// <param name="SegCount">The segment from which an osnap should find a point.</param>
        /// <param name="osnaps">The type vdOsnapPoints.</param>
        /// <returns></returns>
        public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
        {
            // Only node snaps are offered, and SegCount is read as a point index: -1 or an index
            // past the last point gives no snap.
            if (mode != OsnapMode.NODE)
                return false;

            if (SegCount == -1)
                return false;

            if (SegCount >= this.Count)
                return false;

            double x = 0, y = 0, z = 0;
            this.GetPointAt(SegCount, ref x, ref y, ref z);

            // The snap point is placed in world coordinates, which is why the world system and an
            // identity matrix are passed with it.
            gPoint poi1 = this.ECSMatrix.Transform(x, y, z);
            osnaps.AddItem(new OsnapPoint(poi1, mode, object2viewcs, Matrix.Identity, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
            return true;
        }

        /// <summary>
        /// Lets the OnDrawItem hook veto a point before handing it to the chosen writer; the result
        /// is Successed whether or not the point was drawn.
        /// </summary>
        private ObjectForIdResult DrawItem(PointCloudDrawId.drawpointCross_delegate drawpointCros_func, vdRender render, double x, double y, double z, byte red, byte green, byte blue, bool usecolor, int half_pointsize, int index)
        {
            ObjectForIdResult ok = ObjectForIdResult.Successed;

            if (OnDrawItem(render, x, y, z, red, green, blue, usecolor, half_pointsize, index))
                drawpointCros_func(render, x, y, z, red, green, blue, usecolor, half_pointsize, index);

            return ok;
        }

        /// <summary>
        /// Builds a matrix that draws the point's index as text, centered horizontally on the point
        /// and offset vertically by the text height plus the cross size.
        /// </summary>
        private void drawtext(vdRender render, double x, double y, double z, byte red, byte green, byte blue, bool usecolor, int half_pointsize, int index)
        {
            Matrix m = new Matrix();
            string indtext = index.ToString();

            grTextStyle ts = grTextStyle.GetDefaultRes();
            var mstextbox = ts.GetBaseTextBox(indtext, null);
            var txt_top = mstextbox.Left;
            var txt_w = mstextbox.Width;
            // Height of one text line plus the full cross size, used as the vertical offset.
            double txt_height = ts.TopLeftOffsetY + ts.Ascent + ts.Descent + half_pointsize*2;

            double txt_x = -txt_top - txt_w / 2;
            // Scales the text so its ascent is 20 units; the Y scale is negated, which flips the
            // text vertically.
            double scale = 20/ts.Ascent;
            m.ScaleMatrix(scale, -scale, 1.0);
            // The offsets are multiplied by the scale so the centering holds after scaling; the
            // point's position is added last.
            m.TranslateMatrix(txt_x * scale, -txt_height * scale, 0);

            m.TranslateMatrix(x, y, z);

            render.PushMatrix(m);
            render.DrawString(this, ts, null, indtext, mstextbox);
            render.PopMatrix();
        }

        /// <summary>
        /// Overridable hook called for each point before it is drawn; returning false skips that
        /// point. The coordinates passed are already in pixels.
        /// </summary>
        public virtual bool OnDrawItem(vdRender render, double x, double y, double z, byte red, byte green, byte blue, bool usecolor, int half_pointsize, int index)
        {
            return true;
        }

        /// <summary>
        /// Draws the point cloud.
        /// </summary>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            lock (this)
            {
                // On screen, hide, render and shade modes skip the cloud unless edges are being
                // drawn; other displays go on to draw.
                if (render.Display == vdRender.DisplayMode.SCREEN && !render.IsDrawEdgeOn)
                {
                    if (render.RenderMode == vdRender.Mode.Hide || render.RenderMode == vdRender.Mode.RenderOn || render.RenderMode == vdRender.Mode.ShadeOn)
                        return render.StatusDraw;
                }

                // The per-point work runs only when the base setup succeeded; AfterDraw runs
                // either way.
                if (base.Draw(render) == vdRender.DrawStatus.Successed)
                {
                    // The dedup grid is one static array shared by every cloud, so this lock lets
                    // only one cloud's point pass use it at a time.
                    lock (screenxy)
                    {
                        PointCloudDrawId drawId = new PointCloudDrawId(render, this);
                        // PointCloudDrawId projects the points to pixel coordinates, so the render
                        // works in pixel space until UnLockToPixelMatrix.
                        render.LockToPixelMatrix();
                        if (render.IsOpenGLRender)
                        {
                            // Saves the enable state and turns on color material so the per-point
                            // glColor3d calls take effect; glPopAttrib restores the state.
                            glPushAttrib(AttribMask.GL_ENABLE_BIT);
                            glEnable(GLCap.GL_COLOR_MATERIAL);
                        }

                        // Parallel evaluation is used only for selection renders with the
                        // point-cloud parallel flag set; normal drawing runs one point after
                        // another.
                        drawId.Evaluate_For(render is MiviTro.Render.RenderSelect && (render.GlobalProperties.UseParallelFor & vdRenderGlobalProperties.ParallelFor_Flags.PointCloudSelection) == vdRenderGlobalProperties.ParallelFor_Flags.PointCloudSelection);

                        if (render.IsOpenGLRender)
                            glPopAttrib();

                        // The points hit by the selection writer are handed to the select render
                        // as one group of segments for this cloud.
                        if (render is MiviTro.Render.RenderSelect && drawId.segments.Count > 0)
                            ((MiviTro.Render.RenderSelect)(object)render).SelectedObjects.Add(drawId.segments);

                        render.UnLockToPixelMatrix();
                        // Clears every cell so the next draw starts with an empty grid.
                        Array.Clear(screenxy, 0, screenxy.Length);
                    }
                }
                AfterDraw(render);
                return render.StatusDraw;
            }
        }

        /// <summary>
        /// Grown as needed to (width/q)×(height/q) cells and never shrunk.
        /// </summary>
        private static bool[] screenxy = new bool[1];

        /// <summary>
        /// Per-draw worker: it captures the pen color, pixel rectangle, sizes and ECS-to-pixel
        /// matrix once, then Evaluate projects and draws the point for each index.
        /// </summary>
        internal class PointCloudDrawId : MiviTro.Advanced.Render.ObjectForId
        {
            private delegate ObjectForIdResult Evaluate_delegate(int ii);
            private Evaluate_delegate Evaluate_func;
            internal delegate ObjectForIdResult drawpointCross_delegate(vdRender render, double x, double y, double z, byte red, byte green, byte blue, bool usecolor, int half_pointsize, int index);
            private drawpointCross_delegate drawpointCros_func;

            /// <summary>
            /// Native drawing context used by the select and native writers; stays zero for OpenGL
            /// and plain renders.
            /// </summary>
            private IntPtr renderContext = IntPtr.Zero;

            /// <summary>
            /// The message queue is checked once every this many points, so long draws can be
            /// interrupted.
            /// </summary>
            private const int MessageQueMinFaces = 2000;

            /// <summary>
            /// Hits collected by drawpointCross_select; appends are locked because selection may
            /// run in parallel.
            /// </summary>
            internal MiviTro.Generics.vdArray<MiviTro.Render.RenderSelect.RenterSelectObject.SEGMENT_ID> segments = new MiviTro.Generics.vdArray<MiviTro.Render.RenderSelect.RenterSelectObject.SEGMENT_ID>();
            vdPointCloud pc;
            vdRender render;
            private int nitems;
            private Rectangle rc;
            private byte r, g, b, a;
            private int penwidth;
            private int half_pointsize;
            /// <summary>
            /// Cross half size for picked points, based on a size of at least 8 pixels.
            /// </summary>
            private int half_pointsize_select_index;
            private double digitizationQuality;
            /// <summary>
            /// Reciprocal of the grid cell size, used to map a pixel to its grid cell.
            /// </summary>
            private double dgQ;
            private int width_dgQ;
            private int size;
            /// <summary>
            /// Elements of the ECS-to-pixel matrix, kept in fields so each point is transformed
            /// without matrix calls.
            /// </summary>
            double a00, a01, a02, a03,
                              a10, a11, a12, a13,
                              a20, a21, a22, a23,
                              a30, a31, a32, a33;
            /// <summary>
            /// True when the bottom row is 0,0,0,1, in which case the perspective divide is
            /// skipped.
            /// </summary>
            private bool isNoProjective;
            /// <summary>
            /// Vertices sent since the last glBegin, used to split long OpenGL batches.
            /// </summary>
            uint glvertexes = 0;
            Primitives glPrimitive;
            WinMessages.MessageManager.BreakMessageMethod breakmethod;

            public PointCloudDrawId(MiviTro.Render.vdRender _render, vdPointCloud _pc) : base()
            {
                this.pc = _pc;
                this.render = _render;
                this.breakmethod = render.BreakOnMessage;

                MiviTro.Render.vdGdiPenStyle ps = render.PenStyle;
                var _color = ps.color;
                r = _color.R;
                g = _color.G;
                b = _color.B;
                a = ps.AlphaBlending;
                // Rounds the pen width in pixels to the nearest integer.
                penwidth = (int)(ps.GetPixelWidth(render) + 0.5);

                // The point count is captured once, and NItems reports it to the loop.
                this.nitems = this.pc.Count;

                this.rc = render.ClientRectangle;

                // Clamps the origin to non-negative pixels.
                this.rc.X = Math.Max(0, this.rc.Left);
                this.rc.Y = Math.Max(0, this.rc.Top);

                // Entity to world to pixel in one matrix, so each point reaches the screen in a
                // single transform.
                Matrix ecs2pixelmat = this.pc.ECSMatrix * render.World2Pixelmatrix;

                // Truncated half sizes: with a scale of 1 and PointSize 8 both are 4. With
                // PointSize 1, half_pointsize is 0, which selects GL_POINTS under OpenGL.
                this.half_pointsize = (int)(MiviTro.Render.vdRenderGlobalProperties.ScaledPixelValue * this.pc.PointSize / 2.0);
                this.half_pointsize_select_index = (int)(MiviTro.Render.vdRenderGlobalProperties.ScaledPixelValue * Math.Max(this.pc.PointSize, 8) / 2.0);
                this.digitizationQuality = this.pc.digitQuality;

                // Picks the writer: OpenGL dots or line crosses, the native select writer, the
                // native drawer, or plain DrawLine calls.
                if (render.IsOpenGLRender)
                {
                    if (this.half_pointsize == 0)
                    {
                        glPrimitive = Primitives.GL_POINTS;
                        this.drawpointCros_func = this.drawpointCross_opengl_point;
                    }
                    else
                    {
                        glPrimitive = Primitives.GL_LINES;
                        this.drawpointCros_func = this.drawpointCross_opengl;
                    }
                }
                else if (render.ActiveRender is MiviTro.Render.RenderSelect)
                {
                    renderContext = ((MiviTro.Render.vdrawglRender)render.ActiveRender).vdContext;
                    this.drawpointCros_func = this.drawpointCross_select;
                }
                else if (render.ActiveRender is MiviTro.Render.vdrawglRender)
                {
                    renderContext = ((MiviTro.Render.vdrawglRender)render.ActiveRender).vdContext;
                    this.drawpointCros_func = this.drawpointCross_vdrawgl;
                }
                else
                    this.drawpointCros_func = this.drawpointCross_std;

                // Grid size: quality 4 on a 1000×800 render gives dgQ 0.25, width_dgQ 250 and size
                // 250×200 = 50000 cells. The static grid is grown only when quality is above 1.
                this.dgQ = 1.0 / digitizationQuality;
                this.width_dgQ = (int)(render.Width * this.dgQ);
                this.size = this.width_dgQ * (int)(render.Height * this.dgQ);
                if (this.digitizationQuality > 1.0 && this.size > vdPointCloud.screenxy.Length)
                {
                    Array.Resize<bool>(ref vdPointCloud.screenxy, this.size);
                }

                a00 = ecs2pixelmat.A00;
                a01 = ecs2pixelmat.A01;
                a02 = ecs2pixelmat.A02;
                a03 = ecs2pixelmat.A03;

                a10 = ecs2pixelmat.A10;
                a11 = ecs2pixelmat.A11;
                a12 = ecs2pixelmat.A12;
                a13 = ecs2pixelmat.A13;

                a20 = ecs2pixelmat.A20;
                a21 = ecs2pixelmat.A21;
                a22 = ecs2pixelmat.A22;
                a23 = ecs2pixelmat.A23;

                a30 = ecs2pixelmat.A30;
                a31 = ecs2pixelmat.A31;
                a32 = ecs2pixelmat.A32;
                a33 = ecs2pixelmat.A33;
                isNoProjective = (a30 == 0) && (a31 == 0) && (a32 == 0) && (a33 == 1);
                // The general path is the default; Started may swap in the fast path.
                this.Evaluate_func = this.EvaluateParallel;
            }

            public override int NItems
            {
                get { return this.nitems; }
            }

            /// <summary>
            /// Grid access is locked on this worker so parallel iterations of the same draw don't
            /// race on a cell.
            /// </summary>
            private bool Get_screenxy(int pos)
            {
                lock (this)
                {
                    return vdPointCloud.screenxy[pos];
                }
            }

            private void Set_screenxy(int pos)
            {
                lock (this)
                {
                    vdPointCloud.screenxy[pos] = true;
                }
            }

            /// <summary>
            /// Gets the chunk size of the parallel for.
            /// </summary>
            public override int ForSectionSize
            {
                get
                {
                    return base.ForSectionSize;
                }
            }

            public override void Started(int fromInclusive, int toExclusive)
            {
                // The fast path needs a plain vdPointCloud, so that overrides of GetPointAt or
                // GetColorAt are not bypassed. It also needs no colors, no picked indexes, and a
                // sequential loop starting at index 0.
                if (fromInclusive == 0 &&
                    this.pc.GetType() == typeof(vdPointCloud) &&
                    this.pc.Colors == null && !this.UsesParallelFor &&
                    pc.mDrawIndexes == null)
                {
                    //for faster calculation....
                    Evaluate_func = this.EvaluateNoParallelFast;
                }

                if (render.IsOpenGLRender)
                {
                    // Dots of size 1 or less use the pen width, at least 1, as the GL point size.
                    if (pc.PointSize <= 1)
                        glPointSize(Math.Max(1.0f, render.PenStyle.GetPixelWidth(render)));

                    // Opens the primitive batch that FInshed closes; the writers may close and
                    // reopen it to split large batches.
                    glBegin(glPrimitive);
                }
            }

            public override void FInshed(int fromInclusive, int toExclusive)
            {
                // glBegin was issued in Started, so glEnd is always sent here, also for a batch
                // that holds no vertices.
                if (render.IsOpenGLRender)
                {
                    glEnd();
                }
            }

            private ObjectForIdResult EvaluateNoParallelFast(int ii)
            {
                // Every 2000th index checks for pending input and stops the loop with Break if any
                // is waiting.
                if (breakmethod != WinMessages.MessageManager.BreakMessageMethod.None)
                {
                    if (ii % MessageQueMinFaces == 0)
                    {
                        if (!render.IsMessageQueEmpty())
                            return ObjectForIdResult.Break;
                    }
                }
                ObjectForIdResult ret = ObjectForIdResult.Failed;
                int i = ii;

                double x, y, z;
                // Reads the points directly instead of through GetPointAt, which is allowed only
                // because Started checked the exact type.
                var p = pc.points[i];
                x = p.x;
                y = p.y;
                z = p.z;

                double nx, ny, nw = 0;
                nx = a00 * x + a01 * y + a02 * z + a03;
                ny = a10 * x + a11 * y + a12 * z + a13;

                // Perspective divide, skipped when w is 0 so there is no division by zero.
                if (!isNoProjective)
                {
                    nw = a30 * x + a31 * y + a32 * z + a33;
                    if (nw != 0)
                    {
                        nx /= nw;
                        ny /= nw;
                    }
                }

                bool camdot = false;
                double nz = 0;
                // Points outside the client rectangle, tested on truncated pixel coordinates, are
                // not drawn.
                if (this.rc.Contains((int)nx, (int)ny))
                {
                    if (this.digitizationQuality > 1)
                    {
                        // Grid cell of the pixel: with dgQ 0.25 and width_dgQ 250, pixel (101, 42)
                        // maps to 10×250 + 25 = 2525. Pixel (102, 43) hits the same cell and is
                        // dropped.
                        int dgQ_index = (int)(ny * this.dgQ) * width_dgQ + (int)(nx * this.dgQ);
                        if (dgQ_index < this.size)
                        {
                            if (!Get_screenxy(dgQ_index))
                                 {
                                Set_screenxy(dgQ_index);
                                // Depth is computed only for points that will be drawn.
                                nz = a20 * x + a21 * y + a22 * z + a23;
                                if (!isNoProjective)
                                {
                                    if (nw != 0)
                                        nz = nz / nw;
                                }
                                camdot = true;
                            }
                        }
                    }
                    else
                    {
                        nz = a20 * x + a21 * y + a22 * z + a23;
                        if (!isNoProjective)
                        {
                            if (nw != 0)
                                nz = nz / nw;
                        }
                        camdot = true;
                    }
                }

                // Drawn in the pen color with usecolor false, so the writer does not change
                // colors.
                if (camdot)
                {
                    ret = pc.DrawItem(this.drawpointCros_func, this.render, nx, ny, nz, r, g, b, false, half_pointsize, i);
                }
                return ret;
            }

            /// <summary>
            /// General path: reads points and colors through the virtual accessors and paints the
            /// picked indexes in the selection color.
            /// </summary>
            private ObjectForIdResult EvaluateParallel(int ii)
            {
                if (breakmethod != WinMessages.MessageManager.BreakMessageMethod.None)
                {
                    if (ii % MessageQueMinFaces == 0)
                    {
                        if (!render.IsMessageQueEmpty())
                            return ObjectForIdResult.Break;
                    }
                }

                ObjectForIdResult ret = ObjectForIdResult.Failed;

                int i = ii;
                double x = 0.0f, y = 0.0f, z = 0.0f;

                byte red = r, green = g, blue = b;
                // Starts from the pen color; GetColorAt overwrites it only when Colors exists, and
                // usecolor tells the writer whether to set its color.
                bool usecolor = pc.GetColorAt(i, ref red, ref green, ref blue);

                pc.GetPointAt(i, ref x, ref y, ref z);

                double nx, ny, nw = 0;
                nx = a00 * x + a01 * y + a02 * z + a03;
                ny = a10 * x + a11 * y + a12 * z + a13;

                if (!isNoProjective)
                {
                    nw = a30 * x + a31 * y + a32 * z + a33;
                    if (nw != 0)
                    {
                        nx /= nw;
                        ny /= nw;
                    }
                }

                bool camdot = false;
                double nz = 0;
                if (this.rc.Contains((int)nx, (int)ny))
                {
                    if (this.digitizationQuality > 1)
                    {
                        int dgQ_index = (int)(ny * this.dgQ) * width_dgQ + (int)(nx * this.dgQ);
                        if (dgQ_index < this.size)
                        {
                            if (!Get_screenxy(dgQ_index))
                            {
                                Set_screenxy(dgQ_index);
                                nz = a20 * x + a21 * y + a22 * z + a23;
                                if (!isNoProjective)
                                {
                                    if (nw != 0)
                                        nz = nz / nw;
                                }
                                camdot = true;
                            }
                        }
                    }
                    else
                    {
                        nz = a20 * x + a21 * y + a22 * z + a23;
                        if (!isNoProjective)
                        {
                            if (nw != 0)
                                nz = nz / nw;
                        }
                        camdot = true;
                    }
                }

                if (camdot)
                {
                    // Picked points draw in pointSelectionColor with the larger selection half
                    // size; the lookup runs once for each visible point.
                    if (pc.mDrawIndexes != null && pc.mDrawIndexes.FindValue(i) >= 0)
                        ret = pc.DrawItem(this.drawpointCros_func, render, nx, ny, nz, pc.pointSelectionColor.R, pc.pointSelectionColor.G, pc.pointSelectionColor.B, true, half_pointsize_select_index, i);
                    else
                        ret = pc.DrawItem(this.drawpointCros_func, render, nx, ny, nz, red, green, blue, usecolor, half_pointsize, i);
                }
                return ret;
            }

            /// <summary>
            /// Dispatches to the path chosen in the constructor or in Started.
            /// </summary>
            public override ObjectForIdResult Evaluate(int ii)
            {
                return Evaluate_func(ii);
            }

            #region Points Drawing Methods...
            /// <summary>
            /// Cross made of two lines of length 2×half_pointsize in pixels, each tagged with the
            /// point index.
            /// </summary>
            private ObjectForIdResult drawpointCross_std(vdRender render, double x, double y, double z, byte red, byte green, byte blue, bool usecolor, int half_pointsize, int index)
            {
                if (usecolor)
                    render.PenStyle.color = System.Drawing.Color.FromArgb(red, green, blue);

                render.DrawLine(null, new gPoint(x - half_pointsize, y, z), new gPoint(x + half_pointsize, y, z), index);
                render.DrawLine(null, new gPoint(x, y - half_pointsize, z), new gPoint(x, y + half_pointsize, z), index);
                return ObjectForIdResult.Successed;
            }

            private ObjectForIdResult drawpointCross_opengl_point(vdRender render, double x, double y, double z, byte red, byte green, byte blue, bool usecolor, int half_pointsize, int index)
            {
                // Dividing the components by 256 maps 0..255 into [0, 1).
                if (usecolor)
                    glColor3d(red / 256.0, green / 256.0, blue / 256.0);

                glVertex3d(x, y, z);
                this.glvertexes += 1;
                // After more than 50000 vertices the batch is closed and reopened with the same
                // primitive, which keeps each glBegin block bounded.
                if (this.glvertexes > 50000)
                {
                    this.glvertexes = 0;
                    glEnd();
                    glBegin(glPrimitive);
                }
                return ObjectForIdResult.Successed;
            }

            private ObjectForIdResult drawpointCross_opengl(vdRender render, double x, double y, double z, byte red, byte green, byte blue, bool usecolor, int half_pointsize, int index)
            {
                if (usecolor)
                    glColor3d(red / 256.0, green / 256.0, blue / 256.0);

                // The four vertices form two GL_LINES segments, one horizontal and one vertical,
                // through the point.
                glVertex3d(x - half_pointsize, y, z);
                glVertex3d(x + half_pointsize, y, z);
                glVertex3d(x, y - half_pointsize, z);
                glVertex3d(x, y + half_pointsize, z);
                this.glvertexes += 4;

                if (this.glvertexes > 50000)
                {
                    this.glvertexes = 0;
                    glEnd();
                    glBegin(glPrimitive);
                }
                return ObjectForIdResult.Successed;
            }

            private ObjectForIdResult drawpointCross_vdrawgl(vdRender render, double x, double y, double z, byte red, byte green, byte blue, bool usecolor, int half_pointsize, int index)
            {
                // Native cross of full width 2×half_pointsize at the truncated pixel position,
                // using the captured alpha and pen width; the returned status is not used.
                var selectStat = DrawPixelCross.Invoke(renderContext, (int)x, (int)y, z, half_pointsize * 2, red, green, blue, a, penwidth);
                return ObjectForIdResult.Successed;
            }

            private ObjectForIdResult drawpointCross_select(vdRender render, double x, double y, double z, byte red, byte green, byte blue, bool usecolor, int half_pointsize, int index)
            {

                // With picked indexes active the size passed is -1. Any status other than Noclip
                // records the index as a hit with its depth.
                var selectStat = DrawPixelCross.Invoke(renderContext, (int)x, (int)y, z, pc.mDrawIndexes != null ? -1 : half_pointsize * 2, red, green, blue, a, penwidth);
                if (selectStat != SelectStatusCode.Noclip)
                {
                    lock (this)
                        segments.AddItem(new MiviTro.Render.RenderSelect.RenterSelectObject.SEGMENT_ID(index, -1, 0, 0, z));

                    // A single-point pick stops the loop at the first hit.
                    if (((MiviTro.Render.RenderSelect)(object)render).IsSinglePointSelect)
                        return ObjectForIdResult.Break;
                }
                return ObjectForIdResult.Successed;
            }
            #endregion
        }

        /// <summary>
        /// Explodes the vdPointCloud to its own entities. Users must call Dispose to vdEntities.
        /// </summary>
        public override vdEntities Explode()
        {
            // Each point becomes a vdPoint with this cloud's properties and, when present, its own
            // color, placed in world by ECSMatrix. The caller owns the returned collection.
            MiviTro.Professional.vdCollections.vdEntities ret = new MiviTro.Professional.vdCollections.vdEntities();
            ret.SetUnRegisterDocument(this.Document);
            if (this.Document != null)
            {
                // Extra-property matching and undo recording are switched off while the points are
                // created, then restored after the loop.
                this.Document.PushMatchXproperties(MiviTro.Professional.vdObjects.vdDocument.MatchXpropertiesFlag.None);
                this.Document.UndoHistory.PushEnable(false);
            }
            for (int i = 0; i < Count; i++)
            {
                double x = 0, y = 0, z = 0;
                this.GetPointAt(i, ref x, ref y, ref z);
                // Created at the entity coordinates and moved to world by the Transformby call
                // below.
                vdPoint dot = new vdPoint(this.Document, new gPoint(x, y, z));
                dot.MatchProperties(this, this.Document);
                byte red = 0;
                byte green = 0;
                byte blue = 0;
                if (this.GetColorAt(i, ref red, ref green, ref blue))
                {
                    dot.PenColor = new vdColor(Color.FromArgb(red, green, blue));
                }
                dot.AlignToView = true;
                dot.Transformby(this.ECSMatrix);
                ret.AddItem(dot);
            }

            if (this.Document != null)
            {
                this.Document.PopMatchXproperties();
                this.Document.UndoHistory.PopEnable();
            }

            return ret;
        }

        //serialize======================================
        /// <summary>
        /// Serializes the primary to the Serializer.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            // Writes the raw fields. The point and color arrays are written as streamed arrays,
            // and the caller's export flags are restored afterwards.
            base.Serialize(serializer);

            serializer.Serialize(this.mdigitQuality, "digitQuality");
            serializer.Serialize(this.mPointSize, "PointSize");
            serializer.Serialize(this.mMatrix, "ECSMatrix");

            vdExportFlagsEnum flags = serializer.vdExportFlags;
            serializer.vdExportFlags |= vdExportFlagsEnum.UseStreamedArrays;
            serializer.Serialize(this.mPoints, "points");
            serializer.Serialize(this.mColors, "Colors");
            serializer.vdExportFlags = flags;
        }

        /// <summary>
        /// DeSerialize the entity..
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Fields the base class handles are consumed first; unknown names return false.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            // Values go straight into the fields, so no events, history or PointSize normalization
            // run.
            if (fieldname == "digitQuality")
                this.mdigitQuality = (int)value;
            else if (fieldname == "PointSize")
                this.mPointSize = (int)value;
            else if (fieldname == "ECSMatrix")
                this.mMatrix = (Matrix)value;
            else if (fieldname == "points")
            {
                this.mPoints = (gPoints)value;
            }
            else if (fieldname == "Colors")
            {
                this.mColors = (Int32Array)value;
            }
            else
                return false;

            return true;
        }

        /// <summary>
        /// Reads a LAS file through the native library. Each record's x, y and z are stored as
        /// read, and the header scale and offset become ECSMatrix. Returns false when the library
        /// is unavailable, the file can't be opened or an exception occurs.
        /// </summary>
        public bool ImportFromFile(string filename, bool mergePoints = false)
        {
            if (!MiviTro.OpenLas.Native.isValid)
            {
                if (Document != null)
                    Document.RaiseGenericError("vdPointCloud.ImportFromFile", "Unsupported File Format");
                return false;
            }
            try
            {
                MiviTro.OpenLas.Native.LAS_HEADER header = new MiviTro.OpenLas.Native.LAS_HEADER();

                // A zero handle means the reader could not open the file.
                IntPtr pointer = MiviTro.OpenLas.Native.LAS_Reader_open(filename, ref header);
                if (pointer == IntPtr.Zero)
                    return false;

                // The software name is a fixed byte field, cut at the first NUL character.
                string generatingSoftware = System.Text.Encoding.ASCII.GetString(header.generating_software);
                int nullIndex = generatingSoftware.IndexOf('\0');
                if (nullIndex >= 0)
                    generatingSoftware = generatingSoftware.Substring(0, nullIndex);
                MiviTro.OpenLas.Native.LAS_POINT_RECORD pointRecord = new MiviTro.OpenLas.Native.LAS_POINT_RECORD();
                gPoints points = new gPoints();
                Int32Array clrs = new Int32Array();
                uint colored = 0;
                Matrix scale = new Matrix();
                scale.ScaleMatrix(header.x_scale_factor, header.y_scale_factor, header.z_scale_factor);
                scale.TranslateMatrix(header.x_offset, header.y_offset, header.z_offset);

                // The existing points are carried into the new frame: mapped by the old ECSMatrix,
                // then multiplied by the inverse of the new scale matrix before the new ECSMatrix
                // is set.
                if (mergePoints)
                {
                    Matrix tras = new Matrix(this.ECSMatrix);
                    tras.Multiply(scale.GetInvertion());
                    foreach (gPoint pt in this.points)
                    {
                        points.Add(tras.Transform(pt));
                    }
                    // The existing colors are carried over so their indexes keep matching the
                    // merged points.
                    clrs.AddRange(this.Colors);
                }
                this.ECSMatrix = scale;

                ProgressMeter meter = null;
                if (this.Document != null)
                    meter = this.Document.MeterProgress;
                if (meter != null)
                    meter.start("Importing Drawing File...", header.number_of_point_records);
                while (MiviTro.OpenLas.Native.LAS_Reader_get_NextPoint(pointer, ref pointRecord))
                {
                    points.Add(pointRecord.x, pointRecord.y, pointRecord.z);
                    // Packs the record's color as 0xRRGGBB, the layout that GetColorAt reads.
                    int color = pointRecord.r << 16 | pointRecord.g << 8 | pointRecord.b;
                    clrs.AddItem(color);
                    // Counts nonzero colors; a file where every color is zero leaves Colors
                    // unassigned.
                    if (color != 0)
                        colored++;

                    if (meter != null)
                        meter.Progress();
                }
                if (meter != null)
                    meter.stop();

                MiviTro.OpenLas.Native.LAS_Reader_close(ref pointer);

                // The points are replaced only after the whole file has been read.
                this.points = points;
                if (colored > 0)
                    this.Colors = clrs;
            }
            catch
            {
                return false;
            }
            // Runs only on success.
            Update();
            return true;
        }

        /// <summary>
        /// Writes every point to a LAS file with the header scale and offset taken from ECSMatrix.
        /// The points are written in entity coordinates with intensity 0.
        /// </summary>
        public bool ExportToFile(string filename)
        {
            if (!MiviTro.OpenLas.Native.isValid)
            {
                if (Document != null)
                    Document.RaiseGenericError("vdPointCloud.ExportToFile", "Unsupported File Format");
                return false;
            }
            try
            {
                Matrix _mat = this.ECSMatrix;

                MiviTro.Geometry.MatrixProperties _props = _mat.Properties;

                MiviTro.OpenLas.Native.LAS_HEADER header = new MiviTro.OpenLas.Native.LAS_HEADER();


                header.x_offset = _props.Offset.x;
                header.y_offset = _props.Offset.y;
                header.z_offset = _props.Offset.z;

                header.x_scale_factor = _props.Scales.x;
                header.y_scale_factor = _props.Scales.y;
                header.z_scale_factor = _props.Scales.z;

                IntPtr pointer = MiviTro.OpenLas.Native.LAS_Writer_create(filename, header);
                // Fallback color for points without their own color.
                Color defaultColor = this.GetRenderColor(null);

                if (pointer == IntPtr.Zero)
                    return false;

                MiviTro.OpenLas.Native.LAS_POINT_RECORD pointRecord = new MiviTro.OpenLas.Native.LAS_POINT_RECORD();
                ProgressMeter meter = null;
                if (this.Document != null)
                    meter = this.Document.MeterProgress;
                if (meter != null)
                    meter.start("ImpExportingorting Drawing File...", this.Count);
                for (int i = 0; i < Count; i++)
                {
                    pointRecord.indensity = 0;
                    // GetColorAt writes straight into the record; when there are no colors the
                    // default render color is used.
                    if (this.GetColorAt(i, ref pointRecord.r, ref pointRecord.g, ref pointRecord.b) == false)
                    {
                        pointRecord.r = defaultColor.R;
                        pointRecord.g = defaultColor.G;
                        pointRecord.b = defaultColor.B;
                    }

                    this.GetPointAt(i, ref pointRecord.x, ref pointRecord.y, ref pointRecord.z);
                    MiviTro.OpenLas.Native.LAS_Writer_addPoint(pointer, pointRecord);
                    if (meter != null)
                        meter.Progress();
                }
                if (meter != null)
                    meter.stop();
                MiviTro.OpenLas.Native.LAS_Writer_close(ref pointer);
            }
            catch
            {
                return false;
            }

            return true;
        }



        #region select subpoints action
        /// <summary>
        /// Interactive picking of single points. Creating it installs an empty mDrawIndexes on the
        /// cloud, and clicks or window and polygon entries add or toggle indexes. End copies the
        /// set into Value, and Dispose clears mDrawIndexes again.
        /// </summary>
        internal class ActionSelectSubPoints : BaseAction
        {
            Int32UniqueArray ret;
            vdPointCloud mPointCloud;

            /// <summary>
            /// Both assume the cloud has a document.
            /// </summary>
            MiviTro.Professional.vdPrimaries.vdLayout layout { get { return this.mPointCloud.Document.Model; } }
            MiviTro.Professional.vdObjects.vdDocument document { get { return this.mPointCloud.Document; } }

            public override bool DeActivated()
            {
                if (base.DeActivated() == false)
                    return false;
                // Repaints so the highlighted picks vanish when the action is deactivated.
                this.layout.RefreshGraphicsControl(this.Render.control);
                return true;
            }

            public override void Start()
            {
                base.Start();
            }

            public override void Dispose()
            {
                base.Dispose();
                // Removing the picked set returns the cloud to normal drawing.
                mPointCloud.mDrawIndexes = null;
            }

            protected override void End()
            {
                // Keeps the picked set before Dispose clears the field; Value returns it.
                this.ret = mPointCloud.mDrawIndexes;
                base.End();

                this.layout.RefreshGraphicsControl(this.Render.control);
                this.Dispose();
            }

            public ActionSelectSubPoints(vdPointCloud ptcloud) : base()
            {
                this.ValueTypeProp = valueType.MULTIOBJECTSELECT;
                this.mPointCloud = ptcloud;
                // Replaces any earlier picked set with an empty one.
                this.mPointCloud.mDrawIndexes=new Int32UniqueArray();
            }

            public override bool UserWaiting
            {
                get { return true; }
            }
            public override object Value
            {
                get
                {
                    // A typed user value takes precedence over the picked set.
                    if (mUserValue != null)
                        return mUserValue;
                    return ret;
                }
            }

           

            public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
            {
                if (this.IsStarted == false)
                    return false;

                // An empty entry finishes the action with the current set.
                if (String.Compare(value, "", true) == 0)
                {
                    this.mIsParsed = true;
                    FinishAction(this);
                    return true;
                }

                if (base.Parse(value, user2world, lunits, aunits))
                {
                    this.mIsParsed = true;
                    FinishAction(this);
                    return true;
                }

                MiviTro.Geometry.gPoints viewpoints = null;
                // "w" asks for a window and "wp" asks for a polygon, both in view coordinates; the
                // matching points are added to the set.
                if (String.Compare(value, "w", true) == 0)
                {
                    MiviTro.Geometry.Box box;
                    document.Prompt("Pick Window Points:");
                    this.layout.ActionUtility.getUserRectViewCS(null, out box);
                    document.Prompt(null);

                    viewpoints = new MiviTro.Geometry.gPoints();
                    viewpoints.AddRange(box);
                }
                else if (String.Compare(value, "wp", true) == 0)
                {
                    document.Prompt("Pick Polygon Points:");
                    viewpoints = this.layout.ActionUtility.getUserPerigramViewCS(true, false);
                    document.Prompt(null);
                }

                if (viewpoints != null)
                {
                    Int32UniqueArray selected = select(viewpoints);
                    for (int i = 0; i < selected.Count; i++)
                    {
                        this.mPointCloud.mDrawIndexes.AddItem(selected[i]);
                    }
                    // Draws the new picks over the screen at once.
                    this.DrawSelection(this.Render);
                    this.mIsParsed = true;
                }
                // Returns false so the action keeps waiting for more input.
                return false;
            }

            public override void KeyDown(System.Windows.Forms.KeyEventArgs e)
            {
                base.KeyDown(e);

                // Key value 27 is Escape, which cancels the action.
                if (e.KeyValue == 27)
                {
                    this.CancelAction(this);
                }
            }



            /// <summary>
            /// Finds the cloud's points inside view-coordinate points by running a 3D select on
            /// this cloud alone and reading back the hit indexes.
            /// </summary>
            public Int32UniqueArray select(MiviTro.Geometry.gPoints viewpoints)
            {

                MiviTro.Geometry.gPoints viewpointsToSelect = viewpoints;

                // A single point grows into a square of the pick size: with a pick size of 10 and
                // a pixel size of 0.5, the square spans 2.5 units each way from the point.
                if (viewpoints.Count == 1)
                {
                    MiviTro.Geometry.gPoint p = viewpoints[0];

                    double _pickSize = document.GlobalRenderProperties.PickSizeScaled;
                    var convX = new MiviTro.Geometry.gPoint(0.5 * _pickSize * document.ActiveActionRender.PixelSize, 0);
                    var convY = new MiviTro.Geometry.gPoint(0, 0.5 * _pickSize * document.ActiveActionRender.PixelSize);
                    var box = new MiviTro.Geometry.Box(p - convX - convY, p + convX + convY);
                    viewpointsToSelect = box.TogPoints();
                }

                Int32UniqueArray iu = new Int32UniqueArray();

                MiviTro.Render.RenderSelect.RenterSelectObjectArray selectObjs = null;

                vdEntities _ents = new vdEntities(new vdFigure[] { this.mPointCloud });
                int tmpDigQ = this.mPointCloud.digitQuality;
                // Quality 0 turns the dedup grid off during the select draw, so points sharing a
                // cell can still be hit; the value is restored afterwards.
                this.mPointCloud.digitQuality = 0;
                // A single point uses window-polygon mode with single pick; more points use
                // crossing mode.
                this.document.ActiveLayOut.Select3d(false, ScanFlag.NONE, OsnapMode.NONE, _ents,
                         MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableAddToSelections,
                        viewpoints.Count == 1 ? MiviTro.Render.RenderSelect.SelectingMode.WindowPolygon : MiviTro.Render.RenderSelect.SelectingMode.CrossingWindowPolygon, viewpoints.Count == 1,
                         viewpointsToSelect, false, false, out selectObjs);
                this.mPointCloud.digitQuality = tmpDigQ;
                // Only the first result entry is read, since only this cloud was passed.
                if (selectObjs != null)
                {
                    for (int i = 0; i < selectObjs[0].segments.Count; i++)
                    {
                        iu.AddItem(selectObjs[0].segments[i].segmentIndex);
                    }
                }
                return iu;
            }

            public override void MouseDown(System.Windows.Forms.MouseEventArgs e)
            {
                base.MouseDown(e);

                // The right button finishes; buttons other than left are ignored.
                if (e.Button == System.Windows.Forms.MouseButtons.Right)
                {
                    FinishAction(this);
                    return;
                }
                else if (e.Button != System.Windows.Forms.MouseButtons.Left)
                    return;
                if (this.MouseLocation == null) return;

                // The mouse location is taken into view coordinates for select.
                MiviTro.Geometry.gPoint point = this.Render.CurrentMatrix.Transform(this.MouseLocation);
                Int32UniqueArray ialist = select(new MiviTro.Geometry.gPoints(new MiviTro.Geometry.gPoint[] { point }));
                // A click that hits nothing starts a rubber-band rectangle from that point;
                // failing to get one cancels the action.
                if (ialist.Count == 0)
                {
                    MiviTro.Geometry.Box rect;
                    if (this.layout.ActionUtility.getUserRectViewCS(point, out rect) != MiviTro.Actions.StatusCode.Success)
                    {
                        this.CancelAction(this);
                        return;
                    }

                    ialist = select(rect.TogPoints());

                }

                // True when all bits of the select-action key are held.
                bool control = ((MiviTro.Actions.BaseAction.PressedKeyCode & this.Render.GlobalProperties.SelectActionKey) == this.Render.GlobalProperties.SelectActionKey);

                // Without the key and without PickAdd, each pick replaces the set.
                if (!control && !this.Render.GlobalProperties.PickAdd)
                {
                    mPointCloud.mDrawIndexes.RemoveAll();
                }

                // With the key held, picks toggle; otherwise each index is added once.
                foreach (int idx in ialist)
                {
                    bool finded = this.mPointCloud.mDrawIndexes.FindValue(idx) >= 0;
                    if (control)
                    {
                        if (finded)
                        {
                            mPointCloud.mDrawIndexes.RemoveItem(idx);
                        }
                        else
                            this.mPointCloud.mDrawIndexes.AddItem(idx);
                    }
                    else
                    {
                        if (!finded)
                        {
                            this.mPointCloud.mDrawIndexes.AddItem(idx);
                        }
                    }
                }

                // Removals need a full repaint; pure additions are drawn over the current image.
                if (control || !this.Render.GlobalProperties.PickAdd)
                    this.layout.RefreshGraphicsControl(null);
                else
                    this.DrawSelection(this.Render);
            }

            public override bool ShowOnPaint
            {
                get
                {
                    return false;
                }
            }

            public override bool ContainsScreenPaints
            {
                get
                {
                    // Screen paints are needed only while points are picked.
                    return this.mPointCloud.mDrawIndexes != null && this.mPointCloud.mDrawIndexes.Count > 0;
                }
            }

            public override void ScreenPaint(ActionWrapperRender render)
            {
                // Nothing is painted before the action starts.
                if (this.IsStarted == false)
                    return;

                base.ScreenPaint(render);
                this.DrawSelection(render);
            }

            /// <summary>
            /// Draws the cloud in highlight mode on the screen. It starts and ends a draw only if
            /// none was in progress, and it restores the screen mode.
            /// </summary>
            protected void DrawSelection(ActionWrapperRender render)
            {
                bool wasStarted = render.Started;
                bool old = render.SetScreenMode(true);
                if (!wasStarted)
                    render.StartDraw(true);
                if (render.Started)
                {
                    render.PushHighLightFilter(MiviTro.Render.vdRender.HighLightFilter.On);
                    try
                    {
                        // Errors while drawing are ignored, so the highlight filter and screen
                        // mode are still restored.
                        this.mPointCloud.Draw(render);
                    }
                    catch { }
                    render.PopHighLightFilter();

                    if (!wasStarted)
                        render.EndDraw();
                }
                render.SetScreenMode(old);
            }
        }

        /// <summary>
        /// Color for picked points; Select changes it only while its interactive pick runs.
        /// </summary>
        internal System.Drawing.Color pointSelectionColor = Color.Red;

        /// <summary>
        /// Returns the indexes of the points picked interactively, or of those inside pts when
        /// given. Returns null when the cloud has no document or owner, is not in the model layout,
        /// or the interactive pick is cancelled.
        /// </summary>
        public Int32UniqueArray Select(gPoints pts, System.Drawing.Color hightLightColor)
        {
            if (this.Document == null) return null;
            if (this.Owner == null) return null;
            vdLayout layout = this.Owner.Owner as vdLayout;
            if (layout == null || layout != Document.Model)
                return null;



            Int32UniqueArray iu = null;
            var _action = new ActionSelectSubPoints(this);

            // With no points the user picks interactively, and the call blocks until the action
            // finishes.
            if (pts == null || pts.Count == 0)
            {
                this.Document.Prompt("Select cloud points:");
                layout.ActionAdd(_action);

                var prevpointSelectionColor = this.pointSelectionColor;
                // An empty color keeps the current selection color.
                if (!hightLightColor.IsEmpty)
                    this.pointSelectionColor = hightLightColor;

                StatusCode test = layout.Document.ActionWaitToFinish(_action, true);
                this.pointSelectionColor = prevpointSelectionColor;

                this.Document.Prompt(null);
                iu = _action.Value as Int32UniqueArray;
                // Cancel or a missing value gives null.
                if (test == StatusCode.Cancel || iu == null)
                    return null;
            }
            else
                iu = _action.select(pts);
            // Disposing clears mDrawIndexes, so the highlight disappears; the returned set is the
            // one captured in End or returned by select.
            _action.Dispose();

            return iu;
        }
        #endregion

        public override int GetCompareHash()
        {
            // Combines the type, points and matrix hashes with the 17/23 scheme; a points hash of
            // 0 makes the whole result 0.
            int hash = 17;
            hash = hash * 23 + this.GetType().GetHashCode();

            int pointshash = this.points.GetCompareHashCode();
            if (pointshash == 0)
                return 0;

            hash = hash * 23 + pointshash;
            hash = hash * 23 + Globals.GetCompareHash(this.ECSMatrix);

            return hash;
        }
    }
}
