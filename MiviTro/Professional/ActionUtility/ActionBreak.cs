/*
 * Previews the break command between a fixed first point and the pointer. The first point is kept
 * in world coordinates. Each pointer move snaps the second point onto the original curve. Each
 * draw breaks a clone between the two points and draws the pieces in the curve's color, so the
 * original curve is left unchanged.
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
    /// Action that previews the result of the break command.
    /// </summary>
    internal class ActionBreak : ActionGetPoint
    {
        vdCurve mBreakFigure;
        vdCurve mOriginalFigure;
        vdLayout mlayout;
        gPoint mFirstpt;
        gPoint mSecondpt;
        public ActionBreak(vdLayout layout, vdCurve BreakFigure, gPoint Firstpt)
        {
            this.ValueTypeProp |= BaseAction.valueType.POINT;
            this.ValuePointCS = MiviTro.Actions.ValuePointCoordinateSystem.User;

            this.mOriginalFigure = BreakFigure;
            this.mlayout = layout;
            this.mFirstpt = new gPoint(Firstpt);
            // The first point arrives in user coordinates and is stored in world coordinates.
            // OnPositionChanged also converts the pointer to world before snapping it.
            this.mFirstpt = layout.Document.User2WorldMatrix.Transform(this.mFirstpt);
        }
        void DrawFigs()
        {
            vdFigure NewFig = null;

            // Before any pointer move the second point equals the first, so the preview breaks at
            // a single point.
            if (this.mSecondpt == null)
                this.mSecondpt = new gPoint(this.mFirstpt);

            // A fresh clone on each draw stops repeated Break calls from piling up on the original
            // or on an earlier preview.
            this.mBreakFigure = this.mOriginalFigure.Clone(this.mlayout.Document) as vdCurve;
            this.mBreakFigure.Break(this.mFirstpt, this.mSecondpt, out NewFig);
            double sz = (this.mOriginalFigure.GetRenderPenStyle(this.Render).GetPixelWidth(this.Render) / this.Render.DpiY) * Globals.INCH_MM * 100 + 150;
            vdGdiPenStyle pen = new vdGdiPenStyle(this.mOriginalFigure.PenColor.AsSystemColor(), 255);
            pen.SetLwWidth(sz);
            this.Render.LockPenStyle = pen;
            // For circles and rectangles the broken clone is not drawn; only NewFig is shown, if
            // Break produced one.
            if (!((this.mBreakFigure is vdCircle) || (this.mBreakFigure is vdRect)))
                this.mBreakFigure.Draw(this.Render);
            if (NewFig != null)
                NewFig.Draw(this.Render);
            this.Render.LockPenStyle = null;
        }
        protected override void PureDraw()
        {
            base.PureDraw();
            this.DrawFigs();
        }
        protected override void OnPositionChanged(gPoint newPosition)
        {
            this.mSecondpt = this.mlayout.Document.User2WorldMatrix.Transform(newPosition);
            this.mSecondpt = this.mOriginalFigure.getUserPointNearest(this.mlayout.Document, this.mSecondpt);
        }
    }
}
