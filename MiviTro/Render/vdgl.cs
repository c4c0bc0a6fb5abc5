// Stand-in for the native "vdgl" OpenGL list and buffer library that the OpenGL renders of the
// engine call. The library is not here and OpenGL can't run here: the engine draws through its
// GDI+ render. Every call reports that nothing was created (zero handles, no lists), so the
// OpenGL code paths the renders test for find no context and step aside.
namespace MiviTro.Render
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>The enums the OpenGL list library works with.</summary>
    public static class vdglTypes
    {
        /// <summary>How the drawn colours mix with the pixels underneath.</summary>
        public enum COLOR_MIX
        {
            None = 0,
            Visible = 1,
            Xor = 2,
        }
        /// <summary>What a selection scan collects.</summary>
        [Flags]
        public enum ScanFlag
        {
            NONE = 0,
            OSNAPS = 1,
            TOOLTIP = 2,
            ALLEDGES = 4,
        }
        [Flags]
        public enum FLAG_ELEMENT
        {
            None = 0,
            CLOSE_LINE = 1,
            CLOSE_FIGURE = 2,
            COMPLEX_POLY = 4,
            EVEN_ODD_FILL = 8,
            FILL_ALWAYS = 16,
            FROM_TRIANGL_STRIP = 32,
            HATCHLINEAR = 64,
            HATCHVIEW = 128,
            NOT_BINDED = 256,
            TEXT_BOUND = 512,
            TEXT_BOUND_FILL = 1024,
            VW2CW = 2048,
            COMPLEX_POLY_GL_SOLID_HATCH = 4096,
        }
        [Flags]
        public enum FLAG_VERTEX
        {
            None = 0,
            BREAK_LINE = 1,
        }
        [Flags]
        public enum MATERIAL_FLAG
        {
            NONE = 0,
            REPEAT = 1,
            TRANSPARENT = 2,
        }
        public enum lockStatus
        {
            None = 0,
            OPENGL = 1,
            VDRAW_VBO = 2,
        }
        public enum PropertyType
        {
            POLYGONMODE = 0,
            DRAWEDGE_MODE = 1,
            ENABLE_TEXTURE = 2,
            HAS_TRANSPARENT = 3,
            TRANSPARENT_ORDER = 4,
            IS_GL_LIST = 5,
            IsEnum = 6,
        }
        public enum PropertyTypeGet
        {
            POLYGONMODE = 0,
            DRAWEDGE_MODE = 1,
            ENABLE_TEXTURE = 2,
            HAS_TRANSPARENT = 3,
            TRANSPARENT_ORDER = 4,
        }
        public enum PropertyValues
        {
            TEXTURE_OFF = 0,
            POLYGON_MODE_LINES = 1,
        }
        [Flags]
        public enum ListStatus
        {
            NONE = 0,
            DPI = 1,
            ALIGNTOVIEW = 2,
            ALIGNTOVIEW__STRECHTEXT = 4,
        }
        public enum FunctionType
        {
            DRAWARRAYS = 0,
            DRAWMESH = 1,
        }
        [Flags]
        public enum drawBufferFlag
        {
            None = 0,
            IsFillOn = 1,
            ForceEnableFill = 2,
            ForceDisableLight = 4,
            ForceDisableTexture = 8,
            ForceEnableTexture = 16,
            ForceDisableColorMaskOnHide = 32,
        }
        /// <summary>How a point drawn while picking fell against the pick area.</summary>
        public enum SelectStatusCode
        {
            Noclip = 0,
            Inside = 1,
            Crossing = 2,
        }
        public enum Colorflag
        {
            None = 0,
            Background = 1,
        }
    }

    /// <summary>A handle of the OpenGL list library (an image, a list).</summary>
    public struct GLHandle
    {
        readonly IntPtr mPtr;
        public GLHandle(IntPtr ptr) { mPtr = ptr; }
        public bool IsNull { get { return mPtr == IntPtr.Zero; } }
        public IntPtr ToIntPtr { get { return mPtr; } }
    }

    /// <summary>A draw buffer of the OpenGL list library, wrapped for managed code.</summary>
    public interface IBufferWrapper
    {
        int VERTEXSIZE { get; }
        int curitem { get; }
        uint bufid { get; set; }
        double[] color { get; set; }
        double width { get; }
        int type { get; }
        vdglTypes.drawBufferFlag drawFlag { get; }
        vdglTypes.Colorflag colorflag { get; }
        int imageflag { get; }
        int enableactiveid { get; }
        uint activeid { get; }
        int containscolors { get; }
        GLHandle curimage { get; }
        IntPtr EdgesPtr { get; }
        double this[int index] { get; }
        IntPtr pointer(int offset);
        void CreateEdgeFlags();
        IBufferWrapper Clone();
        IBufferWrapper Clone(bool asManaged);
        System.Runtime.InteropServices.GCHandle ToHandle();
        void Free();
    }

    /// <summary>The calls of the OpenGL list library (stand-in, see the top of this file).</summary>
    public static class vdgl
    {
        public delegate vdglTypes.SelectStatusCode DrawPixelCrossDelegate(IntPtr context, int x, int y, double z, int size, byte red, byte green, byte blue, byte alpha, int penwidth);
        /// <summary>Draws a pixel cross of a point cloud point (a function of the native library).</summary>
        public static DrawPixelCrossDelegate DrawPixelCross = delegate (IntPtr context, int x, int y, double z, int size, byte red, byte green, byte blue, byte alpha, int penwidth) { return vdglTypes.SelectStatusCode.Noclip; };
        public static int nLists;
        public static int nTextures;
        /// <summary>True: this stand-in is ready at once; drawing goes through the managed GDI+ render.</summary>
        public static bool Initialized { get { return true; } }
        public static vdglTypes.lockStatus LockGL(IntPtr context, vdglTypes.lockStatus status) { return vdglTypes.lockStatus.None; }
        public static void UnLockGL(IntPtr context) { }
        public static void FlushDrawBuffers(IntPtr context, int mode) { }
        public static int GetPropertyValue(IntPtr context, vdglTypes.PropertyTypeGet type, ref double value) { return 0; }
        public static int SetPropertyValue(IntPtr context, vdglTypes.PropertyType type, double[] values) { return 0; }
        public static vdglTypes.ListStatus GetListStatus(IntPtr context, IntPtr list) { return vdglTypes.ListStatus.NONE; }
        public static IBufferWrapper WrapBuffer(IntPtr buffer) { return null; }
        public static void DrawBuffer(IntPtr context, IntPtr buffer, bool fromList) { }
        public static void DrawMesh(IntPtr context, int items, byte stride, double[] midpoint, IntPtr verts, IntPtr normals, IntPtr colors, IntPtr textures, IntPtr edges, byte[] color) { }
        public static IntPtr CreateList(IntPtr context) { return IntPtr.Zero; }
        /// <summary>Frees a list (a function of the native library, so kept as a delegate).</summary>
        public static Action<IntPtr> DeleteList = delegate (IntPtr list) { };
        public static void EmptyList(IntPtr list) { }
        public static void StartNewList(IntPtr context, IntPtr list) { }
        public static void FinishList(IntPtr context) { }
        public static bool IsListNeedUpdate(IntPtr list) { return true; }
        public static Action<IntPtr> MarkListForUpdate = delegate (IntPtr list) { };
        public static IntPtr ElementInit(IntPtr context, vdglTypes.FLAG_ELEMENT flag, int id) { return IntPtr.Zero; }
        public static void ElementSetVertex(IntPtr context, IntPtr element, double x, double y, double z, vdglTypes.FLAG_VERTEX flag, int id) { }
        public static void ElementSetNormal(IntPtr context, IntPtr element, double x, double y, double z) { }
        public static void ElementDraw(IntPtr context, IntPtr element) { }
        public static void ElementDrawMesh(IntPtr context, int items, int stride, double[] midpoint, IntPtr verts, IntPtr normals, IntPtr colors, IntPtr textures, IntPtr edges) { }
        public static void PolygonModeOverWrite(IntPtr context, int mode) { }
        public static IntPtr BindImage(IntPtr context, IntPtr bind, IntPtr bits, int size, int width, int height, int interpolation, int flag) { return IntPtr.Zero; }
        public static void DeleteImage(IntPtr bind) { }
        public static IntPtr BindLineType(IntPtr context, IntPtr bind, byte isDpi, byte drawMethod) { return IntPtr.Zero; }
        public static void AddLineTypeSegment(IntPtr context, IntPtr bind, double dashLen, IntPtr textList) { }
        public static void DeleteLineType(IntPtr bind) { }
        public static IntPtr BindPattern(IntPtr context, IntPtr bind, byte isDpi) { return IntPtr.Zero; }
        public static void AddPatternLine(IntPtr context, IntPtr bind, double angle, double originX, double originY, double offsetX, double offsetY, uint ndashes, double[] dashes) { }
        public static void DeletePattern(IntPtr bind) { }
    }
}
