' A dialog that appends an asterisk to its title once any hooked editor changes after loading, and
' asks the user to confirm when it closes with that asterisk still there. OK removes the asterisk
' before closing, so no prompt appears; Cancel sets a flag so the closing handler asks about
' discarding instead of saving. SetReadOnly disables the controls and turns off the prompts.
Imports DevExpress.XtraEditors

Public Class ClientEdit
    Private IsLoad As Boolean = False
    Private FromCancel As Boolean = False
    Friend IsReadOnly As Boolean

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' With the asterisk gone, FormClosing finds no pending change and closes without asking.
        Text = Text.Replace("*", "")
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        FromCancel = True
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub AddressEdit_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Only controls directly on the form are scanned, so editors inside panels or groups get
        ' no handler.
        For Each Control As Control In Controls
            If TypeOf Control Is TextEdit Then
                AddHandler CType(Control, TextEdit).TextChanged, Sub(s As Object, args As EventArgs) IsSave()
            ElseIf TypeOf Control Is CheckEdit Then
                AddHandler CType(Control, CheckEdit).CheckedChanged, Sub(s As Object, args As EventArgs) IsSave()
            ElseIf TypeOf Control Is ComboBoxEdit Then
                AddHandler CType(Control, ComboBoxEdit).SelectedIndexChanged, Sub(s As Object, args As EventArgs) IsSave()
            End If
        Next
        ' Until this is set, IsSave ignores change events.
        IsLoad = True
    End Sub

    Public Sub IsSave()
        ' The EndsWith check keeps repeated edits from adding a second asterisk.
        If IsLoad AndAlso Not Text.EndsWith("*") Then
            Text += "*"
        End If
    End Sub

    Private Sub AddressEdit_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not IsReadOnly AndAlso Text.EndsWith("*") Then
            If Not FromCancel Then
                Dim result As DialogResult = MessageBox.Show("Save changes?", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                If result = System.Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                ElseIf result = System.Windows.Forms.DialogResult.Yes Then
                    ' Yes turns a title-bar close into an OK result, while No closes with
                    ' DialogResult left unchanged.
                    DialogResult = DialogResult.OK
                End If
            Else
                ' The flag is reset so that, if the user keeps editing, a later title-bar close
                ' gets the save prompt instead.
                FromCancel = False
                If MessageBox.Show("Cancel changes?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Public Sub SetReadOnly()
        ' Setting a fresh title also drops any pending asterisk.
        Text = "Client"
        IsReadOnly = True
        For Each Control As Control In Controls
            Control.Enabled = False
        Next
        OK_Button.Visible = False
        Cancel_Button.Visible = False
    End Sub
End Class
