/*
 * Measures and previews a rectangle from a reference point to the mouse, with its sides aligned to
 * the render's snap angle. Value and PureDraw both move the two points into user coordinates, put
 * the reference point at the origin and rotate by minus SnapAngle. The mouse then gives the
 * rectangle's width and height along the snap axes. PureDraw draws the outline in user coordinates
 * under the inverse user matrix, and HideRubberLine suppresses the plain rubber line.
 */
namespace MiviTro.Actions
{
    using System;
    using System.Runtime.InteropServices;
    using MiviTro.DrawElements;
    using MiviTro.Geometry;
    using MiviTro.Render;

    [ClassInterface(ClassInterfaceType.None), Guid("28E54671-B2B3-4236-BA47-32E399F38D6A"), ComDefaultInterface(typeof(IBaseAction)), ComVisible(true)]
    public class ActionGetRectFromPoint : ActionGetRefPoint
    {
        public ActionGetRectFromPoint()
        {

        }

        protected override void End()
        {
            base.End();
        }

        public override ValuePointCoordinateSystem ValuePointCS
        {
            get
            {
                return ValuePointCoordinateSystem.User;
            }
        }

        public override Object Value
        {
            get
            {
                // Any base value that is not a gPoint is returned as it is.
                if (base.Value as gPoint == null) return base.Value;
                Matrix user = RaiseOnWorldToUserMatrix();

                gPoint v1 = user.Transform(MouseLocation);
                gPoint v2 = user.Transform(ReferencePoint);

                // Translating first and then rotating by minus SnapAngle leaves v1 as the mouse
                // offset along the snap axes. With SnapAngle 0, reference (1,1) and mouse (4,3),
                // v1 becomes (3,2) and the value is Vector(0,3,2).
                Matrix m = new Matrix();
                m.TranslateMatrix(-v2.x, -v2.y, -v2.z);
                m.RotateZMatrix(-Render.SnapAngle);

                v1 = m.Transform(v1);

                // The first component carries the snap angle; the width and height are signed and
                // keep the side the mouse is on.
                return new Vector(Render.SnapAngle, v1.x, v1.y);

            }
        }

        public override Boolean HideRubberLine
        {
            get
            {
                return true;
            }
        }

        protected override void PureDraw()
        {

            base.PureDraw();
            // The previous mix mode is kept and restored after drawing.
            vdglTypes.COLOR_MIX c2 = Render.SetColorMixMode(vdglTypes.COLOR_MIX.Visible);

            Matrix user = RaiseOnWorldToUserMatrix();

            gPoint v1 = user.Transform(MouseLocation);
            gPoint v2 = user.Transform(ReferencePoint);

            Matrix m = new Matrix();
            m.TranslateMatrix(-v2.x, -v2.y, -v2.z);
            m.RotateZMatrix(-Render.SnapAngle);

            v1 = m.Transform(v1);

            // The corners run along the snap axis by v1.x and then perpendicular to it by v1.y;
            // the fifth point repeats v2 to close the outline.
            gPoint dd1 = v2.Polar(Render.SnapAngle, v1.x);

            grPLine line = new grPLine();
            line.Points.Add(v2);
            line.Points.Add(dd1);
            line.Points.Add(dd1.Polar(Render.SnapAngle + Globals.HALF_PI, v1.y));
            line.Points.Add(v2.Polar(Render.SnapAngle + Globals.HALF_PI, v1.y));
            line.Points.Add(v2);

            Render.PushPenstyle(Render.GlobalProperties.RubberBandColor, true);
            // The points are in user coordinates, so the inverse of world-to-user maps them back
            // to world for drawing.
            Render.PushMatrix(user.GetInvertion());
            line.Draw(Render);
            Render.PopMatrix();

            Render.PopPenstyle();
            Render.SetColorMixMode(c2);

        }




    }



}
