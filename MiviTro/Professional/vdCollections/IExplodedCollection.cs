/*
 * Lets an object expose a read-only exploded collection of objects.
 */
namespace MiviTro.Professional.vdCollections
{
    public interface IExplodedCollection
    {
        IvdObjectCollection ExplodedCollection { get; }
    }
}
