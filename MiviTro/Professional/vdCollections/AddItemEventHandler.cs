/*
 * Handler signature for adding an item; a value set in cancel reaches the caller through ref.
 */
namespace MiviTro.Professional.vdCollections
{
    public delegate void AddItemEventHandler(object sender, object item, ref bool cancel);
}
