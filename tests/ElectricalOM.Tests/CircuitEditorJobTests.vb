Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The circuit and board editors as the project window's Edit item opens them (the device change,
''' the conductor sizes, the PD import's sizing through them), and the Iz the calculation leaves for
''' the reports. The circuits take a catalogue cable whose tables the program holds (FG7R, method
''' A1_16: 24, 33 and 45 A and 16.96, 10.18 and 6.31 mV/A/m for 1.5, 2.5 and 4 mm²).
''' </summary>
Public Class CircuitEditorJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>The network with its single-phase circuit (and, with board, the board's feeder) on 1.5 mm² FG7R, calculated.</summary>
    Private Shared Function Network(texts As List(Of String), Optional board As Boolean = False) As Network
        Dim net = BuildNetwork(texts)
        Dim items As New List(Of element) From {net.SinglePhase}
        If board Then items.Add(CType(net.SinglePhase.Parent, db))
        For Each el In items
            el.cable_code = "FG7R/S/Cu"
            el._MethodCode = "A1_16"
            el.s1 = 1.5
        Next
        Recalculate(net, texts)
        Return net
    End Function

    Private Shared Sub Recalculate(net As Network, texts As List(Of String))
        texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>The Edit item on the selected tree node, as its click calls it.</summary>
    Private Shared Function Edit(net As Network, node As Tree.TreeNode) As List(Of String)
        net.Project.TreeView1.SelectedNode = node
        Return Answering(Of Form)(Sub() Invoke(net.Project, "ToolStripMenuItem2_Click", Member(net.Project, "ToolStripMenuItem2"), EventArgs.Empty), Nothing)
    End Function

    ''' <summary>The circuit's device chosen as the device selector leaves it: a catalogue device.</summary>
    Private Shared Sub ChooseDevice(net As Network, editor As Global.ElectricalOM.CircuitEditorBase, id As String, texts As List(Of String))
        texts.AddRange(Answering(Of Global.ElectricalOM.CircuitDetailsPDSelection)(
            Sub() editor.pdBtnChange_Click(Nothing, EventArgs.Empty),
            Sub(f)
                Dim sel = Member(f, "ProtectiveDeviceSelectorControl1")
                SetMember(sel, "_DeviceIn", ProjectData.getDeviceIn(id))
                Ctl(Of Button)(f, "ButtonOK").PerformClick()
            End Sub))
    End Sub

    ''' <summary>
    ''' A 16 A device on a 2.5 mm² circuit: the calculation's Iz (16 A over the element's correction
    ''' factors, all 1) against the cable's tabulated 33 A, in the analytical and brief calculations reports.
    ''' </summary>
    <Fact>
    Public Sub ReportsShowTheCircuitsIzAgainstItsTabulatedCurrent()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Network(texts)
                Dim circuit = net.SinglePhase
                circuit._PDSCId = "GENMCBC16"
                circuit.Inn = 16
                circuit.s1 = 2.5
                Recalculate(net, texts)
                Dim board = CType(circuit.Parent, db)
                Dim analytical = CType(Invoke(ProgramType("ReportDataSetFunctions"), "getAnalyticalCalculationsReportDataSet", net.Project, board, Nothing), DataSet)
                Dim row = analytical.Tables("ELEMENT").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("description")) = circuit.Description)
                Assert.Equal("16", CStr(row("Iz")))
                Assert.Equal("33", CStr(row("It")))
                Dim brief = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetBriefCalculationReportDataSet", net.Project, board), DataSet)
                Dim line = brief.Tables("ELEMENT").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("key")) = circuit.Key)
                Assert.Equal("16 ≤ 33", CStr(line("minIzVsIt")))
            End Sub)
    End Sub

    ''' <summary>The device selector set up for the circuit's RCD without adjustment values takes IΔn at its box's least, 10 mA.</summary>
    <Fact>
    Public Sub RcdSelectorWithoutAdjustmentValuesSetsUp()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Using f As New Global.ElectricalOM.CircuitDetailsPDSelection
                    Dim sel = Member(f, "ProtectiveDeviceSelectorControl1")
                    Invoke(sel, "Init", net.Project, 1, False, 230.0, "AC", net.SinglePhase.DeviceInRCD, Nothing, pdselector2.EnumSelectionType.RCD, 1.0, 1.0, 1.0, Nothing,
                           Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)
                    Assert.Equal(10D, Ctl(Of NumericUpDown)(sel, "NumericUpDownRCDAdjIDn").Value)
                End Using
            End Sub)
    End Sub

    ''' <summary>
    ''' A 4 kW load at pf 0.85 (20.46 A) on the circuit's 6 A device warns of the overload; a 25 A
    ''' breaker chosen in its editor and applied clears the warning.
    ''' </summary>
    <Fact>
    Public Sub DeviceChangedInTheEditorClearsTheOverloadWarning()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Network(texts)
                Dim circuit = net.SinglePhase
                texts.AddRange(Edit(net, circuit))
                Dim editor = net.Project.FinalCircuitEditor1
                Assert.Same(circuit, editor.this)
                Assert.Equal("A1_16", editor.MethodCodes.ElementAtOrDefault(editor.ComboBox2.SelectedIndex))
                editor.TextBox2.Text = "4000"
                editor.NumericUpDown2.Value = 0.85D
                editor.Button1.PerformClick()
                Assert.Contains("Design current", circuit.error_message)
                ChooseDevice(net, editor, "GENMCBC25", texts)
                Assert.True(editor.Button1.Enabled)
                texts.AddRange(Answering(Of Form)(Sub() editor.Button1.PerformClick(), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Equal(25, circuit.Inn)
                Assert.Equal(20.46, circuit.Ib, 2)
                Assert.DoesNotContain("Design current", circuit.error_message)
            End Sub)
    End Sub

    ''' <summary>
    ''' The circuit's line conductor from 1.5 to 4 mm² in its editor, and the board's feeder the
    ''' same in the board editor: each is marked changed, and after Apply its voltage drop is the
    ''' table's 6.31 over 16.96 of what it was and its fault level at the end higher.
    ''' </summary>
    <Fact>
    Public Sub ConductorSizeChangedInTheEditorsLowersTheVoltageDrop()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Network(texts, True)
                Dim circuit = net.SinglePhase
                Dim board = CType(circuit.Parent, db)
                For Each el As element In {circuit, board}
                    Dim vd = el.VD_L1_CIRCUIT_REPORT
                    Dim isc = el.maxIsc
                    Assert.True(vd > 0, el.Description)
                    texts.AddRange(Edit(net, el))
                    Dim editor As Global.ElectricalOM.CircuitEditorBase = If(el Is board, CType(net.Project.DBCircuitEditor1, Global.ElectricalOM.CircuitEditorBase), net.Project.FinalCircuitEditor1)
                    Assert.Same(el, editor.this)
                    Assert.Equal(1.5, CDbl(editor.ComboBox4.SelectedItem))
                    Assert.NotNull(editor.ComboBox4.Parent)
                    editor.ComboBox4.SelectedItem = 4.0
                    Assert.Equal("*", editor.isSave)
                    texts.AddRange(Answering(Of Form)(Sub() editor.Button1.PerformClick(), Nothing))
                    Assert.Equal(4, el.s1)
                    Assert.Equal(vd * 6.31 / 16.96, el.VD_L1_CIRCUIT_REPORT, 6)
                    Assert.True(el.maxIsc > isc, el.Description & " " & isc & " " & el.maxIsc)
                Next
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>
    ''' The PD import's cable sizing pass, as the import runs it on the circuits it marks for auto
    ''' sizing: a 25 A device on 1.5 mm² (24 A) steps the line conductor up to 2.5 mm² (33 A).
    ''' </summary>
    <Fact>
    Public Sub ImportAutoSizeStepsAnUndersizedCableUp()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Network(texts)
                Dim circuit = net.SinglePhase
                circuit._PDSCId = "GENMCBC25"
                circuit.Inn = 25
                Recalculate(net, texts)
                Assert.Equal(25, circuit.Iz)
                Dim sizing = ProgramType("PDImportAutoSize")
                Using options = CType(Activator.CreateInstance(ProgramType("PDImportOptions")), Form)
                    Ctl(Of CheckBox)(options, "CheckBoxAutoCables").Checked = True
                    Invoke(sizing, "PDAutoSizeReset", options)
                End Using
                Invoke(sizing, "PDMarkAuto", Member(sizing, "PDAutoCableElements"), circuit, True)
                texts.AddRange(Answering(Of Form)(Sub() Invoke(sizing, "PDAutoSizeAfterImport", net.Project), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Empty(CType(Member(sizing, "PDAutoSizeFailures"), List(Of String)))
                Assert.Equal(2.5, circuit.s1)
                Assert.Equal(33, circuit.it)
            End Sub)
    End Sub

    ''' <summary>
    ''' 50 °C and six grouped circuits chosen in the circuit's editor: Apply sets the 90 °C FG7R's
    ''' ambient factor 0.82 and the grouping factor 0.72 of its method (reference C; IEC 60364-5-52
    ''' Tables B.52.14 and B.52.17), and the calculation's Iz is what it was over both.
    ''' </summary>
    <Fact>
    Public Sub CorrectionFactorsChosenInTheEditorReachIz()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Network(texts)
                Dim circuit = net.SinglePhase
                Dim iz = circuit.Iz
                texts.AddRange(Edit(net, circuit))
                Dim editor = net.Project.FinalCircuitEditor1
                editor.ComboBox7.SelectedItem = 50
                editor.ComboBox6.SelectedItem = 6
                texts.AddRange(Answering(Of Form)(Sub() editor.Button1.PerformClick(), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Equal(0.82, circuit.Ca)
                Assert.Equal(0.72, circuit.Cg)
                Assert.Equal(iz / (0.82 * 0.72), circuit.Iz, 1)
            End Sub)
    End Sub

    ''' <summary>
    ''' Three-phase method K11_35 chosen in the editor on a BS5308 circuit: Apply gives the circuit
    ''' the cable's three-phase table, the methods_table entry paired with K11_35.
    ''' </summary>
    <Fact>
    Public Sub ThreePhaseMethodChosenInTheEditorTakesTheThreePhaseTable()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Network(texts)
                Dim circuit = net.ThreePhase
                circuit.cable_code = "BS5308/M/Cu"
                texts.AddRange(Edit(net, circuit))
                Dim editor = net.Project.FinalCircuitEditor1
                editor.ComboBox2.SelectedIndex = editor.MethodCodes.IndexOf("K11_35")
                texts.AddRange(Answering(Of Form)(Sub() editor.Button1.PerformClick(), Nothing))
                Assert.Equal("K11_35", circuit.MethodCode)
                Assert.Equal("1/2/3", circuit.install_method_code)
            End Sub)
    End Sub

    ''' <summary>Right after Apply in the board editor, the supply's Edit item opens its dialog.</summary>
    <Fact>
    Public Sub SupplyEditOpensAfterABoardEdit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = Network(texts)
                Dim board = CType(net.SinglePhase.Parent, db)
                texts.AddRange(Edit(net, board))
                Dim editor = net.Project.DBCircuitEditor1
                editor.TextBox4.Text = "25"
                texts.AddRange(Answering(Of Form)(Sub() editor.Button1.PerformClick(), Nothing))
                Assert.Equal(25, board.length)
                net.Project.TreeView1.SelectedNode = net.Supply
                Dim shown As Form = Nothing
                texts.AddRange(Answering(Of Global.ElectricalOM.editsupply)(
                    Sub() Invoke(net.Project, "ToolStripMenuItem2_Click", Member(net.Project, "ToolStripMenuItem2"), EventArgs.Empty),
                    Sub(dlg)
                        shown = dlg
                        dlg.DialogResult = DialogResult.Cancel
                    End Sub))
                Assert.NotNull(shown)
                shown.Dispose()
            End Sub)
    End Sub

    ''' <summary>
    ''' A cable route section saved in the circuit editor's route selector for 2.5 mm² is offered
    ''' again for 2.5 mm² with its length where the decimal separator is a comma: the file keeps
    ''' "2.5" and "12.5" as written, and the selector reads them back as written.
    ''' </summary>
    <Fact>
    Public Sub SavedRouteSectionIsOfferedAgainWhereTheDecimalSeparatorIsAComma()
        Ui.Run(
            Sub()
                IO.File.Delete(GlobalData.CableRouteSections_File)
                Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                Try
                    Dim texts As New List(Of String)
                    Using saving As New Global.ElectricalOM.CableRuteSelector
                        SetMember(saving, "csa", 2.5)
                        Invoke(saving, "CableRuteSelector_Load", saving, EventArgs.Empty)
                        Ctl(Of TextBox)(saving, "TextBoxSectionName").Text = "Riser"
                        Ctl(Of NumericUpDown)(saving, "NumericUpDownLength").Value = 12.5D
                        texts.AddRange(Answering(Of Form)(Sub() Invoke(saving, "Button1_Click", saving, EventArgs.Empty), Nothing))
                    End Using
                    Assert.Equal({"Message: Successful save"}, texts)
                    Using f As New Global.ElectricalOM.CableRuteSelector
                        SetMember(f, "csa", 2.5)
                        Invoke(f, "CableRuteSelector_Load", f, EventArgs.Empty)
                        Dim saved = Ctl(Of ComboBox)(f, "ComboBoxSaved")
                        Dim length = Ctl(Of NumericUpDown)(f, "NumericUpDownLength")
                        Assert.Equal(1, saved.Items.Count)
                        length.Value = 1
                        saved.SelectedIndex = 0
                        Assert.Equal("Riser", Ctl(Of TextBox)(f, "TextBoxSectionName").Text)
                        Assert.Equal(12.5D, length.Value)
                    End Using
                Finally
                    Threading.Thread.CurrentThread.CurrentCulture = culture
                End Try
            End Sub)
    End Sub

End Class
