' Translates the protective-device data in a PDEntity's XML into the protection fields of an
' ElectricalOMCommon element. SetProtectiveDeviceDetails first picks the XML that protects the
' entity. That is an incomer entry in the entity's own _linkPdc, a transformer-fed board's device,
' the entity's own _pdc, or the matching way on its first source (switchboard link, motor-starter
' junction box, tap-off or board circuit). It then copies the short-circuit, rating, AFDD and
' earth-fault choices onto eom, resolving device codes through getEomCodeFromPDdevice and the
' shared DicPDtoEOMPDId cache. Devices that resolve to no code are queued in mapping_famelies by
' family. The ByRef no_incomer_found flag is set by the incomer check, and when it is passed in as
' True the incomer case reads the last link entry instead of the first.
Partial Module PDimportFunctions

    Partial Public Class PDEntity

        ''' <summary>
        ''' Set PD and RCD for eom object from PD entity
        ''' </summary>
        Public Shared Function SetProtectiveDeviceDetails(ByVal c As PDEntity, ByRef eom As ElectricalOMCommon.element, Optional incomer_swb As Boolean = False, Optional incomer_protection_index As Integer = 0, Optional ByRef no_incomer_found As Boolean = False)
            ' The code cache is shared across calls and created on first use. It maps a
            ' "manufacturer_family_protection_type_rating" key to the code returned by
            ' getEomCodeFromPDdevice, so a device that resolves is looked up only once.
            If DicPDtoEOMPDId Is Nothing Then
                DicPDtoEOMPDId = New Dictionary(Of String, String)
            End If
            Dim OvercurrentPd As Xml.Linq.XElement
            Dim AddOnRcdPd As Xml.Linq.XElement
            ' Starts True. It only matters once an OvercurrentPd is found, because a missing one
            ' later forces _useCPD to False regardless.
            Dim ovcurrent_pd_protected As Boolean = True
            Dim rcd_used As Boolean = False

            ' In the incomer path eom is treated as a db. The device comes from the entity's own
            ' _linkPdc entries, each holding Key/Id and a Value with Protected, OvercurrentPd and
            ' AddOnRcdPd.
            If incomer_swb Then 'incomer swb
                If no_incomer_found Then
                    If c.x.Elements("_linkPdc") IsNot Nothing Then
                        ' This is the repeat incomer case, and it reads the last link entry. Only
                        ' a Protected text of exactly "true" selects its devices; otherwise both
                        ' stay Nothing.
                        Dim inc_cpd As Xml.Linq.XElement = c.x.Elements("_linkPdc").Elements.Last
                        If inc_cpd.Element("Value").Element("Protected").Value = "true" Then
                            ovcurrent_pd_protected = True
                            OvercurrentPd = inc_cpd.Element("Value").Element("OvercurrentPd")

                            AddOnRcdPd = inc_cpd.Element("Value").Element("AddOnRcdPd")
                            If AddOnRcdPd IsNot Nothing Then
                                rcd_used = AddOnRcdPd.Element("Used")
                            End If
                        End If
                    End If

                Else
                    If c.x.Elements("_linkPdc") IsNot Nothing Then
                        ' Every branch of this loop exits, so only the first link entry is
                        ' examined. If that entry is not protected, no device is taken and the
                        ' later branch sets _useCPD False.
                        For Each inc_cpd As Xml.Linq.XElement In c.x.Elements("_linkPdc").Elements
                            If inc_cpd.Element("Value").Element("Protected").Value = "true" Then
                                ovcurrent_pd_protected = True
                                OvercurrentPd = inc_cpd.Element("Value").Element("OvercurrentPd")


                                AddOnRcdPd = inc_cpd.Element("Value").Element("AddOnRcdPd")
                                If AddOnRcdPd IsNot Nothing Then
                                    rcd_used = AddOnRcdPd.Element("Used")
                                    Exit For
                                Else

                                    Exit For
                                End If
                            Else
                                Exit For
                            End If
                        Next
                    End If
                End If

            Else ' no incomer swb
                ' These entities are themselves supply points. Only InTx searches for a supply-fed
                ' board; ups and lcolumn always fall back to their own _pdc.
                If c.EntityType = PDEntiryType.InTx OrElse c.EntityType = PDEntiryType.ups OrElse c.EntityType = PDEntiryType.lcolumn Then
                    'Find supply fed board
                    Dim cpd_incomer As Xml.Linq.XElement = If(c.EntityType = PDEntiryType.InTx, SupplyFedBoardPdc(c, Nothing), Nothing)
                    If cpd_incomer IsNot Nothing Then
                        OvercurrentPd = cpd_incomer.Element("OvercurrentPd")
                        ovcurrent_pd_protected = True
                        AddOnRcdPd = cpd_incomer.Element("AddOnRcdPd")
                        If AddOnRcdPd IsNot Nothing Then
                            rcd_used = AddOnRcdPd.Element("Used")
                        End If
                    Else 'keep as it is
                        OvercurrentPd = c.x.Element("_pdc").Element("OvercurrentPd")
                        Try
                            ' A missing Protected element gives False. A value that fails to
                            ' convert raises an exception, which is caught and also treated as
                            ' False.
                            ovcurrent_pd_protected = c.x.Element("_pdc").Element("Protected") IsNot Nothing AndAlso CBool(c.x.Element("_pdc").Element("Protected"))
                        Catch ex As Exception
                            ovcurrent_pd_protected = False
                        End Try
                        Try
                            ' A failure reading the RCD here is swallowed, which leaves rcd_used
                            ' False.
                            AddOnRcdPd = c.x.Element("_pdc").Element("AddOnRcdPd")
                            If AddOnRcdPd IsNot Nothing Then
                                rcd_used = AddOnRcdPd.Element("Used")
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                ElseIf c.EntityType = PDEntiryType.InTx OrElse c.EntityType = PDEntiryType.InTx Then
                    OvercurrentPd = c.x.Element("_pdc").Element("OvercurrentPd")
                    Try
                        ovcurrent_pd_protected = c.x.Element("_pdc").Element("Protected") IsNot Nothing AndAlso CBool(c.x.Element("_pdc").Element("Protected"))
                    Catch ex As Exception
                        ovcurrent_pd_protected = False
                    End Try
                    Try
                        AddOnRcdPd = c.x.Element("_pdc").Element("AddOnRcdPd")
                        If AddOnRcdPd IsNot Nothing Then
                            rcd_used = AddOnRcdPd.Element("Used")
                        End If
                    Catch ex As Exception

                    End Try
                ElseIf c.Source IsNot Nothing AndAlso c.Source.Count > 0 Then
                    If c.Source(0).EntityType = PDEntiryType.InTx Then
                        ' Here c is passed as the second argument, whereas the transformer case
                        ' above passes Nothing. A Nothing result falls back to the transformer's
                        ' own _pdc.
                        Dim cpd_incomer As Xml.Linq.XElement = SupplyFedBoardPdc(c.Source(0), c)
                        If cpd_incomer IsNot Nothing Then
                            OvercurrentPd = cpd_incomer.Element("OvercurrentPd")
                            ovcurrent_pd_protected = True
                            AddOnRcdPd = cpd_incomer.Element("AddOnRcdPd")
                            If AddOnRcdPd IsNot Nothing Then
                                rcd_used = AddOnRcdPd.Element("Used")
                            End If

                        Else 'keep as it is
                            OvercurrentPd = c.Source(0).x.Element("_pdc").Element("OvercurrentPd")
                            Try
                                ovcurrent_pd_protected = c.Source(0).x.Element("_pdc").Element("Protected") IsNot Nothing AndAlso CBool(c.Source(0).x.Element("_pdc").Element("Protected"))
                            Catch ex As Exception
                                ovcurrent_pd_protected = False
                            End Try
                            Try
                                AddOnRcdPd = c.Source(0).x.Element("_pdc").Element("AddOnRcdPd")
                                If AddOnRcdPd IsNot Nothing Then
                                    rcd_used = AddOnRcdPd.Element("Used")
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    ElseIf c.Source(0).EntityType = PDEntiryType.swb OrElse c.Source(0).EntityType = PDEntiryType.ats Then
                        ' The switchboard or ATS holds one link entry per connection, and the
                        ' entry whose Key/Id equals c.Id is the one used. If none matches, both
                        ' devices stay Nothing.
                        For Each cpd As Xml.Linq.XElement In c.Source(0).x.Element("_linkPdc").Elements
                            If cpd.Element("Key").Element("Id").Value = c.Id Then
                                OvercurrentPd = cpd.Element("Value").Element("OvercurrentPd")

                                Try
                                    ovcurrent_pd_protected = cpd.Element("Value").Element("Protected")
                                Catch ex As Exception
                                    ovcurrent_pd_protected = False
                                End Try

                                Try
                                    AddOnRcdPd = cpd.Element("Value").Element("AddOnRcdPd")
                                    If AddOnRcdPd IsNot Nothing Then
                                        rcd_used = AddOnRcdPd.Element("Used")
                                    End If
                                Catch ex As Exception

                                End Try
                                Exit For
                            End If
                        Next
                    ElseIf c.Source.Count > 0 AndAlso c.Source(0).EntityType = PDEntiryType.jb AndAlso c.Source(0).Source.Count > 0 AndAlso c.Source(0).Source(0).EntityType = PDEntiryType.swb AndAlso c.Source(0).IsMotorStarterWithCable Then
                        For Each cpd As Xml.Linq.XElement In c.Source(0).Source(0).x.Element("_linkPdc").Elements
                            If cpd.Element("Key").Element("Id").Value = c.Source(0).Id Then
                                OvercurrentPd = cpd.Element("Value").Element("OvercurrentPd")

                                Try
                                    ovcurrent_pd_protected = cpd.Element("Value").Element("Protected")
                                Catch ex As Exception
                                    ovcurrent_pd_protected = False
                                End Try

                                Try
                                    AddOnRcdPd = cpd.Element("Value").Element("AddOnRcdPd")
                                    If AddOnRcdPd IsNot Nothing Then
                                        rcd_used = AddOnRcdPd.Element("Used")
                                    End If
                                Catch ex As Exception

                                End Try
                                Exit For
                            End If
                        Next
                        ' The junction box id is recorded when either flag is set. Because
                        ' ovcurrent_pd_protected starts True, this also happens when no entry
                        ' matched.
                        If ovcurrent_pd_protected OrElse rcd_used Then
                            eom._tmp_fix_protection_motor_starter_pd_imp = c.Source(0).Id 'protection from jb consuming the swb
                        End If

                    ElseIf c.Source(0).EntityType = PDEntiryType.tapoff Then
                        Try
                            ' Tap-offs keep their device under "PDC" rather than "_pdc". A missing
                            ' element is swallowed, which leaves OvercurrentPd Nothing.
                            OvercurrentPd = c.Source(0).x.Element("PDC").Element("OvercurrentPd")
                            ovcurrent_pd_protected = c.Source(0).x.Element("PDC").Element("Protected")
                        Catch ex As Exception

                        End Try
                        Try
                            AddOnRcdPd = c.Source(0).x.Element("PDC").Element("AddOnRcdPd")
                            If AddOnRcdPd IsNot Nothing Then
                                rcd_used = AddOnRcdPd.Element("Used")
                            End If
                        Catch ex As Exception

                        End Try
                    ElseIf c.Source(0).EntityType = PDEntiryType.db OrElse c.Source(0).EntityType = PDEntiryType.cu Then 'consumer connected to db or cu
                        For Each circuitPd As Xml.Linq.XElement In c.Source(0).x.Element("_circuitPdc").Elements
                            ' A db or cu circuit must match on both way number and phase. For
                            ' example, way 3 on one phase does not match way 3 on another. The
                            ' Protected conversion in this branch is not wrapped in a Try.
                            If circuitPd.Element("Key").Element("WayNo").Value = c.x.Element("BoardWay").Value AndAlso circuitPd.Element("Key").Element("Phase").Element("m_Phase").Value = c.x.Element("Phase").Element("m_Phase").Value Then
                                OvercurrentPd = circuitPd.Element("Value").Element("OvercurrentPd")
                                ovcurrent_pd_protected = circuitPd.Element("Value").Element("Protected")
                                Try
                                    AddOnRcdPd = circuitPd.Element("Value").Element("AddOnRcdPd")
                                    If AddOnRcdPd IsNot Nothing Then
                                        rcd_used = AddOnRcdPd.Element("Used")
                                    End If
                                Catch ex As Exception

                                End Try
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If

            ' An HV device skips every setting below that depends on it not being HV
            ' (short-circuit use, Inn, AFDD, RCD), but it still gets a code lookup or is queued.
            Dim isHvPd As Boolean = False
            If OvercurrentPd IsNot Nothing Then

                If OvercurrentPd.Element("IsHv").Value = "true" Then
                    isHvPd = True
                End If


                If Not isHvPd Then
                    If incomer_swb Then
                        ' From OvercurrentPd, two Parent steps reach the _linkPdc entry that holds
                        ' Key/Id, and four reach the board element that holds DestinationLinks.
                        Dim incomer_cpd_id As String = OvercurrentPd.Parent.Parent.Element("Key").Element("Id").Value
                        Dim tmp_useIncomerSC As Boolean = ovcurrent_pd_protected
                        ' If the entry's Id also appears among the board's DestinationLinks,
                        ' useIncomerSC is forced False and no_incomer_found is set. When that flag
                        ' is passed back as True, a repeat call reads the last link entry.
                        For Each dl As Xml.Linq.XElement In OvercurrentPd.Parent.Parent.Parent.Parent.Element("DestinationLinks").Elements
                            If dl.Element("Id").Value = incomer_cpd_id Then
                                tmp_useIncomerSC = False
                                no_incomer_found = True
                                Exit For
                            End If
                        Next

                        ' The incomer fields exist only on the db type, so eom must be a db
                        ' whenever incomer_swb is True, or this cast throws.
                        CType(eom, ElectricalOMCommon.db).useIncomerSC = tmp_useIncomerSC

                    Else
                        eom._useCPD = ovcurrent_pd_protected
                    End If

                End If
                If Not incomer_swb Then
                    ' A device is marked auto-rated only when it is not HV and its AutoRating is
                    ' true. Incomers are not marked at all.
                    PDMarkAuto(PDAutoDeviceElements, eom, Not isHvPd AndAlso PDIsTrue(OvercurrentPd.Element("AutoRating")))
                End If

                If Not isHvPd Then 'LLtest
                    If Not incomer_swb Then
                        If eom.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FinalConnection Then 'Final Conn
                            ' The AFDD add-on sits beside OvercurrentPd under the same parent, and
                            ' it is honoured only for final connections.
                            Dim addonAfddPd As Xml.Linq.XElement = OvercurrentPd.Parent.Element("AddOnAfddPd")
                            If addonAfddPd IsNot Nothing AndAlso addonAfddPd.Element("Used") IsNot Nothing AndAlso addonAfddPd.Element("Used").Value.ToLower = "true" Then
                                eom._AFDD = True
                            End If
                        End If
                    End If
                End If

                Dim pd_family As String = OvercurrentPd.Element("_pdKey").Element("_PDFamily").Value
                Dim pd_manufacturer As String = OvercurrentPd.Element("_pdKey").Element("_PDManufacturer").Value
                Dim pd_protection As String = OvercurrentPd.Element("_pdKey").Element("_PDProtection").Value
                Dim pd_type As String = OvercurrentPd.Element("_pdKey").Element("_PDType").Value

                ' Rating and ICU come through XElement-to-String conversion, which gives Nothing
                ' when the element is absent.
                Dim pd_rating As String = OvercurrentPd.Element("Rating")
                Dim pd_icu As String = OvercurrentPd.Element("ICU")
                If pd_icu IsNot Nothing Then
                    If IsNumeric(pd_icu) Then
                        ' A numeric ICU is divided by 1000 before lookup. For example, "10000"
                        ' becomes 10 and is stored back as the text "10".
                        pd_icu = pd_icu / 1000
                    End If
                End If


                ' The cache key joins the five fields with "_". For example, manufacturer M,
                ' family F, protection P, type T and rating 32 give "M_F_P_T_32". ICU is not part
                ' of the key, so the ICU seen on the first lookup decides the cached code.
                Dim tmp_key As String = pd_manufacturer & "_" & pd_family & "_" & pd_protection & "_" & pd_type & "_" & pd_rating
                Dim eom_pd_id As String = Nothing
                If Not isHvPd Then
                    ' Inn is set only for a positive numeric rating. A rating of "0", a blank or
                    ' text leaves the previous value in place.
                    If pd_rating IsNot Nothing AndAlso Not pd_rating.Length = 0 AndAlso IsNumeric(pd_rating) AndAlso CDbl(pd_rating) > 0 Then
                        If incomer_swb Then
                            CType(eom, ElectricalOMCommon.db).IncomerInn = CDbl(pd_rating)
                        Else
                            eom.Inn = CDbl(pd_rating)
                        End If

                    End If
                End If

                If DicPDtoEOMPDId.ContainsKey(tmp_key) Then
                    eom_pd_id = DicPDtoEOMPDId(tmp_key)
                Else

                    eom_pd_id = getEomCodeFromPDdevice(pd_manufacturer, pd_family, pd_protection, pd_type, pd_rating, pd_icu)

                    ' Only successful lookups are cached, so a key whose lookup returned Nothing
                    ' is looked up again on the next call.
                    If eom_pd_id IsNot Nothing Then
                        DicPDtoEOMPDId.Add(tmp_key, eom_pd_id)
                        'Check if AFDD
                        If tmp_key.Contains("AFDD") Then
                            If afdd_devices Is Nothing Then
                                afdd_devices = New Dictionary(Of String, Boolean)
                            End If
                            If Not afdd_devices.ContainsKey(eom_pd_id) Then
                                afdd_devices.Add(eom_pd_id, True)
                            End If
                        End If
                    End If
                End If

                ' A value of -1 means no overload adjustment. An adjusted range is rounded to four
                ' decimals, for example 0.83333 becomes 0.8333, and a parse failure keeps -1.
                Dim pd_ovld_range As Double = -1
                Try
                    If OvercurrentPd.Element("OverloadAdjusted") IsNot Nothing AndAlso OvercurrentPd.Element("OverloadAdjusted").Value.ToLower = "true" Then
                        pd_ovld_range = CDbl(OvercurrentPd.Element("OverloadAdjustmentRange").Value)
                        pd_ovld_range = Math.Round(pd_ovld_range, 4)
                    End If
                Catch
                End Try


                If eom_pd_id IsNot Nothing Then
                    If incomer_swb Then
                        CType(eom, ElectricalOMCommon.db)._PDSCIncomerId = eom_pd_id
                    Else

                        eom._PDSCId = eom_pd_id
                        If afdd_devices IsNot Nothing AndAlso afdd_devices.ContainsKey(eom_pd_id) Then
                            If eom.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FinalConnection Then
                                eom._AFDD = True
                            End If

                        End If
                    End If

                Else
                    ' Devices with no code are grouped under a space-separated family key that
                    ' leaves out the rating. Each queued array holds, in order, the element, the
                    ' incomer flag, the overload range, the rating and the HV flag.
                    Dim tmp_family_key As String = pd_manufacturer & " " & pd_family & " " & pd_protection & " " & pd_type
                    If Not mapping_famelies.ContainsKey(tmp_family_key) Then
                        mapping_famelies.Add(tmp_family_key, New ArrayList)
                    End If
                    mapping_famelies(tmp_family_key).Add({eom, incomer_swb, pd_ovld_range, pd_rating, isHvPd})
                End If

            Else
                ' With no protective device found, the element is set not to use a CPD, and
                ' non-incomers are marked as not auto-rated.
                eom._useCPD = False
                If Not incomer_swb Then
                    PDMarkAuto(PDAutoDeviceElements, eom, False)
                End If
            End If

            If Not isHvPd Then

                ' An RCD applies only when an AddOnRcdPd exists and its Used flag converted to
                ' True.
                If AddOnRcdPd IsNot Nothing Then
                    If rcd_used Then
                        If incomer_swb Then
                            CType(eom, ElectricalOMCommon.db).useIncomerEarth = True
                        Else
                            ' The use flag is set before the Try. A failure while reading the RCD
                            ' key still leaves the RCD enabled, with whatever _RCDId was already
                            ' there.
                            eom._use_rcd = True
                        End If
                        Try
                            Dim pd_type As String = AddOnRcdPd.Element("_pdKey").Element("_PDType").Value
                            Dim pd_protection As String = AddOnRcdPd.Element("_pdKey").Element("_PDProtection").Value
                            'generic rcd
                            Dim pd_rating As String = AddOnRcdPd.Element("Rating").Value
                            ' A default generic RCD code is chosen from the sensitivity text and
                            ' from whether the protection mentions "Delayed". Any other
                            ' sensitivity leaves _RCDId unchanged at this step.
                            If pd_type = "10mA" Then
                                eom._RCDId = "6AE248A444649E9B229E550B"
                            ElseIf pd_type = "100mA" Then

                                If pd_protection.Contains("Delayed") Then
                                    eom._RCDId = "468363F18F13BA5D35D0F69B"
                                Else
                                    eom._RCDId = "368D562D35098B296FF2432E"
                                End If

                            ElseIf pd_type = "300mA" Then

                                If pd_protection.Contains("Delayed") Then
                                    eom._RCDId = "400957EE6049C6D0E736BA9D"
                                Else
                                    eom._RCDId = "1AB8EA688F6B0BD1936074"
                                End If

                            ElseIf pd_type = "500mA" Then
                                If pd_protection.Contains("Delayed") Then
                                    eom._RCDId = "C8450B96FF1A731B31A48379"
                                Else
                                    eom._RCDId = "9441C018B2DA20D25689E951"
                                End If
                            End If
                            ' This key has the same shape as the overcurrent cache key with
                            ' manufacturer "Generic" and family "RCD", so a generic RCD cached
                            ' earlier is reused. A fresh lookup replaces the default only when it
                            ' returns a code, and that result is not cached here.
                            Dim pf_rcd As String = "Generic_RCD_" & pd_protection & "_" & pd_type & "_" & pd_rating
                            If DicPDtoEOMPDId.ContainsKey(pf_rcd) Then
                                eom._RCDId = DicPDtoEOMPDId(pf_rcd)
                            Else
                                Dim rcd_device As String = getEomCodeFromPDdevice("Generic", "RCD", pd_protection, pd_type, pd_rating, "")
                                If rcd_device IsNot Nothing Then
                                    eom._RCDId = rcd_device
                                End If
                            End If
                            If incomer_swb Then
                                ' The incomer copy is taken after all overrides, so it matches the
                                ' final _RCDId.
                                CType(eom, ElectricalOMCommon.db)._RCDIncomerId = eom._RCDId
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If

            ' Stores the chosen OvercurrentPd on the element; it is Nothing when none was found.
            eom._pf_xel_pd_im = OvercurrentPd
        End Function



    End Class
End Module
