/*
 * Turns proxy graphics into vdFigure objects. The hex-text overload rebuilds the bytes and hands
 * them to the byte overload, which walks the command records one by one and builds circles, arcs
 * and polylines. ReadPoint and ReadVector read three consecutive doubles at a shared cursor and
 * move it on by 24 bytes.
 */
using System;
using System.Globalization;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.vdObjects
{
    public partial class ReadProxy
    {
        /// <summary>As the byte form, for proxy graphics given as the hexadecimal text of DXF records.</summary>
        public static vdEntities explodeProxies(string hexData, vdDocument doc, vdFigure owner)
        {
            // Null or empty text gives an empty collection, not an error.
            if (string.IsNullOrEmpty(hexData)) return new vdEntities();
            // Each pair of hex digits becomes one byte, so "0A1B" gives two bytes; with an odd
            // length the last digit is dropped.
            byte[] data = new byte[hexData.Length / 2];
            for (int i = 0; i < data.Length; i++)
                data[i] = byte.Parse(hexData.Substring(2 * i, 2), NumberStyles.HexNumber, CultureInfo.InvariantCulture);
            return explodeProxies(data, doc, owner);
        }

        /// <summary>
        /// The figures drawn by proxy graphics: a total size and a command count, then per command
        /// its size, its code and its data (little-endian). Circles (2), arcs (4) and polylines and
        /// polygons (6, 7, 32) become figures that take the owner's layer; other commands are passed by.
        /// </summary>
        public static vdEntities explodeProxies(byte[] data, vdDocument doc, vdFigure owner)
        {
            vdEntities ents = new vdEntities();
            // The 8-byte header is needed for the command count at offset 4; the first four bytes
            // are not read.
            if (data == null || data.Length < 8) return ents;
            int count = BitConverter.ToInt32(data, 4);
            int pos = 8;
            // The loop stops after count commands or when fewer than 8 bytes remain for another
            // command header.
            for (int c = 0; c < count && pos + 8 <= data.Length; c++)
            {
                int size = BitConverter.ToInt32(data, pos);
                int code = BitConverter.ToInt32(data, pos + 4);
                // The size includes the command's own 8-byte header. A size under 8, or one that
                // runs past the data, ends all parsing, not just this command.
                if (size < 8 || pos + size > data.Length) break;
                // p reads inside the command, while pos only moves by size at the end, so any
                // unread trailing bytes of a command are skipped.
                int p = pos + 8;
                vdFigure fig = null;
                switch (code)
                {
                    // Circle data: centre (24 bytes), radius (8) and extrusion vector (24).
                    case 2:
                        {
                            gPoint center = ReadPoint(data, ref p);
                            double radius = BitConverter.ToDouble(data, p); p += 8;
                            vdCircle circle = new vdCircle(doc, center, radius);
                            circle.ExtrusionVector = ReadVector(data, ref p);
                            fig = circle;
                        }
                        break;
                    case 4:
                        {
                            gPoint center = ReadPoint(data, ref p);
                            double radius = BitConverter.ToDouble(data, p); p += 8;
                            Vector normal = ReadVector(data, ref p);
                            Vector start = ReadVector(data, ref p);
                            double sweep = BitConverter.ToDouble(data, p);
                            Matrix m = new Matrix();
                            m.ApplyWCS2ECS(normal);
                            m.TransformVector(start);
                            // The start angle is the angle of start after the transform; a vector
                            // (0,1) in that plane gives Atan2(1,0) = π/2.
                            double a0 = Math.Atan2(start.y, start.x);
                            // A negative sweep moves the start back so the arc still runs
                            // counter-clockwise: a0 = 1 and sweep = -0.5 give an arc from 0.5 to
                            // 1.
                            if (sweep < 0) { a0 += sweep; sweep = -sweep; }
                            vdArc arc = new vdArc(doc, center, radius, a0, a0 + sweep);
                            arc.ExtrusionVector = normal;
                            fig = arc;
                        }
                        break;
                    case 6:
                    case 7:
                    case 32:
                        {
                            int n = BitConverter.ToInt32(data, p); p += 4;
                            // Three points need 4 + 72 bytes after the header; a count that does
                            // not fit leaves fig null, so the command adds nothing.
                            if (n < 0 || p + n * 24 > pos + size) break;
                            gPoints pts = new gPoints();
                            for (int i = 0; i < n; i++) pts.Add(ReadPoint(data, ref p));
                            vdPolyline pl = new vdPolyline(doc, pts);
                            // Only code 7 is closed; codes 6 and 32 stay open.
                            if (code == 7) pl.Flag = MiviTro.Professional.Constants.VdConstPlineFlag.PlFlagCLOSE;
                            fig = pl;
                        }
                        break;
                }
                if (fig != null)
                {
                    // The owner's layer is copied only when there is an owner with a layer.
                    if (owner != null && owner.Layer != null) fig.Layer = owner.Layer;
                    ents.AddItem(fig);
                }
                pos += size;
            }
            return ents;
        }

        static gPoint ReadPoint(byte[] data, ref int p)
        {
            gPoint pt = new gPoint(BitConverter.ToDouble(data, p), BitConverter.ToDouble(data, p + 8), BitConverter.ToDouble(data, p + 16));
            p += 24;
            return pt;
        }

        static Vector ReadVector(byte[] data, ref int p)
        {
            Vector v = new Vector(BitConverter.ToDouble(data, p), BitConverter.ToDouble(data, p + 8), BitConverter.ToDouble(data, p + 16));
            p += 24;
            return v;
        }
    }
}
