/*
 * A read-only, indexed and enumerable list of linesegment items with a count, exposed to COM.
 */
using System;
using System.Runtime.InteropServices;

namespace MiviTro.Geometry
{
    [Guid("380475DB-521A-404d-A3B9-FAF7F27C470E")]
    [ComVisible(true)]
    public interface ILineSegments :System.Collections.IEnumerable 
    {
		int Count {get;}
		linesegment this[int index] {get;}
    }
}
