/*
 * Collects vertex data for rendering in fixed-size in-memory buffers. VertexesBuffer stores
 * per-vertex position, color, normal, texture coordinate and edge flag in parallel arrays, and
 * DrawItem restarts its count once it is full. MeshBuffer turns an indexed face list into a chain
 * of such buffers. It computes one normal per face with utils.getnormal and flips the face to
 * match the global front-face winding. Primitives groups buffers by pen material, color category
 * and line width, and its constructor runs OnPenStypeChanged so the current line buffer and color
 * are set before any DrawLine.
 */
using MiviTro.Geometry;
using MiviTro.Generics;
using System;
using System.Collections.Generic;
using System.Drawing;

namespace MiviTro.Render.DrawData
{
    /// <summary>
    /// Slot n of each array holds vertex n: positions, normals and texture coordinates use 3
    /// doubles starting at n*3, colors 4 bytes at n*4 and edge flags 1 byte at n.
    /// </summary>
    internal class VertexesBuffer
    {
        /// <summary>
        /// Vertices per primitive as given by the owner: 1 for points, 2 for lines, 3 for triangles
        /// and 4 for quads in the shown callers.
        /// </summary>
        private int stride;
        /// <summary>
        /// Number of vertices written since the last reset, which is also the next slot AddVertex
        /// fills.
        /// </summary>
        uint items = 0;
        public VertexesBuffer(int _stride)
        {
            stride = _stride;
        }
        /// <summary>
        /// Capacity in vertices. The arrays below are sized from it when each instance is created,
        /// so a change only affects buffers created afterwards, and MeshBuffer derives its chunk
        /// size from it.
        /// </summary>
        public static int MaxVertexes = 3000;
        private double[] Vertexes = new double[MaxVertexes * 3];
        private double[] Normals = new double[MaxVertexes * 3];
        private double[] Texcoords = new double[MaxVertexes * 3];
        private byte[] Colors = new byte[MaxVertexes * 4];
        private byte[] EdgeFlags = new byte[MaxVertexes];
        /// <summary>
        /// Writes one vertex into slot items and advances the count. There is no capacity check
        /// here, so callers must keep the count below MaxVertexes, which DrawItem does by resetting
        /// at the limit; a write past the arrays throws IndexOutOfRangeException.
        /// </summary>
        public void AddVertex(double x, double y, double z, byte r, byte g, byte b, byte a,
            double nx, double ny, double nz, double tx, double ty, double tz,
            byte edgeflag)
        {
            uint m1 = items * 3;
            Vertexes[m1] = x;
            Vertexes[m1 + 1] = y;
            Vertexes[m1 + 2] = z;

            Normals[m1] = nx;
            Normals[m1 + 1] = ny;
            Normals[m1 + 2] = nz;

            Texcoords[m1] = tx;
            Texcoords[m1 + 1] = ty;
            Texcoords[m1 + 2] = tz;

            // Colors take four bytes per vertex, so the base index is recomputed; for the third
            // vertex (items 2) positions start at 6 and colors at 8.
            m1 = items * 4;
            Colors[m1] = r;
            Colors[m1 + 1] = g;
            Colors[m1 + 2] = b;
            Colors[m1 + 3] = a;

            EdgeFlags[items] = edgeflag;
            items++;
        }
        /// <summary>
        /// Resets only the count, so the next vertex overwrites slot 0 while older values stay
        /// until overwritten.
        /// </summary>
        private void ForceDraw()
        {
            items = 0;
        }
        /// <summary>
        /// The reset happens only when the count equals MaxVertexes exactly. Lines add 2 vertices
        /// each, so with 3000 slots the 1500th line fills the buffer and triggers it.
        /// </summary>
        public void DrawItem()
        {
            if (items == MaxVertexes)
            {
                ForceDraw();
            }
        }
    }
    internal class utils
    {
        /// <summary>
        /// Unit normal of triangle p1,p2,p3 is the cross product of (p1-p2) and (p3-p2) divided by
        /// its length. For p1=(1,0,0), p2=(0,0,0), p3=(0,1,0): a=(1,0,0), b=(0,1,0), the cross
        /// product is (0,0,1), its length is 1, so the normal is (0,0,1).
        /// </summary>
        public static int getnormal(double p1x,double p1y,double p1z,double p2x,double p2y,double p2z, double p3x,double p3y,double p3z, out double x, out double y, out double z)
        {
            double ax = p1x - p2x;
            double ay = p1y - p2y;
            double az = p1z - p2z;
            double bx = p3x - p2x;
            double by = p3y - p2y;
            double bz = p3z - p2z;
            //normalize -- unrolled
            x = ay * bz - by * az;
            y = az * bx - bz * ax;
            z = ax * by - bx * ay;
            double d = Math.Sqrt(x * x + y * y + z * z);
            x /= d;     
            y /= d;
            z /= d;

            // The raw cross product is computed again, unscaled, so its squared length dd can test
            // for degeneracy and orientation.
            double xx = ay * bz - by * az;
            double yy = az * bx - bz * ax;
            double zz = ax * by - bx * ay;
            double dd = xx * xx + yy * yy + zz * zz;
            // double.Epsilon is the smallest positive double, so this only catches a zero cross
            // product, as for collinear or repeated points; x, y and z above are then 0/0, which
            // is NaN. Otherwise the sign of the dot product of the unit normal with the raw cross
            // product is returned as -1 or 1.
            if (-double.Epsilon < dd && dd < double.Epsilon) return 0;
            else return (x * xx + y * yy + z * zz) * 0.5 < 0 ? -1 : 1;
        }
    }
    /// <summary>
    /// Splits an indexed face list into VertexesBuffer chunks, each holding at most MaxVertexes
    /// expanded vertices with flat per-face normals.
    /// </summary>
    internal class MeshBuffer
    {
        private int stride;
        private vdArray<VertexesBuffer> buffer = new vdArray<VertexesBuffer>();
        private gPoint midpoint;
        private gPoints vertices;
        private Int32Array indices;

        public MeshBuffer(int _stride, gPoints _vertices, Int32Array _indices,gPoint _midpoint)
        {
            stride = _stride;
            midpoint = _midpoint;
            vertices = _vertices;
            indices = _indices;
            int offset = 0;
            // The do-while runs at least once, so an empty index list still yields one empty
            // buffer; each pass resumes at the offset the previous one returned.
            do
            {
                offset = fillnormal(offset, out VertexesBuffer vbuff);
                buffer.AddItem(vbuff);
            } while (offset < indices.Count);
        }
        /// <summary>
        /// Each face takes 5 integers, and the first stride of them are 1-based vertex indices
        /// whose sign is ignored. Returns the offset just past the last index consumed.
        /// </summary>
        private int fillnormal(int offset, out VertexesBuffer vbuff)
        {
            // With 3000 vertices and stride 3, max is 5000 indices, or 1000 faces of 3 vertices,
            // which is 3000 vertices. With stride 4 it is 3750 indices, 750 faces and again 3000
            // vertices, so a full chunk fills a buffer exactly.
            int max = (5 * VertexesBuffer.MaxVertexes) / stride;
            int count = Math.Min(indices.Count - offset, max);
            vbuff = new VertexesBuffer(stride);
            int next = offset + count;
            // This scratch array is reused for every face, and every entry is overwritten before
            // use.
            int[] swapineces = new int[stride];
            //the 5th integer is the flag (0/1) which defines face to be drawn on the screen
            for (int i = offset; i < next; i+=5)
            {
                double x, y, z;// normal of the face
                for (int j = 0; j < stride; j++)
                {
                    // Abs and -1 turn a stored index of -7 or 7 into zero-based vertex 6.
                    swapineces[j] = Math.Abs(indices[i + j]) - 1;
                }
                // Only the first three vertices of a face decide its normal and orientation, quads
                // included.
                int ret = utils.getnormal(vertices[swapineces[0]].x, vertices[swapineces[0]].y, vertices[swapineces[0]].z,
                    vertices[swapineces[1]].x, vertices[swapineces[1]].y, vertices[swapineces[1]].z,
                    vertices[swapineces[2]].x, vertices[swapineces[2]].y, vertices[swapineces[2]].z,
                    out  x, out y, out z);

                // When the orientation from getnormal disagrees with the global front-face
                // winding, the normal is negated and the first and third indices are swapped,
                // which reverses the emitted vertex order.
                if ((vdRenderGlobalProperties.IsFrontFaceClockWise && ret < 0) ||
                    (!vdRenderGlobalProperties.IsFrontFaceClockWise && ret > 0))
                {
                    //   reverse the normals and points order
                    x *= -1;
                    y *= -1;
                    z *= -1;
                    int s = swapineces[0];
                    swapineces[0] = swapineces[2];
                    swapineces[2] = s;
                }

                // Every vertex of the face is emitted in opaque white with the shared face normal,
                // zero texture coordinates and edge flag 1.
                for (int j = 0; j < stride; j++)
                {
                    int indx = swapineces[j];
                    vbuff.AddVertex(vertices[indx].x, vertices[indx].y, vertices[indx].z, 
                        255,255,255,255,
                        x,y,z,
                        0,0,0,
                        1);
                }
            }
            // On the last chunk this equals indices.Count, which ends the constructor's loop.
            return next;
        }
    }
    /// <summary>
    /// Holds the buffers for one color category: fixed buffers for triangles, quads and points, and
    /// line buffers created on demand for each pen pixel width.
    /// </summary>
    internal class PrimitivesDataColored
    {
        internal enum ColorType
        {
            Forground,
            BackGround,
            Byblock,
            TrueColor
        }
        private ColorType colortype;
        public VertexesBuffer Triangles = new VertexesBuffer(3);
        public VertexesBuffer Quads = new VertexesBuffer(4);
        public VertexesBuffer Points = new VertexesBuffer(1);
        /// <summary>
        /// Keyed by integer pen width in pixels and filled by Primitives.OnPenStypeChanged.
        /// </summary>
        public Dictionary<int,VertexesBuffer> LinesWidth = new Dictionary<int, VertexesBuffer>();
        public PrimitivesDataColored(ColorType _colortype)
        {
            colortype = _colortype;
        }
    }
    internal class PrimitivesData
    {
        public PrimitivesDataColored Forground = new PrimitivesDataColored(PrimitivesDataColored.ColorType.Forground);
        public PrimitivesDataColored TrueColor = new PrimitivesDataColored(PrimitivesDataColored.ColorType.TrueColor);
        public PrimitivesDataColored BackGround = new PrimitivesDataColored(PrimitivesDataColored.ColorType.BackGround);
     
    }
    internal class Primitives
    {
        private vdRender mrender;

        /// <summary>
        /// One PrimitivesData per pen MaterialBind, created the first time that material is seen.
        /// </summary>
        private Dictionary<ImageBind, PrimitivesData> items = new Dictionary<ImageBind, PrimitivesData>();
        public Primitives(vdRender render)
        {
            mrender = render;
           OnPenStypeChanged();
        }

        private PrimitivesDataColored ImagePrimities { get => mImagePrimities;}
        private VertexesBuffer LinesBuffer { get => mLinesBuffer;}
        private VertexesBuffer TrianglesBuffer { get => ImagePrimities.Triangles;}
        private VertexesBuffer QuadsBuffer { get => ImagePrimities.Quads; }
        private VertexesBuffer PointsBuffer { get => ImagePrimities.Points; }

        private PrimitivesDataColored mImagePrimities;
        private VertexesBuffer mLinesBuffer;

        Color activecolor;
        int activepenwidth;
        /// <summary>
        /// Reads color, pixel width and material from the render's pen and reselects the current
        /// buffers. DrawLine uses these cached values, so it sees pen changes only after this runs
        /// again.
        /// </summary>
        private void OnPenStypeChanged()
        {
            activecolor = mrender.SystemPenColor;
            // The cast truncates, so pixel widths 1.0 and 1.9 share one line buffer.
            activepenwidth =(int) mrender.PenStyle.GetPixelWidth(mrender);
            ImageBind key = mrender.PenStyle.MaterialBind ;
            PrimitivesData itm = null;
            if (!items.ContainsKey(key))
            {
                itm = new PrimitivesData();
                items.Add(key, itm);
            }
            else
            {
                itm = items[key];
            }
           
            //prepear color for draw--- goes first than prepare texture
            if (mrender.PenStyle.IsBackgroundColor)
                mImagePrimities = itm.BackGround;
            else if (mrender.PenStyle.IsForgroundColor)
                mImagePrimities = itm.Forground;
            else 
                mImagePrimities = itm.TrueColor;
            // A width seen for the first time gets a 2-vertex line buffer, and the lookup below
            // then returns either that new buffer or the existing one.
            if(!mImagePrimities.LinesWidth.ContainsKey(activepenwidth ))
            { 
                mLinesBuffer = new VertexesBuffer(2);
                mImagePrimities.LinesWidth .Add(activepenwidth, mLinesBuffer);
            }
            
            mLinesBuffer = mImagePrimities.LinesWidth[activepenwidth];
        }
        /// <summary>
        /// Stores both endpoints in the active color with zero normal and texture coordinates, then
        /// lets DrawItem reset the buffer once it is full.
        /// </summary>
        private void DrawLine( vdRender render,  gPoint sp, gPoint ep)
        {
            LinesBuffer.AddVertex(sp.x, sp.y, sp.z, activecolor.R, activecolor.G, activecolor.B, activecolor.A, 0, 0, 0, 0, 0, 0, 1);
            LinesBuffer.AddVertex(ep.x, ep.y, ep.z, activecolor.R, activecolor.G, activecolor.B, activecolor.A, 0, 0, 0, 0, 0, 0, 1);
            LinesBuffer.DrawItem();
        }
    }
}
