/*
 * Internal contract to move an item from one index to another, returning a success flag.
 */
namespace MiviTro.Professional.vdCollections
{
    internal interface IvdCollectionMove
    {
        bool Move(int from, int to);
    }
}
