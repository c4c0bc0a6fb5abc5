/*
 * Interactive preview of a four-corner 3D face in which one corner follows the cursor. The
 * constructor fills all four vertices, using p1 for any corner that is missing. Each position
 * change then writes the cursor point into the corner chosen by indexToChange.
 */
using MiviTro.Geometry;
using MiviTro.Actions;
using MiviTro.Render;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using System.Windows.Forms;
using MiviTro.Professional.Actions;

namespace MiviTro.Professional.CommandActions {
  /// <summary>
  /// Summary description for Action3dFace.
  /// </summary>
  [ComVisible(true), ClassInterface(ClassInterfaceType.None), Guid("0068E6BA-409C-447c-84A9-97E5F072D8D8"), ComDefaultInterface(typeof(MiviTro.Actions.IBaseAction))]
  public class Action3dFace : Professional.Actions.ActionEntity {

    private vd3DFace face;
    private int index;
    private bool RubberLine;

    public Action3dFace(gPoint p1,gPoint p2,gPoint p3,gPoint p4,int indexToChange, vdLayout layout) : base(null, layout) {
      // ReferencePoint is the last non-null of p4, p3, p2, p1, converted from user to world
      // coordinates; when all are null it is left unset.
      gPoint pt = p4;
      if (pt == null) pt = p3;
      if (pt == null) pt = p2;
      if (pt == null) pt = p1;
      if (pt != null) ReferencePoint = layout.Document.User2WorldMatrix.Transform(pt);
      // HideRubberLine returns this flag, so the rubber line is hidden once p2 is given and shown
      // when only p1 exists.
      if (p2 == null) RubberLine = false;
      else RubberLine = true;
      face = new vd3DFace();
      face.SetUnRegisterDocument(layout.Document);
      face.setDocumentDefaults();
      index=indexToChange;
      face.VertexList=new gPoints();
      // Missing corners are padded with p1, so the list always holds exactly four entries for the
      // 1-based index below.
      face.VertexList.Add(p1);
      if (p2 == null) face.VertexList.Add(p1);
      else face.VertexList.Add(p2);
      if (p3 == null) face.VertexList.Add(p1);
      else face.VertexList.Add(p3);
      if (p4 == null) face.VertexList.Add(p1);
      else face.VertexList.Add(p4);
    }
    public override bool HideRubberLine {
      get {
        return RubberLine;
      }
    }

    public override vdFigure Entity {
      get {
        return face;
      }
    }

    protected override void OnMyPositionChanged(gPoint newPosition)
    {
      // index is 1-based: indexToChange 3 writes VertexList[2], and 0 or anything above 4 falls
      // outside the four entries.
      face.VertexList[index - 1] = newPosition;
    }
    public override bool needUpdate {
      get {
        return true;
      }
    }
  }
}
