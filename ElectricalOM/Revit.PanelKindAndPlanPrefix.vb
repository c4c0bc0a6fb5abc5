' Turns XML panel data from the imported model into settings on a `db` panel object and matches
' XML entries to existing panels. `SetPanelSpces` rebuilds the panel's imported space-load rows.
' `SetPanelKind` maps a kind code to panel type flags, then may infer switchboard status from the
' phase labels of three-pole circuits. `getRVTPlanPrefix` picks an identifying string from an
' element. `CheckGetDBWithSameRVTPlanPrefix` uses that string to find an existing panel through a
' lazily built, case-insensitive cache. Behaviour depends on the `rvt_main.ProjectData` settings,
' and the `PlanPrefixDB_Dic` cache is shared between calls.
Imports ElectricalOMCommon

Partial Module Revit

    ''' <summary>
    ''' Replaces every imported (IsRevt) space row of db with fresh rows read from indexed
    ''' attributes of xx, so repeated imports don't pile up duplicate rows. Rows that were not
    ''' imported are kept.
    ''' </summary>
    Public Sub SetPanelSpces(xx As Xml.Linq.XElement, db As db)
        ' Rows to drop are gathered first and removed in a second loop, so SpaceRows isn't changed
        ' while it is being enumerated.
        Dim list As New List(Of SpaceRow)
        For Each x In db.SpaceRows
            If x.IsRevt Then
                list.Add(x)
            End If
        Next
        For Each x In list
            db.SpaceRows.Remove(x)
        Next

        ' Without a TotalAssignedSpaces attribute the method only removes the old imported rows.
        If Not xx.Attribute("TotalAssignedSpaces") Is Nothing Then
            ' Reads indices 0 to N-1. For N = 3 it reads SpaceF_0 through SpaceF_2 and so on. Each
            ' index expects SpaceF, SpaceA, SpaceN and SpaceID attributes to be present.
            For s = 0 To CInt(xx.Attribute("TotalAssignedSpaces").Value) - 1
                Dim sr As New SpaceRow(db, Nothing) With {.IsRevt = True}
                db.SpaceRows.Add(sr)
                sr.Level = xx.Attribute("SpaceF_" & s).Value
                sr.AreaOrUnits = CDbl(xx.Attribute("SpaceA_" & s).Value)
                sr.Name = xx.Attribute("SpaceN_" & s).Value

                ' When this setting is on, the space type is appended to the name, e.g. "Room 1"
                ' plus type "Office" gives "Room 1 Office".
                If rvt_main.ProjectData.Revit_LoadDensityTypeToSpaceName Then
                    If Not xx.Attribute("SpaceT_" & s) Is Nothing Then
                        sr.Name += " " & xx.Attribute("SpaceT_" & s).Value
                    End If
                End If

                sr.RevitId = xx.Attribute("SpaceID_" & s).Value
                ' In combined mode one row carries power plus lighting density, e.g. SpaceP 10 and
                ' SpaceL 5 give 15 with type "Office Lights and Power". Otherwise this row gets
                ' power only and a second row gets lighting.
                If rvt_main.ProjectData.Revit_LoadDensitiesAsOne Then

                    If rvt_main.ProjectData.Revit_IncludeLoadDensities Then
                        If Not xx.Attribute("SpaceT_" & s) Is Nothing Then
                            sr.Type = xx.Attribute("SpaceT_" & s).Value & " Lights and Power"
                            sr.Density = CDbl(xx.Attribute("SpaceP_" & s).Value) + CDbl(xx.Attribute("SpaceL_" & s).Value)
                        Else
                            ' Without a type attribute the row gets a generic type and Density
                            ' isn't assigned here, so it keeps the value the new SpaceRow already
                            ' holds.
                            sr.Type = "Lights and Power"
                        End If
                    Else
                        ' When load densities are excluded, the row is still created but with zero
                        ' density.
                        sr.Type = "Undefined Lights and Power"
                        sr.Density = 0
                    End If
                Else
                    If rvt_main.ProjectData.Revit_IncludeLoadDensities Then
                        If Not xx.Attribute("SpaceT_" & s) Is Nothing Then
                            sr.Type = xx.Attribute("SpaceT_" & s).Value & " Power"
                            sr.Density = CDbl(xx.Attribute("SpaceP_" & s).Value)
                        Else
                            sr.Type = "Power"
                        End If
                    Else
                        sr.Type = "Undefined Power"
                        sr.Density = 0
                    End If
                End If
                ' Every imported row uses watts per square metre, with diversity and power factor
                ' of 1.
                sr.DensityMethod = SpaceRow.EnumDensityMethod.WattPerM2
                sr.Diversity = 1
                sr.pf = 1
                ' The empty branch means combined mode creates nothing more. In split mode a
                ' second row with the same level, area, name and id holds the lighting density.
                If rvt_main.ProjectData.Revit_LoadDensitiesAsOne Then
                Else
                    Dim sr2 As New SpaceRow(db, Nothing) With {.IsRevt = True}
                    db.SpaceRows.Add(sr2)
                    sr2.Level = xx.Attribute("SpaceF_" & s).Value
                    sr2.AreaOrUnits = CDbl(xx.Attribute("SpaceA_" & s).Value)
                    sr2.Name = xx.Attribute("SpaceN_" & s).Value
                    If rvt_main.ProjectData.Revit_LoadDensityTypeToSpaceName Then
                        If Not xx.Attribute("SpaceT_" & s) Is Nothing Then
                            sr2.Name += " " & xx.Attribute("SpaceT_" & s).Value
                        End If
                    End If
                    sr2.RevitId = xx.Attribute("SpaceID_" & s).Value
                    If rvt_main.ProjectData.Revit_IncludeLoadDensities Then
                        If Not xx.Attribute("SpaceT_" & s) Is Nothing Then
                            sr2.Type = xx.Attribute("SpaceT_" & s).Value & " Lights"
                            sr2.Density = CDbl(xx.Attribute("SpaceL_" & s).Value)
                        Else
                            sr2.Type = "Lights"
                        End If
                    Else
                        sr2.Type = "Undefined Lights"
                        sr2.Density = 0
                    End If

                    sr2.DensityMethod = SpaceRow.EnumDensityMethod.WattPerM2
                    sr2.Diversity = 1
                    sr2.pf = 1
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Sets the panel's kind code and switchboard-related flags from the EOM_Kind attribute. Panels
    ''' not yet marked as switchboard or busway are then checked for a rotated phase order on
    ''' three-pole circuits.
    ''' </summary>
    Public Sub SetPanelKind(x As Xml.Linq.XElement, db As db)
        If Not x.Attribute("EOM_Kind") Is Nothing Then
            Dim eomkind = x.Attribute("EOM_Kind").Value
            ' Only values prefixed "0:" are mapped. Split takes the segment after the first colon,
            ' so "0:3" and "0:3:x" both give "3".
            If eomkind.StartsWith("0:") Then
                ' These two flags are cleared first so a panel whose kind changed doesn't keep DC
                ' or street-light settings. Only codes 5, 8 and 9 set them again.
                db._TransformerDC = False 'Reset to False
                db.StreetLight = False
                Dim RVTEM_KIND As String = eomkind.Split(":")(1)
                If RVTEM_KIND = "0" Then 'normal

                    db._kind = "0"
                    ' Only the exact values "1" and "0" change the flag. A missing or other value
                    ' leaves the current setting.
                    If Not x.Attribute("EOM_SWB") Is Nothing AndAlso x.Attribute("EOM_SWB").Value = "1" Then
                        db._isSwitchBoard = True
                    ElseIf Not x.Attribute("EOM_SWB") Is Nothing AndAlso x.Attribute("EOM_SWB").Value = "0" Then
                        db._isSwitchBoard = False
                    End If
                    ' A non-empty EOM_ATS is checked after EOM_SWB, so it forces switchboard
                    ' status even when EOM_SWB is "0".
                    If Not x.Attribute("EOM_ATS") Is Nothing Then

                        If x.Attribute("EOM_ATS").Value.Length > 0 Then
                            db._isSwitchBoard = True
                        End If
                    End If
                ElseIf RVTEM_KIND = "1" Then 'is MCC
                    db._kind = "104"
                    db._isSwitchBoard = True
                ElseIf RVTEM_KIND = "2" Then 'is ASHP
                    db._kind = "101"
                    db._use_isolating_switch = False
                    db._isSwitchBoard = True
                ElseIf RVTEM_KIND = "3" Then 'is TRF
                    db._kind = "102"
                    db._isSwitchBoard = True
                    ' A stored phase voltage of exactly 12 is left alone. Any other value is
                    ' replaced from the first grandchild of x that has a volts attribute.
                    If db._TransformerVoltsPhase <> 12 Then
                        Dim DONE As Boolean = False
                        For Each s In x.Elements
                            For Each ss In s.Elements
                                If Not ss.Attribute("volts") Is Nothing Then
                                    Dim vv = CDbl(ss.Attribute("volts").Value)
                                    ' When both the panel and that circuit are three-phase, the
                                    ' volts are treated as line-to-line and converted to phase
                                    ' voltage, e.g. 400 / √3 rounds to 230.94.
                                    If rvt_Is3Ph(x) AndAlso rvt_Is3Ph(ss) Then
                                        vv /= Math.Sqrt(3)
                                    End If
                                    db._TransformerVoltsPhase = Math.Round(vv, 2)
                                    DONE = True
                                    ' Exit For leaves only the inner loop. The DONE flag then
                                    ' stops the outer loop, so only the first volts value found is
                                    ' used.
                                    Exit For
                                End If
                            Next
                            If DONE Then
                                Exit For
                            End If
                        Next
                    End If
                ElseIf RVTEM_KIND = "4" Then 'is Lighting Panel
                    db._kind = "100"
                    db._isSwitchBoard = True
                ElseIf RVTEM_KIND = "5" Then 'is Street Lighting Panel
                    db._kind = "100"
                    db._isSwitchBoard = True
                    db.StreetLight = True
                ElseIf RVTEM_KIND = "6" Then 'is Busway
                    db._kind = "0"
                    db.BusBarTrunkingSystem = True
                    db._isSwitchBoard = True
                ElseIf RVTEM_KIND = "7" Then 'is Distribution Board

                    ' Code 7 leaves _kind as it was and only marks the panel as a switchboard.
                    If Not db Is Nothing Then
                        db._isSwitchBoard = True
                    End If

                ElseIf RVTEM_KIND = "8" Then 'is Rectifier

                    db._kind = "102"
                    db._isSwitchBoard = True
                    db.RectifierType = db.elemenTyperectifierType.ACtoDC
                    db._TransformerDC = True
                ElseIf RVTEM_KIND = "9" Then 'is Rectifier
                    db._kind = "102"
                    db._isSwitchBoard = True
                    db.RectifierType = db.elemenTyperectifierType.ACtoDC
                    db._TransformerDC = True
                    If db._TransformerVoltsPhase <> 12 Then
                        Dim DONE2 As Boolean = False
                        For Each s In x.Elements
                            For Each ss In s.Elements
                                If Not ss.Attribute("volts") Is Nothing Then
                                    Dim vv = CDbl(ss.Attribute("volts").Value)
                                    If rvt_Is3Ph(x) AndAlso rvt_Is3Ph(ss) Then
                                        vv /= Math.Sqrt(3)
                                    End If
                                    db._TransformerVoltsPhase = Math.Round(vv, 2)
                                    DONE2 = True
                                    Exit For
                                End If
                            Next
                            If DONE2 Then
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
            If Not db Is Nothing Then
                ' Runs for any kind result, including when EOM_Kind has no "0:" prefix. The
                ' phase-label check only applies to panels not yet flagged as switchboard, busway
                ' section or busway system.
                If Not db._isSwitchBoard AndAlso Not db.BusBarTrunkingSection AndAlso Not db.BusBarTrunkingSystem Then
                    For Each Xele In x.Elements
                        For Each subcct In Xele.Elements
                            ' Only circuits with a ph_label and exactly 3 poles are looked at.
                            If Not subcct.Attribute("ph_label") Is Nothing AndAlso Not subcct.Attribute("poles") Is Nothing AndAlso CDbl(subcct.Attribute("poles").Value) = 3 Then 'The three phase breaker Found
                                Dim Ph_label = subcct.Attribute("ph_label").Value
                                ' A label that names all three phases but doesn't start with the
                                ' first one marks a rotated phase order. For example, "L2L3L1"
                                ' makes the panel a switchboard of kind "0", while "L1L2L3" moves
                                ' on to the next circuit. The branches are tested in order, so the
                                ' first matching naming scheme decides.
                                If Ph_label.Contains("L1") AndAlso Ph_label.Contains("L2") AndAlso Ph_label.Contains("L3") Then 'Normal, L1 L2 L3
                                    If Ph_label.StartsWith("L1") Then
                                        Continue For
                                    Else
                                        db._isSwitchBoard = True
                                        db._kind = "0"
                                        ' Exit For ends only the loop over this element's
                                        ' circuits. The outer loop carries on with the next child
                                        ' element.
                                        Exit For
                                    End If
                                ElseIf Ph_label.Contains("1L") AndAlso Ph_label.Contains("2L") AndAlso Ph_label.Contains("3L") Then 'Just lower number before letter
                                    If Ph_label.StartsWith("1L") Then
                                        Continue For
                                    Else
                                        db._isSwitchBoard = True
                                        db._kind = "0"
                                        Exit For
                                    End If
                                ElseIf Ph_label.Contains("R") AndAlso Ph_label.Contains("Y") AndAlso Ph_label.Contains("B") Then
                                    If Ph_label.StartsWith("R") Then
                                        Continue For
                                    Else
                                        db._isSwitchBoard = True
                                        db._kind = "0"
                                        Exit For
                                    End If
                                ElseIf Ph_label.Contains("R") AndAlso Ph_label.Contains("W") AndAlso Ph_label.Contains("B") Then
                                    If Ph_label.StartsWith("R") Then
                                        Continue For
                                    Else
                                        db._isSwitchBoard = True
                                        db._kind = "0"
                                        Exit For
                                    End If
                                ElseIf Ph_label.Contains("A") AndAlso Ph_label.Contains("B") AndAlso Ph_label.Contains("C") Then
                                    ' A label starting with "A" takes the empty branch and has the
                                    ' same effect as the Continue For used above. For example,
                                    ' "BCA" is flagged, but "ABC" is not.
                                    If Ph_label.StartsWith("A") Then
                                    Else
                                        db._isSwitchBoard = True
                                        db._kind = "0"
                                        Exit For
                                    End If
                                End If

                            End If
                        Next
                    Next

                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Chooses the text used to match an XML entry to a panel by its plan prefix. The choice
    ''' depends on whether this is the first call and whether a panel element is supplied.
    ''' </summary>
    Public Function getRVTPlanPrefix(x As Xml.Linq.XElement, first As Boolean, panel_x As Xml.Linq.XElement) As String
        Dim PlanPrefix As String = ""
        ' On the first call an element with children is identified by its id. A leaf uses
        ' load_name if present, else id; txt is not considered here.
        If first Then
            If x.HasElements Then
                PlanPrefix = x.Attribute("id").Value

            Else
                If x.Attribute("load_name") IsNot Nothing Then
                    PlanPrefix = x.Attribute("load_name").Value
                Else
                    PlanPrefix = x.Attribute("id").Value
                End If
            End If

        Else
            ' A supplied panel element takes precedence, and its id is used.
            If Not panel_x Is Nothing Then

                PlanPrefix = panel_x.Attribute("id").Value
            Else
                ' The first child node is read as an element, and its txt attribute is preferred
                ' over its id.
                If Not x.FirstNode Is Nothing Then
                    If CType(x.FirstNode, Xml.Linq.XElement).Attribute("txt") Is Nothing Then

                        PlanPrefix = CType(x.FirstNode, Xml.Linq.XElement).Attribute("id").Value
                    Else
                        PlanPrefix = CType(x.FirstNode, Xml.Linq.XElement).Attribute("txt").Value

                    End If
                Else
                    If x.HasElements Then
                        PlanPrefix = x.Attribute("id").Value
                    Else

                        ' For a leaf element the order of preference is load_name, then txt, then
                        ' id.
                        If x.Attribute("load_name") IsNot Nothing Then
                            PlanPrefix = x.Attribute("load_name").Value
                        ElseIf x.Attribute("txt") IsNot Nothing Then
                            PlanPrefix = x.Attribute("txt").Value
                        Else
                            PlanPrefix = x.Attribute("id").Value
                        End If


                    End If
                End If
            End If
        End If
        ' Turns an escaped ampersand back into one, e.g. "A&amp;B" becomes "A&B", so it can
        ' match the prefix stored on the panel.
        Return PlanPrefix.Replace("&amp;", "&")
    End Function
    ''' <summary>
    ''' When the common-plan-prefix sync setting is on, looks up an existing panel whose plan prefix
    ''' matches the element's prefix, ignoring case. On a match it returns True and sets DB.
    ''' Otherwise it returns False and DB is left unchanged.
    ''' </summary>
    Public Function CheckGetDBWithSameRVTPlanPrefix(x As Xml.Linq.XElement, first As Boolean, panel_x As Xml.Linq.XElement, ByRef DB As db) As Boolean
        If rvt_main.ProjectData.Revit_SyncUsingCommonPlanPrefix Then
            ' The cache is built only while PlanPrefixDB_Dic is Nothing, so panels added to
            ' MultiThreadDbs later aren't seen until it is reset. Keys are lower-cased, null or
            ' empty prefixes are skipped, and the first panel with a given prefix wins over later
            ' duplicates.
            If PlanPrefixDB_Dic Is Nothing Then
                PlanPrefixDB_Dic = New Dictionary(Of String, db)
                For Each panelDb In rvt_main.MultiThreadDbs
                    If Not panelDb._PlanPrefix Is Nothing AndAlso panelDb._PlanPrefix.Length > 0 AndAlso Not PlanPrefixDB_Dic.ContainsKey(panelDb._PlanPrefix.ToLower) Then
                        PlanPrefixDB_Dic.Add(panelDb._PlanPrefix.ToLower, panelDb)
                    End If
                Next

            End If
            Dim PlanPrefix = getRVTPlanPrefix(x, first, panel_x)
            ' The lookup key is lower-cased like the cache keys. An empty prefix never matches.
            If Not PlanPrefix Is Nothing AndAlso PlanPrefix.Length > 0 AndAlso PlanPrefixDB_Dic.ContainsKey(PlanPrefix.ToLower) Then
                DB = PlanPrefixDB_Dic.Item(PlanPrefix.ToLower)
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the phase after the given one in the cycle L1, L2, L3, L1. "L1L2L3" restarts at L1.
    ''' </summary>
    Public Function getNextPhase(Ph As String) As String
        Dim L1 As String = "L1"
        Dim L2 As String = "L2"
        Dim L3 As String = "L3"
        If Ph = L1 Then
            Return L2
        ElseIf Ph = L2 Then
            Return L3
        ElseIf Ph = L3 Then
            Return L1
        ElseIf Ph = L1 + L2 + L3 Then
            Return L1
        Else
            ' A combined label is judged by its last phase: "L3L1" gives L2, "L1L2" gives L3, and
            ' "L2L3" or any unrecognised text gives L1.
            If Ph.EndsWith(L1) Then
                Return L2
            ElseIf Ph.EndsWith(L2) Then
                Return L3
            Else
                Return L1
            End If
        End If

    End Function

End Module
