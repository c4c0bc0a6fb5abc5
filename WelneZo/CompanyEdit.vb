' Dialog form that marks its title with an asterisk once any editor changes, and uses that marker
' when closing to decide whether to ask about saving or discarding. Load hooks IsSave to the
' editors' change events and only then sets IsLoad, so IsSave adds the marker only after every
' handler is attached. OK removes the marker before closing, so no prompt appears. Cancel sets
' FromCancel so the close asks to confirm discarding instead. SetReadOnly sets IsReadOnly, which
' skips every prompt.
Imports System.Linq

Public Class CompanyEdit
    Private IsLoad As Boolean = False
    Private FromCancel As Boolean = False
    Friend IsReadOnly As Boolean

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' With the asterisk gone, FormClosing sees no pending edits and closes without asking.
        Me.Text = Me.Text.Replace("*", "")
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        FromCancel = True
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub AddressEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Top-level controls and the editors inside GroupBox1 are walked.
        For Each c As Control In Me.Controls.Cast(Of Control)().Concat(GroupBox1.Controls.Cast(Of Control)())
            If TypeOf c Is DevExpress.XtraEditors.TextEdit Then
                ' IsSave takes no parameters, so it is attached through Visual Basic's relaxed
                ' delegate conversion.
                AddHandler DirectCast(c, DevExpress.XtraEditors.TextEdit).TextChanged, AddressOf IsSave
            ElseIf TypeOf c Is DevExpress.XtraEditors.CheckEdit Then
                AddHandler DirectCast(c, DevExpress.XtraEditors.CheckEdit).CheckedChanged, AddressOf IsSave
            ElseIf TypeOf c Is DevExpress.XtraEditors.ComboBoxEdit Then
                AddHandler DirectCast(c, DevExpress.XtraEditors.ComboBoxEdit).SelectedIndexChanged, AddressOf IsSave
            End If
        Next
        IsLoad = True
    End Sub
    Public Sub IsSave()
        If IsLoad = True Then
            If Not Me.Text.EndsWith("*") Then
                Me.Text &= "*"
            End If
        End If
    End Sub
    Private Sub AddressEdit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not IsReadOnly Then
            If Me.Text.EndsWith("*") Then
                If Not FromCancel Then
                    ' Yes sets the OK result and lets the close go on, No closes with the current
                    ' result, and Cancel keeps the form open.
                    Dim dlgres As DialogResult = MessageBox.Show("Save changes?", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    If dlgres = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    ElseIf dlgres = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    End If
                Else
                    ' Resetting the flag means that if the user refuses to discard, a later close
                    ' asks about saving instead.
                    FromCancel = False
                    Dim dlgres As DialogResult = MessageBox.Show("Cancel changes?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If dlgres = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub CompanyBindingNavigatorSaveItem_Click(sender As Object, e As EventArgs)
        Me.Validate()
        Me.CompanyBindingSource.EndEdit()
        Me.TableAdapterManager.UpdateAll(Me.DataSetUKForms)
    End Sub
    Public Sub SetReadOnly()
        Me.Text = "Company"
        IsReadOnly = True
        ' Disabling a container such as GroupBox1 also disables the editors inside it.
        For Each c As Control In Me.Controls
            c.Enabled = False
        Next
        Me.OK_Button.Visible = False
        Me.Cancel_Button.Visible = False
    End Sub
End Class
