/*
 * Previews a polyline arc of fixed radius. The cursor sets the end point, and the previous
 * vertex's bulge is computed from the chord length and the radius. If the chord is zero or longer
 * than the diameter, no such arc exists and the segment is drawn straight. Value returns the
 * picked point with that bulge.
 */
using System;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace MiviTro.Professional.CommandActions
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(MiviTro.Actions.IBaseAction))]
    [Guid("011F380E-617C-4d0a-9371-403EF8CA70B5")]
	public class ActionPolyLineEndArcPtRadius : ActionPolyLine
	{
		private double mRadius;

		public ActionPolyLineEndArcPtRadius(gPoint reference, double radius, Vertexes vertexes, vdLayout layout)
			: base(reference, vertexes, layout)
		{
			mRadius = radius;
		}

		public override ValuePointCoordinateSystem ValuePointCS
		{
			get
			{
				return MiviTro.Actions.ValuePointCoordinateSystem.User;
			}
		}

		public override object Value
		{
			get
			{
				object val = base.Value;
				if (val is gPoint)
				{
					return new Vertex((gPoint)val, pline.VertexList[pline.VertexList.Count - 2].Bulge);
				}
				return val;
			}
		}

		protected override void OnMyPositionChanged(gPoint newPosition)
		{
			Vertex ptPrevious = pline.VertexList[pline.VertexList.Count - 2];
			((gPoint)pline.VertexList.Last()).CopyFrom(newPosition);

			double length1 = newPosition.Distance3D(ptPrevious.AsgPoint());
			double distance2 = length1 / 2;
			// A zero chord, or a half chord longer than the radius, cannot lie on a circle of
			// mRadius, so the bulge becomes 0.
			if (Globals.AreEqual(length1, 0.0, Globals.DefaultMouseMoveEquality) || distance2 > mRadius)
			{
				ptPrevious.Bulge = 0.0;
				return;
			}

			// This is the distance from the center to the chord. With r = 5 and a chord of 8: half
			// chord 4, distance 3, sagitta 2, bulge 2*2/8 = 0.5.
			double distance1 = Math.Sqrt(mRadius * mRadius - distance2 * distance2);
			double sagitt = mRadius - distance1;
			// Bulge = 2 * sagitta / chord, which is always non-negative here and gives the smaller
			// arc.
			double bulge = (2 * sagitt) / length1;
			ptPrevious.Bulge = bulge;
		}
	}
}
