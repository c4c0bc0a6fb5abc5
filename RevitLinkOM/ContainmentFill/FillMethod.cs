namespace RevitLinkOM.ContainmentFill
{
    /// <summary>Which kind of container is filled.</summary>
    public enum FillMethod { Tray, Trunking, Conduit }
}
