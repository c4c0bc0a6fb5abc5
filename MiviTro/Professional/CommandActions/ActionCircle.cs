/*
 * Holds three actions that preview a circle as the cursor moves. ActionCircle3p fits a circle
 * through two fixed points and the cursor. ActionCircle2p uses the fixed point and the cursor as
 * the ends of a diameter. ActionCircle keeps the centre fixed and takes the radius from the cursor
 * distance. Each action builds its vdCircle in the constructor with zero radius, changes it only
 * in OnMyPositionChanged, and exposes it through Entity. Their Value overrides return the current
 * radius instead of the base value when the input was not parsed and the value type includes
 * DISTANCE.
 */
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro;
using MiviTro.Serialize;
using MiviTro.Render;
using System.Windows.Forms;


namespace MiviTro.Professional.CommandActions
{
    [System.Runtime.InteropServices.GuidAttribute("BD9CDAF3-8E43-495b-B38E-73A80CA710AD")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IBaseAction))]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    public class ActionCircle3p : MiviTro.Professional.Actions.ActionEntity
    {
        private vdCircle circle;
        private gPoint p1;
        private gPoint p2;
        /// <summary>
        /// p1 and p2 are kept as the two fixed points; the cursor supplies the third.
        /// </summary>
        public ActionCircle3p(gPoint reference1, gPoint reference2,vdLayout layout) : base(reference1, layout)
        {
            circle = new vdCircle();
            circle.SetUnRegisterDocument(layout.Document);
            circle.setDocumentDefaults();
            p1 = reference1;
            p2 = reference2;
            // The centre starts at the first point, so the zero-radius circle sits there until the
            // cursor moves.
            circle.Center = reference1;
            circle.Radius = 0.0;
        }

        /////////////////////////////////////////////////////////////////////////
        public override bool HideRubberLine
        {
            get { return false; }
        }
        public override vdFigure Entity
        {
            get{return circle;}
        }

        public override object Value
        {
            get
            {
                object res = base.Value;
                // res must be non-null, so a null base value is returned as null even for distance
                // input.
                if (!IsParsed && res != null)
                    if ((ValueTypeProp & valueType.DISTANCE) == valueType.DISTANCE)
                        return circle.Radius;
                return res;
            }
        }

        //////////////////////////////////////////////////////////////////////
        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            Vector normal;
            if (!Vector.CalculateNormal3P(p1, p2, newPosition, out normal))
                normal = new Vector();
            if (Globals.GetAreaFrom3Pts(p1, p2, newPosition) > 0)
                normal = normal * -1.0;
            // The matrix maps world points into the plane of the chosen normal, where the centre
            // is solved.
            Matrix v = new Matrix();
            v.ApplyWCS2ECS(normal);
            circle.ExtrusionVector = normal;

            // The centre is solved in the plane of the three points and mapped back to world
            // coordinates with the inverse matrix.
            circle.Center = v.GetInvertion().Transform(Globals.getCircleCenFrom3Pts(v.Transform(p1), v.Transform(p2), v.Transform(newPosition)));
            // The radius is measured in 3D from the world centre to p1, which lies on the circle.
            circle.Radius = gPoint.Distance3D(circle.Center, p1);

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

    [System.Runtime.InteropServices.GuidAttribute("9342D51A-C7E3-41a3-BBE1-AE1349EB4F87")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IBaseAction))]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    public class ActionCircle2p : MiviTro.Professional.Actions.ActionEntity
    {
        private vdCircle circle;
        private gPoint p1;

        /// <summary>
        /// The reference point stays one end of the diameter for the life of the action.
        /// </summary>
        public ActionCircle2p(gPoint reference,vdLayout layout)
            : base(reference, layout)
        {
            circle = new vdCircle();
            circle.SetUnRegisterDocument(layout.Document);
            circle.setDocumentDefaults();
            p1 = reference;
            circle.Center = reference;
            circle.Radius = 0.0;
        }

        /////////////////////////////////////////////////////////////////////////
        public override bool HideRubberLine
        {
            // Returning false keeps the rubber line from the reference point visible.
            get { return false; }
        }
        public override vdFigure Entity
        {
            get { return circle; }
        }

        public override object Value
        {
            get
            {
                object res= base.Value;
                if (!IsParsed && res != null)
                    if ((ValueTypeProp & valueType.DISTANCE) == valueType.DISTANCE)
                        return circle.Radius;
                return res;
            }
        }

        //////////////////////////////////////////////////////////////////////
        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            // Example: p1 at (0,0) and the cursor at (4,3) give centre (2,1.5) and radius 2.5.
            gPoint cen = gPoint.MidPoint(p1, newPosition);
            circle.Center = cen;
            // Distance2D ignores z, so the radius depends only on the XY separation of the two
            // points.
            circle.Radius = gPoint.Distance2D(p1,newPosition)/2.0;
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

    [System.Runtime.InteropServices.GuidAttribute("C6F33A4F-839B-403b-B579-96F79BFBE520")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IBaseAction))]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    public class ActionCircle : MiviTro.Professional.Actions.ActionEntity
    {
        private vdCircle circle;
        /// <summary>
        /// Set only by the setDiameter constructor and false otherwise, so by default the cursor
        /// distance is the radius.
        /// </summary>
        private bool mSetDiameter;

        public ActionCircle(gPoint reference, vdLayout layout, BaseAction.valueType valueType)
            : base(reference, layout)
        {
            // This replaces the value type outright, unlike the other constructors, which add
            // DISTANCE to it.
            ValueTypeProp = valueType;
            circle = new vdCircle();
            circle.SetUnRegisterDocument(layout.Document);
            circle.setDocumentDefaults();
            circle.Center = reference;
            circle.Radius = 0.0;
        }

        public ActionCircle(gPoint reference, vdLayout layout)
            : base(reference, layout)
        {
            // Adding DISTANCE makes Value report the radius for unparsed input.
            ValueTypeProp |= BaseAction.valueType.DISTANCE;
            circle = new vdCircle();
            circle.SetUnRegisterDocument(layout.Document);
            circle.setDocumentDefaults();
            circle.Center = reference;
            circle.Radius = 0.0;
        }

        public ActionCircle(gPoint reference, vdLayout layout, bool setDiameter)
            : base(reference, layout)
        {
            ValueTypeProp |= BaseAction.valueType.DISTANCE;
            circle = new vdCircle();
            circle.SetUnRegisterDocument(layout.Document);
            circle.setDocumentDefaults();
            circle.Center = reference;
            circle.Radius = 0.0;
            mSetDiameter = setDiameter;
        }

        /////////////////////////////////////////////////////////////////////////
        public override bool HideRubberLine
        {
            get { return false; }
        }
        public override vdFigure Entity
        {
            get { return circle; }
        }

        public override object Value
        {
            get
            {
                object res = base.Value;
                // In diameter mode this still returns the radius, which is half of the cursor
                // distance.
                if (!IsParsed && res != null)
                    if ((ValueTypeProp & BaseAction.valueType.DISTANCE) == BaseAction.valueType.DISTANCE)
                        return circle.Radius;
                return res;
            }
        }

        //////////////////////////////////////////////////////////////////////
        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            if (mSetDiameter)
            {
                // In diameter mode, a cursor 10 units from the centre gives radius 5; the centre
                // itself never moves.
                circle.Radius = newPosition.Distance2D(circle.Center) / 2.0;
                return;
            }
            circle.Radius = newPosition.Distance2D(circle.Center);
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
