' Prepares the data for the VELROTEC 17 report form and builds the rows for the warning grid.
' VELROTEC17 first checks the preconditions and the insulation resistance values. It then copies
' the active supply and fills in the protection and RCD data that the first board and its incoming
' circuits lack. It flattens the copy into an ordered list of boards and shows the form modally.
' CreateWarnings takes parallel warning lists, colours the nodes they point to and returns grid
' rows plus the matching elements, which fixColor can recolour through a board's subtree.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

#Region "Const"


#End Region

#Region "VELROTEC_17"
    ''' <summary>
    ''' Builds and shows the report form. Every early exit disposes the form it created. When eicr
    ''' is True the form gets the EICR flag and its second radio button and picture are hidden. When
    ''' EAC_UsePVasMain is set, MainPVDB is the first ActiveSupply board whose Key equals
    ''' EAC_MainPVDBID. It stays Nothing if no key matches or the ID or supply is missing.
    ''' </summary>
    Friend Sub VELROTEC17(Optional ByVal eicr As Boolean = False)
        Dim ActiveAHKFORMS_17 As New VELROTEC_FORMS_17
        ActiveAHKFORMS_17.EICR = eicr
        ActiveAHKFORMS_17.MainPV = ProjectData.EAC_UsePVasMain
        ActiveAHKFORMS_17.MainPVDB = Nothing
        If ActiveAHKFORMS_17.MainPV AndAlso ProjectData.EAC_MainPVDBID IsNot Nothing AndAlso ActiveSupply IsNot Nothing Then
            For Each db1 In ActiveSupply.MultiThreadDbs
                If db1.Key = ProjectData.EAC_MainPVDBID Then
                    ActiveAHKFORMS_17.MainPVDB = db1
                    Exit For
                End If
            Next
        End If

        ' A False result from the pre-report warning check ends the whole operation before any
        ' data is copied.
        If ShowAnyWarningMessageForReportsContinue(ActiveAHKFORMS_17) = False Then
            ActiveAHKFORMS_17.Dispose()
            Exit Sub
        End If

        Dim IsRCD As db = Nothing
        Dim dbsWithoutMOhms As New List(Of db)
        ' Collects the boards whose AHKMOhms is Nothing or a zero-length string.
        For Each db1 In MultiThreadDbs
            If db1.AHKMOhms Is Nothing OrElse db1.AHKMOhms.Length = 0 Then
                dbsWithoutMOhms.Add(db1)
            End If
        Next

        Dim KeepMoveOn As Boolean = True
        If dbsWithoutMOhms.Count > 0 Then
            MessageBox.Show("Υπάρχουν πίνακες στους οποίους δεν έχει οριστεί η αντίσταση μόνωσης (Insulation resistance).", "Προσοχή!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))


            Dim mOhmsWarning As New AHKMOhmsWarning
            ' The dialog decides how to continue. With OK and RadioButton2 checked, the typed
            ' value is written into every board that lacks one. With OK and RadioButton1 checked,
            ' or with any result other than OK, the report is abandoned. With OK and neither
            ' button checked, the report continues and the values stay empty.
            If mOhmsWarning.ShowDialog(Me) = DialogResult.OK Then
                If mOhmsWarning.RadioButton2.Checked Then
                    For Each db In dbsWithoutMOhms
                        db.AHKMOhms = mOhmsWarning.TextBoxEx1.Text
                    Next
                ElseIf mOhmsWarning.RadioButton1.Checked Then
                    KeepMoveOn = False
                End If
            Else
                KeepMoveOn = False
            End If
            mOhmsWarning.Dispose()
            If Not KeepMoveOn Then ActiveAHKFORMS_17.Dispose()
        End If

        If KeepMoveOn Then
            If eicr Then
                ActiveAHKFORMS_17.RadioButton2.Visible = False
                ActiveAHKFORMS_17.PictureBox2.Visible = False
            End If
            Dim Allrows As New List(Of db)
            ActiveAHKFORMS_17.new_main = Me
            ' CopyForVELROTEC is raised only for the duration of the copy. AllowCalcsGlobalCopy stays
            ' raised until 323, so it also covers the edits below.
            CopyForVELROTEC = True
            GlobalData.AllowCalcsGlobalCopy = True
            ' The edits below go to the supply returned here, which the form receives as Supply.
            ' ActiveSupply is passed on separately as OriginalSupply.
            Dim drawing_supply As supply = copy_supply(ActiveSupply, True, False, Nothing, True)
            CopyForVELROTEC = False
            ' With no MainDb nothing is built, so Allrows stays empty and the "no circuits"
            ' message ends the method below.
            If drawing_supply.MainDb Is Nothing Then
            Else
                fixMultiSourceSpares(drawing_supply.Nodes(0))
                Dim db As db = drawing_supply.Nodes(0)

                ' With a hidden conductor, the first board's direct children are scanned. Active
                ' saved elements go onto the first page. ele_out keeps the first active child
                ' board that is not a rectifier or inverter. A second such board clears
                ' CanRemoveFirstdb, so the first board is kept.
                If db.HideConductor Then
                    Dim ele_out As db = Nothing
                    Dim CanRemoveFirstdb As Boolean = True
                    For Each tr As Tree.TreeNode In db.Nodes
                        If TypeOf tr Is element Then
                            If CType(tr, element).IsActiveSaved Then
                                ActiveAHKFORMS_17.MainsInFirstPage.Add(tr)
                            End If
                        End If
                        If TypeOf tr Is db Then
                            If CType(tr, db).IsActiveSaved Then
                                If Not CType(tr, db).IsRectifierInverter Then
                                    If ele_out Is Nothing Then
                                        ele_out = CType(tr, db)
                                    Else
                                        CanRemoveFirstdb = False
                                    End If
                                End If
                            End If
                        End If
                    Next


                    ' Gives each first-page main without its own CPD the board's protection. The
                    ' order is the incomer short-circuit device, then the board's CPD, then the
                    ' supply-level EAC protection device. SPD entries are skipped entirely.
                    For Each t In ActiveAHKFORMS_17.MainsInFirstPage
                        If t.SPD Then
                            Continue For

                        End If
                        If t._useCPD = False Then

                            If db._useIncomerSC Then
                                t._useCPD = True
                                t._PDSCId = db.DeviceInIncomerSC.Id
                                t.Inn = db.DeviceInIncomerSC.Rating
                                t.protection_KA = db.DeviceInIncomerSC.Icu415
                                t.VELROTECZs = db.VELROTECZe
                                t._CPDPoles = db._CPDPoles
                                If db.useIncomerSC AndAlso db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer) > 0 Then
                                    t._IDn_RCD = db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer)
                                    t._Inn_RCD = db._IncomerInn_RCD
                                    t.AHKmA = db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer)
                                    ' RCD times from getRCDTime are multiplied by 1000, the same
                                    ' factor applied below to the adjustable ...Sec settings.
                                    t.VELROTECTime = getRCDTime(db.DeviceInIncomerSC, t.Ief, db.DeviceSettingsIncomer) * 1000
                                End If
                            ElseIf db._useCPD Then
                                t._useCPD = True
                                t._PDSCId = db.DeviceInSC.Id
                                t.Inn = db.DeviceInSC.Rating
                                t.protection_KA = db.DeviceInSC.Icu415
                                t.VELROTECZs = db.VELROTECZe
                                t._CPDPoles = db._CPDPoles
                                If db._useCPD AndAlso db.DeviceInSC.IDn_RCD(db.DeviceSettings) > 0 Then
                                    t.AHKmA = db.DeviceInSC.IDn_RCD(db.DeviceSettings)
                                    t.VELROTECTime = getRCDTime(db.DeviceInSC, t.Ief, db.DeviceSettings) * 1000
                                End If
                            ElseIf ActiveSupply.UseEACProtection AndAlso ActiveSupply.EACProtectionDeviceIn IsNot Nothing Then
                                t._useCPD = True
                                t._PDSCId = ActiveSupply.EACProtectionDeviceIn.Id
                                t.Inn = ActiveSupply.EACProtectionDeviceIn.Rating
                                t.protection_KA = ActiveSupply.EACProtectionDeviceIn.Icu415
                                t._CPDPoles = ActiveSupply.EACProtectionDevicePoles
                                t.VELROTECZs = db.VELROTECZe
                            End If

                        End If
                        ' A main whose CPD has no residual-current part and that has no RCD
                        ' inherits one. The incomer earth RCD is preferred over the board's own
                        ' RCD. EACFormsExcNotUseRCD can leave _use_rcd off even though the RCD
                        ' values are still copied.
                        If t.use_rcd = False Then
                            If t._useCPD AndAlso t.DeviceInSC.IDn_RCD(t.DeviceSettings) > 0 Then
                                'ok
                            Else
                                If t.SPD Then
                                    Continue For
                                End If
                                If db.useIncomerEarth Then
                                    t._use_rcd = Not GlobalData.EACFormsExcNotUseRCD
                                    t._RCDId = db._RCDIncomerId
                                    t.AHKmA = db.IncomerIDn_RCD
                                    t._IDn_RCD = db.IncomerIDn_RCD
                                    t._Inn_RCD = db._IncomerInn_RCD
                                    t._rcd_classification_type = db._incomer_rcd_classification_type
                                    If db.DeviceInIncomerRCD.RCD_Adjustable Then
                                        t.VELROTECTime = db.IncomerRCDAdjustableSec * 1000
                                    Else
                                        t.VELROTECTime = getRCDTime(db.DeviceInIncomerRCD, t.Ief, Nothing) * 1000
                                    End If
                                Else
                                    If db.use_rcd Then
                                        t._use_rcd = Not GlobalData.EACFormsExcNotUseRCD
                                        t._RCDId = db._RCDId
                                        t.AHKmA = db.IDn_RCD
                                        t._IDn_RCD = db.IDn_RCD
                                        t._Inn_RCD = db._Inn_RCD
                                        t._rcd_classification_type = db._rcd_classification_type
                                        If db.DeviceInRCD.RCD_Adjustable Then
                                            t.VELROTECTime = db.RCDAdjustableSec * 1000
                                        Else
                                            t.VELROTECTime = getRCDTime(db.DeviceInRCD, t.Ief, Nothing) * 1000
                                        End If
                                    End If
                                End If


                            End If


                        End If
                    Next

                    ' Fills in the first board's own missing protection. It uses the incomer
                    ' device or the supply EAC device, and falls back to the single outgoing board
                    ' ele_out. In that fallback the board is first taken off the first page.
                    ' ele_out's CPD is tried first, then its RCD, then its incomer device.
                    If db._useCPD = False Then
                        If db._useIncomerSC Then
                            db._useCPD = True
                            db._PDSCId = db.DeviceInIncomerSC.Id
                            db.Inn = db.DeviceInIncomerSC.Rating
                            db.protection_KA = db.DeviceInIncomerSC.Icu415
                            db.VELROTECZs = db.VELROTECZe
                            If db.useIncomerSC AndAlso db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer) > 0 Then
                                db.AHKmA = db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer)
                                db.VELROTECTime = getRCDTime(db.DeviceInIncomerSC, db.Ief, db.DeviceSettingsIncomer) * 1000
                            End If
                        ElseIf ActiveSupply.UseEACProtection AndAlso ActiveSupply.EACProtectionDeviceIn IsNot Nothing Then
                            db._useCPD = True
                            db._PDSCId = ActiveSupply.EACProtectionDeviceIn.Id
                            db.Inn = ActiveSupply.EACProtectionDeviceIn.Rating
                            db.protection_KA = ActiveSupply.EACProtectionDeviceIn.Icu415
                            db._CPDPoles = ActiveSupply.EACProtectionDevicePoles
                            db.VELROTECZs = db.VELROTECZe
                        Else
                            If ActiveAHKFORMS_17.MainsInFirstPage.Contains(db) Then ActiveAHKFORMS_17.MainsInFirstPage.Remove(db)

                            If ele_out IsNot Nothing Then
                                If ele_out._useCPD Then
                                    db._useCPD = True
                                    db._PDSCId = ele_out.DeviceInSC.Id
                                    db.Inn = ele_out.DeviceInSC.Rating
                                    db.protection_KA = ele_out.DeviceInSC.Icu415
                                    db.VELROTECZs = ele_out.VELROTECZe
                                    If ele_out.DeviceInSC.IDn_RCD(ele_out.DeviceSettings) > 0 Then
                                        db.AHKmA = ele_out.DeviceInSC.IDn_RCD(ele_out.DeviceSettings)
                                        db.VELROTECTime = getRCDTime(ele_out.DeviceInSC, ele_out.Ief, ele_out.DeviceSettings) * 1000
                                    Else
                                        If ele_out._use_rcd Then
                                            db._use_rcd = True
                                            db._use_rcd = True
                                            db._RCDId = ele_out._RCDId
                                            db.AHKmA = ele_out.IDn_RCD
                                            db._IDn_RCD = ele_out.IDn_RCD
                                            db._Inn_RCD = ele_out._Inn_RCD
                                            db._rcd_classification_type = ele_out._rcd_classification_type
                                            If ele_out.DeviceInRCD.RCD_Adjustable Then
                                                db.VELROTECTime = ele_out.RCDAdjustableSec * 1000
                                            Else
                                                db.VELROTECTime = getRCDTime(ele_out.DeviceInRCD, ele_out.Ief, Nothing) * 1000
                                            End If
                                        End If
                                    End If
                                Else
                                    If ele_out._useIncomerSC Then
                                        db._useCPD = True
                                        db._PDSCId = ele_out.DeviceInIncomerSC.Id
                                        db.Inn = ele_out.DeviceInIncomerSC.Rating
                                        db.protection_KA = ele_out.DeviceInIncomerSC.Icu415
                                        db.VELROTECZs = ele_out.VELROTECZe
                                        If ele_out.useIncomerSC AndAlso ele_out.DeviceInIncomerSC.IDn_RCD(ele_out.DeviceSettingsIncomer) > 0 Then
                                            db.AHKmA = ele_out.DeviceInIncomerSC.IDn_RCD(ele_out.DeviceSettingsIncomer)
                                            db.VELROTECTime = getRCDTime(ele_out.DeviceInIncomerSC, ele_out.Ief, ele_out.DeviceSettingsIncomer) * 1000
                                        End If
                                    End If

                                End If
                            End If
                            ' Warns when none of the fallbacks supplied a protective device for
                            ' the first board.
                            If db._useCPD = False Then
                                MessageBox.Show("Δεν υπάρχουν πληροφορίες για κεντρικό μέσο προστασίας", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If

                        End If
                    End If
                    ' A board protected through its incomer earth RCD but without its own RCD gets
                    ' the incomer RCD values copied into its RCD fields. The report can then read
                    ' them from one place.
                    If db.useIncomerEarth Then
                        If db._use_rcd Then
                            'ok
                        Else
                            db._use_rcd = True
                            db._RCDId = db._RCDIncomerId
                            db._IDn_RCD = db.IncomerIDn_RCD
                            db._Inn_RCD = db._IncomerInn_RCD
                            db.AHKmA = db.IncomerIDn_RCD
                            db._rcd_classification_type = db._incomer_rcd_classification_type
                            If db.DeviceInIncomerRCD.RCD_Adjustable Then
                                db.VELROTECTime = db.IncomerRCDAdjustableSec * 1000
                            Else
                                db.VELROTECTime = getRCDTime(db.DeviceInIncomerRCD, db.Ief, Nothing) * 1000
                            End If
                        End If
                    End If

                    ' With exactly one qualifying outgoing board, the first board is dropped from
                    ' the copied tree. ele_out is detached from it and becomes the root node, and
                    ' IsRCD remembers it for the row ordering below. Otherwise the meter tail and
                    ' earthing conductor cables supply S and R, with R rounded to two decimals.
                    If ele_out IsNot Nothing AndAlso CanRemoveFirstdb Then
                        ActiveAHKFORMS_17.MainsInFirstPage.Remove(db)
                        drawing_supply.Nodes.Remove(db)
                        db.Nodes.Remove(ele_out)
                        drawing_supply.Nodes.Add(ele_out)
                        IsRCD = ele_out
                    Else
                        If ActiveSupply.usemeterTails2 Then
                            db.s1 = ActiveSupply.CableSelectionMeterTail.S
                            db.R1 = myRound(ActiveSupply.CableSelectionMeterTail.R, 2)
                            db.R1_1ph = myRound(ActiveSupply.CableSelectionMeterTail.R, 2)
                        End If
                        If ActiveSupply.useEarthingConductor Then
                            db.total_s2 = ActiveSupply.CableSelectionEartingConductor.S
                            db.R2 = myRound(ActiveSupply.CableSelectionEartingConductor.R, 2)
                            db.AHKR2 = myRound(ActiveSupply.CableSelectionEartingConductor.R, 2)
                        End If

                    End If
                Else
                    ' A visible first board is itself listed on the first page, and none of the
                    ' protection inheritance above runs.
                    ActiveAHKFORMS_17.MainsInFirstPage.Add(db)
                End If

                Dim double_msg As New List(Of String)
                Dim PvDBToRemove As New List(Of db)
                ' ModifyDBsForVELROTECTables fills Allrows and collects PV boards. Those boards are
                ' then taken out of the rows.
                If drawing_supply.MainDb IsNot Nothing Then ModifyDBsForVELROTECTables(drawing_supply.Nodes(0), Allrows, True, True, double_msg, PvDBToRemove)

                ' The Contains check lets boards that never reached Allrows be skipped quietly.
                For Each pv As db In PvDBToRemove
                    If Allrows.Contains(pv) Then
                        Allrows.Remove(pv)
                    End If
                Next

                ' When the promoted board has children and heads the list, it is inserted again.
                ' Rows 0 and 1 then hold the same object, which the check further down relies on.
                If Allrows.Count >= 1 AndAlso IsRCD IsNot Nothing AndAlso IsRCD.Nodes.Count > 0 Then
                    If Allrows.Item(0) Is IsRCD Then
                        Allrows.Insert(0, IsRCD)
                    End If
                End If


            End If
            ' Lowered before the empty-list check, so the early exit does not leave global copy
            ' calculations enabled.
            GlobalData.AllowCalcsGlobalCopy = False
            If Allrows.Count = 0 Then
                MessageBox.Show("Δεν βρέθηκαν κυκλώματα!", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Me.Cursor = Cursors.Default
                ActiveAHKFORMS_17.Dispose()
                Exit Sub
            End If
            ' A visible first board must appear twice at the head of the list. Example: Allrows =
            ' {A, B} becomes {A, A, B}. If rows 0 and 1 are already the same object, as after the
            ' IsRCD insertion, no third copy is added.
            If Allrows(0).HideConductor = False Then
                Dim db_part As Boolean = True
                If Allrows.Count > 1 Then
                    If Allrows.Item(0) Is Allrows.Item(1) Then db_part = False
                End If
                If db_part Then
                    Allrows.Insert(0, Allrows(0))
                End If
            End If

            ActiveAHKFORMS_17.DBs = Allrows
            ActiveAHKFORMS_17.Supply = drawing_supply
            ActiveAHKFORMS_17.OriginalSupply = ActiveSupply

            Me.Cursor = Cursors.Default
            ' The form is stored in the field of the same name while it is shown. If the parent is
            ' disabled, the dialog is never opened and this code does not dispose it.
            Me.ActiveAHKFORMS_17 = ActiveAHKFORMS_17
            Me.ActiveAHKFORMS_17.Enabled = Me.Parent.Enabled
            If Me.ActiveAHKFORMS_17.Enabled Then
                ' The project is saved only when the form closes with OK.
                If ActiveAHKFORMS_17.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Me.is_save()
                End If
                ActiveAHKFORMS_17.Dispose()
            End If
        End If


    End Sub
#End Region

#Region "Warning Elements"

    ''' <summary>
    ''' Sets one colour on a board and, recursively, on every node below it. A node whose Name
    ''' starts with "RCD" is skipped, and if it is a board its subtree is skipped too. The return
    ''' value is always 0.
    ''' </summary>
    Private Function fixColor(ByVal color As System.Drawing.Color, ByVal db As db)
        db.ForeColor = color
        For Each tv As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If tv.Name.StartsWith("RCD") Then Continue For
            If tv.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                fixColor(color, CType(tv, ElectricalOMCommon.db))
            Else
                tv.ForeColor = color
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Expects w to hold "warnings", "supply", "index" and "item". The "warnings" table holds the
    ''' parallel lists "element", "type", "elementDescription" and "commendation", all read at the
    ''' same position i. The result is Nothing when there are no warnings. Otherwise it holds the
    ''' matching elements, their commendations, the grid rows and the supply, in the same order.
    ''' </summary>
    Private Function CreateWarnings(w As Hashtable) As Hashtable
        If w("warnings") Is Nothing OrElse w("warnings").keys.count = 0 Then Return Nothing
        Dim warningSupply As supply = w("supply")
        Dim Datagrid_warning_table = New List(Of Object())
        Dim elements = New List(Of ElectricalOMCommon.Tree.TreeNode)
        Dim messageCommendations = New List(Of String)
        Dim warnings As Hashtable = w("warnings")
        Dim elementList As IList = warnings("element")
        Dim typeList As IList = warnings("type")
        Dim messageList As IList = warnings("elementDescription")
        Dim commendationList As IList = warnings("commendation")
        Dim index = w("index")
        Dim itemIndex = w("item")
        For i As Int32 = 0 To elementList.Count - 1
            ' Index 0 takes every warning. Any other index keeps only entries whose type equals
            ' item. Example: index 2 with item "X" selects only the type "X" rows.
            If index = 0 OrElse typeList(i) = itemIndex Then
                Dim ele = CType(elementList(i), ElectricalOMCommon.Tree.TreeNode)
                Dim DoColor As Boolean = True
                ' Supply nodes are always coloured. Any other node is cast to element and coloured
                ' only when IsActiveSaved is True.
                If Not ele.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
                    If Not DirectCast(ele, ElectricalOMCommon.element).IsActiveSaved Then
                        DoColor = False
                    End If
                End If
                If DoColor Then
                    ' Colour precedence is critical, then important, then simple, and red when
                    ' none of the three flags is set.
                    ele.ForeColor = If(ele.HasCriticalWarning, CriticalWarningColour, If(ele.HasImportantWarning, ImportWarningColour, If(ele.HasSimpleWarning, SimpleWarningColour, System.Drawing.Color.Red)))
                End If
                Dim AddToGrid As Boolean = True
                ' When the "only selected element" button is checked, a warning reaches the grid
                ' only for the node held in SelectedNodeForWarning. Its colour is still applied
                ' above.
                If CType(Me.ToolStripButtonOnlySelectedElementWarning, System.Windows.Forms.ToolStripButton).Checked Then
                    If SelectedNodeForWarning IsNot ele Then AddToGrid = False

                End If
                If AddToGrid Then
                    Dim elementDescription = CType(messageList(i), String)
                    Dim commendation = CType(commendationList(i), String)
                    elements.Add(ele)
                    ' Each grid row has five cells: an image for the node's image index, the
                    ' description, the warning type, the commendation, and the node itself for
                    ' later lookup.
                    Dim listitem() = New Object(4) {}
                    If ele.ImageIndex >= 0 Then
                        listitem(0) = _warning_row_image(ele.ImageIndex)
                    Else
                        listitem(0) = Nothing
                    End If
                    If ele.Parent IsNot Nothing Then

                        ' A description is prefixed with its parent's name, using
                        ' DescriptionForUkForms when the parent is a board and Text otherwise.
                        If TypeOf ele.Parent Is db Then
                            listitem(1) = CType(ele.Parent, db).DescriptionForUkForms() & " -> " & elementDescription
                        Else
                            listitem(1) = ele.Parent.Text & " -> " & elementDescription
                        End If

                    Else
                        listitem(1) = elementDescription
                    End If

                    listitem(2) = typeList(i)
                    listitem(3) = commendation
                    listitem(4) = ele
                    Datagrid_warning_table.Add(listitem)

                    messageCommendations.Add(commendation)
                End If

            End If
        Next
        ' elements, commendations and grid rows are filled in step, so the same position in each
        ' refers to the same warning.
        Dim h As Hashtable = New Hashtable
        h.Add("elements", elements)
        h.Add("commendations", messageCommendations)
        h.Add("datagrid", Datagrid_warning_table)
        h.Add("supply", warningSupply)
        Return h
    End Function

#End Region

End Class
