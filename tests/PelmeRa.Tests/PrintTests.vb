Imports ElectricalOMCommon
Imports PelmeRa
Imports Xunit

Public Class PrintTests
    Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>As the project window's print button runs it: the command line's print, flagged as a print command.</summary>
    Private Shared Sub PrintButton(control As SchematicsControl)
        control.UnderPrintCommand = True
        control._DrawingCommands.CommandLine.ExecuteCommand("print")
        control.UnderPrintCommand = False
    End Sub

    ''' <summary>
    ''' In drawing mode the print command is refused with a message while the licence watermark
    ''' shows, and opens the print preview without it.
    ''' </summary>
    <Fact>
    Sub PrintInDrawingModeIsRefusedUnderTheWatermark()
        Ui.Run(
            Sub()
                ' The installer ships the command list the drawing commands load; its print line names the engine's print.
                IO.File.WriteAllText(Functions.DataDirectory() & "Commands.txt", "print,pr,MiviTro.dll,MiviTro.Professional.ActionUtilities.vdCommandAction,PrintEx" & vbCrLf)
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                SchematicJobTests.BuildNetwork(root, board)
                Dim control = host._schematics_control
                control.EnterDrawingMode(Nothing)
                Assert.True(control.DrawingMode)
                ' Each window the print opens is noted and closed (until it is gone: the preview may also report that no printer is set up).
                Dim shown As New List(Of String)
                Using t As New Timer With {.Interval = 300}
                    AddHandler t.Tick, Sub()
                                           For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Modal).ToList()
                                               shown.Add(f.GetType().Name & ":" & f.Text)
                                               f.Close()
                                           Next
                                       End Sub
                    t.Start()
                    control.WaterMark = "Demo"
                    PrintButton(control)
                    Assert.Equal(1, shown.Count)
                    Assert.EndsWith(":Message", shown(0))
                    control.WaterMark = ""
                    PrintButton(control)
                End Using
                Assert.StartsWith("PrintPreviewDialog:", shown(1))
            End Sub)
    End Sub
End Class
