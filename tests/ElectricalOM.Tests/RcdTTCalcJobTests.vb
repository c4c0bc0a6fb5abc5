Imports ElectricalOMCommon
Imports Xunit

''' <summary>The RCD values of the circuits on a TT supply: the calculations report's mA and Ia columns and the UK test schedule's maximum Zs.</summary>
Public Class RcdTTCalcJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' The network of the fixtures on a TT supply, as the supply dialog's TT choice leaves it
    ''' (see SupplyEditTests): the system and the electrode's 50 Ω.
    ''' </summary>
    Private Shared Function TTNetwork(texts As List(Of String)) As Network
        Dim net = BuildNetwork(texts)
        net.Supply.systima_paroxis_index = 1
        net.Supply.Ra = 50
        Return net
    End Function

    Private Shared Function ReportRow(net As Network, circuit As element, ByRef label As String) As DataRow
        Dim board = CType(circuit.Parent, db)
        Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "getAnalyticalCalculationsReportDataSet", net.Project, board, Nothing), DataSet)
        label = CStr(data.Tables("Labels").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("element_key")) = circuit.Name)("Ief_or_Ia_Label"))
        Return data.Tables("ELEMENT").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("element_name")) = circuit.Name)
    End Function

    ''' <summary>
    ''' A single-phase circuit with a 30 mA RCD on a TT supply: after the recalculation the
    ''' calculations report shows its 30 mA and IΔn = 0.03 A in the TT form's current column, and
    ''' the UK test schedule's maximum Zs is 1000 × 50 V / 30 mA.
    ''' </summary>
    <Fact>
    Public Sub RcdCircuitOnTTShowsItsIDnInTheReportAndItsLimitInTheTestSchedule()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = TTNetwork(texts)
                Dim project = net.Project
                Dim circuit = net.SinglePhase
                circuit.RCDId = "ECAD3FECE84C455621CB6AC7"
                circuit.use_rcd = True
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))

                Dim label As String = Nothing
                Dim row = ReportRow(net, circuit, label)
                Assert.Equal("30", CStr(row("mA")))
                Assert.Equal("0.03", CStr(row("EarthFault_Current")))
                Assert.StartsWith("IΔn (A)", label)

                texts.AddRange(Answering(Of Form)(Sub() project.SetUKFormAddin(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() project.UKFormsEnter(project.TabUKForms, EventArgs.Empty), Nothing))
                Dim c = WelneZo.UKForms.NewCertificate(WelneZo.CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallation, False)
                Dim uk = CType(Member(project, "UKForms"), WelneZo.UKForms)
                Using frm As New WelneZo.CertificateForm
                    texts.AddRange(Answering(Of Form)(Sub() frm.Init(WelneZo.UKForms.GetCertificateControl(c), c, uk), Nothing))
                    Dim test = c.getDBTests.Single(Function(t) t.db Is circuit.Parent AndAlso Not t.IsMain)
                    Dim schedule = test.DBRows.Single(Function(r) r.element Is circuit)
                    Assert.Equal("1667", schedule.MaxZs)
                End Using
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>
    ''' Without an RCD of its own a circuit on TT is protected by the board's incomer RCD, found
    ''' upstream (its IΔn and the RCD limit as maximum Zs); with none upstream either, the TT form
    ''' shows Ia, the current that trips its MCB within the disconnection time (Uo / Ia is the
    ''' device's maximum Zs), and an empty mA column.
    ''' </summary>
    <Fact>
    Public Sub CircuitWithoutItsOwnRcdTakesTheIncomerRcdElseItsDevicesIa()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = TTNetwork(texts)
                Dim project = net.Project
                Dim circuit = net.SinglePhase
                Dim board = CType(circuit.Parent, db)
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))

                Dim label As String = Nothing
                Dim row = ReportRow(net, circuit, label)
                Assert.Equal(0, circuit.maForUKForms)
                Assert.Equal("", CStr(row("mA")))
                Assert.StartsWith("Ia (A)", label)
                Assert.True(circuit.IaForTT > circuit.Inn, circuit.IaForTT & " " & circuit.Inn)
                Assert.Equal(circuit.VoltsEarth / circuit.IaForTT, circuit.upper_lim_zs, 6)

                board.useIncomerEarth = True
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                row = ReportRow(net, circuit, label)
                Assert.Equal(30, circuit.maForUKForms)
                Assert.Equal("", CStr(row("mA")))
                Assert.Equal("0.03", CStr(row("EarthFault_Current")))
                Assert.StartsWith("IΔn (A)", label)
                Assert.Equal(1667, circuit.upper_lim_zs)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
            End Sub)
    End Sub

End Class
