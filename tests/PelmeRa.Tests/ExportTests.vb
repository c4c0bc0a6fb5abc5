Imports ElectricalOMCommon
Imports MiviTro.Professional.vdFigures
Imports PelmeRa
Imports Xunit

Public Class ExportTests
    Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Function AllControls(c As Control) As List(Of Control)
        Dim all As New List(Of Control) From {c}
        For Each child As Control In c.Controls
            all.AddRange(AllControls(child))
        Next
        Return all
    End Function

    ''' <summary>
    ''' The project window's export (Export with no page selection) writes the shown page in the
    ''' format chosen in the engine's Save As dialog; here the engine's own vdml.
    ''' </summary>
    <Fact>
    Sub PageIsExportedToTheEnginesOwnFormat()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                SchematicJobTests.BuildNetwork(root, board)
                Dim control = host._schematics_control
                Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "pelmera-export-" & Guid.NewGuid().ToString("N") & ".vdml")
                ' The Save As dialog is given the file name and saved; the message that follows is noted and closed.
                Dim shown As New List(Of String)
                Using t As New Timer With {.Interval = 300}
                    AddHandler t.Tick, Sub()
                                           For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Modal).ToList()
                                               Dim all = AllControls(f)
                                               Dim name = all.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Text = "ElectricalOM_Schematic_Export")
                                               If name IsNot Nothing Then
                                                   name.Text = path
                                                   all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                               Else
                                                   shown.Add(f.Text & ":" & String.Join(" ", all.Select(Function(c) c.GetType().Name & "=" & c.Text)))
                                                   f.Close()
                                               End If
                                           Next
                                       End Sub
                    t.Start()
                    control.Export(False, False, 0, "", "", 1.0)
                End Using
                Assert.True(IO.File.Exists(path), String.Join("|", shown))
                Using read As New MiviTro.Professional.Components.vdDocumentComponent
                    read.Document.Open(path)
                    ' The conductors of the three final circuits are among the page's figures written.
                    Assert.True(read.Document.Model.Entities.Cast(Of Object)().OfType(Of vdPolyline)().Count() >= 3, read.Document.Model.Entities.Count & " figures")
                End Using
                IO.File.Delete(path)
            End Sub)
    End Sub
End Class
