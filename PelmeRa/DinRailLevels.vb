Imports System.Windows.Forms

''' <summary>
''' Asks for the number of DIN rail levels of a board. ComboBox1 lists every count the board
''' accepts (1 up to the count its ways allow).
''' </summary>
Public Class DinRailLevels
    Inherits Form

    Public WithEvents ComboBox1 As New ComboBox
    Private WithEvents _ok As New Button
    Private WithEvents _cancel As New Button

    Public Sub New(g As Object)
        Text = "Number of levels"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New System.Drawing.Size(240, 72)

        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox1.SetBounds(12, 12, 216, 21)
        _ok.Text = "OK"
        _ok.DialogResult = DialogResult.OK
        _ok.SetBounds(72, 40, 75, 23)
        _cancel.Text = "Cancel"
        _cancel.DialogResult = DialogResult.Cancel
        _cancel.SetBounds(153, 40, 75, 23)
        Controls.AddRange(New Control() {ComboBox1, _ok, _cancel})
        AcceptButton = _ok
        CancelButton = _cancel

        Dim _layout = TryCast(g, Primitives.LayoutOM)
        Dim _levels As UInteger = 1
        ComboBox1.Items.Add(_levels)
        If _layout IsNot Nothing Then
            ' A board never has more levels than ways.
            While _levels < _layout.Circuits.Length AndAlso _layout._acceptable_number_of_levels(_levels + 1UI)
                _levels += 1UI
                ComboBox1.Items.Add(_levels)
            End While
        End If
    End Sub

End Class
