namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// Interface that abstracts a find figure item.
    /// </summary>
    public interface IFindFigureItem
    {
        /// <summary>
        /// Returns whether the given figure matches. The matching rule is up to each implementer.
        /// </summary>
        bool FindItem(vdPrimaries.vdFigure item);
    }
}
