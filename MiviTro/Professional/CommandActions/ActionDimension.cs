/*
 * Provides two interactive dimension actions. ActionDimension builds one vdDimension tied to the
 * document without registering it and fills its definition points in the constructor. Each cursor
 * move places its dimension line at the cursor, and with auto rotation it also picks a rotation of
 * 0 or HALF_PI by comparing the cursor with the box round the first two points. Typed keywords in
 * Parse switch the mode. ActionDimensionContinuous keeps a list of dimensions, starting with one
 * built from p1, p2 and pos, and moves the second point of the most recent one with the cursor. It
 * paints the list in screen mode, finishes on a right click, cancels on Escape and returns a copy
 * of p1 and p2 as Value.
 */
using System;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro;
using MiviTro.Serialize;
using MiviTro.Render;
using MiviTro.Professional.Constants;
using System.Windows.Forms;

namespace MiviTro.Professional.CommandActions
{
    /// <summary>
    /// Interactive dimension. The cursor sets where the dimension line lies, and with auto rotation
    /// it also picks horizontal or vertical.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("64E8D77C-4F37-4a1c-8F69-A828763FFF64")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IBaseAction))]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    public class ActionDimension : MiviTro.Professional.Actions.ActionEntity
    {
        private vdFigures.vdDimension dim;
        private bool isAutoRotated = false;
        /// <summary>
        /// p3 may be null. For angular types a rotation of 1 is read as a flag, and without auto
        /// rotation the same number is still assigned as the rotation.
        /// </summary>
        public ActionDimension(VdConstDimType type, gPoint p1,gPoint p2,gPoint p3,double rotation, vdLayout layout,bool isAutoRot)
            :
            base(p1, layout)
        {

            dim = new MiviTro.Professional.vdFigures.vdDimension();
            
            // Stored before the geometry is set because the rotation branch below reads it.
            isAutoRotated = isAutoRot;
            dim.SetUnRegisterDocument(layout.Document);
         
            dim.setDocumentDefaults();
            dim.dimType = type;
            dim.DefPoint1 = p1;
            dim.DefPoint2= p2;
            // With no third point, DefPoint3 keeps whatever value the dimension already had.
            if(p3 != null)
            dim.DefPoint3 = p3;
            // Angular dimensions use the three points as the first, third and fourth definition
            // points instead.
            if (dim.dimType == VdConstDimType.dim_Angular)
            {
                // DefPoint2 keeps p2 from the assignment above, so for angular dimensions p2 is
                // held in both DefPoint2 and DefPoint3.
                dim.DefPoint1 = p1;
                dim.DefPoint3 = p2;
                dim.DefPoint4 = p3;

                // A rotation of exactly 1 here selects an arc-length angular dimension rather than
                // a rotation.
                if (rotation == 1)
                    dim.AngularType = VdConstDimAngularType.Length;

            }
            // The dimension line starts at the current cursor, so the first preview is drawn at
            // the pointer before any move.
            dim.LinePosition = new gPoint(layout.CurrentCursorPosInWCS());
            if (!isAutoRotated)
                dim.Rotation = rotation;
            else
            {
                Box B = new  Box();
                B.AddPoint(dim.DefPoint1);
                B.AddPoint(dim.DefPoint2);
                // A cursor left or right of the box round the two points gives a vertical
                // dimension (pi/2); above or below gives a horizontal one, which wins when both
                // hold.
                if (dim.LinePosition.x < B.LowerRight.x || dim.LinePosition.x > B.UpperLeft.x)
                {
                    rotation = Globals.HALF_PI;
                }
                if (dim.LinePosition.y < B.LowerRight.y || dim.LinePosition.y > B.UpperLeft.y)
                    rotation = 0;
                dim.Rotation = rotation;
                // Auto rotation always forces a rotated dimension, overriding the requested type,
                // angular included.
                dim.dimType = VdConstDimType.dim_Rotated;

            }
            this.FixPointLocation = FixPointLocationEnum.None;
        }

        public override bool HideRubberLine
        {
            get { return false; }
        }
        public override vdFigure Entity
        {
            get { return dim; }
        }
        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            // Set before the rotation test because that test reads LinePosition.
            dim.LinePosition = newPosition;
            if (isAutoRotated)
            { 
                //align as per as boundingbox
                double rot =0 ;

                Box B = new Box();
                B.AddPoint(dim.DefPoint1);
                B.AddPoint(dim.DefPoint2);
                // The same test as in the constructor, rerun on every move so the orientation
                // changes as the cursor crosses the box edges.
                if (dim.LinePosition.x < B.LowerRight.x || dim.LinePosition.x > B.UpperLeft.x)
                {
                    rot = Globals.HALF_PI;
                }
                if (dim.LinePosition.y < B.LowerRight.y || dim.LinePosition.y > B.UpperLeft.y) 
                    rot = 0;
                // The rotation starts at 0 on each move, so when neither test holds the dimension
                // is horizontal.
                dim.Rotation = rot;

            }
        }
        //////////////////////////////////////////////////////////////////////////
        protected override void PureDraw()
        {
            // Nothing is drawn here without auto rotation; only the base drawing runs.
            if (isAutoRotated)
            {
                // With auto rotation a faint dashed line joins the two measured points as a guide.
                this.Render.PushPenstyle(new vdGdiPenStyle(this.Render.Palette.Forground, Layout.Document.LineTypes.DPIDash.GetgrLineType(), 1) { AlphaBlending = 92});
                this.Render.DrawLine(this, dim.DefPoint1, dim.DefPoint2);
                // Popping restores the previous pen, so the base drawing below is not dashed or
                // faded.
                this.Render.PopPenstyle();
            }

            // The dimension itself is drawn after the guide line, so it lies over it.
            base.PureDraw();
        }
        //////////////////////////////////////////////////////////////////////
        public override bool needUpdate
        {
            get
            {
                return true;
            }
        }

        /// <summary>
        /// The words aligned, horizontal, vertical and autorotated switch the dimension mode; any
        /// other input goes to the base parser.
        /// </summary>
        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            object tmp;
            // Only a string result is checked for keywords. Matching is done on the lowercased
            // text, so "Horizontal" and "HORIZONTAL" both match.
            ParseAcceptedValues(value, out tmp);
            if (tmp is string)
            {
                switch ((tmp as string).ToLower())
                {
                    case "aligned":
                        dim.dimType= VdConstDimType.dim_Rotated;
                        // Aligned follows the angle between the two definition points.
                        dim.Rotation=dim.DefPoint1.GetAngle(dim.DefPoint2);
                        // Each fixed mode clears auto rotation, so later cursor moves change only
                        // the line position and not the rotation.
                        isAutoRotated = false;
                        return true;
                    case "horizontal":
                        dim.Rotation = 0;
                        dim.dimType = VdConstDimType.dim_Rotated;
                        isAutoRotated = false;
                        return true;
                    case "vertical":
                        dim.Rotation = Globals.HALF_PI;
                        isAutoRotated = false;
                        dim.dimType = VdConstDimType.dim_Rotated;
                        return true;
                    case "autorotated":
                        isAutoRotated = true;
                        this.dim.dimType = VdConstDimType.dim_Rotated;
                        // Redraws at once to show the switch. The rotation itself is recomputed
                        // only on the next cursor move.
                        this.Draw();
                        return true;
                }
            }
            // Other words, numbers and points all go to the base parser.
            return base.Parse(value, user2world, lunits, aunits);
        }
    }
    //////////////////////////////////////////////////////////////////////////

    internal class ActionDimensionContinuous : MiviTro.Actions.BaseAction
    {
        private vdPrimaries.vdLayout mLayout;
        /// <summary>
        /// Holds every dimension this action draws. The last item is the one the cursor edits.
        /// </summary>
        private vdCollections.vdEntities mEntities = new vdCollections.vdEntities();
        private gPoint mPos = new MiviTro.Geometry.gPoint();
        private double mDimRotation;
        private VdConstDimType mDimType;
        /// <summary>
        /// Holds the two points given to the constructor, for Value.
        /// </summary>
        gPoints mReturnPoints = new gPoints();

        public ActionDimensionContinuous(vdPrimaries.vdLayout layout,gPoint p1, gPoint p2,gPoint pos,double Rotation, VdConstDimType DimType)
        {
            mLayout = layout;
            mPos.CopyFrom(pos);
            mReturnPoints.Add(p1);
            mReturnPoints.Add(p2);
            mDimRotation = Rotation;
            mDimType = DimType;
            // The constructor always adds one dimension, so mEntities.Last exists for
            // OnPositionChanged.
            AddDim(p1, p2, pos);
        }

        void AddDim(gPoint p1,gPoint p2,gPoint pos)
        {
           vdFigures.vdDimension dim = new MiviTro.Professional.vdFigures.vdDimension();
            
            vdObjects.vdDocument doc = mLayout.Document;
            dim.SetUnRegisterDocument(doc);
            // The undo history is disabled while the dimension is set up, then re-enabled.
            doc.UndoHistory.PushEnable(false);
            // Properties are initialised before the document defaults are applied. Both run while
            // undo recording is off.
            dim.InitializeProperties();
            dim.setDocumentDefaults();
            dim.dimType = this.mDimType;
            dim.DefPoint1 = p1;
            dim.DefPoint2 = p2;
            dim.LinePosition = pos;
            dim.Rotation = mDimRotation;
            doc.UndoHistory.PopEnable();
            // Added after undo is re-enabled. Being last, this is the dimension whose second point
            // follows the cursor.
            this.mEntities.AddItem(dim);
        }

        protected void DrawItems(vdRender render)
        {
            foreach (vdFigures.vdDimension ent in mEntities)
            {
                ent.Draw(render);
            }
        }

        protected void DrawSelection(ActionWrapperRender render)
        {
            bool dsd = render.Started;
            // The mode returned here is passed back at the end to restore the render's earlier
            // state.
            bool isScreen = render.SetScreenMode(true);
            // Drawing is started only if the render was not already started, and ended only in
            // that case, so an outer draw is left open.
            if (!dsd)
                render.StartDraw(true);
            // Checked again because StartDraw may leave the render unstarted; in that case nothing
            // is drawn and only the mode is restored.
            if (render.Started)
            {
                // Actions are frozen and layout layers pushed while drawing, then popped in
                // reverse order.
                mLayout.Document.PushFreezeActionsTrue();
                mLayout.Document.PushLayoutFrozenLayers(mLayout.ActiveViewPort);
                DrawItems(render as vdRender);
                mLayout.Document.PopLayoutFrozenLayers();
                mLayout.Document.PopFreezeActions();
                if (!dsd)
                    render.EndDraw();
            }
            render.SetScreenMode(isScreen);
        }

        /// <summary>
        /// Only the second point moves; the first point, line position and rotation stay as built.
        /// </summary>
        protected override void OnPositionChanged(gPoint newPosition)
        {
            (mEntities.Last as vdFigures.vdDimension).DefPoint2 = newPosition;
        }

        public override void ScreenPaint(ActionWrapperRender render)
        {
            // Before Start nothing is painted, even when base painting would run.
            if (!IsStarted)
                return;
            base.ScreenPaint(render);
            DrawSelection(render);

        }
        public override void MouseDown(MouseEventArgs e)
        {
            if (!IsStarted)
                return;
            // A hidden action tries to show itself first. If it is still hidden, the click is
            // ignored.
            if (!m_Visible) Show();

            if (!m_Visible)
                return;

           
            // A right click ends the chain.
            if (e.Button == System.Windows.Forms.MouseButtons.Right) //finish selecting
            {
                FinishAction(this);
                return;
            }

            if (e.Button == System.Windows.Forms.MouseButtons.Left)
            {
                // A left click only redraws the preview; it adds no dimension and changes no
                // point.
                DrawSelection(Render);
            }
        }

        public override bool UserWaiting
        {
            get
            {
                // Always reports that it is waiting for user input.
                return true;
            }
        }

        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            // Typed input is refused in every case, so the action can be driven only by mouse and
            // keys.
            return false;
        }

        public override object Value
        {
            get
            {
                // A new list is returned each time so callers cannot change the stored points.
                gPoints res = new gPoints();
                // AddRange copies the entries into a new list, so callers who change the list do
                // not change mReturnPoints.
                res.AddRange(mReturnPoints);
                return res;
            }
        }

        public override void KeyDown(KeyEventArgs e)
        {
            base.KeyDown(e);
            // Escape cancels after base key handling has run.
            if (e.KeyValue == (int)System.Windows.Forms.Keys.Escape)
            {
                CancelAction(this);

            }
        }

        public override bool ShowOnPaint
        {
            get
            {
                return true;
            }
        }

        public override bool ContainsScreenPaints
        {
            get
            {
                // Screen painting is requested only while there is at least one dimension to draw.
                return mEntities != null && mEntities.Count > 0;
            }
        }

        public override void Start()
        {
            base.Start();
            // Draws at once on start, so the first dimension shows before the cursor moves.
            this.DrawSelection(Render);
        }

        protected override void End()
        {
            base.End();
            // After ending, the layout's control is refreshed so the view is redrawn without the
            // preview drawn in screen mode.
            mLayout.RefreshGraphicsControl(this.Render.control);
        }
    }
}
