Imports System.Reflection
Imports JalnoRix
Imports ElectricalOMCommon
Imports CustomVDFObjects.Plan
Imports CustomVDFObjects.Schematic
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports Xunit

''' <summary>
''' The floor-plan designer, made and set up as the project window makes it (New PlanDesign, Init)
''' in a window of its own.
''' </summary>
Partial Public Class PlanTests

    Shared Sub New()
        ProgramData.Prepare()
    End Sub

    Private Shared Function NewPlan(host As Form, Optional fromOpen As Boolean = False, Optional main As TestMain = Nothing, Optional viewer As Object = Nothing) As PlanDesign
        Dim p As New PlanDesign()
        host.Controls.Add(p)
        p.Dock = DockStyle.Fill
        If main Is Nothing Then main = New TestMain
        main.FromOpen = fromOpen
        ElectricalOMCommon.Functions._GlobalData = New GlobalData(New TestMainForm With {.ActiveMain = main})
        p.Init(main, viewer)
        host.Show()
        Application.DoEvents()
        Return p
    End Function

    ' A plan symbol (an insert of the block with its label) on the active page, at x.
    Private Shared Function AddSymbol(doc As vdDocument, blockName As String, x As Double) As GeneralSymbol
        Dim b As vdBlock = doc.Blocks.FindName(blockName)
        If b Is Nothing Then
            b = New vdBlock(doc, blockName)
            Dim c As New vdCircle(doc, New gPoint(0, 0), 0.2)
            b.Entities.AddItem(c)
            b.XProperties("Name") = blockName
            b.XProperties("Category") = "Lighting"
            b.Update()
            doc.Blocks.AddItem(b)
        End If
        Dim ins As New vdInsert(doc, b, New gPoint(x, 0), 0, 1, 1, 1)
        Dim s As New GeneralSymbol(doc, ins, New vdMText(doc, "L", New gPoint(x, 0), 0.1), "C1", 1, 2.4, False, "")
        s.Layer = doc.ActiveLayer
        doc.Model.Entities.AddItem(s)
        Return s
    End Function

    ' A control field of the designer (its menu items are Friend, as the designer makes them).
    Private Shared Function Item(Of T)(p As PlanDesign, name As String) As T
        Return CType(GetType(PlanDesign).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(p), T)
    End Function

    ' A new plan starts with a floor page and its electrical layer; the legend of the page lists
    ' each symbol used once, with how many times it stands on the page.
    <Fact>
    Public Sub PageLegendListsTheSymbolsWithTheirCounts()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    Dim p = NewPlan(host)
                    Dim doc = p.ActiveDoc
                    AddSymbol(doc, "Lamp", 0)
                    AddSymbol(doc, "Lamp", 2)
                    AddSymbol(doc, "Socket", 4)

                    ' The legend follows the cursor until the user gives its place: typed here, as on
                    ' the command line.
                    AddHandler doc.OnActionJobLoop, Sub(sender As Object, action As Object, ByRef cancel As Boolean)
                                                        doc.SendCommandActionString("10,5")
                                                    End Sub
                    Item(Of ToolStripMenuItem)(p, "ActivePageWithCountsToolStripMenuItem").PerformClick()

                    Dim legend = p.FindPlanContent("PlanLegend", doc.ActiveLayer)
                    Assert.NotNull(legend)
                    Dim texts = legend.Content.OfType(Of vdMText)().Select(Function(t) t.TextString).ToList()
                    Assert.Contains("Lamp (x 2)", texts)
                    Assert.Contains("Socket (x 1)", texts)
                End Using
            End Sub)
    End Sub
    ' Raises the button's Click as a user's click does (also when its panel is not shown).
    Private Shared Sub Click(b As Button)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(b, {EventArgs.Empty})
    End Sub

    ' A space: a closed outline on the page, named in its "Space" property.
    Private Shared Sub AddSpace(doc As vdDocument, name As String, x As Double, layer As vdLayer)
        Dim pts As New gPoints
        pts.Add(New gPoint(x, 0)) : pts.Add(New gPoint(x + 3, 0)) : pts.Add(New gPoint(x + 3, 2)) : pts.Add(New gPoint(x, 2))
        Dim pl As New vdPolyline(doc, pts)
        pl.Flag = MiviTro.Professional.Constants.VdConstPlineFlag.PlFlagCLOSE
        pl.Layer = layer
        pl.XProperties("Space") = name
        doc.Model.Entities.AddItem(pl)
    End Sub

    ' The spaces legend of a page lists the spaces shown with the page, by name, and leaves out
    ' those of another page.
    <Fact>
    Public Sub SpacesLegendListsTheSpacesShownWithThePage()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    Dim p = NewPlan(host)
                    Dim doc = p.ActiveDoc
                    Dim page As vdLayer = doc.ActiveLayer
                    ' A second floor page, added as the layers tree's "add floor" does.
                    Dim other As vdLayer = p.LayersTree1.AddFloorLayer(New vdColor(Color.Gray), "Basement")
                    p.LayersTree1.RebuildTree()
                    doc.ActiveLayer = page
                    AddSpace(doc, "Kitchen", 0, doc.ActiveLayer)
                    AddSpace(doc, "Office", 5, doc.ActiveLayer)
                    AddSpace(doc, "Plant room", 10, other)

                    AddHandler doc.OnActionJobLoop, Sub(sender As Object, action As Object, ByRef cancel As Boolean)
                                                        doc.SendCommandActionString("20,5")
                                                    End Sub
                    ' The button sits in a side-bar group the test does not open: its click runs as the
                    ' button raises it.
                    Click(Item(Of Button)(p, "ButtonSpacesLegend"))

                    Dim legend = p.FindPlanContent("PlanSpaces", doc.ActiveLayer)
                    Assert.NotNull(legend)
                    Dim texts = legend.Content.OfType(Of vdMText)().Select(Function(t) t.TextString).ToList()
                    Assert.Contains("Kitchen", texts)
                    Assert.Contains("Office", texts)
                    Assert.DoesNotContain("Plant room", texts)
                End Using
            End Sub)
    End Sub
    ' A plan drawing saved with its symbols opens again in a new plan window, with its symbols and
    ' its pages in the layers tree.
    <Fact>
    Public Sub SavedPlanOpensWithItsSymbolsAndPages()
        Ui.Run(
            Sub()
                Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".vdml")
                Try
                    Using host As New Form With {.Width = 1100, .Height = 750}
                        Dim p = NewPlan(host)
                        AddSymbol(p.ActiveDoc, "Lamp", 0)
                        AddSymbol(p.ActiveDoc, "Socket", 2)
                        Assert.True(p.ActiveDoc.SaveAs(path))
                    End Using
                    Using host As New Form With {.Width = 1100, .Height = 750}
                        Dim p = NewPlan(host, fromOpen:=True)
                        p.Open(path, IO.Path.GetDirectoryName(path), Nothing)
                        Dim names = p.ActiveDoc.Model.Entities.OfType(Of GeneralSymbol)().Select(Function(g) g.Insert.Block.Name).OrderBy(Function(n) n).ToList()
                        Assert.Equal(New String() {"Lamp", "Socket"}, names)
                        Assert.Contains(p.LayersTree1.TreeView1.Nodes.Cast(Of TreeNode)(), Function(n) n.Text.Contains("Floor"))
                    End Using
                Finally
                    IO.File.Delete(path)
                End Try
            End Sub)
    End Sub
    ' The page legend totals the length of the page's wires under each item code they carry.
    <Fact>
    Public Sub PageLegendTotalsTheWiresItemCodes()
        Ui.Run(
            Sub()
                Using host As New Form With {.Width = 1100, .Height = 750}
                    Dim p = NewPlan(host)
                    Dim doc = p.ActiveDoc
                    Dim pts As New gPoints From {New gPoint(0, 0), New gPoint(4, 0)}
                    Dim wire = p.WiringProperties.getWire(New vdInsert(doc), New vdMText(doc, "", New gPoint, 0.1), New vdPolyline(doc, pts), Nothing)
                    wire.Layer = doc.ActiveLayer
                    wire.ItemCodes = New MiviTro.Professional.vdCollections.StringArray({"CABLE"})
                    doc.Model.Entities.AddItem(wire)

                    ' A legend already on the page, refreshed.
                    Dim legend As New SchematicContentFigure(doc) With {.Kind = "PlanLegend", .Source = "page|counts", .Layer = doc.ActiveLayer}
                    doc.Model.Entities.AddItem(legend)
                    p.RefreshPlanContent(legend)

                    Dim texts = legend.Content.OfType(Of vdMText)().Select(Function(t) t.TextString).ToList()
                    Assert.Contains("CABLEx" & Math.Round(wire.Length, 1) & "m", texts)
                End Using
            End Sub)
    End Sub
End Class
