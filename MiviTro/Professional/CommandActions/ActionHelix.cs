/*
 * Previews a helix whose base center, base radius, start angle and turns are fixed when the action
 * is built. The second constructor also sets the top radius and a flag that chooses which
 * dimension the cursor drives. On each position change, the distance from the cursor to the base
 * center becomes either the height or the top radius. The helix is bound to the layout's document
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
	[Guid("C4FB57E4-82A3-4ae9-B219-18A452D4B389")]
	public class ActionHelix : ActionEntity
	{
		private vdHelix helix;
		/// <summary>
		/// When true, the cursor distance sets Height. When false, which is also the state the
		/// first constructor leaves, it sets TopRadius.
		/// </summary>
		private bool mSetHeight;

		public ActionHelix(gPoint BaseCenter, double BaseRadius, vdLayout layout, double SAngle, double Turns)
		  : base(BaseCenter, layout)
		{
			ValueTypeProp |= MiviTro.Actions.BaseAction.valueType.DISTANCE;
			helix = new vdHelix();
			helix.SetUnRegisterDocument(layout.Document);
			helix.setDocumentDefaults();
			helix.BaseCenter = BaseCenter;
			helix.BaseRadius = BaseRadius;
			helix.StartAngle = SAngle;
			helix.Turns = Turns;
		}

		public ActionHelix(gPoint BaseCenter, double BaseRadius, vdLayout layout, double SAngle, double Turns, double TopRadius, bool SetHeight)
			: base(BaseCenter, layout)
		{
			ValueTypeProp |= MiviTro.Actions.BaseAction.valueType.DISTANCE;
			helix = new vdHelix();
			helix.SetUnRegisterDocument(layout.Document);
			helix.setDocumentDefaults();
			helix.BaseCenter = BaseCenter;
			helix.BaseRadius = BaseRadius;
			helix.StartAngle = SAngle;
			helix.Turns = Turns;
			helix.TopRadius = TopRadius;
			mSetHeight = SetHeight;
		}

		public override bool HideRubberLine
		{
			get { return false; }
		}

		public override vdFigure Entity
		{
			get { return helix; }
		}

		protected override void OnMyPositionChanged(gPoint newPosition)
		{
			// With base center (0,0,0) and cursor (0,3,4), the value 5 goes to Height or to
			// TopRadius, depending on mSetHeight.
			if (mSetHeight)
				helix.Height = newPosition.Distance3D(helix.BaseCenter);
			else
				helix.TopRadius = newPosition.Distance3D(helix.BaseCenter);
		}

		public override bool needUpdate
		{
			get { return true; }
		}
	}
}
