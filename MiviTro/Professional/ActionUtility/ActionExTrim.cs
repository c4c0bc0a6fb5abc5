/*
 * Previews which pieces of the selected curves an extended trim would remove, based on the side of
 * the cutting curve the pointer is on. OnPositionChanged tests that side and sets changed when the
 * side flips, or on the first move. DrawFigs rebuilds the cached pieces only while changed is set.
 * It does this by cloning each selected curve that meets the cutting curve, splitting the clone at
 * every intersection and keeping the pieces on the pointer's side. The kept pieces are drawn with
 * a translucent red pen.
 */
#region Using directives

using System;
using MiviTro.Geometry;

using MiviTro.Render;

using MiviTro.Actions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Constants;

#endregion

namespace MiviTro.Professional.ActionUtility
{
    /// <summary>
    /// Action that previews the curves removed by the extended trim command.
    /// </summary>
    internal class ActionExTrim : ActionGetPoint
    {
        vdCurve mTrimFigure;
        vdLayout mlayout;
        /// <summary>
        /// Holds the negated side of the last pointer position; it is zero until the first move.
        /// </summary>
        double mPrevSide;
        double mSide;
        bool changed;
        vdSelection mTrimSel;
        /// <summary>
        /// Cached preview pieces; DrawFigs rebuilds them only when changed is set and reuses them
        /// otherwise.
        /// </summary>
        vdCurves curves;
        public ActionExTrim(vdLayout layout, vdCurve OffsetFigure, vdSelection TrimSel)
        {
            this.ValueTypeProp |= BaseAction.valueType.POINT;
            this.ValuePointCS = MiviTro.Actions.ValuePointCoordinateSystem.User;

            this.mTrimFigure = OffsetFigure;
            this.mlayout = layout;
            this.mTrimSel = TrimSel;
        }

        /// <summary>
        /// Splits curve at each intersection point from intersectionIndex on. Every piece a split
        /// produces is passed back in with the next index. For points p0 and p1, the curve is split
        /// at p0 and each resulting piece is split again at p1. Pieces produced at the last index
        /// are added directly to newEntities, and a curve that survives a split is added as well. A
        /// curve that a split deletes is marked Deleted. On the next pass it is removed from
        /// newEntities and the loop stops.
        /// </summary>
        internal void BreakCurveFromPoints(gPoints tmpIntersections, vdCurve curve, vdSelection newEntities, int intersectionIndex)
        {
            for (int i = intersectionIndex; i < tmpIntersections.Count; i++)
            {
                if (curve.Deleted)
                {
                    newEntities.RemoveItem(curve);
                    return;
                }
                var pnt = tmpIntersections[i];
                var tmpEntities = new vdSelection();
                bool deleted = false;

                // Other curve types are never split: the loop ends and the curve is not added.
                if (!(curve is vdCircle || curve is vdEllipse || curve is vdPolyline || curve is vdArc || curve is vdLine || curve is vdRect))
                {
                    break;
                }
                deleted = curve.Split(pnt, tmpEntities);

                if (deleted) curve.Deleted = true;

                else newEntities.AddItem(curve, true, vdCollections.vdSelection.AddItemCheck.Nochecking);
                if (tmpEntities.Count > 0)
                {

                    foreach (vdCurve c in tmpEntities)
                    {
                        this.BreakCurveFromPoints(tmpIntersections, c, newEntities, i + 1);
                        c.Update();

                        if (i == tmpIntersections.Count - 1)
                        {
                            newEntities.AddItem(c, true, vdCollections.vdSelection.AddItemCheck.Nochecking);
                        }
                    }

                }
            }
        }


        void DrawFigs()
        {
            if (changed == true)
            {
                this.curves = new vdCurves();
                // With no selection, DrawFigs returns here, the cache stays empty and nothing is
                // drawn.
                if (mTrimSel == null)
                    return;
                if (mTrimSel.Count < 1)
                    return;
                vdSelection trimEntities = new vdSelection();

                for (int i = 0; i < mTrimSel.Count; i++)
                {
                    var entity = this.mTrimSel[i] as vdCurve;
                    if (entity != null)
                    {
                        if (!entity.Equals(this.mTrimFigure))
                        {

                            gPoints intersections = new gPoints();
                            if (this.mTrimFigure.IntersectWith(entity, VdConstInters.VdIntOnBothOperands, intersections))
                            {
                                // A circle or a closed ellipse is skipped unless the cutting curve
                                // meets it at least twice.
                                if (entity is vdCircle)
                                {
                                    if (intersections.Count < 2)
                                        continue;
                                }
                                if (entity is vdEllipse && ((vdEllipse)entity).isClosed())
                                {
                                    if (intersections.Count < 2)
                                        continue;
                                }
                                // The clone is split, not the selected curve, so the preview
                                // changes nothing in the drawing.
                                var newCurve = (vdCurve)entity.Clone(this.mlayout.Document);
                                this.BreakCurveFromPoints(intersections, newCurve, trimEntities, 0);

                            }

                        }
                    }
                }
                foreach (vdCurve entity in trimEntities)
                {
                    if (!entity.Deleted)
                    {
                        // The side is judged at each piece's midpoint by length. mPrevSide is the
                        // negated current side, so a positive product means the piece lies
                        // opposite the pointer and is skipped.
                        var modelPnt = entity.getPointAtDist(entity.Length() / 2);
                        var sdSide = this.mTrimFigure.TestOffsetSide(modelPnt);
                        if (sdSide * mPrevSide > 0) continue;
                        this.curves.AddItem(entity);
                    }
                }
            }
            double sz = (this.mTrimFigure.GetRenderPenStyle(this.Render).GetPixelWidth(this.Render) / this.Render.DpiY) * Globals.INCH_MM * 100 + 150;
            vdGdiPenStyle pen = new vdGdiPenStyle(System.Drawing.Color.Red, 100);
            pen.SetLwWidth(sz);
            this.Render.LockPenStyle = pen;
            foreach (vdCurve entity in this.curves)
            {
                if (!entity.Deleted)
                    entity.Draw(this.Render);
            }
            this.Render.LockPenStyle = null;
        }


        protected override void PureDraw()
        {
            base.PureDraw();

            this.DrawFigs();
        }
        protected override void OnPositionChanged(gPoint newPosition)
        {
            gPoint wcsPnt = this.mlayout.Document.User2WorldMatrix.Transform(newPosition);
            // The pointer is mapped into the cutting curve's ECS, flattened to z = 0 and mapped
            // back, so the side test runs in the curve's plane.
            Matrix mat = this.mTrimFigure.ECSMatrix;
            Matrix invEcs = mat.GetInvertion();
            gPoint rpPnt2 = vdLayout.WorldToRealECSPoint(wcsPnt, invEcs);
            rpPnt2.z = 0;
            wcsPnt = mat.Transform(rpPnt2);
            this.mSide = this.mTrimFigure.TestOffsetSide(wcsPnt);
            // mPrevSide holds the negated previous side, so a positive product means the pointer
            // moved to the opposite side and the preview must be rebuilt.
            if (this.mSide * this.mPrevSide > 0)
            {
                this.changed = true;
            }
            else this.changed = false;
            // Example: a last side of +1 is stored as -1. A new side of +1 gives a product of -1
            // and the cache is reused; a new side of -1 gives +1 and the cache is rebuilt. A zero
            // mPrevSide, as on the first move or after a zero side, forces a rebuild.
            if (this.mPrevSide == 0) this.changed = true;
            this.mPrevSide = this.mSide * -1;
        }
    }
}
