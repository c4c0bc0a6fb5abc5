/*
 * Gives gPoints the non-generic enumerator by forwarding to its typed GetEnumerator.
 */
using System.Collections;
using System.Collections.Generic;

namespace MiviTro.Geometry
{
    public partial class gPoints : IEnumerable<gPoint>
    {
        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }
}
