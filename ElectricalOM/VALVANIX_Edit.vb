' Keeps the passed main object and raises the grid's column header row height.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.Utils
Public Class VALVANIX_Edit
    Dim _main As main
    Public Sub init(m As main)
        _main = m
        ' The cast throws if GridBand1's view is not a GridView.
        CType(GridBand1.View, DevExpress.XtraGrid.Views.Grid.GridView).ColumnPanelRowHeight = 50
    End Sub
End Class
