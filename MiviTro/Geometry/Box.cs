using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Geometry
{
    /// <summary>
    /// An axis-aligned 3D box given by its lower (Min) and upper (Max) corners; the bounding box
    /// of figures and drawings. An empty box holds no point; adding points grows it.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IBox))]
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class Box : IBox, IVDSerialise, ICloneable
    {
        public const string classname = "Box";
        gPoint mMin = new gPoint();
        gPoint mMax = new gPoint();
        bool mIsEmpty = true;
        bool mIsNormal = true;
        bool mIsInfinity = false;
        bool mAlignToView = false;
        bool mIsCalculated = false;

        #region Constructors

        /// <summary>An empty box.</summary>
        public Box()
        {
        }

        /// <summary>The box that holds both points.</summary>
        public Box(gPoint pt1, gPoint pt2)
            : this()
        {
            AddPoint(pt1);
            AddPoint(pt2);
        }

        /// <summary>A copy of another box (an empty box when null).</summary>
        public Box(Box box)
            : this()
        {
            CopyFrom(box);
        }

        #endregion

        #region Properties

        /// <summary>True when the box holds no point.</summary>
        public bool IsEmpty
        {
            get { return mIsEmpty; }
            set
            {
                mIsEmpty = value;
                if (value)
                {
                    mMin = new gPoint();
                    mMax = new gPoint();
                }
            }
        }

        /// <summary>True when a corner is not a number.</summary>
        [Browsable(false)]
        public bool IsNaN
        {
            get
            {
                return double.IsNaN(mMin.x) || double.IsNaN(mMin.y) || double.IsNaN(mMin.z)
                    || double.IsNaN(mMax.x) || double.IsNaN(mMax.y) || double.IsNaN(mMax.z);
            }
        }

        /// <summary>False when the box stands for something other than plain world extents (set by its owner).</summary>
        [Browsable(false)]
        public bool IsNormal
        {
            get { return mIsNormal; }
            set { mIsNormal = value; }
        }

        /// <summary>True for the box of an infinite figure (rays, construction lines).</summary>
        [Browsable(false)]
        public bool IsInfinity
        {
            get { return mIsInfinity; }
            set { mIsInfinity = value; }
        }

        /// <summary>True when the box belongs to a figure drawn aligned to the view.</summary>
        [Browsable(false)]
        public bool AlignToView
        {
            get { return mAlignToView; }
            set { mAlignToView = value; }
        }

        /// <summary>True once the owner has calculated the box (it may still be empty).</summary>
        [Browsable(false)]
        public bool IsCalculated
        {
            get { return mIsCalculated; }
            set { mIsCalculated = value; }
        }

        public gPoint Min { get { return mMin; } }
        public gPoint Max { get { return mMax; } }
        public double Left { get { return mMin.x; } }
        public double Right { get { return mMax.x; } }
        public double Bottom { get { return mMin.y; } }
        public double Top { get { return mMax.y; } }
        public double ZMin { get { return mMin.z; } }
        public double ZMax { get { return mMax.z; } }
        public double Width { get { return mIsEmpty ? 0.0 : mMax.x - mMin.x; } }
        public double Height { get { return mIsEmpty ? 0.0 : mMax.y - mMin.y; } }
        public double Thickness { get { return mIsEmpty ? 0.0 : mMax.z - mMin.z; } }
        public gPoint UpperLeft { get { return new gPoint(mMin.x, mMax.y, mMin.z); } }
        public gPoint LowerRight { get { return new gPoint(mMax.x, mMin.y, mMin.z); } }
        public gPoint MidPoint
        {
            get { return new gPoint((mMin.x + mMax.x) / 2.0, (mMin.y + mMax.y) / 2.0, (mMin.z + mMax.z) / 2.0); }
        }

        #endregion

        #region Methods

        /// <summary>Makes the box empty.</summary>
        public void Empty()
        {
            IsEmpty = true;
        }

        /// <summary>Copies the corners and flags of another box.</summary>
        public void CopyFrom(Box box)
        {
            if (box == null || ReferenceEquals(box, this))
            {
                if (box == null)
                    Empty();
                return;
            }
            mMin = new gPoint(box.mMin);
            mMax = new gPoint(box.mMax);
            mIsEmpty = box.mIsEmpty;
            mIsNormal = box.mIsNormal;
            mIsInfinity = box.mIsInfinity;
            mAlignToView = box.mAlignToView;
            mIsCalculated = box.mIsCalculated;
        }

        public void AddPoint(double x, double y, double z)
        {
            if (mIsEmpty)
            {
                mMin = new gPoint(x, y, z);
                mMax = new gPoint(x, y, z);
                mIsEmpty = false;
                return;
            }
            if (x < mMin.x) mMin.x = x;
            if (y < mMin.y) mMin.y = y;
            if (z < mMin.z) mMin.z = z;
            if (x > mMax.x) mMax.x = x;
            if (y > mMax.y) mMax.y = y;
            if (z > mMax.z) mMax.z = z;
        }

        /// <summary>Grows the box to hold the point.</summary>
        public void AddPoint(gPoint pt)
        {
            if (pt == null)
                return;
            AddPoint(pt.x, pt.y, pt.z);
        }

        public void AddPoints(gPoints pts)
        {
            if (pts == null)
                return;
            foreach (gPoint pt in pts)
                AddPoint(pt);
        }

        /// <summary>Grows the box to hold another box.</summary>
        public void AddBox(Box box)
        {
            if (box == null || box.IsEmpty)
                return;
            AddPoint(box.mMin);
            AddPoint(box.mMax);
        }

        /// <summary>Moves each side out by width in x and y (in by a negative width).</summary>
        public void AddWidth(double width)
        {
            if (mIsEmpty)
                return;
            mMin.x -= width;
            mMin.y -= width;
            mMax.x += width;
            mMax.y += width;
        }

        /// <summary>Moves each side out by thickness in x, y and z.</summary>
        public void ExpandBy(double thickness)
        {
            if (mIsEmpty)
                return;
            AddWidth(thickness);
            mMin.z -= thickness;
            mMax.z += thickness;
        }

        public void Offset(double x, double y, double z)
        {
            if (mIsEmpty)
                return;
            mMin = new gPoint(mMin.x + x, mMin.y + y, mMin.z + z);
            mMax = new gPoint(mMax.x + x, mMax.y + y, mMax.z + z);
        }

        /// <summary>The eight corners of the box.</summary>
        public gPoints GetPoints()
        {
            gPoints pts = new gPoints();
            if (mIsEmpty)
                return pts;
            pts.Add(new gPoint(mMin.x, mMin.y, mMin.z));
            pts.Add(new gPoint(mMax.x, mMin.y, mMin.z));
            pts.Add(new gPoint(mMax.x, mMax.y, mMin.z));
            pts.Add(new gPoint(mMin.x, mMax.y, mMin.z));
            pts.Add(new gPoint(mMin.x, mMin.y, mMax.z));
            pts.Add(new gPoint(mMax.x, mMin.y, mMax.z));
            pts.Add(new gPoint(mMax.x, mMax.y, mMax.z));
            pts.Add(new gPoint(mMin.x, mMax.y, mMax.z));
            return pts;
        }

        /// <summary>The four corners of the box in its lower plane (a closed outline in xy).</summary>
        public gPoints TogPoints()
        {
            gPoints pts = new gPoints();
            if (mIsEmpty)
                return pts;
            pts.Add(new gPoint(mMin.x, mMin.y, mMin.z));
            pts.Add(new gPoint(mMax.x, mMin.y, mMin.z));
            pts.Add(new gPoint(mMax.x, mMax.y, mMin.z));
            pts.Add(new gPoint(mMin.x, mMax.y, mMin.z));
            return pts;
        }

        /// <summary>
        /// Replaces the box by the box of its eight corners transformed by the matrix.
        /// </summary>
        public void TransformBy(Matrix xform)
        {
            if (mIsEmpty || xform == null)
                return;
            gPoints pts = GetPoints();
            Empty();
            foreach (gPoint pt in pts)
                AddPoint(xform.Transform(pt));
        }

        /// <summary>The rectangle (in pixels) that holds the box transformed by a world-to-pixel matrix.</summary>
        public System.Drawing.Rectangle GetTransformRectangle(Matrix world2pixel)
        {
            if (mIsEmpty || world2pixel == null)
                return System.Drawing.Rectangle.Empty;
            int minx = int.MaxValue, miny = int.MaxValue, maxx = int.MinValue, maxy = int.MinValue;
            foreach (gPoint p in GetPoints())
            {
                System.Drawing.Point q = world2pixel.Transform2GDIPoint(p);
                minx = Math.Min(minx, q.X); miny = Math.Min(miny, q.Y);
                maxx = Math.Max(maxx, q.X); maxy = Math.Max(maxy, q.Y);
            }
            return System.Drawing.Rectangle.FromLTRB(minx, miny, maxx, maxy);
        }

        /// <summary>True when the point lies inside the box in x and y (z is not checked).</summary>
        public bool PointInBox(gPoint pt)
        {
            if (mIsEmpty || pt == null)
                return false;
            return pt.x >= mMin.x && pt.x <= mMax.x && pt.y >= mMin.y && pt.y <= mMax.y;
        }

        /// <summary>True when the point lies inside the box in x, y and z.</summary>
        public bool PointInBox3D(gPoint pt)
        {
            return PointInBox(pt) && pt.z >= mMin.z && pt.z <= mMax.z;
        }

        /// <summary>True when the two boxes overlap in x and y.</summary>
        public bool IntersectsWith2D(Box box)
        {
            if (mIsEmpty || box == null || box.IsEmpty)
                return false;
            return !(box.mMin.x > mMax.x || box.mMax.x < mMin.x || box.mMin.y > mMax.y || box.mMax.y < mMin.y);
        }

        /// <summary>True when the segment from p1 to p2 meets the box (in x and y).</summary>
        public bool CheckLineBox(gPoint p1, gPoint p2)
        {
            if (mIsEmpty || p1 == null || p2 == null)
                return false;
            // Liang-Barsky clipping of the segment against the rectangle.
            double t0 = 0.0, t1 = 1.0;
            double dx = p2.x - p1.x, dy = p2.y - p1.y;
            double[] p = { -dx, dx, -dy, dy };
            double[] q = { p1.x - mMin.x, mMax.x - p1.x, p1.y - mMin.y, mMax.y - p1.y };
            for (int i = 0; i < 4; i++)
            {
                if (p[i] == 0.0)
                {
                    if (q[i] < 0.0)
                        return false;
                    continue;
                }
                double r = q[i] / p[i];
                if (p[i] < 0.0)
                {
                    if (r > t1) return false;
                    if (r > t0) t0 = r;
                }
                else
                {
                    if (r < t0) return false;
                    if (r < t1) t1 = r;
                }
            }
            return true;
        }

        public object Clone()
        {
            return new Box(this);
        }

        public override string ToString()
        {
            if (mIsEmpty)
                return "Empty";
            return mMin.ToString() + " , " + mMax.ToString();
        }

        /// <summary>Reads the corners from "xmin,ymin,zmin,xmax,ymax,zmax" ("Empty" gives an empty box).</summary>
        public virtual void FromString(string str)
        {
            if (str == null)
                return;
            if (string.Compare(str.Trim(), "Empty", StringComparison.OrdinalIgnoreCase) == 0)
            {
                Empty();
                return;
            }
            string[] items = str.Split(',');
            if (items.Length < 6)
                return;
            double[] v = new double[6];
            for (int i = 0; i < 6; i++)
                v[i] = double.Parse(items[i], MiviTro.Serialize.Activator.GetNumberFormat());
            Empty();
            AddPoint(new gPoint(v[0], v[1], v[2]));
            AddPoint(new gPoint(v[3], v[4], v[5]));
        }

        /// <summary>The corners as "xmin,ymin,zmin,xmax,ymax,zmax" with the number format given.</summary>
        public virtual string ToString(string format)
        {
            return Serializer.DoubleToString(mMin.x, format) + "," + Serializer.DoubleToString(mMin.y, format) + "," +
                Serializer.DoubleToString(mMin.z, format) + "," + Serializer.DoubleToString(mMax.x, format) + "," +
                Serializer.DoubleToString(mMax.y, format) + "," + Serializer.DoubleToString(mMax.z, format);
        }

        #endregion

        #region IVDSerialise

        public void Serialize(Serializer serializer)
        {
            serializer.Serialize(mIsEmpty, "IsEmpty");
            if (mIsEmpty)
                return;
            serializer.Serialize(mMin, "Min");
            serializer.Serialize(mMax, "Max");
        }

        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            switch (fieldname)
            {
                case "IsEmpty":
                    mIsEmpty = (bool)value;
                    return true;
                case "Min":
                    mMin = value as gPoint ?? new gPoint();
                    return true;
                case "Max":
                    mMax = value as gPoint ?? new gPoint();
                    return true;
            }
            return false;
        }

        #endregion
    }
}
