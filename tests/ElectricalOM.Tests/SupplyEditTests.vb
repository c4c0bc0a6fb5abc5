' Drives the supply's edit dialog the way the project window's menu item opens it, and checks what
' the supply object holds once the dialog closes. Each test builds a project, lets EditSupply run
' the dialog with a callback that fills its controls and presses its buttons, and then reads the
' supply's fields. The texts of any boxes shown along the way are collected and checked, so an
' unexpected message fails the test. xUnit creates a new instance for each test, so the
' constructor's ProgramData preparation runs before every one of them.
Imports ElectricalOMCommon
Imports Xunit

''' <summary>The supply's edit dialog (editsupply) as the project window's edit item opens it for the selected supply.</summary>
Public Class SupplyEditTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>A project window with a three-phase supply, the device library its incomer names published.</summary>
    Private Shared Function ProjectWithSupply(texts As List(Of String)) As Global.ElectricalOM.main
        ' The project is set inside the lambda because Answering takes an Action, so the variable
        ' starts as Nothing and is filled when the open runs.
        Dim project As Global.ElectricalOM.main = Nothing
        texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
        ' The supply is inserted after the project opens, and it becomes the tree's first node,
        ' which EditSupply and the tests cast to supply.
        texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
        Return project
    End Function

    ''' <summary>
    ''' Opens the supply's edit dialog as its edit item does and answers it; a dialog the answer
    ''' leaves open is cancelled.
    ''' </summary>
    Private Shared Function EditSupply(project As Global.ElectricalOM.main, answer As Action(Of Global.ElectricalOM.editsupply)) As List(Of String)
        ' The edit handler acts on the tree's selected node, so the first node is selected first;
        ' the cast throws if that node is not a supply.
        project.TreeView1.SelectedNode = CType(project.TreeView1.Nodes(0), supply)
        Dim shown As Form = Nothing
        ' The menu item's private click handler is invoked by name with its own item as sender,
        ' which is the same path a user's click takes.
        Dim texts = Answering(Of Global.ElectricalOM.editsupply)(
            Sub() Invoke(project, "ToolStripMenuItem2_Click", Member(project, "ToolStripMenuItem2"), EventArgs.Empty),
            Sub(dlg)
                shown = dlg
                Try
                    answer(dlg)
                Finally
                    ' The cleanup runs in Finally, so a failed assertion inside answer still
                    ' cannot leave a modal dialog open and block the UI thread; Cancel is tried
                    ' first, then DialogResult is set, which closes a modal form.
                    If dlg.Visible Then Ctl(Of Button)(dlg, "Cancel_Button").PerformClick()
                    If dlg.Visible Then dlg.DialogResult = DialogResult.Cancel
                End Try
            End Sub)
        ' Closed, not disposed (as after any modal dialog): disposed here, on the UI thread.
        If shown IsNot Nothing Then shown.Dispose()
        Return texts
    End Function

    <Fact>
    Public Sub ImpedancesEnteredGiveTheFaultCurrentsTheSupplyKeeps()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = ProjectWithSupply(texts)
                Dim supply = CType(project.TreeView1.Nodes(0), supply)
                Dim shown As String = Nothing
                texts.AddRange(EditSupply(project,
                    Sub(dlg)
                        ' A user defined source (the new supply's): R and X of each fault loop, in ohms.
                        Assert.Equal(3, Ctl(Of ComboBox)(dlg, "ComboBox4").SelectedIndex)
                        Ctl(Of TextBox)(dlg, "TextBoxRp").Text = "0.01"
                        Ctl(Of TextBox)(dlg, "TextBoxXp").Text = "0.02"
                        Ctl(Of TextBox)(dlg, "TextBoxRpn").Text = "0.02"
                        Ctl(Of TextBox)(dlg, "TextBoxXpn").Text = "0.03"
                        Ctl(Of TextBox)(dlg, "TextBoxRef").Text = "0.03"
                        Ctl(Of TextBox)(dlg, "TextBoxXef").Text = "0.04"
                        ' The calculate button turns the six entered values into the fault
                        ' currents shown in the dialog; with R = 0.01 Ω and X = 0.02 Ω the
                        ' three-phase box reads about 230.94 / 22.36 ≈ 10.33 kA.
                        Ctl(Of Button)(dlg, "ButtonCalcIsc").PerformClick()
                        shown = Ctl(Of TextBox)(dlg, "TextBoxIsc3ph").Text
                        Ctl(Of Button)(dlg, "OK_Button").PerformClick()
                    End Sub))
                ' No box but the discrimination study's own question after the supply's change.
                Assert.False(texts.Any(Function(t) Not t.EndsWith("Save changes?")), String.Join(vbLf, texts))

                ' I = Uo / (1000·√(R² + X²)) kA at Uo = 400 V / √3; the power factor R / Z.
                Dim uo = 400 / Math.Sqrt(3)
                ' The phase loop's R and X are the values the supply keeps as Re_circuit and
                ' Xe_circuit.
                Assert.Equal(0.01, supply.Re_circuit, 6)
                Assert.Equal(0.02, supply.Xe_circuit, 6)
                ' Worked: √(0.01² + 0.02²) = √0.0005 ≈ 0.02236 Ω, so 230.94 / 22.36 ≈ 10.33 kA.
                Assert.Equal(uo / (1000 * Math.Sqrt(0.0005)), supply.imax1, 3)
                ' The value the dialog showed after calculating must be the same as the one kept
                ' after OK; CDbl parses it in the current culture.
                Assert.Equal(CDbl(shown), supply.imax1, 6)
                ' The Rpn/Xpn loop: √0.0013 ≈ 0.03606 Ω gives about 6.41 kA.
                Assert.Equal(uo / (1000 * Math.Sqrt(0.0013)), supply.imax1n, 3)
                ' The Ref/Xef loop: √(0.03² + 0.04²) = 0.05 Ω exactly, so 230.94 / 50 ≈ 4.62 kA,
                ' and its power factor is 0.03 / 0.05 = 0.6.
                Assert.Equal(uo / (1000 * 0.05), supply.imax2, 3)
                ' 0.01 / 0.02236 ≈ 0.447 for the phase loop.
                Assert.Equal(0.01 / Math.Sqrt(0.0005), supply.pf1, 4)
                Assert.Equal(0.6, supply.pf2, 4)
            End Sub)
    End Sub

    <Fact>
    Public Sub EarthingChosenIsTheSupplys()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = ProjectWithSupply(texts)
                Dim supply = CType(project.TreeView1.Nodes(0), supply)
                ' A newly inserted supply starts at TN_Type 0.
                Assert.Equal(0, supply.TN_Type)
                texts.AddRange(EditSupply(project,
                    Sub(dlg)
                        Assert.Equal(0, Ctl(Of ComboBox)(dlg, "ComboBox2").SelectedIndex)
                        Ctl(Of ComboBox)(dlg, "ComboBoxTN_Type").SelectedIndex = 1
                        Ctl(Of Button)(dlg, "OK_Button").PerformClick()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                ' Index 1 of the TN type list is kept as TN_Type 1 and described as TN-S.
                Assert.Equal(1, supply.TN_Type)
                Assert.Equal("TN-S", supply.systima_paroxis_description)

                ' TT: the dialog gives the electrode its 50 Ω, which the supply keeps with the system.
                texts.AddRange(EditSupply(project,
                    Sub(dlg)
                        ' Reopening the dialog shows the previously saved TN type, which proves
                        ' the first edit was kept.
                        Assert.Equal(1, Ctl(Of ComboBox)(dlg, "ComboBoxTN_Type").SelectedIndex)
                        Ctl(Of ComboBox)(dlg, "ComboBox2").SelectedIndex = 1
                        Ctl(Of Button)(dlg, "OK_Button").PerformClick()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Equal(1, supply.systima_paroxis_index)
                Assert.Equal(50, supply.Ra)
                Assert.Equal("TT", supply.systima_paroxis_description)
            End Sub)
    End Sub

    <Fact>
    Public Sub PhaseOfASinglePhaseSupplyIsTheSupplys()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                ' The single-phase supply comes from its own menu item instead of
                ' ProjectWithSupply, which gives a supply of type 1 on phase 1.
                texts.AddRange(Answering(Of Form)(Sub() Invoke(project, "SPNToolStripMenuItem1_Click", Member(project, "SPNToolStripMenuItem1"), EventArgs.Empty), Nothing))
                Dim supply = CType(project.TreeView1.Nodes(0), supply)
                Assert.Equal(1, supply.type)
                Assert.Equal(1, supply.SinglePhaseType)
                texts.AddRange(EditSupply(project,
                    Sub(dlg)
                        Ctl(Of ComboBox)(dlg, "ComboBoxPhase").SelectedIndex = 1
                        Ctl(Of Button)(dlg, "OK_Button").PerformClick()
                    End Sub))
                Assert.False(texts.Any(Function(t) Not t.EndsWith("Save changes?")), String.Join(vbLf, texts))
                ' L2: the phase list counts from L1 at 0, the supply from 1.
                Assert.Equal(2, supply.SinglePhaseType)
                ' Choosing a single phase leaves the split-phase flag off.
                Assert.False(supply._SplitPhase)
            End Sub)
    End Sub

    <Fact>
    Public Sub FaultCurrentOutOfRangeIsRefused()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = ProjectWithSupply(texts)
                Dim supply = CType(project.TreeView1.Nodes(0), supply)
                Dim before = supply.imax1
                Dim stayed As Boolean
                texts.AddRange(EditSupply(project,
                    Sub(dlg)
                        ' 250 kA is above the 200 kA top of the range that the warning names.
                        Ctl(Of TextBox)(dlg, "TextBoxIsc3ph").Text = "250"
                        Ctl(Of Button)(dlg, "OK_Button").PerformClick()
                        ' Visible is read right after OK, before EditSupply's cleanup cancels the
                        ' dialog, so it shows that OK refused to close.
                        stayed = dlg.Visible
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.True(stayed)
                Assert.Contains("Warning: Please make sure the prospective short circuit values are correct [0.001 - 200kA]!", texts)
                ' After the refusal and the cancel, the supply's imax1 is unchanged.
                Assert.Equal(before, supply.imax1)
            End Sub)
    End Sub

End Class
