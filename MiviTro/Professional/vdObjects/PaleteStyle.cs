using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
  /// <summary>
  /// Palether style enumerator. 
  /// </summary>
  internal enum PaleteStyle
  {
    /// <summary>
    /// Defines all the known colors for the properties view combo colors.
    /// </summary>
    AllColors = 1,
    /// <summary>
    /// Default colors.
    /// </summary>
    Standard = 2,
    /// <summary>
    /// Only gray colors.
    /// </summary>
    GrayShades = 3
  }
}
