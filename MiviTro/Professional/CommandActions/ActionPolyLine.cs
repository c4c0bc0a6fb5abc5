/*
 * Previews a polyline being drawn. The given vertexes become the vertex list, and a copy of the
 * reference is appended as the moving last vertex. When the action is activated with polar
 * tracking and pline auto-snap on, the render snap angle is aimed along the end of the last fixed
 * segment. The saved angle is restored on deactivation. The arc variants derive from this class:
 * they reposition the last vertex and set the bulge of the vertex before it.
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
	[Guid("99DB4612-9C85-4746-87C5-FA330405A22D")]
	public class ActionPolyLine : ActionEntity
	{
		/// <summary>
		/// Written in Activated and restored in DeActivated, each only when the base call returns
		/// true.
		/// </summary>
		private double saveSnapAngle;
		protected vdPolyline pline;

		public ActionPolyLine(gPoint reference, Vertexes vertexes, vdLayout layout)
		  : base(reference, layout)
		{
			pline = new vdPolyline();
			pline.SetUnRegisterDocument(layout.Document);
			pline.setDocumentDefaults();
			pline.VertexList = vertexes;
			pline.VertexList.Add(new gPoint(reference));


		}

		public override bool Activated()
		{
			bool result = base.Activated();
			if (result)
			{
				//save snap axis
				saveSnapAngle = Render.SnapAngle;
                if (Layout.PolarTrack && (Layout.ActivePolarTrackActionFlag & MiviTro.Professional.Actions.PolarTrackActionFlags.PlineAutoSnap)!=0)
				{
					// The last vertex is the moving cursor vertex, so the last fixed segment runs
					// from Count-3 to Count-2; fewer than three vertices means no such segment.
					if (pline.VertexList.Count > 2)
					{
						//found next angle
						Vertex ptNotLast = pline.VertexList[pline.VertexList.Count - 3];
						// The segment's bulge is stored on its start vertex, ptNotLast, which is
						// why its sign is read below.
						Vertex ptLast = pline.VertexList[pline.VertexList.Count - 2];
						gPoint ptcenter;
						double radi, start, end;
						// If the pair forms an arc, the snap follows the tangent at ptLast.
						// Otherwise it follows the straight segment.
						if (Globals.Bulge2Arc(ptNotLast, ptLast, out ptcenter, out radi, out start, out end))
						{
							if (ptNotLast.Bulge < 0)
							{
								// For an arc segment the snap angle is the tangent, 90 degrees
								// from the radius, measured at the end point in the direction of travel.
								Render.SnapAngle = Globals.FixAngle(ptcenter.GetAngle(ptLast) - Globals.HALF_PI);
							}
							else
							{
								// A non-negative bulge turns the other way, so the tangent is the
								// radius direction plus 90 degrees.
								Render.SnapAngle = Globals.FixAngle(ptcenter.GetAngle(ptLast) + Globals.HALF_PI);
							}

						}
						else
						{
							// A straight segment: snap along its direction from ptNotLast to
							// ptLast.
							Render.SnapAngle = ptNotLast.GetAngle(ptLast);
						}

					}

					// Redraws so the preview reflects the new snap angle right away.
					Draw();
				}
			}
			return result;
		}

		public override bool DeActivated()
		{
			bool result = base.DeActivated();
			if (result)
			{
                // Restores the snap angle that was in place before activation, so other actions do
                // not inherit the polyline's tangent snap.
                Render.SnapAngle = saveSnapAngle;
			}
			return result;
		}

		public override bool HideRubberLine
		{
			get
			{
				return true;
			}
		}

		public override vdFigure Entity
		{
			get
			{
				return pline;
			}
		}

		protected override void OnMyPositionChanged(gPoint newPosition)
		{
			((gPoint)pline.VertexList.Last()).CopyFrom(newPosition);
		}

		public override bool needUpdate
		{
			get
			{
				return true;
			}
		}

        /// <summary>
        /// Adds nothing beyond the base behaviour.
        /// </summary>
        public override void FinishAction(MiviTro.Actions.BaseAction Action)
        {
            base.FinishAction(Action);
        }
	}
}
