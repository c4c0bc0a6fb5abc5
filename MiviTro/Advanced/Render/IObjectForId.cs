/*
 * A delegate run over a half-open index range, and its three result codes.
 */
namespace MiviTro.Advanced.Render
{
    internal delegate ObjectForIdResult GetSegements_For_Delegate(IObjectForId segment, int fromInclusive, int toExclusive);

    public enum ObjectForIdResult
	{
		Successed = 0,

		Failed = 1,

		Break = 2,
	}
}
