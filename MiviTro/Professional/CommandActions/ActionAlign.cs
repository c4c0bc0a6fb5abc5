/*
 * Collects a sequence of points from mouse clicks or typed input and draws guide graphics for
 * them. The first pair of points is drawn as a move guide, the second pair as a rotate guide, and
 * the third pair as a rotate guide marked "3D". While a pair is incomplete, the cursor point
 * stands in for its second point. A left click or a successful Parse appends a point, a right
 * click finishes, and Escape cancels. Value returns the collected points.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Actions;
using MiviTro.Render;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;

namespace MiviTro.Professional.CommandActions
{
    /// <summary>
    /// Summary description for ActionAlign.
    /// </summary>
    /// 
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), Guid("988D8B0F-634C-4e3a-960E-A52A88A745F6"), ComDefaultInterface(typeof(MiviTro.Actions.IBaseAction))]
    internal class ActionAlign : BaseAction
    {
        /// <summary>
        /// Points in the order they were given; DrawItems reads the count to pick which guides to
        /// draw.
        /// </summary>
        private gPoints retPoints;

        private vdLayout mLayout;
        /// <summary>
        /// Recomputed from each pair's length before that guide is drawn.
        /// </summary>
        private double mScale = 1.0;
        /// <summary>
        /// Latest snapped cursor point; it stays null until the first position change, and until
        /// then DrawItems draws nothing.
        /// </summary>
        private gPoint mcurrentPoint;
        /// <summary>
        /// Shared scratch transform, reset with IdentityMatrix before every use.
        /// </summary>
        private Matrix mMatrix;
        private vdPolyline mMoveArrow;
        private vdArc mRotateArrow;
        private vdText mRotate3DText;

        public ActionAlign(vdLayout layout)
        {
            mLayout = layout;
            retPoints = new gPoints();
            ValueTypeProp = valueType.POINT;
            mMoveArrow = new vdPolyline(mLayout.Document);
            // Arrow outline in unit space pointing along +x, tip at (0.25, 0), total length 0.5
            // and shaft width 0.1, closed by repeating the tip and filled solid.
            mMoveArrow.VertexList.Add(new gPoint(0.25, 0.0));
            mMoveArrow.VertexList.Add(new gPoint(0.0, 0.25));
            mMoveArrow.VertexList.Add(new gPoint(0.0, 0.05));
            mMoveArrow.VertexList.Add(new gPoint(-0.25, 0.05));
            mMoveArrow.VertexList.Add(new gPoint(-0.25, -0.05));
            mMoveArrow.VertexList.Add(new gPoint(0.0, -0.05));
            mMoveArrow.VertexList.Add(new gPoint(0.0, -0.25));
            mMoveArrow.VertexList.Add(new gPoint(0.25, 0.0));
            mMoveArrow.HatchProperties = new vdObjects.vdHatchProperties(VdConstFill.VdFillModeSolid);
            mMoveArrow.PenColor.ByBlock = true;
            mRotateArrow = new vdArc(mLayout.Document);
            mRotateArrow.Radius = 1.0;
            mRotateArrow.Center = new gPoint();
            // Start angle 7π/4 (315°), end angle 5π/4 (225°), radius 1 around the origin; the
            // rotate guides scale it around the pair's midpoint.
            mRotateArrow.StartAngle = 2.0 * Math.PI - Globals.DegreesToRadians(45.0);
            mRotateArrow.EndAngle = Math.PI + Globals.DegreesToRadians(45.0);
            mRotateArrow.PenColor.ByBlock = true;
            // Text of height 0.7, centred on the origin, in the same unit space as the arc.
            mRotate3DText = new vdText(mLayout.Document, "3D", new gPoint(), 0.7);
            mRotate3DText.HorJustify = VdConstHorJust.VdTextHorCenter;
            mRotate3DText.VerJustify = VdConstVerJust.VdTextVerCen;
            mRotate3DText.PenColor.ByBlock = true;

            mMatrix = new Matrix();
        }
        public override bool UserWaiting
        {
            get
            {
                return true;
            }
        }
        public override bool WaitingPoint
        {
            get
            {
                return true;
            }
        }
        public override object Value
        {
            get
            {
                // Returns a new list holding the same points, so adding to or removing from the
                // result leaves retPoints unchanged.
                gPoints retval = new gPoints();
                retval.AddRange(retPoints);
                return retval;
            }
        }
        public override void KeyDown(System.Windows.Forms.KeyEventArgs e)
        {
            base.KeyDown(e);
            if (e.KeyValue == (int)System.Windows.Forms.Keys.Escape)
            {
                CancelAction(this);
            }
        }

        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            gPoint pt = new gPoint();
            // A leading "@" makes the input relative to ReferencePoint.
            if (value.StartsWith("@"))
            {
                value = value.Substring(1);
                // "@x,y[,z]" needs at least two fields, so "@3" is rejected.
                if (value.IndexOf('<') == -1)
                {
                    string[] strParams = value.Split(new char[] { ',' });
                    if (strParams.Length < 2) return false;
                    if (strParams.Length > 0) pt.x = lunits.LengthFromString(strParams[0]);
                    if (strParams.Length > 1) pt.y = lunits.LengthFromString(strParams[1]);
                    if (strParams.Length > 2) pt.z = lunits.LengthFromString(strParams[2]);
                }
                else
                {
                    string[] strParams1 = value.Split(new char[] { '<' });
                    if (strParams1.Length != 2) return false;
                    double dist = lunits.LengthFromString(strParams1[0]);
                    double angle = aunits.AngleFromString(strParams1[1]);
                    // "@dist<angle" is polar: a distance of 10 with an angle parsed as π/2 gives
                    // the offset (0, 10).
                    pt = new gPoint(Globals.Cos(angle) * dist, Globals.Sin(angle) * dist);
                }
                Hide();
                SetOsnapPoints(null, null);
                // The offset is added to ReferencePoint in user coordinates. Without a
                // ReferencePoint, the offset is used as an absolute user point.
                if (ReferencePoint != null) pt = user2world.GetInvertion().Transform(ReferencePoint) + pt;
                // The point is converted back to world and pixel coordinates, so MouseLocation,
                // OrthoPoint and GdiMouseLocation all agree on it.
                MouseLocation = user2world.Transform(pt);
                OrthoPoint.CopyFrom(MouseLocation);
                gPoint p = Render.World2Pixelmatrix.projectTransform(MouseLocation);
                GdiMouseLocation = new System.Drawing.Point((int)p.x, (int)p.y);

            }
            else
            {
                string[] strParams = value.Split(new char[] { ',' });
                // A single number is a distance along a direction, not a coordinate.
                if (strParams.Length == 1)
                {
                    Matrix invMatrix = user2world.GetInvertion();
                    double len = lunits.LengthFromString(strParams[0]);

                    // With an EXTENSION snap on a line segment, the endpoints are brought into
                    // world space. The distance is then applied from whichever endpoint lies
                    // nearer in 2D to the snapped cursor, toward the cursor.
                    if (CurrentOsnap != null && CurrentOsnap.Mode == OsnapMode.EXTENSION && CurrentOsnap.ObjectSnap is ILineSegment)
                    {
                        ILineSegment l = CurrentOsnap.ObjectSnap as ILineSegment;
                        Matrix m = l.ECSMatrix.GetInvertion() * CurrentOsnap.Object2view * Render.View2Worldmatrix;
                        gPoint p1 = m.Transform(l.StartPoint);
                        gPoint p2 = m.Transform(l.EndPoint);
                        gPoint mpoint = OsnapOrthoMouseLocation;
                        if (mpoint.Distance2D(p1) < mpoint.Distance2D(p2))
                            pt = invMatrix.Transform(p1 + (gPoint)(new Vector(p1, mpoint) * (len)));
                        else
                            pt = invMatrix.Transform(p2 + (gPoint)(new Vector(p2, mpoint) * (len)));
                    }
                    else
                    {
                        // Otherwise the distance runs from ReferencePoint toward OrthoPoint, both
                        // taken in user coordinates.
                        pt = invMatrix.Transform(ReferencePoint);
                        pt += (gPoint)(new Vector(pt, invMatrix.Transform(OrthoPoint)) * len);
                    }
                }
                else
                {
                    // Two or three fields give absolute user coordinates "x,y[,z]".
                    if (strParams.Length < 2) return false;
                    if (strParams.Length > 0) pt.x = lunits.LengthFromString(strParams[0]);
                    if (strParams.Length > 1) pt.y = lunits.LengthFromString(strParams[1]);
                    if (strParams.Length > 2) pt.z = lunits.LengthFromString(strParams[2]);
                }
                Hide();
                SetOsnapPoints(null, null);
                MouseLocation = user2world.Transform(pt);
                OrthoPoint.CopyFrom(MouseLocation);
                gPoint p = Render.World2Pixelmatrix.projectTransform(MouseLocation);
                GdiMouseLocation = new System.Drawing.Point((int)p.x, (int)p.y);
            }
            // A typed point is appended exactly as a click would be, so typed and clicked points
            // form one sequence.
            retPoints.Add(new gPoint(OrthoPoint));
            return true;
        }

        public override void MouseDown(System.Windows.Forms.MouseEventArgs e)
        {
            // Clicks before the action starts are ignored, and so is a click when Show does not
            // make the action visible.
            if (!IsStarted) return;

            if (!m_Visible) Show();
            if (!m_Visible) return;
            // A right click finishes with whatever points exist; no minimum count is enforced.
            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                FinishAction(this);
                return;
            }
            if (e.Button == System.Windows.Forms.MouseButtons.Left)
            {
                // The snapped cursor point is appended as a new object, and the guides are redrawn
                // at once.
                retPoints.Add(new gPoint(OsnapOrthoMouseLocation));
                DrawSelection(Render);
            }
        }

        protected override void OnPositionChanged(gPoint newPosition)
        {
            // Stored as a new gPoint, so it is a separate object from OsnapOrthoMouseLocation.
            mcurrentPoint = new gPoint(OsnapOrthoMouseLocation);
        }
        protected override void PureDraw()
        {
            base.PureDraw();
            DrawSelection(Render);
        }
        protected override void End()
        {
            base.End();
            // Repaints the layout's control once the action has ended.
            mLayout.RefreshGraphicsControl(Render.control);
        }

        protected void DrawSelection(ActionWrapperRender render)
        {
            // Drawing is started only if the render is idle, and only a draw started here is ended
            // here, so this works both inside PureDraw and from MouseDown.
            bool started = render.Started;
            if (!started)
                render.StartDraw(true);
            if (render.Started == true)
            {
                // The freeze pushes wrap DrawItems and are popped in reverse order.
                mLayout.Document.PushFreezeActionsTrue();
                mLayout.Document.PushLayoutFrozenLayers(mLayout.ActiveViewPort);
                DrawItems(render);
                mLayout.Document.PopLayoutFrozenLayers();
                mLayout.Document.PopFreezeActions();

                if (!started)
                    render.EndDraw();
            }
        }
        private void DrawMoveLine(ActionWrapperRender render, gPoint pt1, gPoint pt2)
        {
            render.PushPenstyle(render.GlobalProperties.RubberBandColor, true);
            render.DrawLine(this, pt1, pt2);
            // The arrow is scaled to 1/8 of the pair's length. For points 16 apart, mScale is 2
            // and the arrow spans 1 unit, turned to the pair's angle and centred on its midpoint.
            // Coincident points skip the arrow.
            mScale = pt1.Distance3D(pt2) / 8;
            if (!Globals.AreEqualLength(mScale, 0.0))
            {
                mMatrix.IdentityMatrix();
                mMatrix.ScaleMatrix(mScale, mScale, 1);
                mMatrix.RotateZMatrix(Globals.GetAngle(pt1, pt2));
                mMatrix.TranslateMatrix(gPoint.MidPoint(pt1, pt2));
                render.PushMatrix(mMatrix);
                mMoveArrow.Draw(render);
                render.PopMatrix();
            }
            render.PopPenstyle();

        }
        private void DrawRotateLine(ActionWrapperRender render, gPoint pt1, gPoint pt2)
        {
            render.PushPenstyle(render.GlobalProperties.RubberBandColor, true);
            render.DrawLine(this, pt1, pt2);
            // Here the arc's unit radius becomes mScale: points 30 apart give a circle of radius 2
            // around the midpoint.
            mScale = pt1.Distance3D(pt2) / 15;
            if (!Globals.AreEqualLength(mScale, 0.0))
            {
                mMatrix.IdentityMatrix();
                mMatrix.ScaleMatrix(mScale, mScale, 1);
                mMatrix.TranslateMatrix(gPoint.MidPoint(pt1, pt2));
                render.PushMatrix(mMatrix);
                render.DrawArc(this, mRotateArrow.Center, mRotateArrow.StartAngle, mRotateArrow.EndAngle, mRotateArrow.Radius);
                render.PopMatrix();

                mMatrix.IdentityMatrix();
                mMatrix.ScaleMatrix(mScale, mScale, 1);
                // Turned 225° and shifted by (0.7071·mScale, −0.7071·mScale), the arrow sits on
                // the circle at 315°, the arc's start angle.
                mMatrix.RotateZMatrix(Globals.DegreesToRadians(225.0));
                mMatrix.TranslateMatrix(gPoint.MidPoint(pt1, pt2));
                mMatrix.TranslateMatrix(0.7071 * mScale,-0.7071 * mScale,0.0);
                render.PushMatrix(mMatrix);
                mMoveArrow.Draw(render);
                render.PopMatrix();
            }
            render.PopPenstyle();
        }
        private void DrawRotateLine3D(ActionWrapperRender render, gPoint pt1, gPoint pt2)
        {
            render.PushPenstyle(render.GlobalProperties.RubberBandColor, true);
            render.DrawLine(this, pt1, pt2);
            mScale = pt1.Distance3D(pt2) / 15;
            if (!Globals.AreEqualLength(mScale, 0.0))
            {
                mMatrix.IdentityMatrix();
                mMatrix.ScaleMatrix(mScale, mScale, 1);
                mMatrix.TranslateMatrix(gPoint.MidPoint(pt1, pt2));
                render.PushMatrix(mMatrix);
                render.DrawArc(this, mRotateArrow.Center, mRotateArrow.StartAngle, mRotateArrow.EndAngle, mRotateArrow.Radius);
                // The "3D" label is drawn under the same scaled matrix, so its height is
                // 0.7·mScale inside the circle.
                mRotate3DText.Draw(render);
                render.PopMatrix();

                mMatrix.IdentityMatrix();
                mMatrix.ScaleMatrix(mScale, mScale, 1);
                mMatrix.RotateZMatrix(Globals.DegreesToRadians(225.0));
                mMatrix.TranslateMatrix(gPoint.MidPoint(pt1, pt2));
                mMatrix.TranslateMatrix(0.7071 * mScale, -0.7071 * mScale, 0.0);
                render.PushMatrix(mMatrix);
                mMoveArrow.Draw(render);
                render.PopMatrix();
            }
            render.PopPenstyle();
        }
        protected void DrawItems(ActionWrapperRender render)
        {
            // For example, n = 3 draws the move guide for points 0–1 and a rotate guide from point
            // 2 to the cursor. Points after the sixth are never drawn.
            int n = retPoints.Count;
            if (n == 0) return;
            if (mcurrentPoint == null) return;
            if (n == 1) DrawMoveLine(render, retPoints[0], mcurrentPoint);
            else if (n == 2) DrawMoveLine(render, retPoints[0], retPoints[1]);
            else if (n == 3)
            {
                DrawMoveLine(render, retPoints[0], retPoints[1]);
                DrawRotateLine(render, retPoints[2], mcurrentPoint);
            }
            else if (n == 4)
            {
                DrawMoveLine(render, retPoints[0], retPoints[1]);
                DrawRotateLine(render, retPoints[2], retPoints[3]);
            }
            else if (n == 5)
            {
                DrawMoveLine(render, retPoints[0], retPoints[1]);
                DrawRotateLine(render, retPoints[2], retPoints[3]);
                DrawRotateLine3D(render, retPoints[4], mcurrentPoint);
            }
            else if (n > 5)
            {
                DrawMoveLine(render, retPoints[0], retPoints[1]);
                DrawRotateLine(render, retPoints[2], retPoints[3]);
                DrawRotateLine3D(render, retPoints[4], retPoints[5]);
            }
        }
    }
}
