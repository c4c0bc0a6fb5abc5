' Decides whether an upstream and a downstream protective device are selective by looking up
' selectivity tables, returning a DiscriminationTableResult and, when an element is given, writing
' a matching status text onto it. Both checks first adjust the upstream rating, reject missing
' devices or devices from different makers, then find a table for the family pair, trying a plain
' family key before one that includes the upstream device Id. Inside a table, a key built from the
' two ratings selects a limit current that is compared with the downstream fault level.
' CheckTableDiscrimination reads tables from the upstream family's DTDs.
' CheckTableDiscrimination_OBS reads the Totals and Tables dictionaries of this instance after
' asking GlobalData.DeserializeDiscriminationTable to load the pair under a lock.
Imports DPM.DPM_CMD5555

''' <summary>
''' CheckTableDiscrimination uses no instance state apart from the shared NSXTableRatings; Totals
''' and Tables matter only to CheckTableDiscrimination_OBS.
''' </summary>
Public Class DiscriminationTablesRecords
    ''' <summary>
    ''' Key: FamelyKey -> list of Down devices for given up device
    ''' </summary>
    ''' <returns></returns>
    Public Totals As New Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Backing store for Tables, and also the lock object used while loading in
    ''' CheckTableDiscrimination_OBS; the innermost Double is the limit value compared with
    ''' Max_Fault_Down.
    ''' </summary>
    Private _Tables As New Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Double)))

    ''' <summary>
    ''' Key: FamelyKey -> key: DownFamelyKey/ i:ConnectedFamelyKey_ConnectedId_DownFamelyKey  -> key;"D_UpIn_downIn" -> Value
    ''' </summary>
    ''' <returns></returns>
    ReadOnly Property Tables As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Double)))
        Get
            ' Hands out the same dictionary instance, so entries added through this property are
            ' seen by later checks.
            Return _Tables
        End Get
    End Property


    ''' <summary>
    ''' Must stay in ascending order, because both checks walk it from the top down and stop at the
    ''' first value below the upstream setting.
    ''' </summary>
    Public Shared NSXTableRatings() As Double = {40, 50, 63, 80, 100, 125, 160,
    200, 250, 320, 400, 500, 630} 'These are the NSX table ratings
    ''' <summary>
    ''' Checks two devices if they are discriminated based on the Table LV-LV
    ''' </summary>
    ''' <param name="Device_Up">Device higher</param>
    ''' <param name="UpInn">Inn of higher device, in case of relay use the curent settings</param>
    ''' <param name="Device_Down">Device lower</param>
    ''' <param name="DownInn">Inn of lower device, in case of relay use the curent settings</param>
    ''' <param name="Max_Fault_Down">Fault levele coming from down object</param>
    ''' <param name="element">Main object to assign the discrimination information</param>
    ''' <returns></returns>
    Public Enum DiscriminationTableResult
        ''' <summary>
        ''' NotFound covers missing devices, mixed makers and absent tables or keys; the two Partial
        ''' values tell whether the downstream fault level is within the table limit.
        ''' </summary>
        NotFound
        Total_Discrimination
        Partial_Success_Discrimination
        Partial_Fail_Discrimination
        No_Discrimination
    End Enum

    ''' <summary>
    ''' Every exit path returns a result even when element is Nothing; IncomerCheck only chooses
    ''' which of the element's two text properties receives the status.
    ''' </summary>
    Public Function CheckTableDiscrimination(Device_Up As DeviceIn, UpInn As Double, Device_Down As DeviceIn, DownInn As Double, Max_Fault_Down As Double, element As element, IncomerCheck As Boolean) As DiscriminationTableResult
        If Device_Up IsNot Nothing Then
            ' For makers other than Schneider Electric the caller's UpInn is discarded and the
            ' device rating is used; String.Compare is case-sensitive here, so a differently cased
            ' key also takes this branch.
            If String.Compare(Device_Up.DeviceFamelyParent.DeviceType.ManufactureKey, "Schneider Electric") <> 0 Then
                UpInn = Device_Up.Rating
            ElseIf Device_Up.HasSettings AndAlso UpInn <> Device_Up.Rating AndAlso Not NSXTableRatings.Contains(UpInn) Then
                For u As Integer = NSXTableRatings.Count - 2 To 0 Step -1
                    If UpInn > NSXTableRatings(u) Then
                        UpInn = NSXTableRatings(u)
                        Exit For
                    End If
                Next
            End If
        End If

        ' Runs after the rating adjustment, which is skipped for a missing upstream device; each
        ' NotFound exit writes N/A to whichever text IncomerCheck selects.
        If Device_Up Is Nothing Then
            If element IsNot Nothing Then
                If IncomerCheck Then
                    element.DiscriminationEnergyIncomerTxt = "N/A"
                Else
                    element.DiscriminationEnergyTxt = "N/A"
                End If
            End If
            Return DiscriminationTableResult.NotFound
        ElseIf Device_Down Is Nothing Then
            If element IsNot Nothing Then
                If IncomerCheck Then
                    element.DiscriminationEnergyIncomerTxt = "N/A"
                Else
                    element.DiscriminationEnergyTxt = "N/A"
                End If
            End If
            Return DiscriminationTableResult.NotFound
        End If
        ' A table only pairs devices of one maker, so a name mismatch ends the check before any
        ' lookup.
        If Device_Up.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name <> Device_Down.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name Then
            If element IsNot Nothing Then
                If IncomerCheck Then
                    element.DiscriminationEnergyIncomerTxt = "N/A"
                Else
                    element.DiscriminationEnergyTxt = "N/A"
                End If
            End If
            Return DiscriminationTableResult.NotFound
        End If

        Dim dtd As DTD = Nothing
        Dim ConnectedDevice As Boolean = False
        ' The plain family pair is tried first; the second key, which includes the upstream device
        ' Id, marks a device-specific table and enables the nearest-rating fallback below. For
        ' families A and B with Id 7 the keys are A_B, then A_7_B.
        If Not Device_Up.DeviceFamelyParent.DTDs Is Nothing Then
            If Device_Up.DeviceFamelyParent.DTDs.ContainsKey(Device_Up.DeviceFamelyKey & "_" & Device_Down.DeviceFamelyKey) Then
                dtd = Device_Up.DeviceFamelyParent.DTDs(Device_Up.DeviceFamelyKey & "_" & Device_Down.DeviceFamelyKey)
            ElseIf Device_Up.DeviceFamelyParent.DTDs.ContainsKey(Device_Up.DeviceFamelyKey & "_" & Device_Up.Id & "_" & Device_Down.DeviceFamelyKey) Then
                dtd = Device_Up.DeviceFamelyParent.DTDs(Device_Up.DeviceFamelyKey & "_" & Device_Up.Id & "_" & Device_Down.DeviceFamelyKey)
                ConnectedDevice = True
            End If
        End If

        ' Reached both when the family has no DTDs and when neither key is present.
        If dtd Is Nothing Then
            If element IsNot Nothing Then
                If IncomerCheck Then
                    element.DiscriminationEnergyIncomerTxt = "N/A"
                Else
                    element.DiscriminationEnergyTxt = "N/A"
                End If
            End If
            Return DiscriminationTableResult.NotFound
        Else
            ' A total table carries no limits, so selectivity depends only on ratings: an adjusted
            ' upstream rating of 100 over a downstream 63 gives Total, while 63 over 63 gives
            ' No_Discrimination.
            If dtd.Total Then
                If UpInn > Device_Down.Rating Then
                    If element IsNot Nothing Then
                        If IncomerCheck Then
                            element.DiscriminationEnergyIncomerTxt = "OK - Total Selectivity"
                        Else
                            element.DiscriminationEnergyTxt = "OK - Total Selectivity"
                        End If
                    End If
                    Return DiscriminationTableResult.Total_Discrimination
                Else
                    If element IsNot Nothing Then
                        If IncomerCheck Then
                            element.DiscriminationEnergyIncomerTxt = "X - No Selectivity"
                        Else
                            element.DiscriminationEnergyTxt = "X - No Selectivity"
                        End If
                    End If
                    Return DiscriminationTableResult.No_Discrimination
                End If
            Else
                Dim result As DiscriminationTableResult = DiscriminationTableResult.NotFound

                ' Keys take the form D_<up>_<down>, and the downstream setting is tried before the
                ' downstream rating: with UpInn 80, DownInn 20 and a rating of 32 the keys are
                ' D_80_20, then D_80_32. Doubles become text by concatenation, so whole numbers
                ' carry no decimal part.
                Dim kvey As String = "D_" & UpInn & "_" & DownInn
                If Not dtd.dic_values.ContainsKey(kvey) Then
                    kvey = "D_" & UpInn & "_" & Device_Down.Rating
                End If
                If Not dtd.dic_values.ContainsKey(kvey) Then
                    If Not ConnectedDevice Then
                        If element IsNot Nothing Then
                            If IncomerCheck Then
                                element.DiscriminationEnergyIncomerTxt = "N/A"
                            Else
                                element.DiscriminationEnergyTxt = "N/A"
                            End If
                        End If
                        Return DiscriminationTableResult.NotFound
                    Else
                        ' Only device-specific tables fall back to the entry whose upstream field
                        ' is closest to UpInn. The downstream field is not compared, ties keep the
                        ' first key enumerated (with UpInn 90, D_80_x and D_100_x are both 10
                        ' away), and a table with no keys leaves no candidate, so N/A is returned.
                        Dim lkey As String = ""
                        Dim Llimit As Double = 0
                        For Each key As String In dtd.dic_values.Keys
                            ' Each key needs a numeric second underscore-separated field, since
                            ' the text is converted to Double implicitly.
                            Dim tmp_limit As Double = key.Split("_")(1)
                            If lkey = "" Then
                                lkey = key
                                Llimit = tmp_limit
                            ElseIf Math.Abs(tmp_limit - UpInn) < Math.Abs(Llimit - UpInn) Then
                                lkey = key
                                Llimit = tmp_limit
                            End If
                        Next
                        kvey = lkey
                        If Not dtd.dic_values.ContainsKey(kvey) Then
                            If element IsNot Nothing Then
                                If IncomerCheck Then
                                    element.DiscriminationEnergyIncomerTxt = "N/A"
                                Else
                                    element.DiscriminationEnergyTxt = "N/A"
                                End If
                            End If
                            Return DiscriminationTableResult.NotFound
                        End If
                    End If
                End If

                If dtd.dic_values.ContainsKey(kvey) Then
                    Dim Limit As Double = dtd.dic_values(kvey)
                    ' Limit is read as follows: zero or below means no selectivity; exactly 999,
                    ' or at least 999000 (Limit/1000 reaching 999), means total; anything else is
                    ' compared with Max_Fault_Down.
                    If Limit <= 0 Then
                        If element IsNot Nothing Then
                            If IncomerCheck Then
                                element.DiscriminationEnergyIncomerTxt = "X - No Selectivity"
                            Else
                                element.DiscriminationEnergyTxt = "X - No Selectivity"
                            End If
                        End If
                        result = DiscriminationTableResult.No_Discrimination
                    ElseIf Limit = 999 OrElse Limit / 1000 >= 999 Then
                        If element IsNot Nothing Then
                            If IncomerCheck Then
                                element.DiscriminationEnergyIncomerTxt = "OK - Total Selectivity"
                            Else
                                element.DiscriminationEnergyTxt = "OK - Total Selectivity"
                            End If
                        End If
                        result = DiscriminationTableResult.Total_Discrimination
                    ElseIf Max_Fault_Down <= Limit Then
                        If element IsNot Nothing Then
                            If IncomerCheck Then
                                element.DiscriminationEnergyIncomerTxt = "OK - Partial Selectivity (Limit: " & Limit & "A )"
                            Else
                                element.DiscriminationEnergyTxt = "OK - Partial Selectivity (Limit: " & Limit & "A )"
                            End If
                        End If
                        result = DiscriminationTableResult.Partial_Success_Discrimination
                    Else
                        If element IsNot Nothing Then
                            If IncomerCheck Then
                                element.DiscriminationEnergyIncomerTxt = "Fail - Partial Selectivity (Limit: " & Limit & "A )"
                            Else
                                element.DiscriminationEnergyTxt = "Fail - Partial Selectivity (Limit: " & Limit & "A )"
                            End If
                        End If
                        result = DiscriminationTableResult.Partial_Fail_Discrimination
                    End If
                End If
                Return result
            End If
        End If
    End Function

    ''' <summary>
    ''' Applies the same rating adjustment, key format and limit rules as CheckTableDiscrimination,
    ''' but takes the pair's table from this instance's Totals and Tables instead of the family's
    ''' DTDs.
    ''' </summary>
    Public Function CheckTableDiscrimination_OBS(Device_Up As DeviceIn, UpInn As Double, Device_Down As DeviceIn, DownInn As Double, Max_Fault_Down As Double, element As element, IncomerCheck As Boolean) As DiscriminationTableResult
        If Device_Up IsNot Nothing Then
            If String.Compare(Device_Up.DeviceFamelyParent.DeviceType.ManufactureKey, "Schneider Electric") <> 0 Then
                UpInn = Device_Up.Rating
            ElseIf Device_Up.HasSettings AndAlso UpInn <> Device_Up.Rating AndAlso Not NSXTableRatings.Contains(UpInn) Then
                For u As Integer = NSXTableRatings.Count - 2 To 0 Step -1
                    If UpInn > NSXTableRatings(u) Then
                        UpInn = NSXTableRatings(u)
                        Exit For
                    End If
                Next
            End If
        End If

        If Device_Up Is Nothing Then
            If element IsNot Nothing Then
                If IncomerCheck Then
                    element.DiscriminationEnergyIncomerTxt = "N/A"
                Else
                    element.DiscriminationEnergyTxt = "N/A"
                End If
            End If
            Return DiscriminationTableResult.NotFound
        ElseIf Device_Down Is Nothing Then
            If element IsNot Nothing Then
                If IncomerCheck Then
                    element.DiscriminationEnergyIncomerTxt = "N/A"
                Else
                    element.DiscriminationEnergyTxt = "N/A"
                End If
            End If
            Return DiscriminationTableResult.NotFound
        End If
        If Device_Up.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name <> Device_Down.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name Then
            If element IsNot Nothing Then
                If IncomerCheck Then
                    element.DiscriminationEnergyIncomerTxt = "N/A"
                Else
                    element.DiscriminationEnergyTxt = "N/A"
                End If
            End If
            Return DiscriminationTableResult.NotFound
        End If

        ' Locking on _Tables serialises the load call among threads sharing this instance; the
        ' lookups that follow run outside the lock.
        SyncLock _Tables
            'Ensure the table is loaded into memory
            GlobalData.DeserializeDiscriminationTable(Device_Up, Device_Down)
        End SyncLock

        ' Tables is keyed by upstream family, then by downstream family or by Id_DownFamily for a
        ' device-specific table, for example Tables(A)(B) or Tables(A)(7_B).
        If Not Tables.ContainsKey(Device_Up.DeviceFamelyKey) Then
            If element IsNot Nothing Then
                If IncomerCheck Then
                    element.DiscriminationEnergyIncomerTxt = "N/A"
                Else
                    element.DiscriminationEnergyTxt = "N/A"
                End If
            End If
            Return DiscriminationTableResult.NotFound
        End If

        Dim ConnectedFamelyKey As String = Device_Down.DeviceFamelyKey
        Dim isconnected As Boolean = False
        ' When a device-specific table is used, isconnected is set, and only that case allows the
        ' nearest-rating fallback further down.
        If Not Tables(Device_Up.DeviceFamelyKey).ContainsKey(Device_Down.DeviceFamelyKey) Then
            If Tables(Device_Up.DeviceFamelyKey).ContainsKey(Device_Up.Id & "_" & Device_Down.DeviceFamelyKey) Then
                ConnectedFamelyKey = Device_Up.Id & "_" & Device_Down.DeviceFamelyKey
                isconnected = True
            Else
                If element IsNot Nothing Then
                    If IncomerCheck Then
                        element.DiscriminationEnergyIncomerTxt = "N/A"
                    Else
                        element.DiscriminationEnergyTxt = "N/A"
                    End If
                End If
                Return DiscriminationTableResult.NotFound
            End If
        End If
        Dim result As DiscriminationTableResult = DiscriminationTableResult.NotFound
        ' Totals is consulted only after an inner table was found, so a total pair still needs an
        ' entry in Tables. It is matched on the plain downstream family key even when the
        ' device-specific key was used.
        If Totals.ContainsKey(Device_Up.DeviceFamelyKey) AndAlso Totals(Device_Up.DeviceFamelyKey).Contains(Device_Down.DeviceFamelyKey) Then
            If UpInn > Device_Down.Rating Then
                If element IsNot Nothing Then
                    If IncomerCheck Then
                        element.DiscriminationEnergyIncomerTxt = "OK - Total Selectivity"
                    Else
                        element.DiscriminationEnergyTxt = "OK - Total Selectivity"
                    End If
                End If
                result = DiscriminationTableResult.Total_Discrimination
            Else
                If element IsNot Nothing Then
                    If IncomerCheck Then
                        element.DiscriminationEnergyIncomerTxt = "X - No Selectivity"
                    Else
                        element.DiscriminationEnergyTxt = "X - No Selectivity"
                    End If
                End If
                result = DiscriminationTableResult.No_Discrimination
            End If
            Return result
        End If

        ' Same key order as the first check: downstream setting first, then downstream rating,
        ' both paired with the adjusted UpInn.
        Dim kvey As String = "D_" & UpInn & "_" & DownInn
        If Not Tables(Device_Up.DeviceFamelyKey)(ConnectedFamelyKey).ContainsKey(kvey) Then
            kvey = "D_" & UpInn & "_" & Device_Down.Rating
        End If
        If Not Tables(Device_Up.DeviceFamelyKey)(ConnectedFamelyKey).ContainsKey(kvey) Then
            If Not isconnected Then
                If element IsNot Nothing Then
                    If IncomerCheck Then
                        element.DiscriminationEnergyIncomerTxt = "N/A"
                    Else
                        element.DiscriminationEnergyTxt = "N/A"
                    End If
                End If
                ' Here a miss sets result and falls through instead of returning; the ContainsKey
                ' test below then fails, and NotFound is returned.
                result = DiscriminationTableResult.NotFound
            Else
                Dim lkey As String = ""
                Dim Llimit As Double = 0
                ' Picks the key whose upstream field is nearest UpInn while ignoring its
                ' downstream field; ties keep the earlier key, and an empty table yields no match.
                For Each key As String In Tables(Device_Up.DeviceFamelyKey)(ConnectedFamelyKey).Keys
                    Dim tmp_limit As Double = key.Split("_")(1)
                    If lkey = "" Then
                        lkey = key
                        Llimit = tmp_limit
                    ElseIf Math.Abs(tmp_limit - UpInn) < Math.Abs(Llimit - UpInn) Then
                        lkey = key
                        Llimit = tmp_limit
                    End If
                Next
                kvey = lkey
                If Not Tables(Device_Up.DeviceFamelyKey)(ConnectedFamelyKey).ContainsKey(kvey) Then
                    If element IsNot Nothing Then
                        If IncomerCheck Then
                            element.DiscriminationEnergyIncomerTxt = "N/A"
                        Else
                            element.DiscriminationEnergyTxt = "N/A"
                        End If
                    End If
                    result = DiscriminationTableResult.NotFound
                End If
            End If
        End If

        ' The limit rules match the first check: a limit of zero or below means none, 999 or at
        ' least 999000 means total, and otherwise Max_Fault_Down at or under the limit succeeds.
        If Tables(Device_Up.DeviceFamelyKey)(ConnectedFamelyKey).ContainsKey(kvey) Then
            Dim Limit As Double = Tables(Device_Up.DeviceFamelyKey)(ConnectedFamelyKey)(kvey)
            If Limit <= 0 Then
                If element IsNot Nothing Then
                    If IncomerCheck Then
                        element.DiscriminationEnergyIncomerTxt = "X - No Selectivity"
                    Else
                        element.DiscriminationEnergyTxt = "X - No Selectivity"
                    End If
                End If
                result = DiscriminationTableResult.No_Discrimination
            ElseIf Limit = 999 OrElse Limit / 1000 >= 999 Then
                If element IsNot Nothing Then
                    If IncomerCheck Then
                        element.DiscriminationEnergyIncomerTxt = "OK - Total Selectivity"
                    Else
                        element.DiscriminationEnergyTxt = "OK - Total Selectivity"
                    End If
                End If
                result = DiscriminationTableResult.Total_Discrimination
            ElseIf Max_Fault_Down <= Limit Then
                If element IsNot Nothing Then
                    If IncomerCheck Then
                        element.DiscriminationEnergyIncomerTxt = "OK - Partial Selectivity (Limit: " & Limit & "A )"
                    Else
                        element.DiscriminationEnergyTxt = "OK - Partial Selectivity (Limit: " & Limit & "A )"
                    End If
                End If
                result = DiscriminationTableResult.Partial_Success_Discrimination
            Else
                If element IsNot Nothing Then
                    If IncomerCheck Then
                        element.DiscriminationEnergyIncomerTxt = "Fail - Partial Selectivity (Limit: " & Limit & "A )"
                    Else
                        element.DiscriminationEnergyTxt = "Fail - Partial Selectivity (Limit: " & Limit & "A )"
                    End If
                End If
                result = DiscriminationTableResult.Partial_Fail_Discrimination
            End If
        End If
        ' result is still NotFound here only when no key was selected above.
        Return result
    End Function
End Class
