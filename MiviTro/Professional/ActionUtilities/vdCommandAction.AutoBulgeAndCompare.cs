/*
 * Two commands that work on the host document. The first applies AutoBulge with a tolerance to a
 * polyline. The second opens two drawing files into fresh documents and passes them to
 * CompareDocuments.comparedrawings. For each argument, IsObjectUser decides whether the value is
 * taken as given or asked from the user by a pick, a distance prompt or a file dialog. Each
 * command raises an action-start event first and then either an end event or an error event.
 */
using MiviTro.Geometry;
using MiviTro.Actions;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;

using System.Net.Http;
using System.Security;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.ActionUtilities {
  /// <summary>
  /// Summary description for vdCommandAction.
  /// </summary>
  public sealed partial class vdCommandAction : BaseObject, MiviTro.Professional.ActionUtilities.IvdCommandAction
    {
    public bool CmdCreatePolylineAutoBulge(object Polyline, object tolerance)
    {
      // A true result from RaiseActionStart stops the command at once and returns false, with no
      // end or error event.
      if (Document != null && Document.RaiseActionStart("CmdCreatePolylineAutoBulge")) return false;

      if (Document != null)
      {
        vdPolyline poly;
        double tol;
        if (IsObjectUser(Polyline))
        {
          Prompt("Pick Polyline:");
          vdFigure figure;gPoint pickp;
          MiviTro.Actions.StatusCode status=Document.ActionUtility.getUserEntity(out figure, out pickp, vdDocument.LockLayerMethodEnum.EnableAll);
          Prompt(null);
          // A failed pick, or a pick of anything other than a vdPolyline, jumps to the shared
          // abort label.
          if (status != MiviTro.Actions.StatusCode.Success || !(figure is vdPolyline)) goto abort;
          poly = figure as vdPolyline;
        }
        else
        {
          if (!(Polyline is vdPolyline)) goto abort;
          poly = Polyline as vdPolyline;
        }
        if (poly != null)
        {
          if (IsObjectUser(tolerance))
          {
            Prompt("Tolerance:");
            object val=Document.ActionUtility.getUserDist(null);
            Prompt(null);
            // The value must be a boxed double; a boxed int such as 1 fails this check and aborts.
            if (!(val is double)) goto abort;
            tol= (double)val;
          }
          else
          {
            if (!(tolerance is double)) goto abort;
            tol = (double)tolerance;
          }
          // The undo group opened here and closed after drawing records the AutoBulge change as
          // one undo step.
          if (Document != null) Document.UndoHistory.StoreUndoGroup(true, "CmdCreatePolylineAutoBulge");
          poly.Invalidate();
          // Only a positive AutoBulge result gives true; a result of zero still ends the action
          // normally but returns false.
          bool ret = poly.AutoBulge(tol) > 0;
          Document.ActionDrawFigure(poly);
          if (Document != null) Document.UndoHistory.StoreUndoGroup(false, "CmdCreatePolylineAutoBulge");

          if (Document != null) Document.RaiseActionEnd("CmdCreatePolylineAutoBulge");
          return ret;
        }
      }
   // Reached on any rejected input and when Document is null; the error event is raised only when
   // a document exists.
   abort:
      if (Document != null) Document.RaiseActionError("CmdCreatePolylineAutoBulge");
      return false;
    }

    private static int crvres = 24;

    public static void CmdCompareEx(vdDocument doc)
    {
      vdCommandAction action = new vdCommandAction(doc);
      // Passes null for both paths and true for navigate, so IsObjectUser decides whether the
      // open-file dialogs are shown.
      action.CmdCompare(null, null, true);
    }


    public int CmdCompare(object Drawing1Path, object Drawing2Path, bool navigate)
    {
      if (Document != null && Document.RaiseActionStart("CmdCompare")) return -1;

      if (Document != null)
      {
        string firstDrawingPath = null;
        string secondDrawingPath = null;
        if (IsObjectUser(Drawing1Path))
        {
          firstDrawingPath = Document.GetOpenFileNameDlg(0, "", 0) as string;
          // Cancelling a dialog returns -1 without the error event; the second dialog is seeded
          // with the first path.
          if (firstDrawingPath == null) return -1;
        }
        else firstDrawingPath = (string)Drawing1Path;

        if (IsObjectUser(Drawing2Path))
        {
          secondDrawingPath = Document.GetOpenFileNameDlg(0, firstDrawingPath, 0) as string;
          if (secondDrawingPath == null) return -1;
        }
        else secondDrawingPath = (string)Drawing2Path;


        string fullName1;
        string fullName2;
        // Both names must resolve through FindFile, otherwise the command ends in the error
        // branch.
        if (Document.FindFile(firstDrawingPath, out fullName1) && Document.FindFile(secondDrawingPath, out fullName2))
        {
          vdDocument doc1 = new vdDocument(true);
          vdDocument doc2 = new vdDocument(true);
          // The comparison documents borrow the host's progress meter, and the previous meters are
          // put back below even when opening fails.
          ProgressMeter pm1 = doc1.InternalSetMeterProgress(Document.MeterProgress);
          ProgressMeter pm2 = doc2.InternalSetMeterProgress(Document.MeterProgress);
          int ret = -1;
          if (doc1.Open(fullName1) && doc2.Open(fullName2))
          {
            ret = CompareDocuments.comparedrawings(Document, doc1, doc2, navigate);
          }

          doc1.InternalSetMeterProgress(pm1);
          doc2.InternalSetMeterProgress(pm2);

          // ret stays -1 unless both files opened, so only a non-negative comparison result counts
          // as success and triggers the redraw.
          if (ret >= 0)
          {
            Document.Redraw(false);
            Document.RaiseActionEnd("CmdCompare");
            return ret;
          }
        }
      }

      if (Document != null) Document.RaiseActionError("CmdCompare");
      return -1;
    }
  }
}
