''' <summary>
''' The progress window that lays out every board of one supply (after an import, or for the
''' "Refresh layout" items): Run shows it and calls LayoutDb for each board under the supply.
''' </summary>
Public Class Electrical2OMeditionImportProgress
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As New Label With {.AutoSize = False, .Location = New Point(12, 12), .Size = New Size(360, 20)}
    Friend WithEvents ProgressBar1 As New ProgressBar With {.Location = New Point(12, 40), .Size = New Size(360, 20)}

    ''' <summary>True when the layouts are built for a freshly imported project.</summary>
    Friend E2OMImport As Boolean
    ''' <summary>Only the boards on the page selected in the project window are laid out.</summary>
    Friend OnlyActivePage As Boolean
    Friend new_main As main
    Friend _redraw_guid As Guid
    Friend supply As ElectricalOMCommon.supply

    Public Sub New()
        Text = "Layout"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(384, 72)
        ShowInTaskbar = False
        Controls.Add(Label1)
        Controls.Add(ProgressBar1)
    End Sub

    ''' <summary>
    ''' Lays out the boards of f.supply, one progress step per board directly under it, and closes f.
    ''' </summary>
    Friend Shared Sub Run(f As Electrical2OMeditionImportProgress)
        If f.supply Is Nothing OrElse f.new_main Is Nothing Then Return
        f.Show()
        f.Refresh()
        Try
            For Each n As ElectricalOMCommon.Tree.TreeNode In f.supply.Nodes
                If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    LayoutDb(f.new_main, DirectCast(n, db), f)
                    f.ProgressBar1.Value = Math.Min(f.ProgressBar1.Maximum, f.ProgressBar1.Value + 1)
                    Application.DoEvents()
                End If
            Next
        Finally
            f.Close()
        End Try
    End Sub

End Class
