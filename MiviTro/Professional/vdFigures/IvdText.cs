/*
 * Declares the COM contract for a text figure: placement, justification, style and font effects, a
 * background mask with an optional border, and methods that build polylines from those settings.
 * Many of its members repeat IvdTextCommon, yet it does not inherit that interface. A change to
 * one of the shared declarations is therefore not carried over to the other.
 */
using System;
using System.Runtime.InteropServices; 
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Render;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Provides a mechanism for managing a <see cref="vdText"/> entity.
    /// </summary>
    [ComVisible(true), Guid("8AC31D93-1DC9-47AE-8C33-003A043216C7")]
    public interface IvdText : IvdFigure
    {
        #region Properties

        gPoint AlignmentPoint { get; set; }

        bool Bold { get; set; }
        
        /// <summary>
        /// CreateExtra is declared among the properties but is a method that returns a
        /// grTextStyleExtra.
        /// </summary>
        MiviTro.Render.grTextStyleExtra CreateExtra();

        VdConstTextstyleFlag Flag { get; set; }

        /// <summary>
        /// Kept separate from the TextString property below.
        /// </summary>
        string GetDisplayString();

        double Height { get; set; }

        VdConstHorJust HorJustify { get; set; }

        gPoint InsertionPoint { get; set; }

        bool IsUnderline();

        double ObliqueAngle { get; set; }

        double Rotation { get; set; }

        vdTextstyle Style { get; set; }

        Box TextBox { get; }
        
        grTextStyleExtra.TextLineFlags TextLine { get; set; }

        string TextString { get; set; }

        double Thickness { get; set; }

        VdConstVerJust VerJustify { get; set; }

        double WidthFactor { get; set; }

        Vector ExtrusionVector { get; set; }

        /// <summary>
        /// The type name ExtraOverideFlags is used as it stands.
        /// </summary>
        vdText.ExtraOverideFlags ExtraOveride { get; set; }
        bool BackGroundMask { get; set; }
        double BackGroundMaskOffset { get; set; }
        vdColor BackGroundMaskColor { get; set; }

        /// <summary>
        /// Builds the mask outline; the border settings that follow belong to
        /// GetBackgroundBorderPolyline.
        /// </summary>
        vdPolyline GetBackgroundPolyline();

        bool BackgroundMaskBorder { get; set; }
        /// <summary>
        /// The border pen width is a VdConstLineWeight, not a double.
        /// </summary>
        VdConstLineWeight BackGroundMaskBorderPenWidth { get;set; }
        vdColor BackGroundMaskBorderColor { get; set; }

        vdPolyline GetBackgroundBorderPolyline();

        #endregion

    }
}
