/*
 * Checks the engine's file readers, writers, exporters and printer by writing drawings to disk,
 * opening them again and asserting on the figures that come back. Each test instance makes its own
 * folder under the temp path in the constructor and deletes it in Dispose, so files from one test
 * never reach another. Sample inputs are built in code as ASCII DXF, binary DXF, EMF bytes or STL
 * text; saves go through the talveRia writer, the document's SaveAs chosen by file extension, or
 * the model's printer. Figures are looked up by type in the model's entity list.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using MiviTro.Geometry;
using MiviTro.Professional.Components;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using Xunit;

namespace Engine.Satellites.Tests
{
    /// <summary>
    /// xUnit builds a new instance for every test, so the constructor and Dispose wrap each test on
    /// its own.
    /// </summary>
    public class SatelliteJobsTests : IDisposable
    {
        /// <summary>
        /// A fresh GUID in the folder name keeps concurrent runs and leftovers from earlier runs
        /// apart.
        /// </summary>
        readonly string mFolder = Path.Combine(Path.GetTempPath(), "satellites_" + Guid.NewGuid().ToString("N"));

        public SatelliteJobsTests() { Directory.CreateDirectory(mFolder); }

        /// <summary>
        /// Errors while deleting are swallowed, so cleanup can never turn a passing test into a
        /// failure.
        /// </summary>
        public void Dispose() { try { Directory.Delete(mFolder, true); } catch { } }

        /// <summary>
        /// Takes the document of a newly constructed component, so every test and every read-back
        /// starts from its own document.
        /// </summary>
        static vdDocument NewDocument() { return new vdDocumentComponent().Document; }

        // A LINE, a CIRCLE, a 3D POLYLINE with its VERTEX records, a SPLINE and a 3DFACE in the ENTITIES section.
        const string SampleDxf =
            "0\nSECTION\n2\nENTITIES\n" +
            "0\nLINE\n8\n0\n10\n1.0\n20\n2.0\n30\n0.0\n11\n11.0\n21\n2.0\n31\n0.0\n" +
            "0\nCIRCLE\n8\n0\n10\n5.0\n20\n5.0\n30\n0.0\n40\n2.5\n" +
            "0\nPOLYLINE\n8\n0\n66\n1\n70\n8\n" +
            "0\nVERTEX\n8\n0\n10\n0.0\n20\n0.0\n30\n1.0\n70\n32\n" +
            "0\nVERTEX\n8\n0\n10\n4.0\n20\n0.0\n30\n2.0\n70\n32\n" +
            "0\nVERTEX\n8\n0\n10\n4.0\n20\n3.0\n30\n3.0\n70\n32\n" +
            "0\nSEQEND\n8\n0\n" +
            "0\nSPLINE\n8\n0\n70\n8\n71\n3\n10\n0.0\n20\n0.0\n30\n0.0\n10\n1.0\n20\n2.0\n30\n0.0\n10\n3.0\n20\n2.0\n30\n0.0\n10\n4.0\n20\n0.0\n30\n0.0\n" +
            "0\n3DFACE\n8\n0\n10\n0.0\n20\n0.0\n30\n0.0\n11\n1.0\n21\n0.0\n31\n0.0\n12\n1.0\n22\n1.0\n32\n0.0\n13\n0.0\n23\n1.0\n33\n0.0\n" +
            "0\nENDSEC\n0\nEOF\n";

        /// <summary>
        /// Always writes to the same name, sample.dxf, overwriting any earlier copy, and returns
        /// the full path for the readers.
        /// </summary>
        string WriteSample()
        {
            string file = Path.Combine(mFolder, "sample.dxf");
            File.WriteAllText(file, SampleDxf);
            return file;
        }

        /// <summary>
        /// Walks the model's entities in index order and returns the first that is a T, including
        /// subclasses, or null when none matches; both the POLYLINE and the SPLINE of the sample
        /// come back as vdPolyline, so this finds whichever comes first.
        /// </summary>
        static T Find<T>(vdDocument doc) where T : vdFigure
        {
            for (int i = 0; i < doc.Model.Entities.Count; i++)
                if (doc.Model.Entities[i] is T) return (T)doc.Model.Entities[i];
            return null;
        }

        /// <summary>
        /// Checks the figures read from SampleDxf against its group values: the line's code 10 x of
        /// 1.0 and code 11 x of 11.0, the circle's code 40 radius of 2.5, the face's presence, and
        /// the number of polylines.
        /// </summary>
        static void AssertSampleFigures(vdDocument doc)
        {
            vdLine line = Find<vdLine>(doc);
            Assert.NotNull(line);
            Assert.Equal(1.0, line.StartPoint.x, 6);
            Assert.Equal(11.0, line.EndPoint.x, 6);
            vdCircle circle = Find<vdCircle>(doc);
            Assert.NotNull(circle);
            Assert.Equal(2.5, circle.Radius, 6);
            Assert.NotNull(Find<vd3DFace>(doc));
            int polylines = 0;
            bool threeD = false;
            for (int i = 0; i < doc.Model.Entities.Count; i++)
            {
                vdPolyline pl = doc.Model.Entities[i] as vdPolyline;
                if (pl == null) continue;
                polylines++;
                // Picks out the 3D polyline by its three vertices with the last at z 3.0 (its
                // third VERTEX has group 30 of 3.0); the spline has four points, so it can never
                // set this flag.
                if (pl.VertexList.Count == 3 && Math.Abs(pl.VertexList[2].z - 3.0) < 1e-6) threeD = true;
            }
            Assert.Equal(2, polylines);   // the POLYLINE and the SPLINE
            Assert.True(threeD, "the 3D POLYLINE keeps its vertex heights");
        }

        [Fact]
        public void DxfOpensThroughTheReaderAsTheVbPartsCallIt()
        {
            vdDocument doc = NewDocument();
            doc.ClearAll();
            // The VB-facing reader fills the document it is given and reports success as a bool.
            Assert.True(new talveRia.vdDXFopen().LoadDXF(doc, WriteSample()));
            AssertSampleFigures(doc);
        }

        [Fact]
        public void DxfOpensThroughTheDocument()
        {
            vdDocument doc = NewDocument();
            // Opening by path lets the document pick the DXF reader from the .dxf extension.
            Assert.True(doc.Open(WriteSample()));
            AssertSampleFigures(doc);
        }

        [Fact]
        public void DxfSavedByTheWriterReadsBackTheSameFigures()
        {
            vdDocument doc = NewDocument();
            doc.ClearAll();
            // Reads with the talveRia reader, writes with the talveRia writer, then reads with the
            // document's own Open, so the figures pass through both readers and the writer.
            Assert.True(new talveRia.vdDXFopen().LoadDXF(doc, WriteSample()));
            string saved = Path.Combine(mFolder, "saved.dxf");
            Assert.True(new talveRia.vdDXFSAVE().SaveDXF(doc, saved));

            vdDocument back = NewDocument();
            Assert.True(back.Open(saved));
            AssertSampleFigures(back);
        }

        // A closed SPLINE given by its fit points alone, with no control points.
        const string ClosedFitSplineDxf =
            "0\nSECTION\n2\nENTITIES\n" +
            "0\nSPLINE\n8\n0\n70\n9\n71\n3\n74\n4\n11\n0.0\n21\n0.0\n31\n0.0\n11\n4.0\n21\n3.0\n31\n0.0\n11\n8.0\n21\n0.0\n31\n0.0\n11\n4.0\n21\n-3.0\n31\n0.0\n" +
            "0\nENDSEC\n0\nEOF\n";

        [Fact]
        public void DxfClosedSplineOfFitPointsOpensClosed()
        {
            // The sample's group 70 of 9 sets the DXF spline flags for closed and planar, and
            // group 74 gives four fit points with no control points.
            string file = Path.Combine(mFolder, "fitspline.dxf");
            File.WriteAllText(file, ClosedFitSplineDxf);
            vdDocument doc = NewDocument();
            Assert.True(doc.Open(file));
            vdPolyline spline = Find<vdPolyline>(doc);
            Assert.NotNull(spline);
            // The four fit points become the polyline's four vertices, and the closed bit becomes
            // the polyline's close flag.
            Assert.Equal(4, spline.VertexList.Count);
            Assert.Equal(VdConstPlineFlag.PlFlagCLOSE, spline.Flag);
        }

        [Fact]
        public void DxfSavedWeightedSplineReadsBackWithItsWeights()
        {
            vdDocument doc = NewDocument();
            // Five control points with weights 1, 3, 1, 3, 1, so the weights pull the curve toward
            // the second and fourth points.
            vdPolyline spline = new vdPolyline(doc, new gPoints(new gPoint[] { new gPoint(0, 0, 0), new gPoint(4, 3, 0), new gPoint(8, 0, 0), new gPoint(12, 4, 0), new gPoint(6, 8, 0) }));
            spline.SPlineFlag = VdConstSplineFlag.SFlagCONTROLPOINTS;
            spline.Weights = new DoubleArray(new double[] { 1, 3, 1, 3, 1 });
            doc.Model.Entities.AddItem(spline);
            string saved = Path.Combine(mFolder, "weighted.dxf");
            Assert.True(new talveRia.vdDXFSAVE().SaveDXF(doc, saved));

            vdDocument back = NewDocument();
            Assert.True(back.Open(saved));
            vdPolyline read = Find<vdPolyline>(back);
            Assert.NotNull(read);
            Assert.Equal(new double[] { 1, 3, 1, 3, 1 }, read.Weights.ToArray());
            // Comparing lengths to six places shows the curve drawn from the read-back points and
            // weights is the same shape, not only that the weight array survived.
            Assert.Equal(spline.Length(), read.Length(), 6);
        }

        [Fact]
        public void DxfSaveLeavesAnAttributeValueWithALineBreakAsItIs()
        {
            vdDocument doc = NewDocument();
            vdBlock block = new vdBlock(doc, "TAG");
            block.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(1, 0, 0)));
            doc.Blocks.AddItem(block);
            vdInsert insert = new vdInsert(doc, block, new gPoint(0, 0, 0), 0, 1, 1, 1);
            vdAttrib attrib = new vdAttrib(doc);
            attrib.TagString = "NOTE";
            attrib.ValueString = "FIRST\nSECOND";
            // The value is read back after the setter, so the assertion compares against what the
            // attribute actually holds, not the literal with its line break.
            string value = attrib.ValueString;
            insert.Attributes.AddItem(attrib);
            doc.Model.Entities.AddItem(insert);
            Assert.True(new talveRia.vdDXFSAVE().SaveDXF(doc, Path.Combine(mFolder, "attrib.dxf")));
            // Saving must leave the in-memory attribute untouched, even though the file format may
            // need the line break written differently.
            Assert.Equal(value, attrib.ValueString);
        }

        [Fact]
        public void DxfSavedInsertWithoutAttributesHasNoSequenceEnd()
        {
            vdDocument doc = NewDocument();
            vdBlock block = new vdBlock(doc, "PLAIN");
            block.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(1, 0, 0)));
            doc.Blocks.AddItem(block);
            doc.Model.Entities.AddItem(new vdInsert(doc, block, new gPoint(0, 0, 0), 0, 1, 1, 1));
            string saved = Path.Combine(mFolder, "plain.dxf");
            Assert.True(new talveRia.vdDXFSAVE().SaveDXF(doc, saved));
            // Lines are trimmed before the check because DXF group values may carry padding around
            // the word.
            Assert.DoesNotContain("SEQEND", File.ReadAllLines(saved).Select(l => l.Trim()));
        }

        [Fact]
        public void DxfSaveWritesTheDrawingWithAMultilineOfOneVertex()
        {
            vdDocument doc = NewDocument();
            vdMultiline multiline = new vdMultiline(doc);
            // A multiline with a single vertex has no segment to write, yet the drawing holds one.
            multiline.VertexList = new Vertexes(new gPoints(new gPoint[] { new gPoint(2, 2, 0) }));
            doc.Model.Entities.AddItem(multiline);
            doc.Model.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(10, 0, 0)));
            string saved = Path.Combine(mFolder, "multiline.dxf");
            Assert.True(new talveRia.vdDXFSAVE().SaveDXF(doc, saved));
            vdDocument back = NewDocument();
            Assert.True(back.Open(saved));
            // The line added after the multiline still reads back, so the lone-vertex figure did
            // not cut the save short.
            Assert.NotNull(Find<vdLine>(back));
        }

        [Fact]
        public void DxfDimensionStyleReadsBackItsSuffixAngularUnitAndFractions()
        {
            vdDocument doc = NewDocument();
            // Only the Standard dimension style is changed; the read-back document's Standard
            // style is compared field by field.
            vdDimstyle style = doc.DimStyles.Standard;
            style.PostString = "<> mm";
            style.DimAunit = AUnits.AUnitType.au_Radians;
            style.FractionalType = FractionalTypeEnum.NotStacked;
            doc.Model.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(10, 0, 0)));
            string saved = Path.Combine(mFolder, "dimstyle.dxf");
            Assert.True(new talveRia.vdDXFSAVE().SaveDXF(doc, saved));
            vdDocument back = NewDocument();
            Assert.True(back.Open(saved));
            vdDimstyle read = back.DimStyles.Standard;
            Assert.Equal("<> mm", read.PostString);
            Assert.Equal(AUnits.AUnitType.au_Radians, read.DimAunit);
            Assert.Equal(FractionalTypeEnum.NotStacked, read.FractionalType);
        }

        [Fact]
        public void DxfSavedLockedAttributeReadsBackLocked()
        {
            vdDocument doc = NewDocument();
            // From 2010 on the writer puts a version 280 before the tag and the lock flag 280 after it.
            doc.FileProperties.ExternalFileVersion = "DXF2010";
            vdBlock block = new vdBlock(doc, "TAGGED");
            vdAttribDef def = new vdAttribDef(doc);
            def.TagString = "REF";
            def.TextString = "DB1";
            def.IsLockedPosition = true;
            block.Entities.AddItem(def);
            doc.Blocks.AddItem(block);
            string saved = Path.Combine(mFolder, "locked.dxf");
            Assert.True(new talveRia.vdDXFSAVE().SaveDXF(doc, saved));

            vdDocument back = NewDocument();
            Assert.True(back.Open(saved));
            // The block is found by name and must hold exactly one attribute definition, so a
            // duplicate written on save would fail Single.
            vdAttribDef read = back.Blocks.FindName("TAGGED").Entities.OfType<vdAttribDef>().Single();
            Assert.Equal("REF", read.TagString);
            Assert.True(read.IsLockedPosition);
        }

        [Fact]
        public void BinaryDxfGradientHatchKeepsItsNameAndTheFigureAfterIt()
        {
            string file = Path.Combine(mFolder, "gradient.dxf");
            // A binary DXF holds each group as a 16-bit code followed by its value in a form fixed
            // by the code.
            using (BinaryWriter w = new BinaryWriter(File.Create(file)))
            {
                // String values are written as ASCII bytes with a terminating zero, after the
                // short group code.
                Action<short, string> text = (code, value) => { w.Write(code); w.Write(System.Text.Encoding.ASCII.GetBytes(value + "\0")); };
                // The binary DXF sentinel that marks the file as binary, ending in the 0x1A and
                // zero bytes.
                w.Write(System.Text.Encoding.ASCII.GetBytes("AutoCAD Binary DXF\r\n\x1a\0"));
                text(0, "SECTION"); text(2, "ENTITIES");
                // A gradient hatch: 450 to 453 hold 32-bit integers, 460 a double and 470 the gradient's name.
                text(0, "HATCH"); text(8, "0");
                // Each value here is a C# int, so BinaryWriter writes four bytes, which the reader
                // must take as 32-bit integers for these codes.
                w.Write((short)450); w.Write(1); w.Write((short)451); w.Write(0); w.Write((short)452); w.Write(0); w.Write((short)453); w.Write(2);
                // 0.0 is a double, so eight bytes follow code 460.
                w.Write((short)460); w.Write(0.0);
                text(470, "SPHERICAL");
                // The circle after the hatch shows the reader stayed aligned on the byte stream
                // after the gradient groups; a wrong value width would misread its radius of 2.5
                // or lose it.
                text(0, "CIRCLE"); text(8, "0"); w.Write((short)40); w.Write(2.5);
                text(0, "ENDSEC"); text(0, "EOF");
            }
            vdDocument doc = NewDocument();
            Assert.True(doc.Open(file));
            // The gradient name read from code 470 is mapped to the Spherical gradient type.
            Assert.Equal(MiviTro.Render.vdGdiPenStyle.GradientType.Spherical, Find<vdPolyhatch>(doc).HatchProperties.gradientTypeProp);
            Assert.Equal(2.5, Find<vdCircle>(doc).Radius, 6);
        }

        [Fact]
        public void DwgWithoutTheNativeConverterFailsAndDxfStillSaves()
        {
            vdDocument doc = NewDocument();
            doc.Model.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(10, 0, 0)));
            string dwg = Path.Combine(mFolder, "plan.dwg");
            // Without the native converter the DWG save reports failure and must leave no partial
            // file behind.
            Assert.False(vdxFcnv.ConversionUtilities.SaveDwg(doc, dwg));
            Assert.False(File.Exists(dwg));
            // The fallback the VB parts take: the same drawing as DXF.
            string dxf = Path.ChangeExtension(dwg, ".dxf");
            // Same folder and name as the DWG, only the extension changes.
            Assert.True(new talveRia.vdDXFSAVE().SaveDXF(doc, dxf));
            vdDocument back = NewDocument();
            Assert.True(back.Open(dxf));
            Assert.NotNull(Find<vdLine>(back));
        }

        // A line on a blue layer, a polyline, circle, arc, text, block insert, ANSI31 hatch and an aligned dimension of 30.
        static vdDocument DrawingWithHatchAndDimension(out vdPolyline hatch, out vdDimension dimension)
        {
            // Builds a drawing with figure kinds the exporters draw differently and hands back the
            // hatch and the dimension through out parameters, so a test can switch them off and
            // export again.
            vdDocument doc = NewDocument();
            vdLayer blue = new vdLayer(doc, "BLUE");
            blue.PenColor = new vdColor(Color.Blue);
            doc.Layers.AddItem(blue);
            vdLine line = new vdLine(doc, new gPoint(0, 0, 0), new gPoint(30, 0, 0));
            line.Layer = blue;
            doc.Model.Entities.AddItem(line);
            doc.Model.Entities.AddItem(new vdPolyline(doc, new gPoints(new gPoint[] { new gPoint(2, -8, 0), new gPoint(6, -8, 0), new gPoint(6, -5, 0) })));
            doc.Model.Entities.AddItem(new vdCircle(doc, new gPoint(40, 0, 0), 3));
            doc.Model.Entities.AddItem(new vdArc(doc, new gPoint(5, 0, 0), 2, Math.PI / 6, Math.PI / 2));
            doc.Model.Entities.AddItem(new vdText(doc, "PANEL-0", new gPoint(1, 3, 0), 1.5));
            vdBlock block = new vdBlock(doc, "MARK");
            block.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(1, 1, 0)));
            doc.Blocks.AddItem(block);
            // The block is inserted rotated a quarter turn at (26, 2).
            doc.Model.Entities.AddItem(new vdInsert(doc, block, new gPoint(26, 2, 0), Math.PI / 2, 1, 1, 1));
            hatch = new vdPolyline(doc, new gPoints(new gPoint[] { new gPoint(12, -8, 0), new gPoint(18, -8, 0), new gPoint(18, -2, 0), new gPoint(12, -2, 0) }));
            hatch.Flag = VdConstPlineFlag.PlFlagCLOSE;
            hatch.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModePattern);
            // ANSI31 is looked up in the document's own hatch pattern table; a scale of 0.3 packs
            // many pattern lines into the 6 by 6 square.
            hatch.HatchProperties.HatchPattern = doc.HatchPatterns.FindName("ANSI31");
            hatch.HatchProperties.HatchScale = 0.3;
            doc.Model.Entities.AddItem(hatch);
            dimension = new vdDimension(doc);
            dimension.dimType = VdConstDimType.dim_Aligned;
            // The two definition points lie 30 apart on x, so the aligned dimension measures 30,
            // the text the SVG check expects as 30.0000.
            dimension.DefPoint1 = new gPoint(0, -12, 0);
            dimension.DefPoint2 = new gPoint(30, -12, 0);
            dimension.LinePosition = new gPoint(15, -15, 0);
            doc.Model.Entities.AddItem(dimension);
            doc.ZoomExtents();
            return doc;
        }

        /// <summary>
        /// Each case names a file extension and the token that starts one stroke in that format, so
        /// the same counting works for SVG and HPGL.
        /// </summary>
        [Theory]
        [InlineData(".svg", "<polyline")]
        [InlineData(".hpg", "PD")]
        public void ExportHoldsTheFigures(string extension, string stroke)
        {
            vdPolyline hatch;
            vdDimension dimension;
            vdDocument doc = DrawingWithHatchAndDimension(out hatch, out dimension);
            string file = Path.Combine(mFolder, "export" + extension);
            // Every export overwrites the same file, then returns its whole text for counting.
            Func<string> export = () => { Assert.True(doc.SaveAs(file)); return File.ReadAllText(file); };
            // Counts occurrences by splitting on the token: a text holding it twice splits into
            // three pieces, giving 2.
            Func<string, int> strokes = text => text.Split(new[] { stroke }, StringSplitOptions.None).Length - 1;
            string full = export();
            // The SVG writes the dimension's text as text, and colour 7 on its white paper in black.
            if (extension == ".svg") Assert.Contains(">30.0000<", full);
            if (extension == ".svg") Assert.DoesNotContain("rgb(255,255,255)", full);
            // Turning off the fill and then deleting the dimension, in that order, lets each
            // export differ from the one before by exactly one figure's strokes.
            hatch.HatchProperties.FillMode = VdConstFill.VdFillModeNone;
            string noHatch = export();
            dimension.Deleted = true;
            string noDimension = export();
            // The ANSI31 pattern at scale 0.3 over the square must add at least ten strokes.
            Assert.True(strokes(full) >= strokes(noHatch) + 10, "the hatch's pattern lines");
            // The dimension's extension lines, dimension line and arrows add at least three
            // strokes.
            Assert.True(strokes(noHatch) >= strokes(noDimension) + 3, "the dimension's lines and arrows");
        }

        [Fact]
        public void HpglExportPutsTheDrawingsLeftEdgeAtThePlotOrigin()
        {
            vdDocument doc = NewDocument();
            doc.Model.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(30, 0, 0)));
            doc.Model.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(0, 10, 0)));
            doc.ZoomExtents();
            string file = Path.Combine(mFolder, "origin.hpg");
            Assert.True(doc.SaveAs(file));
            // The print window starts at the drawing's left edge, x 0, and the paper at plotter x 0:
            // both lines start there (each figure starts with a pen-up move to its first point).
            int[] xs = System.Text.RegularExpressions.Regex.Matches(File.ReadAllText(file), @"PU,(-?\d+),(-?\d+)")
                .Cast<System.Text.RegularExpressions.Match>().Select(m => int.Parse(m.Groups[1].Value)).ToArray();
            Assert.NotEmpty(xs);
            Assert.Equal(0, xs.Min());
        }

        [Fact]
        public void PrintedPdfHoldsTheTexts()
        {
            vdPolyline hatch;
            vdDimension dimension;
            vdDocument doc = DrawingWithHatchAndDimension(out hatch, out dimension);
            string file = Path.Combine(mFolder, "print.pdf");
            // Setting the printer name to a file path with a .pdf extension makes PrintOut write a
            // PDF there instead of sending it to a device.
            doc.Model.Printer.PrinterName = file;
            doc.Model.Printer.PrintExtents();
            doc.Model.Printer.PrintScaleToFit();
            Assert.True(doc.Model.Printer.PrintOut());
            // Relies on the pdftotext tool being on the path; the "-" argument sends the extracted
            // text to standard output, read here without a shell, and the file path is quoted in
            // case it holds spaces.
            using (Process p = Process.Start(new ProcessStartInfo("pdftotext", "\"" + file + "\" -") { UseShellExecute = false, RedirectStandardOutput = true }))
            {
                string text = p.StandardOutput.ReadToEnd();
                Assert.Contains("PANEL-0", text);
                // The dimension's measured value of 30 must appear as text, not only as strokes.
                Assert.Contains("30", text);
            }
        }

        // A layer of colour 1 with a line by layer, and a line of colour 7, as an R12 file writes them.
        const string ColoursDxf =
            "0\nSECTION\n2\nTABLES\n0\nTABLE\n2\nLAYER\n70\n1\n0\nLAYER\n2\nRED\n70\n0\n62\n1\n6\nCONTINUOUS\n0\nENDTAB\n0\nENDSEC\n" +
            "0\nSECTION\n2\nENTITIES\n0\nLINE\n8\nRED\n10\n0\n20\n0\n30\n0\n11\n10\n21\n0\n31\n0\n" +
            "0\nLINE\n8\nRED\n62\n7\n10\n0\n20\n5\n30\n0\n11\n10\n21\n5\n31\n0\n0\nENDSEC\n0\nEOF\n";

        [Fact]
        public void DxfColourNumbersComeInAsTheColourIndexTable()
        {
            string file = Path.Combine(mFolder, "colours.dxf");
            File.WriteAllText(file, ColoursDxf);
            // On the drawing's background (black by default) colour 7 draws white, on a white one black.
            foreach (Color background in new[] { Color.Empty, Color.White })
            {
                vdDocument doc = NewDocument();
                Assert.True(doc.Open(file));
                // Colour index 1 on the layer must come in as pure red, the first entry of the
                // index table.
                Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), doc.Layers.FindName("RED").PenColor.SystemColor.ToArgb());
                if (!background.IsEmpty) doc.Palette.Background = background;
                // Colour 7 draws white on the default black background and black on white, so the
                // expected pixel colour follows the background.
                Color foreground = background.IsEmpty ? Color.White : Color.Black;
                using (Bitmap bmp = new Bitmap(120, 80))
                {
                    using (Graphics g = Graphics.FromImage(bmp))
                        doc.Model.RenderToGraphics(g, new Box(new gPoint(-1, -1, 0), new gPoint(11, 6, 0)), bmp.Width, bmp.Height);
                    int red = 0, fore = 0;
                    for (int x = 0; x < bmp.Width; x++)
                        for (int y = 0; y < bmp.Height; y++)
                        {
                            int c = bmp.GetPixel(x, y).ToArgb();
                            if (c == Color.FromArgb(255, 0, 0).ToArgb()) red++;
                            if (c == foreground.ToArgb()) fore++;
                        }
                    Assert.True(red > 50, "red pixels: " + red);
                    // The upper bound of 1000 out of 9600 pixels shows the foreground count comes
                    // from a line and not from the background being painted in that colour.
                    Assert.True(fore > 50 && fore < 1000, "colour 7 pixels: " + fore);
                }
            }
        }

        // An enhanced metafile as MS-EMF lays it out, 200 x 100 device units: the header, MOVETOEX and
        // LINETO (a line of 180), RECTANGLE, POLYLINE of three points, EOF.
        static byte[] SampleEmf()
        {
            MemoryStream ms = new MemoryStream();
            BinaryWriter w = new BinaryWriter(ms);
            // Writes one record as its type, its size in bytes, then its 32-bit values; a record
            // of two values is 8 + 4 × 2 = 16 bytes.
            Action<int, int[]> record = (type, values) => { w.Write(type); w.Write(8 + 4 * values.Length); foreach (int v in values) w.Write(v); };
            record(1, new[] { 0, 0, 200, 100, 0, 0, 5273, 2637, 0x464D4520, 0x10000, 0, 6, 1, 0, 0, 0, 1024, 768, 270, 203 });
            record(27, new[] { 10, 10 });
            record(54, new[] { 190, 10 });
            // The rectangle's corners 20, 20 and 120, 90 give the 100 by 70 box the test expects.
            record(43, new[] { 20, 20, 120, 90 });
            // Bounds, then a count of 3, then the points (0,0), (200,100) and (0,100), whose box
            // is 200 by 100.
            record(4, new[] { 0, 0, 200, 100, 3, 0, 0, 200, 100, 0, 100 });
            record(14, new[] { 0, 16, 20 });
            byte[] bytes = ms.ToArray();
            // The file's total length is only known after every record is written, so it is
            // patched into the header afterwards at byte offset 48.
            BitConverter.GetBytes(bytes.Length).CopyTo(bytes, 48);   // nBytes
            return bytes;
        }

        [Fact]
        public void EmfOpensThroughTheDocumentAsFigures()
        {
            string file = Path.Combine(mFolder, "sample.emf");
            File.WriteAllBytes(file, SampleEmf());
            vdDocument doc = NewDocument();
            Assert.True(doc.Open(file));
            // The default import: a block reference whose block holds a white background and the figures.
            vdInsert insert = Find<vdInsert>(doc);
            Assert.NotNull(insert);
            // The block holds the three figures plus the white background added by the import.
            Assert.Equal(4, insert.Block.Entities.Count);
            vdEntities figures = insert.Explode();
            vdLine line = figures.OfType<vdLine>().Single();
            // The line runs from x 10 to x 190, a length of 180, and stays horizontal at y 10.
            Assert.Equal(180.0, line.EndPoint.x - line.StartPoint.x, 6);
            Assert.Equal(line.StartPoint.y, line.EndPoint.y, 6);
            // Sorting by width puts the 100-wide rectangle first and the 200-wide polyline second.
            Box[] boxes = figures.OfType<vdPolyline>().Select(p => p.BoundingBox).OrderBy(b => b.Width).ToArray();
            Assert.Equal(2, boxes.Length);
            Assert.Equal(100.0, boxes[0].Width, 6);   // the rectangle
            Assert.Equal(70.0, boxes[0].Height, 6);
            Assert.Equal(200.0, boxes[1].Width, 6);   // the polyline
            Assert.Equal(100.0, boxes[1].Height, 6);
        }

        [Fact]
        public void TextStlWithSpacedCoordinatesOpensThroughTheDocument()
        {
            // Exporters pad the coordinates of a vertex line with several spaces.
            string file = Path.Combine(mFolder, "part.stl");
            // Coordinates are separated by two spaces, so a reader splitting on single spaces
            // would see empty fields.
            File.WriteAllText(file,
                "solid part\n facet normal 0 0 1\n  outer loop\n" +
                "   vertex  0.0  0.0  0.0\n   vertex  4.0  0.0  0.0\n   vertex  0.0  3.0  0.0\n" +
                "  endloop\n endfacet\nendsolid part\n");
            vdDocument doc = NewDocument();
            Assert.True(doc.Open(file));
            vdPolyface mesh = Find<vdPolyface>(doc);
            Assert.NotNull(mesh);
            // The triangle's vertices span x 0 to 4 and y 0 to 3, so its mesh box is 4 by 3.
            Assert.Equal(4.0, mesh.BoundingBox.Width, 6);
            Assert.Equal(3.0, mesh.BoundingBox.Height, 6);
        }

        [Fact]
        public void VdfStreamWrittenByOpenVdfReadsBack()
        {
            vdDocument doc = NewDocument();
            doc.Model.Entities.AddItem(new vdCircle(doc, new gPoint(3, 4, 0), 7.5));
            string file = Path.Combine(mFolder, "drawing.vdf");
            // SaveAs writes the engine's own VDF format because of the .vdf extension.
            Assert.True(doc.SaveAs(file));

            vdDocument back = NewDocument();
            Assert.True(back.Open(file));
            vdCircle circle = Find<vdCircle>(back);
            Assert.NotNull(circle);
            Assert.Equal(7.5, circle.Radius, 6);
            // The centre's y of 4.0 is checked as well as the radius, so both the position and the
            // size survive.
            Assert.Equal(4.0, circle.Center.y, 6);
        }

        [Fact]
        public void VdfKeepsABackgroundPenColour()
        {
            vdDocument doc = NewDocument();
            vdCircle drawn = new vdCircle(doc, new gPoint(3, 4, 0), 7.5);
            // A pen colour flagged to follow the background, rather than a fixed colour, must come
            // back with the flag still set.
            drawn.PenColor.IsBackGround = true;
            doc.Model.Entities.AddItem(drawn);
            string file = Path.Combine(mFolder, "background.vdf");
            Assert.True(doc.SaveAs(file));

            vdDocument back = NewDocument();
            Assert.True(back.Open(file));
            vdCircle circle = Find<vdCircle>(back);
            Assert.NotNull(circle);
            Assert.True(circle.PenColor.IsBackGround);
        }
    }
}
