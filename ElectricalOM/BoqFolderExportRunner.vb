''' <summary>
''' The "Bill of quantities from a folder" command: choose the projects in the dialog, count their items,
''' optionally edit and save the order of the items, and export the bill of quantities to an Excel file.
''' </summary>
Friend Module BoqFolderExportRunner
#Region "Flow"
    ''' <summary>Counted project items, of the previous click when nothing changed.</summary>
    Private _lastCount As BoqCountResult

    ''' <param name="owner">Window to anchor the dialogs to (the project browser).</param>
    Public Sub Run(ByVal owner As IWin32Window)
        ' License restriction. Action denied.
        If (InitVariables.LicenseMethodRunning = LicenseMethod.Demo Or InitVariables.LicenseMethodRunning = LicenseMethod.NotSet) Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The settings are loaded once and carried through the loop, so each round reopens the
        ' dialog with the last choice.
        Dim settings = BoqExportSettings.Load()
        Dim replaceAsked As Boolean
        Dim count As BoqCountResult = Nothing

        ' Choice of projects: the dialog button picks the next step.
        '  - Export: the counted items are written to the Excel file.
        '  - Create order: the order of the items is edited and saved, then the dialog comes back
        '    (counting opens and closes the projects one by one).
        Dim act As DialogResult
        ' Every Continue While reopens the project dialog. Exit While is reached only after the
        ' Excel file has been written, so count is set after the loop.
        While True
            Using dialog = New BoqFolderExportDialog(settings)
                act = dialog.ShowDialog(owner)

                ' OK comes from Export and Yes from Order...; Cancel or closing the dialog leaves
                ' without saving anything.
                If act = DialogResult.OK Or act = DialogResult.Yes Then
                    dialog.ApplyTo(settings)
                    replaceAsked = dialog.ReplaceAsked
                Else
                    Exit Sub
                End If
            End Using
            ' Saved before counting, so the choice made in the dialog is kept even when the count
            ' or the export fails afterwards.
            settings.Save()

            Dim projectFiles = settings.SelectedFiles()
            If (projectFiles.Count = 0) Then
                MessageBox.Show("No projects (.eom) chosen in" & vbCrLf &
                                settings.Folder, "BOQ export", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Continue While
            End If

            ' The counted items of the previous click, when the choice of projects is unchanged.
            ' "Create order": the counting is confirmed first, since it opens the projects one by one.
            Dim signature = BoqFolderExporter.Signature(projectFiles, settings.ByType)
            ' The signature covers the chosen files and the layout. Any change to either counts
            ' again; otherwise the previous result is reused without opening the projects.
            If (_lastCount Is Nothing OrElse _lastCount.Signature <> signature) Then
                If (act = DialogResult.Yes) Then
                    ' Only the order path asks first. Export counts without a question.
                    If (Not _confirm_count(projectFiles.Count)) Then Continue While
                End If

                ' Cleared first, so if Count throws, the next click counts again instead of
                ' reusing a result that does not match the signature.
                _lastCount = Nothing
                _lastCount = BoqFolderExporter.Count(projectFiles, settings.ByType)
            End If
            count = _lastCount

            If (Not count.Files.Any(Function(f) f.Counted)) Then
                MessageBox.Show("None of the projects could be counted." & vbCrLf & vbCrLf &
                                _summary(count, 15), "BOQ export", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Forgotten, so the next click retries the count rather than reusing a result with
                ' nothing counted in it.
                _lastCount = Nothing
                Continue While
            End If

            Dim ordered = BoqOrder.Apply(count.Items.Values, settings.Order)

            ' Create order: the order is edited and saved, then the choice of projects comes back.
            If (act = DialogResult.Yes) Then
                Using dialog = New BoqOrderDialog(ordered, settings.Order)
                    If (dialog.ShowDialog(owner) = DialogResult.OK) Then
                        settings.Order = dialog.SavedOrder
                        settings.Save()
                    End If
                End Using
                Continue While
            End If

            ' When the path came from the save dialog, it already asked about replacing
            ' (OverwritePrompt). The question here covers a path that was typed or came from the
            ' settings.
            If (IO.File.Exists(settings.OutputFile) AndAlso Not replaceAsked) Then
                If (MessageBox.Show("Replace the existing file?" & vbCrLf & settings.OutputFile,
                                    "BOQ export", MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                    MessageBoxDefaultButton.Button2) <> DialogResult.Yes) Then
                    Continue While
                End If
            End If

            Try
                Cursor.Current = Cursors.WaitCursor
                BoqFolderExporter.WriteExcel(count, ordered, settings.OutputFile)
            Catch ex As System.IO.IOException
                Cursor.Current = Cursors.Default
                MessageBox.Show("The file could not be written: " & ex.Message & vbCrLf & vbCrLf &
                                "If it is open in Excel, close it and export again.", "BOQ export",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Continue While
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MessageBox.Show("The file could not be written: " & ex.Message, "BOQ export",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Continue While
            End Try
            Exit While
        End While
        Cursor.Current = Cursors.Default

        ' Files that could not be counted are still in count.Files, so the message shows, for
        ' example, "3 of 5 projects".
        Dim countedFiles = count.Files.Where(Function(f) f.Counted).Count()
        Dim text = "Bill of quantities of " & countedFiles & " of " & count.Files.Count &
                   " projects exported to" & vbCrLf & settings.OutputFile

        ' The possible notes of the analysis: a warning in the dialog, the whole list in the Log sheet.
        If (count.Files.Any(Function(f) Not f.Counted OrElse f.Notes.Count > 0)) Then
            text &= vbCrLf & vbCrLf & _summary(count, 12) & vbCrLf & "(all of them in the Log sheet)"
        End If

        text &= vbCrLf & vbCrLf & "Open the file now?"

        If (MessageBox.Show(text, "BOQ export", MessageBoxButtons.YesNo, MessageBoxIcon.Information,
                            MessageBoxDefaultButton.Button1) = DialogResult.Yes) Then
            Try
                ' UseShellExecute must be True on .NET so the .xlsx opens in its associated
                ' application; with False it would be started as an executable and fail.
                Process.Start(New ProcessStartInfo(settings.OutputFile) With {.UseShellExecute = True})
            Catch ex As Exception
                MessageBox.Show("The file could not be opened: " & ex.Message, "BOQ export",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End If
    End Sub

    ''' <summary>Confirmation, before the project by project order.</summary>
    Private Function _confirm_count(ByVal n As Integer) As Boolean
        ' n = 1 gives the singular wording.
        Return (MessageBox.Show("To list the items for ordering, " &
                                If(n = 1, "the selected project", "the " & n & " selected projects") & " will be opened, analysed and closed again, one by one." & vbCrLf & vbCrLf &
                                "This may take some time, depending on the number and size of the projects. Projects already open are used as they are and stay open." & vbCrLf & vbCrLf &
                                "Continue?",
                                "BOQ export - Order", MessageBoxButtons.OKCancel, MessageBoxIcon.Information,
                                MessageBoxDefaultButton.Button1) = DialogResult.OK)
    End Function

    ''' <summary>The beginning of the notes of the passed files, for a warning.</summary>
    Private Function _summary(ByVal count As BoqCountResult, ByVal max As Integer) As String
        ' Only files that were not counted or that carry notes get a row. With 20 such files and
        ' max 12, the result is 12 rows plus "... and 8 more".
        Dim rows As New List(Of String)
        For Each f In count.Files
            If (Not f.Counted OrElse f.Notes.Count > 0) Then
                rows.Add(IO.Path.GetFileName(f.Path) & ": " & If(f.Counted, "", "NOT COUNTED - ") & String.Join("; ", f.Notes))
            End If
        Next
        If (rows.Count > max) Then
            Dim more = rows.Count - max
            rows = rows.Take(max).ToList()
            rows.Add("... and " & more & " more")
        End If
        Return String.Join(vbCrLf, rows)
    End Function
#End Region

End Module
