/*
 * Lets DoubleArray's non-generic enumerator reuse its generic GetEnumerator.
 */
using System.Collections;
using System.Collections.Generic;

namespace MiviTro.Geometry
{
    public partial class DoubleArray : IEnumerable<double>
    {
        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }
}
