/*
 * An arc segment given by its center, radius, and start and end angles, which also supplies an
 * object-to-world matrix.
 */
using System;
using MiviTro.Geometry;
using System.Runtime.InteropServices;

namespace MiviTro.Geometry
{
    [Guid("5266FE84-B365-40aa-BC02-3D1AC583B405")]
    [ComVisible(true)]
    public interface IArcSegment :ISegment, IObjectToWorldMatrix 
	{
		gPoint Center{get;}
		double StartAngle {get;}
		double EndAngle {get;}
		double Radius {get;} 



	}
}
