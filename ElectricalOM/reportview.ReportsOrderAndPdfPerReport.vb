' Lets the user reorder the report nodes in the tree, keeps that order in the project data and in
' report templates, and exports each report to its own PDF. The first two root nodes stay fixed as
' the cover and contents entries, and the reports start at index 2, each tagged with an integer
' type. The stored order and the current tree are merged by ArrangedOrder, so report types missing
' from a saved list still get a sensible place. The PDF export builds one report at a time through
' the normal generate handler, then restores every field it changed.
Imports System.Globalization
Imports System.Linq
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon
Imports DevExpress.XtraPdfViewer

Partial Public Class reportview
    Inherits System.Windows.Forms.UserControl

    'Report properties  

    Private Function CanMoveReport(n As TreeNode, delta As Integer) As Boolean
        Dim result As Boolean
        If n Is Nothing OrElse n.Parent IsNot Nothing OrElse n.Index < 2 Then
            result = False
        Else
            Dim target As Integer = n.Index + delta
            result = target >= 2 AndAlso Not (target > TreeView1.Nodes.Count - 1)
        End If
        Return result
    End Function

    Private Sub MoveReport(delta As Integer)
        Dim node As TreeNode = TreeView1.SelectedNode
        If CanMoveReport(node, delta) Then
            ' The target is taken before Remove. For delta +1 from index 3, the node is removed
            ' and then inserted at 4, which puts it after the node that slid back to 3.
            Dim target As Integer = node.Index + delta
            node.Remove()
            TreeView1.Nodes.Insert(target, node)
            TreeView1.SelectedNode = node
            SaveReportsOrder()
        End If
    End Sub

    ''' <summary>
    ''' Reads the report type tags from index 2 onward in tree order, skipping the cover and
    ''' contents nodes.
    ''' </summary>
    Private Function CurrentReportsOrder() As List(Of Integer)
        Dim order As New List(Of Integer)
        For i As Integer = 2 To TreeView1.Nodes.Count - 1
            order.Add(CInt(TreeView1.Nodes(i).Tag))
        Next
        Return order
    End Function

    ''' <summary>
    ''' Parts that are empty or not integers are skipped. For example, "3, 5,,x" gives [3, 5], and
    ''' an empty string gives an empty list, which ArrangeReports ignores.
    ''' </summary>
    Private Shared Function ParseReportsOrder(text As String) As List(Of Integer)
        Dim order As New List(Of Integer)
        Dim parts As String() = text.Split({","c}, StringSplitOptions.None)
        For Each part As String In parts
            Dim value As Integer
            If Integer.TryParse(part.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, value) Then
                order.Add(value)
            End If
        Next
        Return order
    End Function

    Public Sub ApplyReportsOrder()
        If Me.main IsNot Nothing AndAlso Me.main.ProjectData IsNot Nothing Then
            ArrangeReports(Me.main.ProjectData.ReportsOrder)
        End If
    End Sub

    ''' <summary>
    ''' Unlike ApplyReportsOrder, this also writes the resulting tree order back to the project,
    ''' which can mark it unsaved.
    ''' </summary>
    Private Sub UseReportsOrder(order As List(Of Integer))
        ArrangeReports(order)
        SaveReportsOrder()
    End Sub

    Private Sub ArrangeReports(order As List(Of Integer))
        ' Does nothing unless the order has entries and the tree holds at least one report after
        ' the two fixed nodes.
        If order IsNot Nothing AndAlso order.Count <> 0 AndAlso TreeView1.Nodes.Count >= 3 Then
            Dim nodesByType As New Dictionary(Of Integer, TreeNode)
            For i As Integer = 2 To TreeView1.Nodes.Count - 1
                nodesByType(CInt(TreeView1.Nodes(i).Tag)) = TreeView1.Nodes(i)
            Next
            Dim arranged As List(Of TreeNode) = ArrangedOrder(order, _programOrder, nodesByType.Keys.ToList()).Select(Function(t) nodesByType(t)).ToList()
            Dim selected As TreeNode = TreeView1.SelectedNode
            TreeView1.BeginUpdate()
            Try
                ' Moves each node into slot i+2 only when it is not already there, so an unchanged
                ' order touches no nodes.
                For i As Integer = 0 To arranged.Count - 1
                    Dim node As TreeNode = arranged(i)
                    If node.Index <> i + 2 Then
                        node.Remove()
                        TreeView1.Nodes.Insert(i + 2, node)
                    End If
                Next
            Finally
                TreeView1.EndUpdate()
            End Try
            ' Remove can change the selection, so the previous node is reselected if it is still
            ' in this tree.
            If selected IsNot Nothing AndAlso selected.TreeView Is TreeView1 Then
                TreeView1.SelectedNode = selected
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the entries of order that are present, dropping repeats, then adds each present type
    ''' it left out, in program order. Each one goes right after the nearest type that precedes it
    ''' in program and is already placed, or at the front if there is none. Types not in program go
    ''' at the end.
    ''' </summary>
    Friend Shared Function ArrangedOrder(order As List(Of Integer), program As List(Of Integer), present As List(Of Integer)) As List(Of Integer)
        Dim presentSet As New HashSet(Of Integer)(present)
        Dim result As New List(Of Integer)
        For Each t As Integer In order
            If presentSet.Contains(t) AndAlso Not result.Contains(t) Then
                result.Add(t)
            End If
        Next
        ' Worked case: order [5,3], program [1,3,5,7], present [1,3,5,7]. The first loop gives
        ' [5,3] and missing is [1,7]. Type 1 has no earlier program type, so it goes to the front:
        ' [1,5,3]. For type 7, the nearest earlier type is 5 at index 1, so 7 goes in at 2:
        ' [1,5,7,3].
        Dim missing As List(Of Integer) = present.Where(Function(t) Not result.Contains(t)).OrderBy(Function(t) program.IndexOf(t)).ToList()
        For Each t As Integer In missing
            Dim position As Integer = 0
            Dim programIndex As Integer = program.IndexOf(t)
            If programIndex < 0 Then
                position = result.Count
            Else
                For k As Integer = programIndex - 1 To 0 Step -1
                    Dim previous As Integer = result.IndexOf(program(k))
                    If previous >= 0 Then
                        position = previous + 1
                        Exit For
                    End If
                Next
            End If
            result.Insert(position, t)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Stores a check state for every root node, including cover and contents, under "_" plus its
    ''' type. The report order goes under TemplateOrderKey as a comma-separated list.
    ''' </summary>
    Friend Function ReportTemplateData() As Hashtable
        Dim data As New Hashtable
        For Each node As TreeNode In TreeView1.Nodes
            data.Add("_" & CStr(CInt(node.Tag)), node.Checked)
        Next
        data.Add(TemplateOrderKey, String.Join(",", CurrentReportsOrder()))
        Return data
    End Function

    Friend Sub ApplyReportTemplate(data As Hashtable)
        ' Defaults are applied first, so nodes that have no entry, or a value TryParse cannot
        ' read, keep their default state. Both Boolean values and "True"/"False" strings are
        ' accepted.
        SetDefaultChecks()
        For Each node As TreeNode In TreeView1.Nodes
            Dim value As Object = data("_" & CStr(CInt(node.Tag)))
            Dim isChecked As Boolean
            If value IsNot Nothing AndAlso Boolean.TryParse(value.ToString(), isChecked) Then
                node.Checked = isChecked
            End If
        Next
        ' The order is applied only when it was stored as a string, and applying it also saves it
        ' to the project.
        Dim order As String = TryCast(data(TemplateOrderKey), String)
        If order IsNot Nothing Then
            UseReportsOrder(ParseReportsOrder(order))
        End If
    End Sub

    Private Sub SaveReportsOrder()
        If Me.main IsNot Nothing AndAlso Me.main.ProjectData IsNot Nothing Then
            Dim order As List(Of Integer) = CurrentReportsOrder()
            Dim savedOrder As List(Of Integer) = Me.main.ProjectData.ReportsOrder
            ' The project is flagged unsaved only when the order really differs from the stored
            ' one, so a repeated save of the same order changes nothing.
            If savedOrder Is Nothing OrElse Not savedOrder.SequenceEqual(order) Then
                Me.main.ProjectData.ReportsOrder = order
                Me.main.isSave = "*"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the per-report export button right after the existing PDF export button, using its
    ''' image and the current print permission.
    ''' </summary>
    Private Sub AddPdfPerReportButton()
        Dim button As New ToolStripButton("Export Pdf" & vbCrLf & "per report") With {
            .Image = ToolStripButtonExportPDF.Image,
            .ImageScaling = ToolStripItemImageScaling.None,
            .ImageTransparentColor = Color.Magenta,
            .TextImageRelation = TextImageRelation.ImageAboveText,
            .Name = "ToolStripButtonExportPdfPerReport",
            .Enabled = _allowprint}
        AddHandler button.Click, Sub(sender As Object, e As EventArgs)
                                     ExportPdfPerReport()
                                 End Sub
        ToolStrip1.Items.Insert(ToolStrip1.Items.IndexOf(ToolStripButtonExportPDF) + 1, button)
    End Sub

    ''' <summary>
    ''' Builds one wizard item per report node. Each item takes its cover and contents defaults from
    ''' the current checks on nodes 0 and 1.
    ''' </summary>
    Private Function PdfPerReportItems(hasFront As Boolean, hasLast As Boolean) As List(Of ReportPdfExportItem)
        Dim items As New List(Of ReportPdfExportItem)
        For i As Integer = 2 To TreeView1.Nodes.Count - 1
            Dim node As TreeNode = TreeView1.Nodes(i)
            items.Add(New ReportPdfExportItem With {
                .Type = CInt(node.Tag),
                .Name = node.Text,
                .Selected = node.Checked,
                .Cover = TreeView1.Nodes(0).Checked,
                .Contents = TreeView1.Nodes(1).Checked,
                .FrontPages = hasFront,
                .LastPages = hasLast})
        Next
        Return items
    End Function

    Private Shared Function HasIncludedPages(list As List(Of ReportCustomPage)) As Boolean
        If list IsNot Nothing Then
            Return list.Any(Function(p) p.Included)
        End If
        Return False
    End Function

    Private Sub ExportPdfPerReport()
        If InitVariables.LicenseMethodRunning = LicenseMethod.Demo Or InitVariables.LicenseMethodRunning = LicenseMethod.NotSet Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        If Me.main Is Nothing OrElse Me.main.ProjectData Is Nothing OrElse TreeView1.Nodes.Count < 3 Then Return

        Dim hasFront As Boolean = HasIncludedPages(Me.main.ProjectData.ReportFrontPages)
        Dim hasLast As Boolean = HasIncludedPages(Me.main.ProjectData.ReportLastPages)
        Dim folder As String = _pdfPerReportFolder
        ' The folder comes from the last choice made in this control. Failing that, it uses the
        ' directory of the project file if that file exists, and then the user's Documents folder.
        ' Errors while reading the path are ignored so the fallback still applies.
        If String.IsNullOrEmpty(folder) Then
            Try
                If Not String.IsNullOrEmpty(Me.main.FILENAME_PATH) AndAlso IO.File.Exists(Me.main.FILENAME_PATH) Then
                    folder = IO.Path.GetDirectoryName(Me.main.FILENAME_PATH)
                End If
            Catch ex As Exception
            End Try
            If String.IsNullOrEmpty(folder) Then
                folder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            End If
        End If

        Dim options As ReportPdfExportOptions
        Using wizard As New ReportPdfExportWizard()
            wizard.Init(PdfPerReportItems(hasFront, hasLast), folder, _pdfPerReportFolderPerReport, hasFront, hasLast)
            If wizard.ShowDialog(Me) <> DialogResult.OK Then
                Return
            End If
            options = wizard.Options
        End Using
        ' The folder choices are kept in fields, so the next export in this control opens with
        ' them.
        _pdfPerReportFolder = options.Folder
        _pdfPerReportFolderPerReport = options.FolderPerReport

        If Not Me.main.ShowAnyWarningMessageForReportsContinue(Nothing) Then Return

        ' Snapshots the check states and the build fields that each generated report overwrites,
        ' so the Finally block can put the view back as it was.
        Dim checks As Dictionary(Of TreeNode, Boolean) = TreeView1.Nodes.Cast(Of TreeNode)().ToDictionary(Function(n) n, Function(n) n.Checked)
        Dim savedReportFile As String = reportFile
        Dim savedBuild As BuildLayout = LastBuild
        Dim savedPageNums As New Dictionary(Of TreeNode, Integer)(NodesPageNum)
        Dim savedPagesContent As Integer = pagesCovetContent
        Dim savedReportOK As Boolean = reportOK
        Dim savedIsLoad As Boolean = IsLoad
        Dim savedFiles As New List(Of String)
        Dim emptyReports As New List(Of String)
        Dim failedReports As New List(Of String)
        Dim problems As New List(Of String)
        Dim stoppedEarly As Boolean = False
        IsLoad = False
        _pdfPerReport = True
        Try
            Dim number As Integer = 0
            For Each item As ReportPdfExportItem In options.Items
                number += 1
                ' Items whose type has no node in the tree are skipped without a message, but they
                ' still count toward the progress number.
                Dim reportNode As TreeNode = TreeView1.Nodes.Cast(Of TreeNode)().FirstOrDefault(Function(n) CInt(n.Tag) = item.Type)
                If reportNode IsNot Nothing Then
                    For Each node As TreeNode In TreeView1.Nodes
                        ' Only this report is checked. The cover is checked when the item asks for
                        ' it, and contents follows the item, so every generated file holds just
                        ' this one report.
                        If node Is reportNode OrElse (node.Index = 0 AndAlso item.Cover) Then
                            node.Checked = True
                        ElseIf node.Index = 1 Then
                            node.Checked = item.Contents
                        Else
                            node.Checked = False
                        End If
                    Next
                    _includeFrontPages = item.FrontPages
                    _includeLastPages = item.LastPages
                    _pdfPerReportCaption = "Pdf per report: " & CStr(number) & " of " & CStr(options.Items.Count)
                    ' Clears the previous output, so the checks below only see what this run
                    ' produced.
                    reportFile = Nothing
                    LastBuild = Nothing
                    ToolStripButtonGenerateReports_Click(Me, EventArgs.Empty)
                    For Each problem As String In CustomPageProblems
                        If Not problems.Contains(problem) Then
                            problems.Add(problem)
                        End If
                    Next
                    ' A failed build stops the whole loop. stoppedEarly records whether later
                    ' items were left unbuilt, so the summary can say so.
                    If Not reportOK OrElse String.IsNullOrEmpty(reportFile) OrElse Not IO.File.Exists(reportFile) Then
                        failedReports.Add(item.Name)
                        stoppedEarly = number < options.Items.Count
                        Exit For
                    End If
                    ' A build with no body pages is listed as empty and no file is copied for it.
                    If LastBuild Is Nothing OrElse LastBuild.BodyPages = 0 Then
                        emptyReports.Add(item.Name)
                    Else
                        Dim targetFile As String = options.FileOf(item)
                        Try
                            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(targetFile))
                            ' An existing target file is overwritten. A copy or folder error lists
                            ' this report with the error text and moves on to the next item.
                            IO.File.Copy(reportFile, targetFile, True)
                            savedFiles.Add(targetFile)
                        Catch ex As Exception
                            failedReports.Add(item.Name & " (" & ex.Message & ")")
                        End Try
                    End If
                End If
            Next
        Finally
            For Each pair As KeyValuePair(Of TreeNode, Boolean) In checks
                pair.Key.Checked = pair.Value
            Next
            IsLoad = savedIsLoad
            _pdfPerReport = False
            _pdfPerReportCaption = Nothing
            ' Front and last pages are set back to included after the export.
            _includeFrontPages = True
            _includeLastPages = True
            reportFile = savedReportFile
            LastBuild = savedBuild
            ' NodesPageNum is refilled from the copy instead of being replaced, so the same
            ' dictionary instance is kept.
            NodesPageNum.Clear()
            For Each pair As KeyValuePair(Of TreeNode, Integer) In savedPageNums
                NodesPageNum.Add(pair.Key, pair.Value)
            Next
            pagesCovetContent = savedPagesContent
            reportOK = savedReportOK
        End Try

        Dim message As String = CStr(savedFiles.Count) & " PDF file(s) saved in " & options.Folder & "."
        If emptyReports.Count > 0 Then
            message = message & vbCrLf & vbCrLf & "Nothing to print, no file made:" & vbCrLf & String.Join(vbCrLf, emptyReports)
        End If
        If failedReports.Count > 0 Then
            message = message & vbCrLf & vbCrLf & "Not saved:" & vbCrLf & String.Join(vbCrLf, failedReports)
            If stoppedEarly Then
                message &= vbCrLf & "The reports after it were not built."
            End If
        End If
        If problems.Count > 0 Then
            message = message & vbCrLf & vbCrLf & "These pages were left out:" & vbCrLf & String.Join(vbCrLf, problems)
        End If
        ' The warning icon appears only for failed reports or dropped pages. Empty reports alone
        ' keep the information icon.
        Dim messageIcon As MessageBoxIcon = If(failedReports.Count > 0 OrElse problems.Count > 0, MessageBoxIcon.Warning, MessageBoxIcon.Information)
        ' The user is offered to open the folder only when at least one file was saved.
        If savedFiles.Count > 0 Then
            If MessageBox.Show(message & vbCrLf & vbCrLf & "Open the folder?", "Message", MessageBoxButtons.YesNo, messageIcon) = DialogResult.Yes Then
                ElectricalOMCommon.Functions.OpenFileWebSiteProccess(options.Folder)
                Return
            End If
        Else
            MessageBox.Show(message, "Message", MessageBoxButtons.OK, messageIcon)
        End If
    End Sub

    Private Sub SetLang()
        ' Only the "_en" language changes these captions. Any other value keeps the designer text.
        If Electrical2OMeditionFunctions.lang = "_en" Then
            ToolStripButtonGenerateReports.Text = "Generate report"
            ToolStripButtonExportExcel.Text = "Export to Excel" & vbCrLf & "(One report item)"
            ToolStripButtonExportPDF.Text = "Export to Pdf"
            ToolStripButtonDoc.Text = "Export to Rtf"
            ToolStripButtonPrint.Text = "Print"
        End If
    End Sub

    Public ReadOnly Property allowprint As Boolean
        Get
            Return _allowprint
        End Get
    End Property

    ''' <summary>
    ''' Clears the main reference before disposing the PDF viewer and then the control itself.
    ''' </summary>
    Public Sub _null()
        Me.main = Nothing
        PdfViewer1.Dispose()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Main is set before the menus, the button and the first build are created. IsLoad is set True
    ''' only after BuildReports, and the per-report export clears it during its runs and restores it
    ''' afterwards.
    ''' </summary>
    Public Sub Init(m As main, allowPrintValue As Boolean, watermark_ As String)
        _allowprint = allowPrintValue
        watermark = watermark_
        SetLang()
        Me.main = m
        AddCustomPagesMenu()
        AddPdfPerReportButton()
        AddReportMainNotes()
        BuildReports(Nothing)
        IsLoad = True
    End Sub
End Class
