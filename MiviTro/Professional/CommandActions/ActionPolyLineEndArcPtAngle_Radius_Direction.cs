/*
 * Previews a polyline arc with a fixed included angle and radius, so the chord length is fixed
 * too. The cursor only chooses the chord's direction from the reference point. The rubber line is
 * shown for that direction. When the cursor sits on the previous vertex, the segment collapses to
 * a straight, zero-length one.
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
    [Guid("6F055280-306A-42c5-9BB8-83C812FC03F0")]
    public class ActionPolyLineEndArcPtAngle_Radius_Direction : ActionPolyLine
    {
        /// <summary>
        /// The included angle in radians and the arc radius, both fixed at construction.
        /// </summary>
        private double mIncludedAngle, mRadius;

        public ActionPolyLineEndArcPtAngle_Radius_Direction(gPoint reference, double inangle, double radius, Vertexes vertexes, vdLayout layout)
        : base(reference, vertexes, layout)
        {
            mIncludedAngle = inangle;
            mRadius = radius;
        }

        public override bool HideRubberLine
        {
            get
            {
                return false;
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
                    return new Vertex((gPoint)pline.VertexList[pline.VertexList.Count - 1], pline.VertexList[pline.VertexList.Count - 2].Bulge);
                }
                return val;
            }
        }

        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            Vertex ptPrevious = pline.VertexList[pline.VertexList.Count - 2];
            // A cursor on the previous vertex gives no usable direction, so the end point is
            // placed there and the bulge is cleared.
            if (newPosition.AreEqual(ptPrevious.AsgPoint(), Globals.DefaultMouseMoveEquality))
            {
                ((gPoint)pline.VertexList.Last()).CopyFrom(newPosition);
                ptPrevious.Bulge = 0.0;
                return;
            }
            // Sagitta = r(1 - cos(angle/2)). With r = 1 and angle = pi, sagitta = 1 and bulge =
            // tan(pi/4) = 1.
            double sagitt = mRadius - (mRadius * Math.Cos(mIncludedAngle / 2));
            double bulge = Math.Tan(mIncludedAngle / 4);

            // The chord is 2 * sagitta / bulge, which equals 2r sin(angle/2); the example above
            // gives 2, a diameter.
            double d = (2 * sagitt) / bulge;
            double angle = Globals.GetAngle(ReferencePoint, newPosition);
            // The end point lies at the chord distance along the direction from the reference to
            // the cursor.
            gPoint add = ReferencePoint.Polar(angle, d);
            ((gPoint)pline.VertexList.Last()).CopyFrom(add);
            ptPrevious.Bulge = bulge;
        }
    }
}
