namespace vdRay
{
    /// <summary>
    /// The ray tracer's material kinds. Material.TypeName indexes its name table by these values, so
    /// the order follows that table.
    /// </summary>
    public enum MaterialType
    {
        Matte,
        Lambert,
        Plastic,
        Metal,
        Glass,
        Water,
        Diamond,
        Mirror
    }
}
