/*
 * Previews an arc whose centre and radius stay fixed while the cursor sets an angle. The base
 * class moves the end angle; the clockwise subclass moves the start angle instead and reports its
 * angle Value as 2π minus the base value.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Actions;
using MiviTro.Render;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Actions;

namespace MiviTro.Professional.CommandActions {
  /// <summary>
  /// Summary description for ActionArc.
  /// </summary>
  /// 
  [ComVisible(true), ClassInterface(ClassInterfaceType.None),Guid("E48577A6-F392-455e-92F5-053B04234C41"), ComDefaultInterface(typeof(MiviTro.Actions.IBaseAction))]
  public class ActionArc : Professional.Actions.ActionEntity {
    protected vdArc arc;
    public ActionArc(gPoint center,double rad,double sa,vdLayout layout):base(center,layout) {
      ValueTypeProp |= valueType.ANGLE;
      arc=new vdArc();
      arc.SetUnRegisterDocument(layout.Document);
      arc.setDocumentDefaults();
      arc.Center=center;
      arc.Radius=rad;
      arc.StartAngle=sa;
      // Start and end angles begin equal, so the arc has no sweep until the cursor moves.
      arc.EndAngle=sa;
    }
    public override gPoint ReferencePoint {
      get {
        return base.ReferencePoint;
      }
      set {
        base.ReferencePoint = value;
        // Setting ReferencePoint re-centres the arc in user coordinates. Because Entity returns
        // arc, the check skips this while arc is still unassigned or no layout exists.
        if (ReferencePoint != null && Entity != null && Layout != null)
          arc.Center = Layout.Document.World2UserMatrix.Transform(ReferencePoint);
      }
    }
    public override bool HideRubberLine {
      get {
        return false;
      }
    }
    public override vdFigure Entity {
      get {
        return arc;
      }
    }

    protected override void OnMyPositionChanged(gPoint newPosition)
    {
      // Only the end angle follows the cursor; the centre, radius and start angle stay fixed.
      arc.EndAngle=Globals.GetAngle(arc.Center, newPosition);
    }
    public override bool needUpdate {
      get {
        return true;
      }
    }
  }
  
  [ComVisible(true), ClassInterface(ClassInterfaceType.None), Guid("39D09C0F-0EDF-4ee9-B75C-BCA8264BDF3F"), ComDefaultInterface(typeof(MiviTro.Actions.IBaseAction))]
  public class ActionArcClockWise : ActionArc {
    public ActionArcClockWise(gPoint center, double rad, double sa, vdLayout layout)
      : base(center, rad, sa, layout) {
    }
   
    protected override void OnMyPositionChanged(gPoint newPosition) {
      // Moving the start angle while the end angle stays fixed traces the arc in the opposite
      // direction.
      arc.StartAngle = Globals.FixAngle(Globals.GetAngle(arc.Center, newPosition));
    }

    public override object Value {
      get {
        object bv = base.Value;
        if (!(bv is double)) return bv;
        double res = (double)bv;
        // A base value of π/2 is reported as 3π/2; a value that is not a double passes through
        // unchanged.
        res = 2.0 * Math.PI - res;
        return res;
      }
    }

  }
}
