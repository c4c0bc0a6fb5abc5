/*
 * Declares the states of a panel's auto-route. NotRouted is the first member, so it is the enum's
 * default value.
 */
namespace RevitLinkOM.AutoRoute
{
    /// <summary>Where a panel's auto-route stands.</summary>
    public enum RouteStatus
    {
        NotRouted,
        Routed,
        NoPanel,
        NoDevices,
        NoContainmentAtPanel,
        NoContainmentAtDevices,
        NotConnected,
        Applied,
        Failed
    }
}
