namespace MiviTro.Render
{
    /// <summary>
    /// How a single figure is picked where several lie under the cursor.
    /// </summary>
    public enum PickEntityMode
    {
        /// <summary>DrawOrder in 2D wireframe views, EyeNearest otherwise.</summary>
        Auto = 0,
        /// <summary>The figure drawn last (on top) is picked.</summary>
        DrawOrder = 1,
        /// <summary>The figure nearest to the eye is picked.</summary>
        EyeNearest = 2,
    }
}
