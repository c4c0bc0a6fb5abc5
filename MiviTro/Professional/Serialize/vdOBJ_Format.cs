/*
 * Converts between OBJ text and document geometry. Reading collects vertices and face indices line
 * by line and adds one polyface to the active layout. Writing gets world triangles through
 * GetTriangles and emits three new vertices and one face for each triangle. The file-path methods
 * only open or create a stream and hand it to the stream versions.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Render;
using static MiviTro.Render.PrimitivesExport;

namespace MiviTro.Professional.Serialize
{
    /// <summary>
    /// Reads and writes meshes in the Wavefront OBJ text layout: "v x y z" vertex lines and
    /// "f i j k ..." face lines (1-based, negative counts back from the last vertex; "i/t/n" keeps i).
    /// A file becomes one polyface; a document is written as the triangles of its figures.
    /// </summary>
    public class vdOBJ_Format
    {
        public bool Open(string cFilename, vdDocument doc)
        {
            using (FileStream stream = File.OpenRead(cFilename))
                return OpenFromStream(stream, doc);
        }

        public bool OpenFromStream(Stream stream, vdDocument doc)
        {
            gPoints vertexes = new gPoints();
            Int32Array faces = new Int32Array();
            StreamReader reader = new StreamReader(stream);
            string line;
            while ((line = reader.ReadLine()) != null)
            {
                // Trimming and removing empty entries lets runs of spaces or tabs separate tokens,
                // and gives a blank line zero tokens, so it matches neither branch.
                string[] t = line.Trim().Split(new char[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
                if (t.Length >= 4 && t[0] == "v")
                    vertexes.Add(new gPoint(ParseDouble(t[1]), ParseDouble(t[2]), ParseDouble(t[3])));
                else if (t.Length >= 4 && t[0] == "f")
                {
                    List<int> idx = new List<int>();
                    for (int i = 1; i < t.Length; i++)
                    {
                        // For a token such as "3/1/2", only the part before the first slash is
                        // kept, here 3.
                        int v = int.Parse(t[i].Split('/')[0], CultureInfo.InvariantCulture);
                        // A negative index counts back from the vertices read so far. With 10
                        // vertices, -1 gives 10 and -3 gives 8.
                        idx.Add(v < 0 ? vertexes.Count + v + 1 : v);
                    }
                    AddFaces(faces, idx);
                }
            }
            // A file with no usable face adds nothing and reports false.
            if (faces.Count == 0) return false;
            vdPolyface polyface = new vdPolyface(doc, vertexes, faces);
            doc.ActiveLayOut.Entities.AddItem(polyface);
            return true;
        }

        /// <summary>A face of up to four corners as it is; a larger one as a fan of triangles.</summary>
        internal static void AddFaces(Int32Array faces, List<int> idx)
        {
            if (idx.Count < 3) return;
            if (idx.Count <= 4)
            {
                faces.AddItem(idx[0]); faces.AddItem(idx[1]); faces.AddItem(idx[2]);
                // Every face takes five entries: four corners followed by 256. A triangle fills
                // the fourth corner by repeating its third index.
                faces.AddItem(idx.Count == 4 ? idx[3] : idx[2]); faces.AddItem(256);
                return;
            }
            // A larger face becomes a fan from its first corner. For corners 1 to 5 this gives
            // (1,2,3,3), (1,3,4,4) and (1,4,5,5).
            for (int i = 1; i + 1 < idx.Count; i++)
            {
                faces.AddItem(idx[0]); faces.AddItem(idx[i]); faces.AddItem(idx[i + 1]); faces.AddItem(idx[i + 1]); faces.AddItem(256);
            }
        }

        static double ParseDouble(string s)
        {
            // Invariant culture makes the period the decimal separator whatever the machine's
            // locale.
            return double.Parse(s, NumberStyles.Float, CultureInfo.InvariantCulture);
        }

        /// <summary>The triangles of the figures of the model, in world coordinates.</summary>
        public static vdArray<TRIANGLE_EX> GetTriangles(vdDocument doc)
        {
            RenderFormats.PrimitiveRender3d.PrimitivesRender rendPrimitives = PrimitivesExport.Export(doc, RenderFormats.PrimitiveRender3d.DrawFlags.None);
            RenderProperties prop = new RenderProperties(new MiviTro.Professional.vdPrimaries.vdView(doc.Model, "test"), rendPrimitives);
            // The document's progress meter advances while the triangles are gathered.
            return prop.GetAllTriangles(doc.MeterProgress);
        }

        public bool Save(string filename, vdDocument doc)
        {
            using (FileStream stream = new FileStream(filename, FileMode.Create, FileAccess.Write))
                return SaveToStream(stream, doc);
        }

        public bool SaveToStream(Stream stream, vdDocument doc)
        {
            vdArray<TRIANGLE_EX> triangles = GetTriangles(doc);
            StreamWriter w = new StreamWriter(stream);
            w.WriteLine("# File exported by MiviTro");
            int n = 0;
            foreach (TRIANGLE_EX tr in triangles)
            {
                foreach (gPoint p in new gPoint[] { tr.p1, tr.p2, tr.p3 })
                    w.WriteLine(string.Format(CultureInfo.InvariantCulture, "v {0:R} {1:R} {2:R}", p.x, p.y, p.z));
                // The face indices are 1-based and point at the three vertices just written. With
                // n = 3, the face is "f 4 5 6".
                w.WriteLine(string.Format(CultureInfo.InvariantCulture, "f {0} {1} {2}", n + 1, n + 2, n + 3));
                n += 3;
            }
            // The writer is flushed but not disposed, so the stream stays open for the caller.
            w.Flush();
            return true;
        }
    }
}
