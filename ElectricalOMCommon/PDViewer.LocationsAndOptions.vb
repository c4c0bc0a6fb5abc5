' Code behind the curve viewer's toolbar and menu items: the arc-flash location items, the
' breaking-time and curve-visibility switches, options for the GM point, adding an external HV
' device and the device operation sequence. The arc-flash handlers save first, then call the
' matching circuit editor on the main form while its FromArcOut flag is raised. Then they reselect
' the element in the main tree. SetArcButtons decides which of those two menu items are visible
' and what they say, based on the same selection tests the handlers use. Most edits here set
' isSave to "*" or save straight away.
Imports MiviTro.Render
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Serialize
Imports MiviTro.Geometry
Imports System.Windows.Forms
Imports CurveViewer_Fault_selection

Partial Public Class PDViewer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raises FromArcOut only around the one editor call and lowers it right after, so later direct
    ''' use of that editor sees it False.
    ''' </summary>
    Private Sub CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem.Click

        If TypeOf _selectedElement Is element Then

            Dim s = _selectedElement
            If Not s.SPD Then

                ' Saving comes before the editor call, so the editor works on the current state
                ' rather than on stale data.
                ToolStripButtonSave.PerformClick()

                If TypeOf s Is db Then

                    _main.DBCircuitEditor1.FromArcOut = True
                    _main.DBCircuitEditor1.ArcFlashStudyToolStripMenuItem_Click(Nothing, Nothing)
                    _main.DBCircuitEditor1.FromArcOut = False
                    ' Setting SelectedNode to Nothing first forces a real selection change even
                    ' when s was already selected, so the tree's selection handling runs again.
                    _main.TreeView1.SelectedNode = Nothing
                    _main.TreeView1.SelectedNode = s


                Else

                    _main.FinalCircuitEditor1.FromArcOut = True
                    _main.FinalCircuitEditor1.ToolStripButton1_Click(Nothing, Nothing)
                    _main.FinalCircuitEditor1.FromArcOut = False
                    _main.TreeView1.SelectedNode = Nothing
                    _main.TreeView1.SelectedNode = s

                End If
            End If

        ElseIf _Parent IsNot Nothing Then

            ' Only a supply with method index 4 leads to the supply study; any other index, or no
            ' source, does nothing.
            If _Parent.SelectedSource IsNot Nothing AndAlso CType(_Parent.SelectedSource, supply).VELROTEC_supply_method_index = 4 Then

                ToolStripButtonSave.PerformClick()
                _main.ArcFlashStudySupply()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the handler above, but a db opens the incomer disconnector item
    ''' and a final circuit opens the load-end item; a non-element selection does nothing.
    ''' </summary>
    Private Sub LoadEndLocationEquipmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadEndLocationEquipmentToolStripMenuItem.Click


        If TypeOf _selectedElement Is element Then

            Dim s = _selectedElement
            If Not s.SPD Then

                ToolStripButtonSave.PerformClick()

                If TypeOf s Is db Then

                    _main.DBCircuitEditor1.FromArcOut = True
                    _main.DBCircuitEditor1.IncomerDisconnectorIsolatorDeviceToolStripMenuItem_Click(Nothing, Nothing)
                    _main.DBCircuitEditor1.FromArcOut = False
                    _main.TreeView1.SelectedNode = Nothing
                    _main.TreeView1.SelectedNode = s


                Else

                    _main.FinalCircuitEditor1.FromArcOut = True
                    _main.FinalCircuitEditor1.LoadEndLocationEquipmentToolStripMenuItem_Click(Nothing, Nothing)
                    _main.FinalCircuitEditor1.FromArcOut = False
                    _main.TreeView1.SelectedNode = Nothing
                    _main.TreeView1.SelectedNode = s

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both items are hidden first, so any selection that matches none of the cases leaves both
    ''' hidden; for example, a supply with index 4 but UseHVProtection False shows nothing.
    ''' </summary>
    Public Sub SetArcButtons()

        CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem.Visible = False
        LoadEndLocationEquipmentToolStripMenuItem.Visible = False

        If TypeOf _selectedElement Is element Then
            CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem.Text = "Protective Device (Location: Supply Panel / Bus)"
            CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem.Visible = True
            LoadEndLocationEquipmentToolStripMenuItem.Visible = True

            If TypeOf _selectedElement Is db Then
                LoadEndLocationEquipmentToolStripMenuItem.Text = "Panel (Location: This Panel / Bus)"
            Else

                LoadEndLocationEquipmentToolStripMenuItem.Text = "Load end (Location: Final circuit / Equipment)"
            End If


        ElseIf _Parent IsNot Nothing Then

            If _Parent.SelectedSource IsNot Nothing AndAlso TypeOf _Parent.SelectedSource Is supply Then

                Dim s = CType(_Parent.SelectedSource, supply)

                If s.VELROTEC_supply_method_index = 4 AndAlso s.UseHVProtection Then

                    CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem.Visible = True
                    CircuitProtectionDeviceLocationFeederDistributionCircuitToolStripMenuItem.Text = "HV/MV Panel"

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only a user change made after loading, outside a standalone viewer, is stored in the project
    ''' data and saved; SetSettingFromOut keeps changes made by code from saving.
    ''' </summary>
    Private Sub ToolStripButtonBreakingTimes_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonBreakingTimes.CheckedChanged

        If isLoad AndAlso SetSettingFromOut = False AndAlso CurveViewer1.StandAlone = False Then
            _main.ProjectData.CurvesWithBreakingTime = ToolStripButtonBreakingTimes.Checked

            ToolStripButtonSave.PerformClick()
        End If


    End Sub

    ''' <summary>
    ''' Changes made by code while SetSettingFromOut is set do not refresh the curves.
    ''' </summary>
    Private Sub ToolStripComboBoxCurves_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxCurves.SelectedIndexChanged

        If isLoad AndAlso SetSettingFromOut = False Then

            CurveViewer1.RefreshVisibilities(ToolStripComboBoxCurves.SelectedIndex, True)
        End If

    End Sub

    ''' <summary>
    ''' Clears the saved GM point, unchecks the toolbar button, redraws, and marks the view as
    ''' unsaved.
    ''' </summary>
    Private Sub ClearToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearToolStripMenuItem.Click
        If CurveViewer1.GM IsNot Nothing Then
            CurveViewer1.GM.SetGMPointSAVED(Nothing)
            ToolStripButtonGrandingMargin.Checked = False
            CurveViewer1.ActiveDoc.Redraw(True)
            isSave = "*"
        End If
    End Sub

    ''' <summary>
    ''' Does the same as Clear, but leaves the button's checked state to the click itself.
    ''' </summary>
    Private Sub ToolStripButtonGrandingMargin_Click(sender As Object, e As EventArgs) Handles ToolStripButtonGrandingMargin.Click
        If CurveViewer1.GM IsNot Nothing Then
            CurveViewer1.GM.SetGMPointSAVED(Nothing)
            CurveViewer1.ActiveDoc.Redraw(True)
            isSave = "*"
        End If
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OptionsToolStripMenuItem.Click
        If CurveViewer1.GM IsNot Nothing Then
            Dim form As New GradingMarginOptions
            form.Init(CurveViewer1.GM)

            ' The redraw and the unsaved mark happen only when the dialog returns OK.
            If form.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                CurveViewer1.ActiveDoc.Redraw(True)
                isSave = "*"
            End If
        End If
    End Sub

    Private Sub ToolStripButtonAddExternal_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddExternal.Click

        ' The selector is switched to HV mode before it opens; on OK the mode is turned off, and
        ' the chosen device is added with HV origin.
        CurveViewer1.pdselector.hv = True

        If CurveViewer1.pdselector.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            CurveViewer1.pdselector.hv = False
            CurveViewer1.FromOut = True
            CurveViewer1.AddCurveInstance(CurveViewer1.pdselector.DeviceIn, CurveViewer.CurveInstance.EnumDeviceInOrigin.HV, Nothing)
            CurveViewer1.FromOut = False
        End If

    End Sub

    Private Sub ToolStripButtonShowTEf_Click(sender As Object, e As EventArgs) Handles ToolStripButtonShowTEf.Click
        ' The redraw happens only after loading, so changes made while the control is still
        ' setting up do not draw.
        If isLoad Then
            CurveViewer1.ActiveDoc.Redraw(True)
        End If
    End Sub

    Private Sub ToolStripButtonShowTxPoint_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonShowTxPoint.CheckedChanged
        If isLoad Then

            CurveViewer1.ActiveDoc.Redraw(True)

        End If
    End Sub

    Private Sub ToolStripButtonOperationSeq_Click(sender As Object, e As EventArgs) Handles ToolStripButtonOperationSeq.Click

        ' Pending setting edits are committed first, so the isSave check below can see them.
        CommitPendingSettingEdit()
        If CurveViewer1.SelectedCircuit IsNot Nothing Then
            Dim d = CurveViewer1.PDSettings.CurveInstance

            Dim el = CurveViewer1.SelectedCircuit

            ' After an unsaved change is saved, the active device is chosen again from
            ' CurveInstances. It is matched by _index_sld against the instance captured before the
            ' save, not by reference.
            If isSave = "*" Then

                ToolStripButtonSave.PerformClick()

                If d IsNot Nothing Then

                    For Each c In CurveViewer1.CurveInstances
                        If c._index_sld = d._index_sld Then
                            CurveViewer1.ActiveDevice = c
                            Exit For
                        End If
                    Next

                End If

            End If

            ' Setting these indexes may raise their change handlers; for example, index 1 on the
            ' curves combo refreshes visibilities once the control is loaded.
            ToolStripComboBoxStudyType.SelectedIndex = 0
            ToolStripComboBoxCurves.SelectedIndex = 1
            Dim frm As New DevicesSequence
            frm.UseBreakingTime = ToolStripButtonBreakingTimes.Checked
            frm.el = el
            frm.ShowDialog(Me)
            ' After the dialog closes, MinT is copied from the circuit's GM into the viewer's GM,
            ' but only when both exist.
            If CurveViewer1.GM IsNot Nothing AndAlso el.GM IsNot Nothing Then
                CurveViewer1.GM.MinT = el.GM.MinT
            End If


            CurveViewer1.plotFault(-1)
        Else

            MessageBox.Show("Please select a circuit first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


    End Sub


End Class
