' Maps circuit data to short codes and texts for schedules, finds residual-current protection, and
' builds time/current curve outlines for an electrical installation model. getTypeOFCable and
' getInstallationSetting turn cable codes and installation strings into letter codes, and
' getBSENcode joins device compliance texts. getIDnForTT climbs the board tree to the nearest
' upstream residual-current protection and stores its rating, trip time and source in a Hashtable
' on the element. getBSENMaxTime_VELROTEC16 gives a time limit from the element's own rating. The
' two drawing functions turn point series into widened GraphicsPath outlines on a log-log grid,
' and lang picks English or Greek text.
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions
Imports ElectricalOMCommon

Partial Module Functions

    ''' <summary>
    ''' Returns a one-letter code chosen first by exact match on CableActualCode, then by a
    ''' "mineral" substring, and otherwise from the cables table entry for element.cable. ForDB does
    ''' not affect the result.
    ''' </summary>
    Public Function getTypeOFCable(ByVal ELEMENT As element, Optional ByVal ForDB As Boolean = False) As String
        getTypeOFCable = "-"
        ' These four exact codes return "A" at once, whatever the installation setting is.
        If ELEMENT.CableActualCode = "PVC70/M/Cu" Or ELEMENT.CableActualCode = "TWINPVC70/M/Cu" Or ELEMENT.CableActualCode = "ET_TWINPVC70/M/Cu" OrElse ELEMENT.CableActualCode = "APEXEVOIDC/M/Cu" Then
            Return "A"
        ElseIf ELEMENT.CableActualCode = "PVC70/S/Cu" Then
            ' PVC70/S/Cu starts at "A" and is only refined when the installation setting names
            ' both a material and a route.
            getTypeOFCable = "A"
            ' The setting must have at least two space-separated words: the first starts with a
            ' Greek or English metallic or plastic prefix, and the second names the route. For
            ' example, "Metallic Trunking" gives "D", "Plastic Conduit" gives "C", and "Metallic
            ' Tray" stays "A".
            If ELEMENT.InstallationSetting.Length > 0 Then
                ' The trunking test compares only with the English word, while the conduit test
                ' below also accepts the Greek word.
                If ELEMENT.InstallationSetting.Split(" ")(1) = "Trunking" Then
                    If ELEMENT.InstallationSetting.Split(" ")(0).StartsWith("Μεταλλ") Or ELEMENT.InstallationSetting.Split(" ")(0).StartsWith("Metall") Then
                        getTypeOFCable = "D"
                    ElseIf ELEMENT.InstallationSetting.Split(" ")(0).StartsWith("Πλαστικ") Or ELEMENT.InstallationSetting.Split(" ")(0).StartsWith("Plast") Then
                        getTypeOFCable = "E"
                    End If
                ElseIf ELEMENT.InstallationSetting.Split(" ")(1) = "Σωλήνωση" Or ELEMENT.InstallationSetting.Split(" ")(1) = "Conduit" Then
                    If ELEMENT.InstallationSetting.Split(" ")(0).StartsWith("Μεταλλ") Or ELEMENT.InstallationSetting.Split(" ")(0).StartsWith("Metall") Then
                        getTypeOFCable = "B"
                    ElseIf ELEMENT.InstallationSetting.Split(" ")(0).StartsWith("Πλαστικ") Or ELEMENT.InstallationSetting.Split(" ")(0).StartsWith("Plast") Then
                        getTypeOFCable = "C"
                    End If
                End If
            End If
        ElseIf ELEMENT.CableActualCode = "XLPE90/M/Cu" Or ELEMENT.CableActualCode = "XLPE90/M/Al" Then
            Return "G"
        ElseIf ELEMENT.CableActualCode = "SWAPVC70/M/Cu" Or ELEMENT.CableActualCode = "SWAPVC70/M/Al" Then
            Return "F"
        ElseIf ELEMENT.CableActualCode.ToLower.Contains("mineral") = True Then
            Return "H"
        Else
            ' Fallback for all other codes: the cables entry keyed by element.cable supplies its
            ' "form_code" value, or "O" when that key is absent.
            Dim ht As Hashtable = cables(ELEMENT.cable)
            If ht.ContainsKey("form_code") Then
                Return ht("form_code")
            Else
                Return "O"
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns a trunking or conduit code only when the Default_showConduitTrunking option is on,
    ''' and otherwise returns the empty string. Unlike getTypeOFCable, it matches words anywhere in
    ''' the setting, not by word position.
    ''' </summary>
    Friend Function getInstallationSetting(ByVal element As element) As String
        getInstallationSetting = ""
        ' Any value other than "True" becomes "False", so the next line's implicit
        ' string-to-Boolean conversion always gets a value it can parse.
        If Default_showConduitTrunking <> "True" Then Default_showConduitTrunking = "False"
        If Default_showConduitTrunking Then
            If element.InstallationSetting.Length > 0 Then
                ' "Metal" also matches "Metallic", and "Trunking" is checked before conduit, so a
                ' setting that names both gives a trunking code. A route with no recognised
                ' material returns "".
                If element.InstallationSetting.Contains("Trunking") Then
                    If element.InstallationSetting.Contains("Μεταλλ") Or element.InstallationSetting.Contains("Metal") Then
                        Return "TM"
                    ElseIf element.InstallationSetting.Contains("Πλαστικ") Or element.InstallationSetting.Contains("Plastic") Then
                        Return "TP"
                    End If
                ElseIf element.InstallationSetting.Contains("Σωλήνωση") Or element.InstallationSetting.Contains("Conduit") Then
                    If element.InstallationSetting.Contains("Μεταλλ") Or element.InstallationSetting.Contains("Metal") Then
                        Return "CM"
                    ElseIf element.InstallationSetting.Contains("Πλαστικ") Or element.InstallationSetting.Contains("Plastic") Then
                        Return "CP"
                    End If
                End If
            Else
                ' With no installation setting, the first "/"-separated part of
                ' install_method_code decides. For example, "11/3" gives "TRAY" and "12/1" gives
                ' "".
                Dim eles() As String = element.install_method_code.Split("/")

                If eles.Length > 0 AndAlso eles(0) = "11" Then
                    Return "TRAY"
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds the compliance text for an element's protection: the CPD's text, followed by the
    ''' RCD's text when one is used. FOR_VELROTEC selects the ComplianceForVELROTEC texts and ISMain
    ''' allows borrowing from the parent board.
    ''' </summary>
    Public Function getBSENcode(ByVal el As element, Optional ByVal FOR_VELROTEC As Boolean = False, Optional ByVal ISMain As Boolean = False) As String
        Dim res = "-"
        ' The padded dash keeps the VELROTEC column aligned when no device applies.
        If FOR_VELROTEC = True Then res = "      -"
        ' Taken only for a main VELROTEC line whose element has no CPD of its own, so the parent
        ' board's device supplies the compliance text.
        If ISMain AndAlso FOR_VELROTEC AndAlso Not el.useCPD AndAlso TypeOf el.Parent Is db Then
            ' The parent's incomer short-circuit device is preferred. Otherwise the parent's own
            ' DeviceInSC is used, and if neither exists res keeps its padded dash.
            If DirectCast(el.Parent, db).useIncomerSC Then
                res = DirectCast(el.Parent, db).DeviceInIncomerSC.DeviceFamelyParent.ComplianceForVELROTEC
            ElseIf DirectCast(el.Parent, element).DeviceInSC IsNot Nothing Then
                res = DirectCast(el.Parent, element).DeviceInSC.DeviceFamelyParent.ComplianceForVELROTEC
            End If
            ' The residual-current part comes from the element's own RCD first, then the parent's
            ' incomer RCD, then the parent's circuit RCD. At most one of these is appended.
            If el.use_rcd Then
                If FOR_VELROTEC Then
                    ' VELROTEC text always joins with the Greek " και ", whatever lang is.
                    res &= " και " & el.DeviceInRCD.DeviceFamelyParent.ComplianceForVELROTEC
                Else
                    If lang = "_en" Then
                        res &= " and " & el.DeviceInRCD.DeviceFamelyParent.Compliance
                    Else
                        res &= " και " & el.DeviceInRCD.DeviceFamelyParent.Compliance
                    End If
                End If
            ElseIf DirectCast(el.Parent, db).useIncomerEarth Then
                res &= " και " & DirectCast(el.Parent, db).DeviceInIncomerRCD.DeviceFamelyParent.ComplianceForVELROTEC
            ElseIf DirectCast(el.Parent, element).use_rcd Then
                res &= " και " & DirectCast(el.Parent, element).DeviceInRCD.DeviceFamelyParent.ComplianceForVELROTEC
            End If
        Else
            ' Without a CPD on the element, res stays "-" (or the padded dash) even when an RCD is
            ' fitted, because the RCD text is only appended after a CPD text.
            If el.useCPD Then
                If FOR_VELROTEC = True Then
                    res = el.DeviceInSC.DeviceFamelyParent.ComplianceForVELROTEC
                Else
                    res = el.DeviceInSC.DeviceFamelyParent.Compliance
                End If
                If el.use_rcd Then
                    If FOR_VELROTEC Then
                        res &= " και " & el.DeviceInRCD.DeviceFamelyParent.ComplianceForVELROTEC
                    Else
                        If lang = "_en" Then
                            res &= " and " & el.DeviceInRCD.DeviceFamelyParent.Compliance
                        Else
                            res &= " και " & el.DeviceInRCD.DeviceFamelyParent.Compliance
                        End If
                    End If
                End If
            End If
        End If

        Return res
    End Function
    ''' <summary>
    ''' Writes getRCDTime's result into resTime by reference and also returns it. This lets
    ''' getIDnForTT test the time inside a condition and keep it in its own variable in one step.
    ''' </summary>
    Public Function calcRCDTimeMCCBTT(ByVal DB As db, ByVal Ief As Double, ByRef resTime As Double)
        resTime = getRCDTime(DB.DeviceInSC, Ief, DB.DeviceSettings)
        Return resTime
    End Function
    ''' <summary>
    ''' Same as calcRCDTimeMCCBTT, but it uses the board's incomer short-circuit device and incomer
    ''' settings.
    ''' </summary>
    Public Function calcRCDTimeMCCBTTIncomer(ByVal DB As db, ByVal Ief As Double, ByRef resTime As Double)
        resTime = getRCDTime(DB.DeviceInIncomerSC, Ief, DB.DeviceSettingsIncomer)
        Return resTime
    End Function
    ''' <summary>
    ''' Finds the residual-current protection that covers the element under a TT arrangement and
    ''' returns it as a Hashtable. The same table is also saved on element.IDN_forTTResults.
    ''' </summary>
    Public Function getIDnForTT(ByVal element As element, ByVal Ief As Double) As Hashtable
        Dim idn As Double = 0.0
        ' A time of 0.04 and an idn of 0 stay as the defaults when no protecting device is found.
        Dim time As Double = 0.04

        Dim parent As String = ""
        Dim parent_small As String = ""
        Dim cont As New Hashtable
        Dim keepClimbing As Boolean = True
        Dim PE As Tree.TreeNode = Nothing

        ' "A" means the protection was found at the element's first schedule parent. Each climb
        ' past a board without protection, or a circuit RCD on a board that also has an incomer
        ' device, changes it to "B".
        Dim direction As String = "A"
        Dim Device As DeviceIn = Nothing
        Dim RCDType = "AC"
        Dim PARENT_RCD_PROTECTION As Boolean = False


        If Not element.ParentForSchedules Is Nothing Then
            If element.ParentForSchedules.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.Supply Then
                PE = element.ParentForSchedules
                Dim index = element.Index
            Else
                PE = element.ParentForSchedules
                keepClimbing = False

            End If
        Else
            ' With no schedule parent, PE stays Nothing, so the supply check below is skipped and
            ' getVoltStep receives Nothing.
            keepClimbing = False
        End If
        ' Walks up from the element's schedule parent one board at a time. The first board that
        ' supplies residual-current protection ends the walk, and the earlier branches take
        ' priority over the later ones. The supply or the root also ends the walk.
        While keepClimbing
            ' Every node reached here is below the supply, so it must be a db.
            Dim db As db = PE
            ' Transformer-isolated boards, UPS boards with transformer details and isolated local
            ' earths end the walk with no protection found. They are not treated as boards to
            ' climb past.
            If db.TransformerIsolated AndAlso db.IsTransformer Then
                keepClimbing = False
            ElseIf db._TransformerDetails AndAlso db.IsUPS Then
                keepClimbing = False
            ElseIf db.useIncomerEarth Then 'incomer rcd
                idn = db.IncomerIDn_RCD
                RCDType = db.incomer_rcd_classification_type

                If db.DeviceInIncomerRCD.RCD_Adjustable = True Then
                    time = db.IncomerRCDAdjustableSec
                Else
                    time = getRCDTime(db.DeviceInIncomerRCD, Ief, Nothing)
                End If
                Device = db.DeviceInIncomerRCD
                If lang = "_en" Then
                    parent = db.Description & " (from incomer protection)"
                Else
                    parent = db.Description & " (από προστασία στην άφιξη)"
                End If
                PARENT_RCD_PROTECTION = True
                parent_small = db.Description
                keepClimbing = False
            ElseIf Not db.HideConductor AndAlso db.useIncomerSC AndAlso db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer) > 0 AndAlso (calcRCDTimeMCCBTTIncomer(db, Ief, time) < 10000) Then 'incomer
                idn = db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer)
                RCDType = db._rcbo_type_incomer
                ' time already holds the incomer device's trip time from the call in the condition
                ' above.
                time = time
                Device = db.DeviceInIncomerSC
                If lang = "_en" Then
                    parent = db.Description & " (from incomer protection)"
                Else
                    parent = db.Description & " (από προστασία στην άφιξη)"
                End If
                PARENT_RCD_PROTECTION = True
                parent_small = db.Description
                keepClimbing = False


            ElseIf db.HideConductor AndAlso db.use_rcd Then
                idn = db.IDn_RCD
                RCDType = db.rcd_classification_type

                If db.DeviceInRCD.RCD_Adjustable = True Then
                    time = db.RCDAdjustableSec
                Else
                    time = getRCDTime(db.DeviceInRCD, Ief, Nothing)
                End If
                Device = db.DeviceInRCD
                If lang = "_en" Then
                    parent = db.Description & " (from upstream circuit protection)"
                Else
                    parent = db.Description & " (από προστασία κυκλώματος upstream)"
                End If
                PARENT_RCD_PROTECTION = True
                parent_small = db.Description
                keepClimbing = False

            ElseIf db.HideConductor AndAlso db.useCPD AndAlso db.DeviceInSC.IDn_RCD(db.DeviceSettings) > 0 AndAlso (calcRCDTimeMCCBTT(db, Ief, time) < 10000) Then

                idn = db.DeviceInSC.IDn_RCD(db.DeviceSettings)
                RCDType = db._rcbo_type
                time = time
                Device = db.DeviceInSC
                If lang = "_en" Then
                    parent = db.Description & " (from upstream circuit protection)"
                Else
                    parent = db.Description & " (από προστασία κυκλώματος upstream)"
                End If
                PARENT_RCD_PROTECTION = True
                parent_small = db.Description
                keepClimbing = False

            ElseIf db.UseLocalEarth AndAlso db.IsolatedLocalEarth Then

                keepClimbing = False

            ElseIf db.use_rcd Then
                idn = db.IDn_RCD
                RCDType = db._rcd_classification_type
                If db.DeviceInRCD.RCD_Adjustable = True Then
                    time = db.RCDAdjustableSec
                Else
                    time = getRCDTime(db.DeviceInRCD, Ief, Nothing)
                End If
                Device = db.DeviceInRCD
                If lang = "_en" Then
                    parent = db.Description & " (from circuit protection)"
                Else
                    parent = db.Description & " (από προστασία κυκλώματος)"
                End If
                If db.useIncomerSC = True Then
                    direction = "B"
                End If
                parent_small = db.Description
                keepClimbing = False

            ElseIf db.DeviceInSC.IDn_RCD(db.DeviceSettings) > 0 AndAlso db.useCPD Then
                idn = db.DeviceInSC.IDn_RCD(db.DeviceSettings)
                RCDType = db._rcbo_type
                time = getRCDTime(db.DeviceInSC, Ief, db.DeviceSettings)
                Device = db.DeviceInSC
                If lang = "_en" Then
                    parent = db.Description & " (from circuit protection)"
                Else
                    parent = db.Description & " (από προστασία κυκλώματος)"
                End If

                parent_small = db.Description
                keepClimbing = False
            Else
                ' No protection on this board: the walk moves to its parent. If the parent is the
                ' supply or Nothing, the walk stops with PE at that node, so the supply check
                ' below can use it.
                direction = "B"
                If PE.Parent IsNot Nothing Then
                    If PE.Parent.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.Supply Then
                        Dim index = PE.Index
                        PE = PE.Parent
                    Else
                        PE = PE.Parent
                        keepClimbing = False
                    End If
                Else
                    PE = PE.Parent
                    keepClimbing = False
                End If
            End If
        End While

        ' The supply's earth-fault protection is used only when no board supplied an idn and the
        ' walk ended at a supply node.
        If idn = 0 AndAlso Not PE Is Nothing AndAlso PE.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then
            Dim sup As supply = PE
            If sup.UseEACProtection AndAlso sup.EACProtectionDeviceIn.IDn_RCD(sup.EACdeviceSettings) > 0 Then
                idn = sup.EACProtectionDeviceIn.IDn_RCD(sup.EACdeviceSettings)
                time = getRCDTime(sup.EACProtectionDeviceIn, Ief, sup.EACdeviceSettings)
                Device = sup.EACProtectionDeviceIn
                If lang = "_en" Then
                    parent = sup.Text & " (from upstream circuit protection)"
                Else
                    parent = sup.Text & " (από προστασία κυκλώματος upstream)"
                End If
                PARENT_RCD_PROTECTION = True
                parent_small = sup.Text
            End If

        End If

        Dim voltstep = element.getVoltStep(PE)
        ' idn is scaled by the voltage step between the element and PE, then rounded to two
        ' decimals. For example, an idn of 0.03 with a voltstep of 2 gives 0.06.
        cont.Add("idn", Math.Round(idn * voltstep, 2))
        cont.Add("time", time)
        cont.Add("parent", parent)
        cont.Add("parent_small", parent_small)
        cont.Add("device", Device)
        cont.Add("RCDType", RCDType)
        ' "famely" holds the RCD type for ELR, GFCI and GFR devices, the device family type
        ' otherwise, and "" when no device was found.
        If Device IsNot Nothing Then
            If Device.RCD_Type = "ELR" Then
                cont.Add("famely", "ELR")
            ElseIf Device.RCD_Type = "GFCI" Then
                cont.Add("famely", "GFCI")
            ElseIf Device.RCD_Type = "GFR" Then
                cont.Add("famely", "GFR")
            Else
                cont.Add("famely", Device.DeviceFamelyType.ToString)
            End If
        Else
            cont.Add("famely", "")
        End If


        cont.Add("direction", direction)
        cont.Add("parent_rcd_prodection", PARENT_RCD_PROTECTION)
        cont.Add("parent_element", PE)

        element.IDN_forTTResults = cont
        Return cont
    End Function

    ''' <summary>
    ''' Returns 0.4 when the element's residual-current rating is between 10 and 30 inclusive, and 5
    ''' otherwise. Type 1 elements in the cooking appliance with socket category always get 0.4.
    ''' </summary>
    Public Function getBSENMaxTime_VELROTEC16(ByVal element As element) As Double
        Dim time As Double = 5
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Then
            If element.type = 1 Then
                If element.TypeElement.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.CookingApplianceWithSocket Then 'socket/cooker
                    Return 0.4
                ElseIf element.use_rcd Then
                    ' The bounds are inclusive, so a rating of 30 gives 0.4 and a rating of 31
                    ' falls through to 5.
                    If element.IDn_RCD >= 10 And element.IDn_RCD <= 30 Then
                        Return 0.4
                    End If
                ElseIf element.useCPD Then
                    If element.DeviceInSC.IDn_RCD(element.DeviceSettings) >= 10 And element.DeviceInSC.IDn_RCD(element.DeviceSettings) <= 30 Then
                        Return 0.4
                    End If
                End If
            Else
                If element.use_rcd Then
                    If element.IDn_RCD >= 10 And element.IDn_RCD <= 30 Then
                        Return 0.4
                    End If
                ElseIf element.useCPD Then
                    If element.DeviceInSC.IDn_RCD(element.DeviceSettings) >= 10 And element.DeviceInSC.IDn_RCD(element.DeviceSettings) <= 30 Then
                        Return 0.4
                    End If
                End If
            End If
        Else
            If element.use_rcd Then
                If element.IDn_RCD >= 10 And element.IDn_RCD <= 30 Then
                    Return 0.4
                End If
            ElseIf element.useCPD Then
                If element.DeviceInSC.IDn_RCD(element.DeviceSettings) >= 10 And element.DeviceInSC.IDn_RCD(element.DeviceSettings) <= 30 Then
                    Return 0.4
                End If
            End If
        End If

        Return time
    End Function
    ''' <summary>
    ''' Null or empty input returns False without running the regex.
    ''' </summary>
    Public Function IsValidEmail(email As String) As Boolean

        Dim emailPattern As String = "^([a-zA-Z0-9_\-\.]+)@[a-z0-9-]+(\.[a-z0-9-]+)*(\.[a-z]{2,6})$"
        Dim emailRegex As New Regex(emailPattern, RegexOptions.IgnoreCase)
        Dim isValid As Boolean = False
        If String.IsNullOrEmpty(email) Then
            isValid = False
        Else
            isValid = emailRegex.IsMatch(email)
        End If
        Return isValid

    End Function

    ''' <summary>
    ''' Builds the trip curve for a residual-current device from its rating in mA. The curve starts
    ''' at 10000 s at the rated current and steps down to a final time that runs to 10000 A.
    ''' </summary>
    Private Function drawDeviceInTimeAmperesCurveEARTH(ByVal mA As Double, ByVal maType As String, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal RCDAdjustedSec As Double) As Drawing2D.GraphicsPath
        Dim path As New Drawing2D.GraphicsPath
        Dim times As New ArrayList
        Dim amperes As New ArrayList

        times.Add(10000) : amperes.Add(mA / 1000)
        ' An adjustable device drops straight to RCDAdjustedSec at the rated current. For example,
        ' 300 mA with 0.5 s gives the points (0.3 A, 10000 s), (0.3 A, 0.5 s), (10000 A, 0.5 s).
        If maType.StartsWith("Adj") Then
            times.Add(RCDAdjustedSec) : amperes.Add(mA / 1000)
            times.Add(RCDAdjustedSec) : amperes.Add(10000)
        ElseIf maType.StartsWith("I") Then
            times.Add(0.2) : amperes.Add(mA / 1000)
            times.Add(0.2) : amperes.Add(2 * mA / 1000)
            times.Add(0.15) : amperes.Add(2 * mA / 1000)
            times.Add(0.15) : amperes.Add(5 * mA / 1000)
            times.Add(0.04) : amperes.Add(5 * mA / 1000)
            times.Add(0.04) : amperes.Add(10000)
        Else
            times.Add(0.5) : amperes.Add(mA / 1000)
            times.Add(0.5) : amperes.Add(2 * mA / 1000)
            times.Add(0.2) : amperes.Add(2 * mA / 1000)
            times.Add(0.2) : amperes.Add(5 * mA / 1000)
            times.Add(0.15) : amperes.Add(5 * mA / 1000)
            times.Add(0.15) : amperes.Add(10000)
        End If

        ' Each pair of neighbouring points becomes one line segment, so n points give n-1
        ' segments.
        For i = 1 To amperes.Count - 1
            Dim a As Double = amperes(i - 1)
            Dim b As Double = times(i - 1)
            Dim c As Double = amperes(i)
            Dim d As Double = times(i)
            ' Both axes are log10 of the value ×100, so 0.01 A falls at left and 0.01 s falls at
            ' the bottom edge. Each decade spans width/xFactor or height/yFactor pixels. For
            ' example, 0.03 A lies 0.477 decades right of left.
            path.AddLine(left + CInt(width / xFactor * Math.Log10(a * 100)), top + height - CInt(height / yFactor * Math.Log10(b * 100)), left + CInt(width / xFactor * Math.Log10(c * 100)), top + height - CInt(height / yFactor * Math.Log10(d * 100)))
        Next

        ' Widen replaces the polyline with the outline of a 5-pixel band around it. Winding fill
        ' keeps overlapping parts of that band solid when it is filled. The pen colour has no
        ' effect on the outline.
        path.FillMode = FillMode.Winding
        Using widenPen As New Pen(Color.Red, 5)
            path.Widen(widenPen)
        End Using

        Return path
    End Function

    ''' <summary>
    ''' Draws a curve from a table with parallel "amperes" and "times" ArrayLists, using the same
    ''' log-log mapping and 5-pixel widening as the earth curve.
    ''' </summary>
    Private Function drawDeviceInTimeAmperesCurve(ByVal TimeAmperesCurve As Hashtable, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer) As Drawing2D.GraphicsPath
        Dim path As New Drawing2D.GraphicsPath
        Dim amperes As ArrayList = TimeAmperesCurve("amperes")
        Dim times As ArrayList = TimeAmperesCurve("times")
        ' Points are read by index from both lists, so times needs at least as many entries as
        ' amperes.
        For i = 1 To amperes.Count - 1

            Dim a As Double = amperes(i - 1)
            Dim b As Double = times(i - 1)
            Dim c As Double = amperes(i)
            Dim d As Double = times(i)

            path.AddLine(left + CInt(width / xFactor * Math.Log10(a * 100)), top + height - CInt(height / yFactor * Math.Log10(b * 100)), left + CInt(width / xFactor * Math.Log10(c * 100)), top + height - CInt(height / yFactor * Math.Log10(d * 100)))
        Next

        path.FillMode = FillMode.Winding
        Using widenPen As New Pen(Color.Red, 5)
            path.Widen(widenPen)
        End Using

        Return path
    End Function

End Module
