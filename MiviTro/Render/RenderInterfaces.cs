namespace MiviTro.Render
{
    using System;
    using System.Drawing;
    using MiviTro.Geometry;

    /// <summary>The view of a render as seen by object snaps: how view points map back to the world.</summary>
    public interface IvdRenderViewProperties
    {
        Matrix View2Worldmatrix { get; }
    }

    /// <summary>
    /// A render that draws through OpenGL. The OpenGL renders can't run here; the GDI+ render
    /// does not implement it, so callers find no OpenGL render and take their GDI+ path.
    /// </summary>
    public interface IvdOpenGLRender
    {
        /// <summary>Reads the pixels of the OpenGL buffer back into the bitmap of the render.</summary>
        void UpdatePixels(object sender, double x, double y);
        bool IsLockOpenGLContect();
        bool LockOpenGLContect();
        void UnLockOpenGLContect();
        /// <summary>Finishes the pending OpenGL drawing (the mode of the list library, -1 all).</summary>
        void Flush(int mode);
    }

    /// <summary>The OpenGL device context shared by the renders.</summary>
    public interface IopenglControl
    {
        bool IsLock();
        bool LockOpenGLContect();
        void UnLockOpenGLContect();
        void EnsureOpenGLContext();
        void EnsureOpenGLContext(Size size);
        bool ShadowSupported { get; }
        Size MaxRenderingSize { get; }
    }

    /// <summary>The properties of a layout or viewport that prints through a render.</summary>
    public interface IgrPrinterProperties
    {
    }

    /// <summary>Fill style of a print style: how filled areas print.</summary>
    public enum PSFillStyleFlag
    {
        UseObject = 0,
        Solid = 1,
        Checkerboard = 2,
        Crosshatch = 3,
        Diamonds = 4,
        HorizontalBars = 5,
        SlantLeft = 6,
        SlantRight = 7,
        SquareDots = 8,
        VerticalBars = 9,
    }

    /// <summary>Line type of a print style: the line type of the object, or a fixed one.</summary>
    public enum PSLineTypeFlag
    {
        UseObject = 0,
        Solid = 1,
        Dashed = 2,
        Dotted = 3,
        DashDot = 4,
    }
}
