/*
 * Lets a collection report the Type of the items it holds.
 */
using System;

namespace MiviTro.Generics
{
    public interface IItemTypeCollection
	{
		Type ItemType{get;}
	}
}
