/*
 * Turns a point picked relative to a reference point into a transformation matrix for a selection:
 * mirror, translation, scale along X, Y or both, rotation, rotation against a reference angle, or
 * rotation about a 3D axis. The constructor picks the transform and flags typed input as a
 * distance or an angle. Parse and Value adjust the picked number, by the angle base and by the
 * scale factor from SetScaleMode, before GetMatrix uses it. While the point is picked, PureDraw
 * previews the transformed selection through BreakDraw, which can stop early when input is
 * pending; OnIdle then finishes the preview. When a bounding action is set, OnPositionChanged
 * clamps each new position.
 */
using System;
using System.Linq;
using System.Drawing.Design;
using System.ComponentModel;
using System.Runtime.InteropServices;

using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Serialize;

using MiviTro.Professional.Actions;
using MiviTro.Professional.Constants;

using MiviTro.Professional.Utilities;
using MiviTro.Render;


namespace MiviTro.Professional.CommandActions
{
    /// <summary>
    /// This action  is used to get the selectionset tranformation matrix.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IBaseAction))]
    [Guid("6095028F-EDCC-4686-BA9E-CFB855121F54")]
    public class ActionGetTranfromSelection : ActionGetRefPoint, IBaseActionMatrix
    {
        #region Variables
        /// <summary>
        /// Selects the transform GetMatrix builds and whether picked input is read as a distance or
        /// an angle.
        /// </summary>
        private ActionTransformParameter mParameter;
        private vdLayout mLayout;
        private vdSelection mSelection;
        /// <summary>
        /// Axis whose 2D direction sets the angle that the scale transforms scale along; it is also
        /// the frame in which Rotation3d turns.
        /// </summary>
        private Vector mAxis;
        /// <summary>
        /// Angle subtracted from the picked angle in the RotationRef case.
        /// </summary>
        private double mRefRotation;
        #endregion

        /// <summary>
        /// Factor applied to picked scale distances and to Value; it stays 1 unless SetScaleMode
        /// changes it for a scale parameter.
        /// </summary>
        private double scalemult = 1.0;
        [TypeConverter(typeof(EnumTypeConverter))]
        [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum ScaleModeFlag
        {
            /// <summary>
            /// The scale function will scaled the selection based on distance picked
            /// </summary>
            Default = 0,

            /// <summary>
            /// Tha scale function will set the maximum bounds of selection set to 1.
            /// this means that bounds of selection set will be set
            /// to 1.0f on the larger side of the Width or Height.
            /// </summary>
            FitToBounds = 1,

            /// <summary>
            /// Tha scale function will set the maximum bounds of selection set to UserDefine distance value.
            /// this means that bounds of selection set will be set
            /// to distance value on the larger side of the Width or Height.
            /// </summary>
            FitToUserDefine = 2,

            /// <summary>
            /// The scale function divides the picked distance by a reference length picked first,
            /// so the reference length becomes the picked length.
            /// </summary>
            ScaleReference = 3,
        }
        /// <summary>
        /// Resets the factor to 1 first, so a non-scale parameter or the Default mode leaves picked
        /// distances unchanged. FitToBounds example: a selection 4 wide and 2 high gives 1/4, so
        /// picking a distance of 1 makes the larger side 1. FitToUserDefine and ScaleReference
        /// divide by _refscale: a reference of 5 makes a pick of 10 scale by 2.
        /// </summary>
        internal void SetScaleMode(ScaleModeFlag scalemode, double _refscale = 1)
        {
            scalemult = 1;
            if (mParameter == ActionTransformParameter.ScaleX || mParameter == ActionTransformParameter.ScaleY || mParameter == ActionTransformParameter.ScaleXY)
            {
                if (scalemode == ScaleModeFlag.FitToBounds)
                {
                    if (mSelection != null)
                    {
                        Box bx = mSelection.GetBoundingBox();
                        // With an empty bounding box the factor stays at 1.
                        if (!bx.IsEmpty)
                        {
                            scalemult = 1.0 / Math.Max(bx.Width, bx.Height);
                        }
                    }
                }
                else if (scalemode == ScaleModeFlag.FitToUserDefine || scalemode == ScaleModeFlag.ScaleReference)
                    scalemult = 1.0 / _refscale;
            }
        }
        /// <summary>
        /// Only double results are multiplied by the scale factor; points and any other values from
        /// the base action pass through unchanged.
        /// </summary>
        public override object Value
        {
            get
            {
                object obj = base.Value;
                if (obj is double)
                    obj = (double)obj * scalemult;
                return obj;
            }
        }
        
        public vdLayout Layout { get { return mLayout; } }


        /// <summary>
        /// Standard constructor.
        /// </summary>
        /// <param name="referencept">Reference point.</param>
        /// <param name="layout">Related to layout</param>
        /// <param name="selection">Element selected by the user.</param>
        /// <param name="param">Transformation matrix parameter.</param>
        /// <param name="RefAngle">reference angle for the rotation action.</param>
        public ActionGetTranfromSelection(gPoint referencept, vdLayout layout, vdSelection selection, ActionTransformParameter param, double RefAngle)
            : this(referencept, layout, selection, param)
        {
            mRefRotation = RefAngle;
        }

        /// <summary>
        /// Standard constructor.
        /// </summary>
        /// <param name="referencept">Reference point.</param>
        /// <param name="layout">Related to layout</param>
        /// <param name="selection">Element selected by the user.</param>
        /// <param name="param">Transformation matrix parameter.</param>
        /// <param name="axis">Rotate around axis.</param>
        public ActionGetTranfromSelection(gPoint referencept, vdLayout layout, vdSelection selection, ActionTransformParameter param, Vector axis)
            : this(referencept, layout, selection, param)
        {
            mAxis = axis;
        }
        /// <summary>
        /// Standard constructor.
        /// </summary>
        /// <param name="referencept">Reference point.</param>
        /// <param name="layout">Related to layout</param>
        /// <param name="selection">Element selected by the user.</param>
        /// <param name="param">Transformation matrix parameter.</param>
        public ActionGetTranfromSelection(gPoint referencept, vdLayout layout, vdSelection selection, ActionTransformParameter param)
        {
            // The reference point is stored in world coordinates; GetMatrix maps it back to user
            // coordinates for every transform.
            ReferencePoint = layout.Document.User2WorldMatrix.Transform(referencept);
            mLayout = layout;
            mSelection = selection;
            mParameter = param;
            // These flags tell the base action how to read typed input: as a distance for the
            // scale parameters and as an angle for the rotation and direction parameters. Mirror
            // and Translation set neither flag.
            if (mParameter == ActionTransformParameter.ScaleX || mParameter == ActionTransformParameter.ScaleY || mParameter == ActionTransformParameter.ScaleXY)
                ValueTypeProp |= valueType.DISTANCE;
            if (mParameter == ActionTransformParameter.Rotation || mParameter == ActionTransformParameter.Rotation3d || mParameter == ActionTransformParameter.Direction
                || mParameter == ActionTransformParameter.RotationRef)
                ValueTypeProp |= valueType.ANGLE;
        }

        /// <summary>
        /// Set to false when a preview pass stopped early, so OnIdle draws again.
        /// </summary>
        private bool isalldraw = true;
        /// <summary>
        /// True when the bounding action moved the picked point; while set, the rubber line is
        /// hidden.
        /// </summary>
        private bool mPositonChangedByBoundAction;
        /// <summary>
        /// Notification before draw to  hide the rubber line.
        /// </summary>
        public override bool HideRubberLine
        {
            get {
                return mPositonChangedByBoundAction;
            }
        }
        public override ValuePointCoordinateSystem ValuePointCS => ValuePointCoordinateSystem.User;

        /// <summary>
        /// virtual method to verify the parse results.
        /// </summary>
        /// <param name="value">Input string</param>
        /// <param name="user2world">Represents the UCS to WCS matrix translation</param>
        /// <param name="lunits">Represents the linear units type</param>
        /// <param name="aunits">Represents the angular units type</param>
        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            // For parsed angles other than Direction, the document's angle base is subtracted from
            // the value and the result is normalised with FixAngle before it is stored as the user
            // value.
            bool isparsed = base.Parse(value, user2world, lunits, aunits);
            if (isparsed && base.Value is double && (ValueTypeProp & valueType.ANGLE)!=0
                && mParameter != ActionTransformParameter.Direction)
            {
                mUserValue = Globals.FixAngle((double)base.Value - Layout.Document.aunits.AngleBase);
            }

            return isparsed;
        }


        #region IBaseActionMatrix Members

        /// <summary>
        /// Method to get the transformation matrix from the user inout.
        /// </summary>
        /// <returns>Returns a gcMatrix</returns>
        public virtual Matrix GetMatrix()
        {
            // Every branch builds the transform in user coordinates about the reference point. The
            // matrix starts with World2User and ends with User2World, so the result maps world
            // points to world points. The picked point is OrthoPoint projected into the UCS at the
            // mouse elevation.
            double refAngle = 0.0f;
            double refScale = 0;
            // Only the scale branches read this axis angle; RotationRef overwrites refAngle, and
            // the other branches ignore it.
            if (mAxis != null)
                refAngle = mAxis.Angle2DDirection();
            gPoint rpt = ReferencePoint;
            gPoint opt = OrthoPoint;
            // Rotating the line from the reference to the picked point onto X, flipping Y and
            // rotating back reflects the selection across that line.
            if (mParameter == ActionTransformParameter.Mirror)
            {
                gPoint tpt = Layout.Document.World2UserMatrix.Transform(rpt);
                gPoint mpt = Layout.RealWorldToRealUCSPoint(opt, Layout.Document.MouseElevation);
                double anggle = Globals.GetAngle(tpt, mpt);
                Matrix m = new Matrix();
                m.Multiply(Layout.Document.World2UserMatrix);
                m.TranslateMatrix(-tpt.x, -tpt.y, -tpt.z);
                m.RotateZMatrix(-anggle);
                m.ScaleMatrix(1f, -1f, 1f);
                m.RotateZMatrix(anggle);
                m.TranslateMatrix(tpt);
                m.Multiply(Layout.Document.User2WorldMatrix);
                return m;
            }
            // Moves by the difference between the picked and reference points: reference (1,1,0)
            // and pick (4,5,0) translate by (3,4,0).
            if (mParameter == ActionTransformParameter.Translation)
            {
                gPoint mBasePoint = Layout.Document.World2UserMatrix.Transform(rpt);
                gPoint mpt= Layout.RealWorldToRealUCSPoint(opt, Layout.Document.MouseElevation);
                double transx = mpt.x - mBasePoint.x;
                double transy = mpt.y - mBasePoint.y;
                double transz = mpt.z - mBasePoint.z;

                Matrix m = new Matrix();
                m.Multiply(Layout.Document.World2UserMatrix);
                m.TranslateMatrix(transx, transy, transz);
                m.Multiply(Layout.Document.User2WorldMatrix);
                return m;

            }
            else if (mParameter == ActionTransformParameter.ScaleX)
            {
                gPoint tpt = Layout.Document.World2UserMatrix.Transform(rpt);
                gPoint mpt = Layout.RealWorldToRealUCSPoint(opt, Layout.Document.MouseElevation);
                // The factor is the picked distance times scalemult: a distance of 3 with a factor
                // of 1/2 scales by 1.5.
                refScale = gPoint.Distance3D(mpt, tpt)*scalemult;
                Matrix m = new Matrix();
                m.Multiply(Layout.Document.World2UserMatrix);
                m.TranslateMatrix(-tpt.x, -tpt.y, -tpt.z);
                // Turning by minus the axis angle lines the axis up with X, so the X scale acts
                // along the axis before the matrix turns back.
                m.RotateZMatrix(-refAngle);
                m.ScaleMatrix(refScale, 1, 1);
                m.RotateZMatrix(refAngle);
                m.TranslateMatrix(tpt);
                m.Multiply(Layout.Document.User2WorldMatrix);
                return m;
            }
            else if (mParameter == ActionTransformParameter.ScaleY)
            {
                gPoint tpt = Layout.Document.World2UserMatrix.Transform(rpt);
                gPoint mpt = Layout.RealWorldToRealUCSPoint(opt, Layout.Document.MouseElevation); 
                // Same steps as ScaleX, with the factor applied across the axis direction instead
                // of along it.
                refScale = gPoint.Distance3D(mpt, tpt)*scalemult;
                Matrix m = new Matrix();
                m.Multiply(Layout.Document.World2UserMatrix);
                m.TranslateMatrix(-tpt.x, -tpt.y, -tpt.z);
                m.RotateZMatrix(-refAngle);
                m.ScaleMatrix(1, refScale, 1);
                m.RotateZMatrix(refAngle);
                m.TranslateMatrix(tpt);
                m.Multiply(Layout.Document.User2WorldMatrix);
                return m;
            }
            else if (mParameter == ActionTransformParameter.ScaleXY)
            {
                gPoint tpt = Layout.Document.World2UserMatrix.Transform(rpt);
                gPoint mpt = Layout.RealWorldToRealUCSPoint(opt, Layout.Document.MouseElevation); 
                // Scales X and Y by the same factor and leaves Z unscaled.
                refScale = gPoint.Distance3D(mpt, tpt)*scalemult;
                Matrix m = new Matrix();
                m.Multiply(Layout.Document.World2UserMatrix);
                m.TranslateMatrix(-tpt.x, -tpt.y, -tpt.z);
                m.RotateZMatrix(-refAngle);
                m.ScaleMatrix(refScale, refScale, 1);
                m.RotateZMatrix(refAngle);
                m.TranslateMatrix(tpt);
                m.Multiply(Layout.Document.User2WorldMatrix);
                return m;
            }
            else if (mParameter == ActionTransformParameter.Rotation || mParameter == ActionTransformParameter.Direction)
            {
                gPoint tpt = Layout.Document.World2UserMatrix.Transform(rpt);
                gPoint mpt = Layout.RealWorldToRealUCSPoint(opt, Layout.Document.MouseElevation);
                // Rotation and Direction both turn about the reference point by the angle of the
                // line to the picked point.
                double anggle = Globals.GetAngle(tpt, mpt);
                Matrix m = new Matrix();
                m.Multiply(Layout.Document.World2UserMatrix);
                m.TranslateMatrix(-tpt.x, -tpt.y, -tpt.z);
                m.RotateZMatrix(anggle);
                m.TranslateMatrix(tpt);
                m.Multiply(Layout.Document.User2WorldMatrix);
                return m;
            }
            else if (mParameter == ActionTransformParameter.RotationRef)
            {
                // Turns by the picked angle minus the angle passed to the constructor, so a pick
                // along that reference direction gives no rotation.
                refAngle = mRefRotation;
                gPoint tpt = Layout.Document.World2UserMatrix.Transform(rpt);
                gPoint mpt = Layout.RealWorldToRealUCSPoint(opt, Layout.Document.MouseElevation);
                double anggle = Globals.GetAngle(tpt, mpt);
                Matrix m = new Matrix();
                m.Multiply(Layout.Document.World2UserMatrix);
                m.TranslateMatrix(-tpt.x, -tpt.y, -tpt.z);
                m.RotateZMatrix(anggle-refAngle);
                m.TranslateMatrix(tpt);
                m.Multiply(Layout.Document.User2WorldMatrix);
                return m;
            }
            else if (mParameter == ActionTransformParameter.Rotation3d)
            {
                gPoint tpt = Layout.Document.World2UserMatrix.Transform(rpt);
                gPoint mpt = Layout.RealWorldToRealUCSPoint(opt, Layout.Document.MouseElevation);
                double anggle = Globals.GetAngle(tpt, mpt);
                Matrix m = new Matrix();
                m.Multiply(Layout.Document.World2UserMatrix);
                m.TranslateMatrix(-tpt.x, -tpt.y, -tpt.z);
                // The Z rotation is applied in the entity frame of mAxis, so the selection turns
                // around that axis rather than the UCS Z axis.
                m.ApplyWCS2ECS(mAxis);
                m.RotateZMatrix(anggle);
                m.ApplyECS2WCS(mAxis);
                m.TranslateMatrix(tpt.x, tpt.y, tpt.z);
                m.Multiply(Layout.Document.User2WorldMatrix);
                return m;
            }
            // Any other parameter returns a newly constructed Matrix with no transform applied.
            return new Matrix();
        }
        protected override void PureDraw()
        {
            base.PureDraw();
            // Draws the preview through BreakDraw in each view.
            ActionEntity.MultiViewDraw(this, BreakDraw);
        }
        /// <summary>
        /// Notification event the that the Application will do nothing
        /// from now on increase the performance of the UI thread.
        /// </summary>
        public override void OnIdle()
        {
            base.OnIdle();

            if (!IsVisible)
                return;
            if (!IsStarted)
                return;
            if (Render == null)
                return;
            // Redraws only when the last BreakDraw pass stopped early and the mouse is over this
            // render.
            if (!Render.ContainsMouse())
                return;
            if (!isalldraw)
                Draw();
        }

        bool applyFigMatrix(vdFigure fig)
        {
            // Translation draws the original figures under a pushed render matrix; every other
            // transform draws transformed copies.
            if (mParameter == ActionTransformParameter.Translation)
                return false;
            return true;
        }
        vdRender.DrawStatus BreakDraw(BaseAction action,vdRender vportRender=null)
        {
            vdRender.DrawStatus ret = vdRender.DrawStatus.Successed;
            // Actions are frozen and undo recording is disabled while temporary copies are made
            // and transformed; both are popped at the end in reverse order.
            Layout.Document.PushFreezeActionsTrue();

            Layout.Document.UndoHistory.PushEnable(false);
            isalldraw = true;
            // Break counting lets the loop stop when new messages arrive; isalldraw is reset here
            // and cleared again if the loop stops.
            Render.BeginBreakCount(WinMessages.MessageManager.BreakMessageMethod.All);

            Matrix m = GetMatrix();

            // The current drawing extents are saved and restored after the loop; during the pass
            // the extents are set to the selection's box after the transform.
            Box prevBox = Render.DrawingExtents;
            Box newBox = mSelection.GetBoundingBox();
            newBox.TransformBy(m);

            if (Render.SetDrawEntities(true, newBox, vportRender))
            {
                Layout.Document.ActionApplySectionAndLights(Render);
            }
            Render.InitTimer(true);
            // The timer refreshes a locked render during the pass. The later removal uses a new
            // delegate for the same method and target, which detaches this handler.
            Render.OnTimerPassed += new vdRender.TimerPassed(Render_OnTimerPassed);
            vdEntities realsaved  = new vdEntities();
            // Copies of the selected figures go into realsaved and are looked up per item with
            // GetNewAddedOfItem; realsaved is emptied after the loop.
            ResolveReferenceObjects ptvisitor = new ResolveReferenceObjects(realsaved, mSelection, 3);
            foreach (vdFigure item in mSelection)
            {
                // Stops once a draw returned Break or user input is pending; isalldraw set to
                // false makes OnIdle repeat the pass.
                if (ret == vdRender.DrawStatus.Break || !Render.IsMessageQueEmpty())
                {
                    ret =  vdRender.DrawStatus.Break;
                    isalldraw = false;
                    break;
                }
                if (item.IsVisible())
                {
                    if (applyFigMatrix(item))
                    {
                        vdFigure newfig = ptvisitor.GetNewAddedOfItem(item);
                        if (newfig == null)
                        {
                            newfig = ptvisitor.AddReference(item, false, false);
                            // Figures for which no copy is returned are skipped.
                            if (newfig == null)
                                continue;
                        }
                        newfig.Transformby(m);
                        ret = newfig.Draw(Render);
                    }
                    else
                    {
                        Render.PushMatrix(m);
                        // Figures are drawn only if their bounding box passes the render's
                        // boundary clip test.
                        if (Render.IsBoundaryClip(item.BoundingBox))
                            ret = item.Draw(Render);
                        Render.PopMatrix();
                    }
                }
            }
            realsaved.RemoveAll();
            Render.InitTimer(false);
            Render.OnTimerPassed -= new vdRender.TimerPassed(Render_OnTimerPassed);
            Render.SetDrawEntities(false, prevBox, vportRender);
            Render.EndBreakCount();
            Layout.Document.UndoHistory.PopEnable();
            Layout.Document.PopFreezeActions();
            return ret;
        }
        private void Render_OnTimerPassed(object sedner)
        {
            // Refreshes only while the render is locked.
            if (Render.IsLock)
            {
                Render.Refresh();
            }
        }
        private BoundingAction mBoundAction;
        internal void SetBoundingAction(BoundingAction boundingaction)
        {
            mBoundAction = boundingaction;

        }
        protected override void OnPositionChanged(gPoint newPosition)
        {
            // Without a bounding action the position stays as picked.
            if (mBoundAction == null)
                return;
            gPoint prevpt = mBoundAction.FixBoundPoint(newPosition);
            // The clamped point counts as a change only if it differs by more than one pixel; the
            // position is then overwritten in place with the clamped point.
            mPositonChangedByBoundAction = !prevpt.AreEqual(newPosition, Render.PixelSize);
            newPosition.CopyFrom(prevpt);
        }
        #endregion
    }
}
