Imports Microsoft.Win32

Partial Public Class OptionsNew

    ' The program defaults are kept in the registry (regKey), one value per control, named after the
    ' control. isLoad True puts the stored value into the control (storing the default first when
    ' there is none); False stores the control's value.

    Private Function _stored_value(ByVal name As String, ByVal default_value As Object) As Object
        If regKey.GetValue(name) Is Nothing Then regKey.SetValue(name, default_value.ToString(), RegistryValueKind.String)
        Return regKey.GetValue(name)
    End Function

    Sub LoadSetCheckboxValue(ByVal control As CheckBox, ByVal isLoad As Boolean, ByVal default_value As Boolean)
        Try
            If isLoad Then
                control.Checked = CBool(_stored_value(control.Name, default_value))
            Else
                regKey.SetValue(control.Name, control.Checked.ToString(), RegistryValueKind.String)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Sub LoadSetRadioButtonValue(ByVal control As RadioButton, ByVal isLoad As Boolean, ByVal default_value As Boolean)
        Try
            If isLoad Then
                control.Checked = CBool(_stored_value(control.Name, default_value))
            Else
                regKey.SetValue(control.Name, control.Checked.ToString(), RegistryValueKind.String)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores the text; when default_text is given, a blank text shows that default. The
    ''' fallback is written instead of nothing when the text is blank on saving.
    ''' </summary>
    Sub LoadSetTextBoxValue(ByVal control As TextBox, ByVal isLoad As Boolean, ByVal default_text As String, ByVal fallback As String)
        Try
            If isLoad Then
                control.Text = CStr(_stored_value(control.Name, default_text))
            Else
                regKey.SetValue(control.Name, If(control.Text.Trim() = "" AndAlso fallback <> "", fallback, control.Text), RegistryValueKind.String)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>With byIndex the selected index is stored, otherwise the selected text.</summary>
    Sub LoadSetComboboxValue(ByVal control As ComboBox, ByVal isLoad As Boolean, ByVal default_index As Integer, ByVal byIndex As Boolean)
        Try
            If isLoad Then
                Dim stored As String = CStr(_stored_value(control.Name, If(byIndex, CStr(default_index), If(default_index < control.Items.Count, control.Items(default_index).ToString(), ""))))
                If byIndex Then
                    Dim index As Integer = CInt(stored)
                    control.SelectedIndex = If(index >= 0 AndAlso index < control.Items.Count, index, Math.Min(default_index, control.Items.Count - 1))
                Else
                    Dim index As Integer = control.FindStringExact(stored)
                    control.SelectedIndex = If(index >= 0, index, Math.Min(default_index, control.Items.Count - 1))
                End If
            Else
                regKey.SetValue(control.Name, If(byIndex, CStr(control.SelectedIndex), control.Text), RegistryValueKind.String)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Sub LoadSetNumericValue(ByVal control As NumericUpDown, ByVal isLoad As Boolean, ByVal default_value As Decimal)
        Try
            If isLoad Then
                Dim value As Decimal = CDec(Val(CStr(_stored_value(control.Name, default_value.ToString(Globalization.CultureInfo.InvariantCulture)))))
                control.Value = Math.Max(control.Minimum, Math.Min(control.Maximum, value))
            Else
                regKey.SetValue(control.Name, control.Value.ToString(Globalization.CultureInfo.InvariantCulture), RegistryValueKind.String)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The link label's value is its Tag (a number).</summary>
    Sub LoadSetLinkLabelValue(ByVal control As LinkLabel, ByVal isLoad As Boolean, ByVal default_value As Integer)
        Try
            If isLoad Then
                control.Tag = CInt(_stored_value(control.Name, default_value))
            Else
                regKey.SetValue(control.Name, CStr(If(control.Tag, default_value)), RegistryValueKind.String)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The company logo: TextBoxLogo holds the path of its image file (stored under that name);
    ''' PictureBoxLogo shows it, or the program's own logo when there is no file.
    ''' </summary>
    Sub LoadSetLogo(ByVal isLoad As Boolean)
        Try
            If isLoad Then
                TextBoxLogo.Text = CStr(_stored_value(TextBoxLogo.Name, ""))
                ' A new project's info takes the logo path from the picture's Tag.
                PictureBoxLogo.Tag = TextBoxLogo.Text
                If TextBoxLogo.Text <> "" AndAlso IO.File.Exists(TextBoxLogo.Text) Then
                    Using image As New Bitmap(TextBoxLogo.Text)
                        PictureBoxLogo.Image = New Bitmap(image)
                    End Using
                Else
                    PictureBoxLogo.Image = My.Resources.garvavik_electricalom
                End If
            Else
                regKey.SetValue(TextBoxLogo.Name, TextBoxLogo.Text, RegistryValueKind.String)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
