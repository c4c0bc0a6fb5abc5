/*
 * Declares the broad cable constructions. Unknown is the first member, so it is the enum's default
 * value.
 */
namespace RevitLinkOM.ContainmentFill
{
    /// <summary>Broad cable construction.</summary>
    public enum CableFamily
    {
        Unknown,
        InsulatedSingle,
        SheathedSingle,
        ArmouredSingle,
        UnarmouredMulticore,
        ArmouredMulticore,
        FlatTwinEarth,
        FireResistant
    }
}
