''' <summary>
''' Builds a cable reaction-to-fire class string from the form's four combo boxes, and shows fixed
''' information dialogs when the picture boxes are clicked. getClass reads the current combo texts
''' each time it is called. The click handlers only display text and do not affect the result.
''' </summary>
Public Class CableEuroClassBuilder
    ''' <summary>
    ''' ComboBox1 always starts the result, even when empty. Each later box is added with ", " only
    ''' if non-empty, so "Cca", "s1", "", "a1" gives "Cca, s1, a1". An empty ComboBox1 with
    ''' ComboBox2 set to "s1" gives ", s1".
    ''' </summary>
    Public Function getClass() As String
        Dim res = ComboBox1.Text
        If ComboBox2.Text.Length > 0 Then
            res &= ", " & ComboBox2.Text
        End If
        If ComboBox3.Text.Length > 0 Then
            res &= ", " & ComboBox3.Text
        End If
        If ComboBox4.Text.Length > 0 Then
            res &= ", " & ComboBox4.Text
        End If
        Return res
    End Function

    ''' <summary>
    ''' Explains which EN test standards apply to each main class letter.
    ''' </summary>
    Private Sub PictureBoxCableClass_Click(sender As Object, e As EventArgs) Handles PictureBoxCableClass.Click
        MessageBox.Show("Class Aca: tested in accordance with EN ISO 1716" & vbCrLf & vbCrLf &
                        "Class B1ca:tested in accordance with EN 60332-1-2, EN 50399" & vbCrLf & vbCrLf &
                        "Classes B2ca, Cca, Dca: tested In accordance With EN 60332-1-2, EN 50399" & vbCrLf & vbCrLf &
                        "Class Eca: tested in accordance with EN 60332-1-2", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Explains the smoke production levels.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        MessageBox.Show("s1,s1a,s1b: Weak smoke production" & vbCrLf & vbCrLf &
                        "s2: Moderate smoke production" & vbCrLf & vbCrLf &
                        "s3: Potentially strong smoke production", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Explains the acidity levels.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        MessageBox.Show("a1: Slightly corrosive fumes" & vbCrLf & vbCrLf &
                        "a2: Moderately corrosive fumes" & vbCrLf & vbCrLf &
                        "a3: Potentially highly corrosive fumes", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Explains the flaming droplet levels.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        MessageBox.Show("d0: No flaming droplets" & vbCrLf & vbCrLf &
                        "d1: Flaming droplets for a short time" & vbCrLf & vbCrLf &
                        "d2: Potentially long-lasting flaming droplets", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
