/*
 * Previews a polyline arc segment with a fixed included angle. The cursor sets the arc's end
 * point, and the previous vertex gets the bulge tan(angle/4), so the arc shape stays constant as
 * the chord changes. Value returns the picked point as a Vertex that carries that bulge, in user
 * coordinates.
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
    [Guid("D6C06C36-B49C-4fba-9431-C16BB73A7F53")]
    public class ActionPolyLineEndArcPtAngle : ActionPolyLine
    {
        private double mIncludedAngle;

        public ActionPolyLineEndArcPtAngle(gPoint reference, double inangle, Vertexes vertexes, vdLayout layout)
            : base(reference, vertexes, layout)
        {
            mIncludedAngle = inangle;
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
                    // Pairs the picked point with the bulge of the vertex before the moving one,
                    // so the arc data travels with the result.
                    return new Vertex((gPoint)val, pline.VertexList[pline.VertexList.Count - 2].Bulge);
                }
                return val;
            }
        }

        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            Vertex ptPrevious = pline.VertexList[pline.VertexList.Count - 2];
            ((gPoint)pline.VertexList.Last()).CopyFrom(newPosition);
            // An included angle of pi (a half circle) gives tan(pi/4) = 1; pi/2 gives about 0.414.
            ptPrevious.Bulge = Math.Tan(mIncludedAngle / 4);
        }
    }
}
