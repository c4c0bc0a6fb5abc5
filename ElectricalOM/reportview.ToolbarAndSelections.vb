Imports System.ComponentModel
Imports DevExpress.XtraPdfViewer
Imports DevExpress.XtraBars
Imports DevExpress.Utils
Imports ElectricalOMCommon
Imports PelmeRa

Partial Public Class reportview
    Inherits System.Windows.Forms.UserControl


''' <summary>
''' Only acts while IsLoad is true, and only top-level nodes are stored, keyed by their Tag;
''' add-or-update means checking the same report twice overwrites its entry instead of adding a
''' duplicate key. A child node's check still sets the main.isSave marker.
''' </summary>
Private Sub TreeView1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCheck
    If IsLoad Then
        If e.Node.Parent Is Nothing Then
            If Not main.ProjectData.ReportsSelected.ContainsKey(e.Node.Tag) Then
                main.ProjectData.ReportsSelected.Add(e.Node.Tag, e.Node.Checked)
            Else
                main.ProjectData.ReportsSelected(e.Node.Tag) = e.Node.Checked
            End If
        End If
        main.isSave = "*"
    End If

End Sub

Private Sub ToolStripButtonDoc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonDoc.Click
    Try

        ' Demo and NotSet license modes are refused before any dialog opens, so the export fields
        ' below are never touched in that case.
        If (InitVariables.LicenseMethodRunning = LicenseMethod.Demo) Or (InitVariables.LicenseMethodRunning = LicenseMethod.NotSet) Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim sfd As New SaveFileDialog
        sfd.FileName = "Report Export.rtf"
        sfd.Filter = "RTF File (*.rtf)|*.rtf"
        If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The export fields are set just before reusing the generate-reports handler, and the
            ' two lines after End Try clear them whether the export succeeded, was cancelled at
            ' the dialog or raised a caught error.
            DocExportFile = sfd.FileName
            DocExport = True
            ToolStripButtonGenerateReports_Click(sender, e)
            If MessageBox.Show("Open the file?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                ElectricalOMCommon.Functions.OpenFileWebSiteProccess(sfd.FileName)

            End If
        End If
    Catch ex As Exception
        MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
    DocExport = False
    DocExportFile = ""
End Sub

Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExportExcel.Click

    Try

        If (InitVariables.LicenseMethodRunning = LicenseMethod.Demo) Or (InitVariables.LicenseMethodRunning = LicenseMethod.NotSet) Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Counts checked top-level nodes only (children are not looked at), and rf keeps the text
        ' of the last checked one as the default file name. Exactly one is required: with two
        ' checked, ss is 2 and the second message is shown.
        Dim ss As Integer = 0
        Dim rf As String = ""
        For Each n As TreeNode In TreeView1.Nodes
            If n.Checked Then
                rf = n.Text
                ss += 1
            End If
        Next
        If ss = 0 Then
            ' The message language follows Electrical2OMeditionFunctions.lang; any value other
            ' than "_en" gets the Greek text.
            If Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show("Please choose one report item first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Παρακαλώ επιλέξτε πρώτα ένα στοιχείο αναφοράς.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        If ss > 1 Then
            If Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show("Only one report item can be exported to excel. Please select one report item only.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Μόνο ένα στοιχείο αναφοράς μπορείτε να επιλέξετε κατά την εξαγωγή σε excel.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        Dim sfd As New SaveFileDialog
        sfd.FileName = rf & ".xlsx"
        sfd.Filter = "Excel File (*.xlsx)|*.xlsx"
        If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            DocExportFile = sfd.FileName
            DocExport = True
            ToolStripButtonGenerateReports_Click(sender, e)
            If MessageBox.Show("Open the file?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ElectricalOMCommon.Functions.OpenFileWebSiteProccess(sfd.FileName)
            End If
        End If

    Catch ex As Exception
        MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
    DocExport = False
    DocExportFile = ""

End Sub

''' <summary>
''' Only top-level nodes are changed, and each assignment raises AfterCheck, which records the
''' choice in ReportsSelected when IsLoad is set.
''' </summary>
Private Sub ToolStripButtonSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonSelectAll.Click
    For Each n As TreeNode In TreeView1.Nodes
        n.Checked = True
    Next
End Sub

Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

    ' Clears every top-level node, and each change passes through AfterCheck in the same way as
    ' select-all.
    For Each n As TreeNode In TreeView1.Nodes
        n.Checked = False
    Next

End Sub

Private Sub ToolStripButtonPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonPrint.Click

    If (InitVariables.LicenseMethodRunning = LicenseMethod.Demo) Or (InitVariables.LicenseMethodRunning = LicenseMethod.NotSet) Then
        MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
    End If

    ' A non-Nothing result is treated as a printer problem; its text is shown and printing is
    ' skipped.
    Dim PrblsMsg As String = PrinterCheck.DefaultPrinterProblem()
    If PrblsMsg IsNot Nothing Then
        MessageBox.Show(Me, PrblsMsg, "Print", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Exit Sub
    End If

    Try
        PdfViewer1.Print()
    Catch ex As Exception
        MessageBox.Show("Error printing", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

End Sub

''' <summary>
''' Any context-menu item whose caption contains "properties", in any letter case, is always hidden.
''' Every other item follows _allowprint, so when that is False the menu shows nothing.
''' </summary>
Private Sub PdfViewer1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraPdfViewer.PdfPopupMenuShowingEventArgs) Handles PdfViewer1.PopupMenuShowing
    For Each bl As BarItemLink In e.ItemLinks


        If bl.Caption.ToString.ToLower.Contains("properties") Then

            bl.Visible = False
        Else

            bl.Visible = _allowprint
        End If

    Next
End Sub

#Region "SelectionOptionOfReport"

    ''' <summary>
    ''' Recursive walk of one board. The board appears in the board list only if contitionForDBPage
    ''' passes, pre-checked unless ReportUnChecked, but it always gets a circuit row. Circuit_bus
    ''' children are skipped together with everything under them, nested boards recurse, and all
    ''' other children get a row.
    ''' </summary>
    Public Sub AddDbCircuits(d As db, dbs As DB_SelectionForReport)

        If db.contitionForDBPage(d, True) Then
            dbs.CheckedListBoxBoards.Items.Add(d, Not d.ReportUnChecked)
        End If

        dbs.AddCircuitRow(d)
        For Each child As element In d.Nodes
            If child.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.Circuit_bus Then
                If child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    AddDbCircuits(CType(child, db), dbs)
                Else
                    dbs.AddCircuitRow(child)
                End If

            End If
        Next
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton2.Click
        ' Does nothing when there is no active supply.
        If main.ActiveSupply IsNot Nothing Then
            Dim dbs As DB_SelectionForReport

            Cursor = Cursors.WaitCursor
            dbs = New DB_SelectionForReport()

            dbs.ShowSelectivityPage = True
            dbs.SingleDeviceInProject = ReportDataSetFunctions.ProjectSingleDevice(main.TreeView1.Nodes, main.ProjectData.ExcludeSpareSelectivity)
            ' The lambda captures this dialog instance, so the dialog can store its current checks
            ' through SaveReportSelections without closing.
            dbs.SaveSelections = Sub()
                                     SaveReportSelections(dbs)
                                 End Sub

            dbs.ClearSavedSelections = AddressOf ClearSavedReportSelections
            dbs.HasSavedSelections = main.ProjectData.ReportSelectionsSaved

            If TypeOf main.TreeView1.SelectedNode Is element Then dbs.selectedElement = main.TreeView1.SelectedNode

            dbs.CircuitsDic = New Dictionary(Of String, element)
            dbs.RowsDic = New Dictionary(Of String, DataGridViewRow)


            ' Only boards that are direct children of the tree's root nodes start a walk; deeper
            ' boards are reached through the recursion in AddDbCircuits.
            For Each r As Tree.TreeNode In main.TreeView1.Nodes
                For Each c As Tree.TreeNode In r.Nodes
                    If c.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                        AddDbCircuits(CType(c, db), dbs)
                    End If
                Next
            Next
            ' The list is created on first use so the Contains test below works. A page starts
            ' checked unless its Tag.Name is in the exclusion list.
            If main.ProjectData.PagesExcludedFromReport Is Nothing Then main.ProjectData.PagesExcludedFromReport = New List(Of String)
            For Each tss As LayersItem In main.LayersComboBox.Items
                dbs.CheckedListBoxSchematicPages.Items.Add(tss, Not main.ProjectData.PagesExcludedFromReport.Contains(tss.Tag.Name))
            Next

            dbs.CheckBoxUseWaterMark.Checked = useWaterMark
            If UserWaterMark IsNot Nothing Then dbs.TextBoxWaterMark.Text = UserWaterMark
            dbs.ButtonWaterMarkColour.BackColor = WaterMarkColour
            dbs.TrackBar1.Value = WaterMarkOpacity
            ' Shows the value as a percentage of the track bar's maximum; for example, value 30
            ' with maximum 100 gives "Transparency (30%)".
            dbs.LabelOpacity.Text = "Transparency (" & Math.Round((100 * dbs.TrackBar1.Value) / dbs.TrackBar1.Maximum) & "%)"

            dbs.CheckBoxExcludeExisting.Checked = main.ProjectData.ExcludeExisting
            dbs.CheckBoxExcludeInactive.Checked = main.ProjectData.ExcludeInactive
            dbs.CheckBoxExcludeCriticalWarnings.Checked = main.ProjectData.ExcludeWarningsFromCoverPage
            dbs.CheckBoxExcludeLengthFromCalcReport.Checked = main.ProjectData.ExcludeLengthFromCalcReports
            dbs.CheckBoxExcludeLengthFromCircuitSchedules.Checked = main.ProjectData.ExcludeLengthFromSchedules
            dbs.CheckBoxExcBTSectionsFromCableSchedules.Checked = main.ProjectData.ExcludeBTSectionsFromCableSchedules
            dbs.CheckBoxExcludeAdditionalNotesInCableSchedules.Checked = main.ProjectData.ExcludeAdditionalNotesInCableSchedules
            dbs.CheckBoxExcludeSpareSelectivity.Checked = main.ProjectData.ExcludeSpareSelectivity
            dbs.CheckBoxExtraDocPerPage.Checked = main.ProjectData.ExtraDocPerPage


            ' The cursor is reset before the modal dialog. On Cancel nothing is written back, and
            ' the cursor stays at its default.
            Cursor = Cursors.Default
            If dbs.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Cursor = Cursors.WaitCursor
                ' Called before any grid cell below is read.
                dbs.CommitCircuitEdits()
                ' Iterates main.MultiThreadDbs rather than the dialog list, but applies the same
                ' contitionForDBPage test. Boards that never appeared in the list therefore keep
                ' their ReportUnChecked value.
                For Each d As db In main.MultiThreadDbs
                    If db.contitionForDBPage(d, True) Then
                        d.ReportUnChecked = Not dbs.CheckedListBoxBoards.CheckedItems.Contains(d)
                    End If
                Next

                ' Cells(1) of each row holds the include flag, so an unchecked row sets
                ' ReportUnCheckedCircuit to True. Every RowsDic key must also exist in
                ' CircuitsDic, or the lookup throws.
                For Each key As String In dbs.RowsDic.Keys

                    dbs.CircuitsDic(key).ReportUnCheckedCircuit = Not CBool(dbs.RowsDic(key).Cells(1).Value)

                Next
                For Each key As String In dbs.SelectivityRowsDic.Keys
                    dbs.CircuitsDic(key).ReportUnCheckedSelectivity = Not CBool(dbs.SelectivityRowsDic(key).Cells(1).Value)
                Next


                ' The page exclusion list is rebuilt from scratch from the unchecked pages,
                ' identified by Tag.Name.
                main.ProjectData.PagesExcludedFromReport.Clear()
                For Each tss As LayersItem In main.LayersComboBox.Items
                    If Not dbs.CheckedListBoxSchematicPages.CheckedItems.Contains(tss) Then
                        main.ProjectData.PagesExcludedFromReport.Add(tss.Tag.Name)
                    End If
                Next

                main.ProjectData.ExcludeWarningsFromCoverPage = dbs.CheckBoxExcludeCriticalWarnings.Checked
                main.ProjectData.ExcludeExisting = dbs.CheckBoxExcludeExisting.Checked
                main.ProjectData.ExcludeInactive = dbs.CheckBoxExcludeInactive.Checked
                main.ProjectData.ExcludeLengthFromSchedules = dbs.CheckBoxExcludeLengthFromCircuitSchedules.Checked
                main.ProjectData.ExcludeLengthFromCalcReports = dbs.CheckBoxExcludeLengthFromCalcReport.Checked
                main.ProjectData.ExcludeBTSectionsFromCableSchedules = dbs.CheckBoxExcBTSectionsFromCableSchedules.Checked
                main.ProjectData.ExcludeAdditionalNotesInCableSchedules = dbs.CheckBoxExcludeAdditionalNotesInCableSchedules.Checked
                main.ProjectData.ExcludeSpareSelectivity = dbs.CheckBoxExcludeSpareSelectivity.Checked
                main.ProjectData.ExtraDocPerPage = dbs.CheckBoxExtraDocPerPage.Checked
                useWaterMark = dbs.CheckBoxUseWaterMark.Checked
                ' The watermark text is kept only while the watermark is enabled. Otherwise it
                ' becomes Nothing, so on the next opening the text box keeps its own default.
                If dbs.CheckBoxUseWaterMark.Checked Then
                    UserWaterMark = dbs.TextBoxWaterMark.Text
                Else
                    UserWaterMark = Nothing
                End If

                WaterMarkColour = dbs.ButtonWaterMarkColour.BackColor
                WaterMarkOpacity = dbs.TrackBar1.Value
                main.isSave = "*"
                Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the dialog's live checkbox and grid state as fresh exclusion lists: boards by Key,
    ''' pages by PageKey() and circuits by dictionary key. Only unchecked entries are recorded, and
    ''' list items that are not a db or a LayersItem are skipped by TryCast. This is separate from
    ''' the write-back done on OK in the dialog handler.
    ''' </summary>
    Private Sub SaveReportSelections(dbs As DB_SelectionForReport)
        With main.ProjectData
            .ReportExcludedBoards = New List(Of String)
            For i As Integer = 0 To dbs.CheckedListBoxBoards.Items.Count - 1
                Dim d As db = TryCast(dbs.CheckedListBoxBoards.Items(i), db)
                If d IsNot Nothing AndAlso Not dbs.CheckedListBoxBoards.GetItemChecked(i) Then
                    .ReportExcludedBoards.Add(d.Key)
                End If
            Next

            .ReportExcludedPages = New List(Of String)
            For i As Integer = 0 To dbs.CheckedListBoxSchematicPages.Items.Count - 1
                Dim p As LayersItem = TryCast(dbs.CheckedListBoxSchematicPages.Items(i), LayersItem)
                If p IsNot Nothing AndAlso Not dbs.CheckedListBoxSchematicPages.GetItemChecked(i) Then
                    .ReportExcludedPages.Add(p.PageKey())
                End If
            Next

            .ReportExcludedCircuits = New List(Of String)
            For Each kv As KeyValuePair(Of String, DataGridViewRow) In dbs.RowsDic
                If Not CBool(kv.Value.Cells(1).Value) Then .ReportExcludedCircuits.Add(kv.Key)
            Next

            .ReportExcludedSelectivityCircuits = New List(Of String)
            For Each kv As KeyValuePair(Of String, DataGridViewRow) In dbs.SelectivityRowsDic
                If Not CBool(kv.Value.Cells(1).Value) Then .ReportExcludedSelectivityCircuits.Add(kv.Key)
            Next

            .ReportSelectionsSaved = True
        End With
        main.isSave = "*"
    End Sub

    ''' <summary>
    ''' Sets the lists to Nothing rather than emptying them, and clears ReportSelectionsSaved.
    ''' </summary>
    Private Sub ClearSavedReportSelections()
        With main.ProjectData
            .ReportSelectionsSaved = False
            .ReportExcludedBoards = Nothing
            .ReportExcludedPages = Nothing
            .ReportExcludedCircuits = Nothing
            .ReportExcludedSelectivityCircuits = Nothing
        End With
        main.isSave = "*"
    End Sub

    Private Sub ToolStripButtonUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonUp.Click
        ' Moves by one place upwards.
        MoveReport(-1)
    End Sub

    Private Sub ToolStripButtonDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonDown.Click
        ' Moves by one place downwards.
        MoveReport(1)
    End Sub

#End Region

#Region "ReportTempales"

    ''' <summary>
    ''' Rebuilds the template combo with "Default" always at index 0. An explicit name wins;
    ''' otherwise the current selection is kept if possible. For example, with s Nothing and "Site
    ''' A" selected, "Site A" is reselected if the file still lists it, and the combo falls back to
    ''' index 0 if not. The flag is set because clearing and reselecting raise SelectedIndexChanged,
    ''' which calls LoadReportTemplate, and that method returns at once while the flag is set.
    ''' </summary>
    Public Sub BuildReports(s As String)

        ReportTemplatesUnderBuild = True

        Dim tn As String = "Default"
        If s IsNot Nothing Then
            tn = s
        Else
            If Me.ComboReportTemplaces.SelectedItem IsNot Nothing Then tn = Me.ComboReportTemplaces.SelectedItem
        End If

        Me.ComboReportTemplaces.Items.Clear()
        Me.ComboReportTemplaces.Items.Add("Default")
        Try

            ' Without a template file only "Default" is offered.
            If Not IO.File.Exists(ReportTemplatesStoredDetails.path) Then
                Me.ComboReportTemplaces.SelectedIndex = 0

                ReportTemplatesUnderBuild = False
                Exit Sub
            End If



            Dim defDoc As New Xml.XmlDocument

            Dim FileNode As String = "ReportSelection"

            defDoc.Load(ReportTemplatesStoredDetails.path)
            ' One combo item is added for each ReportSelection element, taken from its name
            ' attribute.
            For Each rprt As Xml.XmlNode In defDoc.DocumentElement.ChildNodes
                If rprt.Name = FileNode Then
                    Me.ComboReportTemplaces.Items.Add(rprt.Attributes("name").Value)
                End If

            Next
            ' IndexOf uses exact string matching here, while LoadReportTemplate compares names
            ' without regard to case.
            If Me.ComboReportTemplaces.Items.IndexOf(tn) >= 0 Then
                Me.ComboReportTemplaces.SelectedIndex = Me.ComboReportTemplaces.Items.IndexOf(tn)
            Else
                Me.ComboReportTemplaces.SelectedIndex = 0
            End If
        Catch ex As Exception
            Me.ComboReportTemplaces.SelectedIndex = 0
            ReportTemplatesUnderBuild = False
        End Try
        ReportTemplatesUnderBuild = False

    End Sub
    ''' <summary>
    ''' Passes the current template data to the dialog under NODE, and names the selected template
    ''' only when it is not "Default". After the dialog, the combo is rebuilt around the dialog's
    ''' list selection on OK, or the current selection on cancel. The template is then loaded
    ''' explicitly, because the rebuild suppressed the change events.
    ''' </summary>
    Private Sub ToolStripButtonTemplates_Click(sender As Object, e As EventArgs) Handles ToolStripButtonTemplates.Click

        Dim config As New ReportTemplatesStoredDetails


        config.DATA.Add(ReportTemplatesStoredDetails.NODE, ReportTemplateData())
        config.TextBox1.Text = ""
        If ComboReportTemplaces.SelectedIndex > 0 Then config.SelectedName = ComboReportTemplaces.SelectedItem
        If config.ShowDialog = Windows.Forms.DialogResult.OK Then
            BuildReports(config.ListBox1.SelectedItem)
        Else
            BuildReports(Nothing)
        End If
        LoadReportTemplate()
    End Sub
    ''' <summary>
    ''' Index 0 ("Default") applies the default checks. Otherwise the first element whose name
    ''' matches the selection, ignoring case, has every attribute, name included, copied into the
    ''' inner Hashtable. Exceptions are swallowed, so a bad file simply leaves the current checks as
    ''' they are.
    ''' </summary>
    Public Sub LoadReportTemplate()

        If ReportTemplatesUnderBuild Then Exit Sub

        If ComboReportTemplaces.SelectedIndex = 0 Then
            SetDefaultChecks()
        Else
            Dim cod As New Xml.XmlDocument
            Try
                If Not IO.File.Exists(ReportTemplatesStoredDetails.path) Then Exit Sub
                cod.Load(ReportTemplatesStoredDetails.path)
                Dim tt As New Hashtable
                tt.Add(ReportTemplatesStoredDetails.NODE, New Hashtable)
                For Each x As Xml.XmlNode In cod.DocumentElement.ChildNodes
                    If x.Name = ReportTemplatesStoredDetails.NODE AndAlso x.Attributes("name").Value.ToUpper = Me.ComboReportTemplaces.SelectedItem.ToUpper Then
                        For Each att As Xml.XmlAttribute In x.Attributes
                            tt(ReportTemplatesStoredDetails.NODE).item(att.Name) = att.Value
                        Next
                        Exit For
                    End If
                Next
                ' If no element matched, ApplyReportTemplate receives an empty Hashtable.
                ApplyReportTemplate(tt(ReportTemplatesStoredDetails.NODE))
            Catch ex As Exception
            End Try


        End If

    End Sub

    Private Sub ComboReportTemplaces_Click(sender As Object, e As EventArgs) Handles ComboReportTemplaces.SelectedIndexChanged
        ' Also fires while BuildReports clears and reselects the combo; the
        ' ReportTemplatesUnderBuild check inside LoadReportTemplate makes those calls return at
        ' once.
        LoadReportTemplate()
    End Sub
#End Region

End Class
