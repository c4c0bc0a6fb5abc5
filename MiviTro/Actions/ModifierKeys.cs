namespace MiviTro.Actions
{
    /// <summary>
    /// Modifier key combinations that actions react to. The values are those of the
    /// System.Windows.Forms.Keys modifiers, so the two compare by value.
    /// </summary>
    [System.Flags]
    public enum ModifierKeys
    {
        NONE = 0,
        SHIFT = 0x10000,
        CONTROL = 0x20000,
        ALT = 0x40000,
    }
}
