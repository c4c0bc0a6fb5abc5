' Builds the dataset behind the analytical calculations report for one board. It fills one header
' row with language-dependent labels and project details, then adds element rows through
' AddAnalyticalCalculationRow: first for the board itself, then for qualifying parallel boards,
' then for each node that db.SetNodes collects. While walking those nodes it keeps a running way
' counter, so each row gets a way position, and hidden conductors still move the counter. When
' OnlyElement is given, only that element's row is produced. The function returns Nothing when
' there is no active supply or when no element row was added.
Imports ElectricalOMCommon
Imports System.Windows.Forms
Imports DevExpress.XtraReports.UI
Imports System.Data
Imports DevExpress.XtraEditors.Controls
Imports GARVAVIKConnectionCore

Partial Module ReportDataSetFunctions

#Region "getReportDataSet"

    Function getAnalyticalCalculationsReportDataSet(main As ElectricalOM.main, DB As db, Optional OnlyElement As element = Nothing) As DataSet
        If main.ActiveSupply Is Nothing Then
            Return Nothing
        End If
        Dim Supply = main.ActiveSupply

        ' Creamos el nuevo ReportDataSet, en adelante rDS..
        Dim rDS As New AnalyticalCalculationsDataSet
        ' Constraint checking is off, so rows can be added to the typed dataset without its keys
        ' or relations being checked while it is filled.
        rDS.EnforceConstraints = False
        Dim RowTop As AnalyticalCalculationsDataSet.TopFrameRow

        'Top Frame
        RowTop = rDS.TopFrame.NewTopFrameRow
        ' If no branch matches, the four label columns are never assigned. The third branch tests
        ' the lang variable, not getLangReport.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            RowTop.Label_Date = "Tarih"
            RowTop.Label_Office = "Şirket"
            RowTop.Label_Engineer = "Tasarımcı"
            RowTop.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            RowTop.Label_Date = "Data"
            RowTop.Label_Office = "Firma"
            RowTop.Label_Engineer = "Projektant"
            RowTop.Label_Scenario = "Scenariusz"
        ElseIf lang = "_en" Then
            RowTop.Label_Date = "Date"
            RowTop.Label_Office = "Company"
            RowTop.Label_Engineer = "Designer"
            RowTop.Label_Scenario = "Scenario"
        End If
        ' The title is the report type description with " report" added to it.
        RowTop.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.AnalyticalCalculations) & " report"
        ' The logo image is turned into bytes so it can be stored in the row's image column.
        RowTop.Logo = ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        RowTop.Office = main.Options.ProjectInfoControl1.getFirmOffice
        RowTop.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        RowTop.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        RowTop.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        RowTop._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        RowTop.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        rDS.TopFrame.Rows.Add(RowTop)

        ' The rDS contains all the rows  in ELEMENT table from all the DBs.
        If DB IsNot Nothing Then
            ' Shows the report name and the board description in the wait form while rows are
            ' built.
            SetWaitFormText(reportview.ReportDescription(reportview.EnumReportType.AnalyticalCalculations) & vbCrLf & DB.Description)
        End If

        'Create the root row for the first db/dboard to add. If the db has no root row, add one by default anyway in order to show it on the schedule
        Dim processDB As Boolean = True
        ' 13-09-2023
        If OnlyElement Is Nothing OrElse OnlyElement Is DB Then
            ' The board's own row uses ParentForSchedules as its parent and its stored next_way.
            ' It is added only when the board is active and its conductor is not hidden.
            If CType(DB, element).IsActive Then
                If Not DB.HideConductor Then
                    AddAnalyticalCalculationRow(CType(DB, element).ParentForSchedules, DB, rDS, Supply, main, CType(DB, element).next_way, True, OnlyElement IsNot Nothing)
                End If
            End If
        End If

        ' When the requested element is the board itself, its row is already added, so the walk
        ' over parallel boards and children is skipped.
        If OnlyElement Is DB Then
            processDB = False
        End If

        If processDB Then
            ' Parallel boards appear only in the full report. Each must differ from DB, be
            ' calculated, and match the board's supply phase voltage to two decimals. For example,
            ' 230.004 and 229.996 both round to 230.00 and match.
            If OnlyElement Is Nothing AndAlso DB.ParallelDBsToCalc IsNot Nothing AndAlso DB.ParallelDBsToCalc.Count > 0 Then
                For Each parallelDb In DB.ParallelDBsToCalc.Keys
                    If parallelDb IsNot DB AndAlso Math.Round(DB.ParallelDBsToCalc(parallelDb).VoltsPhase, 2) = Math.Round(CType(DB, element).ActiveSupply.VoltsPhase, 2) AndAlso CType(parallelDb, element)._CalculatedFlag Then
                        AddAnalyticalCalculationRow(DB.ParallelDBsToCalc(parallelDb), parallelDb, rDS, DB.ParallelDBsToCalc(parallelDb), main, 0, False, OnlyElement IsNot Nothing)
                    End If
                Next
            End If


            ' Running way position passed to each child row.
            Dim NextWay As Double = 0

            Dim nodes As New List(Of ElectricalOMCommon.Tree.TreeNode)
            ElectricalOMCommon.db.SetNodes(DB, nodes, True, Nothing)
            For Each child In nodes
                Dim addthisOne As Boolean = True
                ' A hidden conductor adds no row but still advances NextWay, so the visible
                ' elements after it keep their way numbers.
                If TypeOf child Is element AndAlso CType(child, element).HideConductor Then
                    addthisOne = False
                    Dim elementHidden As element = child
                    ' On a switchboard, unless SwitchBoardWaysASDB is set and kind is "0", each
                    ' direct child takes one way. Otherwise NextWay grows by the ratio of element
                    ' type to board type. On a type 3 board, each type 1 element adds 1/3.
                    If DB.isSwitchboard AndAlso Not (GlobalData.SwitchBoardWaysASDB AndAlso DB.kind = "0") Then
                        NextWay += 1
                    Else
                        NextWay += elementHidden.type / CType(DB, element).type

                        If elementHidden.type = 3 Then
                            ' A type 3 element rounds up to a whole way. Subtracting 0.1 absorbs
                            ' small floating error. For example, 1.333 + 1 = 2.333 gives
                            ' Ceiling(2.233) = 3.
                            NextWay = Math.Ceiling(NextWay - 0.1)
                        ElseIf CType(DB, element).type = 3 Then
                            If elementHidden.Index > 0 AndAlso elementHidden.Parent IsNot Nothing Then
                                Dim ElementBefore As element = elementHidden.Parent.Nodes(elementHidden.Index - 1)
                                ' After a type 1 sibling, and when IncreaseNextWayCheck agrees,
                                ' the position moves to the next whole way plus one third. For
                                ' example, 1.667 gives Ceiling(1.567) = 2, then 2 + 1 - 0.667 =
                                ' 2.333.
                                If ElementBefore.type = 1 AndAlso ElectricalOMCommon.Electrical2OMeditionFunctions.IncreaseNextWayCheck(ElementBefore, elementHidden, Math.Ceiling(NextWay - 0.1)) Then NextWay = Math.Ceiling(NextWay - 0.1) + 1 - (1 / 3) * 2   ' 0.33333333
                            End If
                        End If
                    End If
                End If
                If addthisOne AndAlso TypeOf child Is element Then
                    Dim addNext As Boolean = True
                    Dim element_ As element = child
                    ' Only direct children of DB advance the counter. Deeper nodes get the current
                    ' NextWay and addNext False.
                    If DB.Nodes.Contains(element_) Then
                        If DB.isSwitchboard AndAlso Not (GlobalData.SwitchBoardWaysASDB AndAlso DB.kind = "0") Then
                            NextWay += 1
                        Else
                            ' Same way rule as for hidden conductors above, applied to visible
                            ' elements.
                            NextWay += element_.type / CType(DB, element).type

                            If element_.type = 3 Then
                                NextWay = Math.Ceiling(NextWay - 0.1)
                            ElseIf CType(DB, element).type = 3 Then
                                If element_.Index > 0 AndAlso element_.Parent IsNot Nothing Then
                                    Dim ElementBefore As element = element_.Parent.Nodes(element_.Index - 1)
                                    If ElementBefore.type = 1 AndAlso ElectricalOMCommon.Electrical2OMeditionFunctions.IncreaseNextWayCheck(ElementBefore, element_, Math.Ceiling(NextWay - 0.1)) Then NextWay = Math.Ceiling(NextWay - 0.1) + 1 - (1 / 3) * 2   ' 0.33333333
                                End If
                            End If
                        End If
                    Else
                        addNext = False
                    End If
                    ' Full report: each active element reaching this point has an unhidden
                    ' conductor, so the second clause holds and it gets a row.
                    If OnlyElement Is Nothing Then
                        If CType(child, element).IsActive Then
                            Dim calculateElement As Boolean = True
                            ' 15-05-2024
                            If (CType(child, element).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.TypeElement AndAlso Not CType(child, element).TypeElement.IsSpare) OrElse
                                (calculateElement AndAlso Not (CType(child, element).HideConductor)) OrElse
                                (TypeOf child Is db AndAlso CType(child, db).BusBarTrunkingSection AndAlso Not CType(child, db).HideConductor) OrElse
                                (TypeOf child Is db AndAlso CType(child, db).StreetLight) OrElse
                                (TypeOf child Is db AndAlso CType(child, db).IsJunctionBox()) OrElse
                                (TypeOf child Is db AndAlso CType(child, db).IsMotorStarter AndAlso Not CType(child, db).HideConductor) Then
                                AddAnalyticalCalculationRow(DB, child, rDS, Supply, main, NextWay, addNext, OnlyElement IsNot Nothing)
                            End If
                        End If
                    Else
                        ' Single-element mode: NextWay has built up over the earlier siblings.
                        ' Only the matching node gets a row, and the walk stops there.
                        If OnlyElement Is child Then
                            AddAnalyticalCalculationRow(DB, child, rDS, Supply, main, NextWay, addNext, OnlyElement IsNot Nothing)
                            Exit For
                        End If
                    End If
                End If
            Next
        End If


        ' Si han salido todos flags o sin cables..
        If rDS.ELEMENT.Count = 0 Then
            ' Returns Nothing instead of an empty dataset when no element row was added.
            getAnalyticalCalculationsReportDataSet = Nothing
        Else
            getAnalyticalCalculationsReportDataSet = rDS
        End If

    End Function

#End Region

End Module
