Imports ElectricalOMCommon

''' <summary>
''' Part 4 of the BS 7909 G3 certificate: the schedule of systems (Schedule_Array), edited in a grid.
''' </summary>
Public Class BS7909_G3_Part4
    Inherits CertificateListGrid

    Public Sub Init(c As BS7909_G3)
        If c Is Nothing Then Exit Sub
        If c.Schedule_Array Is Nothing Then c.Schedule_Array = New List(Of BS7909_G3_Array)
        Bind(c.Schedule_Array)
    End Sub

    ''' <summary>
    ''' The grid edits the certificate's own list; saving commits the cell still being edited.
    ''' </summary>
    Public Sub Save()
        GridView1.CloseEditor()
        GridView1.UpdateCurrentRow()
    End Sub
End Class
