Imports Xunit
Imports CustomVDFObjects
Imports CustomVDFObjects.Plan
Imports CustomVDFObjects.Schematic
Imports MiviTro.Geometry
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Public Class FigureTests

    Private Shared Function NewDocument() As vdDocument
        Return New vdDocumentComponent().Document
    End Function

    ' Saves the document to a .vdml file and opens that file in a new document.
    Private Shared Function SaveAndReopen(doc As vdDocument) As vdDocument
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".vdml")
        Try
            Assert.True(doc.SaveAs(path))
            Dim back = NewDocument()
            Assert.True(back.Open(path))
            Return back
        Finally
            IO.File.Delete(path)
        End Try
    End Function

    ' A block holding one figure, added to the document's blocks.
    Private Shared Function AddBlock(doc As vdDocument, name As String, fig As vdFigure) As vdBlock
        Dim b As New vdBlock(doc, name)
        fig.SetUnRegisterDocument(doc)
        fig.setDocumentDefaults()
        b.Entities.AddItem(fig)
        b.Update()
        doc.Blocks.AddItem(b)
        Return b
    End Function

    ' A plan symbol (a LAMP block insert with its label) at x, on circuit C1, at a height in metres.
    Private Shared Function AddSymbol(doc As vdDocument, x As Double, height As Double) As GeneralSymbol
        If doc.Blocks.FindName("LAMP") Is Nothing Then AddBlock(doc, "LAMP", New vdCircle(doc, New gPoint(0, 0), 200))
        Dim ins As New vdInsert(doc, doc.Blocks.FindName("LAMP"), New gPoint(x, 0), 0, 1, 1, 1)
        Dim s As New GeneralSymbol(doc, ins, New vdMText(doc, "L", New gPoint(x, 0), 100), "C1", 1, height, False, "")
        doc.Model.Entities.AddItem(s)
        Return s
    End Function

    ' The chart command takes its corner from the user's point (typed here, as on the command line)
    ' and lays the log-log axes: one major line per decade, spread evenly over the chart.
    <Fact>
    Public Sub CmdLogarithmicScale_DrawsLogLogAxesAtThePickedPoint()
        Dim doc = NewDocument()
        Using host As New Form With {.Width = 600, .Height = 400}
            host.Show()
            ' The drawing control (not in this build) gives the document its graphics context.
            doc.GlobalRenderProperties.GraphicsContext = New MiviTro.Render.BitmapWrapper()
            doc.ActionControl = host
            doc.ActiveLayOut.EnsureControl(host)
            AddHandler doc.OnActionJobLoop, Sub(sender As Object, action As Object, ByRef cancel As Boolean)
                                                doc.SendCommandActionString("10,20")
                                            End Sub
            Assert.True(ActionLogarithmicScale.CmdLogarithmicScale(doc, 1, 0.01, 100, 10000, True))

            Dim chart = doc.ActionLayout.Entities.OfType(Of LogarithmicScale)().Single()
            Assert.Equal(10.0, chart.Origin.x, 6)
            Assert.Equal(20.0, chart.Origin.y, 6)

            Dim ents As New vdEntities
            ents.SetUnRegisterDocument(doc)
            chart.FillShapeEntities(ents)
            Dim major = ents.OfType(Of vdLine)().Where(Function(l) Math.Abs(l.PenWidth - 0.015) < 0.000001).ToList()
            ' 0.01 to 10000 is six decades (7 horizontal lines), 1 to 100 two decades (3 vertical lines).
            Dim rows = major.Where(Function(l) Math.Abs(l.StartPoint.y - l.EndPoint.y) < 0.000001).Select(Function(l) l.StartPoint.y).OrderBy(Function(y) y).ToList()
            Dim cols = major.Where(Function(l) Math.Abs(l.StartPoint.x - l.EndPoint.x) < 0.000001).Select(Function(l) l.StartPoint.x).OrderBy(Function(x) x).ToList()
            Assert.Equal(7, rows.Count)
            Assert.Equal(3, cols.Count)
            For k = 0 To 6
                Assert.Equal(chart.height * k / 6, rows(k), 6)
            Next
            For k = 0 To 2
                Assert.Equal(chart.width * k / 2, cols(k), 6)
            Next

            Dim back = SaveAndReopen(doc).Model.Entities.OfType(Of LogarithmicScale)().Single()
            Assert.Equal(10.0, back.Origin.x, 6)
            Assert.Equal(20.0, back.Origin.y, 6)
            Assert.Equal({chart.width, chart.height, 1.0, 100.0, 0.01, 10000.0}, {back.width, back.height, back.minX, back.maxX, back.minY, back.maxY})
            ' Disposed while its control lives: the finalizer would reach the closed form.
            doc.Dispose()
            GC.SuppressFinalize(doc)
        End Using
    End Sub

    ' A linear chart from zero (width 200 for 0 to 50, height 100 for 0 to 400) puts its minimum at
    ' the frame's corner and its maximum at the far corner, and reads a point back as its values.
    <Fact>
    Public Sub LinearChart_MapsItsRangeOntoItsFrameAndBack()
        Dim chart As New LogarithmicScale
        chart.SetUnRegisterDocument(NewDocument())
        chart.setDocumentDefaults()
        chart.NonLogScale = True
        chart.width = 200 : chart.height = 100
        chart.minX = 0 : chart.maxX = 50 : chart.minY = 0 : chart.maxY = 400

        Dim low = chart.GetGpointFromCurvePoint(0, 0, True)
        Dim high = chart.GetGpointFromCurvePoint(50, 400, True)
        Assert.Equal({0.0, 0.0, 200.0, 100.0}, {low.x, low.y, high.x, high.y})
        Dim back = chart.GetCurvePointFromGPoint(chart.GetGpointFromCurvePoint(20, 100))
        Assert.Equal(20.0, back.x, 6)
        Assert.Equal(100.0, back.y, 6)
    End Sub

    ' A linear chart whose grid steps are left at zero is drawn (one line each way) instead of
    ' hanging the program.
    <Fact>
    Public Sub LinearChart_WithZeroStepsIsDrawn()
        Dim doc = NewDocument()
        Dim chart As New LogarithmicScale
        chart.SetUnRegisterDocument(doc)
        chart.setDocumentDefaults()
        chart.NonLogScale = True
        chart.minX = 0 : chart.maxX = 10 : chart.minY = 0 : chart.maxY = 10
        chart.NonLogScalesStepX = 0 : chart.NonLogScalesStepY = 0

        Dim ents As New vdEntities
        ents.SetUnRegisterDocument(doc)
        Dim fill = System.Threading.Tasks.Task.Run(Sub() chart.FillShapeEntities(ents))
        Assert.True(fill.Wait(TimeSpan.FromSeconds(20)), "the gridlines never end")
        Assert.Equal(2, ents.OfType(Of vdLine)().Count())
    End Sub

    ' A wire drawn (in millimetres) from one plan symbol to another connects to both of them and
    ' measures its plan run in metres plus the drops from its height to each symbol's height.
    <Fact>
    Public Sub WireLine_ConnectsTheSymbolsAtItsEndsAndMeasuresInMetres()
        Dim doc = NewDocument()
        doc.InsUnits = vdDocument.InsUnitsEnum.Millimeters
        Dim arrowPts As New gPoints
        arrowPts.Add(New gPoint(0, 0)) : arrowPts.Add(New gPoint(-0.2, 0.1)) : arrowPts.Add(New gPoint(-0.2, -0.1))
        AddBlock(doc, BaseSymbol.ArrowBlockName, New vdPolyline(doc, arrowPts))

        Dim symbols = {AddSymbol(doc, 0, 1.2), AddSymbol(doc, 5000, 0.3)}

        Dim pts As New gPoints
        pts.Add(New gPoint(0, 0)) : pts.Add(New gPoint(0, 3000)) : pts.Add(New gPoint(5000, 3000)) : pts.Add(New gPoint(5000, 0))
        Dim wire As New WireLine(doc, New vdInsert(doc, doc.Blocks.FindName("LAMP"), New gPoint(5000, 0), 0, 1, 1, 1),
                                 New vdMText(doc, "", New gPoint(), 100), New vdPolyline(doc, pts), "C1",
                                 False, False, "", 0, 2.4, 0, WireLine.EnumWireDirection.Up, 0, WireLine.EnumWireDirection.Up)
        doc.Model.Entities.AddItem(wire)
        wire.SetStratEndSymbols()

        Assert.Same(symbols(0), wire.StartSymbol)
        Assert.Same(symbols(1), wire.EndSymbol)
        ' 11 m of run, 1.2 m down to the first symbol, 2.1 m down to the second.
        Assert.Equal(14.3, wire.Length, 6)

        Dim back = SaveAndReopen(doc)
        Dim wireBack = back.Model.Entities.OfType(Of WireLine)().Single()
        Assert.Equal(2, back.Model.Entities.OfType(Of GeneralSymbol)().Count(Function(s) TypeOf s IsNot WireLine))
        wireBack.SetStratEndSymbols()
        Assert.Equal(14.3, wireBack.Length, 6)
    End Sub

    ' A plan drawn in millimetres (a 40 m building, 3 m walls, 250 mm text) is read as millimetres.
    <Fact>
    Public Sub PlanUnitGuess_ReadsMillimetresFromTheDrawingsSize()
        Dim doc = NewDocument()
        For i = 0 To 11
            Dim l As New vdLine(doc, New gPoint(i * 3500, 0), New gPoint(i * 3500, 3000))
            doc.Model.Entities.AddItem(l)
        Next
        For i = 0 To 3
            doc.Model.Entities.AddItem(New vdText(doc, "Room " & i, New gPoint(i * 10000, 5000), 250))
        Next

        Dim r = PlanUnitGuess.Guess(doc)
        Assert.Equal(vdDocument.InsUnitsEnum.Millimeters, r.Units)
        Assert.Contains("lines", r.Evidence)
    End Sub

    ' The schematic legend hangs from the top centre of its block and draws the block.
    <Fact>
    Public Sub LegendSpage_HangsFromTheTopCentreOfItsBlock()
        Dim doc = NewDocument()
        AddBlock(doc, "LEGEND", New vdRect(doc, New gPoint(0, 0), 10, 4, 0))
        Dim ins As New vdInsert(doc, doc.Blocks.FindName("LEGEND"), New gPoint(2, 1), 0, 1, 1, 1)
        ins.Update()

        Dim legend As New LegendSpage(doc, ins)
        Assert.Equal(7.0, legend.Origin.x, 6)
        Assert.Equal(5.0, legend.Origin.y, 6)

        Dim ents As New vdEntities
        ents.SetUnRegisterDocument(doc)
        legend.FillShapeEntities(ents)
        Assert.Contains(ins, ents.Cast(Of Object)())

        doc.Model.Entities.AddItem(legend)
        Dim back = SaveAndReopen(doc).Model.Entities.OfType(Of LegendSpage)().Single()
        Assert.Equal(7.0, back.Origin.x, 6)
        Assert.Equal(5.0, back.Origin.y, 6)
        Dim backEnts As New vdEntities
        back.FillShapeEntities(backEnts)
        Assert.Equal("LEGEND", backEnts.OfType(Of vdInsert)().Single().Block.Name)
    End Sub

    ' The symbols and wires of one board join one container group, kept (with its dirty flag) in the saved drawing;
    ' a second container of the same name reuses the group.
    <Fact>
    Public Sub SymbolContainer_GroupsTheBoardsSymbolsAndIsSaved()
        Dim doc = NewDocument()
        Dim container As New SymbolContainer(doc, "DB1")
        container.Group.Add(AddSymbol(doc, 0, 1.2))
        container.Group.Add(AddSymbol(doc, 3000, 1.2))
        Assert.Same(container.Group, New SymbolContainer(doc, "DB1").Group)

        Dim back = SaveAndReopen(doc).Groups.FindName("DB1")
        Assert.Equal({0.0, 3000.0}, back.Cast(Of GeneralSymbol)().Select(Function(s) s.Insert.InsertionPoint.x))
        Assert.Equal("True", CStr(back.XProperties.FindName(SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString()).PropValue))
    End Sub

    ' A rectangular viewport 10 x 4 centred at (20,30) showing its page at half scale around (100,50)
    ' shows the page area 20 x 8 around that point, before and after the drawing is saved.
    <Fact>
    Public Sub PlanViewport_ShowsThePageAreaAroundItsSourceAtItsScale()
        Dim doc = NewDocument()
        Dim vp As New PlanViewport(doc)
        vp.Shape = PlanViewport.ShapeRectangle
        CType(vp, vdShape).Origin = New gPoint(20, 30, 0)
        vp.VerticesText = PlanViewport.VerticesToText({New gPoint(-5, -2), New gPoint(5, -2), New gPoint(5, 2), New gPoint(-5, 2)})
        vp.SourceX = 100 : vp.SourceY = 50 : vp.ViewScale = 0.5
        doc.Model.Entities.AddItem(vp)

        Dim check = Sub(v As PlanViewport)
                        Dim outline = v.OutlinePoints()
                        Assert.Equal(15.0, outline.Min(Function(p) p.x), 6)
                        Assert.Equal(32.0, outline.Max(Function(p) p.y), 6)
                        Dim area = v.SourceArea()
                        Assert.Equal({90.0, 46.0, 110.0, 54.0}, {area.Min.x, area.Min.y, area.Max.x, area.Max.y}.Select(Function(d) Math.Round(d, 6)))
                    End Sub
        check(vp)
        check(SaveAndReopen(doc).Model.Entities.OfType(Of PlanViewport)().Single())
    End Sub

    ' Cleaning a drawing finds the earlier of two identical figures (not the one that differs by its colour);
    ' once it is deleted the saved drawing holds no duplicates.
    <Fact>
    Public Sub PlanCleanup_FindsTheEarlierOfIdenticalFigures()
        Dim doc = NewDocument()
        Dim first As New vdLine(doc, New gPoint(0, 0), New gPoint(10, 0))
        Dim other As New vdLine(doc, New gPoint(0, 0), New gPoint(10, 0))
        other.PenColor = New vdColor(Drawing.Color.Red)
        For Each f In {first, other, New vdLine(doc, New gPoint(0, 0), New gPoint(10, 0))}
            doc.Model.Entities.AddItem(f)
        Next

        Dim dups = PlanCleanup.FindDuplicates(doc.Model.Entities)
        Assert.Same(first, dups.Single())
        first.Deleted = True

        Dim back = SaveAndReopen(doc)
        Assert.Equal(2, back.Model.Entities.Cast(Of vdFigure)().Count(Function(f) Not f.Deleted))
        Assert.Empty(PlanCleanup.FindDuplicates(back.Model.Entities))
    End Sub

    ' Changing a plan from metres to millimetres scales the ticked kinds by 1000 about their own places:
    ' a symbol, a block and a text, while an unticked wall line keeps its size.
    <Fact>
    Public Sub PlanUnitRelabel_ScalesTheTickedKindsInPlace()
        Dim doc = NewDocument()
        Dim sym = AddSymbol(doc, 2, 1.2)
        AddBlock(doc, "DESK", New vdRect(doc, New gPoint(0, 0), 1, 0.5, 0))
        Dim desk As New vdInsert(doc, doc.Blocks.FindName("DESK"), New gPoint(4, 1), 0, 1, 1, 1)
        Dim txt As New vdText(doc, "Room", New gPoint(6, 2), 0.25)
        Dim wall As New vdMultiline(doc)
        wall.VertexList = New Vertexes({New Vertex(New gPoint(0, 0)), New Vertex(New gPoint(10, 0))})
        For Each f As vdFigure In {desk, txt, wall}
            doc.Model.Entities.AddItem(f)
        Next
        Dim wallScale = wall.ScaleFactor
        Dim counts = PlanUnitRelabel.CountKinds(doc)
        Assert.Equal({PlanUnitRelabel.SizedKind.Symbols, PlanUnitRelabel.SizedKind.Blocks, PlanUnitRelabel.SizedKind.Texts, PlanUnitRelabel.SizedKind.WallWidths}, counts.Keys.ToArray())

        Dim ticked = {PlanUnitRelabel.SizedKind.Symbols, PlanUnitRelabel.SizedKind.Blocks, PlanUnitRelabel.SizedKind.Texts}
        For Each f As vdFigure In doc.Model.Entities.Cast(Of vdFigure)().ToList()
            Dim k = PlanUnitRelabel.KindOf(f)
            If ticked.Contains(CType(k, PlanUnitRelabel.SizedKind)) Then PlanUnitRelabel.Resize(f, CType(k, PlanUnitRelabel.SizedKind), 1000, True)
        Next

        Dim check = Sub(d As vdDocument)
                        Dim s = d.Model.Entities.OfType(Of GeneralSymbol)().Single()
                        Assert.Equal(2.0, s.Insert.InsertionPoint.x, 6)
                        Assert.Equal(1000.0, s.Insert.Xscale, 6)
                        Dim i = d.Model.Entities.OfType(Of vdInsert)().Single()
                        Assert.Equal({4.0, 1.0, 1000.0}, {i.InsertionPoint.x, i.InsertionPoint.y, i.Xscale})
                        Dim t = d.Model.Entities.OfType(Of vdText)().Single()
                        Assert.Equal({6.0, 2.0, 250.0}, {t.InsertionPoint.x, t.InsertionPoint.y, t.Height}.Select(Function(v) Math.Round(v, 6)))
                        Assert.Equal(wallScale, d.Model.Entities.OfType(Of vdMultiline)().Single().ScaleFactor, 6)
                    End Sub
        check(doc)
        check(SaveAndReopen(doc))
    End Sub

    ' A schematic snapshot placed at (100,50) at scale 2 draws its content there, twice the size,
    ' and keeps its content, kind and source through a save.
    <Fact>
    Public Sub SchematicContentFigure_DrawsItsContentScaledAtItsOrigin()
        Dim doc = NewDocument()
        Dim en As New vdEntities
        en.SetUnRegisterDocument(doc)
        en.AddItem(New vdLine(doc, New gPoint(0, 0), New gPoint(4, -2)))
        en.AddItem(New vdText(doc, "Q1", New gPoint(1, -1), 0.5))
        Dim schcn As New SchematicContentFigure(doc)
        schcn.Kind = SchematicContentFigure.KindSchedule
        schcn.Source = "DB1"
        schcn.Content = en
        schcn.Scales = New Vector(2, 2, 1)
        schcn.Origin = New gPoint(100, 50)
        schcn.Update()
        doc.Model.Entities.AddItem(schcn)

        Dim check = Sub(c As SchematicContentFigure)
                        Assert.Equal({SchematicContentFigure.KindSchedule, "DB1"}, {c.Kind, c.Source})
                        Assert.Equal(2, c.Content.Count)
                        Dim line = c.Content.OfType(Of vdLine)().Single()
                        Assert.Equal(4.0, line.EndPoint.x, 6)
                        Dim bb = c.BoundingBox
                        Assert.Equal({100.0, 46.0, 108.0, 50.0}, {bb.Min.x, bb.Min.y, bb.Max.x, bb.Max.y}.Select(Function(d) Math.Round(d, 6)))
                    End Sub
        check(schcn)
        check(SaveAndReopen(doc).Model.Entities.OfType(Of SchematicContentFigure)().Single())
    End Sub

End Class
