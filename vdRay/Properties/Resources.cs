namespace vdRay.Properties
{
    /// <summary>
    /// The assembly's resources class (the component's toolbox bitmap names it); the assembly embeds no resources.
    /// </summary>
    internal class Resources
    {
    }
}
