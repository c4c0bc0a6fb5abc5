Imports ElectricalOMCommon

''' <summary>
''' The board settings pane of the properties tab: the properties of the board selected in the
''' tree (or of the board of a selected circuit or spare), shown as the property grid below shows
''' a tree node (PropertyElement), and edited in place.
''' </summary>
Public Class DBSettingsControl
    Inherits UserControl

    Public new_main As main
    Private _db As db
    Private ReadOnly _caption As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 20, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
    Private ReadOnly _grid As New PropertyGrid With {.Dock = DockStyle.Fill, .ToolbarVisible = False, .HelpVisible = False}

    Public Sub New()
        Me.Controls.Add(_grid)
        Me.Controls.Add(_caption)
    End Sub

    Public Sub init(board As db)
        _db = board
        _caption.Text = If(board Is Nothing, "", board.Description)
        _grid.SelectedObject = If(board Is Nothing, Nothing, New PropertyElement(board))
    End Sub
End Class
