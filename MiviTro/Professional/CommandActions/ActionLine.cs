/*
 * Previews a straight line from a reference point to the cursor. Both ends start at the reference,
 * and the end point then follows each new position. Overriding ReferencePoint keeps the start
 * point in step when the reference is reassigned; the new value is converted through the
 * document's world-to-user matrix.
 */
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace MiviTro.Professional.CommandActions
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(MiviTro.Actions.IBaseAction))]
    [Guid("CE5F9DD5-21BA-4fce-BA97-0A4A56722EC1")]
    public class ActionLine : ActionEntity
    {
        private vdLine line;

        public ActionLine(gPoint reference, vdLayout layout)
            : base(reference, layout)
        {
            line = new MiviTro.Professional.vdFigures.vdLine();
            line.SetUnRegisterDocument(layout.Document);
            line.setDocumentDefaults();
            line.StartPoint = reference;
            // The line has zero length until the first position change moves EndPoint.
            line.EndPoint = reference;
        }

        public override MiviTro.Geometry.gPoint ReferencePoint
        {
            get
            {
                return base.ReferencePoint;
            }
            set
            {
                base.ReferencePoint = value;
                // Entity returns the line field, so this check skips the update until the line
                // exists. Layout is needed to reach the matrix.
                if (ReferencePoint != null && Entity != null && Layout != null)
                    line.StartPoint = Layout.Document.World2UserMatrix.Transform(ReferencePoint);
            }
        }

        public override bool HideRubberLine
        {
            // The previewed line already draws the segment from the reference to the cursor.
            get { return true; }
        }

        public override MiviTro.Professional.vdPrimaries.vdFigure Entity
        {
            get { return line; }
        }

        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            line.EndPoint = newPosition;
        }

        public override bool needUpdate
        {
            get { return true; }
        }
    }
}
