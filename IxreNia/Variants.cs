/*
 * Translates between engine geometry and collections and the plain arrays that automation clients
 * pass, in both directions. Outgoing methods build new arrays from the engine objects and return
 * null for null input. Most incoming methods funnel values through Doubles, which reads one
 * point's numbers, and Items, which splits a list into its elements. Incoming collection methods
 * give an empty result rather than null, and arrays made by the outgoing methods read back to the
 * same values.
 */
using System;
using System.Collections;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;

namespace IxreNia
{
    /// <summary>
    /// Converts engine values to the variants that automation clients pass and receive, and back.
    /// A point is an array of three doubles (x, y, z), a vertex an array of four (x, y, z, bulge),
    /// a list of points or vertices an array of such arrays, and a box the array of its min and max points.
    /// </summary>
    public static class Variants
    {
        /// <summary>
        /// Reads one point's numbers. A double[] is returned as the same array, not copied. A
        /// string is split on commas and spaces and parsed with the invariant culture, so "1.5, 2
        /// 3" gives {1.5, 2, 3}, a comma never acts as a decimal separator, and non-numeric text
        /// throws FormatException.
        /// </summary>
        static double[] Doubles(object value)
        {
            if (value == null) return null;
            if (value is double[] d) return d;
            if (value is IxveVo.vdxyz xyz) return new double[] { xyz.x, xyz.y, xyz.z };
            if (value is gPoint p) return new double[] { p.x, p.y, p.z };
            if (value is string s)
            {
                string[] parts = s.Split(new char[] { ',', ' ' }, StringSplitOptions.RemoveEmptyEntries);
                double[] r = new double[parts.Length];
                for (int i = 0; i < parts.Length; i++) r[i] = double.Parse(parts[i], System.Globalization.CultureInfo.InvariantCulture);
                return r;
            }
            if (value is IEnumerable e)
            {
                ArrayList l = new ArrayList();
                foreach (object o in e) l.Add(Convert.ToDouble(o));
                return (double[])l.ToArray(typeof(double));
            }
            return new double[] { Convert.ToDouble(value) };
        }

        /// <summary>
        /// A string counts as one value, not a sequence of characters, so it and null both give no
        /// items. A lone scalar gives one item.
        /// </summary>
        static IEnumerable Items(object value)
        {
            if (value == null || value is string) return new object[0];
            if (value is IEnumerable e) return e;
            return new object[] { value };
        }

        public static object GPoint2Variant(gPoint pt)
        {
            if (pt == null) return null;
            return new double[] { pt.x, pt.y, pt.z };
        }

        public static gPoint Variant2GPoint(object value)
        {
            double[] d = Doubles(value);
            if (d == null) return null;
            // Missing coordinates become 0 and extra ones are ignored, so {10, 20} gives (10, 20,
            // 0).
            return new gPoint(d.Length > 0 ? d[0] : 0.0, d.Length > 1 ? d[1] : 0.0, d.Length > 2 ? d[2] : 0.0);
        }

        public static object GPoints2Variant(gPoints pts)
        {
            if (pts == null) return null;
            object[] r = new object[pts.Count];
            for (int i = 0; i < pts.Count; i++) r[i] = GPoint2Variant(pts[i]);
            return r;
        }

        public static gPoints Variant2GPoints(object value)
        {
            gPoints r = new gPoints();
            // Each item is read as a whole point, so a flat {1, 2, 3} gives three points (1,0,0),
            // (2,0,0) and (3,0,0), not one.
            foreach (object o in Items(value)) r.Add(Variant2GPoint(o));
            return r;
        }

        public static object Vertex2Variant(Vertex v)
        {
            if (v == null) return null;
            return new double[] { v.x, v.y, v.z, v.Bulge };
        }

        public static Vertex Variant2Vertex(object value)
        {
            double[] d = Doubles(value);
            if (d == null) return null;
            return new Vertex(d.Length > 0 ? d[0] : 0.0, d.Length > 1 ? d[1] : 0.0, d.Length > 2 ? d[2] : 0.0, d.Length > 3 ? d[3] : 0.0);
        }

        public static object Vertexes2Variant(Vertexes verts)
        {
            if (verts == null) return null;
            object[] r = new object[verts.Count];
            for (int i = 0; i < verts.Count; i++) r[i] = Vertex2Variant(verts[i]);
            return r;
        }

        public static Vertexes Variant2Vertexes(object value)
        {
            Vertexes r = new Vertexes();
            foreach (object o in Items(value))
            {
                Vertex v = Variant2Vertex(o);
                // The bulge is the fourth value and defaults to 0, like a missing coordinate.
                r.Add(v.x, v.y, v.z, v.Bulge);
            }
            return r;
        }

        public static object Box2variant(Box box)
        {
            if (box == null) return null;
            return new object[] { GPoint2Variant(box.Min), GPoint2Variant(box.Max) };
        }

        public static Box Variant2Box(object value)
        {
            gPoints pts = Variant2GPoints(value);
            // Fewer than two points give a default box. Points past the second are ignored, and
            // the first is taken as Min and the second as Max without reordering.
            if (pts.Count < 2) return new Box();
            return new Box(pts[0], pts[1]);
        }

        public static object DoublesArray2Variant(DoubleArray list)
        {
            if (list == null) return null;
            double[] r = new double[list.Count];
            for (int i = 0; i < list.Count; i++) r[i] = list[i];
            return r;
        }

        public static DoubleArray Variant2Doubles(object value)
        {
            double[] d = Doubles(value);
            // Unlike Variant2GPoint, null gives an empty list rather than null.
            return d == null ? new DoubleArray() : new DoubleArray(d);
        }

        public static object Int32Array2Variant(Int32Array list)
        {
            if (list == null) return null;
            int[] r = new int[list.Count];
            for (int i = 0; i < list.Count; i++) r[i] = list[i];
            return r;
        }

        public static Int32Array Variant2Int32Array(object value)
        {
            Int32Array r = new Int32Array();
            // Convert.ToInt32 rounds a double to the nearest even integer, so 2.5 gives 2 and 3.5
            // gives 4, while the string "2.5" throws.
            foreach (object o in Items(value)) r.AddItem(Convert.ToInt32(o));
            return r;
        }

        public static object StringsArray2Variant(StringArray list)
        {
            if (list == null) return null;
            ArrayList r = new ArrayList();
            foreach (object o in list) r.Add(o == null ? null : o.ToString());
            return (string[])r.ToArray(typeof(string));
        }

        public static StringArray Variant2StringsArray(object value)
        {
            // Items yields nothing for a string, so without this check a single name would be
            // lost.
            if (value is string s) return new StringArray(new string[] { s });
            ArrayList r = new ArrayList();
            foreach (object o in Items(value)) r.Add(o == null ? null : o.ToString());
            return new StringArray((string[])r.ToArray(typeof(string)));
        }

        public static object BytesArray2Variant(ByteArray bytes)
        {
            if (bytes == null) return null;
            byte[] r = new byte[bytes.Count];
            for (int i = 0; i < bytes.Count; i++) r[i] = bytes[i];
            return r;
        }

        public static ByteArray Variant2Bytes(object value)
        {
            if (value == null) return new ByteArray();
            if (value is byte[] b) return new ByteArray(b);
            ByteArray r = new ByteArray();
            // Convert.ToByte throws OverflowException for values outside 0 to 255.
            foreach (object o in Items(value)) r.AddItem(Convert.ToByte(o));
            return r;
        }
    }
}
