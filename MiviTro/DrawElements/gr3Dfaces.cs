using System;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Render;

namespace MiviTro.DrawElements
{
    /// <summary>
    /// grFaceRecords is typed vdArray of grFacecRecord.
    /// </summary>
    public class grFaceRecords : vdArray<grFaceRecord>
    {
        public const string classname = "grFaceRecords";
        /// <summary>
        /// Initializes a new instance of grFaceRecords.
        /// </summary>
        public grFaceRecords()
        {
        }

        /// <summary>
        /// Initializes a new instance of grFaceRecords.
        /// </summary>
        /// <param name="capacity"></param>
        public grFaceRecords(int capacity)
            : base(capacity)
        {
        }
    }

    /// <summary>
    /// grFaceRecords represent a polyface element.
    /// </summary>
    public sealed class grFaceRecord : BaseObject
    {
        /// <summary>
        /// Indexes are 1-based into the polyface points, and the sign of each index carries the
        /// edge visibility. Zero in the fourth slot marks a triangle.
        /// </summary>
        private int[] mIndexes = new int[4];

        public grFaceRecord(int idx0, int idx1, int idx2, int idx3)
        {
            mIndexes[0] = idx0;
            mIndexes[1] = idx1;
            mIndexes[2] = idx2;
            mIndexes[3] = idx3;
        }

        public int[] Indexes
        {
            get
            {
                return mIndexes;
            }
        }

        /// <summary>
        /// A positive index means the edge starting at that corner is visible; a negative one means
        /// it is hidden.
        /// </summary>
        public bool GetVisibilityAt(int index)
        {
            return mIndexes[index] > 0;
        }

        /// <summary>
        /// Queries if the polyface grFaceRecords is a 3D face(3 indexes),or a 3D solid(4 indexes)
        /// </summary>
        /// <returns>true: polyface is a 4 gPoint face,false: the polyface is a 3 gPoint face.</returns>
        public bool Is4Indexes()
        {
            // Only the fourth index is checked; a zero there means the record describes a
            // triangle.
            return mIndexes[3] != 0;
        }

    }

    /// <summary>
    /// grPolyFace represent a Polyface
    /// </summary>
    /// <seealso cref="MiviTro.DrawElements.grElement" />
    public class grPolyFace : grElement
    {

        private gPoints mPoints = new gPoints();
        private grFaceRecords mFaceRecords = new grFaceRecords();

        /// <summary>
        /// Constructs a new grPolyFace
        /// </summary>
        public grPolyFace()
        {
        }

        /// <summary>
        /// Gets the gPoints of the polyface.
        /// </summary>
        public gPoints Points
        {
            get
            {
                return mPoints;
            }
        }

        /// <summary>
        /// Gets the grFaceRecords of the polyface
        /// </summary>
        public grFaceRecords FaceRecords
        {
            get
            {
                return mFaceRecords;
            }
        }

        /// <summary>
        /// Get the Bounding box of the grPolyFace.
        /// </summary>
        /// <returns>MiviTro.Geometry.Box</returns>
        public override MiviTro.Geometry.Box GetBox()
        {
            return mPoints.GetBox();
        }

        /// <summary>
        /// Updates the grPolyFace.
        /// </summary>
        public override void Update()
        {
            base.Update();
        }

        /// <summary>
        /// Draws the polyface into the vdRender.
        /// </summary>
        /// <param name="render">The vdRender instance</param>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            vdRender.DrawStatus status = vdRender.DrawStatus.Successed;
            bool has4 = true;
            // The render status is checked before each face so that a Break stops the loop; the
            // last status read is what gets returned.
            foreach (grFaceRecord fr in mFaceRecords)
            {
                status = render.StatusDraw;
                if (status == vdRender.DrawStatus.Break) break;
                has4 = fr.Is4Indexes();
                // Indexes are converted to 0-based. A triangle repeats its first point as the
                // fourth corner and hides that last edge. The sign of each index is dropped
                // before the point lookup; it only carries edge visibility.
                render.DrawFace4(fr,mPoints[Math.Abs(fr.Indexes[0]) - 1], mPoints[Math.Abs(fr.Indexes[1]) - 1], mPoints[Math.Abs(fr.Indexes[2]) - 1], has4 ? mPoints[Math.Abs(fr.Indexes[3]) - 1] : mPoints[Math.Abs(fr.Indexes[0]) - 1],
                    fr.GetVisibilityAt(0), fr.GetVisibilityAt(1), fr.GetVisibilityAt(2), has4 ? fr.GetVisibilityAt(3) : false);
            }
            return status;
        }

    }

    /// <summary>
    /// grSolids is a typed vdArray of grSolids
    /// </summary>
    public sealed class grSolids : vdArray<grSolid>
    {
        public const string classname = "grSolids";
        /// <summary>
        /// Initializes a new instance of grSolids.
        /// </summary>
        public grSolids()
        {
        }

        /// <summary>
        /// Initializes a new instance of grSolids.
        /// </summary>
        /// <param name="capacity"></param>
        public grSolids(int capacity)
            : base(capacity)
        {
        }
    }

    /// <summary>
    /// Represents a solid face element.
    /// </summary>
    public sealed class grSolid : grElement
    {
        /// <summary>
        /// An array of 4 gPoints
        /// </summary>
        public gPoint[] _pts = new gPoint[4];

        /// <summary>
        /// Initializes a new instance of grSolid
        /// </summary>
        public grSolid()
        {
        }

        /// <summary>
        /// Initializes a new instance of grSolid.
        /// </summary>
        /// <param name="p1">The 1st gPoint</param>
        /// <param name="p2">The 2nd gPoint.</param>
        /// <param name="p3">The 3rd gPoint.</param>
        /// <param name="p4">The 4th gPoint.</param>
        public grSolid(gPoint p1, gPoint p2, gPoint p3, gPoint p4)
        {
            // The corners are copied, so the solid does not follow later changes to the points
            // passed in.
            _pts[0] = new gPoint(p1);
            _pts[1] = new gPoint(p2);
            _pts[2] = new gPoint(p3);
            _pts[3] = new gPoint(p4);
        }

        /// <summary>
        /// Gets the Bounding box of the grSolid.
        /// </summary>
        /// <returns>MiviTro.Geometry.Box</returns>
        public override MiviTro.Geometry.Box GetBox()
        {
            Box box = new Box();
            box.AddPoint(_pts[0]);
            box.AddPoint(_pts[1]);
            box.AddPoint(_pts[2]);
            box.AddPoint(_pts[3]);
            return box;
        }

        /// <summary>
        /// Draws the solid element into vdRender
        /// </summary>
        /// <param name="render">The vdRender instance</param>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            // Copies are passed to the render, so it cannot alter _pts.
            gPoints pts = new gPoints();
            pts.Add(new gPoint(_pts[0]));
            pts.Add(new gPoint(_pts[1]));
            pts.Add(new gPoint(_pts[2]));
            pts.Add(new gPoint(_pts[3]));
            render.DrawSolidPolygon(this, pts, vdRender.PolygonType.Simple);
            return render.StatusDraw;
        }
    }
}
