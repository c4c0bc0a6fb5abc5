using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Security.Permissions;

using MiviTro.Serialize;

#if (VDNET8 || VDNET8_WIN)
#endif

using MiviTro.Geometry;
using MiviTro.WinMessages;
#if (VDNET7 || VDNET8 || FPNET7 || FPNET8)
using System.Diagnostics.CodeAnalysis;
#endif
namespace MiviTro.Render
{
    class ControlDC : IopenglControl
    {
        static internal ControlDC ctrlDC = new ControlDC();
        static internal int[] piFormats = null;
        IntPtr m_HDC = IntPtr.Zero;
        IntPtr m_HGLRC = IntPtr.Zero;
        // OpenGL on non-Windows platforms
        IntPtr m_glxVisual = IntPtr.Zero;
        IntPtr m_glxWindow = IntPtr.Zero;
        Size m_glxWindowSize = Size.Empty;
        public nint HDC
        {
            get
            {
                return m_HDC;
            }

        }
        Size msz = Size.Empty;
        ControlDC()
        {
        }
        internal ControlDC(Size sz)
            : this()
        {
            msz = sz;
        }
        private bool MakeActiveGL(bool bactive)
        {
            if (Kernel32.IsWindowsPlatform)
            {
                if (bactive)
                {
                    return OpenGLImports.wglMakeCurrent(m_HDC, m_HGLRC) != 0;
                }
                return OpenGLImports.wglMakeCurrent(IntPtr.Zero, IntPtr.Zero) != 0;
            }
            else
            {
                bool glxmakecurrent = false;
                if (bactive) glxmakecurrent = OpenGLImports.glXMakeCurrent(m_HDC, m_glxWindow, m_HGLRC);
                else glxmakecurrent = OpenGLImports.glXMakeCurrent(m_HDC, IntPtr.Zero, IntPtr.Zero);
                return glxmakecurrent;
            }
        }
        private Control ctrl = null;
        private Graphics mgr = null;
        internal void Reset()
        {
            try
            {
                if (m_HGLRC != IntPtr.Zero)
                {
                    if (Kernel32.IsWindowsPlatform)
                    {
                        MakeActiveGL(false);
                        OpenGLImports.wglDeleteContext(m_HGLRC);
                    }
                    else
                    {
                        OpenGLImports.XFree(m_glxVisual);
                        MakeActiveGL(false);
                        OpenGLImports.glXDestroyContext(m_HDC, m_HGLRC);
                        if (m_glxWindow != IntPtr.Zero) OpenGLImports.XDestroyWindow(m_HDC, m_glxWindow);
                        OpenGLImports.XCloseDisplay(m_HDC);
                    }
                }


                if (ctrl != null)
                {
                    GC.ReRegisterForFinalize(ctrl);
                    if (!ctrl.IsDisposed && ctrl.IsHandleCreated)
                    {
                        if (mgr != null)
                            mgr.ReleaseHdc();
                        ctrl.Dispose();

                    }
                }
            }
            catch
            {

            }

            m_HGLRC = IntPtr.Zero;
            mgr = null;
            m_HDC = IntPtr.Zero;
            ctrl = null;
            m_ShadowSupported = false;
            m_glxVisual = IntPtr.Zero;
            m_glxWindow = IntPtr.Zero;
            m_glxWindowSize = Size.Empty;
        }
        /// <summary>
        /// Describes the pixel format of the context. On non-Windows platforms only the depth bits are filled.
        /// </summary>
        internal OpenGLImports.PIXELFORMATDESCRIPTOR DescribePixelFormat()
        {
            OpenGLImports.PIXELFORMATDESCRIPTOR pixelformat = OpenGLImports.PIXELFORMATDESCRIPTOR.Create();
            if (HDC != IntPtr.Zero)
            {
                if (Kernel32.IsWindowsPlatform)
                {
                    OpenGLImports.PIXELFORMATDESCRIPTOR.DescribePixelFormat(HDC, OpenGLImports.PIXELFORMATDESCRIPTOR.DefaultWindowPixelFormat, pixelformat.nSize, ref pixelformat);
                }
                else
                {
                    int v = 0;
                    try {
                        OpenGLImports.glXGetConfig(m_HDC, m_glxVisual, OpenGLImports.glXChooseVisualEnum.GLX_DEPTH_SIZE, ref v);
                        pixelformat.cDepthBits = (byte)v;                       
                    }
                    catch { }
                }
            }
            return pixelformat;
        }
        public bool IsLock()
        {
            return vdRenderGlobalProperties.OpenGLSupported && m_HGLRC != IntPtr.Zero && (IntPtr)OpenGLImports.GLCurrentContext() == m_HGLRC;
        }
        /// <summary>
        /// EnsureOpenGLContext
        /// </summary>
        public void EnsureOpenGLContext()
        {
            if (m_HGLRC != IntPtr.Zero)
                return;

            vdRenderGlobalProperties.OpenGLSupported = true;
            UpdateControlHandle();

        }
        public bool LockOpenGLContect()
        {
            UpdateControlHandle();
            if (!vdRenderGlobalProperties.OpenGLSupported || m_HGLRC == IntPtr.Zero || MakeActiveGL(true) == false)
            {
                vdRenderGlobalProperties.OpenGLSupported = false;
                return false;
            }
            return true;

        }
        public void UnLockOpenGLContect()
        {
            if (vdRenderGlobalProperties.OpenGLSupported)
            {
                MakeActiveGL(false);
            }
        }
        public bool NeedSizeUpdate(Size size)
        {
            if (Kernel32.IsWindowsPlatform)
            {
                return ctrl != null && (ctrl.Width < size.Width || ctrl.Height < size.Height);
            }
            else
            {
                return m_glxWindow != IntPtr.Zero && (m_glxWindowSize.Width < size.Width || m_glxWindowSize.Height < size.Height);
            }
        }
        public void EnsureOpenGLContext(Size size)
        {
            msz = size;
            EnsureOpenGLContext();
        }
        bool m_ShadowSupported = false;
        public bool ShadowSupported
        {
            get
            {
                return m_ShadowSupported;
            }
        }
        public Size MaxRenderingSize {
            get {
                if (Kernel32.IsWindowsPlatform)
                {
                    if (ctrl == null) return Size.Empty;
                    else
                        return ctrl.Size;
                }
                else
                {
                    if (m_glxWindow == IntPtr.Zero) return Size.Empty;
                    return m_glxWindowSize;
                }
            }
        }

        private void UpdateControlHandleXWindows()
        {
            Size sz = vdRenderGlobalProperties.getMaxRenderingSize();
            Size szNew = msz;
            if (szNew.IsEmpty) szNew = sz;
            // check if the control is larger then 4K or 8K and do not allow it
            szNew.Width = Math.Min(szNew.Width, sz.Width);
            szNew.Height = Math.Min(szNew.Height, sz.Height);
            if (!vdRenderGlobalProperties.OpenGLSupported) return;
            if (m_glxWindow != IntPtr.Zero)
            {
                // is window size matching the actual rendering viewport dimensions exactly?
                // if the viewport cannot be shrunk, then keep, otherwise
                // reset the context and repeat
                if (m_glxWindowSize.Width < szNew.Width || m_glxWindowSize.Height < szNew.Height)
                {
                    Reset();
                }
            }
            if (m_glxWindow == IntPtr.Zero)
            {
                // create x window
                try {
                    // X11/Xlib.h  extern Display *XOpenDisplay (_Xconst char*);
                    m_HDC = OpenGLImports.XOpenDisplay(IntPtr.Zero);
                    if (m_HDC == IntPtr.Zero) {
                        return;
                    }
                    int dummy = 0;
                    if (!OpenGLImports.glXQueryExtension(m_HDC, ref dummy, ref dummy)) {
                        return;
                    }
                    int nscreen = OpenGLImports.XDefaultScreen(m_HDC);
                    int[] ia = new int[] { (int)OpenGLImports.glXChooseVisualEnum.GLX_RGBA,
                              (int)OpenGLImports.glXChooseVisualEnum.GLX_DEPTH_SIZE,
                              24,
                              (int)OpenGLImports.glXChooseVisualEnum.GLX_DOUBLEBUFFER,
                            (int)OpenGLImports.glXChooseVisualEnum.GLX_NONE };
                    m_glxVisual = OpenGLImports.glXChooseVisual(m_HDC, nscreen, ia);
                    if (m_glxVisual == IntPtr.Zero) {
                        return;
                    }
                    try {
                        m_HGLRC = OpenGLImports.glXCreateContext(m_HDC, m_glxVisual, IntPtr.Zero, true);
                        if (m_HGLRC == IntPtr.Zero) {
                            return;
                        }
                        m_glxWindowSize = szNew;
                        try {
                            m_glxWindow = OpenGLImports.XCreateSimpleWindow(
                                m_HDC, OpenGLImports.XRootWindow(m_HDC, nscreen),
                                0,0, (uint) m_glxWindowSize.Width, (uint) m_glxWindowSize.Height, 0, 0, 0);
                        } catch(Exception ex) {
                            Console.WriteLine("XCreateWindow == IntPtr.Zero {0}", ex.Message);
                            return;
                        }
                    } catch (Exception ex) {
                        Console.WriteLine("glXCreateContext == IntPtr.Zero {0}",ex.Message);
						return;
                    }

                } catch (Exception ex) {
                    Console.WriteLine("Error create opengl context {0}", ex.Message);
                }
                if (m_HGLRC == IntPtr.Zero) {
                    vdRenderGlobalProperties.OpenGLSupported = false;
                    return;
                }
                try {
                    MakeActiveGL(true);
                }
                catch (Exception ex) {
                    Console.WriteLine("Error activating opengl context {0}", ex.Message);
                    OpenGLImports.glXDestroyContext(m_HDC, m_HGLRC);
                    m_HDC = IntPtr.Zero;
                    m_HGLRC = IntPtr.Zero;
                    m_glxWindow = IntPtr.Zero;
                    m_glxWindowSize = Size.Empty;
                }
            }   
        }


        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Security", "CA2122:DoNotIndirectlyExposeMethodsWithLinkDemands")]
        [EnvironmentPermission(SecurityAction.Demand, Read = "MIVITRO_SUPPORTFORMSSHADERS,MIVITRO_OPENGL")]
        private void UpdateControlHandle()
        {
            if (!Kernel32.IsWindowsPlatform)
            {
                UpdateControlHandleXWindows();
                return;
            }
            Size sz = msz;
            if (sz.IsEmpty) sz = vdRenderGlobalProperties.mMaxRenderingSize;
            // check if the control is larger then 4K or 8K and do not allow it

            sz.Width = Math.Min(sz.Width, vdRenderGlobalProperties.mMaxRenderingSize.Width);
            sz.Height = Math.Min(sz.Height, vdRenderGlobalProperties.mMaxRenderingSize.Height);
            if (!vdRenderGlobalProperties.OpenGLSupported)
                return;
            if (ctrl != null)
            {
                if (ctrl.Width < sz.Width || ctrl.Height < sz.Height)
                {
                    Reset();
                }
            }
            if (ctrl == null)
            {
                ctrl = new System.Windows.Forms.Control("", 0, 0, sz.Width, sz.Height);
                ctrl.Visible = true;

                try
                {
                    mgr = ctrl.CreateGraphics();
                    m_HDC = mgr.GetHdc();
                    OpenGLImports.PIXELFORMATDESCRIPTOR.DefaultWindowPixelFormat = OpenGLImports.PIXELFORMATDESCRIPTOR.ChoosePixelFormat(m_HDC, OpenGLImports.PIXELFORMATDESCRIPTOR.DefaultWindowPixelFormat, OpenGLImports.PIXELFORMATDESCRIPTOR.DefaultFormatSearchOrder);
                    m_HGLRC = OpenGLImports.wglCreateContext(m_HDC);
                    if (!vdRenderGlobalProperties.OpenGLSupported || m_HGLRC == IntPtr.Zero || OpenGLImports.wglMakeCurrent(m_HDC, m_HGLRC) == 0)
                    {
                        vdRenderGlobalProperties.OpenGLSupported = false;
                    }
                    else
                    {
                        bool bShader_objects_ARB = OpenGLImports.WGLisExtensionSupported("WGL_ARB_multisample");
                        m_ShadowSupported = OpenGLImports.WGLisExtensionSupported("GL_ARB_depth_texture") && OpenGLImports.WGLisExtensionSupported("GL_ARB_shadow");
                        if (bShader_objects_ARB)
                        {
                            IntPtr iPtr = OpenGLImports.wglGetProcAddress("wglChoosePixelFormatARB");
                            if (iPtr != IntPtr.Zero)
                            {
                                int[] piAttribIList = new int[]{
        0x2001, 1, // WGL_DRAW_TO_WINDOW_ARB
        0x2010, 1, // WGL_SUPPORT_OPENGL_ARB
        0x2011, 1, // WGL_DOUBLE_BUFFER_ARB
        0x2003, 0x2027, // WGL_ACCELERATION_ARB, WGL_FULL_ACCELERATION_ARB
        0x2022, 24, // WGL_DEPTH_BITS_ARB
        0x2013, 0x202B, // WGL_PIXEL_TYPE_ARB, WGL_TYPE_RGBA_ARB
        0x2014, 32, // WGL_COLOR_BITS_ARB
        0x2023, 8, // WGL_STENCIL_BITS_ARB
        0x2041, (vdRenderGlobalProperties.mOpenGlAntializing != 0) ? 1 : 0, // WGL_SAMPLE_BUFFERS_ARB
        0x2042, (int) vdRenderGlobalProperties.mOpenGlAntializing, // WGL_SAMPLES_ARB
        0,0  };
                                OpenGLImports.wglMakeCurrent(IntPtr.Zero, IntPtr.Zero);
                                //delete
                                if (m_HGLRC != IntPtr.Zero)
                                    OpenGLImports.wglDeleteContext(m_HGLRC);
                                if (mgr != null)
                                    mgr.ReleaseHdc();
                                ctrl.Dispose();
                                ctrl = new System.Windows.Forms.Control("", 0, 0, sz.Width, sz.Height);
                                ctrl.Visible = true;
                                mgr = ctrl.CreateGraphics();
                                m_HDC = mgr.GetHdc();

                                OpenGLImports.PFNWGLCHOOSEPIXELFORMATARBPROC fnt = (OpenGLImports.PFNWGLCHOOSEPIXELFORMATARBPROC)Marshal.GetDelegateForFunctionPointer(iPtr, typeof(OpenGLImports.PFNWGLCHOOSEPIXELFORMATARBPROC));
                                uint format = OpenGLImports.PIXELFORMATDESCRIPTOR.DefaultWindowPixelFormat;
                                int iNumFormats = 100;
                                piFormats = new int[iNumFormats];
                                for (int i = 0; i < iNumFormats; i++) piFormats[i] = 0;
                                if (fnt(m_HDC, piAttribIList, new float[2], piFormats.Length, piFormats, ref iNumFormats) && iNumFormats > 0)
                                {
                                    Array.Resize<int>(ref piFormats, iNumFormats);
                                    if (OpenGLImports.PIXELFORMATDESCRIPTOR.UseDriverBestPixelFormat)
                                        format = (uint)piFormats[0];
                                    else
                                    {
                                        //search in piFormats for DefaultWindowPixelFormat
                                        int indx = -1;
                                        for (int i = 0; i < iNumFormats; i++)
                                        {
                                            if (piFormats[i] == (int)OpenGLImports.PIXELFORMATDESCRIPTOR.DefaultWindowPixelFormat)
                                            {
                                                indx = i;
                                                break;
                                            }
                                        }
                                        if (indx < 0)
                                            format = (uint)piFormats[0];
                                    }
                                }
                                else
                                    piFormats = null;
                                OpenGLImports.PIXELFORMATDESCRIPTOR.DefaultWindowPixelFormat = OpenGLImports.PIXELFORMATDESCRIPTOR.ChoosePixelFormat(m_HDC, format, OpenGLImports.PIXELFORMATDESCRIPTOR.DefaultFormatSearchOrder);
                                m_HGLRC = OpenGLImports.wglCreateContext(m_HDC);
                            }
                        }
                    }
                }
                catch
                {
                }
                if (m_HGLRC == IntPtr.Zero)
                {
                    vdRenderGlobalProperties.OpenGLSupported = false;
                    ctrl.Dispose();
                    ctrl = null;
                    return;
                }
                GC.SuppressFinalize(ctrl);
                OpenGLImports.wglMakeCurrent(m_HDC, m_HGLRC);

            }

        }

    }
}
