' Backs a cable schedule drawing form. It defines the column and panel-detail enums, switches
' between the schedule and BoQ lists, and marks one saved template as default in schedules.xml. It
' also exports the active drawing to a DWG file for each chosen panel and lets the user choose
' which circuits are reported. The circuit chooser is filled by a depth-first walk of the main
' tree view. After OK, each row's check state is written back to its circuit before the form
' redraws.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Linq
Imports ElectricalOMCommon
Imports MiviTro.Abstract
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.ControlUtilities
Imports MiviTro.Professional.Dialogs
Imports MiviTro.Professional.ObjectContext
Imports MiviTro.Professional.TightTypes
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdOpenMode
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Partial Public Class CablesScheduleDwg
    Inherits System.Windows.Forms.Form

#Region "Enums"
    Public Enum EnumBoQColumn
        BOQDevices
        BOQCables
    End Enum

    ''' <summary>
    ''' Members take implicit values from 0 in declared order, so inserting a member shifts the
    ''' value of every member after it.
    ''' </summary>
    Public Enum EnumCableScheduleColumn
        CableId
        Voltage
        From
        ''' <summary>
        ''' To is a Visual Basic keyword, hence the leading underscore.
        ''' </summary>
        _To
        makeup
        Type
        Length
        Classification
        DrawingRef
        Remarks
        Method
        ProtectiveDevice
        VoltageDrop
        CircuitDescription
        ColorGroup
        LoadkW
        LoadkVA
        LoadkVAr
        LoadAmps
        Zs
        MaxZs
        MaxIsc
        Ief
        DeviceDetails
        Way
        Ib
        Inn
        CircuitDescriptionNoPrefix
        CircuitPrefix
        CircuitSchematicNotes
        DeviceSettings
        MaxT
        DisconnectionTime
        LoadEndVolts
        CableWithStandDuration
        DeviceTripTime
        ConductorImpedance
        EqType
        Status
        StatusComment
    End Enum

    Public Enum EnumPanelDetails
        Type
        SupplyFrom
        Location
        Phase
        Ways
        Spare_Space_Details
        IncomerSize
        Mounting
        BoardRating
        IPRating
        FaultRatingKA
        Reference
        SpareLoad
    End Enum

#End Region


#Region "CheckedChanged"

    Private Sub ToolStripComboBoxMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxMode.SelectedIndexChanged

        ' Under ByPassMode even the list visibility is left unchanged.
        If ByPassMode Then Exit Sub

        ' Index -1 (nothing selected) and 0 show the schedule column list, 1 shows the BoQ list,
        ' and any higher index hides both.
        CheckedListBox1.Visible = (ToolStripComboBoxMode.SelectedIndex <= 0)
        CheckedListBoxBoQ.Visible = (ToolStripComboBoxMode.SelectedIndex = 1)

        ' During initialisation the visibility is still updated, but nothing is drawn.
        If UnderInit Then Exit Sub

        If ActiveDoc Is Nothing Then Exit Sub

        Draw(Nothing)

    End Sub

#End Region

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles ButtonDefault.Click

        If ComboBox1.SelectedIndex < 1 Then Exit Sub 'Do not allow this

        Dim templateName As String = CStr(ComboBox1.SelectedItem)

        Dim XDoc As New XDocument
        ' The directory string is joined directly to the file name, so it must already end with a
        ' path separator.
        Dim FileName As String = ElectricalOMCommon.Directories.Dir.StoredDetailsDir.ToString & "schedules.xml"
        If System.IO.File.Exists(FileName) Then
            XDoc = XDocument.Load(FileName)
            ' Every root child must carry Name and Default attributes. Each one whose Name matches
            ' gets "True" and all others get "False", so the default is replaced rather than added
            ' to.
            For Each X In XDoc.Root.Elements
                If X.Attribute("Name").Value = templateName Then
                    X.Attribute("Default").Value = CStr(True)
                Else
                    X.Attribute("Default").Value = CStr(False)
                End If
            Next
        End If
        XDoc.Save(FileName)
        MessageBox.Show("Default Template: " & templateName, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        If InitVariables.LicenseMethodRunning = LicenseMethod.Demo Or InitVariables.LicenseMethodRunning = LicenseMethod.NotSet Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim CableSchadulesCadExportSelectedDialog As New CableSchadulesCadExportSelectedDialog
        For Each p In ComboBoxPanels.Items
            CableSchadulesCadExportSelectedDialog.CheckedListBox1.Items.Add(p)
        Next

        Dim FolderBrowserDialog1 As New FolderBrowserDialog
        If CableSchadulesCadExportSelectedDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If FolderBrowserDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim savedCount As Integer = 0
                Dim selectedPanelIndex As Integer = ComboBoxPanels.SelectedIndex

                MiviTroBaseControl1.Visible = False
                Me.Cursor = Cursors.WaitCursor
                For Each i As Integer In CableSchadulesCadExportSelectedDialog.CheckedListBox1.CheckedIndices
                    ' Each panel is selected in the combo box before the active document is saved,
                    ' so the panels are exported one after another through the same selection.
                    ComboBoxPanels.SelectedIndex = i
                    Dim panelName As String = ComboBoxPanels.SelectedItem.ToString
                    panelName = ElectricalOMCommon.Functions.GetExportFileDescription(panelName)

                    Dim FileName As String = FolderBrowserDialog1.SelectedPath & "\EOM_CableSchedule_" & panelName & ".dwg"

                    Dim intCount As Integer = 1
                    ' Picks the first free name: if EOM_CableSchedule_A.dwg exists it tries
                    ' A(1).dwg, then A(2).dwg, and so on, so no existing file is overwritten.
                    Do While System.IO.File.Exists(FileName)
                        FileName = FolderBrowserDialog1.SelectedPath & "\EOM_CableSchedule_" & panelName & "(" & intCount & ").dwg"
                        intCount += 1
                    Loop
                    ' savedCount counts only successful saves, and it is the total reported to the user.
                    If ActiveDoc.SaveAs(FileName) Then savedCount += 1
                Next
                ' The panel selected before the export is restored only when at least one save
                ' succeeded.
                If savedCount > 0 Then ComboBoxPanels.SelectedIndex = selectedPanelIndex
                Me.Cursor = Cursors.Default
                MiviTroBaseControl1.Visible = True
                MessageBox.Show("Total exports: " & savedCount, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        End If

    End Sub

#Region "Circuits Selection"

    Private Sub ToolStripButtonCircuitSelections_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCircuitSelections.Click

        Me.Cursor = Cursors.WaitCursor

        With _main


            Dim DB_SelectionForReport As New DB_SelectionForReport
            ' The selected tree node is passed to the dialog only when it is an element.
            If TypeOf .TreeView1.SelectedNode Is element Then
                DB_SelectionForReport.selectedElement = DirectCast(CObj(.TreeView1.SelectedNode), element)
            End If
            DB_SelectionForReport.CircuitsDic = New Dictionary(Of String, element)
            DB_SelectionForReport.RowsDic = New Dictionary(Of String, DataGridViewRow)

            ' Only the second tree level is scanned for boards, and AddDbCircuits recurses below
            ' that.
            For Each db1 As Tree.TreeNode In .TreeView1.Nodes
                For Each db2 As Tree.TreeNode In db1.Nodes
                    If db2.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                        AddDbCircuits(DirectCast(CObj(db2), db), DB_SelectionForReport)
                    End If
                Next
            Next


            'Remove all DB sheets
            Dim llTable As New List(Of TabPage)
            ' Tabs are gathered first and removed afterwards, because removing pages while
            ' enumerating TabPages would invalidate the enumeration.
            For Each tpage As TabPage In DB_SelectionForReport.TabControl1.TabPages
                If tpage Is DB_SelectionForReport.TabPageCircuits Then Continue For
                llTable.Add(tpage)
            Next
            For Each tpage In llTable
                DB_SelectionForReport.TabControl1.TabPages.Remove(tpage)
            Next


            DB_SelectionForReport.Text = "Circuit selection"

            ' The wait cursor is cleared before the modal dialog so the user gets a normal pointer
            ' while choosing.
            Me.Cursor = Cursors.Default

            If DB_SelectionForReport.ShowDialog(Me) = DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor

                ' Every key in RowsDic must also exist in CircuitsDic, or the lookup throws.
                ' Column 1 holds the check state, and an unchecked row sets ReportUnCheckedCircuit
                ' to True.
                For Each s In DB_SelectionForReport.RowsDic.Keys
                    Dim IsChecked = DB_SelectionForReport.RowsDic(s)
                    DB_SelectionForReport.CircuitsDic(s).ReportUnCheckedCircuit = Not CBool(IsChecked.Cells(1).Value)
                Next

                ' Marks the main document as having unsaved changes.
                .isSave = "*"

                Draw(Nothing)

                Me.Cursor = Cursors.Default
            End If

        End With
    End Sub

    ''' <summary>
    ''' Adds a board and everything under it to the selection dialog, depth first, so a board's row
    ''' comes before the rows of its circuits and sub-boards.
    ''' </summary>
    Public Sub AddDbCircuits(d As db, dbs As DB_SelectionForReport)

        ' Only boards that pass contitionForDBPage appear in the boards list, ticked unless
        ' ReportUnChecked is set. Every board still gets a circuit row.
        If db.contitionForDBPage(d, True) Then
            dbs.CheckedListBoxBoards.Items.Add(d, Not d.ReportUnChecked)
        End If

        dbs.AddCircuitRow(d)

        For Each el As element In DirectCast(d, Tree.TreeNode).Nodes
            ' Drawing nodes are skipped. Nested boards recurse, and any other child becomes a
            ' circuit row.
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Drawing Then Continue For
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                AddDbCircuits(DirectCast(CObj(el), db), dbs)
            Else
                dbs.AddCircuitRow(el)
            End If
        Next

    End Sub


#End Region

End Class
