' Supplies the values that replace placeholder cell codes in spreadsheet report templates. Codes
' starting "&f_" are filled from project information or from the single supply row, and codes
' starting "&c_" are filled from a per-row source: a DBLoads row picked by index, or a revision
' object passed in. Both mapping functions return an empty string for any code they do not
' recognise. The region helpers turn phase labels into letters, decide whether a circuit element
' sits on a given line, and pick one line's share of a board value for a named field. All members
' are Shared and keep no state between calls.
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Serialize
Imports System.ComponentModel
Imports MiviTro.Actions
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Professional.ActionCollection
Imports MiviTro.Professional.Constants
Imports DevExpress.LookAndFeel
Imports VB = Microsoft.VisualBasic
Imports System.Resources
Imports ElectricalOM.VPControlName.RTLFloatingEditWindow
Imports Jayrock.Json

Imports System.Web
Imports vdMath.vdMathematics
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.Office.Utils
Imports MiviTro.Professional.PlotSupport
Imports BIMDrawingEngine
Imports System.Drawing.Imaging
Imports MiviTro.Professional.vdCollections
Imports ElectricalOMCommon
Imports ElectricalOMCommon.ProjectInfo
Imports DevExpress.XtraSpreadsheet.Export
Imports DevExpress.CodeParser
Imports DevExpress.Office.History
Imports System.Net.Mail
Imports DevExpress.XtraPivotGrid.Selection
Imports DevExpress.Office.Utils.Internal
Imports MiviTro.Viewport
Imports CustomVDFObjects
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports ElectricalOMLocalization
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.Pdf
Imports System.Security.Principal
Imports System.Windows
Imports DevExpress.XtraRichEdit.Model


Partial Public Class ReportFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resolves one template code for the supply/board-load report by testing cell_code against
    ''' each known code in turn, and the first match returns. Because no return type is declared,
    ''' the result is Object and keeps the column's own type, so numbers stay numeric. Every
    ''' "&amp;f_supply_*" and "&amp;f_total_*" code reads data.supply.Rows(0), which throws if the
    ''' supply table is empty. The "&amp;c_*" codes index data.DBLoads by the row argument.
    ''' </summary>
    Public Shared Function mapValueActiveSupplyDataSet(ByVal _main As main, ByVal data As ActiveSupplyDataSet, ByVal cell_code As String, ByVal row As Integer)
        If cell_code = "&f_project_name" Then
            Return _main.ProjectData.ProjectInfo.ProjectDescription
        ElseIf cell_code = "&f_project_client" Then
            Return _main.ProjectData.ProjectInfo.Client
        ElseIf cell_code = "&f_project_no" Then
            Return _main.ProjectData.ProjectInfo.ProjectNo
        ElseIf cell_code = "&f_project_location" Then
            ' When there is no active supply or no premises settings, this empty branch leaves the
            ' If chain, and the function ends at the final Return "".
            If _main.ActiveSupply Is Nothing OrElse _main.ActiveSupply.PremisesSettings Is Nothing Then
            Else
                Return _main.ActiveSupply.PremisesSettings.PremisesTypeDescription
            End If
        ElseIf cell_code = "&f_supply_description" Then
            ' Each supply-level code reads only the first supply row, so any further rows in
            ' data.supply are never used here.
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.description
        ElseIf cell_code = "&f_supply_size" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.supply_method
        ElseIf cell_code = "&f_supply_details" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.phase_voltage
        ElseIf cell_code = "&f_supply_system" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.earthing_system
        ElseIf cell_code = "&f_total_kVA_L1" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kva_l1_sp
        ElseIf cell_code = "&f_total_kVA_L2" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kva_l2_sp
        ElseIf cell_code = "&f_total_kVA_L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kva_l3_sp
        ElseIf cell_code = "&f_total_kVA_L1L2L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kva_total
        ElseIf cell_code = "&f_total_kW_L1" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kw_l1_sp
        ElseIf cell_code = "&f_total_kW_L2" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kw_l2_sp
        ElseIf cell_code = "&f_total_kW_L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kw_l3_sp
        ElseIf cell_code = "&f_total_kW_L1L2L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kw_total
        ElseIf cell_code = "&f_total_kVAr_L1" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kvar_l1_sp
        ElseIf cell_code = "&f_total_kVAr_L2" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kvar_l2_sp
        ElseIf cell_code = "&f_total_kVAr_L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kvar_l3_sp
        ElseIf cell_code = "&f_total_kVAr_L1L2L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.kvar_total
        ElseIf cell_code = "&f_total_pf_L1" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.pf_l1_sp
        ElseIf cell_code = "&f_total_pf_L2" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.pf_l2_sp
        ElseIf cell_code = "&f_total_pf_L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.pf_l3_sp
        ElseIf cell_code = "&f_total_pf_L1L2L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.pf_total
        ElseIf cell_code = "&f_total_Connected_A_L1" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_l1
        ElseIf cell_code = "&f_total_Connected_A_L2" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_l2
        ElseIf cell_code = "&f_total_Connected_A_L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_l3
        ElseIf cell_code = "&f_total_Divesified_A_L1" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_l1_df
        ElseIf cell_code = "&f_total_Divesified_A_L2" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_l2_df
        ElseIf cell_code = "&f_total_Divesified_A_L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_l3_df
        ElseIf cell_code = "&f_total_Spare_L1" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.spare_per_L1
        ElseIf cell_code = "&f_total_Spare_L2" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.spare_per_L2
        ElseIf cell_code = "&f_total_Spare_L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.spare_per_L3
        ElseIf cell_code = "&f_total_Design_A_L1" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_l1_sp
        ElseIf cell_code = "&f_total_Design_A_L2" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_l2_sp
        ElseIf cell_code = "&f_total_Design_A_L3" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_l3_sp
        ElseIf cell_code = "&f_total_Neutral" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_n_sp
        ElseIf cell_code = "&f_connected_Neutral" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_n
        ElseIf cell_code = "&f_diversified_Neutral" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_n_df
        ElseIf cell_code = "&f_total_Neutral" Then
            Dim supply As ActiveSupplyDataSet.supplyRow = data.supply.Rows(0)
            Return supply.ib_n_sp
        Else
            ' Column codes are resolved only for a non-negative row. With row -1, every "&c_" code
            ' falls through and returns "". A row at or past the DBLoads count makes Rows(row)
            ' throw.
            If row >= 0 Then
                ' These are separate If blocks instead of ElseIf, but each matching block returns
                ' at once, so at most one applies. This code returns the DB column, not a
                ' description.
                If cell_code = "&c_description_area_density" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.DB
                End If
                ' The three "pf_df_sp" codes return the Factors_LN column for their line as
                ' stored.
                If cell_code = "&c_L1_pf_df_sp" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.Factors_L1
                End If
                If cell_code = "&c_L2_pf_df_sp" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.Factors_L2
                End If
                If cell_code = "&c_L3_pf_df_sp" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.Factors_L3
                End If
                ' "_load_A" codes read the IB_LN current columns, while "_load_kVA" codes read the
                ' Load_LN columns.
                If cell_code = "&c_L1_load_A" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.IB_L1
                End If
                If cell_code = "&c_L2_load_A" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.IB_L2
                End If
                If cell_code = "&c_L3_load_A" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.IB_L3
                End If
                If cell_code = "&c_L1_load_kVA" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.Load_L1
                End If
                If cell_code = "&c_L2_load_kVA" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.Load_L2
                End If
                If cell_code = "&c_L3_load_kVA" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.Load_L3
                End If
                ' The remaining codes each map one-to-one onto a DBLoads column of the same name.
                If cell_code = "&c_db_description" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.DB_description
                End If
                If cell_code = "&c_supply_area" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.supply_area
                End If
                If cell_code = "&c_load_density" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.load_density
                End If
                If cell_code = "&c_power_factor" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.power_factor
                End If
                If cell_code = "&c_diversity" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.diversity
                End If
                If cell_code = "&c_harmonics" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.harmonics
                End If
                If cell_code = "&c_connected_amps" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.connected_amps
                End If
                If cell_code = "&c_diversified_amps" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.diversified_amps
                End If
                If cell_code = "&c_diversified_spare_amps" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.diversified_spare_amps
                End If
                If cell_code = "&c_connected_kva" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.connected_kva
                End If
                If cell_code = "&c_diversified_kva" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.diversified_kva
                End If
                If cell_code = "&c_diversified_spare_kva" Then
                    Dim dbloads As ActiveSupplyDataSet.DBLoadsRow = data.DBLoads.Rows(row)
                    Return dbloads.diversified_spare_kva
                End If
            End If
        End If

        ' This is the fallback for an unknown code, a negative row with a column code, or a
        ' missing premises setting.
        Return ""
    End Function
    ''' <summary>
    ''' Resolves cover-sheet and revision codes. ExcelTemplateType only affects
    ''' "&amp;f_schedule_type", where a template type not listed gets no title and the call ends
    ''' with "". The "&amp;c_revision*" codes are resolved only when obj is a ProjectRevision.
    ''' predef_value is returned only for a blank "&amp;c_revision". The return type is Object, so
    ''' dates come back as stored.
    ''' </summary>
    Public Shared Function mapValueCover(ByVal _main As main, ByVal cell_code As String, ByVal ExcelTemplateType As EnumExcelTemplateType, Optional ByVal obj As Object = Nothing, Optional ByVal predef_value As String = "")
        ' The schedule title is chosen purely from the template type. The code itself never
        ' matches any later branch, so an unlisted type returns "".
        If cell_code = "&f_schedule_type" Then
            If ExcelTemplateType = EnumExcelTemplateType.HL_DB_SCHEDULE Then
                Return "Distribution boards"
            ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE Then
                Return "Split boards"
            ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_SW_SCHEDULE Then
                Return "Switchboards"
            ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_EQUIPMENT_TAG Then
                Return "Equipment types"
            ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_LOADDESNITY_DETAILS Then
                Return "Load densities"
            ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_CBL_SCHEDULES Then
                Return "Cable schedules"
            ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_DBCBL_SCHEDULES Then
                Return "Distibition Cable schedules"
            End If
        End If

        If cell_code = "&f_project_notes" Then
            Return _main.ProjectData.ProjectInfo.ProjectNotes
        ElseIf cell_code = "&f_project_name" Then
            Return _main.ProjectData.ProjectInfo.ProjectDescription
        ElseIf cell_code = "&f_project_client" Then
            Return _main.ProjectData.ProjectInfo.Client
        ElseIf cell_code = "&f_project_no" Then
            Return _main.ProjectData.ProjectInfo.ProjectNo
        ElseIf cell_code = "&f_doc_no" Then
            Return _main.ProjectData.ProjectInfo.DocNo
        ElseIf cell_code = "&f_doc_name" Then
            Return _main.ProjectData.ProjectInfo.DocTitle
        ElseIf cell_code.StartsWith("&f_rev_") Then
            ' The counter starts at 1 to match the template numbering, and it advances after every
            ' revision, whether or not that revision matched.
            Dim rev_index As Integer = 1
            For Each prtev As ProjectRevision In _main.ProjectData.ProjectInfo.ProjectRevisions
                If cell_code = "&f_rev_" & rev_index Then
                    Return prtev.Revision
                ElseIf cell_code = "&f_rev_date_" & rev_index Then
                    Return prtev.RevisionDate
                ElseIf cell_code = "&f_rev_description_" & rev_index Then
                    Return prtev.RevisionComment
                ElseIf cell_code = "&f_rev_by_" & rev_index Then
                    Return prtev.RevisionBy
                End If
                ' If the suffix is larger than the number of revisions, the loop ends without a
                ' match and "" is returned.
                rev_index = rev_index + 1
            Next
        ElseIf Not obj Is Nothing AndAlso TypeOf obj Is ProjectInfo.ProjectRevision Then
            Dim rev_entry As ProjectInfo.ProjectRevision = obj
            If cell_code = "&c_revision_date" Then
                Return rev_entry.RevisionDate
            ElseIf cell_code = "&c_revision" Then
                ' A revision with no label, whether Nothing or empty, shows the caller's
                ' predef_value instead of a blank cell.
                If rev_entry.Revision Is Nothing OrElse rev_entry.Revision = "" Then
                    Return predef_value
                End If
                Return rev_entry.Revision
            ElseIf cell_code = "&c_revision_prepared_by" Then
                Return rev_entry.RevisionBy
            ElseIf cell_code = "&c_revision_comments" Then
                Return rev_entry.RevisionComment
            End If
        End If

        Return ""
    End Function


#Region "DB&SW and CBL report specific code"
    ''' <summary>
    ''' Converts a line label to a single letter: "L1" gives "R", "L2" gives "Y" and "L3" gives "B".
    ''' Any other input, including Nothing, returns "".
    ''' </summary>
    Public Shared Function getRWBFromL1L2L3(ByVal value As String) As String
        If value = "L1" Then
            Return "R"
        ElseIf value = "L2" Then
            Return "Y"
        ElseIf value = "L3" Then
            Return "B"
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Decides whether element e counts on the given line. The checks run in order, so an element
    ''' of type 3 is on every line before its phase flags are looked at. A phase-to-phase element
    ''' follows its PhPhHasLN flags. An element of type 1 is placed by its colour. Any other element
    ''' is on no line.
    ''' </summary>
    Private Shared Function _rowOnLine(ByVal e As element, ByVal line As Integer) As Boolean
        If e.type = 3 Then
            Return True
        ElseIf e.IsPhPh Then
            Select Case line
                Case 2
                    Return e.PhPhHasL2
                Case 1
                    Return e.PhPhHasL1
                Case Else
                    Return e.PhPhHasL3
            End Select
        ElseIf e.type = 1 Then
            Select Case line
                Case 2
                    Return e._color = Color.Black
                Case 1
                    Return e._color = Color.Sienna
                Case Else
                    Return e._color = Color.Gray
            End Select
        End If
        Return False
    End Function


    Private Shared Function _boardLineValue(ByVal d As db, ByVal line As Integer, ByVal [field] As String) As Double
        ' Despite its name, pfSum adds nothing. It passes all three inputs through myRound to 2
        ' places and returns the one for the requested line.
        Dim pfSum As Func(Of Double, Double, Double, Double) = Function(l1 As Double, l2 As Double, l3 As Double)
                                                                   Dim pfValues = {Electrical2OMeditionFunctions.myRound(l1, 2), Electrical2OMeditionFunctions.myRound(l2, 2), Electrical2OMeditionFunctions.myRound(l3, 2)}
                                                                   Select Case line
                                                                       Case 2
                                                                           Return pfValues(1)
                                                                       Case 3
                                                                           Return pfValues(2)
                                                                       Case Else
                                                                           Return pfValues(0)
                                                                   End Select
                                                               End Function
        ' The count is held as a Double, so the division returns a fraction. A count of zero gives
        ' Infinity or NaN rather than throwing.
        Dim pLinesCount As Double = d.ParallelSourcesCount
        ' The line's power factor is picked once and reused by both kW fields below.
        Dim PFSumL = pfSum(d.PF_L1, d.PF_L2, d.PF_L3)
        Select Case [field]
            ' Both current fields return the same IB value, so this function never uses a
            ' diversified current column.
            Case "Ib_Lx", "Ib_df_Lx"
                Return Math.Round(pfSum(d.IB_L1, d.IB_L2, d.IB_L3), 2)
            Case "kVA_Lx"
                Return Math.Round((Electrical2OMeditionFunctions.myRound(pfSum(d.load_br, d.load_bl, d.load_gr), 2) / pLinesCount), 2)
            Case "kVA_df_Lx"
                Return Math.Round((Electrical2OMeditionFunctions.myRound(pfSum(d.load_br_df, d.load_bl_df, d.load_gr_df), 2) / pLinesCount), 2)
            Case "kW_Lx"
                Return Math.Round((Electrical2OMeditionFunctions.myRound(pfSum(d.load_br, d.load_bl, d.load_gr) * PFSumL, 2) / pLinesCount), 4)
            Case "kW_df_Lx"
                ' This is the same calculation on the diversified "_df" loads, rounded to 2
                ' places.
                Return Math.Round((Electrical2OMeditionFunctions.myRound(pfSum(d.load_br_df, d.load_bl_df, d.load_gr_df) * PFSumL, 2) / pLinesCount), 2)
            Case "kW_Lx_connected"
                ' The connected kW value is returned as myRound gives it, with no division by
                ' source count and no further Math.Round.
                Return pfSum(d.getTotalkWatts_Connected_L1(1), d.getTotalkWatts_Connected_L2(1), d.getTotalkWatts_Connected_L3(1))
        End Select
        ' Any other field name returns the same connected per-line value multiplied by 1000.
        Return 1000 * pfSum(d.getTotalkWatts_Connected_L1(1), d.getTotalkWatts_Connected_L2(1), d.getTotalkWatts_Connected_L3(1))
    End Function

#End Region

End Class
