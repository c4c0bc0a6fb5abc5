using System;
using System.Collections;
using System.Globalization;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Serialize;

namespace MiviTro.DrawElements
{
    /// <summary>
    /// One line family of a hatch pattern (as a line of a .pat file): lines at Angle through
    /// Origin, repeated at each Offset step, drawn with the Dashes (a positive value is a dash, a
    /// negative one a gap, 0 a dot; no dashes is a continuous line).
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IgrPatternLine))]
    public class grPatternLine : IgrPatternLine, IVDSerialise, IFromString, ICloneable
    {
        public const string classname = "grPatternLine";
        double mAngle = 0.0;
        gPoint mOrigin = new gPoint();
        gPoint mOffset = new gPoint();
        DoubleArray mDashes = new DoubleArray();

        public grPatternLine()
        {
        }

        /// <summary>
        /// A line family at angle (degrees when bDegrees, as the built-in patterns, the pattern file
        /// loader and the COM wrapper pass it; else radians) through (originX, originY), repeated every
        /// (offsetX, offsetY), with a copy of the dashes.
        /// </summary>
        public grPatternLine(double angle, double originX, double originY, double offsetX, double offsetY, double[] dashes, bool bDegrees)
        {
            mAngle = bDegrees ? angle * Math.PI / 180.0 : angle;
            mOrigin = new gPoint(originX, originY, 0.0);
            mOffset = new gPoint(offsetX, offsetY, 0.0);
            mDashes = new DoubleArray(dashes ?? new double[0], true);
        }

        public grPatternLine(double angle, double originX, double originY, double offsetX, double offsetY, double[] dashes)
            : this(angle, originX, originY, offsetX, offsetY, dashes, false)
        {
        }

        /// <summary>The angle of the lines in radians.</summary>
        public double Angle { get { return mAngle; } set { mAngle = value; } }
        public gPoint Origin { get { return mOrigin; } set { mOrigin = value ?? new gPoint(); } }
        public gPoint Offset { get { return mOffset; } set { mOffset = value ?? new gPoint(); } }
        public DoubleArray Dashes { get { return mDashes; } }

        /// <summary>The length of one repeat of the dashes.</summary>
        public double DashesLength
        {
            get
            {
                double len = 0.0;
                foreach (double d in mDashes)
                    len += Math.Abs(d);
                return len;
            }
        }

        /// <summary>
        /// Raised before a scan line of the family is drawn; the handler may move its ends or
        /// cancel it.
        /// </summary>
        public delegate void DrawLine(grPatternLine patternline, MiviTro.Render.vdRender render, ref gPoint p1, ref gPoint p2, double DXOffset, ref bool cancel);
        public event DrawLine OnDrawLine;

        /// <summary>
        /// Draws one scan line from p1 to p2 (in the line's own frame, so it runs along x) with the
        /// dashes, whose repeat starts at x = DXOffset.
        /// </summary>
        public void Draw(object sender, MiviTro.Render.vdRender render, gPoint p1, gPoint p2, double DXOffset)
        {
            if (render == null || p1 == null || p2 == null) return;
            if (OnDrawLine != null)
            {
                bool cancel = false;
                OnDrawLine(this, render, ref p1, ref p2, DXOffset, ref cancel);
                if (cancel) return;
            }
            double total = DashesLength;
            if (mDashes.Count == 0 || total <= 0.0)
            {
                render.DrawLine(sender, p1, p2);
                return;
            }
            double x0 = Math.Min(p1.x, p2.x);
            double x1 = Math.Max(p1.x, p2.x);
            double y = p1.y;
            double z = p1.z;
            // The first repeat that reaches x0.
            double start = DXOffset + Math.Floor((x0 - DXOffset) / total) * total;
            int guard = 0;
            while (start < x1 && guard++ < 100000)
            {
                double pos = start;
                foreach (double d in mDashes)
                {
                    double len = Math.Abs(d);
                    if (d > 0.0)
                    {
                        double a = Math.Max(pos, x0);
                        double b = Math.Min(pos + len, x1);
                        if (b > a) render.DrawLine(sender, new gPoint(a, y, z), new gPoint(b, y, z));
                    }
                    else if (d == 0.0 && pos >= x0 && pos <= x1)
                        render.DrawPoint(sender, new gPoint(pos, y, z));
                    pos += len;
                    if (pos >= x1) break;
                }
                start += total;
            }
        }

        /// <summary>Rotates (about the pattern's origin) and scales the line family.</summary>
        public void Transform(double rotation, double scale)
        {
            Matrix mat = new Matrix();
            mat.RotateZMatrix(rotation);
            mAngle += rotation;
            mOrigin = mat.Transform(new gPoint(mOrigin.x * scale, mOrigin.y * scale, mOrigin.z * scale));
            mOffset = mat.Transform(new gPoint(mOffset.x * scale, mOffset.y * scale, mOffset.z * scale));
            for (int i = 0; i < mDashes.Count; i++)
                mDashes[i] = mDashes[i] * scale;
        }

        /// <summary>
        /// Transforms the line family by a matrix: the origin as a point, the offset as a vector,
        /// the angle as the direction of the lines, the dashes by the scale along the lines.
        /// </summary>
        public void Transform(Matrix mat)
        {
            if (mat == null)
                return;
            gPoint zero = mat.Transform(new gPoint());
            gPoint dir = mat.Transform(new gPoint(Math.Cos(mAngle), Math.Sin(mAngle), 0.0));
            double dx = dir.x - zero.x, dy = dir.y - zero.y;
            double scale = Math.Sqrt(dx * dx + dy * dy);
            gPoint off = mat.Transform(mOffset);
            mOrigin = mat.Transform(mOrigin);
            mOffset = new gPoint(off.x - zero.x, off.y - zero.y, off.z - zero.z);
            if (scale > 0.0)
                mAngle = Math.Atan2(dy, dx);
            for (int i = 0; i < mDashes.Count; i++)
                mDashes[i] = mDashes[i] * scale;
        }

        public object Clone()
        {
            double[] dashes = new double[mDashes.Count];
            for (int i = 0; i < dashes.Length; i++)
                dashes[i] = mDashes[i];
            return new grPatternLine(mAngle, mOrigin.x, mOrigin.y, mOffset.x, mOffset.y, dashes, false);
        }

        /// <summary>
        /// The line as in a .pat file: "angle(degrees), origin x, origin y, offset x, offset y,
        /// dash1, dash2, ...".
        /// </summary>
        public override string ToString()
        {
            NumberFormatInfo nf = MiviTro.Serialize.Activator.GetNumberFormat();
            string str = string.Join(",", new string[] {
                Serializer.DoubleToString(mAngle * 180.0 / Math.PI, "0.0##########"),
                Serializer.DoubleToString(mOrigin.x, "0.0##########"), Serializer.DoubleToString(mOrigin.y, "0.0##########"),
                Serializer.DoubleToString(mOffset.x, "0.0##########"), Serializer.DoubleToString(mOffset.y, "0.0##########") });
            foreach (double d in mDashes)
                str += "," + Serializer.DoubleToString(d, "0.0##########");
            return str;
        }

        public string ToString(Serializer serializer)
        {
            return ToString();
        }

        /// <summary>Reads a line written by ToString (a .pat file line).</summary>
        public void FromString(string str)
        {
            if (string.IsNullOrEmpty(str))
                return;
            string[] parts = str.Split(',');
            double[] vals = new double[parts.Length];
            for (int i = 0; i < parts.Length; i++)
                vals[i] = double.Parse(parts[i].Trim(), NumberStyles.Float, MiviTro.Serialize.Activator.GetNumberFormat());
            mAngle = vals.Length > 0 ? vals[0] * Math.PI / 180.0 : 0.0;
            mOrigin = new gPoint(vals.Length > 1 ? vals[1] : 0.0, vals.Length > 2 ? vals[2] : 0.0, 0.0);
            mOffset = new gPoint(vals.Length > 3 ? vals[3] : 0.0, vals.Length > 4 ? vals[4] : 0.0, 0.0);
            mDashes = new DoubleArray();
            for (int i = 5; i < vals.Length; i++)
                mDashes.AddItem(vals[i]);
        }

        public void Serialize(Serializer serializer)
        {
            serializer.Serialize(mAngle, "Angle");
            serializer.Serialize(mOrigin, "Origin");
            serializer.Serialize(mOffset, "Offset");
            serializer.Serialize(mDashes, "Dashes");
        }

        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            switch (fieldname)
            {
                case "Angle": mAngle = (double)value; return true;
                case "Origin": mOrigin = value as gPoint ?? new gPoint(); return true;
                case "Offset": mOffset = value as gPoint ?? new gPoint(); return true;
                case "Dashes": mDashes = value as DoubleArray ?? new DoubleArray(); return true;
            }
            return false;
        }
    }

    /// <summary>The line families of a hatch pattern.</summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IgrPatternLines))]
    public class grPatternLines : MiviTro.Serialize.BaseObject, IgrPatternLines, IVDSerialise, ICloneable
    {
        public const string classname = "grPatternLines";
        vdArray<grPatternLine> mList = new vdArray<grPatternLine>();

        public grPatternLines()
        {
        }

        public int Count { get { return mList.Count; } }

        public grPatternLine this[int index]
        {
            get { return mList[index]; }
            set { mList[index] = value; }
        }

        public IEnumerator GetEnumerator()
        {
            return mList.GetEnumerator();
        }

        public void AddItem(grPatternLine value)
        {
            if (value != null)
                mList.AddItem(value);
        }

        public void Add(grPatternLine value)
        {
            AddItem(value);
        }

        public void AddRange(grPatternLines c)
        {
            if (c == null)
                return;
            foreach (grPatternLine l in c)
                mList.AddItem(l);
        }

        public void ChangeOrder(grPatternLine Object, bool ToBack) { mList.ChangeOrder(Object, ToBack); }
        public void InsertAt(int index, grPatternLine Object) { mList.InsertAt(index, Object); }
        public void RemoveAll() { mList.RemoveAll(); }
        public void RemoveAt(int index) { mList.RemoveAt(index); }
        public bool RemoveItem(grPatternLine Object) { return mList.RemoveItem(Object); }
        public void Reverse() { mList.Reverse(); }

        public void Transform(double angle, double scale)
        {
            foreach (grPatternLine l in mList)
                l.Transform(angle, scale);
        }

        public void Transform(Matrix mat)
        {
            foreach (grPatternLine l in mList)
                l.Transform(mat);
        }

        /// <summary>A deep copy: each line is cloned.</summary>
        public object Clone()
        {
            grPatternLines c = new grPatternLines();
            foreach (grPatternLine l in mList)
                c.AddItem((grPatternLine)l.Clone());
            return c;
        }

        public override string ToString()
        {
            return Count.ToString() + " Items";
        }

        public void Serialize(Serializer serializer)
        {
            serializer.Serialize(mList.Count, "_Count");
            foreach (grPatternLine l in mList)
                serializer.Serialize(l, "_Item");
        }

        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "_Item")
            {
                AddItem(value as grPatternLine);
                return true;
            }
            return fieldname == "_Count";
        }
    }
}
