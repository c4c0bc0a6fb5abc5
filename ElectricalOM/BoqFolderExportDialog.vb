''' <summary>
''' The choice of the projects and the output file of the "BOQ export from folder" command.
''' </summary>
Friend Class BoqFolderExportDialog

    ' Full paths of the listed files, in the order of the list; unticked ones are in the exclusion set.
    Private ReadOnly _filePaths As New List(Of String)
    ''' <summary>
    ''' Paths are compared case-insensitively, so a path saved in the settings with different letter
    ''' case still matches the listed file. Entries stay in the set when the folder changes and the
    ''' path is no longer listed, and ApplyTo saves all of them.
    ''' </summary>
    Private ReadOnly _excluded As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    ' Filling of the list; changes by the program do not touch the exclusion set.
    Private _fillingFiles As Boolean

    ' The path the user picked in the file dialog.
    Private _outputChosen As String

    ''' <summary>
    ''' True when the shown and confirmed path is the one the user picked in the file dialog,
    ''' not the one coming with the settings or typed.
    ''' </summary>
    Public ReadOnly Property ReplaceAsked As Boolean
        Get
            ' Run skips its own "Replace the existing file?" question when this is True, because
            ' the save dialog has already asked through OverwritePrompt. If the text is edited
            ' after picking, the trimmed text no longer matches and the result is False; a path
            ' that differs only in letter case still counts as picked.
            Return (_outputChosen IsNot Nothing AndAlso
                    String.Equals(_outputChosen, _output.Text.Trim(), StringComparison.OrdinalIgnoreCase))
        End Get
    End Property

    ''' <summary>
    ''' Builds the controls by hand, moving a running y offset down the form; the buttons share one
    ''' fixed bottom row.
    ''' </summary>
    Public Sub New(ByVal settings As BoqExportSettings)
        Text = "BOQ export from folder"
        Icon = Functions._MainForm.Icon
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(560, 486)

        ' Folder of the projects.
        Dim y = 14
        Controls.Add(New Label() With {.Text = "Folder with the projects (.eom):",
                                       .AutoSize = True, .Location = New Point(12, y)})
        y += 20
        _folder.SetBounds(12, y, 440, 23)
        Controls.Add(_folder)
        Dim browseFolder As New Button() With {.Text = "Browse..."}
        browseFolder.Location = New Point(460, y - 1)
        browseFolder.Size = New Size(88, 25)
        Controls.Add(browseFolder)

        ' The subfolder option and the number of the found projects.
        y += 30
        _subfolders.Location = New Point(12, y)
        Controls.Add(_subfolders)
        _found.Location = New Point(200, y + 2)
        Controls.Add(_found)

        ' The files to export; the unticked ones are left out.
        y += 28
        _files.SetBounds(12, y, 440, 200)
        Controls.Add(_files)
        Dim selectAll As New Button() With {.Text = "Select all"}
        selectAll.Location = New Point(460, y)
        selectAll.Size = New Size(88, 27)
        Controls.Add(selectAll)
        Dim clearAll As New Button() With {.Text = "Clear all"}
        clearAll.Location = New Point(460, y + 32)
        clearAll.Size = New Size(88, 27)
        Controls.Add(clearAll)
        y += 212

        ' The lay out of the bill of quantities of the Excel-file.
        Dim layoutGroup As New GroupBox() With {.Text = "Bill of quantities", .Location = New Point(12, y), .Size = New Size(536, 74)}
        _withoutTypes.Location = New Point(14, 22)
        _withTypes.Location = New Point(14, 46)
        layoutGroup.Controls.Add(_withoutTypes)
        layoutGroup.Controls.Add(_withTypes)
        Controls.Add(layoutGroup)

        ' The output file.
        y += 84
        Controls.Add(New Label() With {.Text = "Excel file:", .AutoSize = True, .Location = New Point(12, y)})
        y += 20
        _output.SetBounds(12, y, 440, 23)
        Controls.Add(_output)
        Dim browseOutput As New Button() With {.Text = "Browse..."}
        browseOutput.Location = New Point(460, y - 1)
        browseOutput.Size = New Size(88, 25)
        Controls.Add(browseOutput)

        ' Buttons.
        Dim orderBtn As New Button() With {.Text = "Order..."}
        orderBtn.Location = New Point(12, 448)
        orderBtn.Size = New Size(88, 27)
        Dim exportBtn As New Button() With {.Text = "Export"}
        exportBtn.Location = New Point(366, 448)
        exportBtn.Size = New Size(88, 27)
        Dim cancelBtn As New Button() With {.Text = "Cancel"}
        cancelBtn.Location = New Point(460, 448)
        cancelBtn.Size = New Size(88, 27)
        cancelBtn.DialogResult = DialogResult.Cancel
        Controls.Add(orderBtn)
        Controls.Add(exportBtn)
        Controls.Add(cancelBtn)
        AcceptButton = exportBtn
        CancelButton = cancelBtn

        ' The content from the settings.
        _folder.Text = settings.Folder
        _subfolders.Checked = settings.IncludeSubfolders
        _withTypes.Checked = settings.ByType
        _withoutTypes.Checked = Not settings.ByType
        _output.Text = settings.OutputFile
        _excluded.UnionWith(settings.Excluded)
        ' The list is filled once here. The change handlers are attached only afterwards, so
        ' setting the folder text and the subfolder box above does not rescan the folder a second
        ' time.
        _update_found()

        AddHandler _folder.TextChanged, AddressOf _update_found
        AddHandler _subfolders.CheckedChanged, AddressOf _update_found
        ' ItemCheck fires before the item's check state changes, so CheckedIndices still holds the
        ' old state inside the handler. The count is therefore refreshed through BeginInvoke,
        ' after the change has been applied. While _fillingFiles is set, ticks changed by the
        ' program leave the exclusion set alone.
        AddHandler _files.ItemCheck,
            Sub(s, e)
                If (Not _fillingFiles) Then
                    Dim path = _filePaths(e.Index)
                    If (e.NewValue = CheckState.Checked) Then
                        _excluded.Remove(path)
                    Else
                        _excluded.Add(path)
                    End If
                    ' After the toggle, the new state refreshes the count.
                    BeginInvoke(New Action(Sub() _update_count()))
                End If
            End Sub
        AddHandler selectAll.Click, Sub() _check_all(True)
        AddHandler clearAll.Click, Sub() _check_all(False)
        AddHandler browseFolder.Click, AddressOf _browse_folder
        AddHandler browseOutput.Click, AddressOf _browse_output
        ' The Order button returns Yes without needing an output file; Run treats Yes as "create
        ' order" and then shows this dialog again. Setting DialogResult closes the modal form, so
        ' a failed check keeps it open.
        AddHandler orderBtn.Click,
            Sub()
                If (_check(False)) Then
                    DialogResult = DialogResult.Yes
                End If
            End Sub
        ' The Export button closes with OK only when the folder, the ticks and the output file all
        ' pass _check.
        AddHandler exportBtn.Click,
            Sub()
                If (_check(True)) Then
                    DialogResult = DialogResult.OK
                End If
            End Sub
    End Sub

    ''' <summary>
    ''' Builds fresh settings from the current controls, so ProjectFiles sees the folder and
    ''' subfolder option as shown now, not as last saved.
    ''' </summary>
    Private Function _settings_now() As BoqExportSettings
        Dim s As New BoqExportSettings()
        ApplyTo(s)
        Return s
    End Function

    ''' <summary>Files of the folder structure; the ticks follow the exclusion set.</summary>
    Private Sub _update_found()
        ' This runs on every change of the folder text and the subfolder box, so the folder is
        ' rescanned as the user types.
        Dim projectFiles = _settings_now().ProjectFiles()

        _fillingFiles = True
        Try
            _files.BeginUpdate()
            _files.Items.Clear()
            _filePaths.Clear()
            Dim folder = _folder.Text.Trim()
            For Each path In projectFiles
                Dim relative = path
                ' Trimming the separator and adding exactly one makes the base Uri a directory;
                ' without it, MakeRelativeUri would keep the last folder name in the result. For
                ' example, folder C:\Jobs and file C:\Jobs\Site\a.eom give Site\a.eom, and
                ' UnescapeDataString turns %20 back into spaces.
                Try
                    ' An invalid folder text can make the Uri throw; the full path is then
                    ' shown instead.
                    relative = Uri.UnescapeDataString(New Uri(folder.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar).MakeRelativeUri(New Uri(path)).ToString()).Replace("/"c, IO.Path.DirectorySeparatorChar)
                Catch
                End Try
                _filePaths.Add(path)
                ' Each file is ticked unless its full path is in the exclusion set, so earlier
                ' choices survive a rescan.
                _files.Items.Add(relative, Not _excluded.Contains(path))
            Next
        Finally
            _files.EndUpdate()
            ' The flag is reset in Finally, so a failed fill does not leave the ItemCheck handler
            ' switched off.
            _fillingFiles = False
        End Try

        _update_count()
    End Sub

    ''' <summary>The number of the found projects and of the ticked ones.</summary>
    Private Sub _update_count()
        ' An empty folder box shows no text at all, while a missing folder shows a warning instead
        ' of counts.
        If (String.IsNullOrWhiteSpace(_folder.Text)) Then
            _found.Text = ""
        ElseIf (Not IO.Directory.Exists(_folder.Text.Trim())) Then
            _found.Text = "Folder not found"
        Else
            Dim n = _filePaths.Count
            ' For example, 3 listed files with 2 ticked give "3 projects found, 2 to export", and
            ' a single file gives "1 project found".
            _found.Text = n & If(n = 1, " project found", " projects found") & ", " &
                          _files.CheckedIndices.Count & " to export"
        End If
    End Sub

    ''' <summary>Ticks all the files in, or takes all ticks off.</summary>
    Private Sub _check_all(ByVal value As Boolean)
        ' SetItemChecked raises ItemCheck. The flag keeps the handler from queueing one count per
        ' item, so the set is updated here and the count is refreshed once at the end.
        _fillingFiles = True
        Try
            For i = 0 To _files.Items.Count - 1
                _files.SetItemChecked(i, value)
                If (value) Then
                    _excluded.Remove(_filePaths(i))
                Else
                    _excluded.Add(_filePaths(i))
                End If
            Next
        Finally
            _fillingFiles = False
        End Try
        _update_count()
    End Sub

    Private Sub _browse_folder(ByVal sender As Object, ByVal e As EventArgs)
        Using dialog = New FolderBrowserDialog()
            If (IO.Directory.Exists(_folder.Text.Trim())) Then dialog.SelectedPath = _folder.Text.Trim()
            If (dialog.ShowDialog(Me) = DialogResult.OK) Then
                ' Setting the text raises TextChanged, which rescans the chosen folder.
                _folder.Text = dialog.SelectedPath
                ' The BOQ is suggested first into the folder of the projects.
                If (String.IsNullOrWhiteSpace(_output.Text)) Then
                    ' The output path is suggested only when the box is empty. For example,
                    ' picking D:\Jobs\Site suggests D:\Jobs\Site\BOQ Site.xlsx; the trailing
                    ' backslash is trimmed so that GetFileName returns the folder name rather than
                    ' an empty string.
                    _output.Text = IO.Path.Combine(dialog.SelectedPath, "BOQ " &
                                                   IO.Path.GetFileName(dialog.SelectedPath.TrimEnd("\"c)) & ".xlsx")
                End If
            End If
        End Using
    End Sub

    Private Sub _browse_output(ByVal sender As Object, ByVal e As EventArgs)
        Using dialog = New SaveFileDialog() With {.Filter = "Excel workbook (*.xlsx)|*.xlsx",
              .OverwritePrompt = True,
              .AddExtension = True, .DefaultExt = "xlsx"}
            ' An invalid path in the output box can make GetDirectoryName throw; the save dialog
            ' then opens without a start location. A filled output box takes precedence over the
            ' projects folder.
            Try
                If (_output.Text.Trim() <> "") Then
                    dialog.InitialDirectory = IO.Path.GetDirectoryName(_output.Text.Trim())
                    dialog.FileName = IO.Path.GetFileName(_output.Text.Trim())
                ElseIf (IO.Directory.Exists(_folder.Text.Trim())) Then
                    dialog.InitialDirectory = _folder.Text.Trim()
                End If
            Catch
            End Try
            If (dialog.ShowDialog(Me) = DialogResult.OK) Then
                _output.Text = dialog.FileName
                ' The picked path is remembered so that ReplaceAsked can tell it apart from a
                ' typed or loaded one.
                _outputChosen = dialog.FileName
            End If
        End Using
    End Sub

    ''' <summary>True when the dialog content is OK.</summary>
    Private Function _check(ByVal needOutput As Boolean) As Boolean
        ' The checks run in order and stop at the first failure, each with its own message. The
        ' Order button passes needOutput False, so only Export needs an output file.
        If (Not IO.Directory.Exists(_folder.Text.Trim())) Then
            MessageBox.Show(Me, "Choose the folder with the projects.", "BOQ export", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        ElseIf (_filePaths.Count = 0) Then
            MessageBox.Show(Me, "No projects (.eom) found in the folder.", "BOQ export", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        ElseIf (_files.CheckedIndices.Count = 0) Then
            MessageBox.Show(Me, "Tick the projects to export.", "BOQ export", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If (needOutput) Then
            Dim output = _output.Text.Trim()
            Dim valid = output <> ""
            Try
                ' The output path is valid only when it is rooted and its parent folder exists;
                ' characters that make these calls throw also count as invalid.
                valid = valid AndAlso IO.Path.IsPathRooted(output) AndAlso
                        IO.Directory.Exists(IO.Path.GetDirectoryName(output))
            Catch
                valid = False
            End Try
            If (Not valid) Then
                MessageBox.Show(Me, "Choose the Excel file to export to.", "BOQ export", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' For example, D:\Out\BOQ becomes D:\Out\BOQ.xlsx in the text box. ApplyTo then stores
            ' the corrected text, since Run calls it after the dialog closes.
            If (Not output.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase)) Then
                _output.Text = output & ".xlsx"
            End If
        End If

        Return True
    End Function

    ''' <summary>Stores the content of the dialog in the passed settings.</summary>
    Public Sub ApplyTo(ByVal s As BoqExportSettings)
        s.Folder = _folder.Text.Trim()
        s.IncludeSubfolders = _subfolders.Checked
        s.ByType = _withTypes.Checked
        s.OutputFile = _output.Text.Trim()
        ' The settings' set is replaced, not merged, so afterwards it equals the dialog's set,
        ' including paths not listed under the current folder.
        s.Excluded.Clear()
        s.Excluded.UnionWith(_excluded)
    End Sub
End Class
