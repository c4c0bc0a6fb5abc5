Partial Public Class main

    ''' <summary>Adds a figure made by a drawing routine to where the routine collects its figures.</summary>
    Public Delegate Sub _add_figure(Of T)(ByVal fig As T)

    ''' <summary>
    ''' Makes the supply that feeds node the active supply: node itself when it is a supply, else
    ''' the element's own ActiveSupply, else the supply at the root of its tree.
    ''' </summary>
    Public Sub setActiveSupply(ByVal node As Tree.TreeNode, ByVal updateStrip As Boolean)
        If node Is Nothing Then Return
        Dim s As supply = TryCast(node, supply)
        If s Is Nothing AndAlso TypeOf node Is element Then s = CType(node, element).ActiveSupply
        If s Is Nothing Then
            Dim n As Tree.TreeNode = node
            Do While n.Parent IsNot Nothing
                n = n.Parent
            Loop
            s = TryCast(n, supply)
        End If
        If s IsNot Nothing Then SetActiveSupplyInternal(s, updateStrip)
    End Sub

    ''' <summary>
    ''' Under the local (VALVANIX) load schedule a new circuit gets its schedule row, with the load
    ''' type that the circuit editor would offer first: the one of its kind, else the first one for
    ''' its phase count.
    ''' </summary>
    Friend Sub InitValvanix_elementLoad(ByVal el As element)
        If Options Is Nothing OrElse Not Options.LocalRegME Then Return
        Dim row As New valvanix_row
        row._element = el
        Dim types As Data.FinalCircuits.VALVANIXLoadTypes = GlobalData.getVALVANIXTypes()
        If types IsNot Nothing Then
            Dim list As List(Of VALVANIXLoadType) = If(el.type = 1, types.SinglePhaseVALVANIXLoadTypes, types.ThreePhaseVALVANIXLoadTypes)
            For Each t As VALVANIXLoadType In list
                If t.Visible AndAlso Not t.Type = 2 Then
                    If row.ID_Load Is Nothing Then row.ID_Load = t.ID
                    If el.TypeElement IsNot Nothing AndAlso t.EOM = el.TypeElement.ID Then
                        row.ID_Load = t.ID
                        Exit For
                    End If
                End If
            Next
        End If
        el.valvanix_row = row
    End Sub

    ''' <summary>
    ''' A circuit added under a street-lighting board takes the first circuit kind of its phase
    ''' count that has no diversity category, the only kinds such a board accepts.
    ''' </summary>
    Friend Sub MakeLightCircuit(ByVal el As element)
        Dim types As List(Of Data.FinalCircuits.FinalCircuitType) = If(el.type = 1, ProjectData.SinglePhaseFinalCircuitTypes, ProjectData.ThreePhaseFinalCircuitTypes)
        If types Is Nothing Then Return
        For Each t As Data.FinalCircuits.FinalCircuitType In types
            If t.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.None Then
                el.kind = t.ID
                Exit For
            End If
        Next
    End Sub

#Region "status menus"
    Private Sub _statusCommentChosen(sender As Object, e As EventArgs)
        SetElementStatusComment()
    End Sub

    ''' <summary>The status coloring item shows whether the schematics are coloured by status.</summary>
    Private Sub UpdateColoringMenu()
        If StatusColoringToolStripMenuItem Is Nothing Then Return
        StatusColoringToolStripMenuItem.Checked = StatusColoringOn
        StatusLegendToolStripMenuItem.Enabled = _schematics_control IsNot Nothing AndAlso _schematics_control.ActiveDoc IsNot Nothing
    End Sub

    ''' <summary>The show-status item follows the equipment-tag item it stands next to.</summary>
    Private Sub UpdateShowMenu()
        If ShowStatusToolStripMenuItem Is Nothing Then Return
        ShowStatusToolStripMenuItem.Available = ShowEquipmentTagToolStripMenuItem.Available
        ShowStatusToolStripMenuItem.Enabled = ShowEquipmentTagToolStripMenuItem.Enabled
    End Sub

    ''' <summary>The status item of the context menu follows the equipment-kind item it stands next to.</summary>
    Private Sub UpdateElementContextMenu()
        If ElementStatusContextMenuItem Is Nothing Then Return
        ElementStatusContextMenuItem.Available = ΕίδοςΕξοπλυσμούToolStripMenuItem.Available
        ElementStatusContextMenuItem.Enabled = ΕίδοςΕξοπλυσμούToolStripMenuItem.Enabled
    End Sub

    ''' <summary>The inrush steps item follows the short-circuit scenarios item it stands next to.</summary>
    Private Sub UpdateFunctionsMenu()
        If InrushStepsToolStripMenuItem Is Nothing Then Return
        InrushStepsToolStripMenuItem.Enabled = ShortCircuitScenariosToolStripMenuItem.Enabled
    End Sub
#End Region

    ''' <summary>
    ''' Quick print of a board, or of the board of a circuit: the active-supply report taken from that
    ''' board, shown as PrintSupply shows the report of the whole supply.
    ''' </summary>
    Public Sub PrintElement(ByVal el As element)
        Dim board As db = TryCast(el, db)
        If board Is Nothing AndAlso el IsNot Nothing Then board = TryCast(el.Parent, db)
        If board Is Nothing OrElse Me.ActiveSupply Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Me.CheckUpdateCalcs()
        Dim Rep As New ActiveSupplyReport
        Rep.DataSource = ReportDataSetFunctions.GetActiveSupplyReportDataSet(Me, Me.ActiveSupply, board, False, False, Nothing)
        Rep.CreateDocument()
        Reportview1.AddWatermarkToReport(Rep.Pages, Reportview1.watermark)
        Dim Rep2 As New ReportViewerPdf
        Rep2._allowprint = Reportview1.allowprint
        Dim ReportPathFile = ElectricalOMCommon.Functions.TempDirectory() & "" & Functions.getGUID(False) & ".pdf"
        Rep.ExportToPdf(ReportPathFile)
        Rep2.reportFile = ReportPathFile
        Rep2.ShowDialog(Me)
        Me.Cursor = Cursors.Default
        Rep2.Dispose()
        Rep.Dispose()
    End Sub

End Class
