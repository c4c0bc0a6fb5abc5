/*
 * Previews a spline that is stored as a polyline. It uses the same vertex handling as
 * ActionPolyLine, with a moving last vertex that follows the cursor. The requested spline flag is
 * applied, but control-point mode falls back to the standard flag when vertexes has fewer than
 * three entries.
 */
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Constants;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace MiviTro.Professional.CommandActions
{
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(MiviTro.Actions.IBaseAction))]
	[Guid("DB04C713-BD6A-4768-BD48-259804A3D003")]
	public class ActionSpLine : ActionEntity
	{
		protected vdPolyline pline;

		public ActionSpLine(gPoint reference, Vertexes vertexes, vdLayout layout, VdConstSplineFlag splineflag)
		  : base(reference, layout)
		{
			pline = new vdPolyline();
			pline.SetUnRegisterDocument(layout.Document);
			pline.setDocumentDefaults();
			pline.VertexList = vertexes;
			pline.VertexList.Add(new gPoint(reference));
			pline.SPlineFlag = splineflag;
			// Control-point mode is switched to the standard flag when vertexes has fewer than
			// three entries.
			if (splineflag == VdConstSplineFlag.SFlagCONTROLPOINTS && vertexes.Count < 3)
				pline.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD;
		}

		public override vdFigure Entity
		{
			get
			{
				return pline;
			}
		}

		/// <summary>
		/// Moves the trailing vertex in place; the spline is rebuilt from the changed vertex list.
		/// </summary>
		protected override void OnMyPositionChanged(gPoint newPosition)
		{
			((gPoint)pline.VertexList.Last()).CopyFrom(newPosition);
		}
	}
}
