namespace MiviTro.Render
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Drawing.Drawing2D;
    using System.Runtime.InteropServices;
    using MiviTro.Geometry;
    using MiviTro.WinMessages;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdCollections;
    using Matrix = MiviTro.Geometry.Matrix;

    /// <summary>
    /// The render context every figure draws into: the view (center, size, pixel extents), the
    /// matrix stack that maps figure coordinates to the view and to pixels, the pen stack, the
    /// draw status and the list of figures being drawn. Its drawing members paint with GDI+ on
    /// <see cref="graphics"/>; subclasses (bounding box, selection, exports, wrappers) override
    /// them.
    /// </summary>
    [ComVisible(false)]
    public abstract partial class vdRender : BaseObject, IvdRenderViewProperties
    {
        #region Enums and delegates
        /// <summary>Result of a draw call; Break stops the drawing loop, UserCancel (an OnDrawFigure handler drew the figure itself) skips only that figure.</summary>
        public enum DrawStatus
        {
            Successed = 0,
            Failed = 1,
            Break = 2,
            UserCancel = 3,
        }
        /// <summary>How the render shades the figures.</summary>
        public enum Mode
        {
            Wire2d = 0,
            Wire3d = 1,
            Hide = 2,
            Shade = 3,
            ShadeOn = 4,
            Render = 5,
            RenderOn = 6,
            Wire2dGdiPlus = 7,
            DefaultAuto = 8,
            DefRenderMode = 9,
        }
        /// <summary>What the drawing is for.</summary>
        public enum DisplayMode
        {
            SCREEN = 0,
            SCREEN_ACTION = 1,
            SCREEN_ACTION_HIGHLIGHT = 2,
            SCREEN_SELECT = 3,
            PRINT_MAX = 4,
            BOUNDINGBOX = 5,
            SCAN_ENTITIES = 6,
            EXPLODE = 7,
            /// <summary>Drawing for a rendered (non-interactive) image.</summary>
            Render = 8,
            /// <summary>Pen-style and legend modes of plotted output; IsPrinting is true for them.</summary>
            ModePenStyleBlackOnWhite = 9,
            ModeLegend = 10,
            ModeLegendInBaseColor = 11,
            ModeLegendInPlotStyleOrMonoColor = 12,
            ModePenStyleMonoColor = 13,
            ModePenStyleBaseColor = 14,
            ModePenStyleInPlotStyle = 15,
        }
        public enum VdConstPerspectiveMod
        {
            PerspectOFF = 0,
            PerspectON = 1,
        }
        /// <summary>How the points of a solid polygon are to be read.</summary>
        public enum PolygonType
        {
            Simple = 0,
            TriangleStrip = 1,
            Simple_CW = 2,
            Simple_CCW = 3,
            Simple_CCW_SUPPORT_TRISTRIP = 4,
        }
        [Flags]
        public enum PolylineFlag
        {
            None = 0,
            SKIPPOLYLINEENDS = 1,
            PLFLAG_NOHOLETEST = 2,
            FillArea = 4,
            DRAW_SPECIAL_LINES = 8,
        }
        public enum ColorDisplay
        {
            Default = 0,
            TrueColor = 1,
            GrayScale = 2,
            BlackAndWhite = 3,
        }
        [Flags]
        public enum RenderingFilterFlag
        {
            None = 0,
            Texts = 1,
            Images = 2,
            Hatches = 4,
            Dimensions = 8,
        }
        public enum RenderingQualityMode
        {
            Default = 0,
            HighSpeed = 1,
            HighQuality = 2,
        }
        public enum HatchingMethod
        {
            Default = 0,
            Auto = 1,
            AutoNormal = 2,
            Linear = 3,
            LinearView = 4,
            SolidFill2d = 5,
            SolidTriangulation = 6,
        }
        public enum HighLightFilter
        {
            Off = 0,
            On = 1,
        }
        [Flags]
        public enum MatrixPushFlag
        {
            None = 0,
            AlignToView = 1,
            SupportNoStrechText = 2,
            ApplyAligmentRotation = 4,
        }
        public enum VdConstSnapStyle
        {
            Standard = 0,
            SnapRECTANGULAR = 0,
            SnapISOMETRIC = 1,
        }
        public enum VdConstSnapIso
        {
            IsoLEFT = 0,
            IsoTOP = 1,
            IsoRIGHT = 2,
        }
        public enum OrthoModeAxisEnum
        {
            X = 0,
            Y = 1,
            Z = 2,
        }
        public enum GridDrawingStyle
        {
            Dot = 0,
            Cross = 1,
            Solid = 2,
            GridLike = 3,
            TicherStyle = 4,
        }
        [Flags]
        public enum SnapModeFlags
        {
            None = 0,
            SnapToUserGetPointsOnly = 1,
            SnapInsidePickSize = 2,
        }
        public enum ViewportLTScaleFlag
        {
            ViewLTScale = 0,
            LayoutBased = 1,
            PaperLTScale = 2,
        }
        [Flags]
        public enum SenderFlagEnum
        {
            None = 0,
            Shx = 1,
            TTF = 2,
        }
        public enum PolygonModeEnum
        {
            FILL = 0,
            LINES = 1,
            POINTS = 2,
        }
        [Flags]
        public enum ShadowLightModeFlag
        {
            None = 0,
            ApplyShadow = 1,
        }
        public delegate void TimerPassed(object sender);
        #endregion

        #region Fields
        int mWidth = 1;
        int mHeight = 1;
        Point mUpperLeft = Point.Empty;
        Point mOwnerGraphicsOffset = Point.Empty;
        gPoint mViewCenter = new gPoint();
        double mViewSize = 1.0;
        double mPixelSize = 1.0;
        readonly Matrix mWorld2View = new Matrix();
        readonly Matrix mView2Pixel = new Matrix();
        readonly Matrix mPixel2View = new Matrix();
        readonly Matrix mProjection = new Matrix();
        readonly Matrix mStartedWorld2View = new Matrix();
        readonly Matrix mStartedView2World = new Matrix();
        Stack<RenderMatrixProps> mMatrixStack = new Stack<RenderMatrixProps>();
        Stack<vdGdiPenStyle> mPenStyleStack = new Stack<vdGdiPenStyle>();
        Stack<HighLightFilter> mHighLightFilterStack = new Stack<HighLightFilter>();
        Stack<byte> mFadeEffectStack = new Stack<byte>();
        Stack<object> mDrawFigureList = new Stack<object>();
        Stack<bool> mSelectedFigureFlagStack = new Stack<bool>();
        Stack<ClipRegion> mClipStack = new Stack<ClipRegion>();
        Stack<System.Drawing.Region> mGdiClipStack = new Stack<System.Drawing.Region>();
        vdGdiPenStyle mDefaultPen;
        vdGdiPenStyle mLockPenStyle;
        vdGdiPenStyles mPalette;
        bool mStarted;
        DrawStatus mStatusDraw = DrawStatus.Successed;
        DisplayMode mDisplay = DisplayMode.SCREEN;
        Mode mRenderMode = Mode.Wire2d;
        ColorDisplay mColorPalette = ColorDisplay.Default;
        RenderingFilterFlag mRenderingFilter = RenderingFilterFlag.None;
        VdConstPerspectiveMod mPerspectiveMod = VdConstPerspectiveMod.PerspectOFF;
        ViewportLTScaleFlag mViewportLTScale = ViewportLTScaleFlag.ViewLTScale;
        PolygonModeEnum mPolygonMode = PolygonModeEnum.FILL;
        SenderFlagEnum mSenderFlag = SenderFlagEnum.None;
        FLAG_ELEMENT_EX mElementFlagEx = FLAG_ELEMENT_EX.None;
        MessageManager.BreakMessageMethod mBreakOnMessage = MessageManager.BreakMessageMethod.None;
        vdRenderGlobalProperties mGlobalProperties;
        vdRenderGlobalProperties.ActionFlags mActionProperties;
        BitmapWrapper mGraphicsContext;
        Graphics mGraphics;
        Bitmap mMemoryBitmap;
        object mOwnerObject;
        object mPrinterObject;
        bool mShowUCSAxis = true;
        Color mBkColor = Color.Empty;
        Color mBkGradientColor = Color.Empty;
        double mBkGradientAngle;
        Color mEdgeColor = Color.Empty;
        bool mShowHidenEdges;
        double mLensAngle = 60.0;
        double mFocalLength = 50.0;
        int mCurveResolution = 64;
        Box mDrawingExtents = new Box();
        vdRender mLayoutRender;
        Rectangle mIvalidateRect = Rectangle.Empty;
        ClipLineObj mClipBounds = new ClipLineObj();
        double mVportScale = 1.0;
        double mVportScaleMultiplier = 1.0;
        bool mScreenMode;
        bool mDepthBuffer = true;
        bool mBufferId = true;
        bool mColorBuffer = true;
        bool mDepthBufferWrite = true;
        bool mLighting;
        bool mTexture = true;
        bool mBlendDrawMode;
        bool mCoordCorrection;
        bool mLineJoinRound;
        int mToPixelLock;
        int mBreakCount;
        ISectionClips mSectionClips;
        System.Windows.Forms.Timer mTimer;
        bool mIsTimerEventOn;
        #endregion

        static int mNextId;
        readonly int mId = System.Threading.Interlocked.Increment(ref mNextId);
        /// <summary>A number that tells the renders apart.</summary>
        public int Id { get { return mId; } }

        #region Construction
        protected vdRender()
        {
            mMatrixStack.Push(new RenderMatrixProps());
            // Only this render's own view is set up here; the overrides of the subclasses are
            // not ready while the base constructor runs.
            ComputeView();
            RenderMatrixProps bottom = mMatrixStack.Peek();
            bottom.World2Viewmatrix.CopyFrom(mWorld2View);
            bottom.World2Pixelmatrix.CopyFrom(mView2Pixel);
            bottom.PixelToWorldMatrix.CopyFrom(mPixel2View);
        }
        /// <summary>
        /// Prepares the render for a new session: the stacks are emptied and the view matrices
        /// rebuilt.
        /// </summary>
        public virtual void Init()
        {
            if (Started) return;
            mPenStyleStack.Clear();
            mHighLightFilterStack.Clear();
            mFadeEffectStack.Clear();
            mDrawFigureList.Clear();
            mClipStack.Clear();
            mGdiClipStack.Clear();
            mStatusDraw = DrawStatus.Successed;
            UpdateProperties();
        }
        /// <summary>
        /// Releases what the render created. With bFinalized false the render may be used again.
        /// </summary>
        public virtual void Destroy(bool bFinalized)
        {
            if (Started) EndDraw();
            InitTimer(false);
            ClearDisplayLists(bFinalized);
            if (mGraphics != null && mMemoryBitmap != null && (mGraphicsContext == null || mGraphics != mGraphicsContext.MemoryGraphics))
            {
                mGraphics.Dispose();
                mGraphics = null;
            }
            if (mMemoryBitmap != null && (mGraphicsContext == null || mMemoryBitmap != mGraphicsContext.MemoryBitmap))
            {
                mMemoryBitmap.Dispose();
                mMemoryBitmap = null;
            }
        }
        public override void Dispose()
        {
            Destroy(true);
        }
        public virtual void ClearDisplayLists(bool bFinalized)
        {
        }
        public virtual void ListDeleted(IRenderListItem fig)
        {
        }
        /// <summary>
        /// Copies the view, colour and quality settings of another render.
        /// </summary>
        public virtual void MatchProperties(vdRender from)
        {
            if (from == null || from == this) return;
            mUpperLeft = from.UpperLeft;
            mWidth = from.Width;
            mHeight = from.Height;
            mViewCenter = new gPoint(from.ViewCenter);
            mViewSize = from.ViewSize;
            mWorld2View.CopyFrom(from.StartedOrBaseWorldToView);
            mRenderMode = from.RenderMode;
            mPerspectiveMod = from.PerspectiveMod;
            mColorPalette = from.ColorPalette;
            mBkColor = from.BkColor;
            mBkGradientColor = from.BkGradientColor;
            mBkGradientAngle = from.BkGradientAngle;
            mEdgeColor = from.EdgeColor;
            mCurveResolution = from.CurveResolution;
            mLensAngle = from.LensAngle;
            mFocalLength = from.FocalLength;
            mShowHidenEdges = from.ShowHidenEdges;
            mViewportLTScale = from.ViewportLTScale;
            mRenderingFilter = from.RenderingFilter;
            if (from.Palette != null) Palette = from.Palette;
            if (from.GlobalProperties != null) mGlobalProperties = from.GlobalProperties;
            UpdateProperties();
        }
        #endregion

        #region Owner, context and graphics
        public virtual object OwnerObject { get { return mOwnerObject; } set { mOwnerObject = value; } }
        /// <summary>Sets the owner and returns the previous one.</summary>
        public virtual object ForceSetOwnerObject(object owner)
        {
            object old = mOwnerObject;
            mOwnerObject = owner;
            return old;
        }
        public virtual object PrinterObject { get { return mPrinterObject; } set { mPrinterObject = value; } }
        public virtual vdRenderGlobalProperties GlobalProperties
        {
            get
            {
                if (mGlobalProperties == null) mGlobalProperties = new vdRenderGlobalProperties();
                return mGlobalProperties;
            }
            set { mGlobalProperties = value; }
        }
        public virtual vdRenderGlobalProperties.ActionFlags ActionProperties { get { return mActionProperties; } set { mActionProperties = value; } }
        /// <summary>The bitmaps of the control this render paints on; null for an offscreen render.</summary>
        public virtual BitmapWrapper GraphicsContext { get { return mGraphicsContext; } set { mGraphicsContext = value; } }
        /// <summary>The control of the graphics context.</summary>
        public System.Windows.Forms.Control control { get { return GraphicsContext == null ? null : GraphicsContext.control; } }
        public virtual IntPtr WindowControlHandle
        {
            get
            {
                System.Windows.Forms.Control c = control;
                if (c == null || !c.IsHandleCreated) return IntPtr.Zero;
                return c.Handle;
            }
        }
        /// <summary>
        /// The graphics drawn into: the one set explicitly, else the screen or memory graphics of
        /// the graphics context.
        /// </summary>
        public virtual Graphics graphics
        {
            get
            {
                if (mGraphics != null) return mGraphics;
                BitmapWrapper gc = GraphicsContext;
                if (gc == null || gc.IsClear) return null;
                return mScreenMode ? gc.ScreenGraphics : gc.MemoryGraphics;
            }
            set { mGraphics = value; }
        }
        public virtual Bitmap MemoryBitmap
        {
            get
            {
                if (mMemoryBitmap != null) return mMemoryBitmap;
                BitmapWrapper gc = GraphicsContext;
                if (gc == null || gc.IsClear) return null;
                return mScreenMode ? gc.ScreenBitmap : gc.MemoryBitmap;
            }
            set { mMemoryBitmap = value; }
        }
        public virtual vdRender ActiveRender { get { return this; } }
        public virtual vdRender LayoutRender { get { return mLayoutRender; } set { mLayoutRender = value; } }
        public virtual IvdOpenGLRender OpenGLRender { get { return this as IvdOpenGLRender; } }
        public virtual bool IsOpenGLRender { get { return OpenGLRender != null; } }
        public virtual bool IsPrinting { get { return mPrinterObject != null || Display == DisplayMode.PRINT_MAX || Display >= DisplayMode.ModePenStyleBlackOnWhite; } }
        public virtual float DpiY
        {
            get
            {
                Graphics g = graphics;
                if (g != null) return g.DpiY;
                return 96.0f;
            }
        }
        public virtual bool IsCreatingList { get { return false; } }
        public virtual bool IsLock { get { return GraphicsContext != null && GraphicsContext.mIsLock; } }
        public virtual void Lock()
        {
            if (GraphicsContext != null) GraphicsContext.mIsLock = true;
        }
        public virtual void UnLock()
        {
            if (GraphicsContext != null) GraphicsContext.mIsLock = false;
        }
        #endregion

        #region View properties
        public virtual Point UpperLeft { get { return mUpperLeft; } set { mUpperLeft = value; } }
        public virtual Point OwnerGraphicsOffset { get { return mOwnerGraphicsOffset; } set { mOwnerGraphicsOffset = value; } }
        public virtual int Width { get { return mWidth; } set { mWidth = Math.Max(1, value); UpdateProperties(); } }
        public virtual int Height { get { return mHeight; } set { mHeight = Math.Max(1, value); UpdateProperties(); } }
        public virtual Rectangle ClientRectangle { get { return new Rectangle(UpperLeft.X, UpperLeft.Y, Width, Height); } }
        /// <summary>Width / height of the pixel area.</summary>
        public double AspectRatio { get { return (double)Width / (double)Height; } }
        /// <summary>The height of the view in drawing units.</summary>
        public virtual double ViewSize
        {
            get { return mViewSize; }
            set
            {
                if (value <= 0.0 || double.IsNaN(value) || double.IsInfinity(value)) return;
                mViewSize = value;
                UpdateProperties();
            }
        }
        public virtual double Pure_ViewSize { get { return mViewSize; } }
        public virtual gPoint ViewCenter
        {
            get { return mViewCenter; }
            set
            {
                if (value == null) return;
                mViewCenter = new gPoint(value);
                UpdateProperties();
            }
        }
        /// <summary>Drawing units per pixel.</summary>
        public virtual double PixelSize { get { return mPixelSize; } internal set { mPixelSize = value; } }
        /// <summary>The pixel size used to decide the number of segments of curves.</summary>
        public virtual double CurveResPixelSize { get { return PixelSize * VportScaleMultiplier; } }
        public virtual int CurveResolution { get { return mCurveResolution; } set { mCurveResolution = Math.Max(4, value); } }
        public virtual Box DrawingExtents { get { return mDrawingExtents; } set { mDrawingExtents = value == null ? new Box() : new Box(value); } }
        public virtual Rectangle IvalidateRect { get { return mIvalidateRect; } set { mIvalidateRect = value; } }
        /// <summary>The visible view area in view coordinates.</summary>
        public virtual ClipLineObj ClipBounds { get { return mClipBounds; } }
        public virtual double VportScale { get { return mVportScale; } set { mVportScale = value; } }
        public virtual double VportScaleMultiplier { get { return mVportScaleMultiplier; } set { mVportScaleMultiplier = value; } }
        public virtual ViewportLTScaleFlag ViewportLTScale { get { return mViewportLTScale; } set { mViewportLTScale = value; } }
        public virtual VdConstPerspectiveMod PerspectiveMod { get { return mPerspectiveMod; } set { mPerspectiveMod = value; UpdateProperties(); } }
        public bool IsPerspectiveModeOn { get { return PerspectiveMod == VdConstPerspectiveMod.PerspectON; } }
        public virtual double LensAngle { get { return mLensAngle; } set { mLensAngle = value; } }
        public virtual double FocalLength { get { return mFocalLength; } set { mFocalLength = value; } }
        public virtual double TwistAngle
        {
            get
            {
                Vector dir; double az, tilt, twist;
                StartedOrBaseWorldToView.GetWorldToViewProperties(out dir, out az, out tilt, out twist);
                return twist;
            }
        }
        public virtual double maxDepth { get { return Math.Max(DrawingExtents.IsEmpty ? 1.0 : DrawingExtents.Width + DrawingExtents.Height, 1.0) * 2.0; } }
        public virtual Mode RenderMode { get { return mRenderMode; } set { mRenderMode = value; } }
        /// <summary>True when the render draws flat 2D wires.</summary>
        public virtual bool IsWire2d { get { return RenderMode == Mode.Wire2d || RenderMode == Mode.Wire2dGdiPlus; } }
        public virtual DisplayMode Display { get { return mDisplay; } set { mDisplay = value; } }
        public virtual PolygonModeEnum PolygonMode { get { return mPolygonMode; } set { mPolygonMode = value; } }
        public virtual ColorDisplay ColorPalette { get { return mColorPalette; } set { mColorPalette = value; } }
        public virtual RenderingFilterFlag RenderingFilter { get { return mRenderingFilter; } set { mRenderingFilter = value; } }
        public virtual bool ShowUCSAxis { get { return mShowUCSAxis; } set { mShowUCSAxis = value; } }
        public virtual bool ShowHidenEdges { get { return mShowHidenEdges; } set { mShowHidenEdges = value; } }
        public virtual Color BkColor { get { return mBkColor; } set { mBkColor = value; } }
        public virtual Color BkGradientColor { get { return mBkGradientColor; } set { mBkGradientColor = value; } }
        public virtual double BkGradientAngle { get { return mBkGradientAngle; } set { mBkGradientAngle = value; } }
        public virtual Color EdgeColor { get { return mEdgeColor; } set { mEdgeColor = value; } }
        public bool IsEdgeColorEmpty { get { return IsColorEmpty(EdgeColor); } }
        public bool IsClearColorEmpty { get { return IsColorEmpty(BkColor); } }
        public virtual bool IsDrawEdgeOn { get { return RenderMode == Mode.ShadeOn || RenderMode == Mode.RenderOn; } }
        public virtual bool SupportEdgeRender { get { return false; } }
        public virtual bool SupportLights { get { return false; } }
        public virtual bool SupportSectionClips { get { return true; } }
        internal virtual bool SupportAlphaBlending { get { return true; } }
        public virtual FLAG_ELEMENT_EX ElementFlagEx { get { return mElementFlagEx; } set { mElementFlagEx = value; } }
        internal virtual SenderFlagEnum SenderFlag { get { return mSenderFlag; } set { mSenderFlag = value; } }
        public virtual double PrintPreviewScaleOverAll { get { return 1.0; } }
        #endregion

        #region View matrices
        /// <summary>
        /// Rebuilds the view to pixel matrices from the view center, the view size and the pixel
        /// extents, and refreshes the bottom entry of the matrix stack.
        /// </summary>
        public virtual void UpdateProperties()
        {
            ComputeView();
            if (!Started && MatrixStack == mMatrixStack)
            {
                RenderMatrixProps bottom = BottomMatrixProps;
                bottom.World2Viewmatrix.CopyFrom(mWorld2View);
                bottom.UpdateWorld2PixelMatrix(this);
            }
            MatrixViewChanged();
        }
        void ComputeView()
        {
            if (mHeight <= 0) mHeight = 1;
            if (mWidth <= 0) mWidth = 1;
            mPixelSize = mViewSize / mHeight;
            mView2Pixel.IdentityMatrix();
            mView2Pixel.TranslateMatrix(-mViewCenter.x, -mViewCenter.y, 0.0);
            mView2Pixel.ScaleMatrix(1.0 / mPixelSize, -1.0 / mPixelSize, 1.0 / mPixelSize);
            mView2Pixel.TranslateMatrix(mWidth * 0.5, mHeight * 0.5, 0.0);
            mPixel2View.CopyFrom(mView2Pixel);
            mPixel2View.Invert();
            mProjection.IdentityMatrix();
            double hw = mWidth * mPixelSize * 0.5;
            double hh = mHeight * mPixelSize * 0.5;
            mClipBounds.Xmin = mViewCenter.x - hw;
            mClipBounds.Xmax = mViewCenter.x + hw;
            mClipBounds.Ymin = mViewCenter.y - hh;
            mClipBounds.Ymax = mViewCenter.y + hh;
        }
        RenderMatrixProps BottomMatrixProps
        {
            get
            {
                RenderMatrixProps[] items = MatrixStack.ToArray();
                return items[items.Length - 1];
            }
        }
        internal Matrix StartedOrBaseWorldToView { get { return Started ? mStartedWorld2View : mWorld2View; } }
        internal virtual Stack<RenderMatrixProps> MatrixStack { get { return mMatrixStack; } }
        public virtual Matrix View2PixelMatrix { get { return mView2Pixel; } }
        public virtual Matrix Pixel2ViewMatrix { get { return mPixel2View; } }
        public virtual Matrix ProjectionMatrix { get { return mProjection; } }
        public virtual Matrix StartedWorldToViewMatrix { get { return mStartedWorld2View; } }
        public virtual Matrix StartedViewToWorldMatrix { get { return mStartedView2World; } }
        /// <summary>
        /// The matrix that maps the coordinates given to the drawing calls to view coordinates.
        /// Set outside a drawing session it becomes the world to view matrix of the view.
        /// </summary>
        public virtual Matrix CurrentMatrix
        {
            get { return MatrixStack.Peek().World2Viewmatrix; }
            set { SetCurrentMatrixOnStack(value); }
        }
        /// <summary>Sets the current matrix (through the CurrentMatrix of the render that owns the stack).</summary>
        public virtual void SetCurrentMatrix(Matrix mat)
        {
            CurrentMatrix = mat;
        }
        void SetCurrentMatrixOnStack(Matrix mat)
        {
            if (mat == null) return;
            Stack<RenderMatrixProps> stack = MatrixStack;
            RenderMatrixProps top = stack.Peek();
            top.World2Viewmatrix.CopyFrom(mat);
            top.UpdateWorld2PixelMatrix(this);
            if (stack.Count == 1 && !Started && stack == mMatrixStack) mWorld2View.CopyFrom(mat);
            MatrixViewChanged();
        }
        /// <summary>The current matrix followed by the view to pixel matrix.</summary>
        public Matrix World2Pixelmatrix { get { return MatrixStack.Peek().World2Pixelmatrix; } }
        public Matrix Pixel2Worldmatrix { get { return MatrixStack.Peek().PixelToWorldMatrix; } }
        public Matrix View2Worldmatrix { get { return MatrixStack.Peek().View2Worldmatrix; } }
        public Vector ViewDir { get { return MatrixStack.Peek().ViewDir; } }
        /// <summary>The scale of the current matrix (length of its x axis).</summary>
        public double CurrentMatrixScale()
        {
            Vector v = new Vector(1, 0, 0);
            CurrentMatrix.TransformVector(v);
            double l = v.Length;
            return l == 0.0 ? 1.0 : l;
        }
        public virtual void PushMatrix(Matrix mat)
        {
            MatrixStack.Push(RenderMatrixProps.MakePush(mat ?? new Matrix(), this));
            MatrixViewChanged();
        }
        /// <summary>Pushes a matrix that maps the coordinates straight to the view.</summary>
        public virtual void PushToViewMatrix()
        {
            MatrixStack.Push(RenderMatrixProps.MakePushToView(this));
            MatrixViewChanged();
        }
        public virtual void PopMatrix()
        {
            if (MatrixStack.Count > 1) MatrixStack.Pop();
            MatrixViewChanged();
        }
        /// <summary>
        /// With the AlignToView flag, pushes a matrix that keeps the coming drawing (text,
        /// symbols) facing the view at the insertion point (scaled to alignToViewSize pixels for
        /// the height when that is given) and returns true; PopAlignToView pops it. Without the
        /// flag nothing is pushed and the result is false.
        /// </summary>
        public virtual bool PushAlignToView(MatrixPushFlag flag, gPoint insertionPoint, Vector extrusion, double alignToViewSize, double height, double rotation)
        {
            if ((flag & MatrixPushFlag.AlignToView) == 0 || insertionPoint == null) return false;
            Matrix cur = CurrentMatrix;
            gPoint viewIns = cur.Transform(insertionPoint);
            double scale;
            if (alignToViewSize > 0.0 && height > 0.0)
                scale = (alignToViewSize * PixelSize) / height;
            else
                scale = CurrentMatrixScale();
            Matrix toView = new Matrix();
            toView.TranslateMatrix(-insertionPoint.x, -insertionPoint.y, -insertionPoint.z);
            if ((flag & MatrixPushFlag.ApplyAligmentRotation) == 0 && rotation != 0.0)
                toView.RotateZMatrix(-rotation);
            toView.ScaleMatrix(scale, scale, scale);
            if ((flag & MatrixPushFlag.ApplyAligmentRotation) != 0 && rotation != 0.0)
                toView.RotateZMatrix(rotation);
            toView.TranslateMatrix(viewIns.x, viewIns.y, viewIns.z);
            // toView maps the figure coordinates to the view; the push is relative to the current matrix.
            Matrix push = new Matrix(toView);
            push.Multiply(cur.GetInvertion());
            PushMatrix(push);
            return true;
        }
        public virtual void PopAlignToView()
        {
            PopMatrix();
        }
        /// <summary>Draws the coming calls in pixel coordinates until UnLockToPixelMatrix.</summary>
        public void LockToPixelMatrix()
        {
            mToPixelLock++;
            Matrix m = new Matrix(Pixel2ViewMatrix);
            MatrixStack.Push(RenderMatrixProps.MakePushToView(this));
            SetCurrentMatrix(m);
        }
        public void UnLockToPixelMatrix()
        {
            if (mToPixelLock <= 0) return;
            mToPixelLock--;
            PopMatrix();
        }
        /// <summary>Called whenever the current matrix changes.</summary>
        public virtual void MatrixViewChanged()
        {
        }
        public gPoint Pixel2View(Point pt)
        {
            return Pixel2ViewMatrix.Transform(new gPoint(pt.X, pt.Y, 0.0));
        }
        public Point View2PixelI(gPoint pt)
        {
            return View2PixelMatrix.Transform2GDIPoint(pt);
        }
        /// <summary>Converts a point of the view to world coordinates.</summary>
        public gPoint ViewToRealWorldPoint(gPoint viewPoint)
        {
            return StartedOrBaseWorldToView.GetInvertion().Transform(viewPoint);
        }
        public gPoint ViewToRealWorldPoint(Point pixel)
        {
            return ViewToRealWorldPoint(Pixel2ViewMatrix.Transform(new gPoint(pixel.X, pixel.Y, 0.0)));
        }
        public virtual gPoint UnprojectPixel2View(gPoint pt)
        {
            return Pixel2ViewMatrix.Transform(pt);
        }
        /// <summary>
        /// The view size that frames the box (given in view coordinates) in the pixel area, and
        /// the center of the box.
        /// </summary>
        public double GetFittingViewSize(Box box, out gPoint center)
        {
            return GetFittingViewSize(box, Width, Height, out center);
        }
        public double GetFittingViewSize(Box box)
        {
            gPoint c;
            return GetFittingViewSize(box, out c);
        }
        public static double GetFittingViewSize(Box box, int width, int height, out gPoint center)
        {
            center = new gPoint();
            if (box == null || box.IsEmpty) return 1.0;
            center = new gPoint((box.Min.x + box.Max.x) * 0.5, (box.Min.y + box.Max.y) * 0.5, (box.Min.z + box.Max.z) * 0.5);
            double w = Math.Abs(box.Max.x - box.Min.x);
            double h = Math.Abs(box.Max.y - box.Min.y);
            double aspect = height <= 0 ? 1.0 : (double)width / (double)height;
            double size = Math.Max(h, aspect <= 0.0 ? w : w / aspect);
            if (size <= 0.0) size = 1.0;
            return size;
        }
        /// <summary>
        /// The view center and view size that frame the box (view coordinates) on a width x
        /// height area; false for an empty box. The camera (focal length, lens) of a perspective
        /// view is not used: the box is framed as in a parallel view.
        /// </summary>
        public static bool GetFittingViewSize(Box box, int width, int height, double focalLength, double lensAngle, out gPoint center, out double viewSize)
        {
            viewSize = GetFittingViewSize(box, width, height, out center);
            return box != null && !box.IsEmpty;
        }
        public bool Contains(gPoint viewPoint)
        {
            return ClipBounds.Contains(viewPoint);
        }
        public bool Contains(Point pixel)
        {
            return ClientRectangle.Contains(pixel);
        }
        /// <summary>The mouse position in pixels of this render.</summary>
        public Point MousePosition()
        {
            System.Windows.Forms.Control c = control;
            if (c == null) return Point.Empty;
            Point p = c.PointToClient(System.Windows.Forms.Control.MousePosition);
            return new Point(p.X - UpperLeft.X, p.Y - UpperLeft.Y);
        }
        public bool ContainsMouse()
        {
            System.Windows.Forms.Control c = control;
            if (c == null) return false;
            Point p = c.PointToClient(System.Windows.Forms.Control.MousePosition);
            return ClientRectangle.Contains(p);
        }
        #endregion

        #region Draw session
        public virtual bool Started { get { return mStarted; } }
        /// <summary>
        /// Starts a drawing session: the matrix stack restarts from the world to view matrix, the
        /// pen stack from the palette foreground.
        /// </summary>
        public virtual void StartDraw(bool updateproperties)
        {
            if (mStarted) return;
            if (updateproperties) UpdateProperties();
            mStartedWorld2View.CopyFrom(mWorld2View);
            mStartedView2World.CopyFrom(mWorld2View);
            mStartedView2World.Invert();
            Stack<RenderMatrixProps> stack = MatrixStack;
            if (stack == mMatrixStack)
            {
                stack.Clear();
                RenderMatrixProps rp = new RenderMatrixProps();
                rp.World2Viewmatrix.CopyFrom(mWorld2View);
                rp.UpdateWorld2PixelMatrix(this);
                stack.Push(rp);
            }
            if (PenStyleStack == mPenStyleStack) mPenStyleStack.Clear();
            if (DrawFigureList == mDrawFigureList) mDrawFigureList.Clear();
            mClipStack.Clear();
            mGdiClipStack.Clear();
            StatusDraw = DrawStatus.Successed;
            mBreakCount = 0;
            mStarted = true;
            MatrixViewChanged();
        }
        public virtual void EndDraw()
        {
            if (!mStarted) return;
            while (mGdiClipStack.Count > 0) PopClipPerigram();
            Stack<RenderMatrixProps> stack = MatrixStack;
            if (stack == mMatrixStack)
                while (stack.Count > 1) stack.Pop();
            mStarted = false;
            Graphics g = graphics;
            if (g != null)
            {
                try { g.Flush(); } catch { }
            }
        }
        public virtual DrawStatus StatusDraw { get { return mStatusDraw; } set { mStatusDraw = value; } }
        public virtual MessageManager.BreakMessageMethod BreakOnMessage { get { return mBreakOnMessage; } set { mBreakOnMessage = value; } }
        /// <summary>
        /// True when no message asks to stop the drawing. A message sets StatusDraw to Break.
        /// </summary>
        public bool IsMessageQueEmpty()
        {
            if (BreakOnMessage == MessageManager.BreakMessageMethod.None) return true;
            bool empty = MessageManager.IsMessageQueEmpty(WindowControlHandle, BreakOnMessage);
            if (!empty) StatusDraw = DrawStatus.Break;
            return empty;
        }
        /// <summary>True when the drawing has to stop: it broke already or a message waits.</summary>
        public bool TestDrawBreak()
        {
            if (StatusDraw == DrawStatus.Break) return true;
            return !IsMessageQueEmpty();
        }
        Stack<MessageManager.BreakMessageMethod> mBreakStack = new Stack<MessageManager.BreakMessageMethod>();
        /// <summary>
        /// Makes the coming drawing break on the messages of the method, until EndBreakCount puts
        /// the previous method back.
        /// </summary>
        public void BeginBreakCount(MessageManager.BreakMessageMethod method)
        {
            mBreakStack.Push(BreakOnMessage);
            BreakOnMessage = method;
            mBreakCount++;
        }
        public void EndBreakCount()
        {
            if (mBreakStack.Count == 0) return;
            BreakOnMessage = mBreakStack.Pop();
            mBreakCount--;
        }
        public virtual Stack<object> DrawFigureList { get { return mDrawFigureList; } }
        /// <summary>Pushes the figure being drawn; Break when a message stopped the drawing.</summary>
        public virtual DrawStatus PushDrawFigureList(object obj)
        {
            DrawFigureList.Push(obj);
            if (StatusDraw == DrawStatus.Break) return DrawStatus.Break;
            if (!IsMessageQueEmpty()) return DrawStatus.Break;
            return DrawStatus.Successed;
        }
        public virtual DrawStatus PopDrawFigureList()
        {
            if (DrawFigureList.Count > 0) DrawFigureList.Pop();
            return StatusDraw;
        }
        public void PushSelectedFigureFlagStack(bool value) { mSelectedFigureFlagStack.Push(value); }
        public void PopSelectedFigureFlagStack() { if (mSelectedFigureFlagStack.Count > 0) mSelectedFigureFlagStack.Pop(); }
        public bool SelectedFigureFlag { get { return mSelectedFigureFlagStack.Count > 0 && mSelectedFigureFlagStack.Peek(); } }
        #endregion

        #region Screen mode, buffers and timer
        /// <summary>
        /// Draws on the screen bitmap (true) or on the memory bitmap (false); returns the previous
        /// mode.
        /// </summary>
        public virtual bool SetScreenMode(bool bScreen)
        {
            bool old = mScreenMode;
            mScreenMode = bScreen;
            return old;
        }
        public bool IsScreenMode { get { return mScreenMode; } }
        /// <summary>Copies the memory bitmap over the screen bitmap.</summary>
        public virtual void ClearScreen()
        {
            BitmapWrapper gc = GraphicsContext;
            if (gc == null || gc.IsClear) return;
            DrawImageUnscaled(gc.ScreenGraphics, gc.MemoryBitmap, 0, 0);
        }
        public virtual bool EnableDepthBuffer(bool bvalue) { bool old = mDepthBuffer; mDepthBuffer = bvalue; return old; }
        public bool IsDepthBufferEnable { get { return mDepthBuffer; } }
        public virtual bool EnableDepthBufferWrite(bool bvalue) { bool old = mDepthBufferWrite; mDepthBufferWrite = bvalue; return old; }
        public virtual bool EnableBufferId(bool bvalue) { bool old = mBufferId; mBufferId = bvalue; return old; }
        public virtual bool EnableColorBuffer(bool bvalue) { bool old = mColorBuffer; mColorBuffer = bvalue; return old; }
        public virtual bool EnableLighting(bool bvalue) { bool old = mLighting; mLighting = bvalue; return old; }
        public virtual bool EnableTexture(bool bvalue) { bool old = mTexture; mTexture = bvalue; return old; }
        public virtual bool EnableCoordCorrection(bool bvalue) { bool old = mCoordCorrection; mCoordCorrection = bvalue; return old; }
        /// <summary>Alpha blended drawing on or off; returns the previous state.</summary>
        public virtual bool SetBlendDrawMode(bool bvalue) { bool old = mBlendDrawMode; mBlendDrawMode = bvalue; return old; }
        public bool IsBlendingOn { get { return mBlendDrawMode; } }
        /// <summary>
        /// Starts the pass that draws the transparent figures again blended; false when the render
        /// has no such pass (GDI+ blends as it draws).
        /// </summary>
        public virtual bool StartBlendingRender() { return false; }
        public virtual void StopBlendingRender() { }
        /// <summary>Starts the pass that draws the edges of shaded figures; false when the render has none.</summary>
        public virtual bool StartEdgeRender() { return false; }
        public virtual void StopEdgeRender() { }
        public void SetLineJoinRound() { mLineJoinRound = true; }
        public void SetLineJoinDefault() { mLineJoinRound = false; }
        public event TimerPassed OnTimerPassed;
        /// <summary>Starts or stops the timer that raises OnTimerPassed while drawing.</summary>
        public virtual void InitTimer(bool bEnable)
        {
            mIsTimerEventOn = false;
            if (mTimer != null)
            {
                mTimer.Stop();
                mTimer.Dispose();
                mTimer = null;
            }
            if (!bEnable) return;
            mTimer = new System.Windows.Forms.Timer();
            mTimer.Interval = Math.Max(1, GlobalProperties.TimerBreakForDraw);
            mTimer.Tick += delegate { mIsTimerEventOn = true; };
            mTimer.Start();
        }
        /// <summary>True once the timer ticked since the last TestTimerEvent.</summary>
        public bool IsTimerEventOn() { return mIsTimerEventOn; }
        /// <summary>Raises OnTimerPassed once the timer has ticked.</summary>
        public virtual void TestTimerEvent()
        {
            if (!mIsTimerEventOn) return;
            mIsTimerEventOn = false;
            if (OnTimerPassed != null) OnTimerPassed(this);
        }
        #endregion

        #region Pens, colours and filters
        public virtual vdGdiPenStyles Palette { get { return mPalette; } set { mPalette = value; } }
        public virtual Stack<vdGdiPenStyle> PenStyleStack { get { return mPenStyleStack; } }
        /// <summary>The pen the coming drawing uses: the locked pen, else the top of the stack.</summary>
        public virtual vdGdiPenStyle PenStyle
        {
            get
            {
                if (mLockPenStyle != null) return mLockPenStyle;
                Stack<vdGdiPenStyle> st = PenStyleStack;
                if (st.Count > 0) return st.Peek();
                if (mDefaultPen == null) mDefaultPen = new vdGdiPenStyle(Palette != null ? Palette.Forground : Color.Black, 255);
                return mDefaultPen;
            }
        }
        /// <summary>When set, every drawing uses this pen; a render that wraps another locks the pen of the one that draws.</summary>
        public vdGdiPenStyle LockPenStyle
        {
            get { vdRender a = ActiveRender; return (a != null && a != this) ? a.LockPenStyle : mLockPenStyle; }
            set { vdRender a = ActiveRender; if (a != null && a != this) { a.LockPenStyle = value; return; } vdGdiPenStyle prev = PenStyle; mLockPenStyle = value; PenStyleChanged(prev); }
        }
        public void PushPenstyle(vdGdiPenStyle pen)
        {
            PushPenstyle(pen, true);
        }
        /// <summary>
        /// Pushes a pen. With applyByBlock the ByBlock properties of the pen take the current
        /// pen's values.
        /// </summary>
        public void PushPenstyle(vdGdiPenStyle pen, bool applyByBlock)
        {
            vdGdiPenStyle prev = PenStyle;
            vdGdiPenStyle push = pen ?? new vdGdiPenStyle(prev);
            if (applyByBlock && pen != null && PenStyleStack.Count > 0)
                push = pen.ApplyByBlock(prev);
            PenStyleStack.Push(push);
            PenStyleChanged(prev);
        }
        /// <summary>Pushes a pen of the given colour; with keepOthers the other settings of the current pen stay.</summary>
        public void PushPenstyle(Color color, bool keepOthers)
        {
            vdGdiPenStyle prev = PenStyle;
            vdGdiPenStyle pen = keepOthers ? new vdGdiPenStyle(prev) : new vdGdiPenStyle();
            pen.color = color;
            pen.AlphaBlending = color.A;
            PenStyleStack.Push(pen);
            PenStyleChanged(prev);
        }
        /// <summary>
        /// Pushes a pen of the colour, width drawing units wide (0 the thinnest), with the line
        /// type (null solid).
        /// </summary>
        public void PushPenstyle(Color color, double width, LineType lineType)
        {
            vdGdiPenStyle prev = PenStyle;
            vdGdiPenStyle pen = new vdGdiPenStyle(color, color.A);
            pen.SetStdWidth(width);
            if (lineType != null) pen.LineType = lineType;
            PenStyleStack.Push(pen);
            PenStyleChanged(prev);
        }
        /// <summary>Pushes a pen of the colour, width drawing units wide (0 the thinnest).</summary>
        public void PushPenstyle(Color color, double width)
        {
            PushPenstyle(color, width, null);
        }
        /// <summary>Pushes a pen of the colour with the transparency (keepOthers as in PushPenstyle(Color, bool)).</summary>
        public void PushPenstyle(Color color, bool keepOthers, byte alphaBlending)
        {
            PushPenstyle(color, keepOthers);
            PenStyleStack.Peek().AlphaBlending = alphaBlending;
        }
        public void PopPenstyle()
        {
            vdGdiPenStyle prev = PenStyle;
            if (PenStyleStack.Count > 0) PenStyleStack.Pop();
            PenStyleChanged(prev);
        }
        /// <summary>Called after the current pen changed.</summary>
        public virtual void PenStyleChanged(vdGdiPenStyle previousPen)
        {
        }
        public virtual Stack<HighLightFilter> highLightFilterStack { get { return mHighLightFilterStack; } }
        public void PushHighLightFilter(HighLightFilter filter) { highLightFilterStack.Push(filter); }
        public void PopHighLightFilter() { if (highLightFilterStack.Count > 0) highLightFilterStack.Pop(); }
        /// <summary>The highlight state of the drawing now (Off when nothing pushed one).</summary>
        public HighLightFilter ActiveHighLightFilter { get { return highLightFilterStack.Count > 0 ? highLightFilterStack.Peek() : HighLightFilter.Off; } }
        public bool IsHighLightOn { get { return ActiveHighLightFilter == HighLightFilter.On; } }
        public virtual Stack<byte> FadeEffectStack { get { return mFadeEffectStack; } }
        /// <summary>The fade percentage (0..100) of the drawing toward the background.</summary>
        public virtual byte FadeEffect { get { return FadeEffectStack.Count > 0 ? FadeEffectStack.Peek() : (byte)0; } }
        /// <summary>Pushes a fade; a nested figure never fades less than its container.</summary>
        public void PushFadeEffect(byte fade)
        {
            FadeEffectStack.Push(Math.Max(fade, FadeEffect));
        }
        public void PopFadeEffect() { if (FadeEffectStack.Count > 0) FadeEffectStack.Pop(); }
        /// <summary>The background colour the drawing is seen on.</summary>
        public Color BackgroundColor
        {
            get
            {
                if (!IsColorEmpty(BkColor)) return BkColor;
                if (Palette != null) return Palette.Background;
                return Color.White;
            }
        }
        /// <summary>
        /// A colour that shows on the background: one too close to it is replaced by the
        /// foreground.
        /// </summary>
        public Color GetVisibleColor(Color color)
        {
            Color bk = BackgroundColor;
            if (ColorDistance(color, bk) < 30.0)
            {
                Color fg = Palette != null ? Palette.Forground : Color.Empty;
                if (IsColorEmpty(fg) || ColorDistance(fg, bk) < 30.0)
                    fg = ColorDistance(bk, Color.Black) > ColorDistance(bk, Color.White) ? Color.Black : Color.White;
                return Color.FromArgb(color.A, fg);
            }
            return color;
        }
        /// <summary>The colour actually painted for a pen colour and alpha, after palette mode and fade.</summary>
        public virtual Color GetFinalColor(Color color, byte AlphaBlending)
        {
            Color background = BackgroundColor;
            byte alpha = AlphaBlending;
            if (GlobalProperties.IgnoreTransparency) alpha = 255;
            Color result = color;
            switch (ColorPalette)
            {
                case ColorDisplay.BlackAndWhite:
                    {
                        Color fore = ColorDistance(background, Color.White) > ColorDistance(background, Color.Black) ? Color.White : Color.Black;
                        Color back = fore == Color.White ? Color.Black : Color.White;
                        result = (color.R != background.R || color.G != background.G || color.B != background.B) ? fore : back;
                        break;
                    }
                case ColorDisplay.GrayScale:
                    result = vdGdiPenStyle.GetGrayColor(color);
                    break;
                default:
                    if (FadeEffect > 0)
                    {
                        double fade = FadeEffect / 100d;
                        result = Color.FromArgb((byte)(result.R + (background.R - result.R) * fade), (byte)(result.G + (background.G - result.G) * fade), (byte)(result.B + (background.B - result.B) * fade));
                    }
                    break;
            }
            return Color.FromArgb(alpha, result.R, result.G, result.B);
        }
        /// <summary>Applies the colour mode of the render to its palette (used before drawing).</summary>
        public virtual void ApplyColorPalette()
        {
            mDefaultPen = null;
        }
        /// <summary>
        /// Sets how the colours mix with the drawing underneath; returns the previous mode. GDI+
        /// draws with copy mode only, so the mode is kept for the callers that read it back.
        /// </summary>
        public virtual vdglTypes.COLOR_MIX SetColorMixMode(vdglTypes.COLOR_MIX mode)
        {
            vdglTypes.COLOR_MIX old = mColorMixMode;
            mColorMixMode = mode;
            return old;
        }
        vdglTypes.COLOR_MIX mColorMixMode = vdglTypes.COLOR_MIX.None;
        #endregion

        #region Section clips
        public ISectionClips SectionClips { get { return mSectionClips; } }
        public virtual void ApplySectionClips(ISectionClips sections)
        {
            mSectionClips = sections;
        }
        public void ClearAllSectionClips()
        {
            mSectionClips = null;
        }
        /// <summary>True when the point (in the current coordinates) is on the visible side of every section.</summary>
        public bool IsSectionVisible(gPoint pt)
        {
            if (mSectionClips == null || mSectionClips.Count == 0) return true;
            gPoint w = StartedViewToWorldMatrix.Transform(CurrentMatrix.Transform(pt));
            return mSectionClips.IsSectionVisible(w);
        }
        #endregion

        #region IvdRenderViewProperties
        Matrix IvdRenderViewProperties.View2Worldmatrix { get { return View2Worldmatrix; } }
        #endregion
    }
}
