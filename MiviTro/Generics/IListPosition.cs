/*
 * A cursor over a list that reads or sets the current item and moves first, last, next or
 * previous.
 */
using System.ComponentModel;

namespace MiviTro.Generics
{
    [Browsable(false)]
    public interface IListPosition
	{
		object Current{get;}
		int CurrentIndex{get;}
		
		void SetCurrentIndex(int index);

		object Start();
        
		object Last();
        
		object Next(); 
        
		object Previous();

		bool SetPosition(object entity);
		
        
	}
}
