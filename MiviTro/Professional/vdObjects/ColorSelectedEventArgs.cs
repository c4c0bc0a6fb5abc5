namespace MiviTro.Professional.vdObjects
{
	/// <summary>
	/// Represents the method that will handle a color selection change event.
	/// </summary>
    internal delegate void ColorSelectedHandler(int colorindex);
}
