' Context-menu and toolbar actions for the circuit and arc-flash grids of this user control. Most
' actions select rows: rows similar to a reference row by one criterion, rows matching the shapes
' picked in the schematic, or arc-flash rows sharing a device scope, an equipment-rating band or a
' category. Other actions build arc-flash label reports from the rows' ArcCalc objects,
' re-initialise calculations, and copy one dialog-edited calculation onto every selected row
' inside one undo step. State shared across handlers includes activeDg, _IsArcFlash, the
' under_set_selection flag and rowArcCalcIncomerDic, which maps a row index to its device scope.
' Where popArcFlashCircuits rebuilds the grid, selected row indexes are captured first and
' reapplied afterwards.
Imports ElectricalOM
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraSpreadsheet.Services
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Services.Implementation
Imports MidaTraCommon
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports DevExpress.XtraReports.UI
Imports MidaTraCommon.Tree
Imports System.ComponentModel
Imports DevExpress.Spreadsheet
Imports System.Net.WebRequestMethods

Namespace Global.ElectricalOM
Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

#Region "right click filter"
    ''' <summary>
    ''' Takes the first selected row of activeDg as the reference and maps the clicked menu item to
    ''' a filter kind. Each other row whose element passes FilterSelectSimilar against the reference
    ''' is collected. In arc-flash mode the grid rows are selected directly. Otherwise the collected
    ''' elements, including the reference, go to SetSelections.
    ''' </summary>
    Private Sub CableCoresToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles KindToolStripMenuItem.Click,
CableCoresToolStripMenuItem.Click, CableSizeToolStripMenuItem.Click,
            CPCInstallationToolStripMenuItem.Click, InstallationMethodToolStripMenuItem.Click,
            EquipmentTagToolStripMenuItem.Click, BoardLoadTypeToolStripMenuItem.Click,
            CableCoresAndSizeToolStripMenuItem.Click, ProtectiveDeviceToolStripMenuItem.Click,
            FullDescriptionContainsToolStripMenuItem.Click, PrefixToolStripMenuItem.Click, DescriptionToolStripMenuItem.Click,
            LoadWattsToolStripMenuItem.Click _
            , CableTypeToolStripMenuItem.Click

        'Select similar objects of selected dg row value for all other rows.
        under_set_selection = True

        If Not activeDg Is Nothing Then

            ' Only SelectedRows(0) is used as the reference, so with several rows selected the
            ' others are ignored; with none there is nothing to compare against.
            If activeDg.SelectedRows.Count = 0 Then
                Exit Sub
            End If

            Dim selectedElements As New List(Of MidaTraCommon.Tree.TreeNode)
            Dim selectedRow = activeDg.SelectedRows(0)
            Dim selectedElement As MidaTraCommon.Tree.TreeNode = getElementFromRow(selectedRow.Index, activeDg)
            ' The selection is cleared so that only matches end up selected. The arc-flash grid
            ' re-selects the reference row at once because it is driven by row flags rather than
            ' by SetSelections.
            activeDg.ClearSelection()

            If _IsArcFlash Then
                selectedRow.Selected = True
            End If

            ' The reference element is put first in the list so that it stays selected along with
            ' its matches.
            selectedElements.Add(selectedElement)

            Dim _enum As CircuitDetailsDataGrids.EnumFilterSelectSimilarType
            Dim _value As Object = Nothing
            Dim isfulldescriptionContains As Boolean = False

            If sender Is KindToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.kind
            ElseIf sender Is CableCoresToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.cablecores
            ElseIf sender Is CableSizeToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.cablesize
            ElseIf sender Is CableCoresAndSizeToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.cablesizeAndcores
            ElseIf sender Is InstallationMethodToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.installationmethod
            ElseIf sender Is CableTypeToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.cabletype
            ElseIf sender Is ProtectiveDeviceToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.protectivedevice
            ElseIf sender Is EquipmentTagToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.equipmenttag
            ElseIf sender Is BoardLoadTypeToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.BoardLoadType
            ElseIf sender Is PrefixToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.prefix
            ElseIf sender Is DescriptionToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.description
            ElseIf sender Is CPCInstallationToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.cpc_installation
            ElseIf sender Is LoadWattsToolStripMenuItem Then
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.LoadWatts
            ElseIf sender Is FullDescriptionContainsToolStripMenuItem Then
                ' This mode has no reference value taken from the row, so the user types the text
                ' to search for. If the dialog is cancelled or the text is empty, the method
                ' returns with the grid selection already cleared.
                isfulldescriptionContains = True
                _enum = CircuitDetailsDataGrids.EnumFilterSelectSimilarType.fulldescriptionContains
                Dim _val As New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Text, Me._main)
                If _val.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    _value = _val.getValue(Nothing)
                End If

                If _value Is Nothing OrElse _value.ToString.Length = 0 Then
                    Exit Sub
                Else
                    ' In contains mode the reference is not automatically a match. It is dropped
                    ' from both the grid and the list, and the loop below tests it like any other
                    ' row.
                    activeDg.ClearSelection()
                    selectedElements.Clear()
                End If
            End If

            ' Only nodes of type element are compared. If the reference is some other TreeNode, no
            ' rows are added, and the list holds just the reference (or nothing in contains mode).
            If Not selectedElement Is Nothing AndAlso TypeOf selectedElement Is MidaTraCommon.element Then

                Dim rowsSimilar As New List(Of DataGridViewRow)
                Dim rowsnolSimilar As New List(Of DataGridViewRow)

                For Each row As DataGridViewRow In Me.activeDg.Rows
                    ' The reference row is skipped because it was already added, except in
                    ' contains mode, where it has to pass the text test itself.
                    If row Is selectedRow AndAlso Not isfulldescriptionContains Then Continue For

                    Dim elem As MidaTraCommon.Tree.TreeNode = getElementFromRow(row.Index, activeDg)

                    Dim isSimilar As Boolean = False

                    If Not elem Is Nothing AndAlso TypeOf elem Is MidaTraCommon.element Then

                        ' _value is Nothing for every kind except fulldescriptionContains, where
                        ' it carries the typed text.
                        If FilterSelectSimilar(_enum, CType(selectedElement, MidaTraCommon.element), CType(elem, MidaTraCommon.element), _value) Then
                            rowsSimilar.Add(row)
                            isSimilar = True
                            selectedElements.Add(elem)
                        End If

                    End If

                    ' Rows that fail, including rows without an element node, are kept separately
                    ' so that the arc-flash grid can deselect them explicitly.
                    If isSimilar = False Then
                        rowsnolSimilar.Add(row)
                    End If

                Next

                If _IsArcFlash Then
                    For Each rr As DataGridViewRow In rowsSimilar
                        rr.Selected = True
                    Next
                    For Each rr As DataGridViewRow In rowsnolSimilar
                        rr.Selected = False
                    Next
                End If
            End If

            ' The grids that are not arc-flash apply the result through SetSelections with element
            ' nodes rather than by setting row flags.
            If Not _IsArcFlash Then
                SetSelections(selectedElements, activeDg, False)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Selects the grid rows whose first cell equals the Name of a tree node behind a shape
    ''' multi-selected in the schematic. Every row is tested against every selected shape.
    ''' </summary>
    Private Sub SelectFromSchematicToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectFromSchematicToolStripMenuItem.Click
        under_set_selection = True

        activeDg.ClearSelection()

        Dim selectedElements As New List(Of MidaTraCommon.Tree.TreeNode)

        For Each row As DataGridViewRow In activeDg.Rows
            For Each obj As vdFigure In _main._schematics_control._multi_selections
                ' DirectCast throws if a selected figure is not a BaseShape, so every figure in
                ' _multi_selections has to be one. Its ref.TreeNode gives the node to match.
                Dim elem As MidaTraCommon.Tree.TreeNode = CType(DirectCast(obj, PelmeRa.VDFTypes.BaseShape).ref.TreeNode, MidaTraCommon.Tree.TreeNode)
                If row.Cells(0).Value = elem.Name Then
                    ' A node that is not an element can still select a row in the arc-flash grid,
                    ' but it is never passed to SetSelections.
                    If TypeOf elem Is MidaTraCommon.element Then selectedElements.Add(elem)
                    If _IsArcFlash Then row.Selected = True
                End If
            Next
        Next

        If Not _IsArcFlash Then
            SetSelections(selectedElements, activeDg, False)
        End If
    End Sub


    ''' <summary>
    ''' Four arc-flash selections share this handler. Study location selects rows with the same
    ''' device scope as the first selected row. The two rating items select rows by element rated
    ''' current below 100 or at least 100. Category selects rows whose cal result gives the same
    ''' mode text. Each branch raises under_set_selection while it changes rows and lowers it
    ''' afterwards.
    ''' </summary>
    Private Sub ArcFlashStudyLocationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArcFlashStudyLocationToolStripMenuItem.Click, ArcFlashCategoryToolStripMenuItem.Click, EquipmentRating100AToolStripMenuItem.Click, EquipmentRating100AToolStripMenuItem1.Click
        If sender Is ArcFlashStudyLocationToolStripMenuItem Then
            under_set_selection = True

            If DataGridViewArcFlash.SelectedRows.Count > 0 Then
                Dim selectedRow = DataGridViewArcFlash.SelectedRows(0)
                ' rowArcCalcIncomerDic is keyed by row index and gives the device scope that the
                ' row represents.
                Dim mode = rowArcCalcIncomerDic(selectedRow.Index)

                DataGridViewArcFlash.ClearSelection()
                selectedRow.Selected = True

                For Each row As DataGridViewRow In DataGridViewArcFlash.Rows
                    If rowArcCalcIncomerDic(row.Index) = mode Then
                        row.Selected = True
                    End If
                Next
            End If

            under_set_selection = False

        ElseIf sender Is EquipmentRating100AToolStripMenuItem OrElse sender Is EquipmentRating100AToolStripMenuItem1 Then
            under_set_selection = True

            ' An existing selection only enables the action. It is not used as a reference, just
            ' cleared.
            If DataGridViewArcFlash.SelectedRows.Count > 0 Then
                DataGridViewArcFlash.ClearSelection()

                For Each row As DataGridViewRow In DataGridViewArcFlash.Rows
                    Dim arc As MidaTraCommon.ArcCalc = getArcCalcFromRow(row.Index, DataGridViewArcFlash)

                    If arc IsNot Nothing Then
                        ' For example, an element with Inn 63 is picked by the first item, and one
                        ' with Inn 100 by the second. Rows whose calc has no element (such as
                        ' supply rows) are never selected here.
                        If sender Is EquipmentRating100AToolStripMenuItem AndAlso arc.element IsNot Nothing AndAlso arc.element.Inn < 100.0R Then
                            row.Selected = True
                        ElseIf sender Is EquipmentRating100AToolStripMenuItem1 AndAlso arc.element IsNot Nothing AndAlso arc.element.Inn >= 100.0R Then
                            row.Selected = True
                        End If
                    End If
                Next

            End If

            under_set_selection = False

        ElseIf sender Is ArcFlashCategoryToolStripMenuItem Then
            under_set_selection = True

            If DataGridViewArcFlash.SelectedRows.Count > 0 Then
                Dim selectedRow = DataGridViewArcFlash.SelectedRows(0)
                Dim mode = ""
                Dim color As Drawing.Color
                Dim danger As Boolean

                Dim arc As MidaTraCommon.ArcCalc = getArcCalcFromRow(selectedRow.Index, DataGridViewArcFlash)
                If arc IsNot Nothing Then
                    ' The reference category is the mode text that cal fills from the row's
                    ' incident energy. Color and danger are filled as well but are not used for
                    ' the comparison.
                    arc.cal(mode, color, arc.Incident_Energy(Nothing), danger)

                    DataGridViewArcFlash.ClearSelection()
                    selectedRow.Selected = True

                    For Each row As DataGridViewRow In DataGridViewArcFlash.Rows
                        Dim rmode = ""
                        Dim rcolor As Drawing.Color
                        Dim rdanger As Boolean

                        Dim rarc As MidaTraCommon.ArcCalc = getArcCalcFromRow(row.Index, DataGridViewArcFlash)
                        If rarc IsNot Nothing Then
                            rarc.cal(rmode, rcolor, rarc.Incident_Energy(Nothing), rdanger)

                            ' Matching is exact string equality of the mode text, so rows whose
                            ' cal yields the same text as the reference are selected together.
                            If mode = rmode Then
                                row.Selected = True
                            End If
                        End If
                    Next

                End If
            End If

            under_set_selection = False

        End If

    End Sub

#End Region

#Region "Arc flash label report"
    ''' <summary>
    ''' Collects the active ArcCalc objects of rows that also resolve to a tree node. The print menu
    ''' uses the selected rows, while the toolbar label button and the Word export use every row.
    ''' One label dataset row is built per calc and bound to the report chosen by
    ''' ArcFlashLabelStyle. The result is exported to a chosen .docx file or to a PDF shown in the
    ''' viewer.
    ''' </summary>
    Private Sub PrintArcFlashLabelsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _
        PrintArcFlashLabelsToolStripMenuItem.Click,
        ToolStripButtonArcLabels.Click,
        ToolStripButtonExportLabelsToDoc.Click

        Dim rows As New List(Of MidaTraCommon.ArcCalc)

        Dim saveFileDialogDocx As SaveFileDialog = Nothing

        ' The Word target is asked for before any work is done, so cancelling leaves nothing
        ' half-built.
        If sender Is ToolStripButtonExportLabelsToDoc Then
            saveFileDialogDocx = New SaveFileDialog
            ' getGUID keeps the suggested file name unique between exports.
            saveFileDialogDocx.FileName = "MidaTra_Arc_Flash_Labels_" & Functions.getGUID(True) & ".docx"
            saveFileDialogDocx.Filter = "Word document|*.docx"
            If saveFileDialogDocx.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End If

        If sender Is ToolStripButtonArcLabels OrElse sender Is ToolStripButtonExportLabelsToDoc Then
            For Each row As DataGridViewRow In DataGridViewArcFlash.Rows
                If row.Index >= 0 Then
                    Dim element As MidaTraCommon.Tree.TreeNode = getElementFromRow(row.Index, DataGridViewArcFlash)
                    Dim mode As MidaTraCommon.ArcCalc.EnumDeviceScope = rowArcCalcIncomerDic(row.Index)
                    Dim arc As MidaTraCommon.ArcCalc = getArcCalcFromRow(row.Index, DataGridViewArcFlash)

                    If element IsNot Nothing AndAlso arc IsNot Nothing Then
                        If arc.Active Then
                            rows.Add(arc)
                        End If
                    End If
                End If
            Next
        Else
            For Each row As DataGridViewRow In DataGridViewArcFlash.SelectedRows
                If row.Index >= 0 Then
                    Dim element As MidaTraCommon.Tree.TreeNode = getElementFromRow(row.Index, DataGridViewArcFlash)
                    Dim mode As MidaTraCommon.ArcCalc.EnumDeviceScope = rowArcCalcIncomerDic(row.Index)
                    Dim arc As MidaTraCommon.ArcCalc = getArcCalcFromRow(row.Index, DataGridViewArcFlash)

                    If element IsNot Nothing AndAlso arc IsNot Nothing Then
                        If arc.Active Then
                            rows.Add(arc)
                        End If
                    End If
                End If
            Next
        End If

        If rows.Count > 0 Then

            ' x is typed Object so that either report class can be driven through the same
            ' late-bound DataSource and Export calls.
            Dim x As Object

            If MidaTraCommon.GlobalData.ArcFlashLabelStyle = 1 Then
                x = New ArcFlashLabelReport2
            Else
                x = New ArcFlashLabelReport
            End If
            Dim arcDS As New ArcFlashLabelDataSet

            For Each arc In rows

                ' InitElement runs against the current short-circuit scenarios before any value is
                ' read, so the labels reflect the present project data.
                arc.InitElement(Me._main.ProjectData.ShortCircuitSchenarios)

                Dim arcRow As ArcFlashLabelDataSet.ArcRow = arcDS.Arc.NewArcRow
                arcRow.project = Me._main.ProjectData.ProjectInfo.ProjectDescription
                arcRow.office = Me._main.Options.ProjectInfoControl1.getFirmOffice
                arcRow.engineer = Me._main.ProjectData.ProjectInfo.OfficeDesigner
                arcRow.ShowEnergy = arc.ShowEnergyLevel
                arcRow.ShowLimited = arc.UseLimited
                arcRow.ShowRestricted = arc.UseRestricted
                arcRow.test = MidaTraCommon.Functions.ImageToByte(Me._main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
                Dim _boundaryMM As String

                ' Standard boundary types are computed in metres and converted to millimetres,
                ' e.g. 1.5 m gives 1500. When getRestrictedApproachBoundaryMeters also returns
                ' text in _boundaryMM, that text replaces the numeric restricted value.
                If arc.BoundaryType <> MidaTraCommon.ArcCalc.EnumBoundaryType.Other Then
                    arcRow.R = arc.getRestrictedApproachBoundaryMeters(_boundaryMM) * 1000
                    arcRow.L = arc.getLimitedApproachBoundaryMeters * 1000
                    If _boundaryMM IsNot Nothing Then
                        arcRow.R = _boundaryMM
                    End If

                Else
                    ' For the Other type, the user-entered boundary strings are parsed. Nothing,
                    ' an empty string or non-numeric text all give 0.
                    arcRow.R = If(arc.RestrictedBoundaryOther IsNot Nothing AndAlso
                        arc.RestrictedBoundaryOther.Length > 0 AndAlso IsNumeric(arc.RestrictedBoundaryOther),
                        CDbl(arc.RestrictedBoundaryOther), 0.0R)
                    arcRow.L = If(arc.LimitedBoundaryOther IsNot Nothing AndAlso
                      arc.LimitedBoundaryOther.Length > 0 AndAlso IsNumeric(arc.LimitedBoundaryOther),
                      CDbl(arc.LimitedBoundaryOther), 0.0R)
                End If

                ' The Other boundary type labels its two distances as live working zone and
                ' vicinity zone instead of restricted and limited approach.
                arcRow.Rtext = If(arc.BoundaryType = MidaTraCommon.ArcCalc.EnumBoundaryType.Other, "Live working zone:", "Restricted Approach:")
                arcRow.Ltext = If(arc.BoundaryType = MidaTraCommon.ArcCalc.EnumBoundaryType.Other, "Vicinity zone:", "Limited Approach:")

                Dim _mode = ""
                Dim _color As Drawing.Color
                Dim _danger As Boolean

                ' cal returns the incident energy figure, rounded here to two decimals. It also
                ' fills _mode, _color and _danger, which are used for the category, colour and
                ' danger fields below.
                arcRow.cal = Math.Round(arc.cal(_mode, _color, arc.Incident_Energy(Nothing), _danger), 2)
                arcRow.ID = arc.EquipmentIDForReport
                If arc.ExcludePrintDate Then
                    arcRow._Date = ""
                Else
                    arcRow._Date = Me._main.ProjectData.ProjectInfo.DesignDate.ToShortDateString
                End If


                ' V is held in kV. Values below 1 are shown in volts: 0.4 becomes "400V AC", while
                ' 11 becomes "11kV AC" and gains " DC" when DC() is true.
                arcRow.V = If(arc.V < 1.0R, arc.V * 1000 & "V", arc.V & "kV") & If(arc.DC(), " DC", " AC")
                arcRow.Gloves = arc.getMinGloveClass
                arcRow.D = arc.DistancePerson
                ' The colour is stored as an ARGB integer so that it fits the dataset column.
                arcRow.Color = _color.ToArgb
                ' The flash protection boundary is rounded to a whole number for the label.
                arcRow.Cb = Math.Round(arc.Flash_Protection_Boundary(0.0R, 0.0R))
                arcRow.RiskCategory = _mode
                arcRow.Danger = _danger

                arcDS.Arc.AddArcRow(arcRow)

            Next

            x.DataSource = arcDS

            Cursor = Cursors.WaitCursor

            If sender Is ToolStripButtonExportLabelsToDoc Then
                x.ExportToDocx(saveFileDialogDocx.FileName)
                ' Any failure while opening the exported file is swallowed; the export itself has
                ' already completed by this point.
                If MessageBox.Show("Open the file?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Try
                        MidaTraCommon.Functions.OpenFileWebSiteProccess(saveFileDialogDocx.FileName)
                    Catch ex As Exception
                    End Try
                End If
            Else

                ' The PDF goes to a GUID-named file in the reporting directory. EncryptPDF is
                ' called with printing allowed, and the path it returns is what the viewer opens.
                Dim repP As String = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"

                x.ExportToPdf(repP)

                Dim frmRep As New MidaTraCommon.ReportViewerPdf
                frmRep._allowprint = True
                frmRep.reportFile = MidaTraCommon.pdfFunctions.EncryptPDF(repP, frmRep._allowprint, True)
                frmRep.ShowDialog(Me)
                frmRep.Dispose()

            End If

            Cursor = Cursors.Default
        End If

    End Sub

#End Region
#Region "Arc flash live selection report"
    ''' <summary>
    ''' Rebuilds the arc-flash grid, re-initialises every row's calc against the current
    ''' short-circuit scenarios, restores the previous selection and redraws the schematic for the
    ''' distinct nodes involved.
    ''' </summary>
    Private Sub RefreshArcFlashCalculationsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshArcFlashCalculationsToolStripMenuItem.Click, ToolStripButtonRefreshArcCalcs.Click

        ' Selected indexes are captured before popArcFlashCircuits repopulates the grid. They are
        ' reapplied by position, so they select whichever rows occupy those indexes after the
        ' rebuild.
        Dim indexes As New List(Of Integer)

        For Each row As DataGridViewRow In DataGridViewArcFlash.SelectedRows
            If row.Index >= 0 Then
                indexes.Add(row.Index)
            End If
        Next

        popArcFlashCircuits()

        Dim list As New List(Of MidaTraCommon.ArcCalc)
        Dim scheList As New List(Of MidaTraCommon.Tree.TreeNode)

        For Each row As DataGridViewRow In DataGridViewArcFlash.Rows
            If row.Index >= 0 Then
                Dim element As MidaTraCommon.Tree.TreeNode = getElementFromRow(row.Index, DataGridViewArcFlash)
                Dim mode As MidaTraCommon.ArcCalc.EnumDeviceScope = rowArcCalcIncomerDic(row.Index)
                Dim arc As MidaTraCommon.ArcCalc = getArcCalcFromRow(row.Index, DataGridViewArcFlash)

                If element IsNot Nothing AndAlso arc IsNot Nothing Then

                    ' A node can appear in several rows (one per device scope), so it is added to
                    ' scheList only once.
                    If Not scheList.Contains(element) Then
                        scheList.Add(element)
                    End If
                    arc.InitElement(Me._main.ProjectData.ShortCircuitSchenarios)
                End If
            End If
        Next

        For Each ind In indexes
            ' Indexes beyond the new row count are skipped in case the rebuild produced fewer
            ' rows.
            If Me.DataGridViewArcFlash.Rows.Count > ind Then
                Me.DataGridViewArcFlash.Rows(ind).Selected = True
            End If
        Next

        If scheList.Count > 0 Then

            _main.ArcFlashSchematic(scheList)
            _main._schematics_control.ActiveDoc.Redraw(True)

        End If
    End Sub
#End Region

#Region "Arc flash settings"
    ''' <summary>
    ''' Opens the settings dialog once, for the first row processed, then copies the edited calc
    ''' through Clone onto every selected row's node. Each copy goes into the ArcCalc slot chosen by
    ''' node type and scope. The dialog runs before anything changes. Redraw and layout suspension
    ''' and the undo group start only after OK, and the final block closes them and rebuilds the
    ''' grid.
    ''' </summary>
    Private Sub ArcFlashSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArcFlashSettingsToolStripMenuItem.Click, ToolStripButtonArcFlashSettings.Click

        Dim indexes As New List(Of Integer)

        For Each row As DataGridViewRow In DataGridViewArcFlash.SelectedRows
            If row.Index >= 0 Then
                indexes.Add(row.Index)
            End If
        Next

        Dim list As New List(Of MidaTraCommon.ArcCalc)
        Dim scheList As New List(Of MidaTraCommon.Tree.TreeNode)
        Me._main.Cursor = Cursors.WaitCursor
        Dim layerPtr As Guid = Guid.NewGuid
        Dim recordPtr As Guid = Guid.NewGuid
        Dim unddoId As Integer

        Dim arc As MidaTraCommon.ArcCalc = Nothing
        Dim first As Boolean = True
        Dim _return As Boolean = False

        Dim selectedRows As DataGridViewSelectedRowCollection = DataGridViewArcFlash.SelectedRows

        ' The loop walks SelectedRows backwards, so the template comes from the last item of the
        ' collection rather than from SelectedRows(0).
        For rowIndex As Integer = selectedRows.Count - 1 To 0 Step -1
            Dim row As DataGridViewRow = selectedRows(rowIndex)
            If row.Index >= 0 Then
                Dim element As MidaTraCommon.Tree.TreeNode = getElementFromRow(row.Index, DataGridViewArcFlash)
                Dim mode As MidaTraCommon.ArcCalc.EnumDeviceScope = rowArcCalcIncomerDic(row.Index)

                ' Only the first processed row supplies the calc. Later rows reuse the template
                ' that was edited in the dialog.
                If first Then
                    arc = getArcCalcFromRow(row.Index, DataGridViewArcFlash)
                End If

                If element IsNot Nothing Then

                    If first Then

                        ' A row with no stored calc gets a new one with the row's scope, tied to
                        ' either the supply or the element, and initialised before editing.
                        If arc Is Nothing Then
                            arc = New MidaTraCommon.ArcCalc
                            arc.DeviceScope = mode

                            If TypeOf element Is MidaTraCommon.supply Then
                                arc.supply = CType(element, MidaTraCommon.supply)
                            Else
                                arc.element = CType(element, MidaTraCommon.element)
                            End If

                            arc.InitElement(Me._main.ProjectData.ShortCircuitSchenarios)
                        Else
                            arc = arc.Clone(element, mode)
                        End If

                        Dim frm As New ArcFlashForm

                        frm.ArchFlashControl1.Init(arc, _main)

                        ' Cancelling sets _return and leaves the loop before any node is assigned,
                        ' so no undo group is opened and nothing changes.
                        If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                            _return = True
                            Exit For
                        Else
                            ' The pointers from DisableRedraw and DisableLayout are kept for the
                            ' matching Enable calls. Setting first to False both stops the dialog
                            ' from reappearing and marks that the suspension and undo have
                            ' started.
                            layerPtr = Me._main.__schematics_control._ptr_root.DisableRedraw
                            recordPtr = Me._main.__schematics_control._ptr_root.DisableLayout
                            unddoId = Me._main.BeginUndo("Arc flash edit", True, False)
                            first = False
                        End If

                    End If

                    If Not scheList.Contains(element) Then
                        scheList.Add(element)
                    End If

                    ' Slot choice: a supply with scope Second gets ArcCalcMV, a db with Incomer or
                    ' Isolator gets the matching property, an element with LoadEnd gets
                    ' ArcCalcLoadEnd, and any other element gets ArcCalc. Supplies with other
                    ' scopes get nothing.
                    If TypeOf element Is MidaTraCommon.supply AndAlso mode = MidaTraCommon.ArcCalc.EnumDeviceScope.Second Then
                        CType(element, MidaTraCommon.supply).ArcCalcMV = arc.Clone(element, mode)
                    ElseIf TypeOf element Is MidaTraCommon.db AndAlso mode = MidaTraCommon.ArcCalc.EnumDeviceScope.Incomer Then
                        CType(element, MidaTraCommon.db).ArcCalcIncomer = arc.Clone(element, mode)
                    ElseIf TypeOf element Is MidaTraCommon.db AndAlso mode = MidaTraCommon.ArcCalc.EnumDeviceScope.Isolator Then
                        CType(element, MidaTraCommon.db).ArcCalcIsolator = arc.Clone(element, mode)
                    ElseIf TypeOf element Is MidaTraCommon.element AndAlso mode = MidaTraCommon.ArcCalc.EnumDeviceScope.LoadEnd Then
                        CType(element, MidaTraCommon.element).ArcCalcLoadEnd = arc.Clone(element, mode)
                    ElseIf TypeOf element Is MidaTraCommon.element Then
                        CType(element, MidaTraCommon.element).ArcCalc = arc.Clone(element, mode)
                    End If

                End If
            End If
        Next

        ' The finishing steps run only when the dialog was accepted. Layout is re-enabled before
        ' redraw, then the schematic is redrawn, the undo group is closed and the grid is rebuilt.
        If Not _return AndAlso Not first Then

            Me._main.__schematics_control._ptr_root.EnableLayout(recordPtr)
            Me._main.__schematics_control._ptr_root.EnableRedraw(layerPtr, True)

            If scheList.Count > 0 Then

                _main.ArcFlashSchematic(scheList)
                _main._schematics_control.ActiveDoc.Redraw(True)

            End If
            Me._main.EndUndo(unddoId)
            Me._main.is_save()
            popArcFlashCircuits()

            ' As in the refresh handler, the previous selection is reapplied by row position after
            ' the rebuild.
            For Each ind In indexes
                If Me.DataGridViewArcFlash.Rows.Count > ind Then
                    Me.DataGridViewArcFlash.Rows(ind).Selected = True
                End If
            Next


        End If

        ' The cursor is reset on both the accepted and the cancelled path.
        Me._main.Cursor = Cursors.Default


    End Sub

#End Region


End Class
End Namespace
