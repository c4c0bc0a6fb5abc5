namespace MiviTro.Render
{
    using System;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using MiviTro.Geometry;

    /// <summary>
    /// The render that paints with GDI+: the drawing calls of <see cref="vdRender"/> on its
    /// graphics (set explicitly, or the memory and screen bitmaps of its graphics context).
    /// </summary>
    [ComVisible(false)]
    public class GDIPlusRender : vdRender
    {
        /// <param name="owner">The object the render draws for (a layout, a viewport), or null.</param>
        public GDIPlusRender(object owner)
        {
            OwnerObject = owner;
        }
    }

    /// <summary>
    /// The render of a layout: it forwards its state and drawing to the active render (the
    /// GDI+ render here) and keeps the renders used for actions and for picking.
    /// </summary>
    [ComVisible(false)]
    public class MultiRender : WrapperRender
    {
        ActionWrapperRender mActionRender;
        RenderSelect mSelect3dRender;
        bool mIsDrawable = true;
        Box mClipBox;

        public MultiRender()
            : base(new GDIPlusRender(null))
        {
        }
        /// <summary>The render that really draws.</summary>
        public override vdRender ActiveRender { get { return ControlRender; } }
        /// <summary>The render the actions draw their rubber bands and grips with.</summary>
        public ActionWrapperRender ActionRender
        {
            get
            {
                if (mActionRender == null) mActionRender = new ActionWrapperRender(this);
                return mActionRender;
            }
        }
        /// <summary>The render that picks figures by pixel.</summary>
        public vdRender Select3dRender
        {
            get
            {
                if (mSelect3dRender == null) mSelect3dRender = new RenderSelect(this);
                return mSelect3dRender;
            }
        }
        /// <summary>True while the layout render or one of its action and pick renders draws.</summary>
        public bool IsAnyStarted()
        {
            if (Started || ActiveRender.Started) return true;
            if (mActionRender != null && mActionRender.Started) return true;
            if (mSelect3dRender != null && mSelect3dRender.Started) return true;
            return false;
        }
        public bool IsDrawable { get { return mIsDrawable; } set { mIsDrawable = value; } }
        /// <summary>The clip boundary of the view (of a viewport) in view coordinates, or null.</summary>
        public Box ClipBox { get { return mClipBox; } set { mClipBox = value; } }
        public override bool Started { get { return ActiveRender.Started; } }
        /// <summary>The graphics, bitmap, layout render and extents belong to the active render.</summary>
        public override Graphics graphics { get { return ActiveRender.graphics; } set { ActiveRender.graphics = value; } }
        public override Bitmap MemoryBitmap { get { return ActiveRender.MemoryBitmap; } set { ActiveRender.MemoryBitmap = value; } }
        public override vdRender LayoutRender { get { return ActiveRender.LayoutRender; } set { ActiveRender.LayoutRender = value; } }
        public override Box DrawingExtents { get { return ActiveRender.DrawingExtents; } set { ActiveRender.DrawingExtents = value; } }
        public override bool IsCreatingList { get { return ActiveRender.IsCreatingList; } }
        public override Mode RenderMode { get { return ActiveRender.RenderMode; } set { ActiveRender.RenderMode = value; } }
        public override void StartDraw(bool updateproperties) { ActiveRender.StartDraw(updateproperties); }
        public override void EndDraw() { ActiveRender.EndDraw(); }
        public override void UpdateProperties()
        {
            if (ControlRender != null) ControlRender.UpdateProperties();
        }
        public override void Init() { ActiveRender.Init(); }
        public override void MatchProperties(vdRender from) { ActiveRender.MatchProperties(from is MultiRender ? ((MultiRender)from).ActiveRender : from); }
        public override void SetCurrentMatrix(Matrix mat) { ActiveRender.SetCurrentMatrix(mat); }
        public override bool IsWire2d { get { return ActiveRender.IsWire2d; } }
        public override bool SetScreenMode(bool bScreen) { return ActiveRender.SetScreenMode(bScreen); }
        public override void ClearScreen() { ActiveRender.ClearScreen(); }
        public override void Destroy(bool bFinalized)
        {
            if (mActionRender != null) mActionRender.Destroy(bFinalized);
            if (mSelect3dRender != null) mSelect3dRender.Destroy(bFinalized);
            ActiveRender.Destroy(bFinalized);
        }
        public override void ApplySectionClips(MiviTro.Geometry.ISectionClips sections) { ActiveRender.ApplySectionClips(sections); }
        public override void Clear(Color color, bool applyGradient) { ActiveRender.Clear(color, applyGradient); }
        public override void Refresh() { ActiveRender.Refresh(); }
        public override void Refresh(Graphics gr, int x, int y) { ActiveRender.Refresh(gr, x, y); }
        public override DrawStatus PushDrawFigureList(object obj) { return ActiveRender.PushDrawFigureList(obj); }
        public override DrawStatus PopDrawFigureList() { return ActiveRender.PopDrawFigureList(); }
        public override void PushMatrix(Matrix mat) { ActiveRender.PushMatrix(mat); }
        public override void PushToViewMatrix() { ActiveRender.PushToViewMatrix(); }
        public override void PopMatrix() { ActiveRender.PopMatrix(); }
        public override void PushClipPerigram(Matrix toView, gPoints perigram, MiviTro.Geometry.GpcWrapper.ClippingOperation oper) { ActiveRender.PushClipPerigram(toView, perigram, oper); }
        public override void PopClipPerigram() { ActiveRender.PopClipPerigram(); }
        public override bool IsBoundaryClip(Box bound) { return ActiveRender.IsBoundaryClip(bound); }
        public override void DrawLine(object sender, gPoint sp, gPoint ep) { ActiveRender.DrawLine(sender, sp, ep); }
        public override void DrawPLine(object sender, gPoints points) { ActiveRender.DrawPLine(sender, points); }
        public override void DrawPLine(object sender, gPoints points, double thickness, PolylineFlag plineFlag) { ActiveRender.DrawPLine(sender, points, thickness, plineFlag); }
        public override void DrawSolidPolygon(object sender, gPoints inpoints, PolygonType ptype) { ActiveRender.DrawSolidPolygon(sender, inpoints, ptype); }
        public override void DrawPolygon(object sender, gPoints points, Vector PlaneNormal, bool FillOn) { ActiveRender.DrawPolygon(sender, points, PlaneNormal, FillOn); }
        public override void DrawBoundBox(object sender, Box box) { ActiveRender.DrawBoundBox(sender, box); }
        public override void DrawSolidBoundBox(object sender, Box box) { ActiveRender.DrawSolidBoundBox(sender, box); }
        public override void DrawFace4(object sender, gPoint p1, gPoint p2, gPoint p3, gPoint p4, bool visible1, bool visible2, bool visible3, bool visible4) { ActiveRender.DrawFace4(sender, p1, p2, p3, p4, visible1, visible2, visible3, visible4); }
        public override DrawStatus DrawPolyface(object sender, Int32Array FaceList, gPoints VertexList) { return ActiveRender.DrawPolyface(sender, FaceList, VertexList); }
        public override void DrawImage(object sender, ImageBind cImage, double cWidth, double cHeight) { ActiveRender.DrawImage(sender, cImage, cWidth, cHeight); }
        public override void DrawImagePolygon(object sender, ImageBind cImage, double angle, Vector scale, gPoints inpoints) { ActiveRender.DrawImagePolygon(sender, cImage, angle, scale, inpoints); }
        public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, string str, Box textBox) { ActiveRender.DrawString(sender, style, extra, str, textBox); }
        public override void DrawInfinityLine(object sender, gPoint basept, Vector direction, bool isRay) { ActiveRender.DrawInfinityLine(sender, basept, direction, isRay); }
        public override void DrawLight(object sender, IRenderingLight light) { ActiveRender.DrawLight(sender, light); }
        public override void DrawArc(object sender, gPoint center, double startAngle, double endAngle, double radius) { ActiveRender.DrawArc(sender, center, startAngle, endAngle, radius); }
        public override void DrawPoint(object sender, gPoint pt) { ActiveRender.DrawPoint(sender, pt); }
        public override void PixelLineDraw(gPoint p1, gPoint p2) { ActiveRender.PixelLineDraw(p1, p2); }
    }

    /// <summary>
    /// The render of a paper-space viewport: a layout render with the placement of the
    /// viewport on the paper.
    /// </summary>
    [ComVisible(false)]
    public class VportMultiRender : MultiRender
    {
        gPoint mCenter = new gPoint();
        double mVportWidth = 1.0;
        double mVportHeight = 1.0;
        bool mViewMaximized;
        bool mIsViewportActive;

        /// <summary>The center of the viewport on the paper.</summary>
        public gPoint Center { get { return mCenter; } set { mCenter = value == null ? new gPoint() : new gPoint(value); } }
        /// <summary>The width of the viewport on the paper.</summary>
        public double VportWidth { get { return mVportWidth; } set { mVportWidth = value; } }
        public double VportHeight { get { return mVportHeight; } set { mVportHeight = value; } }
        public bool ViewMaximized { get { return mViewMaximized; } set { mViewMaximized = value; } }
        public bool IsViewportActive { get { return mIsViewportActive; } set { mIsViewportActive = value; } }
        /// <summary>Model units shown per paper unit: the view size over the viewport height.</summary>
        public override double VportScale
        {
            get { return mVportHeight == 0.0 ? 1.0 : ViewSize / mVportHeight; }
            set { if (value > 0.0) ViewSize = mVportHeight * value; }
        }
    }
}
