namespace RevitLinkOM.ContainmentFill
{
    /// <summary>How a cable group is placed beside the rest.</summary>
    public enum GroupSpacing
    {
        /// <summary>
        /// Touching is the default (zero) value of a new spacing.
        /// </summary>
        Touching,
        OneDe,
        TwoDe
    }
}
