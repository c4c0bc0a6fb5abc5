namespace RevitLinkOM.ContainmentFill
{
    /// <summary>What a separator block adds.</summary>
    public enum SeparatorKind
    {
        /// <summary>
        /// Divider is the default (zero) value of a new kind.
        /// </summary>
        Divider,
        Space
    }
}
