/*
 * Declares COM settings for a measured grid. They cover major and minor line colors and weights,
 * value text size, gap, style, color and number format, spacing limits, and visibility.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D; 
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
    [ComVisible(true), Guid("2FD5E46B-0269-455b-BB90-DF0D4ED36EA7")]
    public interface IGridMeasured
    {
        bool DrawBefore { get; set; }
        GridMeasured.GridMeasuredValuesPlacementFlag Placement { get; set; }
        /// <summary>
        /// TextSize, TextGap and MinGridLineDistance are ushort, so they cannot be negative and top
        /// out at 65535.
        /// </summary>
        ushort TextSize { get; set; }
        ushort TextGap { get; set; }
        ushort MinGridLineDistance { get; set; }
        string NumericFormat { get; set; }	
        vdTextstyle TextStyle { get; set; }
        vdColor TextColor { get; set; }
        bool DisplayText { get; set; }
        VdConstLineWeight LineWeight { get; set; }
        byte AlphaBlending { get; set; }
        /// <summary>
        /// Sets the spacing in one call from an array of minimum logical spaces and a multiplier,
        /// instead of through properties.
        /// </summary>
        void SetMeasuredSpaceParameters(double[] MinumLogicalSpaces, double SpaceMultiplier);
        bool Visible { get; set; }
        /// <summary>
        /// GridColor is a vdColor while GridColorMinor is a System.Drawing.Color, so the two are
        /// set through different types.
        /// </summary>
        MiviTro.Professional.vdObjects.vdColor GridColor { get; set; }
        bool ViewOnlyInUCS { get; set; }
        double LockGridLineDistance { get; set; }
        VdConstLineWeight LineWeightMinor { get; set; }
        System.Drawing.Color GridColorMinor { get; set; }
    }
}
