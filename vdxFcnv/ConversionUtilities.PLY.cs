/*
 * Reads and writes the ASCII form of PLY files against a document, and holds the document's
 * SyncRoot lock while it does. Open checks the header and takes the vertex and face counts from
 * it. It then reads exactly that many lines of each, splits every face into triangle records and
 * adds a single polyface to the active layout. Save gets the triangles from the OBJ format helper
 * and writes three vertexes for each triangle, with none shared between triangles.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Render;

namespace vdxFcnv
{
    public static partial class ConversionUtilities
    {
        /// <summary>
        /// Polygon files (PLY) in their text form: a header naming the vertex and face elements,
        /// then one line per vertex (x y z first) and one per face (count, then 0-based indexes).
        /// A file becomes one polyface; a document is written as the triangles of its figures.
        /// </summary>
        public static class PLY
        {
            public static bool Open(vdDocument document, string filename)
            {
                lock (document.SyncRoot)
                {
                    using (StreamReader r = new StreamReader(filename))
                    {
                        // The first line must be exactly "ply", with no trimming. Anything else
                        // returns false before the header is read.
                        if (r.ReadLine() != "ply") return false;
                        int nv = 0, nf = 0; string line; string element = null; bool ascii = false;
                        // The header loop stops at end_header or at the end of the file. A missing
                        // end_header leaves line null, and the check below then returns false.
                        while ((line = r.ReadLine()) != null && line.Trim() != "end_header")
                        {
                            string[] t = line.Trim().Split(' ');
                            if (t[0] == "format") ascii = t.Length > 1 && t[1] == "ascii";
                            else if (t[0] == "element" && t.Length > 2)
                            {
                                // Only the vertex and face element counts are kept, and both stay
                                // 0 when absent. Property lines and other elements are skipped, so
                                // the data lines are assumed to start with x y z.
                                element = t[1];
                                if (element == "vertex") nv = int.Parse(t[2], CultureInfo.InvariantCulture);
                                else if (element == "face") nf = int.Parse(t[2], CultureInfo.InvariantCulture);
                            }
                        }
                        // A binary format, or a header with no end_header, returns false before
                        // any data is read.
                        if (!ascii || line == null) return false;
                        gPoints vertexes = new gPoints();
                        Int32Array faces = new Int32Array();
                        for (int i = 0; i < nv; i++)
                        {
                            // Data lines split on spaces or tabs with empty entries dropped, and
                            // extra columns after z are ignored. A short, missing or unparsable
                            // line throws out of Open and nothing is added, because the polyface
                            // is only built at the end.
                            string[] t = r.ReadLine().Trim().Split(new char[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
                            vertexes.Add(new gPoint(double.Parse(t[0], CultureInfo.InvariantCulture), double.Parse(t[1], CultureInfo.InvariantCulture), double.Parse(t[2], CultureInfo.InvariantCulture)));
                        }
                        for (int i = 0; i < nf; i++)
                        {
                            string[] t = r.ReadLine().Trim().Split(new char[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
                            int n = int.Parse(t[0], CultureInfo.InvariantCulture);
                            // a fan of triangles, 1-based as the polyface keeps them
                            for (int k = 1; k + 1 < n; k++)
                            {
                                // Example: the face "4 0 1 2 3" gives k = 1 and k = 2, which
                                // produce the records 1 2 3 3 256 and 1 3 4 4 256. A face with
                                // fewer than three indexes adds nothing.
                                faces.AddItem(int.Parse(t[1], CultureInfo.InvariantCulture) + 1);
                                faces.AddItem(int.Parse(t[1 + k], CultureInfo.InvariantCulture) + 1);
                                faces.AddItem(int.Parse(t[2 + k], CultureInfo.InvariantCulture) + 1);
                                // The third index is written twice, so every record has four
                                // indexes followed by the constant 256.
                                faces.AddItem(int.Parse(t[2 + k], CultureInfo.InvariantCulture) + 1);
                                faces.AddItem(256);
                            }
                        }
                        // If no face produced a triangle, the method returns false and adds
                        // nothing. The document is never cleared, so the polyface goes in beside
                        // the existing entities.
                        if (faces.Count == 0) return false;
                        document.ActiveLayOut.Entities.AddItem(new vdPolyface(document, vertexes, faces));
                        return true;
                    }
                }
            }

            public static bool Save(vdDocument document, string filename)
            {
                // FileMode.Create overwrites an existing file. The using block closes it after the
                // stream overload returns.
                using (FileStream stream = new FileStream(filename, FileMode.Create, FileAccess.Write))
                    return Save(document, stream);
            }

            public static bool Save(vdDocument document, Stream stream)
            {
                lock (document.SyncRoot)
                {
                    var triangles = MiviTro.Professional.Serialize.vdOBJ_Format.GetTriangles(document);
                    // The writer is not disposed, so the caller's stream stays open. The Flush at
                    // the end is what pushes the buffered text into it.
                    StreamWriter w = new StreamWriter(stream);
                    w.WriteLine("ply");
                    w.WriteLine("format ascii 1.0");
                    // The vertexes are not shared between triangles. For example, 2 triangles
                    // declare 6 vertexes and 2 faces.
                    w.WriteLine("element vertex " + (triangles.Count * 3).ToString(CultureInfo.InvariantCulture));
                    w.WriteLine("property double x");
                    w.WriteLine("property double y");
                    w.WriteLine("property double z");
                    w.WriteLine("element face " + triangles.Count.ToString(CultureInfo.InvariantCulture));
                    w.WriteLine("property list uchar int vertex_indices");
                    w.WriteLine("end_header");
                    // The "R" format with the invariant culture writes each double so that reading
                    // it back gives the same value.
                    foreach (var tr in triangles)
                        foreach (gPoint p in new gPoint[] { tr.p1, tr.p2, tr.p3 })
                            w.WriteLine(string.Format(CultureInfo.InvariantCulture, "{0:R} {1:R} {2:R}", p.x, p.y, p.z));
                    // Face i points at its own three vertexes. For example, i = 1 writes "3 3 4
                    // 5".
                    for (int i = 0; i < triangles.Count; i++)
                        w.WriteLine(string.Format(CultureInfo.InvariantCulture, "3 {0} {1} {2}", 3 * i, 3 * i + 1, 3 * i + 2));
                    w.Flush();
                    // The method returns true whenever it gets this far. Exceptions from writing
                    // or from getting the triangles are not caught.
                    return true;
                }
            }
        }
    }
}
