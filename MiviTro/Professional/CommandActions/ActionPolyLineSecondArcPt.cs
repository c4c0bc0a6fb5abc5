/*
 * Previews a polyline arc through three points: the previous vertex, the fixed second point, and
 * the cursor as the end point. The center, radius and angles come from ArcFrom3Points. The bulge
 * is negated when the computed arc does not start at the previous vertex, because the polyline
 * segment runs from that vertex. Value returns the picked point with the resulting bulge.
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
    [Guid("C541F386-A8CE-404e-B549-539AC46B5C60")]
    public class ActionPolyLineSecondArcPt : ActionPolyLine
    {
        /// <summary>
        /// The fixed point that the arc must pass through, copied in by the constructor.
        /// </summary>
        private gPoint mSecondpt = new gPoint();

        public ActionPolyLineSecondArcPt(gPoint reference, gPoint secondpt, Vertexes vertexes, vdLayout layout)
        : base(reference, vertexes, layout)
        {
            mSecondpt.CopyFrom(secondpt);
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

            gPoint arcCenter = null;
            double arcRadius = 0, arcstartAngle = 0, arcEndAngle = 0;
            // The bulge stays 0, a straight segment, when ArcFrom3Points returns false.
            double newbulge = 0;
            // The arguments are passed in this order: previous vertex, cursor, second point.
            if (Globals.ArcFrom3Points(ptPrevious.AsgPoint(), newPosition, mSecondpt, out arcCenter, out arcRadius, out arcstartAngle, out arcEndAngle))
            {
                newbulge = Globals.Arc2Bulge(arcCenter, arcRadius, arcstartAngle, arcEndAngle);
                //poliline expects none reverse arc
                if (!((gPoint)ptPrevious).AreEqual(arcCenter.Polar(arcstartAngle, arcRadius), Globals.DefaultMouseMoveEquality))
                    newbulge *= -1;
            }
            // The bulge is assigned in either case, so a failed fit clears any earlier bulge.
            ptPrevious.Bulge = newbulge;
        }
    }
}
