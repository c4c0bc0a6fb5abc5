' Handles the options form's buttons and picture clicks. These copy stored contractor defaults
' into the project fields, save or load named sets of details through a StoredDetails dialog, open
' the autosave folder and choose or reset the logo. Logo changes write DEFAULT_FILENAME_LOGO,
' which the load code checks with File.Exists on the next open. Almost every handler ends with
' OK_Button enabled, either directly or through change events. The load code disables OK_Button
' again after filling the controls.
Partial Public Class options_obs

    ''' <summary>
    ''' Copies the predefined contractor values into the project's contractor page, as Button2 does
    ''' for the consultant.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        TextBox16.Text = TextBox17.Text
        TextBox15.Text = TextBox3.Text
        TextBox12.Text = TextBox2.Text
        TextBox11.Text = TextBox8.Text
        TextBox28.Text = TextBox21.Text
        TextBox27.Text = TextBox22.Text
        TextBox33.Text = TextBox35.Text
        ' The text boxes above, this picker and the check box below are all in the shared change
        ' handler list, so each copy enables OK.
        DateTimePicker3.Value = DateTimePicker5.Value
        CheckBox9.Checked = CheckBox11.Checked
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Process.Start(ElectricalOMCommon.Functions.AutoSaveDirectory())
    End Sub

    ''' <summary>
    ''' Stores the fields of one page under a name, or fills them from a name stored before.
    ''' </summary>
    Private Sub SaveLoadDetails(node As String, title As TextBox, fields As TextBox())
        Dim stddetails As New StoredDetails
        stddetails.NODE = node
        stddetails.Text = If(lang = "_en", "Save - Load", "Αποθήκευση - Φόρτωση")
        ' DATA maps the node name to a Hashtable keyed by control name, which the dialog may read,
        ' replace or extend.
        stddetails.DATA.Add(stddetails.NODE, New Hashtable)
        stddetails.TextBox1.Text = title.Text
        For Each t As TextBox In fields
            ' Hashtable.Add throws on a repeated key, so each TextBox may appear only once in
            ' fields.
            stddetails.DATA(stddetails.NODE).Add(t.Name, t.Text)
        Next
        stddetails.Filters.Add(title.Name)
        stddetails.ComboBox1.Items.Add(If(lang = "_en", "Fullname", "Ονοματεπώνυμο"))
        stddetails.ComboBox1.SelectedIndex = 0
        If stddetails.ShowDialog(Me) = DialogResult.OK Then
            For Each t As TextBox In fields
                ' Only names still present after the dialog are written back. Any other field
                ' keeps its current text.
                If stddetails.DATA(stddetails.NODE).ContainsKey(t.Name) Then t.Text = stddetails.DATA(stddetails.NODE).item(t.Name)
            Next
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        SaveLoadDetails("OPTIONS_CONSULTANT", TextBox1, {TextBox1, TextBox37, TextBox20, TextBox19, TextBox18, TextBox24, TextBox23, TextBox34})
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        SaveLoadDetails("OPTIONS_CONTRACTOR", TextBox17, {TextBox17, TextBox8, TextBox3, TextBox2, TextBox21, TextBox22, TextBox35})
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        SaveLoadDetails("OPTIONS_CLIENT", TextBox4, {TextBox4, TextBox5, TextBox32, TextBox31})
    End Sub

    ''' <summary>The logo goes back to the program's own, as when no logo file is found.</summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' An empty path fails File.Exists in the load code, so the built-in image is shown again
        ' on the next open.
        DEFAULT_FILENAME_LOGO = ""
        PictureBox1.Image = My.Resources.garvavik_electricalom
        Label3.Text = If(lang = "_en", "Click the image to change it", "Κλικ στην εικόνα για να την αλλάξετε")
        OK_Button.Enabled = True
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Dim openFileDialog1 As New OpenFileDialog()
        openFileDialog1.Filter = "Image Files|*.jpg;*.jpeg;*.png;*.bmp"
        If openFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            Try
                ' If the file cannot be read as an image, this throws before the path or label
                ' change, so the previous logo stays in place.
                PictureBox1.Image = New Bitmap(openFileDialog1.FileName)
                DEFAULT_FILENAME_LOGO = openFileDialog1.FileName
                Label3.Text = DEFAULT_FILENAME_LOGO
                OK_Button.Enabled = True
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>The pictures by the language buttons choose their language.</summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' Checking the radio button raises its CheckedChanged event, and the shared handler then
        ' enables OK.
        RadioButton6.Checked = True
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        RadioButton7.Checked = True
    End Sub

    ''' <summary>
    ''' These four controls are absent from the shared handler list in the load code, so this
    ''' handler covers them.
    ''' </summary>
    Private Sub Options_Changed(sender As Object, e As EventArgs) Handles CheckBox14.CheckedChanged, CheckBox24.CheckedChanged, NumericUpDown1.ValueChanged, NumericUpDown2.ValueChanged
        OK_Button.Enabled = True
    End Sub

End Class
