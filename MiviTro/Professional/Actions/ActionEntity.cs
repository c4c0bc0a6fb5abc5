using System;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;

namespace MiviTro.Professional.Actions
{
    /// <summary>
    /// Base of the interactive actions that create a figure: the figure (Entity) follows the
    /// cursor and is drawn with the action until the user picks the point that completes it.
    /// </summary>
    public abstract class ActionEntity : ActionGetRefPoint
    {
        /// <summary>Draws an action's contents into one render; vportrender is null for the action's own render.</summary>
        public delegate vdRender.DrawStatus MultiViewDrawDelegate(BaseAction action, vdRender vportrender);

        vdLayout mEntityLayout;

        /// <summary>
        /// An action on the layout that starts from reference (in user coordinates, as the figure
        /// is built; callers then set ReferencePoint in world coordinates).
        /// </summary>
        protected ActionEntity(gPoint reference, vdLayout layout)
            : base()
        {
            if (reference != null)
                ReferencePoint = new gPoint(reference);
            mEntityLayout = layout;
        }

        /// <summary>The layout the figure is created in.</summary>
        public vdLayout Layout
        {
            get { return mEntityLayout; }
        }

        /// <summary>The figure the action builds; null when it has none (yet).</summary>
        public virtual vdFigure Entity
        {
            get { return null; }
        }

        /// <summary>True when the figure has to be updated after each change of the cursor position.</summary>
        public virtual bool needUpdate
        {
            get { return false; }
        }

        /// <summary>True when the figure is built in user coordinates (the default), false for world coordinates.</summary>
        protected virtual bool IsEntityInUserCS
        {
            get { return true; }
        }

        /// <summary>Called with the new cursor position (in the coordinates the figure is built in).</summary>
        protected virtual void OnMyPositionChanged(gPoint newPosition)
        {
        }

        protected override void OnPositionChanged(gPoint newPosition)
        {
            base.OnPositionChanged(newPosition);
            if (newPosition == null)
                return;
            gPoint pos = new gPoint(newPosition);
            if (IsEntityInUserCS && mEntityLayout != null && mEntityLayout.Document != null)
                pos = mEntityLayout.Document.World2UserMatrix.Transform(pos);
            OnMyPositionChanged(pos);
            vdFigure fig = Entity;
            if (needUpdate && fig != null)
                fig.Update();
        }

        /// <summary>Draws the cursor, the reference marks and the figure being built.</summary>
        protected override void PureDraw()
        {
            base.PureDraw();
            vdFigure fig = Entity;
            if (fig == null || Render == null)
                return;
            bool push = IsEntityInUserCS && mEntityLayout != null && mEntityLayout.Document != null;
            if (push)
                Render.PushMatrix(mEntityLayout.Document.User2WorldMatrix);
            fig.Draw(Render);
            if (push)
                Render.PopMatrix();
        }

        /// <summary>
        /// Draws through the action's own render with the draw method; a Break from it is
        /// returned at once.
        /// </summary>
        public static vdRender.DrawStatus MultiViewDraw(BaseAction action, MultiViewDrawDelegate draw)
        {
            if (action == null || draw == null)
                return vdRender.DrawStatus.Successed;
            return draw(action, null);
        }
    }
}
