/*
 * Builds a cloud outline from the cursor path. As the pointer moves, a vertex with a fixed arc
 * bulge is appended each time the pointer has travelled more than the arc distance from the last
 * vertex. The action finishes with the polyline closed once the pointer comes back within one pick
 * size of the start. A plain vertex list tracks the same points so that the signed area can decide
 * which way the arcs bulge.
 */
using System.Windows.Forms;

using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.CommandActions
{
    /// <summary>
    /// This action is used to make drawing clouds.
    /// </summary>
    public class ActionCloud : ActionEntity
    {
        #region Variables
        private vdPolyline mPolyline;
        /// <summary>
        /// Bulge given to every new vertex; its sign sets the side the arcs bulge to, and
        /// ReversePolyline replaces it with the negated value.
        /// </summary>
        private double mBulge = 0.5206;
        /// <summary>
        /// Copy of the traced points without bulge, used only to measure the signed area of the
        /// outline.
        /// </summary>
        private Vertexes mAreaVertexList;
        private double mArcDistance;
        private vdLayout mLayout;
        private gPoint mCurrentPositionUser;
        private gPoint mStartPosition;
        private double mEndDistance;
        #endregion
        public ActionCloud(gPoint reference, vdLayout layout, double arcdistance)
            : base(reference, layout)
        {
            mArcDistance = arcdistance;
            mLayout = layout;
            mCurrentPositionUser = new gPoint(reference);
            mStartPosition = new gPoint(reference);

            mPolyline = new vdPolyline(layout.Document);
            mPolyline.VertexList.Add(new Vertex(reference, mBulge));
            mAreaVertexList = new Vertexes();
            mAreaVertexList.Add(new Vertex(reference));
            // Closing tolerance in drawing units: the scaled pick size in pixels times the size of
            // one pixel.
            mEndDistance = mLayout.Document.GlobalRenderProperties.PickSizeScaled * mLayout.Document.ActiveActionRender.PixelSize;
        }
        private void ReversePolyline()
        {
            if (mPolyline == null)
                return;
            // Assigns the negated value rather than toggling it, so repeated calls while the area
            // stays positive leave the arcs unchanged.
            foreach (Vertex item in mPolyline.VertexList)
            {
                item.Bulge = -mBulge;
            }
        }
        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            if (mCurrentPositionUser == null)
                return;
            if (mLayout == null)
                return;
            // Requiring more than one vertex keeps the action from closing on the first move away
            // from the start point.
            if (mPolyline.VertexList.Count > 1 && mStartPosition.Distance2D(newPosition) < mEndDistance)
            {
                mPolyline.Flag = MiviTro.Professional.Constants.VdConstPlineFlag.PlFlagCLOSE;
                this.FinishAction(this);
            }
            double d = mCurrentPositionUser.Distance2D(newPosition);
            // Example: with an arc distance of 1, a move of 0.8 from the last vertex adds nothing;
            // a move of 1.2 adds a vertex, which becomes the new anchor.
            if (mArcDistance < d)
            {
                gPoint gp = new gPoint(newPosition);
                mPolyline.VertexList.Add(new Vertex(gp, mBulge));
                mAreaVertexList.Add(new Vertex(gp));
                mCurrentPositionUser = new gPoint(newPosition);
            }
            // A positive signed area flips all arcs to the other side, including the vertex just
            // added.
            if (mAreaVertexList.Area() > 0)
                ReversePolyline();
        }

        public override vdFigure Entity => mPolyline;
        public override bool HideRubberLine => false;

        public override bool needUpdate => true;
    }
}
