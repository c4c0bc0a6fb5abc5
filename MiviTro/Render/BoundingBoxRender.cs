/*
 * Measures the extent of whatever is drawn through it instead of painting it. Each primitive
 * reduces to points, which AddPoint transforms by the current matrix and appends to one shared
 * list; BoundigBox returns the box around that list. StartDraw must open each pass, because it
 * resets the matrix to identity and empties the list. EndDraw only clears the started flag, so the
 * points stay readable afterwards. Clipping calls do nothing and infinite lines add no points.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using System.Runtime.InteropServices;

namespace MiviTro.Render
{
    [ComVisible(false)]
    public class BoundingBoxRender : vdRender
    {

        private bool started;
        /// <summary>
        /// Holds points already moved by CurrentMatrix; they survive EndDraw and are cleared only
        /// by the next StartDraw.
        /// </summary>
        private gPoints mpts = new gPoints();
        private double mpixelSize = 1.0;

        /// <summary>
        /// Takes the pixel size from the render of the layout that owns the figure's owner,
        /// otherwise from the document's active drawing render, and keeps 1 when neither is
        /// reachable.
        /// </summary>
        internal BoundingBoxRender(vdFigure fig)
        {
            mpixelSize = 1;
            if (fig.Owner != null && fig.Owner.Owner != null && fig.Owner.Owner is vdLayout)
            {
                mpixelSize = ((vdLayout)fig.Owner.Owner).Render.PixelSize;
            }
            else if (fig.Document != null)
            {
                mpixelSize = fig.Document.ActivePureDrawEntities.PixelSize;
            }
        }
        public BoundingBoxRender(double pixelsize)
        {
            mpixelSize = pixelsize;
        }

        public override double PixelSize
        {
            get { return mpixelSize; }
        }

        public Box BoundigBox
        {
            get { return mpts.GetBox(); }
        }

        public gPoints Points
        {
            get { return mpts; }
        }

        public override bool Started
        {
            get
            {
                return started;
            }
        }
        public override void StartDraw(bool updateproperties)
        {
            started = true;
            // Each pass is measured from the identity, not from a matrix an earlier pass left
            // behind.
            CurrentMatrix.IdentityMatrix();
            mpts.RemoveAll();
        }
        public override void EndDraw()
        {
            if (!Started)
            {
                return;
            }
            started = false;
        }
        public override DisplayMode Display
        {
            get
            {
                return DisplayMode.BOUNDINGBOX;
            }
        }
        public override void PushClipPerigram(Matrix toView, gPoints perigram, MiviTro.Geometry.GpcWrapper.ClippingOperation oper)
        {
        }
        public override void PopClipPerigram()
        {
        }
        public override bool IsBoundaryClip(Box bound)
        {
            return true;
        }
        /// <summary>
        /// Every recorded point passes through here, so pushed matrices, such as the thickness lift
        /// in DrawPLine, shift points before they are stored.
        /// </summary>
        void AddPoint(gPoint pt)
        {
            mpts.Add(CurrentMatrix.Transform(pt));
        }
        void AddPoints(gPoints pts)
        {
            foreach (gPoint pt in pts)
            {
                AddPoint(pt);
            }
        }
        public override void DrawLine(object sender, gPoint sp, gPoint ep)
        {
            AddPoint(sp);
            AddPoint(ep);
        }
        public override void DrawPLine(object sender, gPoints points)
        {
            AddPoints(points);
        }
        /// <summary>
        /// A nonzero thickness records the outline twice, the second time lifted along Z. For
        /// example, points at z 0 with thickness 5 also add the same XY points at z 5, so the box
        /// covers the extruded shape.
        /// </summary>
        public override void DrawPLine(object sender, gPoints points, double thickness, PolylineFlag plineFlag)
        {
            DrawPLine(sender, points);
            if (Globals.AreEqual(thickness, 0.0, Globals.DefaultLinearEquality))
            {
                return;
            }
            Matrix mtr = new Matrix();
            mtr.TranslateMatrix(0, 0, thickness);
            PushMatrix(mtr);
            DrawPLine(sender, points);
            PopMatrix();
        }
        public override void DrawSolidPolygon(object sender, gPoints inpoints, PolygonType ptype)
        {
            DrawPLine(sender, inpoints);
        }

        /// <summary>
        /// FaceList is read in groups of five, so its count is expected to be a multiple of five.
        /// The first four entries of each group are one-based vertex indices whose sign is dropped
        /// by Math.Abs, and the fifth entry is skipped.
        /// </summary>
        public override DrawStatus DrawPolyface(object sender, Int32Array FaceList, gPoints VertexList)
        {
            for (int i = 0; i < FaceList.Count; i += 5)
            {
                AddPoint(VertexList[Math.Abs(FaceList[i]) - 1]);
                AddPoint(VertexList[Math.Abs(FaceList[i + 1]) - 1]);
                AddPoint(VertexList[Math.Abs(FaceList[i + 2]) - 1]);
                AddPoint(VertexList[Math.Abs(FaceList[i + 3]) - 1]);
            }

            return DrawStatus.Successed;
        }

        public override void DrawFace4(Object sender, gPoint p1, gPoint p2, gPoint p3, gPoint p4, bool visible1, bool visible2, bool visible3, bool visible4)
        {
            AddPoint(p1);
            AddPoint(p2);
            AddPoint(p3);
            AddPoint(p4);
        }

        public override void DrawImage(object sender, ImageBind cImage, double cWidth, double cHeight)
        {
            // In its own space the image spans from the origin to its width and height, so only
            // that rectangle is recorded.
            DrawSolidBoundBox(sender, new Box(new gPoint(0, 0), new gPoint(cWidth, cHeight)));
        }
        public override void DrawImagePolygon(object sender, ImageBind cImage, double angle, Vector scale, gPoints inpoints)
        {
            DrawPLine(sender, inpoints);
        }

        public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, String str, Box textBox)
        {
            // Blank strings add no extent.
            if (str.Trim().Length == 0)
            {
                return;
            }
            //draw the texts
            var usingstyle = extra;
            if (usingstyle == null) usingstyle = style.Extra;
            var cbox = new Box((Box)(textBox == null ? style.GetBaseTextBox(str, usingstyle) : textBox));
            // A nonzero thickness grows the box by that amount so the extruded text stays
            // enclosed.
            if (!Globals.AreEqual(style.Thickness, 0.0, Globals.DefaultLinearEquality))
            {
                cbox.ExpandBy(style.Thickness);
            }
            DrawBoundBox(this, cbox);
        }
        /// <summary>
        /// Rays and infinite lines have no finite extent, so nothing is recorded.
        /// </summary>
        public override void DrawInfinityLine(object sender, gPoint basept, Vector direction, bool isRay)
        {
        }
    }

}
