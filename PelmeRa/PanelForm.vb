''' <summary>
''' Form that hosts a panel control and exposes that control's active document to callers.
''' </summary>
Public Class PanelForm
    Private Sub PanelControl1_Load(sender As Object, e As EventArgs) Handles _panel_control.Load

    End Sub

    ''' <summary>
    ''' Each read fetches the document anew, so it tracks whichever is currently active.
    ''' </summary>
    Public ReadOnly Property _ActiveDoc As MiviTro.Professional.vdObjects.vdDocument
        Get
            Return Me._panel_control.vdfBaseControl.ActiveDocument
        End Get
    End Property
End Class
