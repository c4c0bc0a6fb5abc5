// The OpenGL renders of the engine. OpenGL can't run here (no context, no native list
// library), so these are plain stand-ins: they keep the members the OpenGL render classes of the
// engine build on, hold no context (vdContext stays zero) and draw nothing through OpenGL. The
// renders the engine creates here are the GDI+ ones.
namespace MiviTro.Render
{
    using System;
    using System.Collections.Generic;
    using MiviTro.Geometry;

    /// <summary>The base of the OpenGL renders (stand-in, see the top of this file).</summary>
    public class vdrawglRender : WrapperRender, IvdOpenGLRender
    {
        internal bool mIsLockGL;
        /// <summary>How deeply display lists are being recorded.</summary>
        internal int mListDepth;
        IntPtr mContext = IntPtr.Zero;

        public vdrawglRender(vdRender OriginalRender)
            : base(OriginalRender)
        {
        }
        /// <summary>The context of the OpenGL list library; zero, none is created here.</summary>
        public IntPtr vdContext { get { return mContext; } }
        public override bool IsContextCreated { get { return mContext != IntPtr.Zero; } }
        public override void Lock()
        {
            base.Lock();
            mIsLockGL = mContext != IntPtr.Zero;
        }
        public override void UnLock()
        {
            mIsLockGL = false;
            base.UnLock();
        }
        internal IntPtr mActiveBindImage = IntPtr.Zero;
        /// <summary>A draw buffer of the list library to draw (called by the library).</summary>
        internal virtual void OnDrawArrays(IntPtr vdcontext, IntPtr drawbufferPtr) { }
        internal virtual void OnDrawMesh(IntPtr contextPtr, int mesh_items, byte mesh_stride, double[] midpoint, IntPtr mesh_verts, IntPtr mesh_normals, IntPtr colors, IntPtr textures, IntPtr edges, byte[] color) { }
        /// <summary>The image the coming drawing is textured with (zero none).</summary>
        internal virtual void OnImageBind(IntPtr image, vdglTypes.MATERIAL_FLAG materialFlag)
        {
            mActiveBindImage = image;
        }
        /// <summary>Routes a drawing function of the list library to this render.</summary>
        protected void RegisterFunction(vdglTypes.FunctionType type) { }
        protected void UnRegisterFunction(vdglTypes.FunctionType type) { }
        /// <summary>
        /// Fills the hatch contours with the pattern through OpenGL; here (no context) they are
        /// filled as plain areas with the current pen.
        /// </summary>
        public void DrawHatchedPolyPolygon(object sender, MiviTro.Generics.vdArray<gPoints> contours, MiviTro.DrawElements.grPattern pattern, gPoint origin, bool setSolidFill = false)
        {
            if (contours == null) return;
            List<gPoints> list = new List<gPoints>();
            foreach (gPoints c in contours) list.Add(c);
            DrawPolyPolygon(sender, list);
        }
        public void DrawHatchedPolyPolygon(object sender, MiviTro.Generics.vdArray<gPoints> contours, MiviTro.DrawElements.grPattern pattern, gPoint origin, vdglTypes.FLAG_ELEMENT flag, bool isList, object listItem)
        {
            DrawHatchedPolyPolygon(sender, contours, pattern, origin);
        }
        /// <summary>The context is locked while the render draws; there is none here.</summary>
        public bool IsLockOpenGLContect() { return mIsLockGL; }
        public bool LockOpenGLContect() { return false; }
        public void UnLockOpenGLContect() { }
        public void Flush(int mode) { }
        /// <summary>No OpenGL pixels to read back.</summary>
        public virtual void UpdatePixels(object sender, double x, double y) { }
    }

    /// <summary>The OpenGL render with display lists kept in managed buffers (stand-in).</summary>
    public class vdrawglRender_opengl_2 : vdrawglRender
    {
        internal glListItems ListItems = new glListItems();
        internal uint glattribmask = (uint)OpenGL.OpenGLImports.AttribMask.GL_ALL_ATTRIB_BITS;
        internal uint glattribmask2 = 0;
        internal float mLineWidthMinimumDefault = 1.0f;
        internal ShadowLightModeFlag ShadowLightMode = ShadowLightModeFlag.None;
        internal LightManager LManager = new LightManager();

        public vdrawglRender_opengl_2(vdRender OriginalRender)
            : base(OriginalRender)
        {
        }
        public bool ShadowSupported { get { return false; } }
        public override bool SupportLights { get { return false; } }
        internal virtual uint ActiveGLList { get { return 0; } }
        internal virtual void CallGLList(uint listid) { }
        /// <summary>Draws the item directly: there are no display lists here.</summary>
        internal virtual uint CreateGLList(IRenderListItem listItem, uint listid)
        {
            base.DrawList(listItem);
            return listid;
        }
        internal void FlushDrawBuffers(int mode)
        {
            if (vdContext != IntPtr.Zero) vdgl.FlushDrawBuffers(vdContext, mode);
        }
        /// <summary>False: the buffer is drawn the usual way.</summary>
        internal bool SketchPureDrawArrays(IBufferWrapper drawBuffer) { return false; }

        /// <summary>The lights an OpenGL render switches on.</summary>
        internal class LightManager
        {
            public List<IRenderingLight> ShaowLights = new List<IRenderingLight>();
            List<IRenderingLight> mLights = new List<IRenderingLight>();
            public int GetLightIndex(IRenderingLight light) { return mLights.IndexOf(light); }
        }
    }
}

namespace vdShader
{
    /// <summary>The display lists an OpenGL render shares with the renders of the same context.</summary>
    internal interface IvdOpenGLShared
    {
        glListItems ListItems { get; }
    }
}
