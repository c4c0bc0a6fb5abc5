namespace RevitLinkOM.ContainmentFill
{
    /// <summary>One band of the capacity bar.</summary>
    public enum FillStatus
    {
        /// <summary>
        /// Empty is the default (zero) value of a new status.
        /// </summary>
        Empty,
        OK,
        NoSpare,
        Undersized
    }
}
