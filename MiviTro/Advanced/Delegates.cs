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
            // Segments run concurrently; only a Break is written to res, so a segment that
            // finishes later with Successed cannot hide it. state.Break
            // still lets lower indices that already started finish.
            Parallel.For(fromInclusive, toExclusive, (ii, state) =>
            {
                ObjectForIdResult r = segment.Evaluate(ii);
                if (r == ObjectForIdResult.Break)
                {
                    res = ObjectForIdResult.Break;
                    state.Break();
                }
            });
            return res;
        }
    }
}
