/*
 * Sets the thickness of a cloned curve or polyhatch from the cursor height. While the action is
 * active, it forces document ortho mode onto the Z axis. The saved ortho settings are put back on
 * deactivation or at the end, with undo recording switched off around both changes. Each cursor
 * move converts the position to user coordinates and uses its z as the thickness. Value returns
 * the typed value when input was parsed, otherwise the last thickness.
 */
using MiviTro.Geometry;
using MiviTro.Actions;
using MiviTro.Render;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Actions;

namespace MiviTro.Professional.CommandActions {
  /// <summary>
  /// Summary description for ActionThickness.
  /// </summary>
  [ComVisible(true), ClassInterface(ClassInterfaceType.None), Guid("204D2D08-00FA-4424-92C3-6A56E7186924"), ComDefaultInterface(typeof(MiviTro.Actions.IBaseAction))]
  internal class ActionThickness : Professional.Actions.ActionEntity {

    private vdFigure mCurve;
    private double mThickness;
    private bool OrthoPropsSet;
    private bool orthoMode;
    private vdRender.OrthoModeAxisEnum orthomodeaxis;

    public ActionThickness(gPoint reference1, vdLayout layout, vdFigure curve) : base(reference1, layout) {

      ValueTypeProp |= valueType.DISTANCE;
      // The preview edits a clone, not curve itself. A figure that is neither a polyhatch nor a
      // vdCurve leaves mCurve null and ReferencePoint unset.
      if (curve is vdPolyhatch)
        mCurve = curve.Clone(layout.Document) as vdPolyhatch;
      else
        mCurve = curve.Clone(layout.Document) as vdCurve;
      ValueTypeProp |= valueType.REFPOINT;
      if (mCurve is vdCurve) {
        // Polylines and lines use their start point as the reference. Other curves use the origin
        // of their ECS. A polyhatch uses its bounding-box centre lowered to the box's minimum z.
        if (mCurve is vdPolyline || mCurve is vdLine) {
          ReferencePoint = (mCurve as vdCurve).getStartPoint();
          return;
        }
        else {
          ReferencePoint = curve.ECSMatrix.Transform(0, 0, 0);
        }
      }
      else if (mCurve is vdPolyhatch) {
        gPoint pt = ((vdPolyhatch)mCurve).BoundingBox.MidPoint;
        pt.z = ((vdPolyhatch)mCurve).BoundingBox.ZMin;
        ReferencePoint = pt;
      }
    }
    private void setOrthoProps()
    {
      // The flag makes setting and restoring idempotent. Repeated activation cannot overwrite the
      // saved settings with the forced ones, and End after DeActivated restores only once.
      if (OrthoPropsSet) return;
      OrthoPropsSet = true;
      orthoMode = Layout.Document.OrthoMode;
      orthomodeaxis = Layout.Document.OrthoModeAxis;
      // Undo is disabled so the temporary ortho switch is not recorded as a user change.
      Layout.Document.UndoHistory.PushEnable(false);
      Layout.Document.OrthoMode = true;
      Layout.Document.OrthoModeAxis = vdRender.OrthoModeAxisEnum.Z;
      Layout.Document.UndoHistory.PopEnable();
    }
    private void RestoreOrthoProps()
    {
      if (!OrthoPropsSet) return;
      OrthoPropsSet = false;
      Layout.Document.UndoHistory.PushEnable(false);
      Layout.Document.OrthoMode = orthoMode;
      Layout.Document.OrthoModeAxis = orthomodeaxis;
      Layout.Document.UndoHistory.PopEnable();
    }
    public override bool Activated()
    {
      bool retValue = base.Activated();
      if (!retValue) return false;
      setOrthoProps();
      return true;
    }
    public override bool DeActivated()
    {
      bool retValue = base.DeActivated();
      if (!retValue) return false;
      RestoreOrthoProps();
      return true;
    }
    protected override void End()
    {
      base.End();
      RestoreOrthoProps();
    }
    public override bool HideRubberLine {
      get { return true; }
    }

    public override vdFigure Entity {
      get {
        return mCurve;
      }
    }
    
    public override bool needUpdate {
      get {
        return true;
      }
    }
    protected override bool IsEntityInUserCS {
      get {
        return false;
      }
    }

    public override object Value {
      get {
        // A parsed typed value takes precedence over the cursor-derived thickness.
        if (IsParsed) return mUserValue;
        return mThickness;
      }
    }

    protected override void OnMyPositionChanged(gPoint newPosition)
    {
      // A cursor at user z = 5 gives thickness 5, and a point below the user plane gives a
      // negative thickness.
      gPoint p = Layout.World2UserMatrix.Transform(newPosition);
      if (mCurve is vdPolyhatch)
          mThickness = ((vdPolyhatch)mCurve).Thickness = p.z;
      else
          mThickness=((vdCurve)mCurve).Thickness = p.z;
    }


  }
}
