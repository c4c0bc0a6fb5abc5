Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The protective devices' breaking capacity against the fault at the boards and circuits: the
''' reports' fault at the origin and their Isc/Icu comparison, and the calculation's checks of the
''' options' group "Protective device breaking capacity checks".
''' </summary>
Public Class BreakingCapacityJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' The fixtures' network recalculated: the main board starts from the supply's 12.03 kA, above
    ''' its 10 kA device's Icu, and the circuits from the board's fault. The brief calculations show
    ''' each one's fault at its origin against its Icu and fail the board; the analytical
    ''' calculations give the board's fault at its origin with no smaller limited value; the warnings
    ''' list holds the board's critical Icu warning and none for the circuits.
    ''' </summary>
    <Fact>
    Public Sub BoardsDeviceBelowTheFaultAtItsOriginFailsTheIcuCheck()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim start = Math.Round(board.LimitedIscMaxStartingPoint / 1000, 2)
                Assert.True(start > 10, CStr(start))

                Dim brief = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetBriefCalculationReportDataSet", project, board), DataSet)
                Dim boardRow = brief.Tables("DB").Rows.Cast(Of DataRow)().Single()
                Assert.Equal(start & " ≤ 10", CStr(boardRow("maxIscVsIcu")))
                Assert.Equal("Fail", CStr(boardRow("status")))
                Dim circuitRow = brief.Tables("ELEMENT").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("key")) = net.ThreePhase.Key)
                Assert.Equal(Math.Round(board.LimitedFaults_IscMax / 1000, 2) & " ≤ 10", CStr(circuitRow("maxIscVsIcu")))

                Dim analytical = CType(Invoke(ProgramType("ReportDataSetFunctions"), "getAnalyticalCalculationsReportDataSet", project, board, Nothing), DataSet)
                Dim atStart = CStr(analytical.Tables("ELEMENT").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("element_name")).EndsWith(board.Name))("maxFaultAtStart"))
                Assert.StartsWith("Max:" & Math.Round(board.LimitedIscMaxStartingPoint / 1000, 4) & vbCrLf & "Min:", atStart)

                Dim rows = Ctl(Of DataGridView)(project, "DataGridViewErrors").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value) & " | " & CStr(r.Cells(2).Value) & " | " & CStr(r.Cells(3).Value)).ToList()
                Assert.Contains(net.Supply.Text & " -> " & board.DescriptionForUkForms & " | Critical | The Ultimate Breaking Capacity (Icu = 10 kA) of the protective device is lower than the maximum fault current at the origin of the circuit (Isc_max = " & start & " kA)", rows)
                Assert.DoesNotContain(rows, Function(r) r.Contains("Breaking Capacity") AndAlso Not r.StartsWith(net.Supply.Text & " -> "))
            End Sub)
    End Sub

    ''' <summary>
    ''' A device rated (Icu) above the fault passes and the report compares with it (a reinforced
    ''' rating comes from the cascading walk, PhaseFaultValuesJobTests). The Ics check follows the options' choice: at the end of the board's
    ''' feeder (the common case, the default) its 7.5 kA holds the fault; at the origin (the worst
    ''' case) the 12.03 kA is above it, an important warning.
    ''' </summary>
    <Fact>
    Public Sub DeviceRatedAboveTheFaultPassesAndIcsIsCheckedWhereTheOptionsSay()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                board.protection_KA = 16
                Dim ics = Function() Ctl(Of DataGridView)(project, "DataGridViewErrors").Rows.Cast(Of DataGridViewRow)().
                    Select(Function(r) CStr(r.Cells(2).Value) & " | " & CStr(r.Cells(3).Value)).Where(Function(r) r.Contains("Breaking Capacity")).ToList()
                Dim choose = Sub(name As String)
                                 texts.AddRange(Answering(Of Global.ElectricalOM.OptionsNew)(
                                     Sub() Invoke(project, "ΡυθμίσειςToolStripMenuItem_Click", Member(project, "ΡυθμίσειςToolStripMenuItem"), EventArgs.Empty),
                                     Sub(f)
                                         Ctl(Of RadioButton)(f, name).Checked = True
                                         Ctl(Of Button)(f, "OK_Button").PerformClick()
                                     End Sub))
                                 texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                             End Sub
                Try
                    choose("RadioButtonIcsMaxEnd")
                    Assert.False(GlobalData.IcsChecksMaxIscAtStartPoint)
                    Assert.Empty(ics())
                    Dim brief = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetBriefCalculationReportDataSet", project, board), DataSet)
                    Dim start = Math.Round(board.LimitedIscMaxStartingPointKA, 2)
                    Assert.Equal(start & " ≤ 16", CStr(brief.Tables("DB").Rows(0)("maxIscVsIcu")))
                    Assert.Equal("OK", CStr(brief.Tables("DB").Rows(0)("status")))

                    choose("RadioButtonIcsMaxStart")
                    Assert.True(GlobalData.IcsChecksMaxIscAtStartPoint)
                    Assert.Equal({"Important | The Service Breaking Capacity (Ics = 7.5 kA) of the protective device is lower than the maximum fault current at the origin of the circuit (Isc_max = " & start & " kA)"}, ics())
                Finally
                    choose("RadioButtonIcsMaxEnd")
                End Try
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

End Class
