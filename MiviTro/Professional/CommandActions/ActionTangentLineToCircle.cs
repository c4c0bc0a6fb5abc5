/*
 * Previews a line that runs from a fixed circle to the cursor and touches the circle tangentially.
 * Each cursor move maps the point into the circle's object space and computes both tangent points
 * there. It keeps the tangent point nearer the first picked point.
 */
using System;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro;
using MiviTro.Serialize;
using System.Windows.Forms;

namespace MiviTro.Professional.CommandActions
{
  public class ActionTangentLineToCircle : MiviTro.Professional.Actions.ActionEntity
	{
		private vdCircle mCircle = null;
        private gPoint mFirstPoint = null;
		private vdLine mLine = null;
        /// <summary>
        /// Captured once from the circle's ECS matrix in the constructor.
        /// </summary>
        Matrix mObjectToView;

        public ActionTangentLineToCircle(vdCircle FirstCircle, gPoint FirstPoint, vdLayout layout)
		:base(FirstPoint, layout)
		{
		    ValueTypeProp |= valueType.POINT;
            mCircle = FirstCircle;
            mFirstPoint = FirstPoint;
            mObjectToView = mCircle.ECSMatrix;
        }

		public override bool HideRubberLine
		{
			get{return true;}
		}
		public override vdFigure Entity
		{
			get{return mLine;}
		}

		//////////////////////////////////////////////////////////////////////
		protected override void OnMyPositionChanged(gPoint newPosition)
		{
            if (newPosition == null)
                return;
            gPoint wPt = Layout.Document.User2WorldMatrix.Transform(newPosition);
            gPoint zpt = Globals.getPlaneZatXY(mObjectToView,wPt);
            gPoint oPt = mObjectToView.GetInvertion().Transform(zpt);
            // The code treats the object-space origin as the circle centre.
            gPoint oPt1 = new gPoint(0, 0, 0);
            double dist = oPt1.Distance3D(oPt);
            double dAng = Globals.GetAngle(oPt1, oPt);
            // d² − r² is negative when the cursor is inside the circle; no tangent exists then,
            // and the line is left as it was.
            double Dist = System.Math.Pow(dist, 2) - System.Math.Pow(mCircle.Radius, 2);
            if (Dist < 0) return;
            // This is the angle at the centre between the cursor direction and a tangent point: r
            // = 3 and d = 5 give atan(4/3) ≈ 53.13°.
            double dAng1 = System.Math.Atan(System.Math.Sqrt(Dist) / mCircle.Radius);
            gPoint ep1, ep2;
            ep1 = oPt1.Polar(dAng + dAng1, mCircle.Radius);
            ep2 = oPt1.Polar(dAng - dAng1, mCircle.Radius);
            ep1 = mObjectToView.Transform(ep1);
            ep2 = mObjectToView.Transform(ep2);
            double p1 = mFirstPoint.Distance3D(ep1);
            double p2 = mFirstPoint.Distance3D(ep2);
            gPoint fp = null;
            // When both distances are equal, ep1 is kept.
            if (p1 > p2)
                fp = ep2;
            else fp = ep1;
            // The line is created on the first valid position, so Entity is null until then.
            if (mLine == null)
                mLine = new vdLine(Layout.Document);
            // The reference point moves to the chosen tangent point in world coordinates.
            ReferencePoint = fp;
            mLine.StartPoint = Layout.World2UserMatrix.Transform(fp);
            mLine.EndPoint = Layout.World2UserMatrix.Transform(wPt);

            return;
		}
		//////////////////////////////////////////////////////////////////////
		public override bool needUpdate
		{
			get
			{
				return true;
			}
		}
	}
}
