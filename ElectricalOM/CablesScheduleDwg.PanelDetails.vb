' Draws the panel-details header and title block of a cable schedule drawing, and supplies the
' text for the origin-source row. DrawPanelDetails measures the current extents of the model's
' entities and stacks one label/value row per checked panel detail above them. It frames those
' rows with lines, then adds a centred title rectangle and an outer boundary rectangle. Each
' figure goes through AddEntity, which tags it with a "ref" XProperty from getSelectedRef. The
' boundary also records the checked header rows and columns through setScheduleStructureXProperty.
' Mode index 1 selects the BoQ column set wherever the mode is read.
Imports System.ComponentModel
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraSpreadsheet.Utils
Imports ElectricalOMCommon
Imports PelmeRa
Imports PelmeRa.RootContainer
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.ActionUtilities.vdControls
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.AddInManager
Imports MiviTro.Professional.vdActions
Imports MiviTro.Snap
Partial Public Class CablesScheduleDwg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns one column's text for the origin row, built from the active supply. The To, From,
    ''' protective device and device details columns do not depend on meter tails. The makeup,
    ''' method, type, length and drawing-ref columns return text only when meter tails are used and
    ''' a tail cable selection exists. Any other column gives an empty string.
    ''' </summary>
    Public Function SetSouceTxt(column As EnumCableScheduleColumn) As String
        Dim suppl As supply = [_main].ActiveSupply

        If column = EnumCableScheduleColumn.[_To] Then
            Return suppl.Text
        ElseIf column = EnumCableScheduleColumn.From Then

            Return "Origin source"
        ElseIf column = EnumCableScheduleColumn.ProtectiveDevice Then
            If suppl.UseEACProtection Then
                Return suppl.EACProtectionDeviceIn.getShortDescription(suppl.EACdeviceSettings, suppl.EACProtectionDevicePoles, suppl.ParallelProtection, False, False, Nothing, True, False, True, Nothing, False, Nothing, False)
            Else
                Return ""
            End If
        ElseIf column = EnumCableScheduleColumn.DeviceDetails Then
            If suppl.UseEACProtection Then
                Return suppl.EACProtectionDeviceIn.DescriptionWithManufacturer
            Else
                Return ""
            End If
        ElseIf column = EnumCableScheduleColumn.makeup Then
            If suppl.usemeterTails2 Then
                If suppl.CableSelectionMeterTail Is Nothing Then
                    Return ""
                End If

                ' Parallel runs show their count, e.g. Parallel 2 and S 25 give "Tails 2x25mm2".
                If suppl.CableSelectionMeterTail.Parallel > 1 Then
                    Return "Tails " & suppl.CableSelectionMeterTail.Parallel & "x" & suppl.CableSelectionMeterTail.S & "mm2"
                Else
                    Return "Tails " & suppl.CableSelectionMeterTail.S & "mm²"
                End If
            Else
                Return ""
            End If
        ElseIf column = EnumCableScheduleColumn.Method Then
            If suppl.usemeterTails2 Then
                If suppl.CableSelectionMeterTail Is Nothing Then
                    Return ""
                End If
                Return suppl.CableSelectionMeterTail.InstallationSetting
            Else
                Return ""
            End If
        ElseIf column = EnumCableScheduleColumn.Type Then
            If suppl.usemeterTails2 Then
                If suppl.CableSelectionMeterTail Is Nothing Then
                    Return ""
                End If

                Return suppl.CableSelectionMeterTail.CableCode
            Else
                Return ""
            End If
        ElseIf column = EnumCableScheduleColumn.Length Then
            If suppl.usemeterTails2 Then
                If suppl.CableSelectionMeterTail Is Nothing Then
                    Return ""
                End If

                ' The raw tail length is formatted by element.ReportLength before it goes into the
                ' schedule.
                Return element.ReportLength(suppl.CableSelectionMeterTail.Length)
            Else
                Return ""
            End If
        ElseIf column = EnumCableScheduleColumn.DrawingRef Then
            If suppl.usemeterTails2 Then
                If suppl.CableSelectionMeterTail Is Nothing Then
                    Return ""
                End If

                Return "Tails"
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Builds the reference key that tags drawn figures. BoQ mode adds the "BOQ_" prefix. Combo
    ''' indices 0 and 1 are the all-boards and all-circuits entries. Any other entry gives "SCH_DB_"
    ''' plus the board's key plus the optional guid. The result is Nothing when the item is not a
    ''' BoardInfo or holds no board.
    ''' </summary>
    Public Function getSelectedRef(Optional guid As String = "") As String


        Dim BOQName As String = ""
        If Me.ToolStripComboBoxMode.SelectedIndex = 1 Then
            BOQName = "BOQ_"
        End If
        If Me.ComboBoxPanels.SelectedIndex = 0 Then '''there is all db option
            Return BOQName & "ALL_DBS"
        ElseIf Me.ComboBoxPanels.SelectedIndex = 1 Then '''there is all circuit option
            Return BOQName & "ALL_CIRCUITS"
        Else
            If TypeOf (Me.ComboBoxPanels.SelectedItem) Is RootContainer.BoardInfo Then
                If CType(Me.ComboBoxPanels.SelectedItem, RootContainer.BoardInfo).DB IsNot Nothing Then
                    Return BOQName & "SCH_DB_" & CType(CType(Me.ComboBoxPanels.SelectedItem, RootContainer.BoardInfo).DB, element).Key & guid
                End If
            End If
        End If

        Return Nothing

    End Function
    Public Sub SetXProperty(fig As vdFigure)
        fig.XProperties("ref") = getSelectedRef("")
    End Sub
    ''' <summary>
    ''' The figure is added to the model before it is tagged. Later GetBoundingBox calls in
    ''' DrawPanelDetails count every figure added here.
    ''' </summary>
    Public Sub AddEntity(fig As MiviTro.Professional.vdPrimaries.vdFigure)
        ActiveDoc.Model.Entities.Add(fig)
        SetXProperty(fig)
    End Sub

    ''' <summary>
    ''' Encodes the checked header rows and checked columns as their positions in the full enum text
    ''' lists, joined by ":". For example, checked items at positions 0, 3 and 5 give "0:3:5". The
    ''' integer from IndexOf is converted implicitly to String.
    ''' </summary>
    Public Sub setScheduleStructureXProperty(fig As vdFigure)
        Dim panelstr As String = ""
        Dim colsstr = ""
        Dim lst = [Enum].GetValues(GetType(EnumPanelDetails))
        Dim strlst As New List(Of String)
        For Each l In lst
            strlst.Add(getStringFromPanelDetail(CType(CInt(l), EnumPanelDetails)))
        Next
        For Each l As String In Me.CheckedListBox2.CheckedItems
            If panelstr = "" Then
                panelstr = strlst.IndexOf(l)
            Else
                panelstr &= ":" & strlst.IndexOf(l)
            End If
        Next

        ' The enum chosen here follows the same mode test as getActiveCheckList, so the positions
        ' refer to the list the user actually checked.
        If Me.ToolStripComboBoxMode.SelectedIndex = 1 Then
            lst = [Enum].GetValues(GetType(EnumBoQColumn))
        Else
            lst = [Enum].GetValues(GetType(EnumCableScheduleColumn))
        End If

        strlst = New List(Of String)
        For Each l In lst
            strlst.Add(getStringFromAny(CInt(l)))
        Next

        For Each l As String In Me.getActiveCheckList.CheckedItems
            If colsstr = "" Then
                colsstr = strlst.IndexOf(l)
            Else
                colsstr &= ":" & strlst.IndexOf(l)
            End If
        Next
        ' The header flag is "1" only when panel details are ticked and a specific board is
        ' selected, that is, an index above the two "all" entries.
        If Me.CheckBoxPanelDetails.Checked AndAlso Me.ComboBoxPanels.SelectedIndex > 1 Then

            fig.XProperties("ref_header_use") = "1"
        Else
            fig.XProperties("ref_header_use") = "0"
        End If
        fig.XProperties("ref_header") = panelstr

        fig.XProperties("ref_cols") = colsstr
    End Sub

    ''' <summary>
    ''' Draws the panel-detail table above the existing drawing, then the title and the boundary.
    ''' With no board, or with details unticked, only the title and boundary are drawn.
    ''' </summary>
    Public Sub DrawPanelDetails(db As RootContainer.BoardInfo)
        Dim bx As New Box(ActiveDoc.Model.Entities.GetBoundingBox(True, True))
        ' Rows start 2.5 units per checked detail above the current top, so they fill down to the
        ' existing drawing. For example, 4 checked items with the top at y=100 give rows at 110,
        ' 107.5, 105 and 102.5.
        Dim yPos As Double = bx.UpperLeft.y + 2.5 * Me.CheckedListBox2.CheckedItems.Count
        Dim yPosBase = yPos
        Dim PanelInfoTxt As String
        If db IsNot Nothing AndAlso Me.CheckBoxPanelDetails.Checked Then


            Dim bxAll As New Box
            For Each li As String In Me.CheckedListBox2.CheckedItems
                ' Looping over enum values 0 to 12 maps the checked text back to its
                ' EnumPanelDetails value. A text that matches no value draws nothing and does not
                ' move yPos.
                For ll = 0 To 12
                    If li = getStringFromPanelDetail(CType(ll, EnumPanelDetails)) Then

                        Dim f As New vdText(ActiveDoc, li, New gPoint(bx.UpperLeft.x + 1, yPos - 0.25), 1.5)

                        AddEntity(f)
                        Dim ln As New vdLine(ActiveDoc, New gPoint(bx.UpperLeft.x, yPos - 0.9), New gPoint(bx.Max.x, yPos - 0.9))
                        ' bxAll gathers the label extents, so the divider and the value column sit
                        ' right of the widest label.
                        bxAll.AddBox(f.BoundingBox)
                        yPos -= 2.5
                        Exit For
                    End If
                Next
            Next
            ' yPos is reset so that each value lines up with its label row.
            yPos = bx.UpperLeft.y + 2.5 * Me.CheckedListBox2.CheckedItems.Count
            Dim ln1 As New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, New gPoint(bxAll.Max.x + 1, yPos + 1.75), New gPoint(bxAll.Max.x + 1, bxAll.LowerRight.y - 0.626 + 0.4093))
            AddEntity(ln1)
            Dim ln2 As New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, New gPoint(bx.UpperLeft.x, yPos + 1.75), New gPoint(bx.UpperLeft.x, bxAll.LowerRight.y - 0.626 + 0.4093))

            AddEntity(ln2)
            For Each li As String In Me.CheckedListBox2.CheckedItems
                For ll = 0 To 12
                    If li = getStringFromPanelDetail(CType(ll, EnumPanelDetails)) Then
                        ' The value text comes from TxtPanel for the board and the matched detail.
                        PanelInfoTxt = TxtPanel(db.DB, CType(ll, EnumPanelDetails))
                        Dim f2 As New vdText(ActiveDoc, PanelInfoTxt, New gPoint(bxAll.Max.x + 2, yPos - 0.25), 1.5)

                        AddEntity(f2)

                        yPos -= 2.5
                        Exit For
                    End If
                Next
            Next

            ' The bounding box is re-measured after the values are added, so the top rule and row
            ' rules span the full table width.
            bx = New Box(ActiveDoc.Model.Entities.GetBoundingBox(True, True))
            yPos = yPosBase
            Dim ln22 As New vdLine(ActiveDoc, New gPoint(bx.UpperLeft.x, yPos + 1.75), New gPoint(bx.Max.x, yPos + 1.75))
            AddEntity(ln22)
            Dim ln23 As New vdLine(ActiveDoc, New gPoint(bx.Max.x, yPos + 1.75), New gPoint(bx.Max.x, bx.LowerRight.y - 0.626 + 0.4093))
            AddEntity(ln23)
            For Each li As String In Me.CheckedListBox2.CheckedItems
                For ll = 0 To 12
                    If li = getStringFromPanelDetail(CType(ll, EnumPanelDetails)) Then
                        Dim ln As New vdLine(ActiveDoc, New gPoint(bx.UpperLeft.x, yPos - 0.9), New gPoint(bx.Max.x, yPos - 0.9))
                        AddEntity(ln)
                        yPos -= 2.5
                        Exit For
                    End If
                Next
            Next

        End If

        ' Split boards are titled with their parent-qualified description. With no board, the
        ' combo entry's text is used, e.g. the all-boards entry.
        Dim PanelTitle As String = ""
        If db IsNot Nothing Then
            If db.DB.isSplitDB OrElse db.DB.IsSplitBoardBoardSectionForEXCEL_Reports Then
                PanelTitle = db.DB.GetDescriptionWithParent(False)
            Else
                PanelTitle = db.DB.Description
            End If
        Else
            PanelTitle = Me.ComboBoxPanels.SelectedItem.ToString()
        End If

        ' The title rectangle is 4 units high and placed 1.5 above the top. The text is centred by
        ' subtracting half its own bounding size from the rectangle's centre.
        Dim rc As New vdRect(ActiveDoc, New gPoint(bx.UpperLeft.x, bx.UpperLeft.y + 1.5), bx.Width, 4, 0)
        Dim ttl As New vdText(ActiveDoc, PanelTitle, New gPoint, 1.5)

        ttl.InsertionPoint.y = rc.InsertionPoint.y + (rc.Height / 2) - ((ttl.BoundingBox.Height) / 2)
        ttl.InsertionPoint.x = rc.InsertionPoint.x + (rc.Width / 2) - ((ttl.BoundingBox.Width) / 2)
        AddEntity(rc)
        AddEntity(ttl)
        bx = ActiveDoc.Model.Entities.GetBoundingBox(True, True)
        ' The boundary keeps a 1-unit margin on every side. Its negative height makes it extend
        ' downward from the top-left corner.
        Dim bounderies As New vdRect(ActiveDoc, New gPoint(bx.UpperLeft.x - 1, bx.UpperLeft.y + 1), bx.Width + 2, -(bx.Height + 2), 0)
        AddEntity(bounderies)
        ' Only the boundary rectangle carries the schedule structure properties.
        setScheduleStructureXProperty(bounderies)
    End Sub
    ''' <summary>
    ''' Returns the BoQ column list in mode 1, otherwise the cable schedule column list.
    ''' </summary>
    Public Function getActiveCheckList() As CheckedListBox
        Dim activeList As CheckedListBox = Me.CheckedListBox1
        If Me.ToolStripComboBoxMode.SelectedIndex = 1 Then
            activeList = Me.CheckedListBoxBoQ
        End If
        Return activeList
    End Function
End Class
