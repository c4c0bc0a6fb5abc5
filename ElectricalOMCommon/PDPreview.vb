''' <summary>
''' Previews devs in a stand-alone viewer; set devs and pdselector before showing, since Load passes
''' both on.
''' </summary>
Public Class PDPreview
    Friend devs As List(Of Object)
    Public pdselector As pdselector2

    Private Sub PDPreview_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.PdViewer1.CurveViewer1.StandAlone = True
        Me.PdViewer1.initSchema("", Me.pdselector)
        Me.PdViewer1.InitDevs(Me.devs)
    End Sub
End Class
