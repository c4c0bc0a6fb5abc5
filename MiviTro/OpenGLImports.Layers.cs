// The further OpenGL and GLU entry points that the ray-traced rendering's OpenGL preview and
// walk-through frames (vdRay) call, declared for the system libraries like the rest of
// OpenGLImports. OpenGL can't run here; the scene export of vdRay does not use them.
namespace MiviTro.Render.OpenGL
{
    using System.Runtime.InteropServices;

    public static partial class OpenGLImports
    {
        /// <summary>
        /// GLU entry points are imported from glu32; with no extension given, the Windows loader
        /// looks for glu32.dll.
        /// </summary>
        const string GLU = "glu32";

        #region Enums
        /// <summary>
        /// Byte-sized so it marshals like the one-byte OpenGL boolean, as glDepthMask expects.
        /// </summary>
        public enum GLboolean : byte { GL_FALSE = 0, GL_TRUE = 1 }
        public enum BlendingFactorSrc : uint { GL_SRC_ALPHA = 0x0302 }
        public enum BlendingFactorDest : uint { GL_ONE_MINUS_SRC_ALPHA = 0x0303 }
        /// <summary>
        /// Flags lets GL_DEPTH_BUFFER_BIT | GL_COLOR_BUFFER_BIT clear both buffers in a single
        /// glClear call.
        /// </summary>
        [System.Flags]
        public enum ClearMask : uint { GL_DEPTH_BUFFER_BIT = 0x00000100, GL_COLOR_BUFFER_BIT = 0x00004000 }
        public enum ClipPlaneName : int { GL_CLIP_PLANE0 = 0x3000 }
        public enum ColorBuffers : uint { GL_BACK = 0x0405 }
        public enum ColorMaterialParameter : uint { GL_AMBIENT_AND_DIFFUSE = 0x1602 }
        public enum FrontFaceDirection : uint { GL_CCW = 0x0901 }
        public enum HintMode : uint { GL_FASTEST = 0x1101 }
        public enum HintTarget : uint { GL_PERSPECTIVE_CORRECTION_HINT = 0x0C50 }
        public enum LightModelParameter : uint { GL_LIGHT_MODEL_LOCAL_VIEWER = 0x0B51, GL_LIGHT_MODEL_TWO_SIDE = 0x0B52, GL_LIGHT_MODEL_AMBIENT = 0x0B53 }
        /// <summary>
        /// Members after GL_LIGHT0 count upward, so GL_LIGHT1 is 0x4001 and GL_LIGHT7 is 0x4007.
        /// </summary>
        public enum LightName : uint { GL_LIGHT0 = 0x4000, GL_LIGHT1, GL_LIGHT2, GL_LIGHT3, GL_LIGHT4, GL_LIGHT5, GL_LIGHT6, GL_LIGHT7 }
        public enum LightParameter : uint { GL_AMBIENT = 0x1200, GL_DIFFUSE = 0x1201, GL_SPECULAR = 0x1202, GL_POSITION = 0x1203, GL_SPOT_DIRECTION = 0x1204 }
        /// <summary>
        /// These take one scalar through glLightf, while the LightParameter values take arrays
        /// through glLightfv.
        /// </summary>
        public enum LightSourceParameter : uint { GL_SPOT_EXPONENT = 0x1205, GL_SPOT_CUTOFF = 0x1206, GL_CONSTANT_ATTENUATION = 0x1207, GL_LINEAR_ATTENUATION = 0x1208, GL_QUADRATIC_ATTENUATION = 0x1209 }
        public enum ListMode : uint { GL_COMPILE = 0x1300 }
        public enum Parameters : uint { GL_LIGHTING = 0x0B50 }
        public enum PixelStore : uint { GL_UNPACK_ALIGNMENT = 0x0CF5, GL_PACK_ALIGNMENT = 0x0D05 }
        public enum PixelTransfer : uint { GL_RED_SCALE = 0x0D14, GL_RED_BIAS = 0x0D15, GL_GREEN_SCALE = 0x0D18, GL_GREEN_BIAS = 0x0D19, GL_BLUE_SCALE = 0x0D1A, GL_BLUE_BIAS = 0x0D1B, GL_ALPHA_SCALE = 0x0D1C, GL_ALPHA_BIAS = 0x0D1D }
        public enum RenderingMode : uint { GL_RENDER = 0x1C00 }
        public enum ShadingModel : uint { GL_FLAT = 0x1D00, GL_SMOOTH = 0x1D01 }
        /// <summary>
        /// Used as the pixel format of gluBuild2DMipmaps, so the image bytes must come in blue,
        /// green, red, alpha order.
        /// </summary>
        public enum TexturePixelFormat : uint { GL_BGRA_EXT = 0x80E1 }
        #endregion

        #region GL
        [DllImport(GL)] public static extern void glAlphaFunc(ComparisonFunction func, float reference);
        [DllImport(GL)] public static extern void glBlendFunc(BlendingFactorSrc sfactor, BlendingFactorDest dfactor);
        [DllImport(GL)] public static extern void glClear(ClearMask mask);
        [DllImport(GL)] public static extern void glClearColor(float red, float green, float blue, float alpha);
        [DllImport(GL)] public static extern void glClearDepth(double depth);
        /// <summary>
        /// The equation holds four doubles a, b, c, d; points where ax + by + cz + d &gt;= 0 are
        /// kept.
        /// </summary>
        [DllImport(GL)] public static extern void glClipPlane(ClipPlaneName plane, double[] equation);
        [DllImport(GL)] public static extern void glColor4ub(byte red, byte green, byte blue, byte alpha);
        [DllImport(GL)] public static extern void glColorMaterial(FaceMode face, ColorMaterialParameter mode);
        [DllImport(GL)] public static extern void glDepthFunc(ComparisonFunction func);
        [DllImport(GL)] public static extern void glDepthMask(GLboolean flag);
        [DllImport(GL)] public static extern void glDrawBuffer(ColorBuffers mode);
        [DllImport(GL)] public static extern void glEndList();
        [DllImport(GL)] public static extern void glFinish();
        [DllImport(GL)] public static extern void glFlush();
        [DllImport(GL)] public static extern void glFrontFace(FrontFaceDirection mode);
        [DllImport(GL)] public static extern void glFrustum(double left, double right, double bottom, double top, double zNear, double zFar);
        /// <summary>
        /// Returns the first of range consecutive display list names, or 0 when none could be
        /// reserved.
        /// </summary>
        [DllImport(GL)] public static extern uint glGenLists(int range);
        [DllImport(GL)] public static extern void glGenTextures(int n, uint[] textures);
        /// <summary>
        /// Writes one byte per returned value, so the array must be long enough for the queried
        /// state.
        /// </summary>
        [DllImport(GL)] public static extern void glGetBooleanv(Parameters pname, byte[] parameters);
        [DllImport(GL)] public static extern void glHint(HintTarget target, HintMode mode);
        /// <summary>
        /// GL_LIGHT_MODEL_AMBIENT reads four floats: red, green, blue and alpha.
        /// </summary>
        [DllImport(GL)] public static extern void glLightModelfv(LightModelParameter pname, float[] parameters);
        [DllImport(GL)] public static extern void glLightModeli(LightModelParameter pname, int param);
        /// <summary>
        /// Passes the boolean as 0 or 1 through the integer entry point, for the local viewer and
        /// two-side settings.
        /// </summary>
        public static void glLightModeli(LightModelParameter pname, GLboolean param) { glLightModeli(pname, (int)param); }
        [DllImport(GL)] public static extern void glLightf(LightName light, LightSourceParameter pname, float param);
        /// <summary>
        /// Colours and GL_POSITION read four floats, with w = 0 giving a directional light;
        /// GL_SPOT_DIRECTION reads three.
        /// </summary>
        [DllImport(GL)] public static extern void glLightfv(LightName light, LightParameter pname, float[] parameters);
        /// <summary>
        /// Reads 16 doubles in column-major order.
        /// </summary>
        [DllImport(GL)] public static extern void glLoadMatrixd(double[] m);
        /// <summary>
        /// With GL_COMPILE the following calls are recorded, not run, until glEndList.
        /// </summary>
        [DllImport(GL)] public static extern void glNewList(uint list, ListMode mode);
        [DllImport(GL)] public static extern void glNormal3d(double nx, double ny, double nz);
        [DllImport(GL)] public static extern void glOrtho(double left, double right, double bottom, double top, double zNear, double zFar);
        /// <summary>
        /// Row alignment must be 1, 2, 4 or 8 bytes.
        /// </summary>
        [DllImport(GL)] public static extern void glPixelStorei(PixelStore pname, int param);
        [DllImport(GL)] public static extern void glPixelTransferi(PixelTransfer pname, int param);
        [DllImport(GL)] public static extern void glPolygonOffset(float factor, float units);
        /// <summary>
        /// Returns a count for the mode being left, which is 0 when that mode was GL_RENDER.
        /// </summary>
        [DllImport(GL)] public static extern int glRenderMode(RenderingMode mode);
        [DllImport(GL)] public static extern void glScaled(double x, double y, double z);
        [DllImport(GL)] public static extern void glShadeModel(ShadingModel mode);
        [DllImport(GL)] public static extern void glTexCoord2d(double s, double t);
        [DllImport(GL)] public static extern void glTranslated(double x, double y, double z);
        [DllImport(GL)] public static extern void glViewport(int x, int y, int width, int height);
        #endregion

        #region GLU
        /// <summary>
        /// Returns 0 on success and a GLU error code otherwise; data must stay valid until the call
        /// returns.
        /// </summary>
        [DllImport(GLU)] public static extern int gluBuild2DMipmaps(TargetTexture target, int components, int width, int height, TexturePixelFormat format, PixelType type, System.IntPtr data);
        #endregion
    }
}
