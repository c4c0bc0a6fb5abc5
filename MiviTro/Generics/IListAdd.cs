/*
 * Adds an item, passed as an object, to a list-like collection.
 */
namespace MiviTro.Generics
{
    public interface IListAdd
	{
		void Add(object value);
	}
}
