/*
 * Builds a preview ellipse for an interactive drawing action. The constructor fixes the center and
 * the major axis from two picked points. Each later position change sets only the minor length, as
 * the distance from the center to the cursor. The ellipse is bound to the layout's document
 * without registering in it, and it takes the document defaults before its geometry is set.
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
    [Guid("56579C51-895E-4aac-A7C6-7A8020C9EC70")]
    public class ActionEllipse : ActionEntity
    {
        private vdEllipse ellipse;

        public ActionEllipse(gPoint center, gPoint axis1pos, vdLayout layout)
          : base(center, layout)
        {
            ValueTypeProp |= MiviTro.Actions.BaseAction.valueType.DISTANCE;
            ellipse = new MiviTro.Professional.vdFigures.vdEllipse();
            ellipse.SetUnRegisterDocument(layout.Document);
            ellipse.setDocumentDefaults();
            ellipse.Center = center;
            // The major length and angle come from the vector from center to axis1pos; center
            // (0,0) and axis1pos (3,4) give a length of 5.
            ellipse.MajorLength = gPoint.Distance3D(center, axis1pos);
            ellipse.MajorAngle = Globals.GetAngle(center, axis1pos);
            // The preview starts flat, as a segment along the major axis, until the first position
            // change.
            ellipse.MinorLength = 0.0;
        }

        public override bool HideRubberLine
        {
            get { return false; }
        }

        public override vdFigure Entity
        {
            get { return ellipse; }
        }

        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            // Only the distance counts, not the direction, so a cursor anywhere on a circle around
            // the center gives the same minor length.
            ellipse.MinorLength = gPoint.Distance3D(ellipse.Center, newPosition);
        }

        public override bool needUpdate
        {
            get { return true; }
        }
    }
}
