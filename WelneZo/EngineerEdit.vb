' Edits one engineer record bound through BindingSource and tracks unsaved changes with an
' asterisk at the end of the form caption. Editor change events and the signature add and clear
' buttons all call IsSave to set that marker. FormClosing reads the marker together with
' FromCancel and IsReadOnly to decide which prompt, if any, to show. The signature picture is
' copied into the images directory, its path is stored on the bound row, and RefreshImage redraws
' the preview from that path.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports System.IO
Imports ElectricalOMCommon
Public Class EngineerEdit

    ''' <summary>
    ''' Set only by the Cancel button, so that FormClosing asks "Cancel changes?" instead of "Save
    ''' changes?". FormClosing resets it.
    ''' </summary>
    Private FromCancel As Boolean = False
    Friend IsReadOnly As Boolean
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Removing the marker first means FormClosing finds no pending changes and closes without
        ' a prompt.
        Me.Text = Me.Text.Replace("*", "")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        FromCancel = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Image Files (*.png *.jpg *.jpeg *.bmp) |*.png; *.jpg;*.jpeg; *.bmp|All Files(*.*) |*.*"
        If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                ' A GUID in the name keeps each copy distinct. File.Copy without overwrite throws
                ' if the target exists, and the outer handler then shows the error.
                Dim newFile As String = Directories.Dir.UKDataFormsData_Images.ToString() & "Signature_" & Functions.getGUID(False)
                Dim info As FileInfo = New FileInfo(ofd.FileName)
                newFile = newFile & info.Extension()
                System.IO.File.Copy(ofd.FileName, newFile)
                ' If the relative path cannot be resolved or copied, the copy's absolute path is
                ' stored instead.
                Try
                    Dim file As String = CertificateBase.getRelativeFilePath(newFile)
                    If Not System.IO.File.Exists(file) Then
                        ' Overwrite is allowed here because the relative target is only written
                        ' when it is missing.
                        System.IO.File.Copy(ofd.FileName, file, True)
                    End If
                    BindingSource.DataSource().SignatureFile = file
                Catch ex As Exception
                    BindingSource.DataSource().SignatureFile = newFile
                End Try
                RefreshImage()
                IsSave()
            Catch ex As Exception
                MessageBox.Show("Error" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub


    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' With an empty path, RefreshImage finds no file, so the preview stays blank.
        BindingSource.DataSource().SignatureFile = ""
        RefreshImage()
        IsSave()
    End Sub

    Public Sub RefreshImage()
        ' The old image is detached and disposed before loading, which releases its resources even
        ' when no new file exists.
        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        Try
            Dim file As String = CertificateBase.getRelativeFilePath(BindingSource.DataSource().SignatureFile)
            If System.IO.File.Exists(file) Then
                ' Copying into a second Bitmap and disposing the source releases the file lock, so
                ' the file can be replaced later.
                Using src As New System.Drawing.Bitmap(file)
                    PictureBox1.Image = New System.Drawing.Bitmap(src)
                End Using
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub IsSave()
        ' The caption gets at most one asterisk, however many edits are made.
        If Not Text.EndsWith("*") Then
            Text = Text & "*"
        End If
    End Sub

    Private Sub EngineerEdit_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If IsReadOnly = False Then
            If Text.EndsWith("*") Then
                If FromCancel = False Then
                    ' Yes returns OK to the caller and closes. No closes with the current
                    ' DialogResult. Cancel keeps the form open.
                    Dim res As DialogResult = MessageBox.Show("Save changes?", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    If res = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    ElseIf res = Windows.Forms.DialogResult.Yes Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    End If
                Else
                    ' Reset here so that if the form stays open, a later close through the title
                    ' bar asks about saving again.
                    FromCancel = False

                    Dim res As DialogResult = MessageBox.Show("Cancel changes?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If res = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Top-level controls are disabled and IsReadOnly suppresses every closing prompt. The caption
    ''' is reset, which also drops any asterisk.
    ''' </summary>
    Public Sub SetReadOnly()
        Text = "Engineer"
        IsReadOnly = True
        For Each c As Control In Controls
            c.Enabled = False
        Next

        OK_Button.Visible = False
        Cancel_Button.Visible = False
    End Sub

    Private Sub EngineerEdit_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' The preview loads before the handlers are attached, so the initial load does not mark
        ' the record as changed.
        RefreshImage()
        ' Only direct children of the form are hooked. Relaxed delegate conversion lets the
        ' parameterless IsSave handle these events.
        For Each c As Control In Controls
            If TypeOf c Is TextEdit Then
                AddHandler CType(c, TextEdit).TextChanged, AddressOf IsSave
            ElseIf TypeOf c Is CheckEdit Then
                AddHandler CType(c, CheckEdit).CheckedChanged, AddressOf IsSave
            End If
        Next
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Using EngineerInstumets As New EngineerInstumets
        ' The dialog receives the bound row itself.
        EngineerInstumets.r = BindingSource.DataSource()
        If EngineerInstumets.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Values are copied only on OK. IsSave is not called, so these changes leave the
            ' caption unmarked.
            With CType(BindingSource.DataSource, DataSetUKForms.EngineersRow)
                .DefaultInstrumentZs = EngineerInstumets.SearchLookUpEditZs.EditValue
                .DefaultInstrumentContinuity = EngineerInstumets.SearchLookUpEditContinuity.EditValue
                .DefaultInstrumentMultiFunction = EngineerInstumets.SearchLookUpEditMultifunction.EditValue
                .DefaultInstrumentRCD = EngineerInstumets.SearchLookUpEditRCD.EditValue
                .DefaultInstrumentInsulationResistance = EngineerInstumets.SearchLookUpEditInsulation.EditValue
                .DefaultInstrumentEarthingElectrode = EngineerInstumets.SearchLookUpEditElectrode.EditValue
            End With
        End If
        End Using
    End Sub
End Class
