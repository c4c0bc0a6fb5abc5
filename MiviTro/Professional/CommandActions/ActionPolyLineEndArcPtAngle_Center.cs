/*
 * Previews a polyline arc with a fixed included angle, where the cursor picks the arc's center.
 * The end point is the reference rotated about the cursor by the included angle, and the previous
 * vertex gets the bulge tan(angle/4). Value returns that computed end point, not the raw picked
 * point.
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
    [Guid("5629A724-52BB-4ebe-AF1F-AE4ADD01789A")]
    public class ActionPolyLineEndArcPtAngle_Center : ActionPolyLine
    {
        private double mIncludedAngle;

        public ActionPolyLineEndArcPtAngle_Center(gPoint reference, double inangle, Vertexes vertexes, vdLayout layout)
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
                    // Uses the computed last vertex, because the picked point is the center, not
                    // the end point.
                    return new Vertex((gPoint)pline.VertexList[pline.VertexList.Count - 1], pline.VertexList[pline.VertexList.Count - 2].Bulge);
                }
                return val;
            }
        }

        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            Vertex ptPrevious = pline.VertexList[pline.VertexList.Count - 2];

            // The radius is the distance from the cursor (the center) to the reference.
            double r = newPosition.Distance3D(ReferencePoint);
            // This is the direction from the cursor to the reference, advanced by the included
            // angle. Projecting the radius along it rotates the reference about the center.
            double angle = Globals.GetAngle(newPosition, ReferencePoint) + mIncludedAngle;

            gPoint ptAdd = newPosition.Polar(angle, r);

            ((gPoint)pline.VertexList.Last()).CopyFrom(ptAdd);
            // The bulge depends only on the angle; for example, pi/2 gives about 0.414 whatever
            // the cursor position.
            ptPrevious.Bulge = Math.Tan(mIncludedAngle / 4);

           
        }
    }
}
