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
        End Using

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
    End Sub

    ' A wire drawn (in millimetres) from one plan symbol to another connects to both of them and
    ' measures its plan run in metres plus the drops from its height to each symbol's height.
    <Fact>
    Public Sub WireLine_ConnectsTheSymbolsAtItsEndsAndMeasuresInMetres()
        Dim doc = NewDocument()
        doc.InsUnits = vdDocument.InsUnitsEnum.Millimeters
        AddBlock(doc, "LAMP", New vdCircle(doc, New gPoint(0, 0), 200))
        Dim arrowPts As New gPoints
        arrowPts.Add(New gPoint(0, 0)) : arrowPts.Add(New gPoint(-0.2, 0.1)) : arrowPts.Add(New gPoint(-0.2, -0.1))
        AddBlock(doc, BaseSymbol.ArrowBlockName, New vdPolyline(doc, arrowPts))

        Dim symbols As New List(Of GeneralSymbol)
        For Each at In {(0.0, 1.2), (5000.0, 0.3)}
            Dim ins As New vdInsert(doc, doc.Blocks.FindName("LAMP"), New gPoint(at.Item1, 0), 0, 1, 1, 1)
            Dim s As New GeneralSymbol(doc, ins, New vdMText(doc, "L", New gPoint(at.Item1, 0), 100), "C1", 1, at.Item2, False, "")
            doc.Model.Entities.AddItem(s)
            symbols.Add(s)
        Next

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
    End Sub

End Class
