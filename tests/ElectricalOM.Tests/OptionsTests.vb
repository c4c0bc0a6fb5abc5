' Exercises the project window's options dialog, its material costs window and the
' bill-of-quantities reports by calling menu click handlers, fields and controls by name through
' the Invoke, Member and Ctl helpers. Answering runs an action with a handler for the named dialog
' type and returns collected texts, which each test checks for lines starting with "Unhandled".
' Every test runs its body through Ui.Run on a freshly prepared program and cable library. Tests
' that change shared state, such as the registry, the material costs file or a stored price, put
' the old value back in a Finally block so that later tests start from it.
Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project info and options dialog, and the material costs, as the project window's menu opens them.</summary>
Public Class OptionsTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the program data and cable library are
    ''' prepared again before every test.
    ''' </summary>
    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' Calls the menu item's click handler directly, with the menu item as sender, rather than
    ''' clicking it; the handler name is used as it stands.
    ''' </summary>
    Private Shared Sub OpenOptions(project As Global.ElectricalOM.main)
        Invoke(project, "ΡυθμίσειςToolStripMenuItem_Click", Member(project, "ΡυθμίσειςToolStripMenuItem"), EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Uses the same pattern as OpenOptions, for the material costs menu item.
    ''' </summary>
    Private Shared Sub OpenMaterialCost(project As Global.ElectricalOM.main)
        Invoke(project, "ΚόστοςΥλικώνToolStripMenuItem_Click", Member(project, "ΚόστοςΥλικώνToolStripMenuItem"), EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Changes the regulation through the dialog, then opens a second project to show that the
    ''' registry value is what a new start reads.
    ''' </summary>
    <Fact>
    Public Sub RegulationChosenInOptionsIsAppliedStoredAndTakenAtTheNextStart()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim before = Ctl(Of ComboBox)(project.Options, "ComboBoxRegulation").SelectedIndex
                ' 16th or 17th edition: the two the regulation list gives without the 18th edition add-on.
                Dim chosen = If(before = 0, 1, 0)
                ' The list index maps to the enum: 0 gives _16th and 1 gives _17th. If the project
                ' starts on index 0, the test picks 1 and expects _17th, so the choice always
                ' differs from the starting one.
                Dim expected = If(chosen = 0, GlobalData.EnumRegulation._16th, GlobalData.EnumRegulation._17th)
                Try
                    texts.AddRange(Answering(Of Global.ElectricalOM.OptionsNew)(Sub() OpenOptions(project),
                        Sub(f)
                            Ctl(Of ComboBox)(f, "ComboBoxRegulation").SelectedIndex = chosen
                            Ctl(Of Button)(f, "OK_Button").PerformClick()
                        End Sub))
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                    ' Pressing OK hides the options form without disposing it, so project.Options
                    ' can still be read afterwards.
                    Assert.False(project.Options.Visible)

                    ' The program works to the new regulation, the results are marked for recalculation, and the choice is stored.
                    Assert.Equal(expected, GlobalData.Regulation)
                    ' updateCalcs is a private flag on the options form, read by reflection, that
                    ' records the results as needing recalculation.
                    Assert.True(CBool(Member(project.Options, "updateCalcs")))
                    ' The registry keeps the combo's index as a string, so both sides are compared
                    ' as text.
                    Assert.Equal(CStr(chosen), CStr(Functions.ValitadeRegistry().GetValue("ComboBoxRegulation")))

                    ' The next start of the program shows it in its options and works to it.
                    Dim again As Global.ElectricalOM.main = Nothing
                    ' A second project window reads the regulation from the registry as it opens,
                    ' which is the path a real restart takes.
                    texts.AddRange(Answering(Of Form)(Sub() again = Registered.OpenProject(), Nothing))
                    Assert.NotSame(project, again)
                    Assert.Equal(chosen, Ctl(Of ComboBox)(again.Options, "ComboBoxRegulation").SelectedIndex)
                    Dim shown As Integer = -1
                    texts.AddRange(Answering(Of Global.ElectricalOM.OptionsNew)(Sub() OpenOptions(again),
                        Sub(f)
                            shown = Ctl(Of ComboBox)(f, "ComboBoxRegulation").SelectedIndex
                            Ctl(Of Button)(f, "OK_Button").PerformClick()
                        End Sub))
                    Assert.Equal(chosen, shown)
                    Assert.Equal(expected, GlobalData.Regulation)
                Finally
                    ' Restores both the registry value and the first project's combo, because both
                    ' persist past this test.
                    Functions.ValitadeRegistry().SetValue("ComboBoxRegulation", CStr(before))
                    Ctl(Of ComboBox)(project.Options, "ComboBoxRegulation").SelectedIndex = before
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Shows that the temperature limit box follows the check box in both directions, and not only
    ''' on open.
    ''' </summary>
    <Fact>
    Public Sub TemperatureLimitIsGivenOnlyWhileItIsUsed()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim states As New List(Of Boolean)
                texts.AddRange(Answering(Of Global.ElectricalOM.OptionsNew)(Sub() OpenOptions(project),
                    Sub(f)
                        Dim used = f.CheckBoxUseMaxTemp.Checked
                        ' The first entry records whether the box's enabled state already agrees
                        ' with the check box as the dialog opens, so a True result means they
                        ' agree.
                        states.Add(Ctl(Of NumericUpDown)(f, "NumericUpDownMaxTemp").Enabled = used)
                        f.CheckBoxUseMaxTemp.Checked = True
                        states.Add(Ctl(Of NumericUpDown)(f, "NumericUpDownMaxTemp").Enabled)
                        f.CheckBoxUseMaxTemp.Checked = False
                        states.Add(Ctl(Of NumericUpDown)(f, "NumericUpDownMaxTemp").Enabled)
                        ' Puts the check box back before OK, so the stored option is left as it
                        ' was.
                        f.CheckBoxUseMaxTemp.Checked = used
                        Ctl(Of Button)(f, "OK_Button").PerformClick()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Equal({True, True, False}, states.ToArray())
            End Sub)
    End Sub

    ''' <summary>
    ''' Sets a breaker price in the material costs grid, checks it lands in the report initializer's
    ''' device table and bill-of-quantities row, and then restores it.
    ''' </summary>
    <Fact>
    Public Sub MaterialCostPriceEditGoesIntoTheBillOfQuantities()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim supply As supply = Nothing
                texts.AddRange(Answering(Of Form)(Sub() supply = Registered.InsertSupply(project), Nothing))
                project.TreeView1.SelectedNode = supply
                ' A TPN board under the supply supplies the MCB row that the grid lists.
                texts.AddRange(Answering(Of Form)(Sub() Invoke(project, "TPNToolStripMenuItem_Click", Member(project, "TPNToolStripMenuItem"), EventArgs.Empty), Nothing))
                ' The unit price of the board's main circuit-breaker, entered in its grid.
                Dim key As String = Nothing
                Dim old As Object = Nothing
                ' Opens the material costs window, takes the first protective-device row whose
                ' name contains "MCB", keeps its name as the key, writes the price into column 2
                ' and closes the window.
                Dim setPrice = Sub(price As Object)
                                   texts.AddRange(Answering(Of Global.ElectricalOM.MaterialCost)(Sub() OpenMaterialCost(project),
                                       Sub(f)
                                           Dim row = Ctl(Of DataGridView)(f, "DataGridProtectiveDevices").Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value).Contains("MCB"))
                                           key = CStr(row.Cells(0).Value)
                                           ' Only the first call records the original price, so
                                           ' the restoring call in Finally cannot overwrite it
                                           ' with 12.5.
                                           If old Is Nothing Then old = row.Cells(2).Value
                                           row.Cells(2).Value = price
                                           f.Close()
                                       End Sub))
                               End Sub
                Dim initializer = ProgramType("CustomReportInitializer")
                setPrice("12.5")
                Try
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                    Dim devices = CType(Member(initializer, "ProtectiveDevices"), Hashtable)
                    ' ProtectiveDevices is keyed by the row's name text, and each entry holds its
                    ' price under "Cost".
                    Assert.Equal(12.5, CDbl(devices(key)("Cost")))

                    ' The bill of quantities takes the price from the active list: price per unit and total of the breaker.
                    Dim boq = CType(Invoke(initializer, "getBillOfQuantitiesDataSet", project, False), DataSet)
                    Dim item = boq.Tables("Item").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("Description")).Contains(key))
                    Assert.Equal(12.5, CDbl(item("Price_per_Unit")))
                    Assert.True(CDbl(item("Num")) > 0)
                    ' The total must be the unit price times the count, to three places: for
                    ' example 2 breakers give 25.0.
                    Assert.Equal(12.5 * CDbl(item("Num")), CDbl(item("TotalPrice")), 3)
                Finally
                    ' If no original price was captured, 0 is written back instead.
                    setPrice(If(old, 0))
                End Try
            End Sub)
    End Sub

    ' The bill of quantities by type: a circuit with an equipment tag and no conduit or trunking in its
    ' installation gets no conduit or trunking row.
    <Fact>
    Public Sub BillOfQuantitiesByTypeGivesATaggedCircuitWithoutConduitNoConduitRow()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                ' Gives the circuit an equipment tag and no installation setting, so it has
                ' neither conduit nor trunking.
                net.SinglePhase._EqTag = "Lighting"
                net.SinglePhase.InstallationSetting = ""
                Dim initializer = ProgramType("CustomReportInitializer")
                Invoke(initializer, "getBillOfQuantitiesByTypeDataSet", net.Project, False)
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                ' ConduitTrunkingLengths is keyed by equipment tag after the by-type report runs,
                ' so the tag's absence means no conduit row was made.
                Dim lengths = CType(Member(initializer, "ConduitTrunkingLengths"), Hashtable)
                Assert.DoesNotContain("Lighting", lengths.Keys.Cast(Of String)())
            End Sub)
    End Sub

    ' The bill of quantities, with single-core cables listed per phase or not: a circuit whose kind
    ' names no circuit type is still counted.
    <Fact>
    Public Sub BillOfQuantitiesTakesACircuitWithoutCircuitType()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                ' A kind that matches no circuit type leaves TypeElement as Nothing, which this
                ' test needs as its precondition.
                net.SinglePhase._kind = "no such type"
                Assert.Null(net.SinglePhase.TypeElement)
                Dim registry = Functions.ValitadeRegistry()
                Dim before = registry.GetValue("CheckBoxBoQSingleCorePerPhase")
                Try
                    Dim initializer = ProgramType("CustomReportInitializer")
                    ' Runs the report with single-core cables listed both per phase and not per
                    ' phase, and each run must still produce cable lengths.
                    For Each perPhase In {"False", "True"}
                        registry.SetValue("CheckBoxBoQSingleCorePerPhase", perPhase)
                        Invoke(initializer, "getBillOfQuantitiesDataSet", net.Project, False)
                        Assert.NotEmpty(CType(Member(initializer, "CableLengths"), Hashtable).Keys)
                    Next
                Finally
                    ' If the value did not exist before, it is deleted again; the False argument
                    ' stops DeleteValue from throwing when the value is already absent.
                    If before Is Nothing Then registry.DeleteValue("CheckBoxBoQSingleCorePerPhase", False) Else registry.SetValue("CheckBoxBoQSingleCorePerPhase", before)
                End Try
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
            End Sub)
    End Sub

    <Fact>
    Public Sub MaterialCostOfAProjectWithoutCircuitsSaysSo()
        ' With no circuits, the material costs window must never be shown; the only text allowed
        ' is the message.
        Ui.Run(
            Sub()
                Dim project As Global.ElectricalOM.main = Nothing
                Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing)
                Dim opened As Boolean
                Dim texts = Answering(Of Global.ElectricalOM.MaterialCost)(Sub() OpenMaterialCost(project),
                    Sub(f)
                        opened = True
                        f.Close()
                    End Sub)
                Assert.False(opened)
                ' Requires this exact single text, so any other dialog or error during the call
                ' fails the test.
                Assert.Equal({"Message: No circuits found!"}, texts.ToArray())
            End Sub)
    End Sub

    ''' <summary>A material costs file that fails to load is left as it is, not replaced by an empty list.</summary>
    <Fact>
    Public Sub MaterialCostFileThatFailsToLoadIsKept()
        ' Shows that an unreadable material costs file is left as it is when loading fails, rather
        ' than being replaced by an empty list.
        Ui.Run(
            Sub()
                Dim file = Functions.DataDirectory() & "MaterialCosts.eld"
                ' Keeps the real file's bytes, or Nothing if the file is absent, so the Finally
                ' block can restore or remove it.
                Dim kept = If(IO.File.Exists(file), IO.File.ReadAllBytes(file), Nothing)
                ' Writes unclosed XML so that Init cannot parse the file.
                IO.File.WriteAllText(file, "<MaterialCosts><MaterialCost name=""Mine""")
                Try
                    Using f As New Global.ElectricalOM.MaterialCost
                        Assert.ThrowsAny(Of Exception)(Sub() f.Init())
                    End Using
                    Assert.Equal("<MaterialCosts><MaterialCost name=""Mine""", IO.File.ReadAllText(file))
                Finally
                    ' Deletes the file if none existed before, and otherwise writes the saved
                    ' bytes back.
                    If kept Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllBytes(file, kept)
                End Try
            End Sub)
    End Sub

End Class
