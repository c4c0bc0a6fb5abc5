/*
 * Declares text placement, style and background-mask members as a standalone COM interface.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Has no base interface, so a type must list it explicitly to expose these members through it.
    /// </summary>
    [ComVisible(true), Guid("261F36E9-801A-465F-AEED-025E20E2D8E4")]
    public interface IvdTextCommon
    {
        #region Properties
        double Height { get; set; }

        VdConstHorJust HorJustify { get; set; }

        gPoint InsertionPoint { get; set; }

        double Rotation { get; set; }

        vdTextstyle Style { get; set; }

        /// <summary>
        /// TextBox is read-only here, so callers cannot assign the box.
        /// </summary>
        Box TextBox { get; }
        string TextString { get; set; }

        double Thickness { get; set; }

        VdConstVerJust VerJustify { get; set; }

        Vector ExtrusionVector { get; set; }
        bool BackGroundMask { get; set; }
        double BackGroundMaskOffset { get; set; }
        vdColor BackGroundMaskColor { get; set; }
        bool BackgroundMaskBorder { get; set; }
        VdConstLineWeight BackGroundMaskBorderPenWidth { get; set; }
        vdColor BackGroundMaskBorderColor { get; set; }

        /// <summary>
        /// Only the border polyline builder is part of this contract; IvdText also declares
        /// GetBackgroundPolyline.
        /// </summary>
        vdPolyline GetBackgroundBorderPolyline();

        VdConstTextstyleFlag Flag { get; set; }
        #endregion
    }
}
