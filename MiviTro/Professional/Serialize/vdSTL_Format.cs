/*
 * Reads and writes STL triangle meshes. Open and OpenFromStream detect ASCII or binary STL and
 * collect triangles from it. The triangles are merged into one vdPolyface, labelled with the
 * header and added to the active layout. Save and SaveToStream first export the document's
 * primitives into a triangle list. They then write that list as binary STL through SaveTriangles.
 * Progress is reported through doc.MeterProgress; start and stop surround each read or write loop.
 */
using System;
using System.IO;
using System.Text;
using System.Globalization;
using MiviTro.Geometry;
using MiviTro.Generics;

using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Serialize;
using MiviTro.Render;
using MiviTro.Professional.Utilities;
using static MiviTro.Render.PrimitivesExport;

namespace MiviTro.Professional.Serialize
{
	public class vdSTL_Format
	{

		public bool Open(string cFilename, vdDocument doc)
		{
			//Open the file.
			FileStream stream = File.OpenRead(cFilename);
			// OpenFromStream closes its readers, which also closes this stream, so the later Close
			// here acts on an already closed stream.
			bool retval = OpenFromStream(stream, doc);
			stream.Close();

			return retval;
		}



		public bool OpenFromStream(Stream stream, vdDocument doc)
		{
			
			bool binary = false;
			StreamReader reader = new StreamReader(stream);
			// The first line is kept as the label. The second line decides the format: a line
			// starting with "facet" after leading spaces means ASCII. Anything else, including end
			// of stream, means binary.
			string header = reader.ReadLine();
			string line = reader.ReadLine();
			if (line != null && line.TrimStart(' ').StartsWith("facet")) 
			{
				binary = false;
			}
			else
				binary = true;

			gTriangles mainInternalGTriangles = new gTriangles();
			if (binary)
			{
				// The StreamReader has already buffered bytes, so the position is reset to 0 and
				// the file is re-read from the start with a BinaryReader.
				stream.Position = 0;
				BinaryReader bReader = new BinaryReader(stream);
				byte b;
				ByteArray tmp = new ByteArray();
				int counter = 0;
				// Binary STL starts with an 80-byte header, read one byte at a time into tmp.
				do
				{
					b = bReader.ReadByte();
					tmp.Add(b);
					counter++;
				}
				while (counter < 80);
				// The header is decoded as UTF-8. Trailing NULs are trimmed first, then trailing
				// spaces, so NUL-padded text ending in spaces is cleaned fully.
				header = tmp.ToEncodedString(Encoding.UTF8);
				header = header.TrimEnd('\0');
				header = header.TrimEnd(' ');
				// The 32-bit triangle count follows the header, and each record after it is 50
				// bytes: 12 four-byte floats and a 2-byte attribute.
				uint numtriangles = bReader.ReadUInt32();
				doc.MeterProgress.start("STL Open", numtriangles);
				gPoint normal_;

				gTriangle triangle;
				// The same three point objects are refilled for every record and passed to each
				// new gTriangle.
				gPoint pt1 = new gPoint();
				gPoint pt2 = new gPoint();
				gPoint pt3 = new gPoint();
				for (int i = 0; i < numtriangles; i++)
				{
					// The normal is read to advance past its 12 bytes; the triangle below is built
					// only from the three vertices.
					normal_ = new gPoint();
					normal_.x = BitConverter.ToSingle(bReader.ReadBytes(4), 0);
					normal_.y = BitConverter.ToSingle(bReader.ReadBytes(4), 0);
					normal_.z = BitConverter.ToSingle(bReader.ReadBytes(4), 0);

					pt1.x = BitConverter.ToSingle(bReader.ReadBytes(4), 0);
					pt1.y = BitConverter.ToSingle(bReader.ReadBytes(4), 0);
					pt1.z = BitConverter.ToSingle(bReader.ReadBytes(4), 0);

					pt2.x = BitConverter.ToSingle(bReader.ReadBytes(4), 0);
					pt2.y = BitConverter.ToSingle(bReader.ReadBytes(4), 0);
					pt2.z = BitConverter.ToSingle(bReader.ReadBytes(4), 0);

					pt3.x = BitConverter.ToSingle(bReader.ReadBytes(4), 0);
					pt3.y = BitConverter.ToSingle(bReader.ReadBytes(4), 0);
					pt3.z = BitConverter.ToSingle(bReader.ReadBytes(4), 0);

					// These two bytes are the attribute field and are read only to keep the
					// records aligned.
					bReader.ReadByte();
					bReader.ReadByte();

					triangle = new gTriangle(pt1, pt2, pt3);
					mainInternalGTriangles.AddItem(triangle);
					doc.MeterProgress.Progress();
				}
				doc.MeterProgress.stop();
				bReader.Close();
				
				
			}//Binary
			else
			{ // ascii
				// i counts vertex lines inside a facet, from 1 to 3; on the third it builds the
				// triangle and resets.
				int i = 1;
				int counter = 0;
				// The first pass only counts lines so the progress meter gets a total. The stream
				// is then rewound and the header is read again.
				while (!reader.EndOfStream)
				{
					reader.ReadLine();
					counter++;
				}
				doc.MeterProgress.start("STL Open", counter);
				reader.BaseStream.Position = 0;
				header = reader.ReadLine();
				line = reader.ReadLine();
				gTriangle triangle;
				gPoint pt1 = new gPoint();
				gPoint pt2 = new gPoint();
				gPoint pt3 = new gPoint();
				string[] points;
				while (!reader.EndOfStream)
				{
					line = line.Trim().ToLower(CultureInfo.InvariantCulture);
					// Coordinates are taken from the last three tokens, so "vertex 1 2 3" gives
					// x=1, y=2, z=3 however many spaces or tabs separate them.
					if (!line.StartsWith("facet") && line.StartsWith("vertex"))
					{
						points = line.Split(new char[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
						if (i == 1)
						{
							pt1.x = Double.Parse(points[points.Length - 3], Activator.GetNumberFormat());
							pt1.y = Double.Parse(points[points.Length - 2], Activator.GetNumberFormat());
							pt1.z = Double.Parse(points[points.Length - 1], Activator.GetNumberFormat());
							i++;
						}
						else if (i == 2)
						{
							pt2.x = Double.Parse(points[points.Length - 3], Activator.GetNumberFormat());
							pt2.y = Double.Parse(points[points.Length - 2], Activator.GetNumberFormat());
							pt2.z = Double.Parse(points[points.Length - 1], Activator.GetNumberFormat());
							i++;
						}
						else if (i == 3)
						{
							pt3.x = Double.Parse(points[points.Length - 3], Activator.GetNumberFormat());
							pt3.y = Double.Parse(points[points.Length - 2], Activator.GetNumberFormat());
							pt3.z = Double.Parse(points[points.Length - 1], Activator.GetNumberFormat());

							triangle = new gTriangle(pt1, pt2, pt3);
							mainInternalGTriangles.AddItem(triangle);
							i = 1;
						}
					}
					// Progress advances once per line read, matching the line count given to
					// start.
					line = reader.ReadLine();
					doc.MeterProgress.Progress();
				}
				
			}//not binary
				
			// Closing the StreamReader also closes the stream passed in, so callers cannot reuse
			// it after this method returns.
			reader.Close();
			doc.MeterProgress.stop();
			vdPolyface polyface = new vdPolyface(doc);
			// All triangles read from the file are merged into a single polyface, which is
			// labelled with the cleaned header.
			polyface.MergeTriangles(mainInternalGTriangles);
			polyface.Label = header;
			doc.ActiveLayOut.Entities.AddItem(polyface);
			// This returns true on every path that completes; bad input shows up as an exception
			// from the readers or from Double.Parse.
			return true;
		}

		internal bool SaveTriangles(Stream s, vdArray<TRIANGLE_EX> triangles,vdDocument doc)
		{
			BinaryWriter w = new BinaryWriter(s);
			// The label is written as plain ASCII bytes, with spaces appended after the text.
			string hLabel = "File exported by MiviTro" + new String(' ', 53);
			w.Write(Encoding.ASCII.GetBytes(hLabel));
			// The count written here must equal the number of records written below, since readers
			// use it to know how many 50-byte records follow.
			uint nTri = (uint)triangles.Count;
			w.Write(nTri);
			doc.MeterProgress.start("STL Save",nTri);
			short attribute = 0;
			foreach (TRIANGLE_EX face in triangles)
			{
				// Coordinates are narrowed to float because binary STL stores 32-bit values.
				w.Write((float)face.normal.x);
				w.Write((float)face.normal.y);
				w.Write((float)face.normal.z);

				w.Write((float)face.p1.x);
				w.Write((float)face.p1.y);
				w.Write((float)face.p1.z);

				w.Write((float)face.p2.x);
				w.Write((float)face.p2.y);
				w.Write((float)face.p2.z);

				w.Write((float)face.p3.x);
				w.Write((float)face.p3.y);
				w.Write((float)face.p3.z);

				// Every record gets a zero Int16 attribute, which fills the last 2 bytes of its
				// 50.
				w.Write(attribute);
				doc.MeterProgress.Progress();
			}
			// Closing the writer also closes s.
			w.Close();
			doc.MeterProgress.stop();
			return true;
		}

		public bool Save(String filename,vdDocument doc)
		{
			//Open the file.
			FileStream stream = new FileStream(filename, FileMode.Create, FileAccess.Write);
			bool retval = SaveToStream(stream, doc);
			stream.Close();
			return retval;
		}

		public bool SaveToStream(System.IO.Stream stream, vdDocument doc)
		{


			// The document's primitives are exported with no draw flags. RenderProperties then
			// turns them into triangles in a new vdView on doc.Model named "test", and the result
			// is written as binary STL.
			RenderFormats.PrimitiveRender3d.PrimitivesRender rendPrimitives = PrimitivesExport.Export(doc, RenderFormats.PrimitiveRender3d.DrawFlags.None);
			RenderProperties prop = new RenderProperties(new MiviTro.Professional.vdPrimaries.vdView(doc.Model,"test"), rendPrimitives);
			vdArray<TRIANGLE_EX> triangles = prop.GetAllTriangles(doc.MeterProgress);
			return SaveTriangles(stream, triangles, doc);
			
		}

		

		public vdSTL_Format()
		{
		}


	}
}
