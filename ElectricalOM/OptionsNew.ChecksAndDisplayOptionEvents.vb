' Event handlers and layout helpers for the check and display pages of the options form. Most
' calculation-related handlers return early while UnderLoad is set and otherwise only set
' updateCalcs, while others write the control's state straight into GlobalData. Display handlers
' push a setting onto each db in main.MultiThreadDbs, or walk the circuit tree, and then redraw
' the active schematic document. The two separate-CPC link labels open a DefaultSeparateCPCOptions
' dialog, map the chosen radio button onto a GlobalData enum value, and use getSepCPCTextOption
' for the label text. CompactChecksPanel and the two icon helpers position controls on the checks
' page at run time.
Imports ElectricalOMCommon

Partial Public Class OptionsNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the included check rows up into consecutive slots so that excluded rows leave no gap.
    ''' Each tuple pairs an info picture box with its checkbox and says whether that row is
    ''' included. Excluded rows are not moved here. The checkbox keeps its own vertical offset from
    ''' its picture box.
    ''' </summary>
    Private Sub CompactChecksPanel()
        ' True only under the AS/NZS 3000 core regulation, and it includes the three
        ' user-temperature rows in the layout.
        Dim runToUserTemp As Boolean = GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.ASNZS3000
        Dim rows As (Control, Control, Boolean)() = {
            (PictureBox2, CheckBoxFusesCheckIEC, True),
            (PictureBox3, CheckBoxRCD41_5, Not GlobalData.IsASNZS3000),
            (PictureBox8, CheckBoxDeviceRating, True),
            (PictureBox7, CheckBoxSWACPCEffect, True),
            (PictureBox9, CheckBoxVDHarmonics, True),
            (PictureBox11, CheckBoxHarmIb, True),
            (PictureBoxUseCC, CheckBoxUseCC, runToUserTemp),
            (PictureBoxUseCt, CheckBoxUseCt, runToUserTemp),
            (PictureBoxSimOverload, CheckBoxUseSimOverload, runToUserTemp),
            (PictureBox15, CheckBoxForceAdiabaticPhFault, True)}
        ' The original tops and offsets are captured only on the first call. A later call after
        ' rows have been shifted would otherwise record the shifted positions, and a regulation
        ' change could not restore the layout.
        If _checksRowTops Is Nothing Then
            _checksRowTops = rows.Select(Function(r) r.Item1.Top).ToArray
            _checksRowOffsets = rows.Select(Function(r) r.Item2.Top - r.Item1.Top).ToArray
        End If
        Dim i As Integer = 0
        For j As Integer = 0 To rows.Length - 1
            ' i counts only the included rows, so it picks the next free slot, while j keeps the
            ' row's own offset. Example: if the RCD41_5 row is excluded under AS/NZS 3000, the
            ' DeviceRating row (j=2) takes slot i=1, which is the RCD row's original top.
            If rows(j).Item3 Then rows(j).Item1.Top = _checksRowTops(i) : rows(j).Item2.Top = _checksRowTops(i) + _checksRowOffsets(j) : i += 1
        Next
    End Sub

    Private Sub CheckBoxUseCC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxUseCC.CheckedChanged
        ' While UnderLoad is set, the form is being filled from saved settings, so Checked changes
        ' from that load must not set updateCalcs.
        If UnderLoad Then Exit Sub
        updateCalcs = True
    End Sub

    Private Sub CheckBoxRunTo70_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxRunTo70.CheckedChanged
        ' The default is stored before the UnderLoad check, so it is written during loading too.
        ' Recalculation is flagged only when AS/NZS 3000 is the active regulation.
        GlobalData.RunToLowTempDefault = CheckBoxRunTo70.Checked
        If UnderLoad Then Exit Sub
        If GlobalData.IsASNZS3000 Then updateCalcs = True

    End Sub

    Private Sub CheckBoxUseCt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxUseCt.CheckedChanged
        If UnderLoad Then Exit Sub
        updateCalcs = True
    End Sub

    Private Sub CheckBoxASNZSHalfInVD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxASNZSHalfInVD.CheckedChanged
        If UnderLoad Then Exit Sub
        updateCalcs = True
    End Sub

    ''' <summary>
    ''' Gives an unselected combo a default (disconnection index 0, withstand index 1) before
    ''' copying all AS/NZS curve options into GlobalData. Setting SelectedIndex raises
    ''' SelectedIndexChanged, which can re-enter this method through ASNZSCurveOptions_Changed. That
    ''' re-entry ends because the index is then no longer negative.
    ''' </summary>
    Private Sub SetASNZSCurveOptions()
        If ComboBoxASNZSCurveDisconnection.SelectedIndex < 0 Then ComboBoxASNZSCurveDisconnection.SelectedIndex = 0
        If ComboBoxASNZSCurveWithstand.SelectedIndex < 0 Then ComboBoxASNZSCurveWithstand.SelectedIndex = 1
        GlobalData.ASNZSCurveBasisDisconnection = ComboBoxASNZSCurveDisconnection.SelectedIndex
        GlobalData.ASNZSCurveBasisWithstand = ComboBoxASNZSCurveWithstand.SelectedIndex
        GlobalData.ASNZSZsFromTable8_1 = CheckBoxASNZSZsTable8_1.Checked
        GlobalData.ASNZSSelectivity80AException = CheckBoxASNZSSelectivity80A.Checked
        GlobalData.ASNZSSelectivityDeemedRatios = CheckBoxASNZSSelectivityRatios.Checked
        GlobalData.ASNZSVDAtOperatingTemp = CheckBoxASNZSVDOperatingTemp.Checked
    End Sub

    ''' <summary>
    ''' One handler covers all six AS/NZS curve and selectivity controls, and it re-copies the whole
    ''' set rather than the single changed value.
    ''' </summary>
    Private Sub ASNZSCurveOptions_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxASNZSZsTable8_1.CheckedChanged, ComboBoxASNZSCurveDisconnection.SelectedIndexChanged, ComboBoxASNZSCurveWithstand.SelectedIndexChanged, CheckBoxASNZSSelectivityRatios.CheckedChanged, CheckBoxASNZSSelectivity80A.CheckedChanged, CheckBoxASNZSVDOperatingTemp.CheckedChanged
        If UnderLoad Then Exit Sub
        SetASNZSCurveOptions()
        updateCalcs = True
    End Sub

    Private Sub CheckBoxUseSimOveload_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseSimOverload.CheckedChanged
        If UnderLoad Then Exit Sub
        updateCalcs = True

    End Sub

    ''' <summary>
    ''' Overwrites the per-circuit temperature limit on every db and on each element in its Nodes
    ''' with the form's values. Individual settings already on those circuits are lost. Cancel
    ''' leaves everything unchanged.
    ''' </summary>
    Private Sub ButtonApplyTempLimit_Click(sender As Object, e As EventArgs) Handles ButtonApplyTempLimit.Click
        Dim msg As String = "Apply temp. limit settings to all circuits?"

        If MessageBox.Show(msg, "Message",
                MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            For Each db As db In main.MultiThreadDbs
                db._UserMaxTemp = NumericUpDownMaxTemp.Value
                db._UseUserMaxTemp = CheckBoxUseMaxTemp.Checked
                For Each el As element In db.Nodes
                    el._UserMaxTemp = NumericUpDownMaxTemp.Value
                    el._UseUserMaxTemp = CheckBoxUseMaxTemp.Checked
                Next
            Next

            updateCalcs = True

        End If
    End Sub

    Private Sub CheckBoxUseFireForEarthFaults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxUseFireForEarthFaults.CheckedChanged
        If UnderLoad Then Exit Sub
        updateCalcs = True
    End Sub

    Private Sub CheckBoxH07Ground_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If UnderLoad Then Exit Sub
        updateCalcs = True
    End Sub

    Private Sub PictureBox10_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim msg As String = "Some manufacturers do not provide current carying capacity data for H07 cable in ground/ducts and manufacturer data where provided can vary greatly." & vbCrLf & vbCrLf & "It is advisable to verify the permited installation methods and current carrying capacity with the manufacturer."

        MessageBox.Show(msg, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Builds the label text for a separate-CPC default size. Value 0 gives the regulation table
    ''' chosen by ComboBoxCoreReg index: 0 is BS7671, 1 is IEC 60364, 2 is NEC and 3 is AS/NZS 3000.
    ''' Values 1 to 3 give 100%, 50% or 25% of the phase conductor. Any other value, or an unknown
    ''' regulation index, gives the placeholder. Example: o=2 returns "50% of Ph conductor".
    ''' </summary>
    Public Function getSepCPCTextOption(ByVal o As GlobalData.EnumSeparateCPCDefaultSize) As String
        Return If(o = 0, If(ComboBoxCoreReg.SelectedIndex = 0, "Table 54.7 of BS7671",
                                                       If(ComboBoxCoreReg.SelectedIndex = 1, "Table 52.4 of IEC 60364-5-54",
                                                                                      If(ComboBoxCoreReg.SelectedIndex = 3, "Table 5.1 of AS/NZS 3000", If(ComboBoxCoreReg.SelectedIndex = 2, "NEC 250.122",
                                                                                                                                                    "Select the option...")))),
                          If(o = 1, "100% of Ph conductor",
                              If(o = 2, "50% of Ph conductor",
                                  If(o = 3, "25% of Ph conductor", "Select the option..."))))
    End Function

    Private Sub CheckBoxCPCSeparateSizeDefaultNonArmour_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCPCSeparateSizeDefaultNonArmour.CheckedChanged
        LinkLabelCPCNonArmour.Enabled = CheckBoxCPCSeparateSizeDefaultNonArmour.Checked
        ' Unchecking only disables the link and shows the placeholder. The stored GlobalData
        ' choice is kept, so checking the box again shows the previous option.
        If Not CheckBoxCPCSeparateSizeDefaultNonArmour.Checked Then
            LinkLabelCPCNonArmour.Text = "Select the option..."
            Exit Sub
        End If
        LinkLabelCPCNonArmour.Text = getSepCPCTextOption(GlobalData.SeparateCPCDefaultSizeNonArmour)
    End Sub
    Private Sub CheckBoxCPCSeparateSizeDefaultArmour_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCPCSeparateSizeDefaultArmour.CheckedChanged
        LinkLabelCPCArmour.Enabled = CheckBoxCPCSeparateSizeDefaultArmour.Checked
        If Not CheckBoxCPCSeparateSizeDefaultArmour.Checked Then
            LinkLabelCPCArmour.Text = "Select the option..."
            Exit Sub
        End If
        LinkLabelCPCArmour.Text = getSepCPCTextOption(GlobalData.SeparateCPCDefaultSizeArmour)
    End Sub

    ''' <summary>
    ''' The dialog opens with the current non-armoured choice preselected. Its first radio button is
    ''' relabelled with the regulation-specific table text. If no radio button is checked on OK, the
    ''' stored value stays as it was. The Tag keeps the enum as an Integer.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelCPCNonArmour.LinkClicked
        Using f As New DefaultSeparateCPCOptions
        f.SetRadios(GlobalData.SeparateCPCDefaultSizeNonArmour)
        f.RadioButton1.Text = getSepCPCTextOption(0)
        If f.ShowDialog(Me) = DialogResult.OK Then
            If f.RadioButton1.Checked Then
                GlobalData.SeparateCPCDefaultSizeNonArmour = GlobalData.EnumSeparateCPCDefaultSize.Table54_7
            ElseIf f.RadioButton2.Checked Then
                GlobalData.SeparateCPCDefaultSizeNonArmour = GlobalData.EnumSeparateCPCDefaultSize.Ph_100
            ElseIf f.RadioButton3.Checked Then
                GlobalData.SeparateCPCDefaultSizeNonArmour = GlobalData.EnumSeparateCPCDefaultSize.Ph_50
            ElseIf f.RadioButton4.Checked Then
                GlobalData.SeparateCPCDefaultSizeNonArmour = GlobalData.EnumSeparateCPCDefaultSize.Ph_25
            End If
            LinkLabelCPCNonArmour.Text = getSepCPCTextOption(GlobalData.SeparateCPCDefaultSizeNonArmour)
            LinkLabelCPCNonArmour.Tag = CInt(GlobalData.SeparateCPCDefaultSizeNonArmour)
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Same flow as the non-armoured link, but it reads and writes the armoured default.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelCPCArmour.LinkClicked
        Using f As New DefaultSeparateCPCOptions
        f.SetRadios(GlobalData.SeparateCPCDefaultSizeArmour)
        f.RadioButton1.Text = getSepCPCTextOption(0)
        If f.ShowDialog(Me) = DialogResult.OK Then
            If f.RadioButton1.Checked Then
                GlobalData.SeparateCPCDefaultSizeArmour = GlobalData.EnumSeparateCPCDefaultSize.Table54_7
            ElseIf f.RadioButton2.Checked Then
                GlobalData.SeparateCPCDefaultSizeArmour = GlobalData.EnumSeparateCPCDefaultSize.Ph_100
            ElseIf f.RadioButton3.Checked Then
                GlobalData.SeparateCPCDefaultSizeArmour = GlobalData.EnumSeparateCPCDefaultSize.Ph_50
            ElseIf f.RadioButton4.Checked Then
                GlobalData.SeparateCPCDefaultSizeArmour = GlobalData.EnumSeparateCPCDefaultSize.Ph_25
            End If
            LinkLabelCPCArmour.Text = getSepCPCTextOption(GlobalData.SeparateCPCDefaultSizeArmour)
            LinkLabelCPCArmour.Tag = CInt(GlobalData.SeparateCPCDefaultSizeArmour)
        End If
        End Using
    End Sub

    ''' <summary>
    ''' DisableRedraw returns a Guid token that must be passed back to EnableRedraw, so the relayout
    ''' of every board happens without intermediate repaints. Each db's Tag is treated as a GroupOM
    ''' whose Small3ph flag is set. SetBreadth(0, True) is then called on it as a LayoutOM before
    ''' the single final redraw.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles ButtonRefreshSmall3ph.Click
        Me.Cursor = Cursors.WaitCursor
        Dim redraw As Guid = main.__schematics_control._ptr_root.DisableRedraw()
        For Each db As db In main.MultiThreadDbs
            Dim g As PelmeRa.Primitives.GroupOM = db.Tag
            g.Small3ph = CheckBoxSmall3ph.Checked
            CType(g, PelmeRa.Primitives.LayoutOM).SetBreadth(0, True)
        Next
        main.__schematics_control._ptr_root.EnableRedraw(redraw, True)
        main.__schematics_control.ActiveDoc.Redraw(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only the global default is stored here. Existing schematic groups change only when the
    ''' refresh button is pressed.
    ''' </summary>
    Private Sub CheckBoxSmall3ph_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSmall3ph.CheckedChanged
        GlobalData.UseSmall3ph = CheckBoxSmall3ph.Checked
    End Sub

    Private Sub CheckBoxHideQuantity_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxHideQuantity.CheckedChanged
        GlobalData.HideQuantityInSchematicLabels = CheckBoxHideQuantity.Checked
    End Sub

    Private Sub ButtonRefreshHideQuantity_Click(sender As Object, e As EventArgs) Handles ButtonRefreshHideQuantity.Click
        If Me.main Is Nothing Then Exit Sub
        ' The prompt is in English when the edition language is "_en" and in Greek otherwise. The
        ' Finally block restores the cursor even if refreshing a label throws.
        If MessageBox.Show(If(Electrical2OMeditionFunctions.lang = "_en", "Update circuit labels in schematic?", "Ενημέρωση ετικετών κυκλωμάτων στο σχηματικό;"), "Message",
                 MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Try
                For Each n In Me.main.TreeView1.Nodes
                    RefreshQuantityLabels(TryCast(n, Tree.TreeNode))
                Next
                If Me.main.__schematics_control.ActiveDoc IsNot Nothing Then Me.main.__schematics_control.ActiveDoc.Redraw(True)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Depth-first walk of the tree that regenerates the description of elements whose label shows
    ''' a quantity. Only non-feeder elements with num greater than 1 and a non-null Tag are
    ''' refreshed. Children are visited whatever their parent's result. A child that is not a
    ''' Tree.TreeNode becomes Nothing, which ends that branch.
    ''' </summary>
    Private Shared Sub RefreshQuantityLabels(n As Tree.TreeNode)
        If n Is Nothing Then Exit Sub
        Dim e As element = TryCast(n, element)
        If e IsNot Nothing AndAlso e.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.Feeder AndAlso e.num > 1 AndAlso e.Tag IsNot Nothing Then
            e.Tag.GeneralDescription()
        End If
        For Each child In n.Nodes
            RefreshQuantityLabels(TryCast(child, Tree.TreeNode))
        Next
    End Sub

    Private Sub OptionsNew_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' Commits a pending cell edit in the revisions grid so it is not lost on close. Any
            ' exception is swallowed so that closing always continues.
            ProjectInfoControl1.DataGridViewRevisions.EndEdit()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PictureBoxArcDisconnectionDeviceInfo_Click(sender As Object, e As EventArgs) Handles PictureBoxArcDisconnectionDeviceInfo.Click
        Dim msg As String = ArcCalc.DisconnectionDeviceInfo()
        MessageBox.Show(msg, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ComboBoxArcDisconnectionDevice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxArcDisconnectionDevice.SelectedIndexChanged
        ' A negative index means nothing is selected, and it is ignored so the stored device is
        ' kept.
        If ComboBoxArcDisconnectionDevice.SelectedIndex < 0 Then Exit Sub
        GlobalData.ArcFlashDisconnectionDevice = ComboBoxArcDisconnectionDevice.SelectedIndex
    End Sub

    Private Sub ComboBoxArcLabelStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxArcLabelStyle.SelectedIndexChanged
        GlobalData.ArcFlashLabelStyle = ComboBoxArcLabelStyle.SelectedIndex
        ' Clamps a missing selection (-1) to style 0, so GlobalData never holds a negative style.
        If GlobalData.ArcFlashLabelStyle < 0 Then GlobalData.ArcFlashLabelStyle = 0
    End Sub

    Private Sub CheckBoxIN_INT_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxIN_INT.CheckedChanged
        ' skip_eom_in_int suppresses the write when the checkbox is set in code. The registry
        ' value is stored as lowercase "true" or "false" and is only read again at startup.
        If skip_eom_in_int Then Exit Sub
        ElectricalOMCommon.Functions.ValitadeRegistry().SetValue("in_int", CheckBoxIN_INT.Checked.ToString.ToLower)
        MessageBox.Show("You must restart the application for changes to take effect", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub Button13_Click_1(sender As Object, e As EventArgs) Handles Button13.Click
        If Me.main.ActiveSupply Is Nothing Then
            Exit Sub
        End If
        If MessageBox.Show("Update circuit labels in schematic?", "Message",
                 MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then

            Me.Cursor = Cursors.WaitCursor

            Dim undoToken As Integer
            ' The begin and end undo calls share undoToken, so all ShowLength changes below become
            ' one undo step.
            Me.main.TreeView1._RaiseNeedsBeginUndo("Refresh cable length global", False, undoToken)

            For Each db As db In main.MultiThreadDbs
                db.ShowLength = CheckBoxShowLength.Checked
                ' Only elements with a Tag get the flag. The db itself always receives it.
                For Each cable As element In db.Nodes
                    If Not cable.Tag Is Nothing Then
                        cable.ShowLength = CheckBoxShowLength.Checked
                    End If
                Next
            Next

            Me.main.TreeView1._RaiseNeedsEndUndo(undoToken)

            Me.main.__schematics_control.ActiveDoc.Redraw(True)

            Me.Cursor = Cursors.Default

        End If
    End Sub

    Private Sub PictureBoxSpecialText_Click(sender As Object, e As EventArgs) Handles PictureBoxSpecialText.Click
        Dim msg As String = "Use this option only if your drawings contain special language text like Arabic, Korean, Chinese, etc."
        MessageBox.Show(msg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CheckBoxSpecialText_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSpecialText.CheckedChanged
        GlobalData.SpacialTextPdf = CheckBoxSpecialText.Checked
    End Sub

    Private Sub CheckBoxUnknownnetErrors_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUnknownnetErrors.CheckedChanged
        If UnderLoad Then Exit Sub
        updateCalcs = True
    End Sub

    Private Sub PictureBox11_Click_1(sender As Object, e As EventArgs) Handles PictureBox11.Click
        Dim msg As String = "The design current is calculated as the RMS sum of the fundamental current and all associated harmonic currents"
        MessageBox.Show(msg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CheckBoxAutoSave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAutoSave.CheckedChanged
        ' The "save all" option is shown only while auto-save is enabled.
        CheckBoxAutoSaveAll.Visible = CheckBoxAutoSave.Checked
    End Sub

    Private Sub ButtonSetAutoSaveFolder_Click(sender As Object, e As EventArgs) Handles ButtonSetAutoSaveFolder.Click
        Dim f As New SetAutoSaveFolder
        f.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Creates a 20x20 info icon that reuses PictureBoxUseCC's image. Clicking it shows text and
    ''' title, which the lambda captures, in a message box owned by this form. BringToFront keeps
    ''' the icon above sibling controls already on parent.
    ''' </summary>
    Private Function AddInfoIcon(parent As Control, location As System.Drawing.Point, title As String, text As String) As PictureBox
        Dim p As New PictureBox With {.Image = PictureBoxUseCC.Image, .SizeMode = PictureBoxSizeMode.StretchImage, .Size = New System.Drawing.Size(20, 20), .Cursor = Cursors.Hand, .Location = location, .TabStop = False}
        AddHandler p.Click, Sub(s As Object, ev As EventArgs) MessageBox.Show(Me, text, title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        parent.Controls.Add(p)
        p.BringToFront()
        Return p
    End Function

    Private Function RightOf(c As Control) As System.Drawing.Point
        ' An auto-sized checkbox is measured by PreferredSize and other controls by Width. The
        ' point leaves a 6-pixel gap and vertically centres a 20-pixel icon. Example: Left 10,
        ' width 100, Top 50 and Height 24 give (116, 52).
        Dim w As Integer = If(TypeOf c Is CheckBox AndAlso DirectCast(c, CheckBox).AutoSize, c.PreferredSize.Width, c.Width)
        Return New System.Drawing.Point(c.Left + w + 6, c.Top + (c.Height - 20) \ 2)
    End Function
End Class
