/*
 * Previews an arc through three points while the cursor moves. Two points are fixed at
 * construction and the cursor supplies the third on every position change. Each change derives a
 * plane normal from the three points and maps them into that plane with a WCS-to-ECS matrix. The
 * arc is solved there, and only the centre is mapped back to world space. ArcPointType chooses
 * whether the cursor is passed as the last or the middle of the three points.
 */
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;

namespace MiviTro.Professional.CommandActions
{
    [System.Runtime.InteropServices.GuidAttribute("3D9E6768-CF08-4190-92C2-6C3250EA8A7B")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IBaseAction))]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    public class ActionArc3P : MiviTro.Professional.Actions.ActionEntity
    {
        private vdArc arc;
        [System.Runtime.InteropServices.ComVisibleAttribute(true)]
        public enum ArcPointType
        {
            Mid,
            End
        }

        gPoint p1;
        gPoint p2;
        /// <summary>
        /// Stays at its default Mid when the three-argument constructor is used.
        /// </summary>
        ArcPointType mpointType;

        public ActionArc3P(gPoint reference1, gPoint reference2, vdLayout layout, ArcPointType arcPoint) : this(reference1, reference2, layout)
        {
            mpointType = arcPoint;
        }

        public ActionArc3P(gPoint reference1, gPoint reference2, vdLayout layout) : base(reference1, layout)
        {

            arc = new vdArc();
            arc.SetUnRegisterDocument(layout.Document);

            arc.setDocumentDefaults();

            // The arc starts with zero radius and zero angles, so it stays degenerate until the
            // first successful position change.
            arc.Center = new gPoint();
            arc.Radius = 0.0;
            arc.StartAngle = 0;
            arc.EndAngle = 0;
            p1 = reference1;
            p2 = reference2;
        }

        ///////////////////////////////////////////////////////////////////////
        public override bool HideRubberLine
        {
            get { return false; }
        }
        ///////////////////////////////////////////////////////////////////////
        public override vdFigure Entity
        {
            get { return arc; }
        }
        /////////////////////////////////////////////////////////////////////////
        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            Vector normal;
            // If no normal can be computed, the zero vector is used instead.
            if (!Vector.CalculateNormal3P(p1, p2, newPosition, out normal))
                normal = new Vector();
            // The normal is reversed whenever the signed area of the three points is positive, so
            // its direction follows their winding.
            if (Globals.GetAreaFrom3Pts(p1, p2, newPosition) > 0)
                normal = normal * -1.0;
            Matrix v = new Matrix();
            v.ApplyWCS2ECS(normal);
            arc.ExtrusionVector = normal;
            bool done = false;
            gPoint center = null;
            double radius = 0, sa = 0, ea = 0;
            switch (mpointType)
            {
                case ArcPointType.Mid:
                    // The cursor is passed last, after p1 and p2.
                    done = Globals.ArcFrom3Points(v.Transform(p1), v.Transform(p2), v.Transform(newPosition), out center, out radius, out sa, out ea);
                    break;
                case ArcPointType.End:
                    // The cursor is passed in the middle, with p2 last.
                    done = Globals.ArcFrom3Points(v.Transform(p1), v.Transform(newPosition), v.Transform(p2), out center, out radius, out sa, out ea);
                    break;
            }

            // A failed solve keeps the previous centre, radius and angles, although the extrusion
            // vector above has already been replaced.
            if (!done) return;
            // Radius and angles are kept as solved in the plane; only the centre needs mapping
            // back through the inverse matrix.
            arc.Center = v.GetInvertion().Transform(center);
            arc.Radius = radius;
            arc.StartAngle = sa;
            arc.EndAngle = ea;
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
