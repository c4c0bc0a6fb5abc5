/*
 * An enumerable collection whose items can be replaced by index, given as objects.
 */
using System;
using System.Collections.Generic;

namespace MiviTro.Generics
{
    public interface IvdValueTypeCollection :System.Collections.IEnumerable 
	{
		void SetValue(int Index, object item);
	}    
}
