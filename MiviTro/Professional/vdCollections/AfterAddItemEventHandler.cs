/*
 * Handler signature for after an item is added; it has no cancel flag.
 */
namespace MiviTro.Professional.vdCollections
{
	public delegate void AfterAddItemEventHandler(object sender, object item);
}
