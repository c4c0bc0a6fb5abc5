using System;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using System.Runtime.InteropServices;


namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Provides a mechanism for managing a <see cref="vdFigure"/> and its trasnformation.
    /// </summary>
    [ComVisible(true)]
    [Guid("57362EE3-C34D-4d3d-B837-11B546D71DD8")]
    public interface ITransformedFigure
    {
        /// <summary>
        /// Gets a <see cref="vdFigure"/>.
        /// </summary>
        vdFigure Entity { get; }

        /// <summary>
        /// Gets the transformation matrix from the <see cref="vdFigure"/>'s coordinate system to the world coordinates.
        /// </summary>
        Matrix ObjectToWorldMatrix { get; }
    }
}
