/*
 * Previews a polyline arc that continues tangentially from the end of the existing vertices,
 * starting at the last vertex. The constructor derives the tangent direction from the last two
 * entries and keeps their bulge. On each move, the arc center is found as the intersection of two
 * lines: the perpendicular bisector of the chord to the cursor, and the perpendicular to the
 * tangent at the reference. The arc's orientation and the new bulge follow from that center. Value
 * returns the picked point with the resulting bulge.
 */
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
    [Guid("B92A3917-5569-4171-B030-F9842FB2C4D5")]
    public class ActionPolyLineEndArcPtTangetial : ActionPolyLine
    {
        /// <summary>
        /// angle is the tangent direction at the start of the new arc. bulge is the previous
        /// segment's bulge, whose sign decides the turning side.
        /// </summary>
        double angle, bulge;

        public ActionPolyLineEndArcPtTangetial(Vertexes vertexes, vdLayout layout)
            : base(vertexes.Last().AsgPoint(), vertexes, layout)
        {
            Vertex ptLast = vertexes[vertexes.Count - 1], ptBeforeLast = vertexes[vertexes.Count - 2];
            gPoint ptcenter;
            double radi, start, end;
            bulge = ptBeforeLast.Bulge;
            if (Globals.Bulge2Arc(ptBeforeLast, ptLast, out ptcenter, out radi, out start, out end))
            {
                // For an arc, the tangent is the radius direction at the end point plus 90
                // degrees.
                angle = ptcenter.GetAngle(ptLast) + Globals.HALF_PI;
            }
            else
            {
                // For a straight segment, the tangent is simply the segment's direction.
                angle = ptBeforeLast.GetAngle(ptLast);
            }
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

        public override bool HideRubberLine
        {
            get
            {
                return false;
            }
        }

        protected override void OnMyPositionChanged(gPoint newPosition)
        {

            Vertex ptPrevious = pline.VertexList[pline.VertexList.Count - 2];
            ((gPoint)pline.VertexList.Last()).CopyFrom(newPosition);

            gPoint center = new gPoint();

            // onArc1 and onArc3 span the chord's perpendicular bisector. ReferencePoint and onArc2
            // span the normal to the tangent. The center lies on both lines.
            gPoint onArc1 = gPoint.MidPoint(ReferencePoint, newPosition);
            gPoint onArc2 = ReferencePoint.Polar(angle + Globals.HALF_PI, 1.0);
            gPoint onArc3 = onArc1.Polar(ReferencePoint.GetAngle(newPosition) + Globals.HALF_PI, 1.0);

            // A result of zero is treated as no intersection. The end point has already moved, but
            // the bulge keeps its earlier value.
            if (Globals.IntersectionLL2D(onArc1, onArc3, ReferencePoint, onArc2, center) == 0)
                return;

            // This is the turn from the tangent to the chord, normalized. A value up to pi places
            // the cursor on one side of the tangent, and a larger value places it on the other.
            double incluedAngle = Globals.FixAngle(ReferencePoint.GetAngle(newPosition) - angle);
            bool direction = bulge >= 0;
            // This combines the cursor's side with the sign of the previous bulge. The first
            // assignment of direction is always overwritten here.
            if (incluedAngle <= Globals.PI)
            {
                direction = false;
                if (bulge >= 0) direction = true;
            }
            else
            {
                direction = true;
                if (bulge >= 0) direction = false;
            }

            double startangle = center.GetAngle(ReferencePoint);
            double endangle = center.GetAngle(newPosition);

            // For the reversed direction, the angles are swapped and the bulge is negated below,
            // so Arc2Bulge always receives them in the same order.
            if (!direction)
            {
                double swap = startangle;
                startangle = endangle;
                endangle = swap;
            }

            ptPrevious.Bulge = Globals.Arc2Bulge(center, center.Distance2D(ReferencePoint), startangle, endangle);
            if (!direction)
                ptPrevious.Bulge *= -1;


        }
    }
}
