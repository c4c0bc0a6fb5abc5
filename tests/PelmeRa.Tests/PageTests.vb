Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports PelmeRa
Imports Xunit

Public Class PageTests
    Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>A drafting page is added to the pages box and made active; reordering the box reorders the pages.</summary>
    <Fact>
    Sub PagesAreAddedAndReordered()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                SchematicJobTests.BuildNetwork(root, board)
                Dim first = CType(host.Layers.Items(0), LayersItem)

                Dim page = root._create_drafting_page("Notes#@@#D-7#@@#2")
                Assert.Same(page, root._doc.ActiveLayer)
                Assert.True(root._is_drafting_page(page))
                Dim item = host.Layers.Items.Cast(Of LayersItem)().Single(Function(i) i.Tag Is page)
                Assert.Equal(("Notes", "D-7", "2"), (item._label, item._drawingNo, item._sheetNo))

                ' The user moves the new page to the front of the box.
                host.Layers.Items.Remove(item)
                host.Layers.Items.Insert(0, item)
                root.ReorderPages()
                Assert.Equal({page, CType(first.Tag, MiviTro.Professional.vdPrimaries.vdLayer)}, root._layers_items_dictionary.Keys.ToArray())
            End Sub)
    End Sub

    ''' <summary>A page label with all four parts, as the page properties write it, gives the pages box its reference too.</summary>
    <Fact>
    Sub PageReferenceIsListed()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim page = root._create_drafting_page("Notes#@@#D-7#@@#2#@@#R1")
                Dim item = host.Layers.Items.Cast(Of LayersItem)().Single(Function(i) i.Tag Is page)
                Assert.Equal(("Notes", "D-7", "2", "R1"), (item._label, item._drawingNo, item._sheetNo, item._ref))
            End Sub)
    End Sub
End Class
