namespace RevitLinkOM.ContainmentFill
{
    /// <summary>Which containers are under review.</summary>
    public enum ScopeKind
    {
        /// <summary>The highlighted containers wherever they are.</summary>
        Selected,
        /// <summary>
        /// Containers in the current view only.
        /// </summary>
        ActiveView,
        Views,
        Model
    }
}
