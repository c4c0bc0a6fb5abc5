' A dialog for editing an address row taken from BindingSource. Once it has loaded, any change in
' an editor adds an asterisk to the title. On close, that asterisk decides whether the user is
' asked to save or discard, and the answer becomes the dialog result. Button1 copies contact and
' address fields from clientRow into both the editors and the bound row. SetReadOnly turns the
' dialog into a view with no prompts.
Imports DevExpress.Utils

Public Class AddressEdit
    ''' <summary>
    ''' Source for Button1's copy; when it is Nothing the button does nothing.
    ''' </summary>
    Friend clientRow As DataSetUKForms.ClientRow
    ''' <summary>
    ''' Keeps IsSave from marking the title until Load has finished attaching the change handlers.
    ''' </summary>
    Private IsLoad As Boolean = False
    ''' <summary>
    ''' Tells FormClosing that Cancel started the close, so it asks about discarding rather than
    ''' saving.
    ''' </summary>
    Private FromCancel As Boolean = False
    Friend IsReadOnly As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Removing the asterisk first makes FormClosing skip its prompt, so OK closes without
        ' asking.
        Me.Text = Me.Text.Replace("*", "")
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        FromCancel = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub AddressEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim addressesRow As DataSetUKForms.AddressesRow = DirectCast(BindingSource.DataSource, DataSetUKForms.AddressesRow)

        ' Only direct children of the form are scanned, so editors nested inside containers get no
        ' handler.
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is DevExpress.XtraEditors.TextEdit Then
                ' IsSave takes no parameters, and VB's relaxed delegate conversion lets it handle
                ' these events.
                AddHandler DirectCast(ctl, DevExpress.XtraEditors.TextEdit).TextChanged, AddressOf IsSave
            ElseIf TypeOf ctl Is DevExpress.XtraEditors.CheckEdit Then
                AddHandler DirectCast(ctl, DevExpress.XtraEditors.CheckEdit).CheckedChanged, AddressOf IsSave
            ElseIf TypeOf ctl Is DevExpress.XtraEditors.ComboBoxEdit Then
                AddHandler DirectCast(ctl, DevExpress.XtraEditors.ComboBoxEdit).SelectedIndexChanged, AddressOf IsSave
            End If
        Next

        IsLoad = True

    End Sub

    Public Sub IsSave()
        ' The EndsWith check keeps a single asterisk however many edits are made.
        If IsLoad AndAlso Not Me.Text.EndsWith("*") Then
            Me.Text = Me.Text & "*"
        End If
    End Sub

    Private Sub AddressEdit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Read-only dialogs close without any prompt, whatever the title shows.
        If Not IsReadOnly Then
            If Me.Text.EndsWith("*") Then
                If Not FromCancel Then
                    ' Yes sets the result to OK, No leaves the current result, and Cancel stops
                    ' the close.
                    Dim DR As DialogResult = MessageBox.Show("Save changes?", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    If DR = DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    ElseIf DR = DialogResult.Yes Then
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    End If

                Else
                    ' Reset so that, if the discard is refused, a later close is treated as a
                    ' normal close.
                    FromCancel = False

                    Dim DR As DialogResult = MessageBox.Show("Cancel changes?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    ' Answering No keeps the form open with the edits intact.
                    If DR = DialogResult.No Then
                        e.Cancel = True

                    End If
                End If
            End If

        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If clientRow IsNot Nothing Then
            ' Setting editor text fires TextChanged, so after Load this copy marks the title
            ' dirty.
            TextEditContactName.Text = clientRow.ContactName
            TelTextEdit.Text = clientRow.Tel
            FaxTextEdit.Text = clientRow.Fax
            MobileTextEdit.Text = clientRow.Mobile
            EmailTextEdit.Text = clientRow.Email
            WebsiteTextEdit.Text = clientRow.Website
            Address1TextEdit.Text = clientRow.Address1
            Address2TextEdit.Text = clientRow.Address2
            Address3TextEdit.Text = clientRow.Address3
            CityTextEdit.Text = clientRow.City
            ContyTextEdit.Text = clientRow.County
            PostCodeTextEdit.Text = clientRow.PostCode
            NotesTextEdit.Text = clientRow.Notes

            Dim addressesRow As DataSetUKForms.AddressesRow = DirectCast(BindingSource.DataSource, DataSetUKForms.AddressesRow)
            addressesRow.ContactName = clientRow.ContactName
            addressesRow.Tel = clientRow.Tel
            addressesRow.Fax = clientRow.Fax
            addressesRow.Mobile = clientRow.Mobile
            addressesRow.Email = clientRow.Email
            addressesRow.Website = clientRow.Website
            addressesRow.Address1 = clientRow.Address1
            addressesRow.Address2 = clientRow.Address2
            addressesRow.Address3 = clientRow.Address3
            addressesRow.City = clientRow.City
            addressesRow.County = clientRow.County
            addressesRow.PostCode = clientRow.PostCode
            addressesRow.Notes = clientRow.Notes

        End If
    End Sub

    Public Sub SetReadOnly()
        ' Replacing the title drops any asterisk, and together with IsReadOnly this keeps
        ' FormClosing from prompting.
        Me.Text = "Address"
        IsReadOnly = True
        For Each ctl As Control In Me.Controls
            ' Every direct child is disabled, and the three buttons are then hidden, so the
            ' window's own close is the only way out.
            ctl.Enabled = False
        Next
        Button1.Visible = False
        OK_Button.Visible = False
        Cancel_Button.Visible = False
    End Sub



End Class
