using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Geometry;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Specifies the values requested in the padding or margin area of a report.
    /// </summary>
    [ComVisibleAttribute(true), Guid("3A3F743E-DAA9-46E9-BE91-EF46060B69E2")]
    public interface IMARGINS
    {

 
        #region Properties

        /// <summary>
        /// Specifies the left padding or margin size in pixels.
        /// </summary>
        int Left { get; set; }

        /// <summary>
        /// Specifies the top padding or margin size in pixels.
        /// </summary>
        int Top { get; set; }

        /// <summary>
        /// Specifies the right padding or margin size in pixels
        /// </summary>
        int Right { get; set; }

        /// <summary>
        /// Specifies the bottom padding or margin size in pixels.
        /// </summary>
        int Bottom { get; set; }


        #endregion
    }
}
