''' <summary>
''' The print preview of the schematic: a window with a schematics control of its own, into which
''' RootContainer._presentation puts the presentation copies of the active supply's circuits.
''' </summary>
Public Class PrintPreview
    Inherits Form

    ''' <summary>The schematic being previewed (set before ShowDialog).</summary>
    Public root As RootContainer
    Friend _schematics_control As SchematicsControl

    Public Sub New()
        _schematics_control = New SchematicsControl()
        _schematics_control.Dock = DockStyle.Fill
        Controls.Add(_schematics_control)
        Text = "Print preview"
        Size = New Size(1024, 768)
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        If root Is Nothing Then Return
        _schematics_control.InitializeSchema(root._schematics_control._main, Nothing, root.TreeView, Nothing, Nothing, False, _schematics_control.WaterMark)
        Dim _supplies As New [Set](Of Primitives.CircuitOM)
        root._prepare_for_presentation()
        root._recreate_circuits_for_presentation(_supplies)
        root._prepare_document_for_presentation(Me, _supplies)
        root._prepare_circuits_for_final_presentation(Me, _supplies)
    End Sub

End Class
