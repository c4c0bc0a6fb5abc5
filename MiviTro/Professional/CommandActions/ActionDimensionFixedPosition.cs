/*
 * Previews a dimension whose first definition point, line position and rotation are fixed at
 * construction, while the cursor drags the second definition point. Typing undo or u ends the
 * action without a dimension.
 */
using System;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro;
using MiviTro.Serialize;
using MiviTro.Render;
using MiviTro.Professional.Constants;
using System.Windows.Forms;

namespace MiviTro.Professional.CommandActions
{
	internal class ActionDimensionFixedPosition : Actions.ActionEntity
	{
		private vdFigures.vdDimension dim ;

        public ActionDimensionFixedPosition(vdLayout layout, VdConstDimType type, gPoint p1,gPoint Position, double rotation):base(p1,layout)
        {

            dim = new MiviTro.Professional.vdFigures.vdDimension();
            dim.SetUnRegisterDocument(layout.Document);
            dim.setDocumentDefaults();
            dim.dimType= type;
            dim.DefPoint1 = p1;
            // The second point starts at the current cursor position in world coordinates.
            dim.DefPoint2 =new gPoint(layout.CurrentCursorPosInWCS());
            dim.LinePosition = Position;
            dim.Rotation = rotation;
            this.FixPointLocation = FixPointLocationEnum.None;
        }

        public override bool HideRubberLine
        {
            get { return false; }
        }

        public override vdFigure Entity
        {
            get { return dim; }
        }

        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            // Each cursor move replaces the second definition point; DefPoint1 never changes.
            this.dim.DefPoint2= newPosition;
        }

		public override bool needUpdate
		{
			get
			{
				return true;
			}
		}

        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            object tmp;
            ParseAcceptedValues(value, out tmp);
            // Only a text reply is checked for the undo keywords; any other input goes straight to
            // the base parser.
            if (tmp is string)
            {

                string text = value.ToLower();
                // Matching is case-insensitive, so "U" and "Undo" also end the action.
                if (text == "undo" || text == "u")
                {
                    // Clearing the dimension before finishing leaves Entity returning null.
                    this.dim = null;
                    this.FinishAction(this);
                    return true;
                }

            }
            return base.Parse(value, user2world, lunits, aunits);
        }
       
        public override void MouseDown(MouseEventArgs e)
        {
            
            base.MouseDown(e);
          
        }
        
     }
}
