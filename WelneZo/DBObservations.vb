''' <summary>
''' The observations of one circuit, board or inspection item (Observations1) in a window of their
''' own, with a print button.
''' </summary>
Public Class DBObservations
    Inherits Form

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonPrint As ToolStripButton
    Public WithEvents Observations1 As Observations
    Public _certificate As ElectricalOMCommon.CertificateBase
    Public _main As Object

    Public Sub New()
        Text = "Observations"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(1000, 500)
        ToolStrip1 = New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        ToolStripButtonPrint = New ToolStripButton("Print")
        ToolStrip1.Items.Add(ToolStripButtonPrint)
        Observations1 = New Observations With {.Dock = DockStyle.Fill}
        ' The tool strip is added after the filled grid, so docking gives it the top edge first
        ' and the grid fills the rest instead of running under it.
        Controls.Add(Observations1)
        Controls.Add(ToolStrip1)
    End Sub

    ''' <summary>
    ''' A locked circuit or certificate shows its observations read-only.
    ''' </summary>
    Public Sub LockUnlock(locked As Boolean)
        ' The OrElse only ever sets the read-only flag: a read-only flag that is already set stays
        ' set when locked is False, so a locked certificate keeps an unlocked board's observations
        ' read-only.
        Observations1._ReadOnly = locked OrElse Observations1._ReadOnly
        Observations1.GridView1.OptionsBehavior.ReadOnly = Observations1._ReadOnly
        Observations1.ContextMenuStrip1.Enabled = Not Observations1._ReadOnly
    End Sub

    Private Sub ToolStripButtonPrint_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrint.Click
        ' The open cell edit is committed first, so the report includes the value still being
        ' typed.
        Observations1.GridView1.CloseEditor()
        ' The report is built from whatever the grid is bound to right now, filtered by the
        ' control's rectified setting.
        EICR_Observations_26.BuildObservationsWithImagesReport(Observations1.GridControl1.DataSource, Observations1.IncludeRectified).ShowPreview()
    End Sub

    Private Sub DBObservations_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Committing the edit before closing keeps an unfinished cell change when the window
        ' shuts.
        Observations1.GridView1.CloseEditor()
        Observations1.Close()
    End Sub
End Class
