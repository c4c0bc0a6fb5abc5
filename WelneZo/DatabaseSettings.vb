' Lets the user choose where the UK Forms database file lives, either a shared folder or the
' default data folder, and stores that choice in the registry key returned by
' Functions.ValitadeRegistry. Load and the checkbox handler fill the folder box from the registry.
' The box keeps the displayed path in Text and the path used for comparing and copying in Tag. OK
' runs Save, which compares the new choice with the stored one and, if it changed, may back up and
' overwrite the database file at the target before writing the new registry values. Cancelling
' that overwrite prompt sets cancelExit, so FormClosing refuses the next close once.
Imports System.IO
Imports ElectricalOMCommon
Imports Microsoft.Win32

Public Class DatabaseSettings

    ''' <summary>
    ''' Set only by Save when the user picks Cancel at the overwrite prompt. FormClosing reads and
    ''' clears it, so just that one close is blocked.
    ''' </summary>
    Dim cancelExit As Boolean = False
    Friend silent As Boolean
    Friend connectionSuccessfull As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Save runs before Close so that a Cancel inside it can set cancelExit in time for
        ' FormClosing to keep the dialog open.
        Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonDatabase_Click(sender As Object, e As EventArgs) Handles ButtonDatabase.Click
        Dim fbd As New FolderBrowserDialog()
        fbd.ShowNewFolderButton = True
        fbd.Description = "Choose the folder of the Database file. For a Network folder please make sure to Enable the Network Discovery and Configure Sharing Options."

        If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim folderName As String = fbd.SelectedPath
            ' A trailing backslash is added so Save's GetDirectoryName keeps the chosen folder
            ' itself, and so Tag can be joined directly with the file name.
            TextBoxExFolderDatabase.Text = folderName & "\"
            TextBoxExFolderDatabase.Tag = folderName & "\"
        End If
    End Sub

    Sub Save()
        Try
            GlobalData.UK_Forms_Folder_Use = CheckBoxDatabase.Checked
            If CheckBoxDatabase.Checked Then
                ' GetDirectoryName drops the last segment: "D:\Shared\" gives "D:\Shared" and is
                ' stored as "D:\Shared\", but a typed "D:\Shared" without the slash would become
                ' "D:\".
                GlobalData.UK_Forms_Folder = Path.GetDirectoryName(TextBoxExFolderDatabase.Text) & "\"
            Else
                GlobalData.UK_Forms_Folder = Nothing
            End If

            'check if the record has to be updated, by comparing the folder with the value in the registry
            Dim UK_Forms_UseFolder As Boolean = False
            ' These defaults apply when the registry has no stored values, so a first save
            ' compares against the default folder with the box unchecked.
            Dim UK_Forms_Folder As String = Directories.Dir.UKDataFormsData.ToString
            Using RegCU As RegistryKey = Functions.ValitadeRegistry()
            If RegCU.GetValue("UK_Forms_UseFolder") IsNot Nothing Then
                UK_Forms_UseFolder = RegCU.GetValue("UK_Forms_UseFolder")
            End If
            If RegCU.GetValue("UK_Forms_Folder") IsNot Nothing Then
                UK_Forms_Folder = RegCU.GetValue("UK_Forms_Folder")
            End If
            'Update the UK_Forms_Folder_Use_Relative value
            RegCU.SetValue("UK_Forms_Folder_Use_Relative", CheckBoxUseRelativePath.Checked)
            ' The relative-path flag is written to the registry and GlobalData before the change
            ' check, so it is kept even if the user later cancels the overwrite prompt.
            GlobalData.UK_Forms_Folder_Use_Relative = CheckBoxUseRelativePath.Checked

            Dim saveFile As Boolean = False
            ' A change in either the flag or the folder starts the file step. The folder is
            ' compared through Tag, not the possibly hand-edited Text.
            If UK_Forms_UseFolder <> CheckBoxDatabase.Checked Or
                UK_Forms_Folder <> TextBoxExFolderDatabase.Tag Then
                saveFile = True
            End If


            'the Folder is changed - check if the file exists
            Dim fileName As String = GlobalData.UKFroms_DbFileName

            If saveFile Then
                ' Starting at No means that when no file exists at the target, the current
                ' database is copied there without asking.
                Dim dialogR As DialogResult = DialogResult.No
                If FileExistsHelper.FileExists(TextBoxExFolderDatabase.Tag & fileName, 2000) Then
                    Dim text As String = "selected"
                    If Not CheckBoxDatabase.Checked Then text = "default"
                    dialogR = MessageBox.Show("An existing database file is located at the " & text & " database folder. Do you want to keep the existing file?" & vbCrLf & vbCrLf &
                                              "By pressing 'Yes' you will keep the existing database file in the selected folder" & vbCrLf & vbCrLf &
                                              "By pressing 'No' the existing database file will be replaced by the current database file (a backup copy of the existing database file will be maintained)" & vbCrLf & vbCrLf &
                                              "By pressing 'Cancel' you will cancel the action",
                  "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                End If

                If dialogR = DialogResult.No Then
                    'Backup the file and replace it with the current database
                    Dim backupResult As Boolean = True
                    Try
                        If File.Exists(TextBoxExFolderDatabase.Tag & fileName) Then
                            ' The backup is written next to the existing file with a GUID and
                            ' ".bckeomdb" appended, so repeated saves do not overwrite earlier
                            ' backups.
                            File.Copy(TextBoxExFolderDatabase.Tag & fileName, TextBoxExFolderDatabase.Tag & fileName & "." & Functions.getGUID(True) & ".bckeomdb", True)
                        End If
                    Catch ex As Exception
                        backupResult = False
                    End Try
                    Dim dialogR2 As DialogResult = DialogResult.Yes
                    If Not backupResult Then
                        dialogR2 = MessageBox.Show("Fail to create a backup copy of the existing database file. Continue with replacing the existing file?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    End If

                    If dialogR2 = DialogResult.Yes Then
                        ' The copy goes from the folder the registry currently points to into the
                        ' new target, replacing any file there. If the user declined after a
                        ' failed backup, no copy happens.
                        File.Copy(UK_Forms_Folder & fileName, TextBoxExFolderDatabase.Tag & fileName, True)
                    End If
                End If

                ' Both Yes and No reach this branch, so the registry switches to the new folder
                ' even when the existing target file was kept or the copy was declined. Only
                ' Cancel leaves the stored values unchanged.
                If dialogR <> DialogResult.Cancel Then
                    'add on the registry the new values
                    RegCU.SetValue("UK_Forms_UseFolder", CheckBoxDatabase.Checked)
                    RegCU.SetValue("UK_Forms_Folder", TextBoxExFolderDatabase.Tag)
                    MessageBox.Show("Database folder changed. Please restart the application.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    cancelExit = True
                End If
            End If
            End Using
        Catch ex As Exception
            ' Any exception, including a failed copy, is only reported here. The dialog still
            ' closes afterwards, because cancelExit is not set on this path.
            MessageBox.Show("Error saving database folder: " & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub CheckBoxDatabase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDatabase.CheckedChanged
        ' When checked, the shared folder stored in the registry is shown if one exists; otherwise
        ' the current text stays. Unchecking resets both Text and Tag to the default data folder.
        GroupBox3.Visible = CheckBoxDatabase.Checked
        If CheckBoxDatabase.Checked Then
            Dim RegCU As RegistryKey = Functions.ValitadeRegistry()
            If RegCU.GetValue("UK_Forms_Folder") IsNot Nothing Then
                TextBoxExFolderDatabase.Text = RegCU.GetValue("UK_Forms_Folder")
                TextBoxExFolderDatabase.Tag = RegCU.GetValue("UK_Forms_Folder")
            End If
            RegCU.Close()
        Else
            TextBoxExFolderDatabase.Text = Directories.Dir.UKDataFormsData.ToString
            TextBoxExFolderDatabase.Tag = Directories.Dir.UKDataFormsData.ToString
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        MessageBox.Show("Change the Database file folder to allow Setting Up the UK Forms database for multiple users." & vbCrLf & vbCrLf &
                        "Make sure the common folder location on a network or cloud drive/server is accessible to all users.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The wait cursor covers the synchronous connection test and is restored once it returns.
        Me.Cursor = Cursors.WaitCursor
        UKForms.testConnection(False)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DatabaseSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The flag is cleared after use so that a later Cancel or OK click can close the dialog
        ' normally.
        e.Cancel = cancelExit
        cancelExit = False
    End Sub

    Private Sub DatabaseSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim RegCU As RegistryKey = Functions.ValitadeRegistry()
        If RegCU.GetValue("UK_Forms_UseFolder") IsNot Nothing Then
            ' Assigning Checked may raise CheckedChanged, which already loads the folder from the
            ' registry. Tag and Text are then set again from the same stored value. The
            ' relative-path flag is read only when the use-folder value exists.
            CheckBoxDatabase.Checked = RegCU.GetValue("UK_Forms_UseFolder")
            TextBoxExFolderDatabase.Tag = RegCU.GetValue("UK_Forms_Folder")
            TextBoxExFolderDatabase.Text = TextBoxExFolderDatabase.Tag
            'Load UK_Forms_Folder_Use_Relative value
            If RegCU.GetValue("UK_Forms_Folder_Use_Relative") IsNot Nothing Then
                CheckBoxUseRelativePath.Checked = RegCU.GetValue("UK_Forms_Folder_Use_Relative")
                GlobalData.UK_Forms_Folder_Use_Relative = CheckBoxUseRelativePath.Checked
            End If
        End If
        RegCU.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim ms32DownloadLink As String = "http://www.vendor.example/downloads/eom/AccessDatabaseEngine_X64.exe"
        ' A new WebBrowser control is pointed at the x64 installer address to start the download.
        ' LinkLabel2 does the same for the x86 build.
        Dim wb As New WebBrowser()
        wb.Url = New Uri(ms32DownloadLink)
        wb.Refresh()
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim ms32DownloadLink As String = "http://www.vendor.example/downloads/eom/AccessDatabaseEngine_X86.exe"
        Dim wb As New WebBrowser()
        wb.Url = New Uri(ms32DownloadLink)
        wb.Refresh()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Hands the database setup to the shared helper in Functions.
        Functions.InstallAccessUKFroms()
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' Explains why stored file locations should be relative to the common folder when several
        ' PCs share the database.
        MessageBox.Show("Enable the Relative Path setting. This ensures that file locations stored in the UK Forms database are saved as paths relative to the common database folder, rather than as PC-specific absolute paths. This is important when the database is accessed from multiple PCs, as each user's mapped drive or local drive letter may be different. All referenced files (such as generated documents, logos, and signatures) should therefore be stored within the common shared folder structure.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
