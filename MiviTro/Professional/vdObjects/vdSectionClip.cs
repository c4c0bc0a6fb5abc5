namespace MiviTro.Professional.vdObjects
{
    using System;
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using MiviTro.Generics;
    using MiviTro.Geometry;
    using MiviTro.Render;
    using MiviTro.Serialize;

    /// <summary>
    /// A section clip: a plane through OriginPoint with the normal Direction. Of the drawing only
    /// the side the Direction points to stays visible; points, lines and polygons are tested or
    /// cut against the plane.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdSectionClip))]
    public sealed class vdSectionClip : vdPrimary, ISectionClip, IvdSectionClip
    {
        public const string classname = "vdSectionClip";
        static int mNextId;

        string mName = "";
        gPoint mOriginPoint = new gPoint();
        Vector mDirection = new Vector(0, 0, 1);
        bool mEnable = true;
        bool mDrawSectionLines;
        readonly int mId;
        Matrix mObject2Section;

        public vdSectionClip()
        {
            mId = System.Threading.Interlocked.Increment(ref mNextId);
        }
        /// <summary>A clip named in the document, through the origin with the normal.</summary>
        public vdSectionClip(vdDocument document, string name, gPoint origin, Vector direction, bool enable)
            : this()
        {
            if (document != null) SetUnRegisterDocument(document);
            mName = name ?? "";
            if (origin != null) mOriginPoint = new gPoint(origin);
            if (direction != null) mDirection = new Vector(direction);
            mEnable = enable;
        }

        #region Properties
        public string Name
        {
            get { return mName; }
            set
            {
                if (mName == value) return;
                if (!RaiseOnBeforeModify("Name", value)) return;
                AddHistory("Name", value);
                mName = value ?? "";
                RaiseOnAfterModify("Name");
            }
        }
        /// <summary>A point of the plane.</summary>
        public gPoint OriginPoint
        {
            get { return mOriginPoint; }
            set
            {
                if (value == null) return;
                if (!RaiseOnBeforeModify("OriginPoint", value)) return;
                AddHistory("OriginPoint", value);
                mOriginPoint = new gPoint(value);
                mObject2Section = null;
                RaiseOnAfterModify("OriginPoint");
            }
        }
        /// <summary>The normal of the plane, toward the visible side.</summary>
        public Vector Direction
        {
            get { return mDirection; }
            set
            {
                if (value == null) return;
                if (!RaiseOnBeforeModify("Direction", value)) return;
                AddHistory("Direction", value);
                mDirection = new Vector(value);
                mObject2Section = null;
                RaiseOnAfterModify("Direction");
            }
        }
        public bool Enable
        {
            get { return mEnable; }
            set
            {
                if (mEnable == value) return;
                if (!RaiseOnBeforeModify("Enable", value)) return;
                AddHistory("Enable", value);
                mEnable = value;
                RaiseOnAfterModify("Enable");
            }
        }
        public bool DrawSectionLines { get { return mDrawSectionLines; } set { mDrawSectionLines = value; } }
        [Browsable(false)]
        public int Id { get { return mId; } }
        /// <summary>
        /// Maps world coordinates to the clip: the origin goes to 0 and the normal to z, so z is
        /// the signed distance from the plane.
        /// </summary>
        [Browsable(false)]
        public Matrix Object2SectionMatrix
        {
            get
            {
                if (mObject2Section == null)
                {
                    Matrix m = new Matrix();
                    m.TranslateMatrix(-mOriginPoint.x, -mOriginPoint.y, -mOriginPoint.z);
                    Vector n = new Vector(mDirection);
                    n.Normalize();
                    m.ApplyWCS2ECS(n);
                    mObject2Section = m;
                }
                return mObject2Section;
            }
        }
        #endregion

        #region Tests
        double Side(gPoint worldPoint)
        {
            Vector n = new Vector(mDirection);
            n.Normalize();
            return (worldPoint.x - mOriginPoint.x) * n.x + (worldPoint.y - mOriginPoint.y) * n.y + (worldPoint.z - mOriginPoint.z) * n.z;
        }
        /// <summary>True when the world point is on the visible side (or on the plane).</summary>
        public bool IsSectionVisible(gPoint pt)
        {
            if (!mEnable || pt == null) return true;
            return Side(pt) >= -Globals.DefaultLinearEquality;
        }
        public bool IsSectionVisible(gPoint pt, Matrix object2World)
        {
            if (pt == null) return true;
            return IsSectionVisible(object2World == null ? pt : object2World.Transform(pt));
        }
        /// <summary>True when any of the points is visible.</summary>
        public bool IsSectionVisible(gPoints pts, Matrix object2World)
        {
            if (!mEnable || pts == null || pts.Count == 0) return true;
            foreach (gPoint p in pts)
                if (IsSectionVisible(p, object2World)) return true;
            return false;
        }
        /// <summary>
        /// Cuts the segment p1-p2 (world) to the visible side into npt1-npt2; false when nothing
        /// of it is visible.
        /// </summary>
        public bool ClipLine(gPoint p1, gPoint p2, ref gPoint npt1, ref gPoint npt2)
        {
            if (!mEnable)
            {
                npt1 = p1; npt2 = p2;
                return true;
            }
            double d1 = Side(p1), d2 = Side(p2);
            double eq = Globals.DefaultLinearEquality;
            if (d1 < -eq && d2 < -eq) return false;
            gPoint a = new gPoint(p1), b = new gPoint(p2);
            if (d1 < -eq || d2 < -eq)
            {
                double t = d1 / (d1 - d2);
                gPoint cut = new gPoint(p1.x + (p2.x - p1.x) * t, p1.y + (p2.y - p1.y) * t, p1.z + (p2.z - p1.z) * t);
                if (d1 < -eq) a = cut; else b = cut;
            }
            npt1 = a; npt2 = b;
            return true;
        }
        /// <summary>
        /// Cuts the closed polygon (world points, changed in place) to the visible side and tells
        /// how much of it was visible.
        /// </summary>
        public ClipTestFlag CLipPoints(gPoints pts)
        {
            if (!mEnable || pts == null || pts.Count == 0) return ClipTestFlag.CompletelyVisible;
            double eq = Globals.DefaultLinearEquality;
            int outside = 0;
            foreach (gPoint p in pts) if (Side(p) < -eq) outside++;
            if (outside == 0) return ClipTestFlag.CompletelyVisible;
            if (outside == pts.Count)
            {
                pts.RemoveAll();
                return ClipTestFlag.InVisible;
            }
            gPoints res = new gPoints();
            int n = pts.Count;
            for (int i = 0; i < n; i++)
            {
                gPoint cur = pts[i], next = pts[(i + 1) % n];
                double dc = Side(cur), dn = Side(next);
                bool cin = dc >= -eq, nin = dn >= -eq;
                if (cin) res.Add(new gPoint(cur));
                if (cin != nin)
                {
                    double t = dc / (dc - dn);
                    res.Add(new gPoint(cur.x + (next.x - cur.x) * t, cur.y + (next.y - cur.y) * t, cur.z + (next.z - cur.z) * t));
                }
            }
            pts.RemoveAll();
            pts.AddRange(res);
            return ClipTestFlag.PartialVisible;
        }
        public ClipTestFlag CLipPoints(vdArray<gPoints> pts)
        {
            ClipTestFlag ret = ClipTestFlag.CompletelyVisible;
            if (pts == null) return ret;
            foreach (gPoints p in pts) ret |= CLipPoints(p);
            if (ret == (ClipTestFlag.InVisible | ClipTestFlag.PartialVisible)) ret = ClipTestFlag.PartialVisible;
            return ret;
        }
        #endregion

        #region Drawing
        /// <summary>The plane itself is not drawn; the renders cut the figures with it.</summary>
        public vdRender.DrawStatus Draw(vdRender render)
        {
            return render == null ? vdRender.DrawStatus.Failed : render.StatusDraw;
        }
        /// <summary>
        /// The faces that close the cut solids are made by the OpenGL renders only; the GDI+
        /// render draws none.
        /// </summary>
        public void DrawCoverFaces(vdRender render)
        {
        }
        /// <summary>The outline of the cut is drawn with the cover faces (OpenGL only).</summary>
        public void DrawFaceLines(vdRender render)
        {
        }
        /// <summary>Cover faces are built by the OpenGL renders only.</summary>
        public void CreateSectionCoverFacesList(vdRender render, IntPtr vdContext, IRenderListItem listItem)
        {
        }
        public override void Update()
        {
            mObject2Section = null;
            base.Update();
        }
        #endregion

        #region Serialization
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(mName, "Name");
            serializer.Serialize(mOriginPoint, "OriginPoint");
            serializer.Serialize(mDirection, "Direction");
            serializer.Serialize(mEnable, "Enable");
            if (mDrawSectionLines) serializer.Serialize(mDrawSectionLines, "DrawSectionLines");
        }
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            switch (fieldname)
            {
                case "Name": mName = (string)value; break;
                case "OriginPoint": mOriginPoint = (gPoint)value; mObject2Section = null; break;
                case "Direction": mDirection = (Vector)value; mObject2Section = null; break;
                case "Enable": mEnable = (bool)value; break;
                case "DrawSectionLines": mDrawSectionLines = (bool)value; break;
                default: return false;
            }
            return true;
        }
        #endregion

        public override string ToString()
        {
            return mName;
        }
        /// <summary>A copy of the clip (name, plane and switches), in no document.</summary>
        public object Clone()
        {
            vdSectionClip c = new vdSectionClip();
            c.mName = mName;
            c.mOriginPoint = new gPoint(mOriginPoint);
            c.mDirection = new Vector(mDirection);
            c.mEnable = mEnable;
            c.mDrawSectionLines = mDrawSectionLines;
            return c;
        }
    }
}
