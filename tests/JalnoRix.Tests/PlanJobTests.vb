Imports System.IO
Imports System.Reflection
Imports JalnoRix
Imports ElectricalOMCommon
Imports CustomVDFObjects.Plan
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports Xunit

''' <summary>The plan's other jobs, run from its buttons as the user runs them.</summary>
Partial Public Class PlanTests

    ' A control of a shown window, by its designer name.
    Private Shared Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    ' The symbols summary lists each symbol once with how many stand on each page, and in total;
    ' its report gives the totals as a PDF for the report viewer.
    <Fact>
    Public Sub SymbolsSummaryCountsTheSymbolsPerPage()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    Dim viewer As New TestReportViewer
                    Dim main As New TestMain
                    Dim p = NewPlan(host, main:=main, viewer:=viewer)
                    ProjectKnown(main)
                    AddSymbol(p.ActiveDoc, "Lamp", 0)
                    AddSymbol(p.ActiveDoc, "Lamp", 2)
                    AddSymbol(p.ActiveDoc, "Socket", 4)
                    Dim rows As New Dictionary(Of String, Object)
                    Dim report As String = Nothing
                    Answering(Of SymbolsSummary)(
                        Sub() Item(Of ToolStripButton)(p, "ToolStripButtonSymbolsSummary").PerformClick(),
                        Sub(f)
                            Dim grid As Object = f.Controls.Find("DataGridView1", True).Single()
                            For Each n As Object In grid.Nodes
                                rows(CStr(n.Cells(0).Value)) = n.Cells(1).Value
                            Next
                            report = ShownReport(Sub() CType(f.Controls.Find("ToolStrip1", True).Single(), ToolStrip).Items("ToolStripButton3").PerformClick())
                            f.Close()
                        End Sub)
                    Assert.Equal(2, CInt(rows("Lamp")))
                    Assert.Equal(1, CInt(rows("Socket")))
                    Dim words = PdfWords(report)
                    Assert.Equal("2", words(words.IndexOf("Lamp") + 1))
                    Assert.Equal("1", words(words.IndexOf("Socket") + 1))
                End Using
            End Sub)
    End Sub

    ' The project's details the reports' headings read, and the licensee's name as a passed licence
    ' check leaves it for their footer.
    Private Shared Sub ProjectKnown(main As TestMain)
        ElectricalOMCommon.Functions._GlobalData.ProjectsData(main) = New ProjectData(ElectricalOMCommon.Functions._GlobalData)
        ElectricalOMCommon.Functions.stateVars("LisenceClient") = "Test licensee"
    End Sub

    ' The report file the action shows in the report viewer.
    Private Shared Function ShownReport(action As Action) As String
        Dim shown As String = Nothing
        Answering(Of TestReportViewer)(action,
                                       Sub(f)
                                           shown = f.reportFile
                                           f.Close()
                                       End Sub)
        Return shown
    End Function

    ' The words of a PDF, in reading order; the file is removed.
    Private Shared Function PdfWords(file As String) As List(Of String)
        Dim words As New List(Of String)
        Using pdf As New DevExpress.Pdf.PdfDocumentProcessor
            pdf.LoadDocument(file)
            Dim w = pdf.NextWord()
            While w IsNot Nothing
                words.Add(w.Text)
                w = pdf.NextWord()
            End While
        End Using
        IO.File.Delete(file)
        Return words
    End Function

    ' With drafting on, its settings give the angle step the cursor tracks lines by.
    <Fact>
    Public Sub DraftingSettingsSetTheTrackingAngle()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    Dim p = NewPlan(host)
                    Item(Of ToolStripButton)(p, "DraftingModelButton").PerformClick()
                    Assert.True(p.ActiveDoc.PolarTrack)
                    Answering(Of DraftingSettings)(
                        Sub() Item(Of ToolStripButton)(p, "DraftingModelSettingsButton").PerformClick(),
                        Sub(f)
                            Find(Of NumericUpDown)(f, "NumericUpDown1").Value = 15
                            Find(Of Button)(f, "OK_Button").PerformClick()
                        End Sub)
                    Assert.Equal(15.0, MiviTro.Geometry.Globals.RadiansToDegrees(p.ActiveDoc.PolarTrackAngle), 6)
                End Using
            End Sub)
    End Sub

    ' Choosing a page in the layers tree shows that page and hides (freezes) the other floor page.
    <Fact>
    Public Sub ChoosingAPageShowsItAndHidesTheOther()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    Dim p = NewPlan(host)
                    Dim first As vdLayer = p.ActiveDoc.ActiveLayer
                    Dim basement As vdLayer = p.LayersTree1.AddFloorLayer(New vdColor(Color.Gray), "Basement")
                    p.LayersTree1.RebuildTree()
                    Dim tree = p.LayersTree1.TreeView1
                    Dim nodes = tree.Nodes.Cast(Of TreeNode)().ToList()
                    tree.SelectedNode = nodes.Single(Function(n) n.Tag Is basement)
                    Assert.Same(basement, p.ActiveDoc.ActiveLayer)
                    Assert.False(basement.Frozen)
                    Assert.True(first.Frozen)
                    tree.SelectedNode = nodes.Single(Function(n) n.Tag Is first)
                    Assert.False(first.Frozen)
                    Assert.True(basement.Frozen)
                End Using
            End Sub)
    End Sub

    ' Export writes the plan to a drawing file of plain figures: each symbol comes out as an insert
    ' of its block and its label, which the DXF reader reads back.
    <Fact>
    Public Sub ExportWritesThePlanAsPlainFiguresToDxf()
        Ui.Run(
            Sub()
                Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dxf")
                Try
                    Using host As New Form With {.Width = 1100, .Height = 750}
                        Dim p = NewPlan(host)
                        AddSymbol(p.ActiveDoc, "Lamp", 0)
                        AddSymbol(p.ActiveDoc, "Lamp", 3)
                        Answering(Of Form)(
                            Sub() Item(Of ToolStripButton)(p, "ToolStripButtonExport").PerformClick(),
                            Sub(f) ChooseFile(f, file))
                    End Using
                    Dim read As New MiviTro.Professional.Components.vdDocumentComponent
                    Assert.True(read.Document.Open(file))
                    Dim inserts = read.Document.Model.Entities.OfType(Of vdInsert)().ToList()
                    Assert.Equal(2, inserts.Count)
                    Assert.All(inserts, Sub(i) Assert.Equal("Lamp", i.Block.Name))
                    Assert.Equal(2, read.Document.Model.Entities.OfType(Of vdMText)().Count())
                Finally
                    IO.File.Delete(file)
                End Try
            End Sub)
    End Sub

    ' A drawing file dropped on the plan comes in as an xref; the units dialog keeps its size, and
    ' the xref scale window then scales it so that two picked points lie the given distance apart.
    <Fact>
    Public Sub DroppedDxfComesInAsAnXrefAndScalesToAKnownDistance()
        Ui.Run(
            Sub()
                Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dxf")
                Try
                    Dim drawing As New MiviTro.Professional.Components.vdDocumentComponent
                    Dim wall As New vdLine(drawing.Document, New gPoint(0, 0), New gPoint(250, 0))
                    drawing.Document.Model.Entities.AddItem(wall)
                    Assert.True(New talveRia.vdDXFSAVE().SaveDXF(drawing.Document, file))
                    Using host As New Form With {.Width = 1100, .Height = 750}
                        Dim p = NewPlan(host)
                        Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {file}), 0, 10, 10, DragDropEffects.Copy, DragDropEffects.Copy)
                        Answering(Of Form)(
                            Sub() GetType(PlanDesign).GetMethod("vdfBaseControl_DragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(p, {p.BaseControl, drop}),
                            Sub(f) AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "Keep" OrElse b.Text = "OK").PerformClick())
                        Dim xref = p.ActiveDoc.Model.Entities.OfType(Of vdInsert)().Single(Function(i) i.Block.Name.StartsWith("DXF_BLOCK_"))
                        Assert.Equal(1.0, xref.Xscale)
                        Assert.Equal(250.0, xref.BoundingBox.Width, 3)

                        ' The user selects the xref, opens the scale window, gives 5 and picks the
                        ' wall's two ends.
                        p._DrawingCommands.GetGripSelection(True).AddItem(xref, True, MiviTro.Professional.vdCollections.vdSelection.AddItemCheck.Nochecking)
                        Item(Of ToolStripButton)(p, "ToolStripButtonXrefScale").PerformClick()
                        Dim window = Application.OpenForms.OfType(Of ScaleXRef)().Single()
                        Find(Of NumericUpDown)(window, "NumericUpDownScaleDistance").Value = 5
                        Dim picks As New Queue(Of String)({"0,0", "250,0"})
                        AddHandler p.ActiveDoc.OnActionJobLoop, Sub(sender As Object, action As Object, ByRef cancel As Boolean)
                                                                    If picks.Count > 0 Then p.ActiveDoc.SendCommandActionString(picks.Dequeue())
                                                                End Sub
                        Answering(Of Form)(Sub() Find(Of Button)(window, "OK_Button").PerformClick(), Sub(f) Return)
                        Assert.Equal(0.02, xref.Xscale, 6)
                        Assert.Equal(0.02, xref.Yscale, 6)
                        Assert.Equal(5.0, xref.BoundingBox.Width, 3)
                    End Using
                Finally
                    IO.File.Delete(file)
                End Try
            End Sub)
    End Sub

    ' A drawing stamped in millimetres, dropped on a plan in metres, is scaled to metres when the
    ' units dialog's "Scale xref" is chosen.
    <Fact>
    Public Sub XrefInMillimetresScalesToTheMetrePlan()
        Ui.Run(
            Sub()
                Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dxf")
                Try
                    Dim drawing As New MiviTro.Professional.Components.vdDocumentComponent
                    drawing.Document.InsUnits = vdDocument.InsUnitsEnum.Millimeters
                    drawing.Document.Model.Entities.AddItem(New vdLine(drawing.Document, New gPoint(0, 0), New gPoint(4000, 0)))
                    Assert.True(New talveRia.vdDXFSAVE().SaveDXF(drawing.Document, file))
                    Using host As New Form With {.Width = 1100, .Height = 750}
                        Dim p = NewPlan(host)
                        Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {file}), 0, 10, 10, DragDropEffects.Copy, DragDropEffects.Copy)
                        Answering(Of Form)(
                            Sub() GetType(PlanDesign).GetMethod("vdfBaseControl_DragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(p, {p.BaseControl, drop}),
                            Sub(f) AllControls(f).OfType(Of Button)().First(Function(b) b.Text.StartsWith("Scale xref")).PerformClick())
                        Dim xref = p.ActiveDoc.Model.Entities.OfType(Of vdInsert)().Single(Function(i) i.Block.Name.StartsWith("DXF_BLOCK_"))
                        Assert.Equal(0.001, xref.Xscale, 9)
                        Assert.Equal(4.0, xref.BoundingBox.Width, 3)
                    End Using
                Finally
                    IO.File.Delete(file)
                End Try
            End Sub)
    End Sub

    ' A polyline of the given points, as the wiring command takes one.
    Private Shared Function Run(doc As vdDocument, ParamArray xy As Double()) As vdPolyline
        Dim pts As New gPoints
        For i = 0 To xy.Length - 1 Step 2
            pts.Add(New gPoint(xy(i), xy(i + 1)))
        Next
        Return New vdPolyline(doc, pts)
    End Function

    ' Wires drawn for a circuit join its group; the groups tab lists the group with its wires'
    ' length, and applying the measurements hands that length to the circuit's editor to save.
    <Fact>
    Public Sub AppliedMeasurementsGiveTheCircuitItsWiresLength()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    ' The main program loads the cable catalogue at start; a new circuit names cable 0.
                    If Not Electrical2OMeditionFunctions.cables.ContainsKey(0) Then
                        Electrical2OMeditionFunctions.cables(0) = New Hashtable From {{"short_description", "2C+E 2.5mm²"}, {"code", "TWINPVC70/M/Cu"}}
                    End If
                    Dim board As New db With {.Name = "DB_1", .Text = "DB1"}
                    Dim lights As New element With {.Name = "ELEMENT_1", .Text = "Lights"}
                    board.Nodes.Add(lights)
                    ' The project has a supply (the plan only asks that it has one), the board, and
                    ' the circuit selected in its tree.
                    Dim main As New TestMain With {.ActiveSupply = New Object, .SelectedTreeNode = lights}
                    main.MultiThreadDbs.Add(board)
                    Dim p = NewPlan(host, main:=main)
                    AddSymbol(p.ActiveDoc, "Lamp", 50)

                    ' The circuit chosen in the project tree is linked (the panel's Link button),
                    ' then two runs are wired; each tells that its wire line was made.
                    Click(Find(Of Button)(p.scir, "ButtonLink"))
                    Dim said = Answering(Of Form)(
                        Sub()
                            p.DrawWiring(Run(p.ActiveDoc, 0, 0, 4, 0, 4, 3))
                            p.DrawWiring(Run(p.ActiveDoc, 10, 0, 15.5, 0))
                        End Sub, Sub(f) Return)
                    Assert.Equal(2, said.Count)

                    Item(Of ToolStripButton)(p, "ToolStripButtonRefreshGroups").PerformClick()
                    Dim row = Item(Of DataGridView)(p, "DataGridViewGroups").Rows.Cast(Of DataGridViewRow)().Single()
                    Assert.Equal("ELEMENT_1", row.Cells(0).Value)
                    Assert.Equal(12.5, CDbl(row.Cells(2).Value), 6)

                    Item(Of ToolStripButton)(p, "ToolStripButtonAllApply").PerformClick()
                    Dim saved = main.FinalCircuitEditorForGrid.Saved.Single()
                    Assert.Same(lights, saved.Item1)
                    Assert.Equal("12.5", saved.Item2)
                    Assert.True(saved.Item3)
                    Assert.False(main.FinalCircuitEditorForGrid.FromCableChange)
                    Assert.Empty(main.DBCircuitEditor1.Saved)
                    Assert.Equal(0, main.OpenUndo)
                    Assert.Equal(0, main.__schematics_control._ptr_root.Held)
                    Assert.True(main.Calculated > 0)
                End Using
            End Sub)
    End Sub

    ' Print makes a PDF of the chosen page on its paper size and shows it in the report viewer; the
    ' page's frame (Insert / Update frame, at the point the user picks) gives the page's print window
    ' and prints its title block with the project's details.
    <Fact>
    Public Sub PrintMakesAPdfOfThePageForTheReportViewer()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    Dim viewer As New TestReportViewer
                    Dim main As New TestMain
                    Dim p = NewPlan(host, main:=main, viewer:=viewer)
                    ProjectKnown(main)
                    AddSymbol(p.ActiveDoc, "Lamp", 0)
                    Dim tree = p.LayersTree1.TreeView1
                    tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().First(Function(n) n.Tag Is p.ActiveDoc.ActiveLayer)
                    AddHandler p.ActiveDoc.OnActionJobLoop, Sub(sender As Object, action As Object, ByRef cancel As Boolean)
                                                                p.ActiveDoc.SendCommandActionString("30,0")
                                                            End Sub
                    Click(Find(Of Button)(p, "ButtonInsertFrame"))
                    ' A4 landscape at 1:100 in metres (its margin's corner points give the box), the page's right edge
                    ' 1.2 m right of the picked point.
                    Dim frame = p.LayersTree1.FindFrameInsert(p.ActiveDoc.ActiveLayer)
                    Assert.Equal(29.7, frame.BoundingBox.Width, 1)
                    Assert.Equal(21.0, frame.BoundingBox.Height, 1)
                    Assert.Equal(31.2, frame.BoundingBox.Max.x, 1)
                    Dim shown = ShownReport(Sub() Item(Of ToolStripButton)(p, "ToolStripButtonPrint").PerformClick())
                    Assert.NotNull(shown)
                    Assert.True(viewer._actualSize)
                    Assert.Equal(".pdf", Path.GetExtension(shown))
                    Assert.StartsWith("%PDF", IO.File.ReadAllText(shown).Substring(0, 4))
                    Using pdftotext = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & shown & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        Dim text = pdftotext.StandardOutput.ReadToEnd()
                        Assert.Contains("Project title...", text)
                        Assert.Contains("Client...", text)
                        Assert.Contains(Date.Today.ToShortDateString(), text)
                    End Using
                    IO.File.Delete(shown)
                End Using
            End Sub)
    End Sub

    ' The list of materials totals each item code over the plan's symbols (a code's quantity once
    ' a symbol), as a PDF for the report viewer.
    <Fact>
    Public Sub MaterialsReportTotalsTheItemCodes()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    Dim viewer As New TestReportViewer
                    Dim main As New TestMain
                    Dim p = NewPlan(host, main:=main, viewer:=viewer)
                    ProjectKnown(main)
                    For Each x In {0, 2, 4}
                        AddSymbol(p.ActiveDoc, "Lamp", x).ItemCodes = New MiviTro.Professional.vdCollections.StringArray({"BOX^2"})
                    Next
                    Dim words = PdfWords(ShownReport(Sub() Item(Of ToolStripButton)(p, "ToolStripButtonItemsReport").PerformClick()))
                    Assert.Contains("BOX", words)
                    Assert.Equal("6", words(words.IndexOf("BOX") + 1))
                End Using
            End Sub)
    End Sub

    ' A renamed electrical page keeps the labels its name was made with: its floor's, then its own.
    <Fact>
    Public Sub RenamedElectricalPageKeepsItsLabels()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    Dim p = NewPlan(host)
                    Dim page As vdLayer = p.LayersTree1.AddElectricalLayer(p.ActiveDoc.ActiveLayer.Name, New vdColor(Color.Red))
                    Dim made = page.Name
                    p.LayersTree1.RebuildTree()
                    Dim node = p.LayersTree1.TreeView1.Nodes.Find(made, True).Single()
                    p.LayersTree1.SetLayerName(node, "Lights")
                    Assert.Equal(made.Replace(".Electrical", ".Lights"), page.Name)
                End Using
            End Sub)
    End Sub

    Private Shared Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each d In AllControls(c)
                Yield d
            Next
        Next
    End Function

    ' Applying points hands the circuit the group's conduit length only; its length stays as the
    ' circuit's editor loaded it.
    <Fact>
    Public Sub ApplyingPointsLeavesTheCircuitsLength()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    If Not Electrical2OMeditionFunctions.cables.ContainsKey(0) Then
                        Electrical2OMeditionFunctions.cables(0) = New Hashtable From {{"short_description", "2C+E 2.5mm²"}, {"code", "TWINPVC70/M/Cu"}}
                    End If
                    Dim board As New db With {.Name = "DB_1", .Text = "DB1"}
                    Dim lights As New element With {.Name = "ELEMENT_1", .Text = "Lights"}
                    board.Nodes.Add(lights)
                    Dim main As New TestMain With {.ActiveSupply = New Object, .SelectedTreeNode = lights}
                    main.MultiThreadDbs.Add(board)
                    Dim p = NewPlan(host, main:=main)
                    AddSymbol(p.ActiveDoc, "Lamp", 50)
                    Click(Find(Of Button)(p.scir, "ButtonLink"))
                    Answering(Of Form)(Sub() p.DrawWiring(Run(p.ActiveDoc, 0, 0, 4, 0)), Sub(f) Return)
                    p.ActiveDoc.Groups.FindName("ELEMENT_1").XProperties("ConduitLength") = 3.0
                    Item(Of ToolStripButton)(p, "ToolStripButtonRefreshGroups").PerformClick()
                    Item(Of DataGridView)(p, "DataGridViewGroups").Rows(0).Selected = True
                    Item(Of ToolStripButton)(p, "ToolStripButtonApplyPoints").PerformClick()
                    Assert.Equal("", main.FinalCircuitEditorForGrid.Saved.Single().Item2)
                    Assert.Equal(3D, main.FinalCircuitEditorForGrid.NumericUpDown1.Value)
                End Using
            End Sub)
    End Sub

    ' Show text set to No on a space whose label was deleted gives it a new label, hidden.
    <Fact>
    Public Sub HidingTheTextOfASpaceWhoseLabelWasDeleted()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    Dim p = NewPlan(host)
                    AddSpace(p.ActiveDoc, "Kitchen", 0, p.ActiveDoc.ActiveLayer)
                    Dim space As New SpaceFigure(p.ActiveDoc.Model.Entities.OfType(Of vdPolyline)().Last())
                    Dim deleted = space.SpaceMText
                    deleted.Deleted = True
                    space.ShowText = False
                    Assert.NotSame(deleted, space.SpaceMText)
                    Assert.False(space.ShowText)
                End Using
            End Sub)
    End Sub

    ' A viewport drawn as a 10 x 4 rectangle turned by 30 degrees has the drawn corners, not those of
    ' the larger upright box around it.
    <Fact>
    Public Sub ViewportFromATurnedRectangleHasItsCorners()
        Dim doc = New MiviTro.Professional.Components.vdDocumentComponent().Document
        Dim rect As New vdRect(doc, New gPoint(0, 0), 10, 4, Math.PI / 6)
        Dim fromOutline = GetType(ViewportCommands).GetMethod("_fromOutline", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim outline = CType(fromOutline.Invoke(Nothing, {doc, rect, 0}), PlanViewport).OutlinePoints()
        Dim corners As New gPoints From {New gPoint(0, 0), New gPoint(10, 0), New gPoint(10, 4), New gPoint(0, 4)}
        rect.ECSMatrix.Transform(corners)
        For Each c As gPoint In corners
            Assert.True(outline.Any(Function(o) o.Distance2D(c) < 0.000001), c.ToString())
        Next
    End Sub

    ' An xref hidden in the xref settings and shown again is loaded: saved and opened again, it
    ' keeps its content.
    <Fact>
    Public Sub XrefShownAgainInTheSettingsKeepsItsContent()
        Ui.Run(
            Sub()
                Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dxf")
                Dim saved = Path.ChangeExtension(file, ".vdml")
                ' A dialog disposed by an earlier test may still throw on the UI thread; that must not
                ' close this test's windows.
                Dim earlier As Threading.ThreadExceptionEventHandler = Sub(s, e) Return
                AddHandler Application.ThreadException, earlier
                Try
                    Dim drawing As New MiviTro.Professional.Components.vdDocumentComponent
                    drawing.Document.Model.Entities.AddItem(New vdLine(drawing.Document, New gPoint(0, 0), New gPoint(250, 0)))
                    Assert.True(New talveRia.vdDXFSAVE().SaveDXF(drawing.Document, file))
                    Using host As New Form With {.Width = 1100, .Height = 750}
                        Dim p = NewPlan(host)
                        ' The xref as the plan inserts it, named as the xref settings list it.
                        Assert.True(p.ActiveDoc.CommandAction.CmdXref("A", file, New gPoint(), New Double() {1, 1, 1}, 0.0, 1))
                        Dim xref = CType(p.ActiveDoc.Model.Entities(0), vdInsert)
                        xref.Block.Name = "DXF_BLOCK_1"
                        ' The settings as the plan's button opens them; the show/hide column (6) of the
                        ' xref's row, clicked to hide it and again to show it.
                        Using f As New XrefSettings With {.ActiveDoc = p.ActiveDoc, ._Plan = p}
                            GetType(Form).GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {EventArgs.Empty})
                            Dim click = GetType(XrefSettings).GetMethod("DataGridView1_CellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic)
                            click.Invoke(f, {Nothing, New DataGridViewCellEventArgs(6, 0)})
                            click.Invoke(f, {Nothing, New DataGridViewCellEventArgs(6, 0)})
                        End Using
                        Assert.Equal(vdFigure.VisibilityEnum.Visible, xref.visibility)
                        Assert.True(p.ActiveDoc.SaveAs(saved))
                        Dim back As New MiviTro.Professional.Components.vdDocumentComponent
                        Assert.True(back.Document.Open(saved))
                        Dim shown = back.Document.Model.Entities.OfType(Of vdInsert)().Single(Function(i) i.Block.Name.StartsWith("DXF_BLOCK_"))
                        Assert.Equal(250.0, shown.BoundingBox.Width, 3)
                    End Using
                Finally
                    IO.File.Delete(file)
                    IO.File.Delete(saved)
                    RemoveHandler Application.ThreadException, earlier
                End Try
            End Sub)
    End Sub
End Class
