using System;
using System.Drawing;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.ActionUtility
{
    /// <summary>
    /// An action that picks one figure with one click. While the cursor moves, the figure under
    /// it is handed to OnDrawVisualize, so a derived action can show what the pick will do.
    /// </summary>
    internal class ActionGetSingleEntity : ActionGetPoint
    {
        internal vdLayout mlayout;
        readonly vdDocument.LockLayerMethodEnum mLockLayerMethod;

        public ActionGetSingleEntity(vdLayout layout, vdDocument.LockLayerMethodEnum locklayerMethod)
            : base()
        {
            mlayout = layout;
            mLockLayerMethod = locklayerMethod;
        }

        /// <summary>The figure under the cursor; null when there is none.</summary>
        public vdFigure getMouseOverEntity()
        {
            if (mlayout == null || Render == null)
                return null;
            return mlayout.GetEntityFromPoint(GdiMousePos, Render.GlobalProperties.PickSizeScaled, false, mLockLayerMethod);
        }

        /// <summary>Draws what picking fig at the world point worldpt would do.</summary>
        protected virtual void OnDrawVisualize(vdFigure fig, gPoint worldpt)
        {
        }

        protected override void PureDraw()
        {
            base.PureDraw();
            vdFigure fig = getMouseOverEntity();
            if (fig != null)
                OnDrawVisualize(fig, OsnapOrthoMouseLocation);
        }
    }
}
