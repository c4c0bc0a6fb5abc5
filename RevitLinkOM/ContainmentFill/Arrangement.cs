namespace RevitLinkOM.ContainmentFill
{
    /// <summary>How a group's cables are laid out.</summary>
    public enum Arrangement
    {
        /// <summary>
        /// Multicore is the default (zero) value of a new arrangement.
        /// </summary>
        Multicore,
        Trefoil,
        FlatTouching,
        FlatSpaced
    }
}
