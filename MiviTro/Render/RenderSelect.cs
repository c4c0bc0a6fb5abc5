global using static MiviTro.Render.RenderSelect;

namespace MiviTro.Render
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using MiviTro.Generics;
    using MiviTro.Geometry;
    using Matrix = MiviTro.Geometry.Matrix;

    /// <summary>
    /// The render that picks figures: it draws nothing, it tests every line, polygon and text box
    /// drawn against a pick area (in pixels of the layout) and collects the figures hit, with the
    /// chain of blocks they were drawn in.
    /// </summary>
    [ComVisible(false)]
    public class RenderSelect : WrapperRender
    {
        #region Nested types
        /// <summary>How the pick area selects.</summary>
        public enum SelectingMode
        {
            /// <summary>Figures wholly inside the rectangle.</summary>
            WindowRectangle = 0,
            /// <summary>Figures inside or crossing the rectangle.</summary>
            CrossingWindowRectangle = 1,
            WindowPolygon = 2,
            CrossingWindowPolygon = 3,
            /// <summary>Figures crossing the open polyline.</summary>
            Fence = 4,
            /// <summary>Figures crossing the outline of the polygon.</summary>
            CrossingWindowPolyPerigram = 5,
            /// <summary>The figure at a point.</summary>
            SingleEntitiyPoint = 6,
            All = 7,
            Last = 8,
        }
        /// <summary>A figure on the drawing chain of a hit, with the matrix it was drawn with.</summary>
        public class FigureStackItem
        {
            public object mFigure;
            public Matrix mMatrix;
            public FigureStackItem(object figure, Matrix matrix)
            {
                mFigure = figure;
                mMatrix = matrix;
            }
        }
        /// <summary>
        /// A figure hit: its drawing chain (innermost first, the outer figure last) and the
        /// segments of it that were hit.
        /// </summary>
        public class RenterSelectObject
        {
            /// <summary>A segment of a figure that was hit and its depth in the view.</summary>
            public class SEGMENT_ID
            {
                public int segmentIndex;
                public int subIndex;
                public int x;
                public int y;
                public double z;
                public SEGMENT_ID(int segmentIndex, int subIndex, int x, int y, double z)
                {
                    this.segmentIndex = segmentIndex;
                    this.subIndex = subIndex;
                    this.x = x;
                    this.y = y;
                    this.z = z;
                }
            }
            public FigureStackItem[] mFigStackItem = new FigureStackItem[0];
            public vdArray<SEGMENT_ID> segments = new vdArray<SEGMENT_ID>();
            /// <summary>The order in which the figure was drawn (hit), for draw-order picking.</summary>
            public int DrawOrder;
            /// <summary>The nearest depth (view z) of its hits.</summary>
            public double Depth = double.MinValue;
            /// <summary>The segment number of the first segment hit, -1 when none was given.</summary>
            public int segmentIndex { get { return UserId; } }
            /// <summary>The segment number of the first segment hit, -1 when none was given.</summary>
            public int UserId { get { return segments.Count > 0 ? segments[0].segmentIndex : -1; } }
            /// <summary>The figure of the drawing the hit belongs to (outside any block).</summary>
            public object Outer()
            {
                if (mFigStackItem == null || mFigStackItem.Length == 0) return null;
                return mFigStackItem[mFigStackItem.Length - 1].mFigure;
            }
            /// <summary>The innermost figure that was hit.</summary>
            public object Inner()
            {
                if (mFigStackItem == null || mFigStackItem.Length == 0) return null;
                return mFigStackItem[0].mFigure;
            }
        }
        /// <summary>The figures hit.</summary>
        public class RenterSelectObjectArray : vdArray<RenterSelectObject>
        {
            public const string classname = "RenterSelectObjectArray";
            /// <summary>Adds a hit carrying only segments (of the figure being drawn).</summary>
            public void Add(vdArray<RenterSelectObject.SEGMENT_ID> segments)
            {
                if (segments == null || Count == 0) return;
                RenterSelectObject last = this[Count - 1];
                foreach (RenterSelectObject.SEGMENT_ID s in segments) last.segments.AddItem(s);
            }
            /// <summary>The box (in world coordinates) of the outer figures hit.</summary>
            public Box GetBoundingBox()
            {
                Box b = new Box();
                foreach (RenterSelectObject o in this)
                {
                    MiviTro.Professional.vdPrimaries.vdFigure f = o.Outer() as MiviTro.Professional.vdPrimaries.vdFigure;
                    if (f != null && f.BoundingBox != null) b.AddBox(f.BoundingBox);
                }
                return b;
            }
        }
        #endregion

        #region Fields
        SelectingMode mMode = SelectingMode.CrossingWindowRectangle;
        PickEntityMode mPickMode = PickEntityMode.Auto;
        vdglTypes.ScanFlag mScanFlag = vdglTypes.ScanFlag.NONE;
        bool mFindInner;
        bool mIsSinglePoint;
        bool mUseSortingOrder = true;
        OsnapMode mObjectSnapMode = OsnapMode.NONE;
        PointF[] mArea = new PointF[0];
        RectangleF mAreaBox;
        RenterSelectObjectArray mSelected = new RenterSelectObjectArray();
        Dictionary<object, FigureState> mStates = new Dictionary<object, FigureState>();
        List<object> mOrder = new List<object>();
        int mElementUserId = -1;
        bool mStarted;

        class FigureState
        {
            public RenterSelectObject Hit;
            public bool AnyHit;
            public bool AllInside = true;
            public bool AnyDrawn;
        }
        #endregion

        public RenderSelect(vdRender OriginalRender)
            : base(OriginalRender)
        {
        }

        #region Properties
        public override DisplayMode Display { get { return DisplayMode.SCREEN_SELECT; } }
        public SelectingMode Mode { get { return mMode; } }
        /// <summary>True for the window modes, which select only figures wholly inside.</summary>
        public bool IsWindowSelectingMode { get { return mMode == SelectingMode.WindowRectangle || mMode == SelectingMode.WindowPolygon; } }
        /// <summary>True while the pick looks for tooltips and urls.</summary>
        public bool IsToolTipSelecting { get { return (mScanFlag & vdglTypes.ScanFlag.TOOLTIP) != 0; } }
        /// <summary>True while the pick looks for object snap points.</summary>
        public bool IsOnsnapSelecting { get { return (mScanFlag & vdglTypes.ScanFlag.OSNAPS) != 0; } }
        /// <summary>True when the pick is at a single point.</summary>
        public bool IsSinglePointSelect { get { return mIsSinglePoint; } }
        public bool UseSortingOrder { get { return mUseSortingOrder; } set { mUseSortingOrder = value; } }
        public OsnapMode ObjectSnapMode { get { return mObjectSnapMode; } set { mObjectSnapMode = value; } }
        /// <summary>The segment number the figure being drawn gives its coming primitives (-1 none).</summary>
        public int ElementUserId { get { return mElementUserId; } set { mElementUserId = value; } }
        /// <summary>The figures hit, in the order the pick mode sorts them.</summary>
        public RenterSelectObjectArray SelectedObjects { get { return mSelected; } }
        public override bool Started { get { return mStarted; } }
        #endregion

        /// <summary>
        /// Sets up a pick. The points are the pick area in pixels of the render (Point[] or
        /// gPoints): a rectangle, a polygon or, for Fence, an open polyline.
        /// </summary>
        public void SetSelectionProperties(bool FindInner, SelectingMode selectmode, PickEntityMode pickMode, object pts, vdglTypes.ScanFlag scanFlag, bool isSinglePoint)
        {
            mFindInner = FindInner;
            mMode = selectmode;
            mPickMode = pickMode;
            mScanFlag = scanFlag;
            mIsSinglePoint = isSinglePoint;
            List<PointF> area = new List<PointF>();
            if (pts is Point[])
                foreach (Point p in (Point[])pts) area.Add(new PointF(p.X, p.Y));
            else if (pts is PointF[])
                area.AddRange((PointF[])pts);
            else if (pts is gPoints)
                foreach (gPoint p in (gPoints)pts) area.Add(new PointF((float)p.x, (float)p.y));
            mArea = area.ToArray();
            if (mArea.Length > 0)
            {
                float x0 = float.MaxValue, y0 = float.MaxValue, x1 = float.MinValue, y1 = float.MinValue;
                foreach (PointF p in mArea)
                {
                    x0 = Math.Min(x0, p.X); y0 = Math.Min(y0, p.Y);
                    x1 = Math.Max(x1, p.X); y1 = Math.Max(y1, p.Y);
                }
                mAreaBox = RectangleF.FromLTRB(x0, y0, x1, y1);
            }
        }
        public override void Init()
        {
            mSelected.RemoveAll();
            mStates.Clear();
            mOrder.Clear();
            mElementUserId = -1;
        }
        public override void StartDraw(bool updateproperties)
        {
            if (mStarted) return;
            mSelected.RemoveAll();
            mStates.Clear();
            mOrder.Clear();
            base.StartDraw(updateproperties);
            mStarted = true;
        }
        public override void EndDraw()
        {
            if (!mStarted) return;
            base.EndDraw();
            mStarted = false;
        }
        /// <summary>
        /// Collects the picked figures: in window mode those drawn wholly inside, else those hit;
        /// a single-point pick keeps the one the pick mode prefers.
        /// </summary>
        public void Finish()
        {
            mSelected.RemoveAll();
            List<RenterSelectObject> hits = new List<RenterSelectObject>();
            foreach (object key in mOrder)
            {
                FigureState st = mStates[key];
                bool take = IsWindowSelectingMode ? (st.AnyDrawn && st.AllInside) : st.AnyHit;
                if (take && st.Hit != null) hits.Add(st.Hit);
            }
            bool eyeNearest = mPickMode == PickEntityMode.EyeNearest || (mPickMode == PickEntityMode.Auto && !IsWire2d);
            if (mUseSortingOrder)
            {
                if (eyeNearest) hits.Sort((a, b) => b.Depth.CompareTo(a.Depth));
                else hits.Sort((a, b) => b.DrawOrder.CompareTo(a.DrawOrder));
            }
            if (mIsSinglePoint && hits.Count > 1) hits.RemoveRange(1, hits.Count - 1);
            foreach (RenterSelectObject o in hits) mSelected.AddItem(o);
            mStates.Clear();
            mOrder.Clear();
        }

        #region Hit testing
        PointF[] ToPixelPoints(gPoints pts, out double depth)
        {
            PointF[] ret = new PointF[pts.Count];
            Matrix m = World2Pixelmatrix;
            depth = double.MinValue;
            for (int i = 0; i < ret.Length; i++)
            {
                gPoint p = m.projectTransform(pts[i]);
                ret[i] = new PointF((float)p.x, (float)p.y);
                gPoint v = CurrentMatrix.Transform(pts[i]);
                if (v.z > depth) depth = v.z;
            }
            return ret;
        }
        static bool PointInPolygon(PointF[] poly, PointF p)
        {
            bool inside = false;
            for (int i = 0, j = poly.Length - 1; i < poly.Length; j = i++)
            {
                if (((poly[i].Y > p.Y) != (poly[j].Y > p.Y)) &&
                    (p.X < (poly[j].X - poly[i].X) * (p.Y - poly[i].Y) / (poly[j].Y - poly[i].Y) + poly[i].X))
                    inside = !inside;
            }
            return inside;
        }
        static bool SegmentsCross(PointF a, PointF b, PointF c, PointF d)
        {
            double d1 = Cross(c, d, a), d2 = Cross(c, d, b), d3 = Cross(a, b, c), d4 = Cross(a, b, d);
            if (((d1 > 0 && d2 < 0) || (d1 < 0 && d2 > 0)) && ((d3 > 0 && d4 < 0) || (d3 < 0 && d4 > 0))) return true;
            return (d1 == 0 && OnSegment(c, d, a)) || (d2 == 0 && OnSegment(c, d, b)) || (d3 == 0 && OnSegment(a, b, c)) || (d4 == 0 && OnSegment(a, b, d));
        }
        static double Cross(PointF a, PointF b, PointF p)
        {
            return (double)(b.X - a.X) * (p.Y - a.Y) - (double)(b.Y - a.Y) * (p.X - a.X);
        }
        static bool OnSegment(PointF a, PointF b, PointF p)
        {
            return Math.Min(a.X, b.X) <= p.X && p.X <= Math.Max(a.X, b.X) && Math.Min(a.Y, b.Y) <= p.Y && p.Y <= Math.Max(a.Y, b.Y);
        }
        bool AreaIsPolygon { get { return mMode != SelectingMode.Fence && mArea.Length >= 3; } }
        bool Inside(PointF p)
        {
            if (!AreaIsPolygon) return false;
            if (!mAreaBox.Contains(p) && !(p.X == mAreaBox.Right || p.Y == mAreaBox.Bottom)) return false;
            return PointInPolygon(mArea, p) || (mArea.Length == 4 && p.X >= mAreaBox.Left && p.X <= mAreaBox.Right && p.Y >= mAreaBox.Top && p.Y <= mAreaBox.Bottom);
        }
        bool SegmentCrossesArea(PointF a, PointF b)
        {
            int n = mArea.Length;
            int edges = mMode == SelectingMode.Fence ? n - 1 : n;
            for (int i = 0; i < edges; i++)
                if (SegmentsCross(a, b, mArea[i], mArea[(i + 1) % n])) return true;
            return false;
        }
        /// <summary>
        /// Tests a primitive given by its pixel points (closed when filled) and records it for
        /// the figures being drawn.
        /// </summary>
        void TestPrimitive(object sender, PointF[] pts, bool filled, double depth)
        {
            if (pts.Length == 0 || DrawFigureList.Count == 0) return;
            bool allInside = true, anyInside = false;
            foreach (PointF p in pts)
            {
                bool ins = Inside(p);
                allInside &= ins;
                anyInside |= ins;
            }
            bool hit;
            switch (mMode)
            {
                case SelectingMode.WindowRectangle:
                case SelectingMode.WindowPolygon:
                    hit = allInside;
                    break;
                case SelectingMode.All:
                    hit = true;
                    allInside = true;
                    break;
                default:
                    hit = anyInside && mMode != SelectingMode.Fence && mMode != SelectingMode.CrossingWindowPolyPerigram;
                    if (!hit)
                    {
                        int segs = filled ? pts.Length : pts.Length - 1;
                        for (int i = 0; i < segs && !hit; i++)
                            hit = SegmentCrossesArea(pts[i], pts[(i + 1) % pts.Length]);
                        if (pts.Length == 1) hit = hit || anyInside;
                    }
                    // a filled primitive around the pick area is hit too
                    if (!hit && filled && pts.Length >= 3 && mArea.Length > 0 && mMode != SelectingMode.Fence)
                        hit = PointInPolygon(pts, mArea[0]);
                    break;
            }
            Record(hit, allInside, depth);
        }
        void Record(bool hit, bool allInside, double depth)
        {
            object[] chain = DrawFigureList.ToArray(); // innermost first
            object outer = chain[chain.Length - 1];
            FigureState st;
            if (!mStates.TryGetValue(outer, out st))
            {
                st = new FigureState();
                mStates.Add(outer, st);
                mOrder.Add(outer);
            }
            st.AnyDrawn = true;
            if (!allInside) st.AllInside = false;
            if (!hit) return;
            st.AnyHit = true;
            if (st.Hit == null)
            {
                RenterSelectObject o = new RenterSelectObject();
                int n = mFindInner ? chain.Length : 1;
                o.mFigStackItem = new FigureStackItem[n];
                if (mFindInner)
                    for (int i = 0; i < chain.Length; i++) o.mFigStackItem[i] = new FigureStackItem(chain[i], new Matrix(CurrentMatrix));
                else
                    o.mFigStackItem[0] = new FigureStackItem(outer, new Matrix(CurrentMatrix));
                st.Hit = o;
            }
            st.Hit.DrawOrder = mOrder.IndexOf(outer);
            if (depth > st.Hit.Depth) st.Hit.Depth = depth;
            if (mElementUserId >= 0)
                st.Hit.segments.AddItem(new RenterSelectObject.SEGMENT_ID(mElementUserId, -1, 0, 0, depth));
        }
        #endregion

        #region Drawing calls (tested, not painted)
        public override void DrawLine(object sender, gPoint sp, gPoint ep)
        {
            gPoints pts = new gPoints();
            pts.Add(sp); pts.Add(ep);
            DrawPLine(sender, pts);
        }
        public override void DrawLine(object sender, gPoint sp, gPoint ep, int segmentIndex)
        {
            int old = mElementUserId;
            mElementUserId = segmentIndex;
            DrawLine(sender, sp, ep);
            mElementUserId = old;
        }
        public override void DrawPLine(object sender, gPoints points)
        {
            if (points == null || points.Count == 0) return;
            double depth;
            TestPrimitive(sender, ToPixelPoints(points, out depth), false, depth);
        }
        public override void DrawSolidPolygon(object sender, gPoints inpoints, PolygonType ptype)
        {
            if (inpoints == null || inpoints.Count == 0) return;
            double depth;
            TestPrimitive(sender, ToPixelPoints(inpoints, out depth), inpoints.Count > 2, depth);
        }
        public override void DrawBoundBox(object sender, Box box)
        {
            if (box == null || box.IsEmpty) return;
            DrawSolidPolygon(sender, box.TogPoints(), PolygonType.Simple);
        }
        public override void DrawSolidBoundBox(object sender, Box box)
        {
            DrawBoundBox(sender, box);
        }
        public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, string str, Box textBox)
        {
            if (style == null || string.IsNullOrEmpty(str)) return;
            Box b = textBox ?? style.GetBaseTextBox(str, extra ?? style.Extra);
            DrawBoundBox(sender, b);
        }
        public override void DrawImage(object sender, ImageBind cImage, double cWidth, double cHeight)
        {
            DrawBoundBox(sender, new Box(new gPoint(0, 0), new gPoint(cWidth, cHeight)));
        }
        public override void DrawImagePolygon(object sender, ImageBind cImage, double angle, Vector scale, gPoints inpoints)
        {
            DrawSolidPolygon(sender, inpoints, PolygonType.Simple);
        }
        public override void PixelLineDraw(gPoint p1, gPoint p2)
        {
        }
        public override void Clear(Color color, bool applyGradient)
        {
        }
        public override void Refresh()
        {
        }
        public override void PushClipPerigram(Matrix toView, gPoints perigram, MiviTro.Geometry.GpcWrapper.ClippingOperation oper)
        {
            ClippingRegion.Push(toView ?? CurrentMatrix, perigram, oper);
        }
        public override void PopClipPerigram()
        {
            ClippingRegion.Pop();
        }
        #endregion
    }
}
