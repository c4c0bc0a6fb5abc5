/*
 * Runs the drawing engine's jobs, one per test, and checks each result by its numbers: extents,
 * zoom, saving and reopening, loading hatch patterns, GDI rendering to a bitmap, commands, undo
 * and redo, tangent circles, ellipse crossings, measuring, offsets, copying styles, and low-level
 * arrays and meshes. Each test that needs a document makes its own through NewDocument, so no
 * state carries between tests. Several use the seven-figure sample from DocumentWithFigures. The
 * save test reads that sample by index, and the extents, zoom and render tests rely on its box,
 * (0,-3) to (23,5). Tests that write files give them a GUID name in the temp folder and delete
 * them in a finally block.
 */
using System;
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

namespace MiviTro.Tests
{
    // Each test takes the path a caller of the engine takes: a vdDocumentComponent's document,
    // figures added to the model, then the job.
    public class EngineJobsTests
    {
        /// <summary>
        /// Each call makes a new component and returns its document, so no test sees another test's
        /// figures, blocks, patterns or undo history.
        /// </summary>
        static vdDocument NewDocument()
        {
            return new vdDocumentComponent().Document;
        }

        /// <summary>
        /// The sample is seven model figures in a fixed order: line, circle, arc, open polyline,
        /// text, closed hatched polyline, and an insert of block MARK. The save test casts them
        /// back by index 0 to 6 and counts 7, so adding or reordering figures here means changing
        /// that test too.
        /// </summary>
        static vdDocument DocumentWithFigures()
        {
            vdDocument doc = NewDocument();
            // Its ends (0,0) and (10,5) give the box its smallest x, 0, and its largest y, 5.
            doc.Model.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(10, 5, 0)));
            // Centre (20,0) with radius 3 spans x 17 to 23 and y -3 to 3, giving the box its
            // largest x, 23, and its smallest y, -3.
            doc.Model.Entities.AddItem(new vdCircle(doc, new gPoint(20, 0, 0), 3));
            // The further figures lie inside the line's and circle's box, so the extents stay the same.
            doc.Model.Entities.AddItem(new vdArc(doc, new gPoint(5, 0, 0), 2, Math.PI / 6, Math.PI / 2));
            doc.Model.Entities.AddItem(new vdPolyline(doc, new gPoints(new gPoint[] { new gPoint(2, -2, 0), new gPoint(6, -2, 0), new gPoint(6, -1, 0) })));
            doc.Model.Entities.AddItem(new vdText(doc, "AB", new gPoint(1, 3, 0), 1));
            vdPolyline hatch = new vdPolyline(doc, new gPoints(new gPoint[] { new gPoint(12, -2, 0), new gPoint(15, -2, 0), new gPoint(15, 1, 0), new gPoint(12, 1, 0) }));
            hatch.Flag = VdConstPlineFlag.PlFlagCLOSE;
            hatch.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModePattern);
            // The pattern is taken from this document's own pattern table by name; after
            // reopening, the save test expects the hatch to refer to the opened document's ANSI31
            // entry itself.
            hatch.HatchProperties.HatchPattern = doc.HatchPatterns.FindName("ANSI31");
            hatch.HatchProperties.HatchScale = 0.3;
            hatch.HatchProperties.FillColor = new vdColor(Color.Red);
            doc.Model.Entities.AddItem(hatch);
            vdBlock block = new vdBlock(doc, "MARK");
            block.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(1, 1, 0)));
            // The block goes into the document's block table before the insert refers to it; after
            // reopening, the insert must resolve to that table's entry.
            doc.Blocks.AddItem(block);
            // Turned a quarter turn about (16,2), the block's line from (0,0) to (1,1) lands
            // between (16,2) and (15,3), well inside the box.
            doc.Model.Entities.AddItem(new vdInsert(doc, block, new gPoint(16, 2, 0), Math.PI / 2, 1, 1, 1));
            return doc;
        }

        [Fact]
        public void Extents_of_the_model_cover_its_figures()
        {
            vdDocument doc = DocumentWithFigures();
            // Expected corners are (0,-3) and (23,5); the comments on the line and circle in
            // DocumentWithFigures trace each value.
            Box box = doc.Model.Entities.GetBoundingBox(true, true);
            Assert.Equal(0.0, box.Min.x, 6);
            Assert.Equal(-3.0, box.Min.y, 6);
            Assert.Equal(23.0, box.Max.x, 6);
            Assert.Equal(5.0, box.Max.y, 6);
        }

        /// <summary>
        /// The same round trip runs once per extension, and both runs are checked against the same
        /// expected values.
        /// </summary>
        [Theory]
        [InlineData(".vdml")]
        [InlineData(".vdcl")]
        public void Saved_document_opens_with_the_same_figures(string extension)
        {
            vdDocument doc = DocumentWithFigures();
            // A GUID in "N" form, 32 hex digits without hyphens, gives each run its own name, so
            // the two theory cases don't collide with each other or with leftover files.
            string file = Path.Combine(Path.GetTempPath(), "mivitro_job_" + Guid.NewGuid().ToString("N") + extension);
            try
            {
                Assert.True(doc.SaveAs(file));
                // Opening into a second, fresh document means every value below comes from the
                // file, not from objects still held by doc.
                vdDocument opened = NewDocument();
                Assert.True(opened.Open(file));
                vdEntities figures = opened.Model.Entities;
                // The count of 7 and the indices 0 to 6 follow the order in which
                // DocumentWithFigures adds the figures.
                Assert.Equal(7, figures.Count);
                Assert.Equal(10.0, ((vdLine)figures[0]).EndPoint.x, 6);
                Assert.Equal(3.0, ((vdCircle)figures[1]).Radius, 6);
                vdArc arc = (vdArc)figures[2];
                Assert.Equal(5.0, arc.Center.x, 6);
                Assert.Equal(2.0, arc.Radius, 6);
                Assert.Equal(Math.PI / 6, arc.StartAngle, 6);
                Assert.Equal(Math.PI / 2, arc.EndAngle, 6);
                vdPolyline polyline = (vdPolyline)figures[3];
                Assert.Equal(3, polyline.VertexList.Count);
                Assert.Equal(-1.0, polyline.VertexList[2].y, 6);
                vdText text = (vdText)figures[4];
                Assert.Equal("AB", text.TextString);
                Assert.Equal(1.0, text.Height, 6);
                Assert.Equal(3.0, text.InsertionPoint.y, 6);
                vdPolyline hatch = (vdPolyline)figures[5];
                Assert.Equal(VdConstPlineFlag.PlFlagCLOSE, hatch.Flag);
                Assert.Equal(4, hatch.VertexList.Count);
                Assert.Equal(VdConstFill.VdFillModePattern, hatch.HatchProperties.FillMode);
                // Assert.Same, not Equal: the hatch must refer to the pattern object in the opened
                // document's table, not to a separate copy.
                Assert.Same(opened.HatchPatterns.FindName("ANSI31"), hatch.HatchProperties.HatchPattern);
                Assert.Equal(0.3, hatch.HatchProperties.HatchScale, 6);
                Assert.Equal(Color.Red.ToArgb(), hatch.HatchProperties.FillColor.SystemColor.ToArgb());
                vdInsert insert = (vdInsert)figures[6];
                Assert.Equal(16.0, insert.InsertionPoint.x, 6);
                Assert.Equal(Math.PI / 2, insert.Rotation, 6);
                Assert.Equal("MARK", insert.Block.Name);
                // The same rule holds for the block: the insert must share the entry in
                // opened.Blocks rather than hold a block of its own.
                Assert.Same(opened.Blocks.FindName("MARK"), insert.Block);
                // The block's contents are read back as well: its single line still ends at y 1.
                Assert.Equal(1.0, ((vdLine)insert.Block.Entities[0]).EndPoint.y, 6);
            }
            finally
            {
                // This runs even when an assertion fails; the Exists check covers a SaveAs that
                // wrote nothing.
                if (File.Exists(file)) File.Delete(file);
            }
        }

        [Fact]
        public void Zoom_extents_centres_the_view_on_the_figures()
        {
            vdDocument doc = DocumentWithFigures();
            // The expected centre is the middle of the model box: ((0+23)/2, (-3+5)/2) = (11.5,
            // 1). The box is 8 high, so the test only asks for a view size of at least 8, leaving
            // room for any margin.
            doc.Model.ZoomExtents();
            Assert.Equal(11.5, doc.Model.ViewCenter.x, 3);
            Assert.Equal(1.0, doc.Model.ViewCenter.y, 3);
            Assert.True(doc.Model.ViewSize >= 8.0);
        }

        [Fact]
        public void Extents_after_inserting_a_figure_at_the_front_cover_all_figures()
        {
            vdDocument doc = DocumentWithFigures();
            // InsertAt(0) puts the circle ahead of all the others in the list. Centred at (5,1)
            // with radius 0.5, it spans x 4.5 to 5.5 and y 0.5 to 1.5, inside the box. GetExtents
            // must therefore still give (0,-3) to (23,5), counting the figures that now sit one
            // place later.
            doc.Model.Entities.InsertAt(0, new vdCircle(doc, new gPoint(5, 1, 0), 0.5));
            Box box = doc.Model.GetExtents();
            Assert.Equal(0.0, box.Min.x, 6);
            Assert.Equal(-3.0, box.Min.y, 6);
            Assert.Equal(23.0, box.Max.x, 6);
            Assert.Equal(5.0, box.Max.y, 6);
        }

        [Fact]
        public void Loading_a_pattern_file_adds_each_of_its_patterns()
        {
            vdDocument doc = NewDocument();
            // Each line starting with * opens a pattern named by the text before its comma. The
            // lines after it, up to the next *, are its pattern lines, so TESTA gets one and TESTB
            // gets two.
            string pat = "*TESTA, first\n0, 0,0, 0,2\n*TESTB, second\n45, 0,0, 0,1, 1,-0.5\n90, 0,0, 0,1\n";
            using (MemoryStream stream = new MemoryStream(System.Text.Encoding.ASCII.GetBytes(pat)))
                Assert.True(doc.HatchPatterns.Load(stream, false));
            // FindName's result is dereferenced directly here, while TESTB is first checked with
            // NotNull.
            Assert.Equal(1, doc.HatchPatterns.FindName("TESTA").PatternLines.Count);
            vdHatchPattern second = doc.HatchPatterns.FindName("TESTB");
            Assert.NotNull(second);
            Assert.Equal(2, second.PatternLines.Count);
            // The .pat angle is in degrees; a pattern line holds radians, as do the built-in patterns.
            Assert.Equal(Math.PI / 4, second.PatternLines[0].Angle, 6);
            doc.HatchPatterns.AddDefaults();
            Assert.Equal(Math.PI / 4, doc.HatchPatterns.FindName("ANSI31").PatternLines[0].Angle, 6);
        }

        [Fact]
        public void Gdi_render_draws_the_figures_on_the_background()
        {
            vdDocument doc = DocumentWithFigures();
            // The model box is the area handed to the renderer for the 200 by 100 bitmap.
            Box box = doc.Model.Entities.GetBoundingBox(true, true);
            using (Bitmap bmp = new Bitmap(200, 100))
            {
                using (Graphics g = Graphics.FromImage(bmp))
                    doc.Model.RenderToGraphics(g, box, bmp.Width, bmp.Height);
                // The bottom-middle pixel is taken as the background colour; every pixel that
                // differs from it counts as drawn.
                Color background = bmp.GetPixel(100, 99);
                int drawn = 0;
                for (int x = 0; x < bmp.Width; x++)
                    for (int y = 0; y < bmp.Height; y++)
                        if (bmp.GetPixel(x, y).ToArgb() != background.ToArgb())
                            drawn++;
                // More than 50 drawn pixels shows the figures reached the bitmap. Fewer than a
                // quarter, 200 × 100 / 4 = 5000, shows the background was not painted over.
                Assert.True(drawn > 50, "figure pixels: " + drawn);
                Assert.True(drawn < bmp.Width * bmp.Height / 4, "figure pixels: " + drawn);
            }
        }

        [Fact]
        public void Gdi_render_draws_an_auto_normal_fill_of_a_non_planar_outline()
        {
            vdDocument doc = NewDocument();
            // The third vertex sits at z 2 while the others are at z 0, so the four points don't
            // lie in one plane; the AutoNormal mode set below is the case under test.
            vdPolyline outline = new vdPolyline(doc, new gPoints(new gPoint[] { new gPoint(0, 0, 0), new gPoint(10, 0, 0), new gPoint(10, 10, 2), new gPoint(0, 10, 0) }));
            outline.Flag = VdConstPlineFlag.PlFlagCLOSE;
            outline.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
            outline.HatchProperties.HatchMode = MiviTro.Render.vdRender.HatchingMethod.AutoNormal;
            outline.HatchProperties.FillColor = new vdColor(Color.Red);
            doc.Model.Entities.AddItem(outline);
            Box box = doc.Model.Entities.GetBoundingBox(true, true);
            using (Bitmap bmp = new Bitmap(100, 100))
            {
                using (Graphics g = Graphics.FromImage(bmp))
                    doc.Model.RenderToGraphics(g, box, bmp.Width, bmp.Height);
                // The bitmap's centre lies inside the filled outline, so it must show exactly the
                // red fill colour.
                Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(50, 50).ToArgb());
            }
        }

        [Fact]
        public void Polar_array_over_a_full_turn_places_no_copy_on_the_original()
        {
            vdDocument doc = NewDocument();
            vdLine line = new vdLine(doc, new gPoint(5, 0, 0), new gPoint(6, 0, 0));
            doc.Model.Entities.AddItem(line);
            // Four items over a full turn of 2π are placed a quarter turn apart about the origin.
            // The original counts as one of them, so the model ends with 4 lines.
            Assert.True(doc.CommandAction.CmdArrayPolar(line, new gPoint(0, 0, 0), 4, 2 * Math.PI, "Yes"));
            Assert.Equal(4, doc.Model.Entities.Count);
            // The copies' start points, (0,5), (-5,0) and (0,-5), lie about 7.07, 10 and 7.07 from
            // the original's (5,0). A copy landing on the original would give 0 and fail.
            for (int i = 1; i < doc.Model.Entities.Count; i++)
                Assert.True(((vdLine)doc.Model.Entities[i]).StartPoint.Distance3D(line.StartPoint) > 1);
        }

        [Fact]
        public void Circle_tangent_to_a_line_a_circle_and_a_polyline_fails_cleanly()
        {
            vdDocument doc = NewDocument();
            vdLine line = new vdLine(doc, new gPoint(0, 0, 0), new gPoint(10, 0, 0));
            vdCircle circle = new vdCircle(doc, new gPoint(5, 5, 0), 1);
            vdPolyline polyline = new vdPolyline(doc, new gPoints(new gPoint[] { new gPoint(0, 10, 0), new gPoint(10, 10, 0) }));
            doc.Model.Entities.AddItem(line);
            doc.Model.Entities.AddItem(circle);
            doc.Model.Entities.AddItem(polyline);
            // For these three figures the command must return false and add nothing, so the model
            // still holds only the three figures placed above.
            Assert.False(doc.CommandAction.CmdCircle3Tan(line, circle, polyline));
            Assert.Equal(3, doc.Model.Entities.Count);
        }

        [Fact]
        public void Undo_and_redo_of_an_edit()
        {
            vdDocument doc = DocumentWithFigures();
            vdLine line = (vdLine)doc.Model.Entities[0];
            // Opening the group before the edit and closing it after makes the EndPoint change one
            // undo step: Undo restores x 10 and Redo brings back x 30.
            doc.UndoHistory.StoreUndoGroup(true, "EDIT");
            line.EndPoint = new gPoint(30, 5, 0);
            doc.UndoHistory.StoreUndoGroup(false, "EDIT");
            doc.UndoHistory.Undo();
            Assert.Equal(10.0, line.EndPoint.x, 6);
            doc.UndoHistory.Redo();
            Assert.Equal(30.0, line.EndPoint.x, 6);
        }

        // The tangent-tangent-tangent circle: three circles with a right-angle corner at the
        // first one's centre, and three lines of which the first two are parallel.
        [Fact]
        public void Tangent_circles_touch_the_three_picked_figures()
        {
            Apollonius.ApolloniusCircle[] picked =
            {
                new Apollonius.ApolloniusCircle(new gPoint(0, 0, 0), 1),
                new Apollonius.ApolloniusCircle(new gPoint(10, 0, 0), 1),
                new Apollonius.ApolloniusCircle(new gPoint(0, 10, 0), 1),
            };
            // Every circle CCC returns is checked against each of the three picked circles.
            var circles = Apollonius.CCC(picked[0], picked[1], picked[2]);
            Assert.True(circles.Count > 0);
            foreach (Apollonius.ApolloniusCircle c in circles)
                foreach (Apollonius.ApolloniusCircle p in picked)
                {
                    double d = c.Center.Distance2D(p.Center);
                    // A circle touching from outside has a centre distance equal to the sum of the
                    // radii; one touching from inside, the difference. Either counts, within 1e-6.
                    Assert.True(Math.Abs(d - (c.Radius + p.Radius)) < 1e-6 || Math.Abs(d - Math.Abs(c.Radius - p.Radius)) < 1e-6, "circle at " + c.Center + " r " + c.Radius);
                }

            var lines = new[]
            {
                new Apollonius.ApolloniusLine(new gPoint(0, 0, 0), new gPoint(10, 0, 0)),
                new Apollonius.ApolloniusLine(new gPoint(0, 10, 0), new gPoint(10, 10, 0)),
                new Apollonius.ApolloniusLine(new gPoint(0, 0, 0), new gPoint(0, 10, 0)),
            };
            // The lines y = 0 and y = 10 lie 10 apart, so any circle touching both has radius 5
            // and its centre on y = 5. Touching x = 0 as well puts the centre at (5,5) or (-5,5).
            circles = Apollonius.LLL(lines[0], lines[1], lines[2]);
            Assert.True(circles.Count > 0);
            foreach (Apollonius.ApolloniusCircle c in circles)
            {
                Assert.Equal(5.0, c.Radius, 6);
                foreach (Apollonius.ApolloniusLine l in lines)
                    Assert.Equal(5.0, c.Center.DistanceFromLine(l.StartPoint, l.EndPoint), 6);
            }
        }

        // Two 2:1 ellipses, the second moved by 0.5 along X and turned a quarter turn, cross at
        // four points that lie on both.
        [Fact]
        public void Ellipses_turned_a_quarter_turn_cross_at_four_points()
        {
            gPoints pts = null;
            // Each ellipse gets a centre, the values 2 and 1, and a turn of 0 or π/2. The count
            // comes back as the result and the points through the ref list, which starts null.
            int n = Globals.IntersectionEE2D(new gPoint(0, 0, 0), 2, 1, 0, new gPoint(0.5, 0, 0), 2, 1, Math.PI / 2, ref pts);
            Assert.Equal(4, n);
            foreach (gPoint p in pts)
            {
                // The first ellipse, long along X: x²/4 + y² = 1. The second, moved 0.5 and
                // turned: (x - 0.5)² + y²/4 = 1. Each returned point must satisfy both equations.
                Assert.Equal(1.0, p.x * p.x / 4 + p.y * p.y, 6);
                Assert.Equal(1.0, (p.x - 0.5) * (p.x - 0.5) + p.y * p.y / 4, 6);
            }
        }

        // The path runs 1 along X and then 10 up Y; measuring every 3 leaves 2 over, so the marks
        // start 1 in, at the corner, and then follow the upright side.
        [Fact]
        public void Measure_of_a_polyline_places_the_marks_on_its_segments()
        {
            gPoints path = new gPoints(new gPoint(0, 0, 0), new gPoint(1, 0, 0), new gPoint(1, 10, 0));
            // The path is 1 + 10 = 11 long; three whole steps of 3 take 9, which leaves the 2
            // named above.
            gPoints marks = path.Measure(3);
            Assert.Equal(6, marks.Count);
            double[] ys = { 0, 0, 3, 6, 9, 10 };
            // Index 0 is left unchecked. From index 1 every mark has x 1: first the corner (1,0),
            // then y 3, 6 and 9, then the end at y 10.
            for (int i = 1; i < marks.Count; i++)
            {
                Assert.Equal(1.0, marks[i].x, 6);
                Assert.Equal(ys[i], marks[i].y, 6);
            }
        }

        // A quarter turn about Y is a pitch of 90 degrees, with no roll or yaw.
        [Fact]
        public void Rotations_of_a_matrix_pitched_a_quarter_turn()
        {
            Matrix m = new Matrix();
            m.RotateYMatrix(Math.PI / 2);
            double xrot, yrot, zrot;
            // The matrix is split back into three angles about X, Y and Z, returned through the
            // out parameters.
            MatrixProperties.getRotationsRadians(m, out xrot, out yrot, out zrot);
            Assert.Equal(0.0, xrot, 6);
            Assert.Equal(Math.PI / 2, yrot, 6);
            Assert.Equal(0.0, zrot, 6);
        }

        [Fact]
        public void Undo_of_rotating_an_infinity_line_restores_its_direction()
        {
            vdDocument doc = NewDocument();
            vdInfinityLine xline = new vdInfinityLine(doc, vdInfinityLine.InfinityTypes.XLine, new gPoint(0, 0, 0), new Vector(1, 0, 0));
            doc.Model.Entities.AddItem(xline);
            Matrix rotation = new Matrix();
            rotation.RotateZMatrix(Math.PI / 2);
            doc.UndoHistory.StoreUndoGroup(true, "ROTATE");
            // The quarter turn about Z takes the direction (1,0,0) to (0,1,0). The assert before
            // Undo confirms the rotation happened, so the asserts after it show Undo reversing a
            // real change.
            xline.Transformby(rotation);
            doc.UndoHistory.StoreUndoGroup(false, "ROTATE");
            Assert.Equal(1.0, xline.Direction.y, 6);
            doc.UndoHistory.Undo();
            Assert.Equal(1.0, xline.Direction.x, 6);
            Assert.Equal(0.0, xline.Direction.y, 6);
        }

        [Fact]
        public void Script_import_with_a_line_lacking_its_argument_restores_the_open_flags()
        {
            vdDocument doc = NewDocument();
            string file = Path.Combine(Path.GetTempPath(), "mivitro_script_" + Guid.NewGuid().ToString("N") + ".txt");
            // The second script line gives the layer command no argument.
            File.WriteAllText(file, "line 0,0,0 10,0,0\r\nlayer\r\n");
            try
            {
                // An IndexOutOfRangeException from that short line is swallowed so the test can go
                // on. Whether or not the import throws, the open flags must be back to None
                // afterwards.
                try { doc.ImportWebScriptCommands(file, null); }
                catch (IndexOutOfRangeException) { }
                Assert.Equal(vdDocument.OpenFlagsEnum.None, doc.Openflags);
            }
            finally
            {
                File.Delete(file);
            }
        }

        [Fact]
        public void Inward_offset_of_a_rectangle_keeps_it_from_flipping()
        {
            vdDocument doc = NewDocument();
            vdRect rect = new vdRect(doc, new gPoint(0, 0, 0), 10, 6, 0);
            // A negative distance offsets inward: moving each side in by 1 turns the 10 by 6
            // rectangle into 8 by 4.
            vdRect inner = (vdRect)rect.getOffsetCurve(-1)[0];
            Assert.Equal(8.0, inner.Width, 6);
            Assert.Equal(4.0, inner.Height, 6);
            // An offset of four would cross the opposite long side, so no curve is left.
            Assert.Equal(0, rect.getOffsetCurve(-4).Count);
        }

        [Fact]
        public void Inward_offset_of_an_ellipse_past_its_minor_axis_leaves_no_curve()
        {
            vdDocument doc = NewDocument();
            vdEllipse ellipse = new vdEllipse(doc, new gPoint(0, 0, 0), 5, 2, 0, 0, 2 * Math.PI);
            // The offset of 3 goes past the 2 of the narrower direction, so the returned list must
            // be empty.
            Assert.Equal(0, ellipse.getOffsetCurve(-3).Count);
        }

        [Fact]
        public void Text_style_whose_mask_is_off_copies_into_another_drawing()
        {
            vdDocument source = NewDocument();
            vdTextstyle style = source.TextStyles.Add("MASKED");
            // Switching the mask on and then off leaves a style whose mask is off after having
            // been on. Its copy must keep the mask off and still carry a non-null mask colour.
            style.BackGroundMask = true;
            style.BackGroundMask = false;
            vdDocument target = NewDocument();
            // InsertCopyOf adds to target's table a copy of a style owned by the source document.
            vdTextstyle copy = target.TextStyles.InsertCopyOf(style);
            Assert.False(copy.BackGroundMask);
            Assert.NotNull(copy.BackGroundMaskColor);
        }

        [Fact]
        public void Proxy_figure_keeps_its_figures_when_saved_and_opened()
        {
            vdDocument doc = NewDocument();
            // The reader makes a proxy figure for a custom figure whose class is missing.
            vdFigure proxy = (vdFigure)doc.Activator.CreateInstance("vdProxyFigure");
            // The proxy is created by class name through the document's activator, then tied to
            // doc before a figure is added to it.
            proxy.SetUnRegisterDocument(doc);
            ((IvdProxyFigureExport)proxy).DrawEntities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(4, 2, 0)));
            doc.Model.Entities.AddItem(proxy);
            string file = Path.Combine(Path.GetTempPath(), "mivitro_proxy_" + Guid.NewGuid().ToString("N") + ".vdml");
            try
            {
                Assert.True(doc.SaveAs(file));
                vdDocument opened = NewDocument();
                Assert.True(opened.Open(file));
                // Assert.Single checks that the model holds exactly one figure and returns it.
                // That figure must expose the proxy interface.
                IvdProxyFigureExport read = Assert.IsAssignableFrom<IvdProxyFigureExport>(Assert.Single(opened.Model.Entities.Cast<vdFigure>()));
                // The proxy's one drawn figure must be the line, still ending at x 4.
                Assert.Equal(4.0, Assert.IsType<vdLine>(Assert.Single(read.DrawEntities.Cast<vdFigure>())).EndPoint.x, 6);
            }
            finally
            {
                if (File.Exists(file)) File.Delete(file);
            }
        }

        [Fact]
        public void Saved_line_type_keeps_the_name_of_a_text_style_not_in_the_drawing()
        {
            vdDocument doc = NewDocument();
            vdLineType lt = new vdLineType(doc, "GASLINE");
            MiviTro.Render.LineTypeSegment text = new MiviTro.Render.LineTypeSegment();
            // The text segment is read from a comma-separated definition and written back out; its
            // last two fields must survive the trip through ToString.
            text.FromString("TTF_TEXT,0,0,0,0,1,0,GAS,GASFONT");
            Assert.EndsWith(",GAS,GASFONT", text.ToString());
            // A plain segment of 1.0 goes first, so the text segment sits at index 1, where the
            // reopened line type is read.
            lt.Segments.AddItem(new MiviTro.Render.LineTypeSegment(1.0));
            lt.Segments.AddItem(text);
            doc.LineTypes.AddItem(lt);
            string file = Path.Combine(Path.GetTempPath(), "mivitro_job_" + Guid.NewGuid().ToString("N") + ".vdml");
            try
            {
                Assert.True(doc.SaveAs(file));
                vdDocument opened = NewDocument();
                Assert.True(opened.Open(file));
                // GASFONT is not a text style of the document, yet the reopened segment must still
                // carry that name.
                Assert.Equal("GASFONT", opened.LineTypes.FindName("GASLINE").Segments[1].ShapeStyleName);
            }
            finally
            {
                if (File.Exists(file)) File.Delete(file);
            }
        }

        [Fact]
        public void Array_made_from_an_array_keeps_its_items_when_it_grows()
        {
            string[] items = { "a", "b" };
            MiviTro.Generics.vdArray<string> array = new MiviTro.Generics.vdArray<string>(items);
            // The enumerator is started before the array grows.
            var walk = array.GetEnumerator();
            Assert.True(walk.MoveNext());
            array.AddItem("c");
            // The array passed in still holds only a and b, so growing must not write into it. The
            // running enumerator still reports a, and the array itself holds a, b and c.
            Assert.Equal(new[] { "a", "b" }, items);
            Assert.Equal("a", walk.Current);
            Assert.Equal(new[] { "a", "b", "c" }, array.ToArray());
        }

        [Fact]
        public void Volume_of_a_box_whose_depth_is_no_whole_number_of_steps()
        {
            vdDocument doc = NewDocument();
            vdPolyface box = new vdPolyface(doc);
            // The box is 2 by 2 by 1, so its volume is 4 whatever the slab step.
            box.CreateBox(new gPoint(0, 0, 0), 2, 2, 1, 0);
            double volume;
            // Depth 1 with step 0.3 gives the slabs 0.3, 0.3, 0.3 and 0.1.
            Assert.True(box.Volume(0.3, out volume));
            Assert.Equal(4.0, volume, 6);
        }

        [Fact]
        public void Material_mesh_maps_the_faces_of_a_later_batch_from_their_own_vertices()
        {
            vdPolyface mesh = new vdPolyface(new gPoints(new[] { new gPoint(0, 0, 0), new gPoint(1, 0, 0), new gPoint(0, 1, 0) }),
                new Int32Array(new[] { 1, 2, 3, 3, -1, 1, 2, 3, 3, -1 }));
            MiviTro.Render.vdGdiPenStyle pen = new MiviTro.Render.vdGdiPenStyle(Color.Red, 255);
            pen.MaterialBind = new MiviTro.Render.ImageBind();
            pen.MaterialMatrix = new Matrix();
            // fillnormal is not public, so it is reached through reflection with instance and
            // non-public binding flags.
            var fill = typeof(vdPolyface).GetMethod("fillnormal", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance);
            object[] first = { null, pen, 3, new gPoint(), 0, 1, null, null, null, null, null };
            // The two calls differ only at position 4: 0 for the first group, 5 for the second.
            object[] second = { null, pen, 3, new gPoint(), 5, 1, null, null, null, null, null };
            // Invoke copies ref and out values back into the argument arrays, which is how
            // position 9 of each array holds its result after the call.
            fill.Invoke(mesh, first);
            fill.Invoke(mesh, second);
            // Both faces use the same three vertices, so both batches get the same texture coordinates.
            Assert.Equal((double[])first[9], (double[])second[9]);
        }

        [Fact]
        public void Layer_filter_whose_line_weight_is_cleared_is_empty_again()
        {
            vdLayersFilterClass filter = new vdLayersFilterClass();
            filter.LineWeight = "25";
            // Clearing the line weight with an empty string must count as no filter, so the whole
            // filter reads as empty again.
            filter.LineWeight = "";
            Assert.True(filter.IsFilterEmpty());
        }
    }
}
