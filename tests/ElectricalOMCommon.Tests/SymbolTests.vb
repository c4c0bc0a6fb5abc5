Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports Xunit

''' <summary>
''' A new symbol drawn in the symbol builder, opened from the symbols library's "Create new" menu
''' as the program opens it, saved into the library document and listed by the library.
''' </summary>
Public Class SymbolTests

    Public Sub New()
        ProgramData.StartHost()
    End Sub

    Private Shared Function FindControl(Of T As Control)(parent As Control) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then Return CType(c, T)
            Dim inner = FindControl(Of T)(c)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub NewSymbolIsSavedIntoTheLibraryAndListed()
        ' The user's symbol library, as the program keeps it in its data folder (empty so far).
        Using empty As New MiviTro.Professional.Components.vdDocumentComponent
            empty.Document.SaveAs(ElectricalOMCommon.Library._custom_symbols_library)
        End Using
        Using host As New Form, library As New SymbolsLibraryControl
            library.Dock = DockStyle.Fill
            host.Controls.Add(library)
            host.Show()

            Dim list = CType(library.Controls.Find("ListView1", True)(0), ListView)
            Dim drawn As Boolean
            ' The builder is a modal dialog: the user's drawing and save happen in its message loop.
            Dim user As EventHandler =
                Sub(s, e)
                    Dim builder = Application.OpenForms.OfType(Of SymbolBuilder)().FirstOrDefault()
                    If drawn OrElse builder Is Nothing OrElse Not builder.Visible Then Return
                    drawn = True
                    Dim doc = FindControl(Of vdControls.vdFramedControl)(builder).BaseControl.ActiveDocument
                    doc.Model.Entities.Add(New vdLine(doc, New gPoint(-0.2, 0), New gPoint(0.2, 0)))
                    Dim bar = CType(builder.Controls.Find("ToolStrip1", True)(0), ToolStrip)
                    bar.Items("ToolStripTextBoxName").Text = "Lamp"
                    bar.Items("ToolStripButtonSave").PerformClick()
                    builder.Close()
                End Sub
            AddHandler Application.Idle, user
            Try
                list.ContextMenuStrip.Items("CreateNewToolStripMenuItem").PerformClick()
            Finally
                RemoveHandler Application.Idle, user
            End Try
            Assert.True(drawn)

            ' The library reopened its file after the builder saved: the block carries the name,
            ' the drawn line and the connection points.
            Dim block = library.SymbolsDocumentComponent.Document.Blocks.Cast(Of vdBlock)().Single(Function(b) b.XProperties.FindName("Name") IsNot Nothing AndAlso CStr(b.XProperties.FindName("Name").PropValue) = "Lamp")
            Assert.Equal(1, block.Entities.OfType(Of vdLine)().Count())
            Assert.Equal(2, block.Entities.OfType(Of vdPoint)().Count())
            Assert.NotNull(block.XProperties.FindName("start"))
            Assert.Contains(list.Items.Cast(Of ListViewItem)(), Function(i) i.Tag Is block)
        End Using
    End Sub

End Class
