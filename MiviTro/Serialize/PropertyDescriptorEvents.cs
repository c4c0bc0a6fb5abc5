namespace MiviTro.Serialize.PropertyDescriptorEvents
{
    /// <summary>Lets a host hide a property of a component type in the property grids (set isvisible false).</summary>
    public delegate void FilterVisibilityPropertyDelegate(string ComponentTypeName, string PropertyName, ref bool isvisible);

    /// <summary>Lets a host make a property of a component type read-only in the property grids (set isreadonly true).</summary>
    public delegate void FilterReadOnlyPropertyDelegate(string ComponentTypeName, string PropertyName, ref bool isreadonly);

    /// <summary>Raised for every property the engine's type descriptors hand to a property grid.</summary>
    public static class GlobalPropertyDescriptorEvents
    {
        public static event FilterVisibilityPropertyDelegate FilterVisibilityProperty;
        public static event FilterReadOnlyPropertyDelegate FilterReadOnlyProperty;

        /// <summary>Whether the property is shown, as the handlers decide (shown when none objects).</summary>
        public static bool IsVisible(string componentTypeName, string propertyName)
        {
            bool visible = true;
            FilterVisibilityPropertyDelegate handler = FilterVisibilityProperty;
            if (handler != null) handler(componentTypeName, propertyName, ref visible);
            return visible;
        }

        /// <summary>Whether the property is read-only, starting from what its type says.</summary>
        public static bool IsReadOnly(string componentTypeName, string propertyName, bool isreadonly)
        {
            FilterReadOnlyPropertyDelegate handler = FilterReadOnlyProperty;
            if (handler != null) handler(componentTypeName, propertyName, ref isreadonly);
            return isreadonly;
        }
    }
}
