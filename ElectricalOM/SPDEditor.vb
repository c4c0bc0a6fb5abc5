Imports ElectricalOMCommon

''' <summary>
''' Edits the surge protective device settings of a board (type, Up, Iimp, Imax, Uc, conductor and
''' CPC sizes, connection, label, symbol, position) on a copy, so Cancel leaves the board as it
''' was. getSettings gives a new copy each time, so one edit can be given to several boards.
''' </summary>
Public Class SPDEditor
    Inherits UserControl

    Public _setting As SPDSettings
    Private _db As db
    Private ReadOnly _grid As New PropertyGrid With {.Dock = DockStyle.Fill, .ToolbarVisible = False, .HelpVisible = True}

    Public Sub New()
        Me.Size = New Size(420, 380)
        Me.Controls.Add(_grid)
    End Sub

    ''' <summary>
    ''' Shows a copy of settings; a board without settings starts from the defaults for its phase
    ''' count (1 or 3) and DC.
    ''' </summary>
    Public Sub Init(settings As SPDSettings, phase As Integer, isIncomer As Boolean, board As db)
        _db = board
        If settings IsNot Nothing Then
            _setting = settings.Clone()
        Else
            _setting = New SPDSettings()
            _setting.Init(phase, board IsNot Nothing AndAlso board.DC)
        End If
        _grid.SelectedObject = _setting
    End Sub

    Public Function getSettings() As SPDSettings
        If _setting Is Nothing Then Return Nothing
        Return _setting.Clone()
    End Function
End Class
