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
    /// Provides a mechanism for managing a <see cref="vdPolyhatch"/> entity.
    /// </summary>
    [ComVisible(true), Guid("3C91EC01-EE12-4D3A-8AC5-C7992A1AEBDD")]
    public interface IvdPolyhatch : IvdFigure, IvdHatchFigure
    {
        #region Properties

        /// <summary>
        /// The boundary curves that make up the hatch.
        /// </summary>
        vdPolyCurves PolyCurves { get; }

        double Thickness { get; set; }

        Vector ExtrusionVector { get; set; }

        #endregion

        #region Methods
        /// <summary>
        /// Converts the current <see cref="vdPolyhatch"/> into a <see cref="vdPolyface"/>.
        /// </summary>
        /// <param name="CurveResolution">Specifies the slice of arcs</param>
        /// <returns>This method returns a <see cref="vdPolyface"/>.</returns>
        vdPolyface ToMesh(int CurveResolution);

        /// <summary>
        /// Orients the hatch normal automatically; the bool result reports whether this succeeded.
        /// </summary>
        bool ApplyAutoNormal();

        #endregion
    }
}
