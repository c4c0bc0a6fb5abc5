using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.Dialogs
{
    /// <summary>
    /// The vertex list editor of the property list: a table of the points (and, for a polyline,
    /// the arc of each segment shown as bulge, altitude or included angle). OK gives the edited
    /// copy; Cancel gives the list unchanged.
    /// </summary>
    public class frmEditPointsDialog : Form
    {
        /// <summary>How the arc of a polyline segment is shown.</summary>
        public enum BulgeViewEnum
        {
            /// <summary>The bulge: tan of a quarter of the included angle.</summary>
            Bulge = 0,
            /// <summary>The height of the arc over the chord.</summary>
            Altitude = 1,
            /// <summary>The included angle of the arc, in degrees.</summary>
            IncludedAngle = 2,
        }

        static Color mPointCrossColor = Color.Red;
        static BulgeViewEnum mBulgeView = BulgeViewEnum.Bulge;

        /// <summary>The colour of the cross that marks the vertex being edited (shared by all the dialogs).</summary>
        public static Color PointCrossColor
        {
            get { return mPointCrossColor; }
            set { mPointCrossColor = value; }
        }

        /// <summary>How the arcs are shown (shared by all the dialogs).</summary>
        public static BulgeViewEnum BulgeView
        {
            get { return mBulgeView; }
            set { mBulgeView = value; }
        }

        readonly DataGridView mGrid = new DataGridView();
        readonly bool mHasBulge;

        frmEditPointsDialog(gPoints points, Vertexes vertexes)
        {
            mHasBulge = vertexes != null;
            Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary["Edit Points"];
            StartPosition = FormStartPosition.CenterParent;
            ShowInTaskbar = false;
            MinimizeBox = false;
            Size = new Size(mHasBulge ? 460 : 380, 360);

            mGrid.Dock = DockStyle.Fill;
            mGrid.AllowUserToAddRows = true;
            mGrid.AllowUserToDeleteRows = true;
            mGrid.Columns.Add("X", "X");
            mGrid.Columns.Add("Y", "Y");
            mGrid.Columns.Add("Z", "Z");
            if (mHasBulge)
                mGrid.Columns.Add("B", mBulgeView.ToString());

            Button ok = new Button { Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary["OK"], DialogResult = DialogResult.OK, Dock = DockStyle.Right };
            Button cancel = new Button { Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary["Cancel"], DialogResult = DialogResult.Cancel, Dock = DockStyle.Right };
            Panel buttons = new Panel { Dock = DockStyle.Bottom, Height = 32 };
            buttons.Controls.Add(ok);
            buttons.Controls.Add(cancel);
            Controls.Add(mGrid);
            Controls.Add(buttons);
            AcceptButton = ok;
            CancelButton = cancel;

            if (mHasBulge)
            {
                for (int i = 0; i < vertexes.Count; i++)
                {
                    Vertex v = vertexes[i];
                    gPoint next = vertexes.Count > 1 ? vertexes[(i + 1) % vertexes.Count] : null;
                    mGrid.Rows.Add(Format(v.x), Format(v.y), Format(v.z), Format(BulgeToView(v.Bulge, v, next)));
                }
            }
            else
            {
                foreach (gPoint p in points)
                    mGrid.Rows.Add(Format(p.x), Format(p.y), Format(p.z));
            }
        }

        static string Format(double d)
        {
            return d.ToString("R", CultureInfo.InvariantCulture);
        }

        static double Read(object cell)
        {
            double d;
            string s = cell == null ? "" : cell.ToString();
            return double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out d) ? d : 0.0;
        }

        static double BulgeToView(double bulge, gPoint p, gPoint next)
        {
            switch (mBulgeView)
            {
                case BulgeViewEnum.IncludedAngle:
                    return Globals.RadiansToDegrees(4.0 * Math.Atan(bulge));
                case BulgeViewEnum.Altitude:
                    return next == null ? 0.0 : bulge * p.Distance2D(next) / 2.0;
                default:
                    return bulge;
            }
        }

        static double ViewToBulge(double value, gPoint p, gPoint next)
        {
            switch (mBulgeView)
            {
                case BulgeViewEnum.IncludedAngle:
                    return Math.Tan(Globals.DegreesToRadians(value) / 4.0);
                case BulgeViewEnum.Altitude:
                    {
                        double half = next == null ? 0.0 : p.Distance2D(next) / 2.0;
                        return half == 0.0 ? 0.0 : value / half;
                    }
                default:
                    return value;
            }
        }

        gPoints ReadPoints()
        {
            gPoints pts = new gPoints();
            foreach (DataGridViewRow row in mGrid.Rows)
            {
                if (row.IsNewRow)
                    continue;
                pts.Add(new gPoint(Read(row.Cells[0].Value), Read(row.Cells[1].Value), Read(row.Cells[2].Value)));
            }
            return pts;
        }

        Vertexes ReadVertexes()
        {
            gPoints pts = ReadPoints();
            Vertexes vts = new Vertexes();
            int i = 0;
            foreach (DataGridViewRow row in mGrid.Rows)
            {
                if (row.IsNewRow)
                    continue;
                gPoint next = pts.Count > 1 ? pts[(i + 1) % pts.Count] : null;
                vts.Add(new Vertex(pts[i], ViewToBulge(Read(row.Cells[3].Value), pts[i], next)));
                i++;
            }
            return vts;
        }

        static DialogResult ShowModal(Form form, System.Windows.Forms.Control owner)
        {
            return owner != null && !owner.IsDisposed ? form.ShowDialog(owner) : form.ShowDialog();
        }

        /// <summary>Edits a list of points: the edited list after OK, points itself otherwise.</summary>
        public static object Show(vdDocument document, gPoints points, System.Windows.Forms.Control owner, vdFigure figure)
        {
            using (frmEditPointsDialog form = new frmEditPointsDialog(points, null))
            {
                if (ShowModal(form, owner) != DialogResult.OK)
                    return points;
                return form.ReadPoints();
            }
        }

        /// <summary>Edits a list of vertices with their arcs: the edited list after OK, vertexes itself otherwise.</summary>
        public static object Show(vdDocument document, Vertexes vertexes, System.Windows.Forms.Control owner, vdFigure figure)
        {
            using (frmEditPointsDialog form = new frmEditPointsDialog(null, vertexes))
            {
                if (ShowModal(form, owner) != DialogResult.OK)
                    return vertexes;
                return form.ReadVertexes();
            }
        }
    }
}
