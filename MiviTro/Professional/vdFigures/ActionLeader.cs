/*
 * Builds a leader interactively: the constructor takes the picked vertices and appends a trailing
 * point at the cursor, and each cursor move replaces that trailing vertex so the leader follows
 * the pointer.
 */
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Geometry;

namespace MiviTro.Professional.vdFigures
{
    internal class ActionLeader : Actions.ActionEntity
    {
        private vdLeader lead;

        /// <summary>
        /// Base arguments run before the body, so the action anchors at the last picked vertex; an
        /// empty list fails there.
        /// </summary>
        public ActionLeader(vdLeader.DimLeaderType type, Vertexes vertexlist, vdPrimaries.vdLayout layout)
            : base(vertexlist[vertexlist.Count - 1], layout)
        {
            lead = new vdLeader();
            lead.SetUnRegisterDocument(layout.Document);
            lead.setDocumentDefaults();
            lead.LeaderType = type;
            vertexlist.Add(new gPoint(layout.CurrentCursorPosInWCS()));
            lead.VertexList = vertexlist;
        }

        public override bool HideRubberLine
        {
            get { return true; }
        }

        public override vdFigure Entity
        {
            get { return lead; }
        }

        public override bool needUpdate
        {
            get { return true; }
        }

        protected override void OnMyPositionChanged(MiviTro.Geometry.gPoint newPosition)
        {
            Vertex v = new Vertex(newPosition);
            // Only the trailing cursor vertex changes; picked vertices stay put.
            lead.VertexList[lead.VertexList.Count - 1] = v;
        }
    }
}
