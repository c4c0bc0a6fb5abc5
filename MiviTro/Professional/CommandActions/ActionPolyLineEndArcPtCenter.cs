/*
 * Previews a polyline arc around a fixed center. The radius and start angle come from the center
 * and the reference point, so the cursor only picks the end angle. The end point is projected onto
 * that circle, and the previous vertex's bulge is derived from the start and end angles. Value
 * projects the picked point onto the circle the same way.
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
    [Guid("044B7EC9-9824-4734-95A2-C4E1106D90DA")]
    public class ActionPolyLineEndArcPtCenter : ActionPolyLine
    {
        private double mRadius;
        /// <summary>
        /// Holds its own coordinates, copied in by the constructor.
        /// </summary>
        private gPoint mCenter = new gPoint();
        private double mStartAngle;

        public ActionPolyLineEndArcPtCenter(gPoint reference, gPoint center, Vertexes vertexes, vdLayout layout)
            : base(reference, vertexes, layout)
        {
            mCenter.CopyFrom(center);
            mRadius = center.Distance3D(reference);
            mStartAngle = center.GetAngle(reference);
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
                    gPoint ptAdd = (gPoint)val;
                    //Vector in ptAdd direction always equal to radius
                    double angle = mCenter.GetAngle(ptAdd);
                    // With center (0,0) and radius 2, a pick at (5,0) becomes (2,0).
                    ptAdd = mCenter.Polar(angle, mRadius);
                    return new Vertex(ptAdd, pline.VertexList[pline.VertexList.Count - 2].Bulge);
                }
                return val;
            }
        }

        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            Vertex ptPrevious = pline.VertexList[pline.VertexList.Count - 2];
            double angle = mCenter.GetAngle(newPosition);
            // Projects the cursor direction onto the fixed circle, so the end point always lies on
            // the arc.
            gPoint ptAdd = mCenter.Polar(angle, mRadius);

            ((gPoint)pline.VertexList.Last()).CopyFrom(ptAdd);
            // The bulge spans from the start angle at the reference to the cursor's angle about
            // the fixed center.
            ptPrevious.Bulge = Globals.Arc2Bulge(mCenter, mRadius, mStartAngle, angle);

        }
    }
}
