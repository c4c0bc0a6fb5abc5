using MiviTro.Generics;
using MiviTro.Geometry;

namespace MiviTro.Render
{
    /// <summary>How a polyface is tested when figures are picked.</summary>
    public enum PolyFaceSelectingMode
    {
        /// <summary>By its edges.</summary>
        WireBase = 0,
        /// <summary>By its faces.</summary>
        SolidBase = 1,
        /// <summary>By its faces, each picked as a whole; same as SolidBase.</summary>
        WholeFace = SolidBase,
    }

    /// <summary>Options of a polyface.</summary>
    [System.Flags]
    public enum PolyFaceFlags
    {
        None = 0,
        /// <summary>Each face may use its own mapped image.</summary>
        MultiTexture = 1,
        Default = None,
    }

    /// <summary>A viewport of a paper layout, as the actions see it.</summary>
    public interface Iviewport
    {
        /// <summary>The render of the layout that holds the viewport.</summary>
        vdRender LayoutRender { get; }
        /// <summary>The outline of the viewport in the layout's world coordinates.</summary>
        gPoints ClipBoundaryPoints { get; }
        bool IsVisible();
        /// <summary>Freezes, for the time of a job, the layers frozen in this viewport.</summary>
        void PushFrozenLayers();
        /// <summary>Restores the layer states saved by PushFrozenLayers.</summary>
        void PopFrozenLayers();
    }

    /// <summary>A layout, as the actions see it.</summary>
    public interface Ilayout
    {
        /// <summary>The viewports of the layout that are shown.</summary>
        vdArray<Iviewport> GetVisibleViewports();
    }
}

namespace MiviTro.Render
{
    /// <summary>What display lists a render supports.</summary>
    [System.Flags]
    public enum SupportListFlag
    {
        None = 0,
        /// <summary>The render can record display lists.</summary>
        Create = 1,
        /// <summary>The render can replay display lists.</summary>
        Draw = 2,
        Full = Create | Draw,
    }

    /// <summary>A polyface as a render draws it (faces smoothed up to SmoothAngle).</summary>
    public interface IPolyfaceDraw : ISupportSmoothAngle
    {
    }

    /// <summary>A figure drawn from an image (ImageBinding).</summary>
    public interface IvdImageBind
    {
        ImageBind ImageBinding { get; }
    }

    /// <summary>An object that draws with its own OpenGL context.</summary>
    public interface IUseOwnGLContext
    {
    }

    /// <summary>A figure whose faces are filled with a hatch pattern (the pattern and how it is placed).</summary>
    public interface ISupportedHatchPattern
    {
        MiviTro.DrawElements.grPattern GrHatchPattern { get; }
        double HatchScale { get; }
        double HatchAngle { get; }
        MiviTro.Geometry.gPoint HatchOrigin { get; }
    }
}
