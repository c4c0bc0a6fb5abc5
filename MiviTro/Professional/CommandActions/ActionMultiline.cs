/*
 * Previews a multiline being drawn. When a template multiline is given, its properties are matched
 * onto a fresh multiline. The vertex list is then replaced by the supplied vertices plus the
 * reference point. That trailing vertex follows the cursor on each position change.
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
	[Guid("963DB490-0B13-400f-A236-180A5AF92418")]
	public class ActionMultiline : ActionEntity
	{
		protected vdMultiline mLine;

		public ActionMultiline(gPoint reference, vdLayout layout, Vertexes verts, vdMultiline multiline)
		  : base(reference, layout)
		{
			this.mLine = new vdMultiline();
			if (multiline != null)
			{
				mLine.SetUnRegisterDocument(layout.Document);
				mLine.setDocumentDefaults();
                // Matching runs after setDocumentDefaults, so the template's properties replace
                // the defaults.
                mLine.MatchProperties(multiline, layout.Document);
			}
			else
			{
				mLine.SetUnRegisterDocument(layout.Document);
				mLine.setDocumentDefaults();
			}

            // The list is cleared first, so it holds only verts followed by the reference.
            mLine.VertexList.RemoveAll();
            mLine.VertexList.AddRange(verts);

			// OnMyPositionChanged moves whatever Last() returns, so this appended vertex must stay
			// last.
			mLine.VertexList.Add(reference);
			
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
				return mLine;
			}
		}

		public override bool needUpdate
		{
			get
			{
				return true;
			}
		}

		/// <summary>
		/// Moves the trailing vertex in place by copying coordinates into it; no new vertex is
		/// added.
		/// </summary>
		protected override void OnMyPositionChanged(gPoint newPosition)
		{
            ((gPoint)(this.mLine.VertexList.Last())).CopyFrom(newPosition);
		}
	}
}
