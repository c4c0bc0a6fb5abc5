using System;
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;

namespace MiviTro.Professional.CommandActions
{
    /// <summary>
    /// The stretch action: from a base point the user picks where the chosen grips of the
    /// selected figures go. While the mouse moves, copies of the figures are drawn with their
    /// grips moved; when the point is given the grips of the figures themselves are moved
    /// (in one undo group).
    /// </summary>
    public class CmdMoveGripPoints : ActionGetRefPoint
    {
        readonly gPoint mFromPoint;
        readonly vdLayout mLayout;
        readonly vdSelection mSelection;
        readonly vdArray<Int32Array> mGrips;
        vdFigure[] mPreview;

        /// <summary>
        /// fromPoint is the base point in user coordinates; grips holds, for each figure of
        /// selection in the same order, the indexes of the grips to move.
        /// </summary>
        public CmdMoveGripPoints(gPoint fromPoint, vdLayout layout, vdSelection selection, vdArray<Int32Array> grips)
            : base()
        {
            mFromPoint = new gPoint(fromPoint);
            mLayout = layout;
            mSelection = selection;
            mGrips = grips;
            if (layout != null && layout.Document != null)
                ReferencePoint = layout.Document.User2WorldMatrix.Transform(mFromPoint);
        }

        /// <summary>
        /// Moves the grips (indexes) of fig by the displacement from fromPoint to toPoint, both
        /// given in the user system that user2world maps to the world.
        /// </summary>
        public static void MoveGripPointsAt(vdFigure fig, Int32Array indexes, gPoint fromPoint, gPoint toPoint, Matrix user2world)
        {
            if (fig == null || indexes == null || indexes.Count == 0 || fromPoint == null || toPoint == null)
                return;
            Matrix mat = user2world ?? new Matrix();
            gPoint wf = mat.Transform(fromPoint);
            gPoint wt = mat.Transform(toPoint);
            fig.MoveGripPointsAt(indexes, wt.x - wf.x, wt.y - wf.y, wt.z - wf.z);
        }

        /// <summary>The figures whose grips move.</summary>
        public vdSelection Selection
        {
            get { return mSelection; }
        }

        /// <summary>For each figure of Selection, the indexes of its grips that move.</summary>
        public vdArray<Int32Array> GripIndexes
        {
            get { return mGrips; }
        }

        Matrix User2World
        {
            get { return mLayout != null && mLayout.Document != null ? mLayout.Document.User2WorldMatrix : new Matrix(); }
        }

        protected override void OnPositionChanged(gPoint newPosition)
        {
            base.OnPositionChanged(newPosition);
            if (newPosition == null || mSelection == null || mGrips == null || mLayout == null)
                return;
            Matrix user2world = User2World;
            gPoint toPoint = user2world.GetInvertion().Transform(newPosition);
            int count = Math.Min(mSelection.Count, mGrips.Count);
            mPreview = new vdFigure[count];
            for (int k = 0; k < count; k++)
            {
                vdFigure copy = mSelection[k].Clone(mLayout.Document) as vdFigure;
                if (copy == null)
                    continue;
                MoveGripPointsAt(copy, mGrips[k], mFromPoint, toPoint, user2world);
                copy.Update();
                mPreview[k] = copy;
            }
        }

        protected override void PureDraw()
        {
            base.PureDraw();
            if (mPreview == null || Render == null)
                return;
            foreach (vdFigure fig in mPreview)
                if (fig != null)
                    fig.Draw(Render);
        }

        protected override void OnFinishAction()
        {
            base.OnFinishAction();
            gPoint toPoint = Value as gPoint;
            if (toPoint == null || mSelection == null || mGrips == null || mLayout == null || mLayout.Document == null)
                return;
            vdDocument doc = mLayout.Document;
            doc.UndoHistory.StoreUndoGroup(true, "STRETCH");
            int count = Math.Min(mSelection.Count, mGrips.Count);
            for (int k = 0; k < count; k++)
            {
                vdFigure fig = mSelection[k];
                fig.Invalidate();
                MoveGripPointsAt(fig, mGrips[k], mFromPoint, toPoint, doc.User2WorldMatrix);
                fig.Update();
                fig.Invalidate();
            }
            doc.UndoHistory.StoreUndoGroup(false, "STRETCH");
        }
    }
}
