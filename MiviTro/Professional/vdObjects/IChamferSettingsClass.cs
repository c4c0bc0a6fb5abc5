/*
 * Declares COM chamfer settings: two distances, a distance with an angle, the chamfer method and a
 * trim flag.
 */
using System;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Provides a mechanism for managing the chamfer settings.
    /// </summary>
    [ComVisible(true), Guid("AFF27B54-76D3-4186-9E9D-317173568C20")]
    public interface IChamferSettingsClass
    {
        double Distance1 { get; set; }
        double Distance2 { get; set; }
        double DistanceForAngleMethod { get; set; }
        double Angle { get; set; }
        /// <summary>
        /// The method enum is nested in vdDocument.
        /// </summary>
        vdDocument.ChamferMethodEnum ChamferMethod { get; set; }
        bool Trim { get; set; }
    }
}
