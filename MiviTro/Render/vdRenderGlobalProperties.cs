namespace MiviTro.Render
{
    #region
    using Professional.Utilities;
    using Serialize;
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Drawing.Design;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    #endregion

    #region vdRenderGlobalProperties class
    /// <summary>
    /// Global Rendering property class including hilighting colors,Grid color,CurveResolution etc.
    /// </summary>
    [Guid("10DAC4F4-E020-48A0-95D8-A9F42B335570")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComVisible(true)]
    [ComDefaultInterface(typeof(IvdRenderGlobalProperties))]
    [TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]
    public class vdRenderGlobalProperties : BaseObject, IVDSerialise, IvdRenderGlobalProperties
    {
        public const string classname = "vdRenderGlobalProperties";

        #region
        /// <summary>
        /// enable multi-thread draw using a vdRender type that custom object that should be created in order to be created
        /// </summary>
        const string mMultiThreadCustomRenderTypeName = "";
        #endregion
        /// <summary>
        /// The parameterless constructor makes an instance that counts as the default one, so
        /// CustomRenderTypeName returns the stored type name instead of an empty string.
        /// </summary>
        public vdRenderGlobalProperties() : this(true) {}
        /// <summary>
        /// Creates the properties object.
        /// </summary>
        /// <param name="isDefault">True if this is the default global properties object.</param>
        public vdRenderGlobalProperties(bool isDefault)
        {
            // mIsDefault is fixed here and is never copied by CopyFrom. It only controls what
            // CustomRenderTypeName returns.
            mIsDefault = isDefault;
        }
        /// <summary>
        /// minimum timer break properity value that allowed  by MiviTro.Render.Actions class
        /// </summary>
        internal const int MinimumTimerBreakForDraw = 20;
        /// <summary>
        /// minimum timer break properity value that allowed  by MiviTro.Render.Actions class
        /// </summary>
        public const int MinimumTimerBreakForPeekMessage = 20;
        /// <summary>
        /// Public constant shared by callers. Changing it changes every caller that sizes by it.
        /// </summary>
        public const int MAX_SECTIONS = 6;

        #region
        LightsFilterEnum mLightsFilter = LightsFilterEnum.Ignore_None;
        bool mIgnoreHatchOsnaps = false;
        bool mShowQuickText = false;
        float mShxBoldWidth = 20.0f;
        bool mApplyLWtoHatchProperties = false;
        bool mShowHidenEdges = false;
        EdgeEffectFlag mEdgeEffect=EdgeEffectFlag.UserDefine;
        bool mEdgeColorOnWire = false;
        /// <summary>
        /// Reset restores SectionClipCoverFacesEquality to this value, so the field initializer and
        /// Reset stay in step.
        /// </summary>
        const double default_mSectionClipCoverFacesEquality = 1000000.0;
        bool mSectionClipCoverFaces = false;
        ProgressMeter mProgressMeter = null;
        double mSmoothAngle = 0.0;
        BitmapWrapper mGraphicsContext = null;
        float mMinPenWidth = 0.006f;
        double mLWDisplayScale = 1.0;
        bool mLineWeightDisplay = true;
        vdRender.RenderingQualityMode mRenderingQualityMode = vdRender.RenderingQualityMode.HighSpeed;
        bool mHighLightPerspectiveGrips = true;
        bool mShowHatches = true;
        bool mIgnoreTransparency = false;
        Color mGridColor = Color.Tomato;
        Color mCursorAxisColor = Color.Black;
        Color mCursorPickColor = Color.Black;
        Color mReferenceCrossColor = Color.Black;
        Color mRubberBandColor = Color.Black;
        Color mGripColor = Color.Blue;
        Color mGripRotationColor = Color.Green;
        Color mGroupGripColor = Color.Red;
        Color mOsnapColor = Color.GreenYellow;
        Color mUserDynamicRotColor = Color.LightGreen;
        Color mSelectingWindowColor = Color.Blue;
        Color mSelectingCrossColor = Color.Green;
        /// <summary>
        /// The colour is WhiteSmoke with alpha 196, so the selection preview is drawn partly
        /// transparent.
        /// </summary>
        Color mSelectionPreviewColor = vdGdiPenStyle.FromArgb(196, Color.WhiteSmoke);
        Color mEdgeColor = Color.Empty;
        vdRenderGlobalProperties.SelectionPreviewFlags mSelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.ON_HIDE_SOLID_REGIONS;
        int mGripSize = 15;
        int mOsnapSize = 25;
        int mPickSize = 15;
        int mAxisSize = 50;
        int mCrossSize = 10;
        int mCSAxisSize = 40;
        int mCSAxisWidth = 5;
        int mCurveResolution = 500;
        /// <summary>
        /// Starts as the shared empty cursor rather than null. ActionCursor hands this value back
        /// as it is.
        /// </summary>
        System.Windows.Forms.Cursor mActionDefaltCursor = vdRenderGlobalProperties.NullCursor;
        bool mShowCursor = true;
        /// <summary>
        /// Instance fields from here down, apart from mGripRotationColor and mShxBoldWidth, are the
        /// ones CopyFrom carries over. A new instance field needs a matching line there.
        /// </summary>
        vdRenderGlobalProperties.PickBoxVisibilityFlag mPickBoxVisibility = vdRenderGlobalProperties.PickBoxVisibilityFlag.HideOnPointActions;
        vdRenderGlobalProperties.AxisVisibilityFlag mAxisVisibility = vdRenderGlobalProperties.AxisVisibilityFlag.HideOnSelectActions;
        bool mPickAdd = true;
        double mSectionClipCoverFacesEquality = default_mSectionClipCoverFacesEquality;
        Color mSectionClipCoverFacesColor = Color.Empty;
        Keys mSelectActionKey = Keys.Shift;
        vdRenderGlobalProperties.AttributesModeEnum mAttributesMode = AttributesModeEnum.Normal;
        vdRenderGlobalProperties.SelectionTextFlags mSelectionText = vdRenderGlobalProperties.SelectionTextFlags.TextBox;
        Color mSplitHighLightColor = Color.Gold;
        Color mSplitColor = Color.DodgerBlue;
        bool mStrechText = true;
        #endregion

        #region
        /// <summary>
        /// Static fields belong to the whole process. Every instance property that writes one of
        /// them changes the value for all instances, and CopyFrom does not copy them.
        /// </summary>
        internal static OpenGLFlagsEnum mOpenGLFlags = OpenGLFlagsEnum.None;
        /// <summary>
        /// Stays at 1 until UpdateScreenScale runs on Windows. ScaledPixelValue divides by it.
        /// </summary>
        private static double mScreenScale = 1;
        /// <summary>
        /// Stays at 96 until UpdateScreenScale runs on Windows.
        /// </summary>
        private static double mScreenDPI = 96;
        /// <summary>
        /// do not set this value. It is used for internal use. 
        /// </summary>
        internal static Wire2dSectionClipFlag mWire2dSectionClip = Wire2dSectionClipFlag.On;
        bool mIsDefault = true;
        #endregion

        #region
        private static bool mScalePixelValues = true;
        private static OpenGLPolygonOffsetFillFlag mOpenGLPolygonOffsetFill = vdRenderGlobalProperties.OpenGLPolygonOffsetFillFlag.AllModes;
        internal static bool OpenGLSupported = true;
        internal static double LightDrawSizeMM = 30;
        #endregion

        #region
        private static bool gIsFrontFaceClockWise = false;
        private static bool mSortedTransparentLists = true;
        /// <summary>
        /// The stored name is returned only by the default instance. See CustomRenderTypeName.
        /// </summary>
        private static string mCustomRenderTypeName = "default";
        private static bool mDrawSolidHatchesOnHide = false;
        private static DynamicRotFlags mDynamicRotFlag = vdRenderGlobalProperties.DynamicRotFlags.Auto;
        private static PanUserFlags mPanUserFlag = vdRenderGlobalProperties.PanUserFlags.None;
        private static ActionFlags mActionProperties = ActionFlags.Default;
        private static vdRender.RenderingQualityMode mLineDrawQualityMode = vdRender.RenderingQualityMode.HighSpeed;
        internal static double MinPatternLineOffset = 0.012;
        internal static double FixedPatternLineOffset = 0.0833;
        public static double MinLineTypeSegmentLen = 0.033;
        /// <summary>
        /// The trailing comment gives this value in meters.
        /// </summary>
        public static double MinTextHeight = 0.033; //in meters
        internal static double FixedLineTypeScale = 0.2;
        internal static float FixedHighLightDash = 1.0f;
        /// <summary>
        /// All four parallel flags are set by default. ParallelFill and UseParallelFor both edit
        /// this one shared value.
        /// </summary>
        public static ParallelFor_Flags globalParallelFor = vdRenderGlobalProperties.ParallelFor_Flags.All;
        private static GripSelectionHighlightFlags mGripSelectionHighlight = GripSelectionHighlightFlags.ON;
        public static float FixedShadeOnPenWidth = 0.016f;
        internal static int TimerBreakForBitmap = 650;
        /// <summary>
        /// Starts at 85 ms. The TimerBreakForDraw setter keeps later values between 0 and 300.
        /// </summary>
        internal static int mTimerBreakForDraw = 85;
        /// <summary>
        /// Stored as given. The SelectionPreviewBreakDrawTime getter clamps it to between 40 and
        /// 140 when read.
        /// </summary>
        private static int mSelectionPreviewBreakDrawTime = 85;
        /// <summary>
        /// The TimerBreakForSelect setter keeps this between 0 and 80.
        /// </summary>
        private static int mTimerBreakForSelect = 20;
        /// <summary>
        /// ReduceScale skips reduction when the memory limit is at or below this size.
        /// </summary>
        internal static int mMinBmpMemorySize = 65535;
        private static bool mEnableMiddleGripForPolylines = false;
        private static bool mEnableMiddleGripForLines = false;
        private static bool mShowGripsOnActions = true;
        private static double mSceneRotationSpeed = 1.0;
        private static SceneRotationPropsEnum mSceneRotationProps = SceneRotationPropsEnum.none;
        internal static bool mOpenGLDoubleBuffered = true;
        internal static OpenGLUseFontOutLinesFlag mOpenglUseFontOutLines = vdRenderGlobalProperties.OpenGLUseFontOutLinesFlag.Default;
        internal static Wire2dUseFontOutLinesFlag mWire2dUseFontOutLines = vdRenderGlobalProperties.Wire2dUseFontOutLinesFlag.Default;
        internal static double mOpenglCoordCorrectionLimit = 300000.0;
        internal static ImageDrawFlagEnum mImageDrawFlag = ImageDrawFlagEnum.HideUnReferencedImages;
        /// <summary>
        /// Sample count for OpenGL antialiasing.
        /// </summary>
        internal static uint mOpenGlAntializing = 4;
        /// <summary>
        /// 67108864 bytes is 64 MiB, which is 2^16 x 2^10 as the property comment states.
        /// </summary>
        internal static int mMaxBmpOpenGLImageSize = 67108864;
        /// <summary>
        /// On a 32-bit process (IntPtr.Size 4) the limit is 67108863 bytes. On 64-bit it is 0, and
        /// ReduceScale then treats every image as fitting, with a scale of 1.
        /// </summary>
        internal static int mMaxBmpMemorySize = IntPtr.Size == 4 ? 67108863 : 0;
        internal static double mOpenGlAntializingWidth = 2.0;
        private static Color mDisableControlColor = Color.FromArgb(192, Color.LightGray);
        internal static int mModel2dProjectionSize = 2048;
        /// <summary>
        /// An empty size here makes getMaxRenderingSize fall back to the primary screen bounds.
        /// </summary>
        internal static System.Drawing.Size mMaxRenderingSize = new System.Drawing.Size(4096, 4096);
        private static uint mMeshDrawFaces = 10000;
        private static uint mMeshAutoSize = 1250;//taken from client experience

        #endregion

        #region CopyFrom
        /// <summary>
        /// Copies the instance properties from the passed object.
        /// </summary>
        /// <param name="from">The object to copy the properties from.</param>
        public void CopyFrom(vdRenderGlobalProperties from)
        {
            // Copying from itself is skipped. Each assignment would otherwise be a no-op anyway.
            if (from == this) return;
            // Only instance fields are copied. Static settings such as timers, OpenGL flags and
            // memory limits are shared and stay as they are.
            mLineWeightDisplay = from.mLineWeightDisplay;
            // The raw scale is copied, not the clamped value the LineWeightDisplayScale getter
            // returns.
            mLWDisplayScale = from.mLWDisplayScale;
            mRenderingQualityMode = from.mRenderingQualityMode;
            mShowHatches = from.mShowHatches;
            mIgnoreHatchOsnaps = from.mIgnoreHatchOsnaps;
            mShowQuickText = from.mShowQuickText;
            mApplyLWtoHatchProperties = from.mApplyLWtoHatchProperties;
            mGridColor = from.mGridColor;
            mCursorAxisColor = from.mCursorAxisColor;
            mCursorPickColor = from.mCursorPickColor;
            mReferenceCrossColor = from.mReferenceCrossColor;
            mRubberBandColor = from.mRubberBandColor;
            mGripColor = from.mGripColor;
            mGroupGripColor = from.mGroupGripColor;
            mOsnapColor = from.mOsnapColor;
            mUserDynamicRotColor = from.mUserDynamicRotColor;
            mSelectingWindowColor = from.mSelectingWindowColor;
            mSelectingCrossColor = from.mSelectingCrossColor;
            mSelectionPreviewColor = from.mSelectionPreviewColor;
            mGripSize = from.mGripSize;
            mOsnapSize = from.mOsnapSize;
            mPickSize = from.mPickSize;
            mAxisSize = from.mAxisSize;
            mCrossSize = from.mCrossSize;
            mCSAxisSize = from.mCSAxisSize;
            mCSAxisWidth = from.mCSAxisWidth;
            mCurveResolution = from.mCurveResolution;
            mShowCursor = from.mShowCursor;
            mPickAdd = from.mPickAdd;
            mSectionClipCoverFaces = from.mSectionClipCoverFaces;
            mSectionClipCoverFacesColor = from.mSectionClipCoverFacesColor;
            mSelectActionKey = from.mSelectActionKey;
            mStrechText = from.mStrechText;
            // The progress meter and graphics context are shared by reference, so both objects
            // then point at the same meter and bitmap wrapper.
            mProgressMeter = from.mProgressMeter;
            mSelectionPreview = from.mSelectionPreview;
            mPickBoxVisibility = from.mPickBoxVisibility;
            mAxisVisibility = from.mAxisVisibility;
            mSmoothAngle = from.mSmoothAngle;
            mAttributesMode = from.mAttributesMode;
            mGraphicsContext = from.mGraphicsContext;
            mSplitColor = from.mSplitColor;
            mSplitHighLightColor = from.mSplitHighLightColor;
            mHighLightPerspectiveGrips = from.mHighLightPerspectiveGrips;
            mLightsFilter = from.mLightsFilter;
            mEdgeColor = from.mEdgeColor;
            mShowHidenEdges = from.mShowHidenEdges;
            mEdgeColorOnWire = from.mEdgeColorOnWire;
            mEdgeEffect = from.mEdgeEffect;
            mIgnoreTransparency = from.mIgnoreTransparency;
        }
        #endregion
        #region vdRenderGlobalProperties.GraphicsContext property
        /// <summary>
        /// Sets/Gets the bitmap wrapper used as graphics context.
        /// </summary>
        [Browsable(false)]
        public BitmapWrapper GraphicsContext
        {
            get { return mGraphicsContext; }
            set { mGraphicsContext = value; }
        }
        #endregion
        /// <summary>
        /// Returns the evaluation text, or null when not running as evaluation.
        /// </summary>
        public virtual string GetEvTxt()
        {
            // Returns text only when the activator's evaluation counter is positive. Callers must
            // accept null otherwise.
            if (MiviTro.Serialize.Activator.isevl > 0) return "MiviTro Evaluation";
            return null;
        }

        #region vdRenderGlobalProperties.ShxBoldWidth Property
        /// <summary>
        /// Sets/Gets the pen width used to draw SHX Bold texts.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ShxBoldWidth")]
        [GlobalizedDescription("Specifies penwidth used to draw SHX Bold texts.")]
        [ScriptSerialize]
        public float ShxBoldWidth
        {
            get { return mShxBoldWidth; }
            set { mShxBoldWidth=value;}
        }
        /// <summary>
        /// usesd to override the default startup action cursor
        /// </summary>
        private static System.Windows.Forms.Cursor mStartUpActionCursor = null;
        /// <summary>
        /// Gets or sets the cursor used by the default startup action.
        /// </summary>
        [NeedRefresh]
        [GlobalizedCategory("Cursor")]
        [GlobalizedDisplayName("StartUpActionCursor")]
        [GlobalizedDescription("Get/Set the cursor used by the default startup action.")]
        [TypeConverter(typeof(vdCursorConverter))]
        public System.Windows.Forms.Cursor StartUpActionCursor
        {
            get
            {
                // An internally stored NullCursor is reported as null. Callers therefore see null
                // both for no override and for the empty cursor.
                if (mStartUpActionCursor == vdRenderGlobalProperties.NullCursor) return null;
                return mStartUpActionCursor;
            }
            // Static field, so setting this through any instance changes the startup cursor for
            // all of them.
            set { mStartUpActionCursor = value; }
        }
        /// <summary>
        /// Gets the empty cursor.
        /// </summary>
        /// <value>The empty cursor.</value>
        public static System.Windows.Forms.Cursor NullCursor
        {
            // Every call returns the resource's NullCursor. StartUpActionCursor compares against
            // this value by reference.
            get { return MiviTro.Render.Resources.ResourcesEx.NullCursor; }
        }
        /// <summary>
        /// Gets or sets rendering action cursor
        /// </summary>
        [Browsable(true)]
        [GlobalizedCategory("Cursor")]
        [GlobalizedDisplayName("ActionCursor")]
        [GlobalizedDescription("Get/Set the cursor used by the Actions.")]
        [TypeConverter(typeof(vdCursorConverter))]
        public System.Windows.Forms.Cursor ActionCursor
        {
            get { return mActionDefaltCursor; }
            set { this.mActionDefaltCursor = value; }
        }

        /// <summary>
        /// Each read queries OpenGL for the version string and shader support and joins them with
        /// an underscore, for example a version string followed by "_True".
        /// </summary>
        [Browsable(true)]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("OpenGLVersion")]
        [GlobalizedDescription("Get the opengl version used by the Application.")]
        public string OpenGLVersion
        {
            get { return MiviTro.Render.OpenGL.OpenGLImports.glVersionString() + "_" + MiviTro.Render.OpenGL.OpenGLImports.GLShaders.SupportPrograms().ToString(); }
        }
        #endregion
        #region vdRenderGlobalProperties.Wire2dSectionClip property
        /// <summary>
        /// Sets/Gets if Section Clips are applied with wire2d render mode.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Wire2dSectionClip")]
        [GlobalizedDescription("Defines if Section Clips applied with wire2d render mode.")]
        public vdRenderGlobalProperties.Wire2dSectionClipFlag Wire2dSectionClip
        {
            // Backed by a static field, so the value is shared by all instances.
            get { return mWire2dSectionClip; }
            set { mWire2dSectionClip = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.OpenGLFlags property
        /// <summary>
        /// Sets/Gets the opengl general flags.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("OpenGLFlags")]
        [GlobalizedDescription("Defines opengl general flags.")]
        public vdRenderGlobalProperties.OpenGLFlagsEnum OpenGLFlags
        {
            // Backed by a static field, so the value is shared by all instances.
            get { return mOpenGLFlags; }
            set { mOpenGLFlags = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.OpenGLPolygonOffsetFill property
        /// <summary>
        /// Sets/Gets when an offset is added to depth values of a polygon's fragments.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("OpenGLPolygonOffsetFill")]
        [GlobalizedDescription("Controls when an offset is added to depth values of a polygon's fragments.")]
        public vdRenderGlobalProperties.OpenGLPolygonOffsetFillFlag OpenGLPolygonOffsetFill
        {
            // Backed by a static field, so the value is shared by all instances.
            get { return mOpenGLPolygonOffsetFill; }
            set { mOpenGLPolygonOffsetFill = value; }
        }
        #endregion
        #region ToString
        /// <summary>
        /// Returns an empty string.
        /// </summary>
        /// <returns>An empty string</returns>
        public override String ToString()
        {
            // Returns an empty string, so property grids that use the expandable converter show no
            // summary text for this object.
            return "";
        }
        #endregion

        #region vdRenderGlobalProperties.RenderingQuality property
        /// <summary>
        /// Sets/Gets the quality of the rendering
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("RenderingQuality")]
        [GlobalizedDescription("Get/Set the rendering quality.")]
        public vdRender.RenderingQualityMode RenderingQuality
        {
            get { return this.mRenderingQualityMode; }
            set { mRenderingQualityMode = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.LineWeightDisplay property
        /// <summary>
        /// Sets/Gets the property of drawing lineweight according to object lw
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("LineWeightDisplay")]
        [GlobalizedDescription("Get/Set the  Line weight display for the objects.")]
        public bool LineWeightDisplay
        {
            get { return this.mLineWeightDisplay; }
            set { mLineWeightDisplay = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.LineWeightDisplayScale property
        /// <summary>
        /// Sets/Gets the property of drawing lineweight scale according 1x - 2x ...
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("LineWeightDisplayScale")]
        [GlobalizedDescription("Get/Set the Line weight display scale for the objects on screen model space only.")]
        public double LineWeightDisplayScale
        {
            // The stored value is kept raw and clamped only on read. For example, 5.0 reads as 3.0
            // and 0.1 reads as 0.5.
            get { return Math.Min(Math.Max(mLWDisplayScale, 0.5), 3.0); }
            set { mLWDisplayScale = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.ShowHatches property
        /// <summary>
        /// Sets/Gets a boolean value representing if the hatches will be shown or not.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ShowHatches")]
        [GlobalizedDescription("Get/Set a boolean value representing if the hatches of filled object will be shown.")]
        public bool ShowHatches
        {
            get { return this.mShowHatches; }
            set { mShowHatches = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.IgnoreHatchOsnaps property
        /// <summary>
        /// Sets/Gets a boolean value representing if the osnaps of the hatch  will be taken under account.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("IgnoreHatchOsnaps")]
        [GlobalizedDescription("Get/Set a boolean value representing if osnap points are calculated over hatch patterns.")]
        public bool IgnoreHatchOsnaps
        {
            get { return this.mIgnoreHatchOsnaps; }
            set { mIgnoreHatchOsnaps = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.HighLightPerspectiveGrips property
        /// <summary>
        /// Sets/Gets a boolean value representing the entities with grips are highlighted when the perspective is on.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("HighLightPerspectiveGrips")]
        [GlobalizedDescription("Get/Set a boolean value representing if the entities whith ShowGrips will be highlighted when perspective mode is on.")]
        public bool HighLightPerspectiveGrips
        {
            get { return this.mHighLightPerspectiveGrips; }
            set { mHighLightPerspectiveGrips = value; }
        }
        #endregion

        #region vdRenderGlobalProperties.LightsFilter property
        /// <summary>
        /// Set properties that control the behaviour of the Lights application over the object types.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LightsFilter")]
        [GlobalizedDescription("Specifies properties that control the behaviour of the Lights application over the object types.")]
        public LightsFilterEnum LightsFilter
        {
            get { return mLightsFilter; }
            set { mLightsFilter = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.ShowQuickText property
        /// <summary>
        /// Sets/Gets a boolean value representing if the texts will be rendered as rectangles for faster draw.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ShowQuickText")]
        [GlobalizedDescription("Get/Set a boolean value representing if the texts will be rendered as rectangles for faster draw.")]
        public bool ShowQuickText
        {
            get { return this.mShowQuickText; }
            set { mShowQuickText = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.ApplyLWtoHatchProperties property
        /// <summary>
        /// Sets/Gets a boolean value representing if the lineweight property of the figures will be passed also to the hatch properties when filled with hatches and vice versa.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ApplyLWtoHatchProperties")]
        [GlobalizedDescription("Get/Set a boolean value representing if the LineWeight property of the figures will be applied to the hatchproperties when an object is filled with a hatchpattern.")]
        [ScriptSerialize(false)]
        public bool ApplyLWtoHatchProperties
        {
            get { return this.mApplyLWtoHatchProperties; }
            set { mApplyLWtoHatchProperties = value; }
        }

        #endregion
        #region vdRenderGlobalProperties.SectionClipCoverFacesEquality property
        /// <summary>
        /// Sets/Gets a equality dividend of the section clips cover faces when they applied. 
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SectionClipCoverFacesEquality")]
        [GlobalizedDescription("A value divided with current view depth gives an offset in the visible side added to the section clip cover faces.")]
        [ScriptSerialize()]
        public double SectionClipCoverFacesEquality
        {
            get { return mSectionClipCoverFacesEquality; }
            set { mSectionClipCoverFacesEquality = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.SectionClipCoverFaces property
        /// <summary>
        /// Gets or sets a value that defines if the cover faces will be drawn when section clips are applied. Default value is false
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SectionClipCoverFaces")]
        [GlobalizedDescription("Enable / Disable the draw of PolyFace Cover Faces for each Section Clip.")]
        public bool SectionClipCoverFaces
        {
            get { return mSectionClipCoverFaces; }
            set { mSectionClipCoverFaces = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.SectionClipCoverFacesColor property
        /// <summary>
        /// Gets or sets color and transparency used for the cover faces of section clips
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SectionClipCoverFacesColor")]
        [GlobalizedDescription("Get/Set color that used to fill the Section clip faces.")]
        [ScriptSerialize()]
        public Color SectionClipCoverFacesColor
        {
            get { return mSectionClipCoverFacesColor; }
            set { mSectionClipCoverFacesColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.ScreenScale property
        /// <summary>
        /// Reads the screen's logical and physical heights and DPI. Off Windows it returns at once,
        /// leaving ScreenScale at 1 and ScreenDPI at 96.
        /// </summary>
        internal static void UpdateScreenScale()
        {
            if (!MiviTro.WinMessages.Kernel32.IsWindowsPlatform) return;
            // The screen device context from GetDC(IntPtr.Zero) must be released with ReleaseDC at
            // the end.
            IntPtr screenHandle = MiviTro.Render.GDIDraw.GDI.GetDC(IntPtr.Zero);
            int logicalScreenHeight = MiviTro.Render.GDIDraw.GDI.GetDeviceCaps(screenHandle, MiviTro.Render.GDIDraw.GDI.DeviceCap.VERTRES);
            int physicalScreenHeight = MiviTro.Render.GDIDraw.GDI.GetDeviceCaps(screenHandle, MiviTro.Render.GDIDraw.GDI.DeviceCap.DESKTOPVERTRES);
            mScreenDPI = MiviTro.Render.GDIDraw.GDI.GetDeviceCaps(screenHandle, MiviTro.Render.GDIDraw.GDI.DeviceCap.LOGPIXELSY);
            // Physical height divided by logical height. For example, 1800 / 1440 = 1.25 under
            // 125% display scaling.
            mScreenScale = (double)physicalScreenHeight / (double)logicalScreenHeight;
            MiviTro.Render.GDIDraw.GDI.ReleaseDC(IntPtr.Zero, screenHandle);
        }
        /// <summary>
        /// On Windows operating system platform gets the Screen DPI set in Windows setting.
        /// </summary>
        public static double ScreenDPI
        {
            // Holds 96 until UpdateScreenScale has run on Windows.
            get { return mScreenDPI; }
        }
        /// <summary>
        /// On Windows operating system platform gets the Screen Scale setting in Windows settings.
        /// </summary>
        public static double ScreenScale
        {
            // Holds 1 until UpdateScreenScale has run on Windows.
            get { return mScreenScale; }
        }
        #endregion

        #region vdRenderGlobalProperties.ScreenDPIScale property
        /// <summary>
        /// Sets/Gets a global value that defines if the pixel type properties will be scaled according to the screen resolution.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ScalePixelValues")]
        [GlobalizedDescription("Get/Set a global value that defines if the Pixel type properties will be scaled according screen resolution.")]
        public bool ScalePixelValues
        {
            // Static flag behind an instance property, so turning it off affects every instance's
            // scaled sizes.
            get { return mScalePixelValues; }
            set { mScalePixelValues = value; }
        }
        [Browsable(false)]
        public static double ScaledPixelValue
        {
            get
            {
                // With scaling off, pixel sizes are used as they are.
                if (!mScalePixelValues) return 1;
                // Inverse of the screen scale. At a scale of 1.25 this is 0.8, which shrinks the
                // pixel sizes below.
                return 1.0 / ScreenScale;
            }
        }
        [Browsable(false)]
        public int GripSizeScaled
        {
            get
            {
                // The cast truncates toward zero. For example, GripSize 15 at factor 0.8 gives 12.
                // A small size can become 0.
                return (int)(this.GripSize * ScaledPixelValue);
            }

        }
        [Browsable(false)]
        public int OsnapSizeScaled
        {
            get
            {
                // Same truncating scale as GripSizeScaled. For example, 25 at 0.8 gives 20.
                return (int)(this.OsnapSize * ScaledPixelValue);
            }

        }
        [Browsable(false)]
        public int PickSizeScaled
        {
            get
            {
                // Same truncating scale as GripSizeScaled.
                return (int)(this.PickSize * ScaledPixelValue);
            }

        }
        [Browsable(false)]
        public int AxisSizeScaled
        {
            get
            {
                // Same truncating scale as GripSizeScaled. For example, 50 at 0.8 gives 40.
                return (int)(this.AxisSize * ScaledPixelValue);
            }

        }

        [Browsable(false)]
        public int CrossSizeScaled
        {
            get
            {
                // Same truncating scale as GripSizeScaled.
                return (int)(this.CrossSize * ScaledPixelValue);
            }

        }
        [Browsable(false)]
        public int CSAxisSizeScaled
        {
            get
            {
                // Same truncating scale as GripSizeScaled.
                return (int)(this.CSAxisSize * ScaledPixelValue);
            }

        }
        [Browsable(false)]
        public int CSAxisWidthScaled
        {
            get
            {
                // Same truncating scale as GripSizeScaled. For example, 5 at 0.8 gives 4.
                return (int)(this.CSAxisWidth * ScaledPixelValue);
            }

        }
        #endregion

        #region vdRenderGlobalProperties.MinPenWidth property
        /// <summary>
        /// Gets or sets the value for the minimum pen width to be used by all the graphic objects. This is a global value for all the graphic objects.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("MinPenWidth")]
        [GlobalizedDescription("Specifies Minimun penwidth in output render device in inches.")]
        public float MinPenWidth
        {
            get { return this.mMinPenWidth; }
            set
            {
                mMinPenWidth = value;
            }
        }
        #endregion
        #region vdRenderGlobalProperties.DPIPatternOffset property
        /// <summary>
        /// Gets or sets the offset in inches between pattern lines of Dpi patterns on the output device.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("DPIPatternOffset")]
        [GlobalizedDescription("Specifies the offset in inches between pattern lines of Dpi patterns on the output device.")]
        public double DPIPatternOffset
        {
            // Reads and writes the static FixedPatternLineOffset, so the value is shared by every
            // instance.
            get { return vdRenderGlobalProperties.FixedPatternLineOffset; }
            set { vdRenderGlobalProperties.FixedPatternLineOffset = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.ParallelFill property
        /// <summary>
        /// Gets or sets if the Solid Fill is created concurrently. Default value is true.
        /// </summary>
        [Browsable(false)]
        public bool ParallelFill
        {
            // Reports only whether the SolidFill2d bit is set. The other parallel flags are left
            // untouched.
            get { return (globalParallelFor & vdRenderGlobalProperties.ParallelFor_Flags.SolidFill2d) == vdRenderGlobalProperties.ParallelFor_Flags.SolidFill2d; }
            set
            {
                // The bit is set first so that the XOR below always clears it. XOR on an unset bit
                // would set it instead.
                globalParallelFor |= vdRenderGlobalProperties.ParallelFor_Flags.SolidFill2d;
                // When false, the XOR removes the SolidFill2d bit that was just set.
                if (!value) globalParallelFor ^= vdRenderGlobalProperties.ParallelFor_Flags.SolidFill2d;
            }
        }
        /// <summary>
        /// Gets or sets the drawing operations for which CPU parallel for is used. Default value is All.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("UseParallelFor")]
        [GlobalizedDescription("Defines if CPU parallel for is used for specific drawing operations.")]
        public vdRenderGlobalProperties.ParallelFor_Flags UseParallelFor
        {
            get { return globalParallelFor; }
            set { globalParallelFor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.SelectionPreviewBreakDrawTime property
        /// <summary>
        /// Minimum time elapsed for breaking the highlight preview draw.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SelectionPreviewBreakDrawTime")]
        [GlobalizedDescription("Get/Set minimum time elapsed for breaking the highlight preview draw in milliseconds.")]
        public int SelectionPreviewBreakDrawTime
        {
            // Clamped only on read, so values outside 40 to 140 ms are kept but never used. For
            // example, 10 reads as 40 and 500 reads as 140.
            get { return Math.Min(Math.Max(mSelectionPreviewBreakDrawTime, 40), 140); }
            // The raw value is stored. The clamp happens in the getter.
            set { vdRenderGlobalProperties.mSelectionPreviewBreakDrawTime = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.TimerBreakForSelect property
        /// <summary>
        /// Time elapsed for breaking selecting loop.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("TimerBreakForSelect")]
        [GlobalizedDescription("Get/Set minimum time elapsed in milliseconds for breaking selecting loop.")]
        public int TimerBreakForSelect
        {
            get { return mTimerBreakForSelect; }
            // Clamped on write to between 0 and 80 ms. For example, 200 is stored as 80 and -5 as
            // 0.
            set { vdRenderGlobalProperties.mTimerBreakForSelect = Math.Max(Math.Min(value, 80),0); }
        }
        #endregion
        #region DisableControlColor
        /// <summary>
        /// Gets or sets the DisableControlColor
        /// </summary>
        public System.Drawing.Color DisableControlColor
        {
            // Static field behind an instance property, so all instances share it.
            get { return mDisableControlColor; }
            set { mDisableControlColor = value; }
        }
        #endregion
        /// <summary>
        /// for draw perfomance the model space boundary is set. meters. Default 2048m
        /// </summary>
        [Browsable(false)]
        public int Model2dProjectionSize
        {
            // Static field, so the value is shared by all instances.
            get { return mModel2dProjectionSize; }
            set { mModel2dProjectionSize = value; }
        }
        /// <summary>
        /// Gets the Maximum Screen Size for rendering. Default value is 4096x4096. On non Windows platforms or when empty the primary screen size is used.
        /// </summary>
        internal static System.Drawing.Size getMaxRenderingSize()
        {
            // On Windows an empty MaxRenderingSize falls back to the primary screen size.
            if (mMaxRenderingSize.IsEmpty && MiviTro.WinMessages.Kernel32.IsWindowsPlatform) return new Size(Screen.PrimaryScreen.Bounds.Width,  Screen.PrimaryScreen.Bounds.Height);
            else if (!MiviTro.WinMessages.Kernel32.IsWindowsPlatform) { return new Size(Screen.PrimaryScreen.Bounds.Width,  Screen.PrimaryScreen.Bounds.Height); }
            // A non-empty size set on Windows is used as it is. Its default is 4096x4096.
            return mMaxRenderingSize;
        }
        [Browsable(false)]
        public System.Drawing.Size MaxRenderingScreenSize
        {
            // The getter may return the screen size while the stored field stays empty.
            get { return getMaxRenderingSize(); }
            // Setting Size.Empty restores the fall back to the primary screen size.
            set { mMaxRenderingSize = value; }
        }
        /// <summary>
        /// gets the faces count that a vdpolyface will be spit in oreder to drawn ass massive.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("MeshDrawFaces")]
        [GlobalizedDescription("Get/Set the number of faces that vdPolyfaces will be spit in order to drawn en masse.")]
        public uint MeshDrawFaces
        {
            get { return mMeshDrawFaces; }
            set
            {
                // Stored without range checks and shared by all instances.
                mMeshDrawFaces = value;
            }
        }
        /// <summary>
        /// Lower limit of the draw mesh. When meshes greater than this parameter TRIANGLES or SQUARES can be applied.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("MeshAutoSize")]
        [GlobalizedDescription("Get/Set the lower limit of the vdPolyface FaceList count above  which TRIANGLES or SQUARES can be applied.")]
        public uint MeshAutoSize
        {
            get { return mMeshAutoSize; }
            set
            {
                // Stored without range checks and shared by all instances.
                mMeshAutoSize = value;
            }
        }

        #region
        /// <summary>
        /// Read-only. Nothing shown here changes the static field, so it stays false.
        /// </summary>
        public static bool IsFrontFaceClockWise
        {
            get { return vdRenderGlobalProperties.gIsFrontFaceClockWise; }
        }
        /// <summary>
        /// by default is true. There is no need to set it.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SortedTransparentLists")]
        [GlobalizedDescription("Controls the draw order of transparency objects.")]
        public bool SortedTransparentLists
        {
            // Static, so the draw order of transparent objects changes for every instance.
            get { return vdRenderGlobalProperties.mSortedTransparentLists; }
            set { vdRenderGlobalProperties.mSortedTransparentLists = value; }
        }
        /// <summary>
        /// Specifies if objects' transparency is taking in consideration.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("IgnoreTransparency")]
        [GlobalizedDescription("Specifies if objects' transparency is taking in consideration.")]
        public bool IgnoreTransparency
        {
            get { return this.mIgnoreTransparency; }
            set { mIgnoreTransparency = value; }
        }
        /// <summary>
        /// Specifies if CustomRenderTypeName is being used.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("CustomRenderTypeName")]
        [GlobalizedDescription("Get/Set Custom Render full type name and the dll name of type implementation.")]
        public string CustomRenderTypeName
        {
            get
            {
                // Instances created with isDefault false always report an empty name, whatever is
                // stored.
                if (!mIsDefault) return "";
                return mCustomRenderTypeName;
            }
            // The setter writes the shared static field even from a non-default instance. The
            // value can then be read back only through a default instance.
            set { mCustomRenderTypeName = value; }
        }
        #endregion

        #region vdRenderGlobalProperties.EdgeEffect property
        /// <summary>
        /// Sets/Gets how the edges of polyfaces are displayed. Default value is UserDefine.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("EdgeEffect")]
        [GlobalizedDescription("Controls the Edge display of polyfaces.")]
        public vdRenderGlobalProperties.EdgeEffectFlag EdgeEffect
        {
            get { return mEdgeEffect; }
            set { mEdgeEffect=value;}
        }
        #endregion
        #region vdRenderGlobalProperties.EdgeColorOnWire property
        /// <summary>
        /// Sets/Gets if the EdgeColor will applied also with Wire render modes. Default is false.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("EdgeColorOnWire")]
        [GlobalizedDescription("Get/Set if the EdgeColor will applied also with Wire render modes.")]
        public bool EdgeColorOnWire
        {
            get { return mEdgeColorOnWire; }
            set { mEdgeColorOnWire=value;}
        }
        #endregion
        #region vdRenderGlobalProperties.OpenGLMaxImageBindSize property
        /// <summary>
        /// Sets/Gets the maximun size for an image to be draw in Oopengl Render Mode as an image. Default value is 67108864 = 2^16x2^10
        /// </summary>
        [GlobalizedCategory("Misc")]
        public int OpenGLMaxImageBindSize
        {
            // Static limit in bytes, shared by all instances.
            get { return vdRenderGlobalProperties.mMaxBmpOpenGLImageSize; }
            set { vdRenderGlobalProperties.mMaxBmpOpenGLImageSize = value; }
        }
        #endregion

        #region vdRenderGlobalProperties.PanUserFlag property
        /// <summary>
        /// Sets/Gets the panning method. See PanUserFlags structure and PanAction class. Default value is PanUserFlags.None.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("PanUserFlag")]
        [GlobalizedDescription("Get/Set the value used by the pan action.")]
        public vdRenderGlobalProperties.PanUserFlags PanUserFlag
        {
            // Static, so the pan method is shared by all instances.
            get { return mPanUserFlag; }
            set { mPanUserFlag = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.DynamicRotFlag property
        /// <summary>
        /// Sets/Gets the value used by the rotate-3d action. Default value is DynamicRotFlags.Auto.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("DynamicRotFlag")]
        [GlobalizedDescription("Get/Set the value used by the rotate-3d action.")]
        public vdRenderGlobalProperties.DynamicRotFlags DynamicRotFlag
        {
            // Static, so the rotate method is shared by all instances.
            get { return mDynamicRotFlag; }
            set { mDynamicRotFlag = value; }
        }
        #endregion
        #region AttributesMode property
        /// <summary>
        /// Set the way that attributes are treated.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("AttributesMode")]
        [GlobalizedDescription("Get/Set a value that controls the visibility of the attributes of the drawing.")]
        [ScriptSerialize]
        public AttributesModeEnum AttributesMode
        {
            get { return mAttributesMode; }
            set { mAttributesMode = value; }
        }
        #endregion
        /// <summary>
        /// Defines when the pick box of cursor will be visible or not.
        /// </summary>
        [GlobalizedCategory("Cursor")]
        [GlobalizedDisplayName("PickBoxVisibility")]
        [GlobalizedDescription("Controls the visibility of pick box during user actions.")]
        public vdRenderGlobalProperties.PickBoxVisibilityFlag PickBoxVisibility
        {
            get { return mPickBoxVisibility; }
            set { mPickBoxVisibility = value; }
        }
        /// <summary>
        /// Defines when the cross axis of cursor will be visible or not.
        /// </summary>
        [GlobalizedCategory("Cursor")]
        [GlobalizedDisplayName("AxisVisibility")]
        [GlobalizedDescription("Controls the visibility of cross axis during select actions.")]
        public vdRenderGlobalProperties.AxisVisibilityFlag AxisVisibility
        {
            get { return mAxisVisibility; }
            set { mAxisVisibility = value; }
        }
        #region vdRenderGlobalProperties.SelectionText property
        /// <summary>
        /// Sets/Gets the draw method for Highlighted text entity.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SelectionText")]
        [GlobalizedDescription("Get/Set the way that text are selected.")]
        public vdRenderGlobalProperties.SelectionTextFlags SelectionText
        {
            get { return mSelectionText; }
            set { mSelectionText = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.SmoothAngle property
        /// <summary>
        /// Sets/Gets the angle below which the lighting of the polyface entities has to do between faces. Default value is 0, which means that all faces has no smoothness. Values above 90 are returned as 90.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SmoothAngle")]
        [GlobalizedDescription("Controls the lighting smoothness of polyfaces.")]
        [ScriptSerialize(0)]
        public double SmoothAngle
        {
            // Capped at 90 on read only. Negative values come back as they were stored.
            get { return Math.Min(90, mSmoothAngle); }
            set { mSmoothAngle = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.SelectionPreview property
        /// <summary>
        /// Sets/Gets the hilight preview method of entities that are over the mouse position. Default value is ON_HIDE_SOLID_REGIONS.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SelectionPreview")]
        [GlobalizedDescription("Get/Set the hilight preview method of entities that are over the mouse position.")]
        public vdRenderGlobalProperties.SelectionPreviewFlags SelectionPreview
        {
            get
            {
                // The DEFAULT bit is stripped on read, so callers never see it. Only the stored
                // field keeps it.
                if ((this.mSelectionPreview & SelectionPreviewFlags.DEFAULT) != 0)
                    return this.mSelectionPreview ^ SelectionPreviewFlags.DEFAULT;
                // The stored value can still carry DEFAULT, and CopyFrom copies that raw value.
                return this.mSelectionPreview;
            }
            set { mSelectionPreview = value; }
        }
        #endregion

        #region vdRenderGlobalProperties.GripSelectionHighlight property
        /// <summary>
        /// Sets/Gets the method of HighLighting for object grips
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("GripSelectionHighlight")]
        [GlobalizedDescription("Controls the HightLight of grip moved entities.")]
        public vdRenderGlobalProperties.GripSelectionHighlightFlags GripSelectionHighlight
        {
            // Static, so the grip highlight mode is shared by all instances.
            get { return mGripSelectionHighlight; }
            set { mGripSelectionHighlight = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.MeterProgress property
        /// <summary>
        /// Sets/Gets the progress meter class used to all render related actions.
        /// </summary>
        [Browsable(false)]
        public ProgressMeter MeterProgress
        {
            get { return mProgressMeter; }
            set { mProgressMeter = value; }
        }
        #endregion

        #region vdRenderGlobalProperties.StrechText property
        /// <summary>
        /// Sets/Gets if point and text entities will be streched when the selected WorldToView matrix has different x,y scales. Default value is true.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("StrechText")]
        [GlobalizedDescription("Specifies if vdPoint ,vdText and vdMtext entities will be streched when the selected WorldToView matrix has different x,y scales.")]
        public bool StrechText
        {
            get { return mStrechText; }
            set { mStrechText = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.EdgePenWidth property
        /// <summary>
        /// 3D shaded-on mode's edge line width
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("EdgePenWidth")]
        [GlobalizedDescription("Specifies the pen width in inches of edges when renderMode is ShadeOn or Hide.")]
        public float EdgePenWidth
        {
            // Reads and writes the static FixedShadeOnPenWidth, so the value is shared by every
            // instance.
            get { return FixedShadeOnPenWidth; }
            set { FixedShadeOnPenWidth = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.ActionProperties property
        /// <summary>
        /// Controls some BaseAction operations. see the vdRenderGlobalProperties.ActionFlags enumeration for different options
        /// </summary>
        [GlobalizedCategory("Cursor")]
        [GlobalizedDisplayName("ActionProperties")]
        [GlobalizedDescription("Controls some of BaseAction operations.")]
        public vdRenderGlobalProperties.ActionFlags ActionProperties
        {
            // Static, so action flags are shared by all instances.
            get { return mActionProperties; }
            set { mActionProperties = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.lineDrawQualityMode property
        /// <summary>
        /// Gets or sets the quality of the line rendering
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LineDrawQualityMode")]
        [GlobalizedDescription("Specifies the Line Draw quality.")]
        public vdRender.RenderingQualityMode LineDrawQualityMode
        {
            // Static, unlike RenderingQuality, which is kept per instance.
            get { return mLineDrawQualityMode; }
            set { mLineDrawQualityMode = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.TimerBreakForDraw property
        /// <summary>
        /// Minimum time elapsed in milliseconds for breaking the draw.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("TimerBreakForDraw")]
        [GlobalizedDescription("Get/Set minimum time elapsed for breaking the draw in milliseconds.")]
        public int TimerBreakForDraw
        {
            get { return mTimerBreakForDraw; }
            // Clamped on write to between 0 and 300 ms. For example, 1000 is stored as 300.
            set { vdRenderGlobalProperties.mTimerBreakForDraw = Math.Max(Math.Min(value, 300), 0); }
        }
        #endregion
        #region vdRenderGlobalProperties.SelectingWindowColor propery
        /// <summary>
        /// Gets or Sets the solid transparency color for window selecting.
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("SelectingWindowColor")]
        [GlobalizedDescription("Get/Set Solid Transparency color for window selecting.")]
        public System.Drawing.Color SelectingWindowColor
        {
            get { return mSelectingWindowColor; }
            set { mSelectingWindowColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.SelectingCrossColor propery
        /// <summary>
        /// Gets or Sets the solid transparency color for crossing window selecting.
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("SelectingCrossColor")]
        [GlobalizedDescription("Get/Set Solid Transparency color for crossing window selecting.")]
        public System.Drawing.Color SelectingCrossColor
        {
            get { return mSelectingCrossColor; }
            set { mSelectingCrossColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.CurveResolution property
        /// <summary>
        /// Sets/Gets the curve resolution. Values are kept between 1 and 20000.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("CurveResolution")]
        [GlobalizedDescription("Get/Set the curve resolution of the render object.")]
        public int CurveResolution
        {
            get { return mCurveResolution; }
            // Clamped on write to between 1 and 20000. For example, 0 is stored as 1 and 50000 as
            // 20000.
            set { mCurveResolution = Math.Min(Math.Max(value, 1), 20000); }
        }
        #endregion
        #region vdRenderGlobalProperties.CursorAxisColor propery
        /// <summary>
        /// Gets or Sets the color used to draw the mouse crosshair
        /// </summary>
        [NeedRefresh]
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("CursorAxisColor")]
        [GlobalizedDescription("Get/Set the color used for the draw of the mouse crosshair.")]
        [ScriptSerialize]
        public System.Drawing.Color CursorAxisColor
        {
            get { return mCursorAxisColor; }
            set { mCursorAxisColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.GridColor propery
        /// <summary>
        /// Gets or Sets the color used to draw the grid
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("GridColor")]
        [GlobalizedDescription("Get/Set the color used to draw the grid.")]
        [ScriptSerialize]
        public System.Drawing.Color GridColor
        {
            get { return mGridColor; }
            set { mGridColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.SplitColor propery
        /// <summary>
        /// Gets or Sets the color used to draw the Viewport split lines inside split layouts.
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("SplitColor")]
        [GlobalizedDescription("Get/Set the color used to draw the split lines inside split layouts.")]
        public System.Drawing.Color SplitColor
        {
            get { return mSplitColor; }
            set { mSplitColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.SplitHighLightColor propery
        /// <summary>
        /// Gets or Sets the color used to draw the highlighted viewport while in a split layout
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("SplitHighLightColor")]
        [GlobalizedDescription("Get/Set the highLight color for the active viewport inside a split layout.")]
        public System.Drawing.Color SplitHighLightColor
        {
            get { return mSplitHighLightColor; }
            set { mSplitHighLightColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.CursorPickColor propery
        /// <summary>
        /// Gets or Sets the color used to draw the mouse pick rectangle
        /// </summary>
        [NeedRefresh]
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("CursorPickColor")]
        [GlobalizedDescription("Get/Set the color used to draw the mouse rectangle.")]
        [ScriptSerialize]
        public System.Drawing.Color CursorPickColor
        {
            get { return mCursorPickColor; }
            set { mCursorPickColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.ReferenceCrossColor propery
        /// <summary>
        /// Gets or Sets the color used to draw the reference cross when the reference flag is set
        /// </summary>
        [NeedRefresh]
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("ReferenceCrossColor")]
        [GlobalizedDescription("Get/Set The color used for the reference mouse crosshair.")]
        public System.Drawing.Color ReferenceCrossColor
        {
            get { return mReferenceCrossColor; }
            set { mReferenceCrossColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.RubberBandColor propery
        /// <summary>
        /// Gets or Sets the color used to draw the rubberband while preselecting an object
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("RubberBandColor")]
        [GlobalizedDescription("Get/Set the color of the rubber line in mouse actions.")]
        public System.Drawing.Color RubberBandColor
        {
            get { return mRubberBandColor; }
            set { mRubberBandColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.GripColor propery
        /// <summary>
        /// Gets or Sets the grip color of the render.
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("GripColor")]
        [GlobalizedDescription("Get/Set the grip color of the render.")]
        public System.Drawing.Color GripColor
        {
            get { return mGripColor; }
            set { mGripColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.GripRotationColor propery
        /// <summary>
        /// Gets or Sets the grip color for rotation of the render.
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("GripRotationColor")]
        [GlobalizedDescription("Get/Set the grip color for rotation of the render.")]
        public System.Drawing.Color GripRotationColor
        {
            get { return mGripRotationColor; }
            set { mGripRotationColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.GroupGripColor propery
        /// <summary>
        /// Gets or Sets the grip color of the groups.
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("GroupGripColor")]
        [GlobalizedDescription("Get/Set the grip color of the groups.")]
        public System.Drawing.Color GroupGripColor
        {
            get { return mGroupGripColor; }
            set { mGroupGripColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.OsnapColor propery
        /// <summary>
        /// Gets or Sets the osnap color of the render.
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("OsnapColor")]
        [GlobalizedDescription("Get/Set the osnap color of the render.")]
        public System.Drawing.Color OsnapColor
        {
            get { return mOsnapColor; }
            set { mOsnapColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.UserDynamicRotColor property
        /// <summary>
        /// Sets/Gets the Action User Dynamic Rotation circle color.
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("UserDynamicRotColor")]
        [GlobalizedDescription("Get/Set the Action User Dynamic Rotation circle color.")]
        public Color UserDynamicRotColor
        {
            get { return mUserDynamicRotColor; }
            set { mUserDynamicRotColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.SelectionPreviewColor propery
        /// <summary>
        /// Gets or Sets the hilight preview color of entities that are over the mouse position.
        /// </summary>
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("SelectionPreviewColor")]
        [GlobalizedDescription("Get/Set the highlight preview color of entities that are over the mouse position.")]
        public System.Drawing.Color SelectionPreviewColor
        {
            get { return mSelectionPreviewColor; }
            set { mSelectionPreviewColor = value; }
        }
        #endregion

        #region vdRenderGlobalProperties.EdgeColor property
        /// <summary>
        /// Sets/Gets the display color for edges of all faces
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Colors")]
        [GlobalizedDisplayName("EdgeColor")]
        [GlobalizedDescription("Get/Set the display color for edges of all faces.")]
        [ScriptSerialize()]
        public Color EdgeColor
        {
            get { return mEdgeColor; }
            set { mEdgeColor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.ShowHidenEdges property
        /// <summary>
        /// Sets/Gets a boolean value representing if the edges of the 3dFace object will be shown.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ShowHidenEdges")]
        [GlobalizedDescription("Get/Set a boolean value representing if the edges of the 3dFace object will be shown.")]
        public bool ShowHidenEdges
        {
            get { return this.mShowHidenEdges; }
            set { mShowHidenEdges = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.CSAxisSize property
        /// <summary>
        /// Sets/Gets the Coordinate Axis length in pixels.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("CSAxisSize")]
        [GlobalizedDescription("Get/Set the Coordinate Axis length in pixels.")]
        public int CSAxisSize
        {
            get { return mCSAxisSize; }
            // Raw pixel value. CSAxisSizeScaled applies the screen scaling.
            set { mCSAxisSize = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.CSAxisWidth property
        /// <summary>
        /// Sets/Gets the Coordinate Axis width in pixels.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("CSAxisWidth")]
        [GlobalizedDescription("Get/Set the Coordinate Axis width in pixels.")]
        public int CSAxisWidth
        {
            get { return mCSAxisWidth; }
            // Raw pixel value. CSAxisWidthScaled applies the screen scaling.
            set { mCSAxisWidth = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.GripSize property
        /// <summary>
        /// Sets/Gets the grip size in pixels used in render.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("GripSize")]
        [GlobalizedDescription("Get/Set the grip size in pixels used in render.")]
        public int GripSize
        {
            get { return mGripSize; }
            // Raw pixel value. GripSizeScaled applies the screen scaling.
            set { mGripSize = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.OsnapSize property
        /// <summary>
        /// Sets/Gets the osnap size in pixels used in render.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("OsnapSize")]
        [GlobalizedDescription("Get/Set the osnap size in pixels used in render.")]
        public int OsnapSize
        {
            get { return mOsnapSize; }
            // Raw pixel value. OsnapSizeScaled applies the screen scaling.
            set { mOsnapSize = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.PickSize property
        /// <summary>
        /// Sets/Gets the mouse rectangle size in pixels.
        /// </summary>
        [NeedRefresh]
        [GlobalizedCategory("Cursor")]
        [GlobalizedDisplayName("PickSize")]
        [GlobalizedDescription("Get/Set the mouse rectangle size in pixels.")]
        public int PickSize
        {
            get { return mPickSize; }
            // Raw pixel value. PickSizeScaled applies the screen scaling.
            set { mPickSize = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.AxisSize property
        /// <summary>
        /// Sets/Gets the mouse crosshair size in pixels.
        /// </summary>
        [NeedRefresh]
        [GlobalizedCategory("Cursor")]
        [GlobalizedDisplayName("AxisSize")]
        [GlobalizedDescription("Get/Set the mouse crosshair size in pixels.")]
        [ScriptSerialize]
        public int AxisSize
        {
            get { return mAxisSize; }
            // Raw pixel value. AxisSizeScaled applies the screen scaling.
            set { mAxisSize = value; }
        }
        #endregion
        /// <summary>
        /// Reference crosshair size in pixels. CrossSizeScaled applies the screen scaling.
        /// </summary>
        [NeedRefresh]
        [GlobalizedCategory("Cursor")]
        [GlobalizedDisplayName("CrossSize")]
        [GlobalizedDescription("Get/Set the reference mouse crosshair in pixels.")]
        public int CrossSize
        {
            get { return mCrossSize; }
            // Raw pixel value. CrossSizeScaled applies the screen scaling.
            set { mCrossSize = value; }
        }
        #region vdRenderGlobalProperties.ShowCursor property
        /// <summary>
        /// Sets/Gets if mouse crosshair will be displayed.
        /// </summary>
        [GlobalizedCategory("Cursor")]
        [GlobalizedDisplayName("ShowCursor")]
        [GlobalizedDescription("Get/Set a boolean value representing if the mouse crosshair is visible or not.")]
        [Browsable(true)]
        public bool ShowCursor
        {
            get { return mShowCursor; }
            set { mShowCursor = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.PickAdd property
        /// <summary>
        /// Sets/Gets if the selection will replace the current selection set or add objects to it.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("PickAdd")]
        [GlobalizedDescription("Get/Set a boolean value representing whether a user  selection action replace the current selection set or add to it.")]
        public bool PickAdd
        {
            get { return mPickAdd; }
            set { mPickAdd = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.SelectActionKey property
        /// <summary>
        /// Sets/Gets the key used with mouse-down to add or remove items from the selection set while a selection action happens.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SelectActionKey")]
        [GlobalizedDescription("Get/Set a key value used in combination with mouse-down to add or remove selected item(s) from a selection.")]
        [Editor(typeof(vdShortcutKeysEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public System.Windows.Forms.Keys SelectActionKey
        {
            get { return mSelectActionKey; }
            set { mSelectActionKey = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.MaxBmpMemorySize property
        /// <summary>
        /// Sets/Gets the maximun size in byte for an image to be split for drawing
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("MaxBmpMemorySize")]
        [GlobalizedDescription("Get/Set Maximun memory in bytes to be used for images.")]
        public int MaxBmpMemorySize
        {
            get { return vdRenderGlobalProperties.mMaxBmpMemorySize; }
            // Static, so changing it changes the reduction for all images. On 64-bit its default
            // of 0 disables reduction.
            set { vdRenderGlobalProperties.mMaxBmpMemorySize = value; }
        }
        #endregion
        /// <summary>
        /// Compute the required reduce rate of an image to fit to the real draw size.
        /// </summary>
        public System.Drawing.Size GetImageReduceSize(System.Drawing.Size size, int bits_per_pixel)
        {
            // Uses the shared MaxBmpMemorySize as the byte budget.
            return ReduceSize(size.Width, size.Height, this.MaxBmpMemorySize, bits_per_pixel);
        }
        /// <summary>
        /// Calculates the scale that is needed to divide the source bitmap in order to fit in memory.
        /// </summary>
        /// <param name="width">Width of the source bitmap</param>
        /// <param name="height">Height of the source bitmap</param>
        /// <param name="_maxbitmapsize">Maximun byte array size for the image.</param>
        /// <param name="bits_per_pixel">Source bitmap bits per pixel if it cannot be defined from Image type</param>
        internal static int ReduceScale(int width, int height, int _maxbitmapsize, int bits_per_pixel)
        {
            // The sign of the limit is ignored, so -X behaves like X.
            int maxbitmapsize = System.Math.Abs(_maxbitmapsize);
            // Limits at or below mMinBmpMemorySize (65535), and empty or negative dimensions,
            // always give scale 1.
            if (maxbitmapsize <= vdRenderGlobalProperties.mMinBmpMemorySize || (width<=0 || height <=0)) return 1;
            double _width = width;
            double _height = height;
            int scale = 1;
            int bpp = bits_per_pixel;
            // A non-positive bits-per-pixel value is treated as 32 bpp.
            if (bpp <= 0) bpp = 32;
            // Integer division gives whole bytes per pixel. Below 8 bpp this is 0, the loop test
            // is 0, and the scale stays 1. At 24 bpp it gives 3.
            int _bpp = bpp / 8;
            // Grows the divisor by one until the reduced image fits. For example, 8000x6000 at 32
            // bpp: scale 1 needs 192,000,000 bytes against a limit of 67,108,863, so it moves on.
            // Scale 2 needs 4000*3000*4 = 48,000,000, which fits, so the result is 2.
            while (((_width / scale) * (_height / scale) * _bpp) > maxbitmapsize)
            {
                scale = scale + 1;
            }
            return scale;
        }
        /// <summary>
        /// Calculates the real-size that the source bitmap will be reduced in order to fit in memory.
        /// </summary>
        /// <param name="width">Width of the source bitmap</param>
        /// <param name="height">Height of the source bitmap</param>
        /// <param name="maxbitmapsize">Maximun byte array size for the image.</param>
        /// <param name="bits_per_pixel">Source bitmap bits per pixel if it cannot be defined from Image type</param>
        internal static System.Drawing.Size ReduceSize(int width, int height, int maxbitmapsize, int bits_per_pixel)
        {
            int scale = ReduceScale(width, height, maxbitmapsize, bits_per_pixel);
            // Integer division. For example, 8000x6000 at scale 2 gives 4000x3000. An odd size
            // loses its remainder, so 8001 becomes 4000.
            return new System.Drawing.Size(width / scale, height / scale);
        }
        #region vdRenderGlobalProperties.SceneRotationSpeed Property
        /// <summary>
        /// Gets or sets the 3D View Rotation Speed
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SceneRotationSpeed")]
        [GlobalizedDescription("Get/Set the speed for the Dynamic 3D view rotate command action.")]
        public double SceneRotationSpeed
        {
            // Static, so the rotation speed is shared by all instances.
            get { return mSceneRotationSpeed; }
            set { mSceneRotationSpeed = value; }
        }
        #endregion

        #region vdRenderGlobalProperties.SceneRotationProps Property
        /// <summary>
        /// Gets or sets the 3D View Rotation Properties.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SceneRotationProps")]
        [GlobalizedDescription("Properties for the 3D view rotation action.")]
        public vdRenderGlobalProperties.SceneRotationPropsEnum SceneRotationProps
        {
            get { return mSceneRotationProps; }
            set { mSceneRotationProps = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.EnableMiddleGripForPolylines Property
        /// <summary>
        /// Enables Middle Grip for polylines. Default value is false
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("EnableMiddleGripForPolylines")]
        [GlobalizedDescription("Get/Set a static boolean value that represents if grips will be shown in the middle of the straight (bulge = 0.0) segments of a polyline.")]
        public bool EnableMiddleGripForPolylines
        {
            get { return mEnableMiddleGripForPolylines; }
            // Static, so this setting is shared by all instances.
            set { mEnableMiddleGripForPolylines = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.EnableMiddleGripForLines Property
        /// <summary>
        /// Gets or Sets if a grip is shown in the middle of line segments. Default value is false
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("EnableMiddleGripForLines")]
        [GlobalizedDescription("Get/Set a static boolean value that represents if grips will be shown in the middle of the line segment.")]
        public bool EnableMiddleGripForLines
        {
            get { return mEnableMiddleGripForLines; }
            // Static, so this setting is shared by all instances.
            set { mEnableMiddleGripForLines = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.ShowGripsOnActions Property
        /// <summary>
        /// Gets or Sets the entity grips shown while another action active.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ShowGripsOnActions")]
        [GlobalizedDescription("Get/Set a static boolean value that represents if the already activated grips will be shown while an action is active.")]
        public bool ShowGripsOnActions
        {
            get { return mShowGripsOnActions; }
            // Static, so this setting is shared by all instances.
            set { mShowGripsOnActions = value; }
        }
        #endregion








        #region OpenGL, Control and Serialize functions
        #region OpenGLDoubleBuffered property
        /// <summary>
        /// Static, so this setting is shared by all instances.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("OpenGLDoubleBuffered")]
        [GlobalizedDescription("Get/Set a static boolean value that represents if OpenGL and MiviTro Lists are both kept.")]
        public bool OpenGLDoubleBuffered
        {
            get { return mOpenGLDoubleBuffered; }
            set { mOpenGLDoubleBuffered = value; }
        }
        #endregion
        #region OpenglUseFontOutLines property
        /// <summary>
        /// Static, so this setting is shared by all instances.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("OpenglUseFontOutLines")]
        [GlobalizedDescription("Defines how fonts are drawn with opengl.")]
        public OpenGLUseFontOutLinesFlag OpenglUseFontOutLines
        {
            get { return mOpenglUseFontOutLines; }
            set { mOpenglUseFontOutLines = value; }
        }
        #endregion
        #region OpenGLUseWireEdgeLists property
        /// <summary>
        /// Kept for compatibility only. It always reads false and ignores writes.
        /// </summary>
        [ObsoleteAttribute("This method is no longer in use.")]
        [Browsable(false)]
        public bool OpenGLUseWireEdgeLists
        {
            get { return false; }
            set { }
        }
        #endregion
        #region Wire2dUseFontOutLines property
        /// <summary>
        /// Static, so this setting is shared by all instances.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Wire2dUseFontOutLines")]
        [GlobalizedDescription("Defines how fonts are drawn with wire2d render mode.")]
        public Wire2dUseFontOutLinesFlag Wire2dUseFontOutLines
        {
            get { return mWire2dUseFontOutLines; }
            set { mWire2dUseFontOutLines = value; }
        }
        #endregion


        #region UseControlWindow Property
        /// <summary>
        /// This method is no longer in use.
        /// </summary>
        [Browsable(false)]
        [ObsoleteAttribute("This method is no longer in use.")]
        public bool UseControlWindow
        {
            get
            {
                return false;
            }
            set { }
        }
        #endregion
        #region UseGLDIBBitmap property
        /// <summary>
        /// This method is no longer in use.
        /// </summary>
        [Browsable(false)]
        [ObsoleteAttribute("This method is no longer in use.")]
        public bool UseGLDIBBitmap
        {
            get { return false; }
            set { }
        }
        #endregion
        #region ActionHighLightQuality
        /// <summary>
        /// This method is no longer in use.
        /// </summary>
        [Browsable(false)]
        [ObsoleteAttribute("This method is no longer in use.")]
        public vdRender.RenderingQualityMode ActionHighLightQuality
        {
            get
            {
                return vdRender.RenderingQualityMode.HighSpeed;
            }
            set
            {
            }
        }
        #endregion

        #region Enable3dLineTypes
        /// <summary>
        /// This method is no longer in use.
        /// </summary>
        [Browsable(false)]
        [ObsoleteAttribute("This method is no longer in use.")]
        public bool Enable3dLineTypes
        {
            set { }
            get { return true; }
        }
        #endregion
        #region TransparencyMethod
        /// <summary>
        /// This method is no longer in use.
        /// </summary>
        [Browsable(false)]
        [ObsoleteAttribute("This method is no longer in use.")]
        public TransparentMethod TransparencyMethod
        {
            get { return TransparentMethod.DepthMask; }
            set
            {
            }
        }
        #endregion
        #region MappedImageBoundWidth
        /// <summary>
        /// This method is no longer effective.
        /// </summary>
        [Browsable(false)]
        [ObsoleteAttribute("This method is no longer in used.")]
        public int MappedImageBoundWidth
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }
        #endregion
        #region CreateFormsPreviewRender
        /// <summary>
        /// Creates a render for forms preview images.
        /// </summary>
        public static vdRender CreateFormsPreviewRender()
        {
            // Builds a GDI+ render with no target passed in.
            return new GDIPlusRender(null);
        }
        #endregion


        #region vdRenderGlobalProperties.OpenglCoordCorrectionLimit property
        /// <summary>
        /// Sets/Gets the value over which the coordinate limit is applied.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("OpenglCoordCorrectionLimit")]
        [GlobalizedDescription("Get/Set a static boolean value that defines the limit over which the coordinate correction is applied.")]
        public double OpenglCoordCorrectionLimit
        {
            // The sign is dropped on read, so -300000 behaves like 300000.
            get { return Math.Abs(mOpenglCoordCorrectionLimit); }
            set { mOpenglCoordCorrectionLimit = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.OpenGlAntializing property
        /// <summary>
        /// Sets/Gets the value you specify as the number of samples to take.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("OpenGlAntializing")]
        [GlobalizedDescription("Get/Set a static value that defines the opengl render antialiasing sample number.")]
        public uint OpenGlAntializing
        {
            get { return mOpenGlAntializing; }
            // Static sample count, shared by all instances.
            set { mOpenGlAntializing = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.OpenGlAntializingWidth property
        /// <summary>
        /// Sets/Gets the minimum opengl antialiasing line width in pixels.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("OpenGlAntializingWidth")]
        [GlobalizedDescription("Get/Set a static value that defines the minimum opengl render antialiasing line width in pixels.")]
        public double OpenGlAntializingWidth
        {
            get { return mOpenGlAntializingWidth; }
            // Static minimum line width in pixels, shared by all instances.
            set { mOpenGlAntializingWidth = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.ImageDrawFlag property
        /// <summary>
        /// Static. The default, HideUnReferencedImages, skips images whose reference count is 0.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ImageDrawFlag")]
        [GlobalizedDescription("Specifies properties that control the behaviour of the vdImage draw.")]
        public ImageDrawFlagEnum ImageDrawFlag
        {
            get { return mImageDrawFlag; }
            set { mImageDrawFlag = value; }
        }
        #endregion
        #region vdRenderGlobalProperties.DrawSolidHatchesOnHide property
        /// <summary>
        /// Static, so this setting is shared by all instances.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("DrawSolidHatchesOnHide")]
        [GlobalizedDescription("Specifies how solid fill hatches are draw in Hide render mode.")]
        public bool DrawSolidHatchesOnHide
        {
            get { return mDrawSolidHatchesOnHide; }
            set { mDrawSolidHatchesOnHide = value; }
        }
        #endregion

        #region Reset
        /// <summary>
        /// Sets properties to the Default Value
        /// </summary>
        public void Reset()
        {
            // Screen scale and DPI are refreshed first. OpenGLSupported is also set back to true
            // for the whole process.
            this.Update();
            this.mShowHatches = true;
            this.mShowQuickText = false;

            // Only these instance fields are reset. Colours, sizes and all static settings keep
            // their current values.
            this.mSmoothAngle = 0;
            this.mAttributesMode = AttributesModeEnum.Normal;
            this.mEdgeColor = System.Drawing.Color.Empty;
            this.mShowHidenEdges = false;
            // Assigned directly, so the value skips the 1 to 20000 clamp in CurveResolution. 500
            // is inside that range anyway.
            this.mCurveResolution = 500;
            this.mSectionClipCoverFacesEquality = default_mSectionClipCoverFacesEquality;
        }
        #endregion
        #region Update
        /// <summary>
        /// Updated the Pixel Stuffs
        /// </summary>
        public void Update()
        {
            // Sets the shared OpenGL-supported flag back to true before the screen metrics are
            // read again.
            vdRenderGlobalProperties.OpenGLSupported = true;
            // Off Windows this does nothing, so the previous scale and DPI stay.
            vdRenderGlobalProperties.UpdateScreenScale();
        }
        #endregion
        #region Valid Pixel Formats
        /// <summary>
        /// Returns the available PixelFormats by the rendering device
        /// </summary>
        [Browsable(false)]
        public static int[] ValidPixelFormats
        {
            // Returns the control DC's format array itself, not a copy.
            get { return ControlDC.piFormats;}
        }
        /// <summary>
        /// Returns the active PixelFormat of the rendering device
        /// </summary>
        public static MiviTro.Render.OpenGL.OpenGLImports.PIXELFORMATDESCRIPTOR ActivePixelFormat
        {
            get
            {
                // Asks the shared control DC for its current pixel format on every read.
                return ControlDC.ctrlDC.DescribePixelFormat();
            }
        }
        #endregion
        #region EnsureOpenGLContext
        /// <summary>
        /// Reset OpenGDL Device. Again default pixel format is defined
        /// </summary>
        public virtual void ResetOpenGLContext()
        {
            // Acts on the one shared control DC, so every user of it is affected.
            ControlDC.ctrlDC.Reset();
        }
        /// <summary>
        /// Creates OpenGLContext. If the operation is successful returns true; otherwise, false.
        /// </summary>
        /// <returns></returns>
        public bool EnsureOpenGLContext()
        {
            // Creating the context may clear OpenGLSupported. That flag is read straight after as
            // the result.
            ControlDC.ctrlDC.EnsureOpenGLContext();
            bool bretVal = vdRenderGlobalProperties.OpenGLSupported;
            // The flag is set back to true after being read, so a later call reports its own
            // outcome rather than this one's.
            vdRenderGlobalProperties.OpenGLSupported = true;
            return bretVal;
        }
        #endregion
        #region vdRenderGlobalProperties.OpenGLContext Property
        /// <summary>
        /// OpenGLContext
        /// </summary>
        [Browsable(false)]
        public IopenglControl OpenGLContext { get { return ControlDC.ctrlDC; } }
        #endregion

        /// <summary>
        /// Only ShowHatches and ShowQuickText are written. DeSerialize accepts the same two field
        /// names.
        /// </summary>
        public void Serialize(Serializer serializer)
        {
            serializer.Serialize(this.mShowHatches, "ShowHatches");
            serializer.Serialize(this.mShowQuickText, "ShowQuickText");
        }
        /// <summary>
        /// Returns false for any other field name so the caller can handle it. A value that is not
        /// a bool throws InvalidCastException on the cast.
        /// </summary>
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "ShowHatches")
                this.mShowHatches = (bool)value;
            else if (fieldname == "ShowQuickText")
                this.mShowQuickText = (bool)value;
            else
                return false;
            // True means the field was consumed.
            return true;
        }
        #endregion
        #region
        /// <summary>
        /// OFF is 0, so with the Flags attribute it also shows as "no flags set".
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [System.FlagsAttribute]
        [ComVisible(true)]
        public enum GripSelectionHighlightFlags
        {
            OFF = 0,
            ON = 1
        }
        /// <summary>
        /// On and Off are separate bits. A value with both bits or neither bit is not named.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum Wire2dSectionClipFlag
        {
            /// <summary>
            /// Section Clips will be used. Default value
            /// </summary>
            On = 0x1,
            /// <summary>
            /// Section clips will be ignored.
            /// </summary>
            Off = 0x2
        }
        /// <summary>
        /// Used only by the obsolete TransparencyMethod property, which always reports DepthMask.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum TransparentMethod
        {
            CullFace = 0,
            DepthMask = 1
        }
        /// <summary>
        /// TextBox is the default for SelectionText.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum SelectionTextFlags
        {
            /// <summary>
            /// Is defined by a rectangle around it
            /// </summary>
            TextBox = 0x1,
            OutLine = 0x2
        }
        /// <summary>
        /// DEFAULT (0x8) is removed on read by the SelectionPreview getter. The combined names are
        /// just unions of the single bits.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [System.FlagsAttribute]
        [ComVisible(true)]
        public enum SelectionPreviewFlags
        {
            /// <summary>
            /// Entities are not visible when 'MouseHover' event occurs
            /// </summary>
            OFF = 0x0,
            /// <summary>
            /// Entities are visible when 'MouseHover' event occurs
            /// </summary>
            ON = 0x1,
            /// <summary>
            /// Solid regions are not visible when 'MouseHover' event occurs
            /// </summary>
            HIDE_SOLID_REGIONS = 0x2,
            /// <summary>
            /// ON + HIDE_SOLID_REGIONS
            /// </summary>
            ON_HIDE_SOLID_REGIONS = ON | HIDE_SOLID_REGIONS,
            /// <summary>
            /// Highlight is not used
            /// </summary>
            HIGHLIGHT_OFF = 0x4,
            /// <summary>
            /// ON + HIGHLIGHT_OFF
            /// </summary>
            ON_HIGHLIGHT_OFF = ON | HIGHLIGHT_OFF,
            /// <summary>
            /// ON + HIDE_SOLID_REGIONS + HIGHLIGHT_OFF
            /// </summary>
            ON_HIDE_SOLID_REGIONS_HIGHLIGHT_OFF = ON | HIDE_SOLID_REGIONS | HIGHLIGHT_OFF,
            /// <summary>
            /// Default Selection Preview
            /// </summary>
            DEFAULT = 0x8,
            /// <summary>
            /// Mouse hovers over entites highlight lines are XOR with each others.
            /// </summary>
            USE_XOR=0x10,
            /// <summary>
            /// Selection will be highlighted when selection cycle finished.
            /// </summary>
            HIGHLIGHT_ONLY_WHEN_FINISHED = 0x20
        }
        /// <summary>
        /// These are plain values from 0 to 3, not independent bits. DashedHidden (0x3) equals
        /// OutLine | AutoDetect numerically.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum EdgeEffectFlag
        {
            /// <summary>
            /// Visible edges are visible face edges.
            /// </summary>
            UserDefine = 0,
            /// <summary>
            /// Display edges of all visible faces, creating an outline.
            /// </summary>
            OutLine = 0x1,
            /// <summary>
            /// Display edges of all faces according to visibility.
            /// </summary>
            AutoDetect=0x2,
            /// <summary>
            /// Display map edges of all visible faces as dashed.
            /// </summary>
            DashedHidden = 0x3
        }
        /// <summary>
        /// ParallelFill toggles only SolidFill2d. All is the union of the four bits, 0xF.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [System.FlagsAttribute]
        [ComVisible(true)]
        public enum ParallelFor_Flags
        {
            /// <summary>
            /// CPU Parallel for is not used at all.
            /// </summary>
            None=0,
            /// <summary>
            /// CPU Parallel for is used for Solid Fill to make hatches draw faster.
            /// </summary>
            SolidFill2d = 0x1,
            /// <summary>
            /// CPU Parallel for is used for vdPolyface selection actions.
            /// </summary>
            PolyfaceSelection = 0x2,
            /// <summary>
            /// CPU Parallel for is used for vdPoint selection actions.
            /// </summary>
            PointCloudSelection = 0x4,
            /// <summary>
            /// CPU Parallel for is used for combining multiple vdPolyface entities.
            /// </summary>
            PolyfaceCombineOperations = 0x8,
            /// <summary>
            /// default value. All avaliable uses will be get advantage of CPU Parallel for.
            /// </summary>
            All = SolidFill2d | PolyfaceSelection | PointCloudSelection | PolyfaceCombineOperations
        }
        /// <summary>
        /// Independent bits that may be combined. Default (0) means none are set.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [System.FlagsAttribute]
        [ComVisible(true)]
        public enum OpenGLUseFontOutLinesFlag
        {
            /// <summary>
            /// Default operation
            /// </summary>
            Default = 0x0,
            /// <summary>
            /// SHX fonts are not created with Opengl lists
            /// </summary>
            ExcludeSHXFromLists=0x1,
            /// <summary>
            /// After windows vista TTFs are also can be drawn with native opengl lists
            /// </summary>
            UseNativeTTFLists=0x2,
            /// <summary>
            /// fonts create with thickness property ignoring the thickness
            /// </summary>
            IgnoreThickness=0x4,
            /// <summary>
            /// disables the lighting while drawing the fonts
            /// </summary>
            DisableLighting=0x8
        }
        /// <summary>
        /// Value 0x1 is unused, so bits start at 0x2.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [System.FlagsAttribute]
        [ComVisible(true)]
        public enum Wire2dUseFontOutLinesFlag
        {
            /// <summary>
            /// SHX font rendering calculated according to world to view matrix. TTf fonts are drawn as raster images.
            /// </summary>
            Default = 0x0,
            /// <summary>
            /// Both TTF and SHX fonts are drawn as vector fonts
            /// </summary>
            UseNativeTTFLists = 0x2,
            /// <summary>
            /// Use API in order to draw TTF fonts. May decrease the print quality CAUTION: This flag is ignored if font height is less than 5
            /// </summary>
            UseAPIWithScaleText = 0x4
        }
        /// <summary>
        /// HideUnReferencedImages is the static default in mImageDrawFlag.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [System.FlagsAttribute]
        [ComVisible(true)]
        public enum ImageDrawFlagEnum
        {
            /// <summary>
            /// vdImages are drawn independently of their image reference counts.
            /// </summary>
            Default = 0x0,
            /// <summary>
            /// vdImages are not drawn if the image reference counts of the images are 0.
            /// </summary>
            HideUnReferencedImages = 0x1
        }
        /// <summary>
        /// Default 0xe equals MultiViewDraw (0x6) | Support3D (0x8), and MultiViewDraw already
        /// includes MultiView (0x2).
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [System.FlagsAttribute]
        [ComVisible(true)]
        public enum ActionFlags
        {
            /// <summary>
            /// Empty options
            /// </summary>
            None = 0x0,
            /// <summary>
            /// MultiViewDraw | Support3D
            /// </summary>
            Default = 0xe,
            /// <summary>
            /// Bit 0x1 is outside Default.
            /// </summary>
            HideOnMouseLeave = 0x1,
            MultiView = 0x2,
            /// <summary>
            /// 0x6 includes the MultiView bit 0x2, so setting MultiViewDraw also sets MultiView.
            /// </summary>
            MultiViewDraw = 0x6,
            /// <summary>
            /// Allows user to rotate the Camera3d for Camera3d=true
            /// </summary>
            Support3D = 0x8,
            /// <summary>
            /// Bit 0x10 is outside Default.
            /// </summary>
            VisisbleOnGotFocus = 0x10,
            /// <summary>
            /// Bit 0x20 is outside Default.
            /// </summary>
            GlobalDefault = 0x20
        }
        /// <summary>
        /// PanUserFlag starts at None.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum PanUserFlags
        {
            /// <summary>
            /// This is the default value for only MiviTro BaseView draw UserDraw event Default begining from VGA
            /// </summary>
            None = 0x0,
            /// <summary>
            /// Not the default. PanUserFlag starts at None.
            /// </summary>
            ScrollDC = 0x1
        }
        /// <summary>
        /// Auto and Default share the value 0, so they compare equal. Parsing or displaying may
        /// show either name.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum DynamicRotFlags
        {
            /// <summary>
            /// only even there isn't any selected items the rotation is done on a fictive axis which is camera position+ViewTo-ViewRef
            /// done around world origin
            /// </summary>
            Auto = 0x0,
            /// <summary>
            /// only even there isn't any selected items the rotation is done on a fictive axis which is camera position+ViewTo-ViewRef
            /// done around the view center
            /// </summary>
            AroundViewCenter = 0x1,
            /// <summary>
            /// the rotation is done around the 3D point picked under the mouse (or the nearest one)
            /// </summary>
            RelativeToPickedPoint = 0x2,
            /// <summary>
            /// Same as Auto
            /// </summary>
            Default = 0x0
        }
        /// <summary>
        /// AllModes is the static default for OpenGLPolygonOffsetFill.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum OpenGLPolygonOffsetFillFlag
        {
            /// <summary>
            /// Value 0 stands for edge-on only.
            /// </summary>
            EdgeOn = 0x0,
            /// <summary>
            /// Default used by mOpenGLPolygonOffsetFill.
            /// </summary>
            AllModes = 0x1,
        }
        /// <summary>
        /// Ignore_vdImage uses bit 0x2. Bit 0x1 is not named.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [System.FlagsAttribute]
        [ComVisible(true)]
        public enum LightsFilterEnum
        {
            /// <summary>
            /// The default for LightsFilter.
            /// </summary>
            Ignore_None = 0,
            /// <summary>
            /// The only named filter bit.
            /// </summary>
            Ignore_vdImage = 2
        }
        /// <summary>
        /// None is the static default for OpenGLFlags.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [System.FlagsAttribute]
        [ComVisible(true)]
        public enum OpenGLFlagsEnum
        {
            /// <summary>
            /// No OpenGL flag is set.
            /// </summary>
            None = 0x0,
            /// <summary>
            /// OPENGL is being supported but treated as triangles
            /// </summary>
            ConvertQuandsToTriangles = 0x1
        }
        /// <summary>
        /// Normal (1) is the default and the value Reset restores.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum AttributesModeEnum
        {
            /// <summary>
            /// Value 0.
            /// </summary>
            Off = 0,
            /// <summary>
            /// The default.
            /// </summary>
            Normal = 1,
            /// <summary>
            /// Value 2.
            /// </summary>
            On = 2
        }
        /// <summary>
        /// HideOnPointActions (1) is the default.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum PickBoxVisibilityFlag
        {
            /// <summary>
            /// The pick box will be visible always.
            /// </summary>
            ShowOnPointActions = 0,
            /// <summary>
            /// The pick box will be visible always except of points of Action.PointAction Actions.
            /// </summary>
            HideOnPointActions = 1
        }
        /// <summary>
        /// HideOnSelectActions (1) is the default.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum AxisVisibilityFlag
        {
            /// <summary>
            /// The cross axis will be visible always.
            /// </summary>
            ShowOnSelectActions = 0,
            /// <summary>
            /// The cross axis will be visible always except of selection based actions.
            /// </summary>
            HideOnSelectActions = 1
        }
        /// <summary>
        /// The values are not sequential: 0 and 2.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [EditorAttribute(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum SceneRotationPropsEnum
        {
            /// <summary>
            /// The default.
            /// </summary>
            none = 0,
            /// <summary>
            /// Value 2, not 1.
            /// </summary>
            topRestrict = 2
        }
        #endregion
    }
    #endregion
}
