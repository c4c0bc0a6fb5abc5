// The OpenGL, WGL, GLX and X11 entry points the OpenGL renders of the engine call, declared for
// the system libraries (opengl32 on Windows, libGL and libX11 elsewhere). The GDI+ render does
// not use them; the OpenGL renders can't run here. The shader and buffer extensions answer that
// they are not supported.
global using MiviTro.Render.OpenGL;

namespace MiviTro.Render.OpenGL
{
    using System;
    using System.Runtime.InteropServices;

    public static partial class OpenGLImports
    {
        /// <summary>
        /// The library names the imports bind to: opengl32 and gdi32 for the GL, WGL and GDI calls,
        /// and the versioned libGL and libX11 sonames for GLX and X11. An import is resolved only
        /// on its first call, so a missing library surfaces as an exception at that call.
        /// CheckError, glVersionString, GLCurrentContext and WGLisExtensionSupported catch that
        /// exception and return a neutral value instead.
        /// </summary>
        const string GL = "opengl32";
        const string GLX = "libGL.so.1";
        const string X11 = "libX11.so.6";
        const string GDI = "gdi32";

        #region Enums
        /// <summary>
        /// CheckError casts the raw uint from glGetError into this enum, so a code not listed here
        /// still comes through as its number rather than failing.
        /// </summary>
        public enum ErrorCode : uint { NoError = 0, InvalidEnum = 0x0500, InvalidValue = 0x0501, InvalidOperation = 0x0502, OutOfMemory = 0x0505 }
        /// <summary>
        /// Each enum is marshalled as its underlying type. GLCap is int and the others are uint,
        /// which matches the integer width the native functions take.
        /// </summary>
        public enum GLCap : int { GL_LIGHTING = 0x0B50, GL_COLOR_MATERIAL = 0x0B57, GL_TEXTURE_2D = 0x0DE1, GL_DEPTH_TEST = 0x0B71, GL_BLEND = 0x0BE2, GL_TEXTURE_1D = 0x0DE0, GL_CULL_FACE = 0x0B44, GL_FOG = 0x0B60, GL_NORMALIZE = 0x0BA1, GL_ALPHA_TEST = 0x0BC0, GL_DITHER = 0x0BD0, GL_INDEX_LOGIC_OP = 0x0BF1, GL_STENCIL_TEST = 0x0B90, GL_POLYGON_SMOOTH = 0x0B41, GL_AUTO_NORMAL = 0x0D80, GL_POLYGON_OFFSET_FILL = 0x8037, GL_CLIP_PLANE0 = 0x3000, GL_LIGHT0 = 0x4000 }
        public enum Arrays : uint { GL_VERTEX_ARRAY = 0x8074, GL_NORMAL_ARRAY = 0x8075, GL_COLOR_ARRAY = 0x8076, GL_TEXTURE_COORD_ARRAY = 0x8078, GL_EDGE_FLAG_ARRAY = 0x8079 }
        public enum Primitives : uint { GL_POINTS = 0x0000, GL_LINES = 0x0001, GL_LINE_STRIP = 0x0003, GL_TRIANGLES = 0x0004, GL_TRIANGLE_STRIP = 0x0005, GL_QUADS = 0x0007, GL_POLYGON = 0x0009 }
        public enum PixelType : uint { GL_UNSIGNED_BYTE = 0x1401, GL_FLOAT = 0x1406, GL_DOUBLE = 0x140A }
        public enum TexCoordPointerType : uint { GL_FLOAT = 0x1406, GL_DOUBLE = 0x140A }
        public enum MatrixMode : uint { GL_MODELVIEW = 0x1700, GL_PROJECTION = 0x1701, GL_TEXTURE = 0x1702 }
        public enum FaceMode : uint { GL_FRONT = 0x0404, GL_BACK = 0x0405, GL_FRONT_AND_BACK = 0x0408 }
        public enum PolygonMode : uint { GL_POINT = 0x1B00, GL_LINE = 0x1B01, GL_FILL = 0x1B02 }
        public enum MaterialParameter : uint { GL_AMBIENT = 0x1200, GL_DIFFUSE = 0x1201, GL_SPECULAR = 0x1202, GL_AMBIENT_AND_DIFFUSE = 0x1602 }
        public enum TargetTexture : uint { GL_TEXTURE_2D = 0x0DE1 }
        public enum ComparisonFunction : uint { GL_NEVER = 0x0200, GL_LESS = 0x0201, GL_EQUAL = 0x0202, GL_LEQUAL = 0x0203, GL_ALWAYS = 0x0207 }
        /// <summary>
        /// Flags lets the members be combined with |. GL_ALL_ATTRIB_BITS covers all of the smaller
        /// bits listed before it.
        /// </summary>
        [Flags]
        public enum AttribMask : uint { GL_CURRENT_BIT = 0x00000001, GL_LIGHTING_BIT = 0x00000040, GL_ENABLE_BIT = 0x00002000, GL_ALL_ATTRIB_BITS = 0x000FFFFF }
        /// <summary>
        /// These are the attribute ids for the list passed to glXChooseVisual, where GLX_NONE ends
        /// the list.
        /// </summary>
        public enum glXChooseVisualEnum : int { GLX_NONE = 0, GLX_RGBA = 4, GLX_DOUBLEBUFFER = 5, GLX_DEPTH_SIZE = 12 }
        #endregion

        #region GL
        /// <summary>
        /// The result is the raw code. CheckError wraps it with the enum and catches the exception
        /// thrown when the library is missing.
        /// </summary>
        [DllImport(GL)] public static extern uint glGetError();
        /// <summary>
        /// This is private because it returns a pointer to a string the driver owns.
        /// glVersionString and WGLisExtensionSupported copy that string into managed memory and
        /// never free the pointer.
        /// </summary>
        [DllImport(GL, EntryPoint = "glGetString")] static extern IntPtr glGetStringPtr(uint name);
        [DllImport(GL)] public static extern void glEnable(GLCap cap);
        [DllImport(GL)] public static extern void glDisable(GLCap cap);
        /// <summary>
        /// The result is a byte where nonzero means enabled. The same convention holds for
        /// glIsTexture and glIsList.
        /// </summary>
        [DllImport(GL)] public static extern byte glIsEnabled(GLCap cap);
        [DllImport(GL)] public static extern void glEnableClientState(Arrays array);
        [DllImport(GL)] public static extern void glDisableClientState(Arrays array);
        /// <summary>
        /// OpenGL reads the memory behind these pointer calls only when glDrawArrays runs. The
        /// caller must therefore keep that memory fixed and alive until the draw has happened.
        /// </summary>
        [DllImport(GL)] public static extern void glVertexPointer(int size, PixelType type, int stride, IntPtr pointer);
        [DllImport(GL)] public static extern void glNormalPointer(PixelType type, int stride, IntPtr pointer);
        [DllImport(GL)] public static extern void glColorPointer(int size, PixelType type, int stride, IntPtr pointer);
        [DllImport(GL)] public static extern void glTexCoordPointer(int size, TexCoordPointerType type, int stride, IntPtr pointer);
        [DllImport(GL)] public static extern void glEdgeFlagPointer(int stride, IntPtr pointer);
        [DllImport(GL)] public static extern void glEdgeFlag(byte flag);
        [DllImport(GL)] public static extern void glDrawArrays(Primitives mode, int first, int count);
        /// <summary>
        /// Vertex and color calls made between glBegin and glEnd form one primitive of this mode,
        /// so every glBegin needs a matching glEnd.
        /// </summary>
        [DllImport(GL)] public static extern void glBegin(Primitives mode);
        [DllImport(GL)] public static extern void glEnd();
        [DllImport(GL)] public static extern void glVertex3d(double x, double y, double z);
        [DllImport(GL)] public static extern void glColor3d(double r, double g, double b);
        [DllImport(GL)] public static extern void glColor4d(double r, double g, double b, double a);
        /// <summary>
        /// The array is marshalled as a pointer, and OpenGL reads four bytes (red, green, blue,
        /// alpha) from it.
        /// </summary>
        [DllImport(GL)] public static extern void glColor4ubv(byte[] v);
        [DllImport(GL)] public static extern void glColorMask(GLboolean r, GLboolean g, GLboolean b, GLboolean a);
        [DllImport(GL)] public static extern void glLineWidth(float width);
        [DllImport(GL)] public static extern void glPointSize(float size);
        [DllImport(GL)] public static extern void glPolygonMode(FaceMode face, PolygonMode mode);
        /// <summary>
        /// The array is passed as a pointer, and OpenGL reads the number of floats the parameter
        /// needs, four for these colour parameters.
        /// </summary>
        [DllImport(GL)] public static extern void glMaterialfv(FaceMode face, MaterialParameter pname, float[] values);
        [DllImport(GL)] public static extern void glMatrixMode(MatrixMode mode);
        [DllImport(GL)] public static extern void glLoadIdentity();
        /// <summary>
        /// Pushes and pops are paired on the stack of the current matrix mode. A pop with no
        /// matching push leaves an OpenGL error for CheckError to report.
        /// </summary>
        [DllImport(GL)] public static extern void glPushMatrix();
        [DllImport(GL)] public static extern void glPopMatrix();
        [DllImport(GL)] public static extern void glPushAttrib(uint mask);
        /// <summary>
        /// This overload lets callers pass AttribMask flags, then forwards the combined bits to the
        /// uint import.
        /// </summary>
        public static void glPushAttrib(AttribMask mask) { glPushAttrib((uint)mask); }
        [DllImport(GL)] public static extern void glPopAttrib();
        [DllImport(GL)] public static extern void glStencilFunc(ComparisonFunction func, uint reference, uint mask);
        [DllImport(GL)] public static extern void glBindTexture(TargetTexture target, uint texture);
        /// <summary>
        /// The n names are read from the array, so n must not exceed its length.
        /// </summary>
        [DllImport(GL)] public static extern void glDeleteTextures(int n, uint[] textures);
        [DllImport(GL)] public static extern byte glIsTexture(uint texture);
        [DllImport(GL)] public static extern void glCallList(uint list);
        /// <summary>
        /// This deletes range consecutive display lists, starting at list.
        /// </summary>
        [DllImport(GL)] public static extern void glDeleteLists(uint list, int range);
        [DllImport(GL)] public static extern byte glIsList(uint list);
        /// <summary>The last OpenGL error (NoError when OpenGL is not there).</summary>
        public static ErrorCode CheckError()
        {
            // Any exception, including a missing library, is reported as NoError. A caller
            // therefore can't tell "no OpenGL" apart from "no error".
            try { return (ErrorCode)glGetError(); } catch { return ErrorCode.NoError; }
        }
        /// <summary>The OpenGL version string, empty when OpenGL is not there.</summary>
        public static string glVersionString()
        {
            try
            {
                // The call returns a null pointer when no context is current, and that case
                // becomes the empty string.
                IntPtr p = glGetStringPtr(0x1F02);
                return p == IntPtr.Zero ? "" : Marshal.PtrToStringAnsi(p);
            }
            catch { return ""; }
        }
        #endregion

        #region WGL
        /// <summary>
        /// These WGL calls live in opengl32 on Windows. wglCreateContext needs a device context
        /// whose pixel format is already set, see ChoosePixelFormat.
        /// </summary>
        [DllImport(GL)] public static extern IntPtr wglCreateContext(IntPtr hdc);
        [DllImport(GL)] public static extern int wglDeleteContext(IntPtr hglrc);
        [DllImport(GL)] public static extern int wglMakeCurrent(IntPtr hdc, IntPtr hglrc);
        /// <summary>
        /// The result is a raw function pointer, bound to a delegate such as
        /// PFNWGLCHOOSEPIXELFORMATARBPROC through Marshal.GetDelegateForFunctionPointer.
        /// </summary>
        [DllImport(GL)] public static extern IntPtr wglGetProcAddress(string name);
        [DllImport(GL)] static extern IntPtr wglGetCurrentContext();
        [DllImport(GLX)] static extern IntPtr glXGetCurrentContext();
        /// <summary>The OpenGL context current on this thread, or zero.</summary>
        public static IntPtr GLCurrentContext()
        {
            try
            {
                // The platform flag decides which library is queried, so only one of the two
                // imports is ever loaded. If that import fails, the catch returns zero.
                return MiviTro.WinMessages.Kernel32.IsWindowsPlatform ? wglGetCurrentContext() : glXGetCurrentContext();
            }
            catch { return IntPtr.Zero; }
        }
        /// <summary>True when the current OpenGL context reports the extension.</summary>
        public static bool WGLisExtensionSupported(string extension)
        {
            try
            {
                IntPtr p = glGetStringPtr(0x1F03);
                if (p == IntPtr.Zero) return false;
                string all = Marshal.PtrToStringAnsi(p) ?? "";
                // The extension list is split on spaces and only whole names match. For example,
                // with "GL_X GL_X_two", asking for "GL_X_t" gives false, although a plain
                // substring search would find it.
                return Array.IndexOf(all.Split(' '), extension) >= 0;
            }
            catch { return false; }
        }
        /// <summary>
        /// StdCall matches the calling convention of WGL functions fetched with wglGetProcAddress.
        /// The bool return is marshalled as a 4-byte Win32 BOOL.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.StdCall)]
        public delegate bool PFNWGLCHOOSEPIXELFORMATARBPROC(IntPtr hdc, int[] piAttribIList, float[] pfAttribFList, int nMaxFormats, int[] piFormats, ref int nNumFormats);
        #endregion

        #region GLX and X11
        [DllImport(GLX)] public static extern bool glXMakeCurrent(IntPtr display, IntPtr drawable, IntPtr context);
        [DllImport(GLX)] public static extern bool glXQueryExtension(IntPtr display, ref int errorBase, ref int eventBase);
        /// <summary>
        /// attribList must end with GLX_NONE. The returned visual info is allocated by Xlib and is
        /// released with XFree.
        /// </summary>
        [DllImport(GLX)] public static extern IntPtr glXChooseVisual(IntPtr display, int screen, int[] attribList);
        /// <summary>
        /// direct asks for direct rendering. shareList may be zero when no objects are shared with
        /// another context.
        /// </summary>
        [DllImport(GLX)] public static extern IntPtr glXCreateContext(IntPtr display, IntPtr visual, IntPtr shareList, bool direct);
        [DllImport(GLX)] public static extern void glXDestroyContext(IntPtr display, IntPtr context);
        [DllImport(GLX)] public static extern int glXGetConfig(IntPtr display, IntPtr visual, glXChooseVisualEnum attrib, ref int value);
        /// <summary>
        /// Passing IntPtr.Zero opens the display named by the DISPLAY environment variable. A zero
        /// result means no display could be opened.
        /// </summary>
        [DllImport(X11)] public static extern IntPtr XOpenDisplay(IntPtr name);
        [DllImport(X11)] public static extern int XCloseDisplay(IntPtr display);
        [DllImport(X11)] public static extern int XDefaultScreen(IntPtr display);
        [DllImport(X11)] public static extern IntPtr XRootWindow(IntPtr display, int screen);
        [DllImport(X11)] public static extern IntPtr XCreateSimpleWindow(IntPtr display, IntPtr parent, int x, int y, uint width, uint height, uint borderWidth, ulong border, ulong background);
        [DllImport(X11)] public static extern int XDestroyWindow(IntPtr display, IntPtr window);
        [DllImport(X11)] public static extern int XFree(IntPtr data);
        #endregion

        #region Pixel format
        /// <summary>
        /// Sequential layout keeps the fields in declaration order, so the struct matches the
        /// native descriptor byte for byte when passed by ref to the GDI calls.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct PIXELFORMATDESCRIPTOR
        {
            public ushort nSize;
            public ushort nVersion;
            public uint dwFlags;
            public byte iPixelType;
            public byte cColorBits;
            public byte cRedBits, cRedShift, cGreenBits, cGreenShift, cBlueBits, cBlueShift, cAlphaBits, cAlphaShift;
            public byte cAccumBits, cAccumRedBits, cAccumGreenBits, cAccumBlueBits, cAccumAlphaBits;
            public byte cDepthBits;
            public byte cStencilBits;
            public byte cAuxBuffers;
            public byte iLayerType;
            public byte bReserved;
            public uint dwLayerMask, dwVisibleMask, dwDamageMask;

            /// <summary>The pixel format number windows are created with.</summary>
            public static uint DefaultWindowPixelFormat = 0;
            /// <summary>
            /// This is the bitmap counterpart of DefaultWindowPixelFormat. A value of 0 means no
            /// fixed format, which ChoosePixelFormat turns into a format chosen by GDI.
            /// </summary>
            public static uint DefaultBitmapPixelFormat = 0;
            /// <summary>Take the first format the driver lists instead of the default one.</summary>
            public static bool UseDriverBestPixelFormat = false;
            /// <summary>The order ChoosePixelFormat tries the formats in.</summary>
            public static int[] DefaultFormatSearchOrder = new int[0];

            /// <summary>
            /// Builds the request used by ChoosePixelFormat: 32 colour bits, 24 depth bits, 8
            /// stencil bits and three flag bits, with every other field zero.
            /// </summary>
            public static PIXELFORMATDESCRIPTOR Create()
            {
                PIXELFORMATDESCRIPTOR p = new PIXELFORMATDESCRIPTOR();
                // GDI checks nSize against the size it expects, so it comes from the marshalled
                // size of this struct rather than a constant.
                p.nSize = (ushort)Marshal.SizeOf(typeof(PIXELFORMATDESCRIPTOR));
                p.nVersion = 1;
                p.dwFlags = 0x4 | 0x20 | 0x1;
                p.cColorBits = 32;
                p.cDepthBits = 24;
                p.cStencilBits = 8;
                return p;
            }
            [DllImport(GDI, EntryPoint = "DescribePixelFormat")] static extern int GdiDescribePixelFormat(IntPtr hdc, int iPixelFormat, uint nBytes, ref PIXELFORMATDESCRIPTOR ppfd);
            [DllImport(GDI, EntryPoint = "ChoosePixelFormat")] static extern int GdiChoosePixelFormat(IntPtr hdc, ref PIXELFORMATDESCRIPTOR ppfd);
            [DllImport(GDI, EntryPoint = "SetPixelFormat")] static extern bool GdiSetPixelFormat(IntPtr hdc, int format, ref PIXELFORMATDESCRIPTOR ppfd);
            /// <summary>
            /// This forwards to GDI, casting the format number to int. DescribePixelFormat fills
            /// pfd with the descriptor of that format.
            /// </summary>
            public static int DescribePixelFormat(IntPtr hdc, uint format, ushort size, ref PIXELFORMATDESCRIPTOR pfd)
            {
                return GdiDescribePixelFormat(hdc, (int)format, size, ref pfd);
            }
            /// <summary>Sets the format (or the one GDI chooses) on the device; returns the format set, 0 when none.</summary>
            public static uint ChoosePixelFormat(IntPtr hdc, uint format, int[] searchOrder)
            {
                PIXELFORMATDESCRIPTOR pfd = Create();
                int f = (int)format;
                // A format of 0 lets GDI pick the closest match to Create's request. A uint too
                // large for int also turns negative here and takes the same path, for example
                // 0x80000000.
                if (f <= 0) f = GdiChoosePixelFormat(hdc, ref pfd);
                if (f <= 0) return 0;
                // The descriptor of the format actually chosen overwrites the request before
                // SetPixelFormat. The return value of this call is not checked.
                GdiDescribePixelFormat(hdc, f, pfd.nSize, ref pfd);
                // Only a successful SetPixelFormat returns the format number. Any failure along
                // the way returns 0.
                return GdiSetPixelFormat(hdc, f, ref pfd) ? (uint)f : 0;
            }
        }
        #endregion

        #region Extensions
        /// <summary>The vertex buffer extension; not loaded here.</summary>
        public static class Extension
        {
            /// <summary>
            /// These are the buffer target and usage values accepted by the stub buffer calls
            /// below.
            /// </summary>
            public enum BufferDataType : uint { GL_ARRAY_BUFFER_ARB = 0x8892 }
            public enum BufferDataUsage : uint { GL_STATIC_DRAW_ARB = 0x88E4 }
            /// <summary>False: the extension entry points are not loaded.</summary>
            public static bool Init() { return false; }
            /// <summary>
            /// The buffer stubs do nothing. glGenBuffersARB leaves the array as passed, so a new
            /// array keeps zero ids.
            /// </summary>
            public static void glGenBuffersARB(int n, uint[] buffers) { }
            public static void glBindBufferARB(BufferDataType target, uint buffer) { }
            public static void glBufferDataARB(BufferDataType target, int size, IntPtr data, BufferDataUsage usage) { }
            public static void glBufferSubDataARB(BufferDataType target, int offset, int size, IntPtr data) { }
            public static void glDeleteBuffersARB(int n, uint[] buffers) { }
        }
        /// <summary>The shader programs of the OpenGL renders; not supported here.</summary>
        public static class GLShaders
        {
            /// <summary>
            /// Always false, and the LightShades members below have empty bodies, so selecting a
            /// program or setting a flag has no effect.
            /// </summary>
            public static bool SupportPrograms() { return false; }
            public static class LightShades
            {
                public static void SelectProgram(object render) { }
                public static void DeSelectProgram(object render) { }
                public static void SetCustomFlag(int flag, bool value) { }
                public static void SetLight(int index, int enable) { }
            }
        }
        #endregion
    }
}
