' Reads attributes from an exported XML element and copies them onto circuit `element` and board
' `db` objects: phase type and colour, cable length with rescaled R1/R2, equipment tag, room names
' and areas, board ratings, protective device and installation method. The functions share
' module-level state. `rvt_setSpaces` fills the `rvt_areas` dictionary and each element's
' `tmp_Revit_Areas`, which `rvt_setDBAreaDetails` later sums per board, so the spaces of a board's
' children must be set before its area details. `Revit_MapWire` and `Revit_MapCableMethodCodes`
' are built lazily, once, on first call of their setters.
Imports ElectricalOMCommon
Imports JalnoRix
Imports GARVAVIKConnectionCore
Imports DevExpress.Office.Utils
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraReports.UI
Imports System.Security.Authentication
Imports System.Security.Cryptography
Imports MiviTro.Serialize
Imports DevExpress.Pdf
Imports DevExpress.DataAccess
Imports System.Windows.Forms
Partial Public Module Revit

    ''' <summary>
    ''' Returns a display colour without changing anything. A missing `poles` counts as multi-pole,
    ''' so an id containing a comma or a `3-#`/`4-#` wire size gives White. Otherwise, when
    ''' `apparent_current` exists and `poles` is not "3", the one nonzero phase picks the colour.
    ''' For example, `poles` "2" with currents a=5, b=0, c=0 gives Sienna.
    ''' </summary>
    Public ReadOnly Property rvt_setColor(ByVal xe As XElement) As Color
        Get
            Dim poles = ""
            If xe.Attribute("poles") IsNot Nothing Then poles = xe.Attribute("poles").Value
            If poles <> "1" Then
                If xe.Attribute("id") IsNot Nothing Then
                    If xe.Attribute("id").Value.Contains(",") Then
                        Return Color.White
                    End If
                End If
            End If
            If poles <> "1" Then
                If xe.Attribute("wire_size") IsNot Nothing Then
                    If xe.Attribute("wire_size").Value.Contains("3-#") OrElse
                        xe.Attribute("wire_size").Value.Contains("4-#") Then
                        Return Color.White
                    End If
                End If
            End If
            ' Only the presence of `apparent_current` is tested here; the per-phase `_a`/`_b`/`_c`
            ' attributes are read directly inside this branch.
            If xe.Attribute("apparent_current") IsNot Nothing Then
                If poles <> "3" AndAlso xe.Attribute("apparent_current_b").Value = "0" AndAlso xe.Attribute("apparent_current_c").Value = "0" Then
                    Return Color.Sienna
                ElseIf poles <> "3" AndAlso xe.Attribute("apparent_current_a").Value = "0" AndAlso xe.Attribute("apparent_current_c").Value = "0" Then
                    Return Color.Black
                ElseIf poles <> "3" AndAlso xe.Attribute("apparent_current_a").Value = "0" AndAlso xe.Attribute("apparent_current_b").Value = "0" Then
                    Return Color.Gray
                Else
                    If poles = "1" Then
                        Return Color.Sienna
                    End If
                    Return Color.White
                End If
            Else
                If poles = "1" Then
                    Return Color.Sienna
                End If
                Return Color.White
            End If
        End Get
    End Property
    ''' <summary>
    ''' Classifies an element as single-phase (`_type` 1, coloured Sienna, Black or Gray for L1, L2
    ''' or L3) or three-phase (`_type` 3, White). It tests rules in priority order: id, wire size,
    ''' per-phase currents, `ph_x`, `ph_label`, then pole count. It then may upgrade the result from
    ''' the children and finally may shift the phase against the previous sibling in `parent`.
    ''' </summary>
    Public Sub rvt_setType(ByVal xe As XElement, ByVal element As element, Optional parent As Tree.TreeNode = Nothing)
        Dim poles = ""
        If xe.Attribute("poles") IsNot Nothing Then poles = xe.Attribute("poles").Value
        ' Both "1" and "2" poles count as single-phase here; a missing `poles` attribute does not.
        Dim one_poles As Boolean = poles = "1" OrElse poles = "2"
        If Not one_poles Then
            If xe.Attribute("id") IsNot Nothing Then
                If xe.Attribute("id").Value.Contains(",") OrElse xe.Attribute("id").Value.Contains("L1L2L3") Then
                    element._type = 3
                    element.__color = Color.White
                    ' Whenever an element becomes three-phase, `_CPDPoles` is raised to at least 3
                    ' but never lowered.
                    If element._CPDPoles < 3 Then element._CPDPoles = 3
                    ' Jumping to `cont` skips the remaining phase rules, but the child scan and
                    ' the parent adjustment still run.
                    GoTo cont
                End If
            End If
        End If
        If Not one_poles Then
            If xe.Attribute("wire_size") IsNot Nothing Then
                If xe.Attribute("wire_size").Value.Contains("3-#") OrElse
                    xe.Attribute("wire_size").Value.Contains("4-#") Then
                    element._type = 3
                    element.__color = Color.White
                    If element._CPDPoles < 3 Then element._CPDPoles = 3
                    GoTo cont
                End If
            End If
        End If
        ' A phase is chosen from currents only when exactly one of a, b, c is nonzero and the
        ' element is one- or two-pole. Any other mix falls through to `ph_x`.
        If xe.Attribute("apparent_current") IsNot Nothing Then
            If one_poles AndAlso xe.Attribute("apparent_current_b").Value = "0" AndAlso xe.Attribute("apparent_current_c").Value = "0" AndAlso xe.Attribute("apparent_current_a").Value <> "0" Then
                element._type = 1
                element.__color = Color.Sienna
            ElseIf one_poles AndAlso xe.Attribute("apparent_current_a").Value = "0" AndAlso xe.Attribute("apparent_current_c").Value = "0" AndAlso xe.Attribute("apparent_current_b").Value <> "0" Then
                element._type = 1
                element.__color = Color.Black
            ElseIf one_poles AndAlso xe.Attribute("apparent_current_a").Value = "0" AndAlso xe.Attribute("apparent_current_b").Value = "0" AndAlso xe.Attribute("apparent_current_c").Value <> "0" Then
                element._type = 1
                element.__color = Color.Gray
            ElseIf xe.Attribute("ph_x") IsNot Nothing Then
                If xe.Attribute("ph_x").Value = "L1L2L3" Then
                    element._type = 3
                    element.__color = Color.White
                    If element._CPDPoles < 3 Then element._CPDPoles = 3
                Else
                    element._type = 1
                    element.__color = If(xe.Attribute("ph_x").Value = "L1", Color.Sienna, If(xe.Attribute("ph_x").Value = "L2", Color.Black, Color.Gray))
                End If
            Else
                ' Without `ph_x`, a missing or unrecognised `ph_label` defaults to Sienna (L1).
                If one_poles Then
                    element._type = 1
                    If xe.Attribute("ph_label") IsNot Nothing Then
                        Select Case xe.Attribute("ph_label").Value
                            Case "L1"
                                element.__color = Color.Sienna
                            Case "L2"
                                element.__color = Color.Black
                            Case "L3"
                                element.__color = Color.Gray
                            Case Else
                                element.__color = Color.Sienna
                        End Select
                    Else
                        element.__color = Color.Sienna
                    End If
                Else
                    element._type = 3
                    element.__color = Color.White
                    If element._CPDPoles < 3 Then element._CPDPoles = 3
                End If
            End If
        Else
            ' With no current data at all, the pole count alone decides the type.
            If one_poles Then
                element._type = 1
                element.__color = Color.Sienna
            Else
                element._type = 3
                element.__color = Color.White
                If element._CPDPoles < 3 Then element._CPDPoles = 3
            End If
        End If

cont:
        ' A single-phase result is checked against grandchildren two levels below `xe`. Any with
        ' `poles` other than "1" or a comma in its id upgrades the element to three-phase and
        ' returns at once, skipping the parent adjustment below.
        If element._type = 1 Then
            For Each fdb As XElement In xe.Elements
                For Each el As XElement In fdb.Elements
                    If el.Attribute("poles") IsNot Nothing AndAlso el.Attribute("poles").Value <> "1" Then
                        element._type = 3
                        element.__color = Color.White
                        If element._CPDPoles < 3 Then element._CPDPoles = 3
                        Exit Sub
                    End If
                    If el.Attribute("id") IsNot Nothing AndAlso el.Attribute("id").Value.Contains(",") Then
                        element._type = 3
                        element.__color = Color.White
                        If element._CPDPoles < 3 Then element._CPDPoles = 3
                        Exit Sub
                    End If
                    ' This tests `xe`'s own wire size, not the child's, so the result is the same
                    ' for every child. It only runs when `xe` has at least one grandchild.
                    If xe.Attribute("wire_size") IsNot Nothing Then
                        If xe.Attribute("wire_size").Value.Contains("3-#") OrElse
                            xe.Attribute("wire_size").Value.Contains("4-#") Then
                            element._type = 3
                            element.__color = Color.White
                            If element._CPDPoles < 3 Then element._CPDPoles = 3
                            Exit Sub
                        End If
                    End If
                Next
            Next
        End If
        ' The parent adjustment applies only when the parent is a `db` that already has nodes.
        If parent IsNot Nothing Then
            If TypeOf parent Is db Then
                If parent.Nodes.Count > 0 Then
                    Dim db As db = parent
                    ' On a board of type 1, every element simply takes the board's colour.
                    If db.type = 1 Then
                        element.__color = db.Color
                    Else
                        ' On other boards, a Sienna element whose phase-A current is "0" is moved
                        ' one phase past the last node already added. If the last node is Sienna,
                        ' this element becomes Black; if it is Black, this one becomes Gray. Any
                        ' other last node leaves it Sienna.
                        If element._type = 1 AndAlso element.__color = Color.Sienna Then
                            If xe.Attribute("apparent_current_a") IsNot Nothing Then
                                If xe.Attribute("apparent_current_a").Value = "0" Then
                                    Dim elx As element = parent.Nodes(parent.Nodes.Count - 1)
                                    If elx.type = 1 AndAlso elx.Color = Color.Sienna Then
                                        element.__color = Color.Black
                                    Else
                                        If elx.type = 1 AndAlso elx.Color = Color.Black Then
                                            element.__color = Color.Gray
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Updates length unless excluded, either by the element's own option or, when it has none, by
    ''' the project-wide flag.
    ''' </summary>
    Public Sub rvt_setLength(ByVal xe As XElement, ByVal el As element)
        If (el.rvt_opt IsNot Nothing AndAlso Not el.rvt_opt.ExcLength) OrElse (el.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludeLength) Then
            If xe.Attribute("length") IsNot Nothing Then
                ' R1 and R2 are turned into per-unit-length values before the length changes, then
                ' multiplied back, so the resistance scales with the new length. For example,
                ' length 10 with R1 0.5 gives 0.05; a new length of 25.4 gives R1 1.27.
                Dim r1 = el.R1 / el.length
                Dim r2 = el.R2 / el.length
                el.length = Math.Round(CDbl(xe.Attribute("length").Value), 2)
                el.R1 = r1 * el.length
                el.R2 = r2 * el.length
            End If
            ' For SubMain and Load nodes, the `mc_` lengths override the plain `length` attribute.
            ' They are divided by 1000 and rounded to two places, so 15250 becomes 15.25.
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SubMain Then
                If xe.Attribute("mc") IsNot Nothing AndAlso xe.Attribute("mc_SubMainLength") IsNot Nothing Then
                    Dim r1 = el.R1 / el.length
                    Dim r2 = el.R2 / el.length
                    el.length = Math.Round(xe.Attribute("mc_SubMainLength").Value / 1000, 2)
                    el.R1 = r1 * el.length
                    el.R2 = r2 * el.length
                End If
            ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Load Then
                If xe.Attribute("mc") IsNot Nothing AndAlso xe.Attribute("mc_LoadLength") IsNot Nothing Then
                    Dim r1 = el.R1 / el.length
                    Dim r2 = el.R2 / el.length
                    el.length = Math.Round(xe.Attribute("mc_LoadLength").Value / 1000, 2)
                    el.R1 = r1 * el.length
                    el.R2 = r2 * el.length
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Expects `EOM_EquipmentType` in the form "name|colour", for example "Pump|Red". Only the
    ''' first two pieces are used, and a value without "|" leaves the element unchanged.
    ''' </summary>
    Public Sub rvt_setEquipmentType(ByVal xe As XElement, ByVal el As element)
        If xe.Attribute("EOM_EquipmentType") IsNot Nothing Then
            Dim tag As String = xe.Attribute("EOM_EquipmentType").Value
            If tag.Contains("|") Then
                Dim name = tag.Split("|")(0)
                Dim _color = tag.Split("|")(1)
                el._EqTag = name
                el._EqTagColor = _color
            End If
        End If
    End Sub
    ''' <summary>
    ''' Always replaces `tmp_Revit_Areas` with an empty list, even when location is excluded, so
    ''' stale spaces from an earlier import are not summed later.
    ''' </summary>
    Public Sub rvt_setSpaces(ByVal x As XElement, ByVal el As element)
        el.tmp_Revit_Areas = New List(Of String)
        ' `spaces` must be longer than one character and end with "|". The trailing pipe is
        ' removed, and the rest becomes the element's remarks, the row's ROOM and, for boards, the
        ' premises description.
        If Not rvt_main.ProjectData.Revit_ExcludeLocation AndAlso
        x.Attribute("spaces") IsNot Nothing AndAlso
            x.Attribute("spaces").Value.Length > 1 AndAlso x.Attribute("spaces").Value.EndsWith("|") Then
            el._Remarks = x.Attribute("spaces").Value.Remove(x.Attribute("spaces").Value.Length - 1, 1)
            If el.valvanix_row IsNot Nothing Then
                el.valvanix_row.ROOM = el._Remarks
            End If
            If TypeOf el Is db Then
                CType(el, db).PremisesSettings.PremisesTypeDescription = el._Remarks
            End If
            Dim spaceNames = el._Remarks.Split("|")
            ' `spacesArea` uses the same trailing-pipe layout, and its i-th value is paired with
            ' the i-th space name.
            Dim tmp_area = x.Attribute("spacesArea").Value.Remove(x.Attribute("spacesArea").Value.Length - 1, 1).Split("|")
            For i = 0 To spaceNames.Length - 1
                el.tmp_Revit_Areas.Add(spaceNames(i))
                Dim a = CDbl(tmp_area(i))
                ' `rvt_areas` is shared across all elements, and the first area recorded for a
                ' space name is kept; later values for the same name are ignored.
                If Not rvt_areas.ContainsKey(spaceNames(i)) Then
                    rvt_areas.Add(spaceNames(i), a)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Totals the spaces served by a board's direct children, skipping nested boards and spares,
    ''' and writes a summary string into the board's premises area.
    ''' </summary>
    Public Sub rvt_setDBAreaDetails(ByVal db As db)
        If rvt_main.ProjectData.Revit_ExcludeLocation Then
            Exit Sub
        End If
        Dim spacesCount As Integer = 0
        Dim spacesArea As Double = 0
        Dim countedSpaces As New List(Of String)
        For Each el As element In db.Nodes
            If TypeOf el Is db OrElse TypeOf el Is spare Then
            Else
                If el.tmp_Revit_Areas IsNot Nothing Then
                    For Each spaceName In el.tmp_Revit_Areas
                        ' Each space name counts once per board. For example, a load in "Office"
                        ' (20) and another in "Office" and "Hall" (15) give "2 Spaces 35 m²".
                        If Not countedSpaces.Contains(spaceName) Then
                            countedSpaces.Add(spaceName)
                            spacesCount += 1
                            spacesArea += rvt_areas(spaceName)
                        End If
                    Next
                End If
            End If
        Next
        If spacesCount > 0 Then
            db.PremisesSettings.Area = spacesCount & " Spaces " & spacesArea & " m²"
        Else
            ' With no spaces, the area is cleared rather than left at an older value.
            db.PremisesSettings.Area = ""
        End If
    End Sub
    ''' <summary>
    ''' Each of the three ratings, read with the given prefix, is copied only when it parses as a
    ''' number greater than zero; otherwise the board keeps its current value. The original
    ''' attribute text is assigned, not the parsed number.
    ''' </summary>
    Public Sub rvt_setBoardRatings(ByVal x As XElement, ByVal db As db, Optional ByVal prefix As String = "prof_")
        Dim tmp_Val As Double
        Dim xa = x.Attribute(prefix & "BoardRating")
        If xa IsNot Nothing AndAlso Double.TryParse(xa.Value, tmp_Val) = True AndAlso tmp_Val > 0 Then
            db.BoardRating = xa.Value
        End If
        xa = x.Attribute(prefix & "BoardFaultLevel")
        If xa IsNot Nothing AndAlso Double.TryParse(xa.Value, tmp_Val) = True AndAlso tmp_Val > 0 Then
            db.BoardFaultLevel = xa.Value
        End If
        xa = x.Attribute(prefix & "BoardRMS1s")
        If xa IsNot Nothing AndAlso Double.TryParse(xa.Value, tmp_Val) = True AndAlso tmp_Val > 0 Then
            db.BoardRMS1s = xa.Value
        End If
    End Sub
    Public Sub rvt_setPD(ByVal x As XElement, ByVal el As element)
        ' Skipped entirely when `prof_PD_ID` is missing or "None", so the device settings stay as
        ' they were.
        If x.Attribute("prof_PD_ID") IsNot Nothing AndAlso x.Attribute("prof_PD_ID").Value <> "None" Then
            el._PDSCId = x.Attribute("prof_PD_ID").Value
            ' After `_PDSCId` is set, the device's settings are copied. The rated current comes
            ' from those settings through `getIr`, or from the device's plain `Rating` when no
            ' settings exist.
            el.DeviceSettings = DeviceIn.CopySettings(el.DeviceInSC, el.DeviceInSC.Settings, True)
            If el.DeviceSettings IsNot Nothing AndAlso el.DeviceSettings.Count > 0 Then
                el.Inn = el.DeviceInSC.getIr(el.DeviceSettings, False, False)
            Else
                el.Inn = el.DeviceInSC.Rating
            End If
            ' Both time-current curves are reset after `Inn` changes, and the element is flagged
            ' so its protective device is re-evaluated.
            el.ResetTimeAmperesCurve()
            el.ResetTimeAmperesCurveEarth()
            el.RaiseCPDRequired = True
        End If
    End Sub
    Public Sub Revit_SetMapWire()
        ' Built only once; later calls keep the existing dictionary and its entries.
        If Revit.Revit_MapWire Is Nothing Then
            Revit.Revit_MapWire = New Dictionary(Of String, Integer)
            Revit_MapWire.Add("6491B", 0)
            Revit_MapWire.Add("6242B", 4)
            Revit_MapWire.Add("6243B", 4)
            Revit_MapWire.Add("6942B", 1)
            Revit_MapWire.Add("6943B", 1)
            Revit_MapWire.Add("6944B", 1)
        End If
    End Sub
    Public Sub Revit_SetMapCableMethodCodes()
        ' Filled once by `GenCablesList`; later calls reuse the same dictionary.
        If Revit.Revit_MapCableMethodCodes Is Nothing Then
            Revit.Revit_MapCableMethodCodes = New Dictionary(Of String, String())
            ElectricalOMCommon.Functions.GenCablesList(True, Revit.Revit_MapCableMethodCodes)
        End If
    End Sub
    ''' <summary>
    ''' Accepts a bare letter or a text ending in "(A)" through "(E)", so "Method (C)" matches like
    ''' "C". Method A sets only the reference, 6 for multi-core and 4 otherwise, and leaves
    ''' `install_method` unchanged. An unrecognised method changes neither field.
    ''' </summary>
    Public Sub rvt_setMethod(method As String, multi_core As Boolean, el As element)
        If method = "A" OrElse method.EndsWith("(A)") Then
            If multi_core Then
                el.install_method_reference = 6
            Else
                el.install_method_reference = 4
            End If
        ElseIf method = "B" OrElse method.EndsWith("(B)") Then
            el.install_method_reference = 3
            el.install_method = 0
        ElseIf method = "C" OrElse method.EndsWith("(C)") Then
            el.install_method_reference = 1
            el.install_method = 0
        ElseIf method = "D" OrElse method.EndsWith("(D)") Then
            el.install_method_reference = 21
            el.install_method = 11
        ElseIf method = "E" OrElse method.EndsWith("(E)") Then
            el.install_method_reference = 12
            el.install_method = 1
        End If
        ' The core type is set even when the method was not recognised: 1 for multi-core and 0
        ' otherwise.
        If multi_core Then
            el.cable_core = 1
        Else
            el.cable_core = 0
        End If
    End Sub


End Module
