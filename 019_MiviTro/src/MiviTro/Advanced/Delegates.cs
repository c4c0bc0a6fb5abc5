using System.Threading.Tasks;
using MiviTro.Advanced.Render;

namespace MiviTro.Advanced
{
    /// <summary>
    /// Offers support for provided  methods 
    /// </summary>
    public static class Delegates
    {
        public static ObjectForIdResult GetSegements_For(IObjectForId segment, int fromInclusive, int toExclusive)
        {
            ObjectForIdResult res = ObjectForIdResult.Successed;
            // Segments run concurrently and each one overwrites res with no lock, so the returned
            // value comes from whichever segment finished last, not always the Break. state.Break
            // still lets lower indices that already started finish.
            Parallel.For(fromInclusive, toExclusive, (ii, state) =>
            {
                res = segment.Evaluate(ii);
                if (res == ObjectForIdResult.Break)
                {
                    state.Break();
                }
            });
            return res;
        }
    }
}
