' Handles one part of the plan-design control: selection filtering and "select similar", the plan
' bill-of-materials report, the 3D viewer launch and a few toolbar commands. The select-similar
' menu handler checks that exactly one symbol, wire, block or multiline is grip-selected and
' passes it to SelectSimilar, which scans the model and uses CheckSameItemCodes and
' CheckSameWireCodes for code matching. getListOfMaterialsReport totals item, wire and block
' quantities per group code into a dataset, and the items-report button exports that report to a
' temporary PDF for the shared report viewer. ActiveDoc, _DrawingCommands, _main and the
' SelectionCustom flag are shared with the rest of the class.
Imports ElectricalOMCommon
Imports Microsoft.VisualBasic.CallType
Imports Predefined3D
Imports CustomVDFObjects
Imports MiviTro.Core.Interfaces
Imports MiviTro.Final
Imports MiviTro.Generics
Imports MiviTro.Professional
Imports MiviTro.Professional.ActionCollectors
Imports MiviTro.Professional.ActionCollectors.JobObjects
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Constants.ConstantTextMode
Imports MiviTro.Professional.dbCommandControl
Imports MiviTro.Professional.dbObjectTable
Imports MiviTro.Professional.dbTableControls
Imports MiviTro.Professional.ExtraClasses
Imports MiviTro.Professional.TransformationSpace
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCommandLine
Imports MiviTro.Professional.Utilities
Imports MiviTro.Render
Imports MiviTro.Professional.Utilities.vdUtilities
Imports MiviTro.Professional.ConversionTools
Imports MiviTro.Professional.vdBasePropertyEditors
Imports MiviTro.Serialize
Imports System.Drawing.Printing
Imports MiviTro.Professional.PrintSetup
Imports MiviTro.Professional.Imports
Imports MiviTro.Professional.Printing
Imports MiviTro.Actions
Imports ElectricalOMCommon.Functions
Imports System.Windows.Forms
Imports MiviTro.Professional.vdFigures.Solids3d
Imports MiviTro.Geometry
Imports MiviTro.Professional.Enums
Imports vdBaseAddin
Imports ElectricalOMCommon.DrawingFunctions.DrawingFunctions
Imports MiviTro.Professional.vdCommandLine.vdCommandLine
Imports MiviTro.Professional.JsonSerializer
Imports DevExpress.Pdf
Imports MiviTro.Help
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports MiviTro.Professional.vdPrimaries.Fields
Imports System.Text.RegularExpressions
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Partial Public Class PlanDesign
    Inherits UserControl
    Implements ElectricalOMCommon.IViewportHost

    Private Sub NavBarControlDesign_Click(sender As Object, e As MouseEventArgs) Handles NavBarControlDesign.MouseDown, NavBarControlSymbolWireProperties.MouseDown, NavBarControlReference.MouseDown, NavBarControlGroups.MouseDown
        ' Only a left click on a group caption toggles the group, and a click on the caption's own
        ' group button is left to the nav bar, so the button's own behaviour is not doubled by a
        ' second toggle.
        If e.Button = MouseButtons.Left Then
            Dim view As DevExpress.XtraNavBar.NavBarHitInfo = TryCast(sender, DevExpress.XtraNavBar.NavBarControl).CalcHitInfo(New Point(e.X, e.Y))
            If view.InGroupCaption Then
                If Not view.InGroupButton Then
                    view.Group.Expanded = Not view.Group.Expanded
                End If
            End If
        End If
    End Sub
    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles Plan3DToolStripMenuItem.Click, Plan3DAllFiguresToolStripMenuItem.Click
        ' Selections are cleared, and any earlier viewer is closed and disposed, so only one 3D
        ' viewer is open at a time and the new one starts from a clean selection.
        _DrawingCommands.ClearSelections()
        If Plan3DViewer IsNot Nothing Then
            Plan3DViewer.Close()
            Plan3DViewer.Dispose()
        End If
        Plan3DViewer = New Plan3DViewer
        ' Circuits are refreshed before the plan is handed to the viewer, so it reads current
        ' circuit data.
        RefreshCircuits()
        ' The two menu items share this handler, and the sender decides the mode: the "all
        ' figures" item sets allFigures to True and the other sets it to False.
        Plan3DViewer.Plan3D.allFigures = (sender Is Plan3DAllFiguresToolStripMenuItem)
        Plan3DViewer.Plan3D.Plan = Me
        Plan3DViewer.Show(Me)
    End Sub
    ''' <summary>
    ''' A figure counts as a space only when it is a vdPolyline that carries a "Space" extended
    ''' property; Nothing and any other figure type return False.
    ''' </summary>
    Public Function isspacefig(ByVal fig As vdPrimaries.vdFigure) As Boolean
        If fig IsNot Nothing Then
            If TypeOf fig Is vdPolyline Then
                If fig.XProperties("Space") IsNot Nothing Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
    Private Sub ActiveDoc_OnFilterFigure(ByVal sender As Object, ByVal JobId As MiviTro.Professional.Constants.VdConstFilterFig, ByVal fig As vdPrimaries.vdFigure, ByRef cancel As Boolean) Handles ActiveDoc.OnFilterFigure
        CheckEnterSnapModeFromSpaceHatch(fig)
        ' While a wiring-selection action runs, every figure is filtered out except general
        ' symbols that are neither wire lines nor architecture symbols. When no such action runs,
        ' an open context menu blocks all figures.
        If ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_WIRING_SELECTION Then
            cancel = True
            If TypeOf fig Is CustomVDFObjects.Plan.GeneralSymbol Then
                cancel = False
                If TypeOf fig Is CustomVDFObjects.Plan.WireLine Then
                    cancel = True
                ElseIf CType(fig, CustomVDFObjects.Plan.BaseSymbol).IsArchitectureSymbol Then
                    cancel = True
                End If
            End If
        ElseIf ContextMenuOpened Then
            cancel = True
        End If
        If cancel = False Then
            ' For a figure still allowed, an xref insert on an unlocked layer under filter job 205
            ' is cancelled when no overall action is active, when at most one is active, or when
            ' the active one is the rectangle point-select action. It is allowed again when its
            ' block has no more entities than UndoBurstWholeView.
            If TypeOf fig Is vdInsert AndAlso Not CType(fig, vdInsert).Layer.Lock AndAlso CType(fig, vdInsert).Block.IsXref AndAlso JobId = 205 Then
                cancel = ActiveDoc.ActionLayout.OverAllActiveAction Is Nothing OrElse ActiveDoc.ActionLayout.OverAllActiveActions.Count <= 1 OrElse
                    TypeOf ActiveDoc.ActionLayout.OverAllActiveAction Is ActionGetRectFromPointSelectDCS
                If cancel AndAlso CType(fig, vdInsert).Block.Entities.Count <= UndoBurstWholeView Then
                    cancel = False
                    Return
                End If
            Else
                ' Every figure that is not such an xref insert turns the selection preview back
                ' on.
                ActiveDoc.GlobalRenderProperties.SelectionPreview = vdRenderGlobalProperties.SelectionPreviewFlags.ON
            End If
        End If
    End Sub
    ''' <summary>
    ''' Compares only the code part before each "^", ignoring case, and counts every matching pair
    ''' across both lists. The items match when the pair count equals item1's code count. Example:
    ''' item1 {"A^2","B^1"} and item2 {"a^5","B^3"} give two pairs against a count of two, so True.
    ''' Both lists Nothing gives True, and just one Nothing gives False.
    ''' </summary>
    Public Function CheckSameItemCodes(ByVal item1 As CustomVDFObjects.Plan.BaseSymbol, ByVal item2 As CustomVDFObjects.Plan.BaseSymbol) As Boolean
        If item1.ItemCodes IsNot Nothing AndAlso item2.ItemCodes IsNot Nothing Then

            Dim innercountsame As Integer = 0
            For Each s1 As String In item1.ItemCodes
                Dim itemcode1 As String = s1.Split("^")(0)
                For Each s2 As String In item2.ItemCodes
                    Dim itemcode2 As String = s2.Split("^")(0)
                    If itemcode1.ToLower = itemcode2.ToLower Then
                        innercountsame += 1
                    End If
                Next
            Next

            If item1.ItemCodes.Count = innercountsame Then
                Return True
            End If

            Return False
        Else

            If item1.ItemCodes Is Nothing AndAlso item2.ItemCodes Is Nothing Then
                Return True
            End If

            Return False
        End If
    End Function
    ''' <summary>
    ''' Uses the same pair-counting rule as CheckSameItemCodes, but on the wire codes of two wire
    ''' lines.
    ''' </summary>
    Public Function CheckSameWireCodes(ByVal item1 As CustomVDFObjects.Plan.WireLine, ByVal item2 As CustomVDFObjects.Plan.WireLine) As Boolean
        If item1.WireCodes IsNot Nothing AndAlso item2.WireCodes IsNot Nothing Then

            Dim innercountsame As Integer = 0
            For Each s1 As String In item1.WireCodes
                Dim itemcode1 As String = s1.Split("^")(0)
                For Each s2 As String In item2.WireCodes
                    Dim itemcode2 As String = s2.Split("^")(0)
                    If itemcode1.ToLower = itemcode2.ToLower Then
                        innercountsame += 1
                    End If
                Next
            Next

            If item1.WireCodes.Count = innercountsame Then
                Return True
            End If

            Return False
        Else

            If item1.WireCodes Is Nothing AndAlso item2.WireCodes Is Nothing Then
                Return True
            End If

            Return False
        End If
    End Function
    ''' <summary>
    ''' Adds to sel every visible, undeleted figure on an unfrozen, unlocked and switched-on layer
    ''' whose runtime type is exactly the type of item, so subclasses do not match. Further rules
    ''' depend on the kind of figure and on the flags. Undo recording is disabled for the whole scan
    ''' and restored at the end by PopEnable.
    ''' </summary>
    Public Sub SelectSimilar(ByVal item As vdPrimaries.vdFigure, ByRef sel As vdSelection, SameGroup As Boolean, SamePage As Boolean, SameItemCode As Boolean, SameGroupCode As Boolean, GroupCode As String, SameWireCodes As Boolean)
        ActiveDoc.UndoHistory.PushEnable(False)
        Dim itemtype As Type = item.GetType
        SelectionCustom = True
        ' Selection events are frozen during the bulk add, so the grip-selection handler runs only
        ' once, explicitly, after the loop.
        sel.FreezeEvents = True
        For Each fig As vdPrimaries.vdFigure In ActiveDoc.Model.Entities
            If fig IsNot item AndAlso Not fig.Deleted AndAlso Not fig.Layer.Frozen AndAlso Not fig.Layer.Lock AndAlso fig.Layer.On AndAlso
                fig.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible Then
                Dim figtype As Type = fig.GetType
                If itemtype.Equals(figtype) Then
                    Dim pass As Boolean = True
                    If TypeOf fig Is CustomVDFObjects.Plan.BaseSymbol Then
                        pass = False
                        Dim pass2 As Boolean = True
                        ' Symbols rejected by CheckFilterDraw never pass, because pass was set to
                        ' False just above.
                        If CheckFilterDraw(fig) Then
                            Dim itemtocheck As CustomVDFObjects.Plan.GeneralSymbol = fig

                            ' Each enabled code check assigns pass2 directly, so a later check
                            ' replaces an earlier result. For example, SameGroupCode overrides the
                            ' item-code and wire-code outcomes. The group and page checks below
                            ' can only clear pass2.
                            If SameItemCode Then
                                pass2 = CheckSameItemCodes(item, itemtocheck)
                            End If
                            If SameWireCodes AndAlso TypeOf item Is CustomVDFObjects.Plan.WireLine AndAlso TypeOf itemtocheck Is CustomVDFObjects.Plan.WireLine Then
                                pass2 = CheckSameWireCodes(item, itemtocheck)
                            End If
                            If SameGroupCode Then
                                pass2 = itemtocheck.ContainsGroupCode(GroupCode)
                            End If
                            If SameGroup AndAlso itemtocheck._NodeName <> CType(item, CustomVDFObjects.Plan.BaseSymbol)._NodeName Then
                                pass2 = False
                            End If
                            ' The page comparison uses layer object identity, so only figures on
                            ' the same layer instance as item survive.
                            If SamePage AndAlso itemtocheck.Layer IsNot item.Layer Then
                                pass2 = False
                            End If

                            If pass2 Then
                                ' Wire lines that pass the checks are taken without comparing
                                ' blocks.
                                If TypeOf item Is CustomVDFObjects.Plan.WireLine AndAlso TypeOf fig Is CustomVDFObjects.Plan.WireLine Then
                                    pass = True
                                Else
                                    If (TypeOf item Is CustomVDFObjects.Plan.WireLine AndAlso TypeOf fig Is CustomVDFObjects.Plan.WireLine) = False Then
                                        Dim itemsource As CustomVDFObjects.Plan.GeneralSymbol = item
                                        ' Other symbols need an insert on both sides. Their block
                                        ' names must match, unless SameItemCode or SameGroup is
                                        ' set, in which case any block is accepted.
                                        If itemsource.Insert IsNot Nothing AndAlso itemtocheck.Insert IsNot Nothing Then
                                            If itemsource.Insert.Block.Name = itemtocheck.Insert.Block.Name OrElse SameItemCode OrElse SameGroup Then
                                                pass = True
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    ElseIf TypeOf item Is vdInsert Then
                        ' Plain block inserts match by block name, and a missing block on either
                        ' side rejects the figure.
                        Dim myblock As vdBlock = CType(item, vdInsert).Block
                        Dim block As vdBlock = CType(fig, vdInsert).Block
                        pass = Not myblock Is Nothing AndAlso Not block Is Nothing AndAlso myblock.Name = block.Name
                    ElseIf TypeOf item Is vdMultiline Then
                        Dim multi1 As vdMultiline = item
                        Dim mulit2 As vdMultiline = fig
                        ' Multilines match by style name, and a missing style on either side
                        ' rejects the figure.
                        pass = Not multi1.MultilineStyle Is Nothing AndAlso Not mulit2.MultilineStyle Is Nothing AndAlso
                                                multi1.MultilineStyle.Name = mulit2.MultilineStyle.Name
                    End If
                    If pass Then
                        ' Grips are shown on each added figure, so the new selection is visible at
                        ' once.
                        fig.ShowGrips = True
                        sel.Add(fig)
                    End If
                End If
            End If
        Next
        sel.FreezeEvents = False
        SelectionCustom = False
        ' The handler is called by hand because the events were frozen while figures were added.
        ActiveDoc_GripSelectionModified(ActiveDoc, ActiveDoc.ActiveLayOut, sel)
        ActiveDoc.Redraw(True)
        ActiveDoc.UndoHistory.PopEnable()
    End Sub

    Private Sub SelectSimilarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectSimilarToolStripMenuItem.Click
        Dim sel As vdSelection = _DrawingCommands.GetGripSelection(False, Nothing)
        ' The command works only from a single grip-selected figure, which becomes the template.
        ' All filter flags are False here, so matching is by exact type plus block or style name.
        If sel IsNot Nothing AndAlso sel.Count = 1 Then
            Dim item As vdFigure = sel(0)
            If TypeOf item Is CustomVDFObjects.Plan.BaseSymbol OrElse TypeOf item Is vdInsert OrElse TypeOf item Is vdMultiline Then
                SelectSimilar(item, sel, False, False, False, False, Nothing, False)
            Else
                MessageBox.Show("Please select one symbol, wire, block or multiline", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        Else
            MessageBox.Show("Please select one symbol, wire, block or multiline", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    Private Sub BaseControl_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles BaseControl.MouseDoubleClick
        ' A middle-button double-click zooms to the drawing extents and redraws at once.
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            ActiveDoc.ZoomExtents()
            ActiveDoc.Redraw(True)
        End If
    End Sub
    Private Sub ToolStripButtonImportFromProject_Click(sender As Object, e As EventArgs) Handles ToolStripButtonImportFromProject.Click
        Dim i As New ImportFromProject
        i.new_main = _main
        i.ShowDialog()
    End Sub

    Private Sub ToolStripButtonFont_Click(sender As Object, e As EventArgs) Handles ToolStripButtonFont.Click
        ' Bring-to-front and send-to-back are posted as command-line commands rather than run
        ' directly.
        CommandLine.PostExecuteCommand("bring_front")
    End Sub

    Private Sub ToolStripButtonBack_Click(sender As Object, e As EventArgs) Handles ToolStripButtonBack.Click
        CommandLine.PostExecuteCommand("send_back")
    End Sub

    ''' <summary>
    ''' Builds a nested total map. The key "All items &amp; wires" holds the grand totals, and each
    ''' group code gets its own code-to-quantity dictionary. Every quantity from a symbol is added
    ''' to the grand total and to each of that symbol's groups. The result fills a PlanItemsData
    ''' dataset bound to a new PlanItemsReport.
    ''' </summary>
    Public Function getListOfMaterialsReport() As PlanItemsReport

        Dim docrep As New PlanItemsData
        Dim itemscount As New List(Of CustomVDFObjects.Plan.BaseSymbol)
        Dim wirescount As New List(Of CustomVDFObjects.Plan.WireLine)
        Dim header As PlanItemsData.LabelsRow = docrep.Labels.NewRow
        header.File_label = _main.FILENAME_PATH
        header.License_label = ReportLicenseLabel(_main.RegulationString, True)

        Dim str As String = "Πελάτης: "
        ' Only the "_en" language uses the English client label; every other value keeps the
        ' default label.
        If lang = "_en" Then
            str = "Client: "
        End If
        header.Project_label = _ProjectData(_main).ProjectInfo.Title & vbNewLine & str & _ProjectData(_main).ProjectInfo.Client
        header.Report_label = "Plan list of materials"
        docrep.Labels.Rows.Add(header)

        Dim restootal As New Dictionary(Of String, Dictionary(Of String, Double))
        Dim resstotal As New Dictionary(Of String, Double)
        restootal.Add("All items & wires", resstotal)
        'fill restotal with grouo codes
        For Each fig As vdFigure In ActiveDoc.Model.Entities
            If fig.Deleted = False Then
                If TypeOf fig Is CustomVDFObjects.Plan.BaseSymbol Then
                    Dim sym As CustomVDFObjects.Plan.BaseSymbol = fig
                    ' Holds the group dictionaries this symbol contributes to. It stays empty when
                    ' the symbol has no group code, so only the grand total grows.
                    Dim restoArray As New List(Of Dictionary(Of String, Double))


                    If sym.GroupCode IsNot Nothing AndAlso sym.GroupCode.Length > 0 Then

                        Dim tempgroups() As String
                        ' A group code may list several groups joined by "^". A group name seen
                        ' for the first time gets a new empty dictionary.
                        If sym.GroupCode.Contains("^") Then
                            tempgroups = sym.GroupCode.Split("^")
                        Else
                            ReDim tempgroups(0)
                            tempgroups(0) = sym.GroupCode
                        End If

                        For Each grp As String In tempgroups
                            If restootal.ContainsKey(grp) = False Then
                                restootal.Add(grp, New Dictionary(Of String, Double))
                            End If
                            restoArray.Add(restootal(grp))
                        Next

                    End If
                    ' Each wire code has the form "code^quantity", and the text after the first
                    ' "^" must convert to Double. The quantity is multiplied by the wire length
                    ' rounded to two decimals. Example: "C^3" on a wire of length 12.346 adds
                    ' 12.35 × 3 = 37.05 to code C.
                    If TypeOf sym Is CustomVDFObjects.Plan.WireLine AndAlso
                        CType(sym, CustomVDFObjects.Plan.WireLine).WireCodes IsNot Nothing Then
                        For Each s As String In CType(sym, CustomVDFObjects.Plan.WireLine).WireCodes
                            Dim akro() As String = s.Split("^")
                            Dim code As String = akro(0)
                            Dim Qnt As Double = akro(1).Trim

                            ' The key is created at zero before adding, so the "+=" below always
                            ' finds an entry.
                            If resstotal.ContainsKey(code) = False Then
                                resstotal.Add(code, 0)
                            End If
                            If restoArray IsNot Nothing Then
                                For Each res As Dictionary(Of String, Double) In restoArray
                                    If res IsNot Nothing Then
                                        If res.ContainsKey(code) = False Then
                                            res.Add(code, 0)
                                        End If
                                    End If
                                Next
                            End If
                            resstotal(code) += Math.Round(CType(sym, CustomVDFObjects.Plan.WireLine).Length, 2) * Qnt
                            If restoArray IsNot Nothing Then
                                For Each res As Dictionary(Of String, Double) In restoArray
                                    res(code) += Math.Round(CType(sym, CustomVDFObjects.Plan.WireLine).Length, 2) * Qnt
                                Next
                            End If
                        Next
                    End If
                    ' Item codes use the same "code^quantity" form, but each symbol adds the
                    ' quantity once, with no length factor. Example: "L1^2" on three symbols
                    ' totals 6.
                    If sym.ItemCodes IsNot Nothing AndAlso sym.ItemCodes.Count > 0 Then
                        For Each s As String In sym.ItemCodes
                            Dim akro() As String = s.Split("^")
                            Dim code As String = akro(0)
                            Dim Qnt As Double = akro(1).Trim

                            If resstotal.ContainsKey(code) = False Then
                                resstotal.Add(code, 0)
                            End If
                            If restoArray IsNot Nothing Then
                                For Each res As Dictionary(Of String, Double) In restoArray
                                    If res.ContainsKey(code) = False Then
                                        res.Add(code, 0)
                                    End If
                                Next
                            End If
                            resstotal(code) += 1 * Qnt
                            If restoArray IsNot Nothing Then
                                For Each res As Dictionary(Of String, Double) In restoArray
                                    res(code) += 1 * Qnt
                                Next
                            End If
                        Next
                    End If

                    ' A non-wire symbol marked InclSymbol also counts itself once, under the
                    ' "Name" extended property of its insert's block.
                    If TypeOf sym Is CustomVDFObjects.Plan.WireLine = False AndAlso sym.InclSymbol Then
                        Dim block As String = sym.Insert.Block.XProperties("Name")
                        Dim Qnt As Double = 1
                        If resstotal.ContainsKey(block) = False Then
                            resstotal.Add(block, 0)
                        End If
                        If restoArray IsNot Nothing Then
                            For Each res As Dictionary(Of String, Double) In restoArray
                                If res.ContainsKey(block) = False Then
                                    res.Add(block, 0)
                                End If
                            Next
                        End If
                        resstotal(block) += 1 * Qnt
                        If restoArray IsNot Nothing Then
                            For Each res As Dictionary(Of String, Double) In restoArray
                                res(block) += 1 * Qnt
                            Next
                        End If
                    End If
                End If
            End If

        Next
        ' Groups are written in the dictionary's key order. Each group gets an increasing index,
        ' starting at 0, with the grand-total group added first, and each group's codes become
        ' item rows under it.
        Dim index As Integer = 0
        For Each s As String In restootal.Keys
            Dim group As PlanItemsData.GroupCodeRow = docrep.GroupCode.AddGroupCodeRow(s, index)
            For Each t As String In restootal(s).Keys
                docrep.Item.AddItemRow(t, restootal(s)(t), group)
            Next
            index += 1
        Next


        Dim repw As New PlanItemsReport
        repw.DataSource = docrep

        Return repw

    End Function
    Private Sub ToolStripButtonItemsReport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonItemsReport.Click
        ' Demo licenses are refused before any report work starts.
        If IsDemo Then
            System.Windows.Forms.MessageBox.Show("License restriction. Action denied.", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Nothing happens when no report viewer is attached. Otherwise the report is exported to a
        ' GUID-named PDF in the temp directory, and the viewer is pointed at that file path.
        If _ReportViewer IsNot Nothing Then
            Cursor = Cursors.WaitCursor
            _ReportViewer._actualSize = True

            _ReportViewer._allowprint = _main.Reportview1.allowprint
            Dim path_file As String = TempDirectory() & getGUID(False) & ".pdf"
            Dim report As DevExpress.XtraReports.UI.XtraReport = getListOfMaterialsReport()
            report.ExportToPdf(path_file)
            _ReportViewer.reportFile = path_file
            ' The cursor is reset before the modal dialog, so the viewer does not open under the
            ' wait cursor. Exceptions from showing the dialog are caught and ignored.
            Cursor = Cursors.Default
            Try
                _ReportViewer.ShowDialog(Me)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub ButtonSpacesLegend_Click(sender As Object, e As EventArgs) Handles ButtonSpacesLegend.Click
        ' A page must be selected in the layer tree before the spaces legend is added.
        If LayersTree1.TreeView1.SelectedNode IsNot Nothing Then
            addSpacesLegend(True, Nothing)
        Else
            MessageBox.Show("Select a page first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub ButtonFixConnections_Click(sender As Object, e As EventArgs) Handles ButtonFixConnections.Click
        Cursor = Cursors.WaitCursor
        ' The repair sits between a begin and an end undo mark that share the label "Fix Wire
        ' Connections", so it can be undone as one step.
        UnderSaveUndoAction(Me, True, "Fix Wire Connections")
        Dim wires As New List(Of CustomVDFObjects.Plan.WireLine)
        For Each fig As vdFigure In ActiveDoc.Model.Entities
            If fig.Layer.Frozen = False Then
                ' Symbols on unfrozen layers are marked dirty first, while wires are only
                ' collected. Wires then recompute their end symbols after every symbol has been
                ' marked, so no wire is resolved against stale symbol connections.
                If Not TypeOf fig Is CustomVDFObjects.Plan.WireLine AndAlso TypeOf fig Is CustomVDFObjects.Plan.GeneralSymbol Then
                    CType(fig, CustomVDFObjects.Plan.GeneralSymbol).DirtyWireConnections()
                ElseIf TypeOf fig Is CustomVDFObjects.Plan.WireLine Then
                    wires.Add(fig)
                End If
            End If
        Next
        For Each fig As CustomVDFObjects.Plan.WireLine In wires

            fig.DirtyConnections = True
            fig.SetStratEndSymbols()
        Next
        UnderSaveUndoAction(Me, False, "Fix Wire Connections")
        Cursor = Cursors.Default

    End Sub

    Private Function isPrinting(render As vdRender) As Boolean
        ' Returns True when the render is printing, and also for any render in screen display
        ' mode.
        Return render.IsPrinting OrElse
            render.Display = MiviTro.Render.vdRender.DisplayMode.Screen
    End Function


End Class
