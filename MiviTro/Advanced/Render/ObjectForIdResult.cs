/*
 * Evaluates items by index, with Started and FInshed bracketing each half-open index range.
 */
namespace MiviTro.Advanced.Render
{
    public interface IObjectForId
	{
		ObjectForIdResult Evaluate(int ii);
		int NItems{get;}
		int ForSectionSize{get;}	
		void Started(int fromInclusive, int toExclusive);
		void FInshed(int fromInclusive, int toExclusive);
	}
}
