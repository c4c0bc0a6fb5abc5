Partial Public Class DefaultSymbols

    ''' <summary>
    ''' True after ShowDialog when the user confirmed a changed choice, so the devices already drawn
    ''' are raised again with their new symbols.
    ''' </summary>
    Public updateDevices As Boolean

    ''' <summary>
    ''' The default symbols dialog: for each protective-device type and supply symbol code, the user
    ''' picks (or types) the symbol of the symbols library that new symbols of that kind use. The
    ''' choices go into the project of owner (a main form) through ProjectData.SetDefaultSymbol.
    ''' </summary>
    Public Function ShowDialog(owner As IWin32Window) As DialogResult
        updateDevices = False
        Dim main As Object = owner
        Dim pd As ProjectData = main.ProjectData
        Dim current = Function(type As String) As String
                          Dim name As String = Nothing
                          If pd.DefaultSymbolNames.TryGetValue(type, name) AndAlso Not String.IsNullOrEmpty(name) Then Return name
                          Return type
                      End Function

        ' The library lists its symbols by their "Name" property; that is the name devices take.
        Dim names As New List(Of String)
        Dim library As SymbolsLibraryControl = main._schematics_control._SymbolsLibraryControl
        If library IsNot Nothing Then
            For Each bl As MiviTro.Professional.vdPrimaries.vdBlock In library.SymbolsDocumentComponent.Document.Blocks
                Dim xp = bl.XProperties.FindName("Name")
                If xp IsNot Nothing AndAlso Not names.Contains(CStr(xp.PropValue)) Then names.Add(CStr(xp.PropValue))
            Next
        End If
        Dim types As New List(Of String)(System.Enum.GetNames(GetType(DefaulSymbolType)))
        For Each code As Integer In System.Enum.GetValues(GetType(DefaultSymbolsEnum))
            types.Add(CStr(code))
        Next

        Using dialog As New Form
            dialog.Text = "Default symbols"
            dialog.FormBorderStyle = FormBorderStyle.FixedDialog
            dialog.MaximizeBox = False
            dialog.MinimizeBox = False
            dialog.ShowInTaskbar = False
            dialog.StartPosition = FormStartPosition.CenterParent
            Dim boxes As New Dictionary(Of String, ComboBox)
            Dim y As Integer = 10
            For Each type In types
                dialog.Controls.Add(New Label With {.Text = type, .Location = New Drawing.Point(10, y + 3), .AutoSize = True})
                Dim box As New ComboBox With {.Location = New Drawing.Point(140, y), .Width = 210, .DropDownStyle = ComboBoxStyle.DropDown}
                box.Items.AddRange(names.ToArray())
                box.Text = current(type)
                dialog.Controls.Add(box)
                boxes.Add(type, box)
                y += 28
            Next
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Drawing.Point(194, y + 8)}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Drawing.Point(275, y + 8)}
            dialog.Controls.Add(ok)
            dialog.Controls.Add(cancel)
            dialog.AcceptButton = ok
            dialog.CancelButton = cancel
            dialog.ClientSize = New Drawing.Size(360, y + 42)

            Dim result As DialogResult = dialog.ShowDialog(owner)
            If result = DialogResult.OK Then
                ' Only a changed, non-empty choice is stored; an emptied box keeps the old symbol.
                For Each kv In boxes
                    Dim chosen As String = kv.Value.Text.Trim()
                    If chosen <> "" AndAlso chosen <> current(kv.Key) Then
                        pd.SetDefaultSymbol(kv.Key, chosen)
                        updateDevices = True
                    End If
                Next
            End If
            Return result
        End Using
    End Function

End Class
