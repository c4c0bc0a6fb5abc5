' Helpers that query a layout arrangement for devices of a given kind T, delegating the per-row
' match to Receiver._find_device.
Imports PelmeRa.Layouts.Algo
Imports MiviTro.Geometry

Namespace VDFTypes
    Public Class Helper
        Public Shared Sub _add_device_labels_to_box(Of T As {Class})(_box As Box, _list As LayoutDependentArrangement, Optional _min As Boolean = True)
        End Sub

        Public Shared Function _has_device_kind(Of T As {Class})(_list As LayoutDependentArrangement)
            Dim dev As Object = Nothing
            ' Holds the last index. An empty list gives -1, so the loop is skipped and the result
            ' is False. Otherwise the first matching row ends the scan with True.
            Dim count = _list.Count - 1
            For c = 0 To count
                Dim _row = _list(c)
                Dim _label As LabelProperties = Nothing
                If Receiver._find_device(Of T)(_row, dev, _label) Then
                    Return True
                End If
            Next
            Return False
        End Function
    End Class
End Namespace
