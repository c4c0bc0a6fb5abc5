/*
 * Declares the COM contract for a rectangle figure, defined by insertion point, width, height and
 * rotation, with a conversion to polyline.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Provides a mechanism for managing a <see cref="vdRect"/> entity.
    /// </summary>
    [ComVisible(true), Guid("A65BE9F3-F8A9-4E8F-BF0E-4ECEB62024C1")]
    public interface IvdRect : IvdCurve, IvdHatchFigure
    {
        #region Methods

        /// <summary>
        /// Returns a vdPolyline, a different figure type from this rectangle.
        /// </summary>
        vdPolyline AsPolyline();

        #endregion

        #region Properties

        double Height { get; set; }

        /// <summary>
        /// Width, Height and Rotation are all measured from this point.
        /// </summary>
        gPoint InsertionPoint { get; set; }

        double Rotation { get; set; }

        double Width { get; set; }

        #endregion

    }
}
