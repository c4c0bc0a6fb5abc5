/*
 * Extends entity selection so that every selection boundary the user gives is kept, and grip
 * points of the selected entities that lie inside any kept boundary become temporary snap markers.
 * Each parsed boundary is appended to mSelectionPolygon, and then the marker list is rebuilt from
 * scratch over all boundaries. DrawItems paints those markers after the base drawing.
 */
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.WinMessages;

namespace MiviTro.Professional.ActionUtility
{
    internal class ActionSelectEntitiesWithGrips : ActionSelectEntities
    {
        vdArray<gPoints> mSelectionPolygon = new vdArray<gPoints>();

        OsnapPoints tempOsnaps = new OsnapPoints((gPoint)null);

        public ActionSelectEntitiesWithGrips(vdLayout layout, vdSelection selset) : base(layout, selset, false)
        {
        }
        public vdArray<gPoints> SelectionPolygon => mSelectionPolygon;

        protected override void OnGetUserParsed(gPoints pts)
        {
            if (pts != null)
                AddSelectionPolygon(pts);
            AddOsnaps();
        }

        bool AddOsnaps()
        {
            this.tempOsnaps.RemoveAll();
            foreach (gPoints pts in mSelectionPolygon)
                AddSelectedOsnaps(pts);
            return true;
        }

        bool AddSelectedOsnaps(gPoints pts)
        {
            // A null or zero-area boundary, such as an empty point list, contributes no markers.
            if (pts == null || Globals.AreEqual(pts.Area(), 0, Globals.DefaultAreaEquality))
                return false;

            vdSelection set = this.Value as vdSelection;
            foreach (vdFigure entity in set)
            {
                gPoints grips = entity.GetGripPoints();
                foreach (gPoint grip in grips)
                {
                    // Grips are tested against the boundary after transformation by the render's
                    // current matrix, but each marker keeps the grip's untransformed coordinates.
                    gPoint pixelPoint = Render.CurrentMatrix.Transform(grip);
                    if (pts.IsPointInside(pixelPoint))
                    {
                        OsnapPoint op = new OsnapPoint();
                        op.SetValue(grip.x, grip.y, grip.z);
                        this.tempOsnaps.AddItem(op);
                    }
                }
            }
            return true;
        }

        private void AddSelectionPolygon(object selectionBoundary)
        {
            gPoints pts = new gPoints();
            // A box becomes four corners in the order lower right, lower left, upper left, upper
            // right, so consecutive points trace the rectangle. The two corners built from fields
            // take ZMin for lower left and ZMax for upper right.
            if (selectionBoundary is Box)
            {
                Box bbox = selectionBoundary as Box;
                pts.Add(new gPoint(bbox.LowerRight));
                pts.Add(new gPoint(bbox.Left, bbox.Bottom, bbox.ZMin));
                pts.Add(new gPoint(bbox.UpperLeft));
                pts.Add(new gPoint(bbox.Right, bbox.Top, bbox.ZMax));
            }
            else if (selectionBoundary is gPoints)
                pts = selectionBoundary as gPoints;
            mSelectionPolygon.AddItem(pts);
        }

        void DrawOsnaps()
        {
            // The pen and highlight filter are pushed before drawing and popped in reverse order,
            // so the render's state is restored afterwards.
            this.Render.PushPenstyle(this.Render.GlobalProperties.OsnapColor, 0);
            this.Render.PushHighLightFilter(vdRender.HighLightFilter.Off);
            foreach (OsnapPoint pt in this.tempOsnaps)
                DrawOsnap(pt);
            this.Render.PopHighLightFilter();
            this.Render.PopPenstyle();
        }

        private void DrawOsnap(OsnapPoint item)
        {
            gPoint pt = this.Render.World2Pixelmatrix.projectTransform(item);
            // Pixel coordinates are truncated to integers for the GDI box.
            this.Render.DrawGdiBox(new System.Drawing.Point((int)pt.x, (int)pt.y), this.Render.GlobalProperties.OsnapSizeScaled);
        }

        protected override vdRender.DrawStatus DrawItems(BaseAction action, vdRender vportRender = null)
        {
            vdRender.DrawStatus stat = base.DrawItems(action, vportRender);
            DrawOsnaps();
            return stat;
        }
    }
}
