using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// The values start at 1000; they are fixed because they are shared with COM clients and saved
    /// data.
    /// </summary>
    [ComVisible(true)]
    public enum LightType : int
    {
        /// <summary>
        /// Point Light
        /// </summary>
        Positional = 1000,
        /// <summary>
        /// distant light
        /// </summary>
        Directional = 1001,
        /// <summary>
        /// Spotlight
        /// </summary>
        Spot = 1002,
    }
}
