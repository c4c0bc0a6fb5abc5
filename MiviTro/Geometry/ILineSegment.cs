/*
 * A straight segment given by its start and end points, which also supplies an object-to-world
 * matrix.
 */
using System;
using System.Runtime.InteropServices;

namespace MiviTro.Geometry
{
    [Guid("F9804FE6-7274-4465-BDD4-956124EA77D7")]
    [ComVisible(true)]
    public interface ILineSegment :ISegment, IObjectToWorldMatrix 
    {
		gPoint StartPoint { get;}
		gPoint EndPoint   { get;}
		
	}
}
