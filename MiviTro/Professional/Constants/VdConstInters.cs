using System.Runtime.InteropServices;

namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// This enum is not marked Flags, but numerically ExtendBoth (3) equals ExtendThis (1) |
    /// ExtendArg (2). OnBothOperands (0) extends neither entity.
    /// </summary>
    [GuidAttribute("D5CB362C-88CD-40a2-B9E6-CA9EEAC470AE")]
    [ComVisible(true)]
    public enum VdConstInters
    {
        /// <summary>
        /// Constant specifying the intersections on extension of argument.
        /// </summary>
        VdIntExtendArg = 2,
        /// <summary>
        /// Constant specifying the intersections on extension of both entities.
        /// </summary>
        VdIntExtendBoth = 3,
        /// <summary>
        /// Constant specifying the intersections on extension of this entity.
        /// </summary>
        VdIntExtendThis = 1,
        /// <summary>
        /// Constant specifying the intersections on both entities.
        /// </summary>
        VdIntOnBothOperands = 0,
    }
}
