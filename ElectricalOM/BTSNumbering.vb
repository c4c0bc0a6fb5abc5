' Lets the user enter two prefixes and a starting number, and previews the resulting label as each
' input changes. A shared routine applies that numbering to a tree of db sections, padding
' single-digit numbers with a leading zero as the preview does and sharing one counter across the
' whole walk.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree

Public Class BTSNumbering


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTSNumbering_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Sub Sample()
        ' Pads values with one digit, so prefixes "A" and "B" with value 7 give "A-B07", while 12
        ' gives "A-B12".
        LabelSample.Text = TextBoxEx1.Text & "-" & TextBoxEx2.Text & If(CInt(NumericUpDown1.Value).ToString.Length <= 1, "0", "") & CInt(NumericUpDown1.Value)
    End Sub

    Private Sub TextBoxEx1_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEx1.TextChanged
        Sample()
    End Sub

    Private Sub TextBoxEx2_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEx2.TextChanged
        Sample()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        Sample()
    End Sub

    ''' <summary>
    ''' The counter is passed ByRef so recursive calls and the caller all see how far numbering has
    ''' advanced.
    ''' </summary>
    Public Shared Sub SetSectionNumbering(prefix As String, num_prefix As String, ByRef next_num As Integer, section As db)
        section.PlanPrefix = prefix
        If next_num.ToString.Length <= 1 Then
            section.DescriptionNoPrefix = num_prefix & "0" & next_num
        Else
            section.DescriptionNoPrefix = num_prefix & next_num
        End If
        ' Incrementing before visiting children numbers the parent first, so a parent with two
        ' children gets 1, 2, 3.
        next_num += 1
        For Each _child As System.Windows.Forms.TreeNode In section.Nodes
            If TypeOf _child Is db Then
                ' Only child db nodes flagged as bus bar trunking sections are numbered, and the
                ' walk does not descend below unflagged nodes.
                If DirectCast(_child, db).BusBarTrunkingSection Then
                    SetSectionNumbering(prefix, num_prefix, next_num, DirectCast(_child, db))
                End If
            End If
        Next
    End Sub
End Class
