' A user control that edits a power factor correction panel: its capacitor steps, one per grid
' row, plus the panel's own protective device, controller, description and drawing number. init
' loads a panel while _underInit holds back the change handlers; after that, each edit writes
' straight into the PowerFactorPanel and marks the editor dirty through _fe.isSave. Grid row
' indices are used directly as indices into Capacitors, so adds and removes change both lists
' together to keep them in the same order. checkrow colours each row by comparing its Ib with Inn,
' and checkAll shows a warning picture when the whole panel's Ib exceeds its Inn.
Imports ElectricalOMCommon

Public Class PowerFactorPanelControl

    Public _main As main
    ''' <summary>
    ''' Supplies the phase type, voltage and HideKA used in every Ib calculation and device
    ''' description, so it must be assigned before init or any handler runs.
    ''' </summary>
    Public _powerfactor As element
    Public _PFPanel As PowerFactorPanel
    ''' <summary>
    ''' True only while init fills the controls, so the change handlers neither write loaded values
    ''' back nor set the dirty flag.
    ''' </summary>
    Dim _underInit As Boolean = False
    Public _fe As FinalCircuitEditor

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' Rebuilds the grid from Capacitors in list order, so row i always maps to Capacitors(i), then
    ''' colours the rows and fills the panel-level fields.
    ''' </summary>
    Public Sub init(p As PowerFactorPanel, fce As FinalCircuitEditor)
        _fe = fce
        _PFPanel = p
        _underInit = True

        DataGridView1.Rows.Clear()

        If _PFPanel IsNot Nothing Then

            For Each i In _PFPanel.Capacitors
                i.AddToDataGrid(DataGridView1, _powerfactor)
            Next
        End If

        ' Rows are coloured only after all of them exist, because checkrow looks up each capacitor
        ' by r.Index.
        For Each r As DataGridViewRow In DataGridView1.Rows
            checkrow(r)
        Next

        checkAll()

        TextBoxDescription.Text = p.Description

        CheckBoxUseControler.Checked = _PFPanel.UseController
        TextBoxControler.Text = _PFPanel.Controller

        LinkLabel1.Text = _PFPanel.Device.getShortDescription(_PFPanel.DeviceSettings, _powerfactor.type, 1, False, False, Nothing, True, False, True, Nothing, _powerfactor.HideKA, Nothing, False)

        LabelTotalkVAR.Text = _PFPanel.getTotalCapacitance()

        TextBoxDrawingNo.Text = _PFPanel.DrawingNo

        _underInit = False
    End Sub

    ''' <summary>
    ''' Serves both the Add and the Add spare buttons, and sender tells which one was pressed.
    ''' </summary>
    Private Sub ToolStripButtonAddCapacitor_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddCapacitor.Click, ToolStripButtonAddSpare.Click
        If _PFPanel Is Nothing Then
            _PFPanel = New PowerFactorPanel
        End If

        Dim b As New PowerFactorCapacitorItem

        ' A new step clones the last bank so it inherits its device and settings; with no bank yet
        ' it starts from a fixed default device id.
        Dim lb = _PFPanel.getLastBank()
        If lb IsNot Nothing Then
            b = lb.Clone()
        Else
            b.DeviceInId = "D974045FD52292B4A1FDA04"
        End If

        ' A spare has no reactor or switching and 0 kVAr, so it adds nothing to the total
        ' capacitance.
        If sender Is ToolStripButtonAddSpare Then
            b.StepNo = "Spare"
            b.Reactor = ""
            b.Switching = ""
            b.kVAr = 0
            b.UseReactor = False
            b.IsSpare = True
        Else
            b.UseReactor = True
            b.IsSpare = False
            '+1 per tener in conto lo spare
            b.StepNo = "Step" & _PFPanel.CountBanks() + 1
        End If

        ' The item is added to the list before the grid, so the row index returned by
        ' AddToDataGrid matches its position in Capacitors.
        _PFPanel.Capacitors.Add(b)

        Dim r = DataGridView1.Rows(b.AddToDataGrid(DataGridView1, _powerfactor))
        r.Cells(0).Selected = True

        If b.IsSpare Then
            r.Cells(2).ReadOnly = True
            r.Cells(3).ReadOnly = True
            r.Cells(4).ReadOnly = True
            r.Cells(5).ReadOnly = True
            r.Cells(6).ReadOnly = True
        Else
            checkrow(r)
        End If

        LabelTotalkVAR.Text = _PFPanel.getTotalCapacitance()
        checkAll()

        ' "*" marks the circuit as having unsaved changes.
        _fe.isSave = "*"

    End Sub

    ''' <summary>
    ''' Column 1 holds the step's device; clicking it opens the selector preset with the current
    ''' device, settings, phase, voltage and Ib, and on OK stores the new device and refreshes the
    ''' row.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If e.RowIndex >= 0 Then
            Dim pfc As PowerFactorCapacitorItem = _PFPanel.Capacitors(e.RowIndex)
            If e.ColumnIndex = 1 Then
                ProdectiveDeviceSelector.dc = False
                ProdectiveDeviceSelector.hv = False
                ProdectiveDeviceSelector.DeviceIn = pfc.Device      ' device correcly set
                ProdectiveDeviceSelector.setSettings(pfc.DeviceSettings)
                ProdectiveDeviceSelector.SelectionType = pdselector2.EnumSelectionType.pdPassante
                ProdectiveDeviceSelector.Phase = _powerfactor.type
                ProdectiveDeviceSelector.Voltage = _powerfactor.getVoltsForPDSelection()
                ProdectiveDeviceSelector.Ib = pfc.getIb(_powerfactor)
                If ProdectiveDeviceSelector.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    pfc.DeviceInId = ProdectiveDeviceSelector.DeviceIn.Id
                    pfc.DeviceSettings = ProdectiveDeviceSelector.getSettings()
                    DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = pfc.Device.getShortDescription(pfc.DeviceSettings, _powerfactor.type, 1, False, False, Nothing, False, False, True, Nothing, _powerfactor.HideKA, Nothing, False)
                    ' Column 6 shows Ib against Inn, for example "12.5 ≤ 16".
                    DataGridView1.Rows(e.RowIndex).Cells(6).Value = pfc.getIb(_powerfactor) & " ≤ " & pfc.Inn

                    checkrow(DataGridView1.Rows(e.RowIndex))
                    checkAll()

                    _fe.isSave = "*"
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies edited cells back into the capacitor: column 0 step name, 2 switching, 3 use reactor,
    ''' 4 reactor, 5 kVAr.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

        If _underInit Then Exit Sub
        If e.RowIndex >= 0 Then
            Dim pfc As PowerFactorCapacitorItem = _PFPanel.Capacitors(e.RowIndex)

            If e.ColumnIndex = 0 Then 'Name changed
                pfc.StepNo = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                _fe.isSave = "*"
            ElseIf e.ColumnIndex = 2 Then   'switching
                pfc.Switching = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                _fe.isSave = "*"
            ElseIf e.ColumnIndex = 3 Then   'use reactor
                pfc.UseReactor = CBool(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                _fe.isSave = "*"
            ElseIf e.ColumnIndex = 4 Then   'reactor value
                pfc.Reactor = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                _fe.isSave = "*"
            ElseIf e.ColumnIndex = 5 Then   'kVAr value
                Dim val As String = Convert.ToString(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                ' kVAr is accepted only when non-empty, numeric and above zero; for "0" or "abc"
                ' pfc.kVAr keeps its old value and column 6 shows "-" in red.
                If val.Length > 0 AndAlso IsNumeric(val) AndAlso val > 0 Then

                    pfc.kVAr = CDbl(val)
                    ' Ib depends on kVAr, so the Ib cell, the total and both checks are refreshed.
                    DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value = pfc.getIb(_powerfactor) & " ≤ " & pfc.Inn
                    LabelTotalkVAR.Text = _PFPanel.getTotalCapacitance
                    checkrow(DataGridView1.Rows(e.RowIndex))
                    checkAll()
                Else
                    DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value = "-"
                    DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Style.BackColor = Color.Red
                End If

                _fe.isSave = "*"
            End If

        End If

    End Sub

    ''' <summary>
    ''' The picture works as an overload warning for the whole panel.
    ''' </summary>
    Public Sub checkAll()
        PictureBox1.Visible = _PFPanel.getIb(_powerfactor) > _PFPanel.Inn
    End Sub

    ''' <summary>
    ''' Any exception, such as a row with no matching capacitor, is swallowed and leaves the row
    ''' unchanged.
    ''' </summary>
    Public Sub checkrow(r As DataGridViewRow)
        Try

            Dim pfc As PowerFactorCapacitorItem = _PFPanel.Capacitors(r.Index)
            If pfc.IsSpare Then
                r.Cells(2).ReadOnly = True
                r.Cells(3).ReadOnly = True
                r.Cells(4).ReadOnly = True
                r.Cells(5).ReadOnly = True
                r.Cells(6).ReadOnly = True
                r.Cells(2).Style.BackColor = Color.Gray
                r.Cells(3).Style.BackColor = Color.Gray
                r.Cells(4).Style.BackColor = Color.Gray
                r.Cells(5).Style.BackColor = Color.Gray
                r.Cells(6).Style.BackColor = Color.Gray
            Else
                If pfc.getIb(_powerfactor) > pfc.Inn Then
                    ' The last cell is the Ib ≤ Inn column: red when Ib exceeds Inn, lime
                    ' otherwise.
                    r.Cells(r.Cells.Count - 1).Style.BackColor = Color.Red
                Else
                    r.Cells(r.Cells.Count - 1).Style.BackColor = Color.Lime
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Removes the row of the first selected cell and the capacitor at the same index, keeping grid
    ''' and list aligned; the remaining step names are not renumbered.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRemove.Click

        If DataGridView1.SelectedCells.Count > 0 Then

            Dim idx As Integer = DataGridView1.SelectedCells(0).RowIndex

            DataGridView1.Rows.RemoveAt(idx)
            _PFPanel.Capacitors.RemoveAt(idx)
            LabelTotalkVAR.Text = _PFPanel.getTotalCapacitance()
            checkAll()
            _fe.isSave = "*"
        End If

    End Sub

    Private Sub ToolStripButtonPrint_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrint.Click
        Dim p As PFC_PanelPrintPages = New PFC_PanelPrintPages
        p.PFCPanel = _PFPanel
        p.PFC = _powerfactor
        p.main = _main
        p.ShowDialog()
        ' The print dialog can change DrawingNo; because _underInit is False, a changed value also
        ' fires TextBoxDrawingNo_TextChanged, which writes it back and sets isSave.
        TextBoxDrawingNo.Text = _PFPanel.DrawingNo
        ' References are cleared before Dispose so the dialog keeps no hold on the panel or main.
        p.main = Nothing
        p.PFC = Nothing
        p.PFCPanel = Nothing

        p.Dispose()
    End Sub

    ''' <summary>
    ''' Same selector flow as the grid's device column, but for the panel's incoming device, using
    ''' the panel's total Ib.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim p As PowerFactorPanel = _PFPanel

        ProdectiveDeviceSelector.dc = False
        ProdectiveDeviceSelector.hv = False
        ProdectiveDeviceSelector.DeviceIn = p.Device
        ProdectiveDeviceSelector.setSettings(p.DeviceSettings)
        ProdectiveDeviceSelector.SelectionType = pdselector2.EnumSelectionType.pdPassante
        ProdectiveDeviceSelector.Phase = _powerfactor.type
        ProdectiveDeviceSelector.Voltage = _powerfactor.getVoltsForPDSelection()
        ProdectiveDeviceSelector.Ib = p.getIb(_powerfactor)
        If ProdectiveDeviceSelector.ShowDialog() = Windows.Forms.DialogResult.OK Then
            p.DeviceInId = ProdectiveDeviceSelector.DeviceIn.Id
            p.DeviceSettings = ProdectiveDeviceSelector.getSettings()
            LinkLabel1.Text = p.Device.getShortDescription(p.DeviceSettings, _powerfactor.type, 1, False, False, Nothing, True, False, True, Nothing, _powerfactor.HideKA, Nothing, False)
            checkAll()
            _fe.isSave = "*"
        End If


    End Sub

    ''' <summary>
    ''' This and the three handlers below each copy one field into the panel, skipped during init.
    ''' </summary>
    Private Sub CheckBoxUseControler_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseControler.CheckedChanged
        If _underInit Then Exit Sub
        _PFPanel.UseController = CheckBoxUseControler.Checked
        _fe.isSave = "*"
    End Sub

    Private Sub TextBoxEx1_TextChanged(sender As Object, e As EventArgs) Handles TextBoxControler.TextChanged
        If _underInit Then Exit Sub
        _PFPanel.Controller = TextBoxControler.Text
        _fe.isSave = "*"
    End Sub

    Private Sub TextBoxEx1_TextChanged_1(sender As Object, e As EventArgs) Handles TextBoxDescription.TextChanged
        If _underInit Then Exit Sub
        _PFPanel.Description = TextBoxDescription.Text
        _fe.isSave = "*"
    End Sub

    Private Sub TextBoxDrawingNo_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDrawingNo.TextChanged
        If _underInit Then Exit Sub
        _PFPanel.DrawingNo = TextBoxDrawingNo.Text
        _fe.isSave = "*"
    End Sub

    ''' <summary>
    ''' Runs on MouseLeave; EndEdit commits a pending cell edit so CellValueChanged fires and the
    ''' value reaches the capacitor before, for example, a toolbar button is used.
    ''' </summary>
    Private Sub DataGridView1_Leave(sender As Object, e As EventArgs) Handles DataGridView1.MouseLeave
        DataGridView1.EndEdit()
    End Sub

End Class
