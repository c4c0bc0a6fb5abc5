' Converts the calculated state of one electrical tree node, a distribution board (db) or a final
' circuit, into an ELEMENT row of report values and a Labels row of captions for the analytical
' calculation report. The one method reads the node, its report parent, the supply and the main
' object. It also reads module-wide state such as lang, GlobalData and the visited set held by
' reportview. Captions come first, chosen by report language, and later value steps rewrite some
' of them when a value changes form (Zs, touch voltage, earth fault, inverter), so label and value
' steps must keep their order. Values flow from per-phase loads to kVA, kW and kVAr cells, then to
' impedances, voltage drops and fault figures, and a final pass dashes every column of a phase the
' node does not use.
Imports ElectricalOMCommon

Partial Module ReportDataSetFunctions

    ''' <summary>
    ''' Builds one ELEMENT row and its matching Labels row for an element's calculation report and
    ''' adds both to data at the very end, so an early Exit Sub leaves data unchanged. The steps run
    ''' in order: labels are set in the report language, then loads and currents per phase, cable
    ''' and installation data, protective devices, impedances, voltage drop and fault results. Many
    ''' later steps overwrite earlier ones on purpose. allowOnlyElement skips the SkipReport filter
    ''' and the visited-element check, so the same element can be reported again.
    ''' </summary>
    Public Sub AddAnalyticalCalculationRow(ByVal DBparent As Tree.TreeNode, ByVal element As element, ByVal data As AnalyticalCalculationsDataSet, ByVal supply As ElectricalOMCommon.supply, ByVal new_main As main, ByRef next_way As Double, doWays As Boolean, allowOnlyElement As Boolean)
        ' Each of these guards returns before either row exists and before the visited set is
        ' touched, so a filtered node is never recorded as visited. SkipReport receives the
        ' project's ExcludeExisting setting. allowOnlyElement turns off only this first test:
        ' spares and the kind test below still apply to a forced report.
        If Not allowOnlyElement AndAlso element.SkipReport(new_main.ProjectData.ExcludeExisting) Then Exit Sub
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Then Exit Sub
        ' The TreeNodeType test comes first, so only a final circuit whose kind is "1000" is
        ' dropped. A board carrying the same kind text is still reported.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso element.kind = "1000" Then
            Exit Sub
        End If

        ' calc_aashto follows the global core regulation, while calc_nec follows this element's
        ' own cable standard, so the two can disagree. Several captions and values below need both
        ' to be True, for example the allowed-capacity wording and the it_allowable value. Working
        ' them out once keeps the caption branches and the value branches testing the same
        ' condition.
        Dim calc_aashto As Boolean = GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.AASHTO
        Dim calc_nec As Boolean = element._StandardForCable = "NEC US"
        ' With allowOnlyElement the visited set is neither checked nor updated. A forced report of
        ' an element therefore does not stop a later normal call from adding the same element
        ' again.
        If Not allowOnlyElement Then
            ' Skips an element already reported in this run. When VisitedElements is Nothing,
            ' nothing is skipped and duplicates can be added.
            If reportview.VisitedElements IsNot Nothing Then
                If reportview.VisitedElements.Contains(element) Then Exit Sub

                reportview.VisitedElements.Add(element)
            End If
        End If

        ' The impedance magnitudes below (z1, z2, the local-earth Ze_earth and Ze_phase) multiply
        ' their reactance by this factor before squaring. Without an active supply it stays 1, so
        ' reactances are used as stored. Example: X 0.04 Ω with a factor of 1.2 enters the
        ' magnitude as 0.048 Ω.
        Dim freqXMultiplier As Double = 1
        If element.ActiveSupply IsNot Nothing Then
            freqXMultiplier = element.ActiveSupply.FreqXMultiplier
        End If

        ' Per-phase working values. Pact_ holds kW, Preact_ the apparent power that fills the kVA
        ' columns, Qreact_ the reactive part for the kVAr columns, PF_ the power factor and Ib_
        ' the current. Doubles start at 0, so a phase that no branch writes reports 0 until the
        ' nominal_phase step near the end dashes it.
        Dim PF_L1, PF_L2, PF_L3, Pact_L1, Pact_L2, Pact_L3, Preact_L1, Preact_L2, Preact_L3, Ib_L1, Ib_L2, Ib_L3, Qreact_L1, Qreact_L2, Qreact_L3 As Double
        ' NewRow gives a detached row with the table's columns. A column with no default stays
        ' DBNull until it is written, which is why the VSD step near the end tests PD_description
        ' with IsDBNull before reading it. Because the row is detached, any value written early
        ' can be rewritten freely by a later step.
        Dim row As AnalyticalCalculationsDataSet.ELEMENTRow = data.ELEMENT.NewRow()

        ' cable describes the cable actually fitted (CableActualCode). It supplies the
        ' description, armour and material. CurrentCostCable is looked up by cable_code and
        ' supplies the rating table reference at 1293-1322 and 1343.
        Dim cable As Hashtable = ElectricalOMCommon.Electrical2OMeditionFunctions.getCable(element.CableActualCode)
        ' Values from both tables are read by string key, often with the language suffix appended,
        ' as in "description" & lang or "armour" & lang. A Hashtable returns Nothing for a key it
        ' lacks. Optional entries such as IsArmourSheath, Run70, flexible, vfd_cable_armour,
        ' table3Ph and hide_soil_factor are therefore tested with ContainsKey before use.
        Dim CurrentCostCable As Hashtable = ElectricalOMCommon.Electrical2OMeditionFunctions.getCable(element.cable_code)

        ' One Labels row is built for each element, so the captions can differ from row to row,
        ' for example by DC, busbar, regulation or inverter state, rather than being fixed for the
        ' whole report.
        Dim labels As AnalyticalCalculationsDataSet.LabelsRow = data.Labels.NewRow()
        ' Lower-cased once, so the Contains tests below match whatever the case of the stored
        ' text. The test at 1918-1919 compares element.CPC_Installation as stored, so there the
        ' case must match exactly.
        Dim CPCInstallation As String = element.CPC_Installation.ToLower

        labels.File_label = new_main.FILENAME_PATH
        labels.License_label = ReportLicenseLabel(new_main.RegulationString(), False)
        ' Uses the same precedence as the caption blocks below: Polish report language first, then
        ' lang for English, with Greek as the default. Turkish is not tested here, so a Turkish
        ' report gets the English or the Greek client caption according to lang.
        Dim client_label As String = "Πελάτης: "
        If new_main.getLangReport = main.EnumLangReport.Polish Then
            client_label = "Klient: "
        ElseIf lang = "_en" Then
            client_label = "Client: "
        End If

        labels.Project_label = _ProjectData(new_main).ProjectInfo.Title & vbCrLf & client_label & _ProjectData(new_main).ProjectInfo.GetClientDetail(True)
        ' element_key here and element_name at 719-722 are built the same way, with the supply
        ' name prefixed when the parent is a supply. The report links the two rows by this value,
        ' so change both together.
        labels.element_key = CType(element, TreeNode).Name

        If TypeOf DBparent Is supply Then
            labels.element_key = CType(DBparent, TreeNode).Name & "_" & CType(element, TreeNode).Name
        End If

        labels.Report_label = ElectricalOM.reportview.ReportDescription(reportview.EnumReportType.AnalyticalCalculations) & " report : " & element.Description

        Dim isArmourSheath As Boolean = False
        ' Only the presence of the key counts. Its value is never read here.
        If cable.ContainsKey("IsArmourSheath") Then
            isArmourSheath = True
        End If

        ' DC circuits print a single pole column. L1 becomes "L+", L2 and L3 are blanked, and the
        ' neutral column carries L- and the totals. None of the language blocks below writes these
        ' *_TXT fields, so these captions survive them. AC circuits take the user's own phase
        ' names for both the load and the voltage-drop columns.
        If element.DC Then
            labels.L1_TXT = "L+"
            labels.L2_TXT = ""
            labels.L3_TXT = ""
            labels.VD_L1_TXT = "L"
            labels.VD_L2_TXT = ""
            labels.VD_L3_TXT = ""
            labels.N_TXT = "L-/Totals"
        Else
            labels.L1_TXT = new_main.UserL1Txt
            labels.L2_TXT = new_main.UserL2Txt
            labels.L3_TXT = new_main.UserL3Txt
            labels.VD_L1_TXT = new_main.UserL1Txt
            labels.VD_L2_TXT = new_main.UserL2Txt
            labels.VD_L3_TXT = new_main.UserL3Txt
            labels.N_TXT = "N/Totals"
        End If

        ' The Turkish and Polish branches follow the report language. The English branch follows
        ' lang. Greek is the fallback when neither selects another language.
        If new_main.getLangReport = main.EnumLangReport.Turkish Then
            labels.description = "Açıklama"
            labels.source = "Supply from"
            labels.phase = "Gerilim / Faz"
            labels.kind_description = "Devre türü"
            labels.remarks = "Remarks"
            labels.cable_description = "İletken türü"
            labels.conductors = "Conductors"
            labels.cable_element = "Element"
            labels.overcurrent = "Overcurrent"
            ' Armour caption precedence, repeated in each language block: busbar casing first,
            ' then sheath when the cable table has an IsArmourSheath key, then an earth-continuity
            ' caption when HasArmourN is set, otherwise plain armour. The busbar caption chosen
            ' here can still be replaced after the language blocks.
            If element.IsBusbar Then
                labels.cable_armour = "Casing"
            Else
                If isArmourSheath Then
                    labels.cable_armour = "Kılıf"
                Else
                    If element.HasArmourN Then
                        labels.cable_armour = "Toprak devamlılık iletkeni"
                    Else
                        labels.cable_armour = "Zırh"
                    End If
                End If
            End If

            labels.cable_temp = "Sıcaklık (°C)"
            labels.cable_table = "Referans"
            labels.data_title = "Devre tasarım bilgisi"
            labels.calcs_title = "Devre hesaplamaları"
            labels.installation_description = "Tesis yöntemi"
            labels.installationSetting = "Ayarlar"
            labels.CorectionFactors = "Düzeltme katsayıları"
            labels.cpc_setting = "Tesisat ayarları"
            labels.CPC_installation = "Koruyucu iletken"
            If element.IsBusbar Then
                labels.CPC_conductor = "Dahili Basbar(mm²)"
            Else
                ' Text naming "separate" together with "integral" or "core and sep" gets the
                ' combined label and skips the single-kind choice below.
                If CPCInstallation.Contains("integral") OrElse CPCInstallation.Contains("core and sep") Then
                    If CPCInstallation.Contains("separate") Then
                        labels.CPC_conductor = "Ayrı ve tamamlayıcı(mm²)"
                        GoTo verify2
                    End If
                End If
                ' Reached when the combined case did not apply. Text containing "integral" gets
                ' the integral caption. Everything else gets the separate-conductor caption,
                ' including an empty installation text and "core and sep" without "separate".
                If CPCInstallation.Contains("integral") Then
                    labels.CPC_conductor = "Tamamlayıcı iletken (mm²)"
                Else
                    labels.CPC_conductor = "Ayrı iletken (mm²)"
                End If
            End If
' Both the combined-caption jump and the normal path arrive here. CPC_armour is reset to the
' "other CPC" default, so nothing set earlier in this block feeds into it.
verify2:
            labels.CPC_armour = "Diğer DKİ"
            If element.IsBusbar Then
                labels.CPC_armour = "Basbar kaplaması"
            Else
                ' The later conduit and trunking tests append to the armour/sheath label when that
                ' also applies, or replace the default "other CPC" label when it does not.
                ' Example: "armour ... conduit" gives "Armour/Steel conduit (mm²)".
                If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                    If isArmourSheath Then
                        labels.CPC_armour = "Kılıf"
                    Else
                        If element.HasArmourN Then
                            labels.CPC_armour = "Toprak devamlılık iletkeni"
                        Else
                            labels.CPC_armour = "Zırh"
                        End If
                    End If
                End If

                If CPCInstallation.Contains("conduit") Then
                    If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                        labels.CPC_armour &= "/Çelik boru"
                    Else
                        labels.CPC_armour = "Çelik boru"
                    End If
                End If


                If CPCInstallation.Contains("trunking") = True Then
                    If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                        labels.CPC_armour &= "/Çelik kanal"
                    Else
                        labels.CPC_armour = "Çelik kanal"
                    End If
                End If

            End If
            ' Sits after the busbar branch closes, so in this block the busbar casing caption gets
            ' the unit suffix too. The Polish and English blocks instead blank the busbar caption
            ' and add no suffix.
            labels.CPC_armour &= " (mm²)"
            If element.IsBusbar Then
                labels.CPC_total = "Total (mm²)"
            Else
                labels.CPC_total = "Toplam Faz İletken Eşdeğeri (mm²)"
            End If
            labels.PD_description = "Koruyucu cihazlar"
            labels.PD_Earth_description = "RDC/Toprak arızası cihazı"

            labels.Currents_Label = "Akımlar (A)"
            labels.Ib = "Tasarım akımı-Ib"
            ' The x 1.8 caption pairs with the 1.8 motorLoadFactor applied to the Ib value near
            ' the end, so the two must change together.
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso element.TypeElement.LightingWithGearLosses Then
                labels.Ib = "Tasarım akımı-Ib x 1.8"
            End If

            ' HasSettings chooses the In/Ir caption here. The value text is built later, where
            ' IsAdjustable decides whether the set current is added, so caption and value depend
            ' on two separate device properties.
            If element.DeviceInSC.HasSettings Then
                labels._In = "Aşırı yük koruması - In/Ir"
            Else
                labels._In = "Aşırı yük koruması - In"
            End If

            labels.Iz = "En az iletken kapasitesi-minIz"
            labels.It = "Gerçek iletken değeri-It"

            labels.Z_Label = "Empedanslar (Ω)"
            labels.z1 = "Faz iletkeni" & vbCrLf & "Z1"
            labels.z2 = "DKİ" & vbCrLf & "Z2"
            labels.Ze_phase = "Harici faz"
            labels.Ze_or_Ra_Label = "Harici toprak"

            labels.load_factors_label = "Yük katsayıları"
            labels.pf = "Güç katsayıları"
            ' For power-factor correction elements this column carries the correction setting
            ' rather than a load power factor. That matches the kind description, which quotes
            ' element.pf, and the later step that moves the load figure into the kVAr columns.
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso Not element.TypeElement Is Nothing AndAlso element.TypeElement.IsPFC Then
                labels.pf = "cosφ düzelteme"
            End If

            labels.harmonics = "3ncü Harmonik (%)"
            labels.df = "Diversite katsayısı"
            labels.Spare_percentage = "Yedek (%)"
            ' Final circuits get the diversified-load caption and boards the design-load caption.
            ' Rectifier boards and single-phase boards acting as three-phase are relabelled "Total
            ' Load" when their loads are read further down.
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                labels.calcs_per_phase = "Diversite yükü"
            Else
                labels.calcs_per_phase = "Tasarım yükü"
            End If
            labels.Ib_L1L2L3 = "Akım (A)"
            labels.KVA_L1L2L3 = "Yük (kVA)"
            labels.KW_L1L2L3 = "Resiztif (kW)"
            labels.KVAr_L1L2L3 = "Reaktif (kVAr)"
            labels.voltagedrop_label = "Gerilim düşümü"
            labels.max_voltdrop = "Sınır"
            labels.vd_source = "Kaynak"
            labels.VD_Cable = "Devre"
            labels.VD_FromSource = "Toplam"
            labels.EarthFault_label = "Toprak Arızası Hesaplamaları"
            labels.PhaseFault_label = "Faz Arızası Hesaplamaları"
            labels.EarthFault_time = "En Kısa Açma Süresi (s)"
            labels.ShortFault_DeviceTime = "Cihaz açma süresi (s)"
            labels.EarthFault_minCPC = "En az DKİ (mm²)"
            labels.maxFaultAtStart = "Başlangıç noktasında en fazla/az (kA)"
            labels.ShortFault_maxCurrent = "Son noktada en fazla (kA)"
            labels.ShortFault_minCurrent = "Son noktada en az (kA)"
            ' The unit is read from the element type itself rather than from this element, so
            ' every row of the report uses the same unit text.
            labels.length = "Length (" & ElectricalOMCommon.element.ReportLengthUnit & ")"


        ElseIf new_main.getLangReport = main.EnumLangReport.Polish Then
            labels.remarks = "Uwagi"
            labels.description = "Opis obwodu"
            labels.source = "Zasilane z"
            labels.phase = "Napięcie / Faza"
            labels.kind_description = "Typ obwodu"
            labels.overcurrent = "Przeciążenie"
            labels.cable_description = "Typ przewodu"
            labels.conductors = "Przewody"
            labels.cable_element = "Element"
            If element.IsBusbar Then
                labels.cable_armour = "Osłona"
            Else
                If isArmourSheath Then
                    labels.cable_armour = "Płaszcz"
                Else
                    If element.HasArmourN Then
                        labels.cable_armour = "Przewód ciągłości ziemi"
                    Else
                        labels.cable_armour = "Osłona"
                    End If
                End If
            End If

            labels.cable_temp = "Temp. (°C)"
            labels.cable_table = "Ref."
            labels.data_title = "Dane projektowe obwodu"
            labels.calcs_title = "Obliczenia obwodu"
            labels.installation_description = "Metoda instalacji"
            labels.installationSetting = "Ustawienia"
            labels.CorectionFactors = "Cz. korekcyjne"
            labels.cpc_setting = "Ustawienia instalacji"
            labels.CPC_installation = "Przewód ochronny"

            ' Unlike the Turkish block, a busbar here gets empty CPC conductor and armour captions
            ' with no unit suffix, because the suffix is appended inside the non-busbar branch.
            If element.IsBusbar Then
                labels.CPC_conductor = ""
            Else
                If CPCInstallation.Contains("integral") OrElse CPCInstallation.Contains("core and sep") Then
                    If CPCInstallation.Contains("separate") Then
                        labels.CPC_conductor = "Oddzielny i Integralny (mm²)"
                        GoTo verify1
                    End If
                End If
                If CPCInstallation.Contains("integral") Then
                    labels.CPC_conductor = "Integralny przewód (mm²)"
                Else
                    labels.CPC_conductor = "Oddzielny przewód (mm²)"
                End If
            End If
verify1:
            labels.CPC_armour = "Inny CPC"
            If element.IsBusbar Then
                labels.CPC_armour = ""
            Else
                If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                    If isArmourSheath Then
                        labels.CPC_armour = "Płaszcz"
                    Else
                        If element.HasArmourN Then
                            labels.CPC_armour = "Przewód ciągłości ziemi"
                        Else
                            labels.CPC_armour = "Osłona"
                        End If
                    End If

                End If

                If CPCInstallation.Contains("conduit") Then
                    If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                        labels.CPC_armour &= "/Rura stalowa"
                    Else
                        labels.CPC_armour = "Rura stalowa"
                    End If
                End If

                If CPCInstallation.Contains("trunking") = True Then
                    If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                        labels.CPC_armour &= "/Pudełko stalowe"
                    Else
                        labels.CPC_armour = "Pudełko stalowe"
                    End If
                End If
                labels.CPC_armour &= " (mm²)"
            End If
            If element.IsBusbar Then
                labels.CPC_total = "Całkowite (mm²)"
            Else
                ' The caption embeds the cable table's element value, the same entry that later
                ' decides whether the conductor is reported as aluminium.
                labels.CPC_total = "Całkowite równoważne " & cable("element") & " " & "(mm²)"
            End If
            labels.PD_description = "Urządzenia ochronne"
            labels.PD_Earth_description = "RCD/Earth fault"

            labels.Currents_Label = "Prądy (A)"
            ' vbCrLf puts the symbol on its own line under the caption, as in the English block.
            ' The Turkish and Greek captions keep it on one line.
            labels.Ib = "Prąd projektowy" & vbCrLf & "Ib"

            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso element.TypeElement.LightingWithGearLosses Then
                labels.Ib = "Prąd projektowy" & vbCrLf & "Ib x 1.8"
            End If

            If element.DeviceInSC.HasSettings Then
                labels._In = "Zabezpieczenie przeciążeniowe - In/Ir"
            Else
                labels._In = "Zabezpieczenie przeciążeniowe - In"
            End If

            labels.Iz = "Min. efektywna pojemność przew" & vbCrLf & "min Iz"
            labels.It = "Tabulowana pojemność przew" & vbCrLf & "It"

            labels.Z_Label = "Impedancje przy pełnym obciążeniu (Ω)"
            labels.z1 = "Przewód fazowy" & vbCrLf & "Z1"
            labels.z2 = "CPC" & vbCrLf & "Z2"
            labels.Ze_phase = "Faza zewnętrzna"
            labels.Ze_or_Ra_Label = "Ziemia zewnętrzna"

            labels.load_factors_label = "Czynniki obciążenia"
            labels.pf = "Współczynnik mocy"
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso Not element.TypeElement Is Nothing AndAlso element.TypeElement.IsPFC Then
                labels.pf = "Korekcja cosφ"
            End If
            labels.harmonics = "3. harmoniczna (%)"
            labels.df = "Wsp. różnorodn."
            labels.Spare_percentage = "Zapasowe (%)"

            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                labels.calcs_per_phase = "Obc. zróż."
            Else
                labels.calcs_per_phase = "Obciążenie projektowe"
            End If
            labels.Ib_L1L2L3 = "Prąd (A)"
            labels.KVA_L1L2L3 = "Obciążenie (kVA)"
            labels.KW_L1L2L3 = "Oporne (kW)"
            labels.KVAr_L1L2L3 = "Reaktywne (kVAr)"
            labels.voltagedrop_label = "Spadek napięcia (VD)"
            labels.max_voltdrop = "Limit"
            labels.vd_source = "Źródło"
            labels.VD_Cable = "Obwód"
            labels.VD_FromSource = "Całkowite"
            labels.EarthFault_label = "Obliczenia zwarcia doziemnego"
            labels.PhaseFault_label = "Obliczenia zwarcia fazowego"
            labels.EarthFault_time = "Maksymalny czas rozłączenia (s)"
            labels.ShortFault_DeviceTime = "Czas rozłączenia urządzenia (s)"
            labels.EarthFault_minCPC = "Min. CPC (mm²)"
            labels.maxFaultAtStart = "Max/Min w pkt. start. (kA)"
            labels.ShortFault_maxCurrent = "Max. w pkt. końc (kA)"
            labels.ShortFault_minCurrent = "Min. w pkt. końc (kA)"
            labels.length = "Dł. (" & ElectricalOMCommon.element.ReportLengthUnit & ")"


        ElseIf lang = "_en" Then
            labels.remarks = "Remarks"
            labels.description = "Circuit Description"
            labels.source = "Supply from"
            labels.phase = "Voltage / Phase"
            labels.kind_description = "Circuit type"
            labels.overcurrent = "Overcurrent"
            labels.cable_description = "Conductor type"
            labels.conductors = "Conductors"
            labels.cable_element = "Element"
            If element.IsBusbar Then
                labels.cable_armour = "Casing"
            Else
                If isArmourSheath Then
                    labels.cable_armour = "Sheath"
                Else
                    If element.HasArmourN Then
                        labels.cable_armour = "Earth continuity conductor"
                    Else
                        labels.cable_armour = "Armour"
                    End If
                End If
            End If

            labels.cable_temp = "Temp (°C)"
            labels.cable_table = "Reference"
            labels.data_title = "Circuit design data"
            labels.calcs_title = "Circuit calculations"

            labels.installation_description = "Installation method"
            labels.installationSetting = "Settings"
            labels.CorectionFactors = "Correction factors"
            labels.cpc_setting = "Installation settings"
            labels.CPC_installation = "Protective conductor"
            If calc_aashto Then labels.CPC_installation = "Equipment Grounding"
            If element.IsBusbar Then
                labels.CPC_conductor = ""
            Else
                If CPCInstallation.Contains("integral") OrElse CPCInstallation.Contains("core and sep") Then
                    If CPCInstallation.Contains("separate") Then
                        labels.CPC_conductor = "Separate and Integral(mm²)"
                        GoTo verify5
                    End If
                End If
                If CPCInstallation.Contains("integral") Then
                    labels.CPC_conductor = "Integral conductor (mm²)"
                Else
                    labels.CPC_conductor = "Separate conductor (mm²)"
                End If
            End If
verify5:
            labels.CPC_armour = "Other CPC"
            ' "Other EGC" replaces the default only in this block. The armour, conduit and
            ' trunking tests that follow can still overwrite or extend it, exactly as they do for
            ' the CPC wording.
            If calc_aashto Then labels.CPC_armour = "Other EGC"
            If element.IsBusbar Then
                labels.CPC_armour = ""
            Else
                If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                    If isArmourSheath Then
                        labels.CPC_armour = "Sheath"
                    Else
                        If element.HasArmourN Then
                            labels.CPC_armour = "Earth continuity conductor"
                        Else
                            labels.CPC_armour = "Armour"
                        End If
                    End If
                End If

                If CPCInstallation.Contains("conduit") Then
                    If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                        labels.CPC_armour &= "/Steel conduit"
                    Else
                        labels.CPC_armour = "Steel conduit"
                    End If
                End If

                If CPCInstallation.Contains("trunking") = True Then
                    If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                        labels.CPC_armour &= "/Steel trunking"
                    Else
                        labels.CPC_armour = "Steel trunking"
                    End If
                End If
                labels.CPC_armour &= " (mm²)"
            End If
            If element.IsBusbar Then
                labels.CPC_total = "Total (mm²)"
            Else
                labels.CPC_total = "Total equivalent to phase conductor (mm²)"
            End If
            labels.PD_description = "Protective devices"
            labels.PD_Earth_description = "RCD/Earth fault device"
            If calc_aashto Then labels.PD_Earth_description = "Ground Fault"
            labels.Currents_Label = "Currents (A)"
            ' Caption precedence for final circuits: gear-loss lighting first, then the
            ' continuous-load caption when calc_aashto and NECContLoad both hold. Both pair with
            ' motorLoadFactor, which tests the same conditions in the same order with 1.8 and
            ' 1.25, so changing one multiplier means changing the other.
            labels.Ib = "Design current" & vbCrLf & "Ib"
            If calc_aashto Then labels.Ib = "Sizing Load Current"
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                If element.TypeElement.LightingWithGearLosses Then
                    labels.Ib = "Design current" & vbCrLf & "Ib x 1.8"
                ElseIf calc_aashto AndAlso element.NECContLoad Then
                    labels.Ib = "Continuous Load" & vbCrLf & "(Load x 1.25)"
                End If
            End If

            If element.DeviceInSC.HasSettings Then
                labels._In = "Overload protection rating - In/Ir"
            Else
                labels._In = "Overload protection rating - In"
            End If

            labels.Iz = "Minimum effective conductor" & vbCrLf & "capacity - min Iz"
            labels.It = "Tabulated conductor capacity" & vbCrLf & "It"
            ' These captions apply only when the global regulation is AASHTO and the element's
            ' cable standard is NEC. Otherwise the tabulated and minimum effective captions above
            ' stay. The It value is switched to it_allowable further down under the same pair of
            ' tests.
            If calc_aashto Then
                If calc_nec Then
                    labels.It = "Allowed conductor capacity"
                    labels.Iz = "Minimum Allowed conductor capacity"
                    ' The terminal note wins when the terminal rating is below the derated cable
                    ' rating. Example: it 100 A, Ca 0.9, Cg 0.8 gives 72 A. An itTerm of 65 A
                    ' shows the terminal line, and an itTerm of 80 A shows "Derated = 100A
                    ' x0.72)".
                    If element.Term_Nec IsNot Nothing AndAlso element.itTerm > 0 AndAlso element.itTerm < element.it * element.Ca * element.Cg Then
                        labels.It &= vbCrLf & "Terminal @ " & element.Term_Nec & "°C (Full = " & element.it & "A)"
                    ElseIf element.Ca * element.Cg <> 1 Then
                        labels.It &= vbCrLf & "Derated = " & element.it & "A" & " x" & Math.Round(element.Ca * element.Cg, 2) & ")"
                    End If
                End If
            End If
            labels.Z_Label = "Impedances at full loaded temperature (Ω)"
            labels.z1 = "Phase conductor" & vbCrLf & "Z1"
            labels.z2 = "CPC" & vbCrLf & "Z2"
            If calc_aashto Then labels.z2 = "EGC" & vbCrLf & "Z2"
            labels.Ze_phase = "Phase external"
            labels.Ze_or_Ra_Label = "Earth external"

            labels.load_factors_label = "Load factors"
            labels.pf = "Power factor"
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso Not element.TypeElement Is Nothing AndAlso element.TypeElement.IsPFC Then
                labels.pf = "cosφ correction"
            End If
            labels.harmonics = "3rd Harmonics (%)"
            labels.df = "Diversity factor"
            labels.Spare_percentage = "Spare (%)"
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                labels.calcs_per_phase = "Diversified load"
            Else
                labels.calcs_per_phase = "Design load"
            End If
            ' Applied after the element-or-board choice, so under calc_aashto final circuits and
            ' boards both show the demand wording.
            If calc_aashto Then
                labels.df = "Demand factor"
                labels.calcs_per_phase = "Demand load"
            End If

            labels.Ib_L1L2L3 = "Current (A)"

            labels.KVA_L1L2L3 = "Load (kVA)"
            labels.KW_L1L2L3 = "Resistive (kW)"
            labels.KVAr_L1L2L3 = "Reactive (kVAr)"
            labels.voltagedrop_label = "Voltage Drop (VD)"
            labels.max_voltdrop = "Limit"
            labels.vd_source = "Source"
            labels.VD_Cable = "Circuit"
            labels.VD_FromSource = "Total"

            labels.EarthFault_label = "Earth Fault Calculations"
            If calc_aashto Then labels.EarthFault_label = "Ground Fault Calculations"
            labels.PhaseFault_label = "Phase Fault Calculations"
            labels.EarthFault_time = "Max Disconnection Time (s)"
            labels.ShortFault_DeviceTime = "Device Disconnection Time (s)"
            labels.EarthFault_minCPC = "Min CPC (mm²)"
            If calc_aashto Then labels.EarthFault_minCPC = "Min EGC (mm²)"

            labels.maxFaultAtStart = "Max/Min at starting point (kA)"
            labels.ShortFault_maxCurrent = "Max at end point (kA)"
            labels.ShortFault_minCurrent = "Min at end point (kA)"
            labels.length = "Length (" & ElectricalOMCommon.element.ReportLengthUnit & ")"

        Else
            labels.remarks = "Σημειώσεις"
            labels.description = "Περιγραφή κυκλώματος"
            labels.source = "Παροχή από"
            labels.phase = "Τάση / Φάση"

            labels.kind_description = "Είδος κυκλώματος"
            labels.cable_description = "Είδος αγωγού"
            labels.conductors = "Αγωγοί"
            labels.cable_element = "Στοιχείο"
            labels.overcurrent = "Υπερφόρτωση"
            If element.IsBusbar Then
                labels.cable_armour = "Μεταλλικό κάλυμμα"
            Else
                If isArmourSheath Then
                    labels.cable_armour = "Επένδυση"
                Else
                    If element.HasArmourN Then
                        labels.cable_armour = "Earth continuity conductor"
                    Else
                        labels.cable_armour = "Θωράκιση"
                    End If

                End If
            End If

            labels.cable_temp = "Θερμοκρ. (°C)"
            labels.cable_table = "Αναφορά"
            labels.data_title = "Δεδομένα σχεδιασμού"
            labels.calcs_title = "Υπολογισμοί"

            labels.installation_description = "Μέθοδος εγκατάστασης"
            labels.installationSetting = "Ρυθμίσεις"
            labels.CorectionFactors = "Συντ. διόρθωσης"
            labels.cpc_setting = "Ρυμίσεις εγκατάστασης"
            labels.CPC_installation = "Αγωγός προστασίας"
            If element.IsBusbar Then
                labels.CPC_conductor = "Εσωτερικό Busbar(mm²)"
            Else
                If CPCInstallation.Contains("integral") AndAlso CPCInstallation.Contains("separate") Then
                    labels.CPC_conductor = "Χωριστά και εσωτερικά(mm²)"
                ElseIf CPCInstallation.Contains("integral") Then
                    labels.CPC_conductor = "Εσωτερικός αγωγός (mm²)"
                Else
                    labels.CPC_conductor = "Χωριστός αγωγός (mm²)"
                End If
            End If
            labels.CPC_armour = "Άλλο cpc"
            If element.IsBusbar Then
                labels.CPC_armour = "Κάλυψη Busbar"
            Else
                If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                    If isArmourSheath Then
                        labels.CPC_armour = "Επένδυση"
                    Else
                        If element.HasArmourN Then
                            labels.CPC_armour = "Earth continuity conductor"
                        Else
                            labels.CPC_armour = "Θωράκιση"
                        End If
                    End If
                End If

                If CPCInstallation.Contains("conduit") Then
                    If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                        labels.CPC_armour &= "/Σωλήνα από χάλυβα"
                    Else
                        labels.CPC_armour = "Σωλήνα από χάλυβα"
                    End If
                End If


                If CPCInstallation.Contains("trunking") = True Then
                    If CPCInstallation.Contains("armour") Or CPCInstallation.Contains("sheath") Then
                        labels.CPC_armour &= "/Trunking από χάλυβα"
                    Else
                        labels.CPC_armour = "Trunking από χάλυβα"
                    End If
                End If

            End If
            labels.CPC_armour &= " (mm²)"
            labels.CPC_total = "Συνολική αντίστοιχη του αγωγού φάσης (mm²)"
            labels.PD_description = "Μέσα προστασίας"
            labels.PD_Earth_description = "RCD/Βλάβη προς τη γη"
            labels.Currents_Label = "Ρεύματα (A)"
            labels.Ib = "Υπολογισμένη ένταση-Ib"
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso element.TypeElement.LightingWithGearLosses Then
                labels.Ib = "Υπολογισμένο Ib x 1.8"
            End If

            If element.DeviceInSC.HasSettings Then
                labels._In = "Προστασία έναντι υπερφόρτωσης - In/Ir"
            Else
                labels._In = "Προστασία έναντι υπερφόρτωσης - In"
            End If

            labels.Iz = "Ελάχιστη αποτελεσματική" & vbCrLf & "ένταση-minIz"
            labels.It = "Ρευματοφόρος ικανότητα αγωγού-It"


            labels.Z_Label = "Αντιστάσεις (Ω) σε θερμοκρασία λειτουργίας"
            labels.z1 = "Αγωγός φάσης" & vbCrLf & "Z1"
            labels.z2 = "CPC" & vbCrLf & "Z2"
            labels.Ze_phase = "Εξωτερική" & vbCrLf & "φάσης"
            labels.Ze_or_Ra_Label = "Εξωτερική" & vbCrLf & "γείωσης"

            labels.load_factors_label = "Συντελεστές φορτίου"
            labels.pf = "cosφ"
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso Not element.TypeElement Is Nothing AndAlso element.TypeElement.IsPFC Then
                labels.pf = "Διόρθωση cosφ"
            End If
            labels.harmonics = "3rd Harmonics (%)"
            labels.df = "Ετεροχρονισμός"
            labels.Spare_percentage = "Εφεδρικό (%)"

            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                labels.calcs_per_phase = "Ετεροχρονισμένο φορτίο"
            Else
                labels.calcs_per_phase = "Φορτίο σχεδιασμού"
            End If
            labels.Ib_L1L2L3 = "Ρεύμα (A)"

            labels.KVA_L1L2L3 = "Φορτίο (kVA)"
            labels.KW_L1L2L3 = "Πραγματική ισχύς(kW)"
            labels.KVAr_L1L2L3 = "Άεργος ισχύς(kVAr)"
            labels.voltagedrop_label = "Πτώση τάσης"
            labels.max_voltdrop = "Όριο"
            labels.vd_source = "Πηγή"
            labels.VD_Cable = "Κύκλωμα"
            labels.VD_FromSource = "Σύνολο"
            labels.EarthFault_label = "Υπολογισμοί κατά τη βλάβη προς τη γη"
            labels.PhaseFault_label = "Υπολογισμοί κατά τη βλάβη βραχυκυκλώματος"
            labels.EarthFault_time = "Ελάχιστος χρόνος λειτουργίας(s)"
            labels.ShortFault_DeviceTime = "Χρόνος λειτουργίας συσκευής(s)"
            labels.EarthFault_minCPC = "Ελάχιστο CPC (mm²)"
            labels.maxFaultAtStart = "Μέγιστη/Ελάχιστη στην αφετηρία(kA)"
            labels.ShortFault_maxCurrent = "Μέγιστη κυκλώματος(kA)"
            labels.ShortFault_minCurrent = "Ελάχιστη κυκλώματος(kA)"
            labels.length = "Μήκος (" & ElectricalOMCommon.element.ReportLengthUnit & ")"

        End If


        ' Must follow the language blocks, which would otherwise overwrite it. A busbar whose CPC
        ' resistance is set but whose steel-casing value is 0 is labelled "Busbar".
        If element.BusbarId IsNot Nothing AndAlso GlobalData.Busbars.ContainsKey(element.BusbarId) Then
            ' Read only when the busbar id is present in GlobalData.Busbars, so a missing id keeps
            ' the caption from the language block.
            Dim bb As BusbarBinder = GlobalData.Busbars(element.BusbarId)
            If bb.RSteelCasingCPC20 = 0 AndAlso bb.CPC_R > 0 Then
                labels.cable_armour = "Busbar"
            End If
        End If

        ' For a board, an inverter load counts only when the board is not itself a
        ' rectifier-inverter. Any other node takes InverterLoad as it stands. The flag relabels
        ' the current captions here and, near the end, dashes the fault columns and possibly the
        ' device columns.
        Dim useInverterCurrentLoad As Boolean = If(element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db, element.InverterLoad AndAlso Not CType(element, db).IsRectifierInverter, element.InverterLoad)

        If useInverterCurrentLoad Then
            labels.Ib_L1L2L3 = "Isc_MAX (A)"
            labels.Ib = "Isc_MAX (A)"
        End If
        ' This caption is in English whatever the report language.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).IsRectifierInverter Then
            labels.voltagedrop_label = "Voltage Rise"
        End If

        ' These appends run after the language blocks so they apply in every language.
        If element._IsolatedNoEarth Then
            labels.EarthFault_label &= vbCrLf & "2nd Fault"
        End If

        ' The earth voltage is rounded to one decimal and appended to the earth-fault caption, for
        ' example " @ 230V". Class II nodes are left out, in line with their dashed earth-fault
        ' values.
        If element.CTE AndAlso Not element.Class2 Then
            labels.EarthFault_label &= " @ " & Math.Round(element.VoltsEarth, 1) & "V"
        End If

        row.element_name = CType(element, TreeNode).Name
        If TypeOf DBparent Is supply Then
            row.element_name = CType(DBparent, TreeNode).Name & "_" & CType(element, TreeNode).Name
        End If


        row.Item("description") = element.Description
        row.Item("error") = element.error_message
        row.remarks = element._Remarks


        ' error_message holds the joined check failures. The first character of the joined text is
        ' dropped before the "Fails - " prefix. An empty message never reaches this, because of
        ' the Length test.
        If row.Item("error").ToString.Length > 0 Then
            row.Item("error") = element.error_message.Replace(vbCrLf, ", ").Remove(0, 1)
            row.Item("error") = "Fails - " & row.Item("error")
            row.calc_version = "Status: Fail -  Calculated using ElectricalOM v." & My.Application.Info.Version.ToString & " - " & new_main.RegulationString()
        End If
        ' Status order matters. Existing installations override any failure text. Otherwise the
        ' notes come first and any earlier failure text follows on the next line. "Pass" is set at
        ' 752 only when no text is left, so a failure or note always keeps its own status.
        If element.ExcludeFromChecks Then
            If lang = "_en" Then
                row.Item("error") = "***Existing installation - Νο checks are performed***"
            Else
                row.Item("error") = "***Υφιστάμενη εγκατάσταση - Δεν έχουν γίνει έλεγχοι***"
            End If
            row.calc_version = "Status: No checks - Existing installation - Calculated using ElectricalOM v." & My.Application.Info.Version.ToString & " - " & new_main.RegulationString()
        ElseIf element.Report419 IsNot Nothing AndAlso element.Report419.Length > 0 Then
            Dim prev_error As String = row.Item("error")
            ' A note with no earlier error gives "Pass with notes". When a failure is already
            ' present, its "Fail" status from 733 is kept.
            If row.Item("error").ToString.Length <= 0 Then
                row.calc_version = "Status: Pass with notes - Calculated using ElectricalOM v." & My.Application.Info.Version.ToString & " - " & new_main.RegulationString()
            End If
            row.Item("error") = element.Report419
            If prev_error IsNot Nothing AndAlso prev_error.Length > 0 Then
                row.Item("error") &= vbCrLf & prev_error
            End If
        End If
        If row.Item("error") Is Nothing OrElse row.Item("error").ToString.Length = 0 Then
            row.calc_version = "Status: Pass - Calculated using ElectricalOM v." & My.Application.Info.Version.ToString & " - " & new_main.RegulationString()
        End If
        Dim way_pos As String = " (Way " & element.getWayPosition(False, False) & ")"
        If element.ParentForSchedules IsNot Nothing AndAlso element.ParentForSchedules.Nodes.Count <= 1 Then
            doWays = False
        End If
        If element.ParentForSchedules IsNot Nothing AndAlso element.ParentForSchedules IsNot DBparent AndAlso DBparent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            If Not CType(DBparent, db).BusBarTrunkingSection Then
                Dim prev_desc As String = CType(DBparent, db).Description & " > "
                way_pos = "(Way " & CType(element.ParentForSchedules, db).getWayPosition(False, False) & ")"
            End If
        End If


        If element.ParentForSchedules IsNot Nothing AndAlso element.ParentForSchedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            If CType(element.ParentForSchedules, db).BusBarTrunkingSection Then
            End If
        End If

        ' Source precedence: a supply parent gives its tree text, and a busbar-trunking system
        ' feeding one of its sections prefixes the board description. A node under a board that is
        ' or uses a motor starter takes the motor-starter description, and any other board parent
        ' gives its description and way position. When DBparent is neither a supply nor a db, only
        ' the motor-starter case can fill the column.
        If DBparent IsNot Nothing AndAlso TypeOf DBparent Is supply Then
            row.Item("source") = CType(DBparent, TreeNode).Text

        Else
            If TypeOf DBparent Is db AndAlso CType(DBparent, db).BusBarTrunkingSystem AndAlso TypeOf element.ParentForSchedules Is db AndAlso CType(element.ParentForSchedules, db).BusBarTrunkingSection Then
                row.Item("source") = CType(DBparent, db).Description & ": " & row.Item("source")
            ElseIf CType(element, Tree.TreeNode).Parent IsNot Nothing AndAlso CType(element, Tree.TreeNode).Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso (CType(CType(element, Tree.TreeNode).Parent, db).IsMotorStarter OrElse CType(CType(element, Tree.TreeNode).Parent, db).MotorConnectionResults IsNot Nothing AndAlso CType(CType(element, Tree.TreeNode).Parent, db).MotorConnectionResults.ContainsKey("UseMotorStarter") AndAlso CType(CType(CType(element, Tree.TreeNode).Parent, db).MotorConnectionResults("UseMotorStarter"), Boolean)) Then
                row.Item("source") = element.getDescriptionToMotorStarterDBParent()
            Else
                If TypeOf DBparent Is db Then
                    ' When the schedule parent differs from DBparent, the path text comes from
                    ' getDescriptionToDBParent. Otherwise DBparent's own description is used. Both
                    ' forms end with WaysPosition after " > ".
                    If element.ParentForSchedules IsNot Nothing AndAlso Not element.ParentForSchedules Is DBparent Then

                        row.Item("source") = element.getDescriptionToDBParent(DBparent, 3) & " > " & element.WaysPosition
                    Else
                        row.Item("source") = CType(DBparent, db).Description & " > " & element.WaysPosition
                    End If

                End If
            End If

        End If

        Dim hide_earth_fault_zs As Boolean = True
        If supply.systima_paroxis_index <> 1 AndAlso Not element.EffectiveTTForIncomerReport Then
            hide_earth_fault_zs = False
        End If

        ' Stays empty unless fire conditions apply at 804. It is then appended to the Zs and
        ' fault-current labels.
        Dim earthfaultraas As String = ""
        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang <> "_en" Then
            earthfaultraas = ""
        End If

        ' The suffix applies only when Cfire exceeds 1 and the fire option for earth faults is
        ' checked. It is then added both to the Zs caption here and to the earth-fault current
        ' caption later.
        If element.Cfire > 1 AndAlso new_main.Options.CheckBoxUseFireForEarthFaults.Checked Then
            If lang = "_en" Then
                earthfaultraas = " (under fire conditions)"
            Else
                earthfaultraas = " (σε συνθήκες πυρκαγιάς)"
            End If
        End If
        ' This test and the ones at 2020-2021 and 2274-2275 are exact complements. The Zs or
        ' touch-voltage labels chosen here must match the values written there, so change all
        ' three together.
        If Not hide_earth_fault_zs OrElse (element.ActiveSupply.getReg411_3_1_2_Effective AndAlso element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element) Then
            If lang = "_en" Then
                labels.Item("zs_or_za") = "Zs (Ω)" & earthfaultraas
                labels.Item("maxzs_or_maxza") = "Max Zs (Ω)"
            Else
                labels.Item("zs_or_za") = "Zs (Ω)" & earthfaultraas
                labels.Item("maxzs_or_maxza") = "Μέγιστο Zs (Ω)"
            End If
        ElseIf hide_earth_fault_zs Then
            If lang = "_en" Then
                If element.TouchV = "-" Then
                    labels.Item("zs_or_za") = "Zs (Ω)" & earthfaultraas
                    If element._IsolatedNoEarth Then
                        labels.Item("maxzs_or_maxza") = "Max Zs=Uo/(2xIa) (Ω)"
                    Else
                        labels.Item("maxzs_or_maxza") = "Max Zs=Uo/Ia (Ω)"
                    End If

                Else
                    labels.Item("zs_or_za") = "Touch Voltage=RA x " & element.IaOrIDnLablel & " (V)"
                    labels.Item("maxzs_or_maxza") = "Max RA (Ω)"
                End If
            Else
                If element.TouchV = "-" Then
                    labels.Item("zs_or_za") = "Zs (Ω)" & earthfaultraas
                    If element._IsolatedNoEarth Then
                        labels.Item("maxzs_or_maxza") = "Max Zs=Uo/(2xIa) (Ω)"
                    Else
                        labels.Item("maxzs_or_maxza") = "Max Zs=Uo/Ia (Ω)"
                    End If
                Else
                    labels.Item("zs_or_za") = "Τάση επαφής=RA x " & element.IaOrIDnLablel & " (V)"
                    labels.Item("maxzs_or_maxza") = "Μέγιστο RA (Ω)"
                End If

            End If


        End If

        Dim changeHarmonic As Boolean = False
        Dim showTotalCurrent As Boolean = False
        Dim useLinearLoad As Boolean = False

        ' For boards, showTotalCurrent follows IsTails and useLinearLoad follows a board check.
        ' Both stay False for final circuits. showTotalCurrent later dashes the CPC, z2 and
        ' earth-fault columns and starts the installation setting with the tails note.
        ' useLinearLoad only picks that note's wording.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            showTotalCurrent = CType(element, db).IsTails
            useLinearLoad = CType(element, db).condition_for_lucyblock()

            ' Board harmonics are already percentages per phase and are rounded to two decimals.
            ' Final circuits instead repeat their single Harmonic value on all three phases.
            row.harmonics_L1 = myRound(element.Harmonics_L1_calc_per, 2)
            row.harmonics_L2 = myRound(element.Harmonics_L2_calc_per, 2)
            row.harmonics_L3 = myRound(element.Harmonics_L3_calc_per, 2)


            PF_L1 = element.PF_L1
            PF_L2 = element.PF_L2
            PF_L3 = element.PF_L3
            ' This branch takes the per-phase board loads in kVA with no motor factor or supply
            ' sharing, and multiplies each by its phase power factor for kW. Example: load_br 12
            ' kVA at PF_L1 0.5 gives 6 kW on L1.
            If CType(element, db).IsRectifier OrElse CType(element, db).Is1PhActingAs3ph = True Then
                If lang = "_en" Then
                    labels.calcs_per_phase = "Total Load"
                Else
                    labels.calcs_per_phase = "Συνολικό φορτίο"
                End If
                ' Rectifiers and single-phase boards acting as three-phase report the whole load
                ' without the parallel-supply split. The label switches to "Total Load" to match.
                Preact_L1 = Math.Round(element.load_br, 2)
                Preact_L2 = Math.Round(element.load_bl, 2)
                Preact_L3 = Math.Round(element.load_gr, 2)
                Pact_L1 = Math.Round(element.load_br * PF_L1, 2)
                Pact_L2 = Math.Round(element.load_bl * PF_L2, 2)
                Pact_L3 = Math.Round(element.load_gr * PF_L3, 2)
            Else
                Dim motorLosses As Double = 1
                ' A negative MotorEffectiveDF leaves the factor at 1. The same test picks the df
                ' columns at 889 and the Ib values at 994.
                If CType(element, db).MotorEffectiveDF >= 0 Then motorLosses = CType(element, db).MotorEffectiveDF
                ' Splits the db load evenly across parallel supplies that share it. Example: 30
                ' kVA on L1 with 2 supplies and factor 1 gives 15 kVA, and with PF 0.9 Pact is
                ' 13.5 kW.
                Preact_L1 = Math.Round(motorLosses * element.load_br / CType(element, db).ParallelSuppliesCountForLoadSharing, 2)
                Preact_L2 = Math.Round(motorLosses * element.load_bl / CType(element, db).ParallelSuppliesCountForLoadSharing, 2)
                Preact_L3 = Math.Round(motorLosses * element.load_gr / CType(element, db).ParallelSuppliesCountForLoadSharing, 2)
                Pact_L1 = Math.Round(motorLosses * element.load_br * PF_L1 / CType(element, db).ParallelSuppliesCountForLoadSharing, 2)
                Pact_L2 = Math.Round(motorLosses * element.load_bl * PF_L2 / CType(element, db).ParallelSuppliesCountForLoadSharing, 2)
                Pact_L3 = Math.Round(motorLosses * element.load_gr * PF_L3 / CType(element, db).ParallelSuppliesCountForLoadSharing, 2)
            End If
            If CType(element, db).MotorEffectiveDF >= 0 Then
                row.df_L1 = CType(element, db).MotorEffectiveDF
                row.df_L2 = CType(element, db).MotorEffectiveDF
                row.df_L3 = CType(element, db).MotorEffectiveDF
            Else
                row.df_L1 = myRound(CType(element, db).DF_L1, 2)
                row.df_L2 = myRound(CType(element, db).DF_L2, 2)
                row.df_L3 = myRound(CType(element, db).DF_L3, 2)
            End If

            ' The spare percentage exists only for boards. Final circuits print "-".
            row.Spare_percentage = CType(element, db).SpareLoadPercentage
        Else
            row.harmonics_L1 = element.Harmonic
            row.harmonics_L2 = element.Harmonic
            row.harmonics_L3 = element.Harmonic

            ' type 1 nodes are reported below as single phase or phase-to-phase. Here their load
            ' is placed only on the phases they use, and the other phases keep 0.
            If element.type = 1 Then
                If element.IsPhPh() Then
                    If element.PhPhHasL1 Then
                        PF_L1 = element.pf
                        ' A phase-to-phase load is split equally between its two phases, hence
                        ' /2000 (W to kW, halved). Example: 4000 W at pf 0.8 gives 2 kW and 2.5
                        ' kVA on each phase used.
                        Pact_L1 = element.getWattsDiversified / 2000
                        Preact_L1 = Pact_L1 / element.pf
                        row.df_L1 = element.df
                    End If
                    If element.PhPhHasL2 Then
                        PF_L2 = element.pf
                        Pact_L2 = element.getWattsDiversified / 2000
                        Preact_L2 = Pact_L2 / element.pf
                        row.df_L2 = element.df
                    End If
                    If element.PhPhHasL3 Then
                        PF_L3 = element.pf
                        Pact_L3 = element.getWattsDiversified / 2000
                        Preact_L3 = Pact_L3 / element.pf
                        row.df_L3 = element.df
                    End If
                Else

                    ' For a single-phase element the display colour selects the phase: Sienna is
                    ' L1, Black L2, Gray L3. Any other colour leaves every phase at zero.
                    If element.Color = Color.Sienna Then
                        PF_L1 = element.pf
                        ' A single-phase load puts its whole diversified load on one phase.
                        ' Example: 2300 W at pf 1 gives 2.3 kW and 2.3 kVA on that phase, and the
                        ' reactive part later works out to 0.
                        Pact_L1 = element.getWattsDiversified / 1000
                        Preact_L1 = Pact_L1 / element.pf
                        row.df_L1 = element.df
                    ElseIf element.Color = Color.Black Then
                        PF_L2 = element.pf
                        Pact_L2 = element.getWattsDiversified / 1000
                        Preact_L2 = Pact_L2 / element.pf
                        row.df_L2 = element.df
                    ElseIf element.Color = Color.Gray Then
                        PF_L3 = element.pf
                        Pact_L3 = element.getWattsDiversified / 1000
                        Preact_L3 = Pact_L3 / element.pf
                        row.df_L3 = element.df
                    End If
                End If
            Else
                PF_L1 = element.pf
                PF_L2 = element.pf
                PF_L3 = element.pf
                ' Watts are converted to kW and shared equally. Example: 6000 W gives 2 kW per
                ' phase for three-phase, or 3 kW when set as two-phase. All three phase variables
                ' get the share, and the totals at 2150 drop the unused phase.
                Dim threephase As Double = element.getWattsDiversified / 1000
                If element.type = 3 AndAlso Not element.TypeElement Is Nothing AndAlso element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Two_phase Then
                    threephase /= 2
                Else
                    threephase /= 3
                End If

                Pact_L1 = threephase
                Pact_L2 = threephase
                Pact_L3 = threephase
                Preact_L1 = Pact_L1 / element.pf
                Preact_L2 = Pact_L2 / element.pf
                Preact_L3 = Pact_L3 / element.pf
                row.df_L1 = element.df
                row.df_L2 = element.df
                row.df_L3 = element.df

            End If
            row.Spare_percentage = "-"
        End If
        ' DC has no reactive power, so Q is forced to 0 on every phase, even where a pf below 1
        ' makes kVA exceed kW.
        If element.DC Then
            Qreact_L1 = 0
            Qreact_L2 = 0
            Qreact_L3 = 0
        Else
            ' Q = sqrt(S² − P²). Example: 10 kVA and 8 kW give 6 kVAr. A zero or negative
            ' difference, as with pf 1 or rounding, gives 0 rather than NaN.
            If Preact_L1 * Preact_L1 - Pact_L1 * Pact_L1 > 0 Then
                Qreact_L1 = Math.Sqrt(Preact_L1 * Preact_L1 - Pact_L1 * Pact_L1)
            Else
                Qreact_L1 = 0

            End If

            If Preact_L2 * Preact_L2 - Pact_L2 * Pact_L2 > 0 Then
                Qreact_L2 = Math.Sqrt(Preact_L2 * Preact_L2 - Pact_L2 * Pact_L2)
            Else
                Qreact_L2 = 0
            End If

            If Preact_L3 * Preact_L3 - Pact_L3 * Pact_L3 > 0 Then
                Qreact_L3 = Math.Sqrt(Preact_L3 * Preact_L3 - Pact_L3 * Pact_L3)
            Else
                Qreact_L3 = 0
            End If
        End If
        ' With a non-negative MotorEffectiveDF, all three phases show the same scaled total Ib
        ' instead of the per-phase IB values. Example: Ib 50 A with a factor of 0.8 shows 40 A on
        ' each phase.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            Dim db As db = element
            If db.MotorEffectiveDF >= 0 Then
                Ib_L1 = myRound(element.Ib * db.MotorEffectiveDF, 2)
                Ib_L2 = myRound(element.Ib * db.MotorEffectiveDF, 2)
                Ib_L3 = myRound(element.Ib * db.MotorEffectiveDF, 2)
            Else
                Ib_L1 = myRound(element.IB_L1, 2)
                Ib_L2 = myRound(element.IB_L2, 2)
                Ib_L3 = myRound(element.IB_L3, 2)
            End If
            ' Rectifier and single-phase-acting-as-three-phase boards take the current from kVA
            ' per phase. Example: 2.3 kVA at 230 V gives 10 A.
            If Not element.IsPhPh AndAlso (CType(element, db).IsRectifier OrElse CType(element, db).Is1PhActingAs3ph = True) Then
                Ib_L1 = myRound((1000 * Preact_L1 / element.VoltsPhase), 2)
                Ib_L2 = myRound((1000 * Preact_L2 / element.VoltsPhase), 2)
                Ib_L3 = myRound((1000 * Preact_L3 / element.VoltsPhase), 2)
            End If
        Else
            ' Final-circuit currents are Ib scaled by the saved diversity factor and are the same
            ' on every phase. Unused phases are dashed later from nominal_phase.
            Ib_L1 = myRound(element.Ib * element.dfSaved, 2)
            Ib_L2 = myRound(element.Ib * element.dfSaved, 2)
            Ib_L3 = myRound(element.Ib * element.dfSaved, 2)
        End If

        ' nominal_phase controls which per-phase columns are dashed at 2377-2413 and which totals
        ' are summed at 2150. Those checks look for the digits 1, 2 and 3, so any text stored here
        ' must contain the digits of the phases in use.
        Dim phase_txt As String = ""
        Dim nominal_phase As String = ""
        Dim srcEarthVolts As String = ""
        ' Appended to the AC phase descriptions unless the node is Class II. Example: VoltsEarth
        ' 229.96 gives " | E@230V".
        If Not element.Class2 Then
            srcEarthVolts = " | E@" & Math.Round(element.VoltsEarth, 1) & "V"
        End If
        ' For phase-to-phase nodes, phase_txt joins the user's names of the phases in use and
        ' nominal_phase their L codes. Example: L1 and L3 give "L1L3", so only the L2 columns are
        ' dashed at the end.
        If element.type = 1 Then
            If element.IsPhPh Then
                If element.PhPhHasL1 Then
                    phase_txt = new_main.UserL1Txt
                    nominal_phase = "L1"
                End If
                If element.PhPhHasL2 Then
                    phase_txt &= new_main.UserL2Txt
                    nominal_phase &= "L2"
                End If
                If element.PhPhHasL3 Then
                    phase_txt &= new_main.UserL3Txt
                    nominal_phase &= "L3"
                End If
            Else
                If element.Color = Color.Sienna Then
                    phase_txt = new_main.UserL1Txt
                    nominal_phase = "L1"
                ElseIf element.Color = Color.Black Then
                    phase_txt = new_main.UserL2Txt
                    nominal_phase = "L2"
                ElseIf element.Color = Color.Gray Then
                    phase_txt = new_main.UserL3Txt
                    nominal_phase = "L3"
                End If
                ' A rectifier board with RectifierType 0 takes its phases from its rectifier
                ' settings instead of its colour. With no settings, the colour choice above
                ' stands.
                If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).IsRectifier AndAlso CType(element, db).RectifierType = 0 Then
                    Dim db As db = element
                    If db.RectifierSettings IsNot Nothing AndAlso db.RectifierSettings.Count > 0 Then
                        phase_txt = ""
                        nominal_phase = ""
                        ' Lists each rectifier phase once, in the order first seen. Example:
                        ' settings on L2, L1, L2 give "L2L1".
                        For Each setting In db.RectifierSettings
                            If Not nominal_phase.Contains(setting.Phase) Then
                                phase_txt &= If(setting.Phase = "L1", new_main.UserL1Txt, If(setting.Phase = "L2", new_main.UserL2Txt, new_main.UserL3Txt))
                                nominal_phase &= setting.Phase
                            End If
                        Next
                    End If
                ElseIf element.type = 1 AndAlso element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).Is1PhActingAs3ph = True Then
                    phase_txt = new_main.UserL1L2L3Txt
                    nominal_phase = "L1,L2,L3"
                End If

            End If
            ' The DC text shows the phase voltage with "V/DC". A DC transformer board appends its
            ' output as DC and an inverter board its output as AC, both taken from
            ' TxVoltsPhaseEffective.
            If element.DC Then
                row.Item("phase") = element.VoltsPhase & "V/DC"
                If TypeOf element Is db AndAlso CType(element, db)._TransformerDC Then
                    row.Item("phase") &= "  => " & CType(element, db).TxVoltsPhaseEffective & "V/DC"

                ElseIf TypeOf element Is db AndAlso CType(element, db).IsInverter Then
                    row.Item("phase") &= "  => " & CType(element, db).TxVoltsPhaseEffective & "V/AC"

                End If

            Else
                ' Phase-to-phase nodes quote their phase pair string and phase voltage. Other type
                ' 1 nodes quote getVolts with 1 and the phase names chosen above. Only the wording
                ' follows lang.
                If element.IsPhPh Then
                    row.Item("phase") = element.PhPhString & " " & element.VoltsPhase & "V" & srcEarthVolts
                Else
                    If lang = "_en" Then
                        row.Item("phase") = "Single phase (" & getVolts(element, 1, False) & "V" & srcEarthVolts & ") / " & phase_txt
                    Else
                        row.Item("phase") = "Μονοφασική (" & getVolts(element, 1, False) & "V" & srcEarthVolts & ") / " & phase_txt
                    End If

                End If
                If TypeOf element Is db AndAlso CType(element, db)._TransformerDC Then
                    row.Item("phase") &= "  => DC " & CType(element, db).TxVoltsPhaseEffective & "V DC"
                End If

                ' When split-phase text exists it replaces the phase description, or for a
                ' transformer it is appended after "=>".
                Dim phaseVoltText As String = SplitPhaseVoltageText(element)
                If phaseVoltText IsNot Nothing Then
                    If TypeOf element Is db AndAlso CType(element, db).IsTransformer Then
                        row.Item("phase") &= "  => " & phaseVoltText
                    Else
                        row.Item("phase") = phaseVoltText & srcEarthVolts
                    End If

                End If
            End If
        ElseIf element.type = 3 AndAlso Not element.TypeElement Is Nothing AndAlso element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Two_phase Then
            phase_txt = element.TwoPhaseType
            nominal_phase = element.TwoPhaseType
            If lang = "_en" Then
                row.Item("phase") = "Two phase (" & getVolts(element, 3, False) & "V" & srcEarthVolts & ") / " & element.TwoPhaseType
            Else
                row.Item("phase") = "Διφασική (" & getVolts(element, 3, False) & "V" & srcEarthVolts & ") / " & element.TwoPhaseType
            End If
        Else
            ' "L1,L2,L3" contains every phase digit, so three-phase nodes keep all their per-phase
            ' columns.
            phase_txt = new_main.UserL1L2L3Txt
            nominal_phase = "L1,L2,L3"
            ' Or evaluates both sides, but each side's AndAlso still guards its own cast. A db
            ' with PhaseType 1 is shown without a neutral.
            If (element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Three_phase) Or (element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).PhaseType = 1) Then
                If lang = "_en" Then
                    row.Item("phase") = "Three phase (" & getVolts(element, 3, False) & "V" & srcEarthVolts & ") / " & new_main.UserL1L2L3Txt
                Else
                    row.Item("phase") = "Τριφασική (" & getVolts(element, 3, False) & "V" & srcEarthVolts & ") / " & new_main.UserL1L2L3Txt
                End If
            Else
                If lang = "_en" Then
                    row.Item("phase") = "Three phase+N (" & getVolts(element, 3, False) & "V And " & getVolts(element, 1, False) & "V" & srcEarthVolts & ") / " & new_main.UserL1L2L3Txt
                Else
                    row.Item("phase") = "Τριφασική+N (" & getVolts(element, 3, False) & "V και " & getVolts(element, 1, False) & "V" & srcEarthVolts & ") / " & new_main.UserL1L2L3Txt
                End If
            End If
            If TypeOf element Is db AndAlso CType(element, db)._TransformerDC Then
                row.Item("phase") &= " => DC " & CType(element, db).TxVoltsPhaseEffective & "V DC"
            End If
        End If

        ' Volt drop is quoted against line voltage for type 3 and phase voltage otherwise. This
        ' matches voltsNominal at 2188.
        row.VDVolts = "VD@" & If(element.type = 3, Math.Round(element.VoltsThreePhase, 2), Math.Round(element.VoltsPhase, 2)) & "V"
        ' Appended after every branch, so all phase texts, DC included, end with the load-end
        ' voltage.
        row.Item("phase") &= " - Load end volts = " & element.InfoVoltsLoadEnd
        ' An inverter load with no positive optimised PV voltage also shows the open-circuit
        ' maximum. A rectifier-inverter board is left out.
        If element.InverterLoad AndAlso element.OptimisedPV_Volts <= 0 Then
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element OrElse (element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso Not CType(element, db).IsRectifierInverter) Then
                row.Item("phase") &= " / Uoc_MAX: " & element.RenewableVolts & "V"
            End If
        End If
        ' Power factors keep five decimals. The dashing step near the end replaces those of unused
        ' phases.
        row.Item("pf_L1") = myRound(PF_L1, 5)
        row.Item("pf_L2") = myRound(PF_L2, 5)
        row.Item("pf_L3") = myRound(PF_L3, 5)

        Dim motor_description As String = ""
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
            If Not element.TypeElement Is Nothing AndAlso element.TypeElement.IsMotor Then
                motor_description = " (" & element.MotorType & ")"
            End If

        End If

        ' For a UPS board the kind text shows the parallel switch count, unit rating and
        ' efficiency. Example: 2 switches of 100 kVA at 95 give " (2x100kVA, Efficiency = 95%)".
        ' Motor-starter boards show their overload rating instead.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            row.kind_description = element.kind_description
            If CType(element, db).IsUPS Then
                Dim nsw As Integer = CType(element, db).ParallelSwitchesCount
                row.kind_description &= " (" & nsw & "x" & CType(element, db).UPS_KVA & "kVA, Efficiency = " & CType(element, db).UPS_Eff & "%)"
            ElseIf CType(element, db).IsMotorStarter Then
                row.kind_description &= " (Overload rating: " & CType(element, db).MotorStarterOverload & ")"
            ElseIf Not CType(element, db).DefineKind Then
                Dim neutralRating As Double = 0
                ' Assembly rating is shown only when BoardRating parses to a positive number.
                ' Blank or non-numeric text is omitted.
                If Double.TryParse(CType(element, db).BoardRating, neutralRating) Then
                    If neutralRating > 0 Then
                        row.kind_description &= " - Assembly rating: " & CType(element, db).BoardRating & "A"
                    End If
                End If
            End If

        Else
            ' With DefineKind, the stored kind text is used as is. Otherwise the final-circuit
            ' type description is used, followed by the correction setting for PFC types.
            ' Non-spare types instead get the count when num exceeds 1 (for example " x4") and,
            ' for motors, the motor type and efficiency.
            If element.DefineKind Then
                row.kind_description = element.kind_description

            Else
                row.kind_description = element.TypeElement.Description
                If element.TypeElement.IsPFC Then
                    If lang = "_en" Then
                        row.kind_description &= ". Cosφ correction setting " & element.pf
                    Else
                        row.kind_description &= ". Cosφ ρύθμιση διόρθωσης " & element.pf
                    End If
                ElseIf Not element.TypeElement.IsSpare Then
                    If element.num > 1 Then row.kind_description &= " x" & element.num
                    If element.TypeElement.IsMotor Then
                        If lang = "_en" Then
                            row.kind_description &= " Type " & element.MotorType & " Efficiency = " & element.MotorEfficiency
                        Else
                            row.kind_description &= " Είδος " & element.MotorType & " Απόδοση = " & element.MotorEfficiency
                        End If
                    End If
                End If

            End If
            If calc_aashto AndAlso element.NECContLoad Then
                row.kind_description &= " | Continuous Load"
            End If
        End If
        ' Applies to boards and final circuits alike, unless the kind text is user-defined.
        If Not element.DefineKind AndAlso element.Class2 Then
            row.kind_description &= " | Class II Equipment"
        End If
        ' AndAlso binds tighter, so this reads MultiplierForInn > 1 OrElse (db AndAlso more than
        ' one parallel switch).
        If element.MultiplierForInn > 1 OrElse element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).ParallelSwitchesCount > 1 Then
            row.kind_description = "Part of a paralleled assembly, " & row.kind_description
        End If
        ' This single df column holds the node's own diversity factor, separate from the per-phase
        ' df columns.
        row.Item("df") = element.df
        ' The short description is appended only when it differs from the catalogue text, which
        ' avoids printing it twice.
        If element.IsBusbar OrElse cable("description" & lang) = element.CableShortDiscription Then
            row.Item("cable_description") = cable("description" & lang)
        Else
            row.Item("cable_description") = cable("description" & lang) & ", " & element.CableShortDiscription
        End If


        row.conductors = element.CableSymbolization(True)

        row.cable_class = element._CableClass
        row.cable_id = element._CableID
        Dim length_max_VD_txt As String = element.MaxLengthForVD
        ' MaxLengthForVD carries an "m" suffix. The number is reformatted in the report unit when
        ' it parses. "0m" means no maximum and is left out at 1214.
        Dim length_max_VD As String = length_max_VD_txt.Replace("m", "")
        ' When the number does not parse, the text with "m" removed is shown as it is.
        Dim v As Double = 0
        If Double.TryParse(length_max_VD, v) Then
            length_max_VD = ElectricalOMCommon.element.ReportLength(v)
        End If
        ' The actual length is blanked when the project excludes lengths. The VD maximum line is
        ' still shown.
        row.length = If(new_main.ProjectData.ExcludeLengthFromCalcReports, "", ElectricalOMCommon.element.ReportLength(element.length) & element.LengthAllowanceText) & If(length_max_VD_txt = "0m", "", vbCrLf & "(Max for VD:" & length_max_VD & ")")


        ' The temperature in this note follows the core regulation, not calc_nec. This note and
        ' the LSF and flexible notes are appended in that order after the description and the
        ' short description.
        If cable.ContainsKey("Run70") AndAlso element.IsRunTo70 Then
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.AASHTO Then
                row.Item("cable_description") &= " - " & "Run to 75°C"
            Else
                row.Item("cable_description") &= " - " & "Run to 70°C"
            End If
        End If
        If element.IsLSF Then
            row.Item("cable_description") &= " - LSF"
        End If
        If cable.ContainsKey("flexible") AndAlso element.IsFlexible Then
            row.Item("cable_description") &= " - Flexible (Class 5)"
        End If


        ' True means aluminium. A busbar overrides this at 1243 from its own material.
        Dim cable_type As Boolean = (cable("element") = "Al")

        ' Armour text precedence: the cable table's language entry, then vfd_cable_armour when
        ' present, then, for a busbar, its casing material. A casing other than aluminium or
        ' copper shows Steel.
        row.Item("cable_armour") = cable("armour" & lang)

        If cable.ContainsKey("vfd_cable_armour") Then
            row.Item("cable_armour") = cable("vfd_cable_armour")
        End If

        If element.IsBusbar AndAlso element.BusbarId <> "" Then
            Dim bb As BusbarBinder = GlobalData.Busbars(element.BusbarId)
            If bb IsNot Nothing Then
                cable_type = (bb.Famely.Material = BusbarBinder.EnumBusbarMaterial.Al)

                If bb.Famely.CaseMaterial = BusbarBinder.EnumBusbarCasingMaterial.Al Then
                    row.Item("cable_armour") = "Aluminum"
                ElseIf bb.Famely.CaseMaterial = BusbarBinder.EnumBusbarCasingMaterial.Cu Then
                    row.Item("cable_armour") = "Copper"
                Else
                    row.Item("cable_armour") = "Steel"
                End If

            End If
        End If

        ' Only lang decides the wording here and in the temperature text, so Turkish and Polish
        ' reports take the English or Greek words according to lang.
        If Not cable_type Then
            If lang = "_en" Then
                row.Item("cable_element") = "Copper (Cu)"
            Else
                row.Item("cable_element") = "Χαλκός (Cu)"
            End If
        Else
            If lang = "_en" Then
                row.Item("cable_element") = "Aluminium (Al)"
            Else
                row.Item("cable_element") = "Αλουμίνιο (Al)"
            End If
        End If
        If lang = "_en" Then
            row.Item("cable_temp") = "Full loaded:" & element.NORMAL_TEMP_S1 & vbCrLf
        Else
            row.Item("cable_temp") = "Σε πλήρης φορτίο:" & element.NORMAL_TEMP_S1 & vbCrLf
        End If

        ' When the working temperature is positive, the whole text is rebuilt, so the " / Actual"
        ' part starts on the second line after the full-load value.
        Dim t_act As Double = element.getCableWorkingTemp

        If t_act > 0 Then
            If lang = "_en" Then
                row.Item("cable_temp") = "Full loaded:" & element.NORMAL_TEMP_S1 & vbCrLf & " / Actual:" & t_act
            Else
                row.Item("cable_temp") = "Σε πλήρης φορτίο:" & element.NORMAL_TEMP_S1 & vbCrLf & " / Πραγματική:" & t_act
            End If
        End If

        If element.UseUserMaxTemp Then
            ' The shown maximum is kept between 20 and the full-load temperature. Example: full
            ' load 70, user 10 gives 20, and user 90 gives 70.
            row.Item("cable_temp") &= " / Max:" & Math.Min(element.NORMAL_TEMP_S1, Math.Max(20, element.UserMaxTemp))
        End If

        If element.IsBusbar Then
            row.Item("cable_table") = "-"
        Else
            Dim use_iec As Boolean = False
            ' Under SANS with BS cables in methods 23 or 24, cables with core code "S" or no
            ' armour take the IEC table name. Otherwise the table is prefixed with the cable
            ' standard, unless that standard is already the table name.
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.SANS AndAlso element._StandardForCable = "BS" Then
                If element.InstallMethodNum = 24 OrElse element.InstallMethodNum = 23 Then
                    If CurrentCostCable("core") = "S" OrElse CurrentCostCable("armour_en") = "No" Then
                        use_iec = True
                    End If
                End If
            End If
            If use_iec Then
                ' Three-phase circuits use the separate three-phase table when the cable defines
                ' one.
                If element.type = 3 AndAlso CurrentCostCable.ContainsKey("table3Ph") Then
                    row.Item("cable_table") = "IEC60364/" & load_data.getEquivalentTableFromBS(CurrentCostCable("table3Ph"), element.type, element.FilterElement = 0, True)
                Else
                    row.Item("cable_table") = "IEC60364/" & load_data.getEquivalentTableFromBS(CurrentCostCable("table"), element.type, element.FilterElement = 0, True)
                End If
            Else
                If element.type = 3 AndAlso CurrentCostCable.ContainsKey("table3Ph") Then
                    Dim iec_table As String = load_data.getEquivalentTableFromBS(CurrentCostCable("table3Ph"), element.type, element.FilterElement = 0, False)
                    If element._StandardForCable = iec_table Then
                        row.Item("cable_table") = iec_table
                    Else
                        row.Item("cable_table") = element._StandardForCable & "/" & iec_table
                    End If

                Else
                    Dim iec_table As String = load_data.getEquivalentTableFromBS(CurrentCostCable("table"), element.type, element.FilterElement = 0, False)
                    If element._StandardForCable = iec_table Then
                        row.Item("cable_table") = iec_table
                    Else
                        row.Item("cable_table") = element._StandardForCable & "/" & iec_table
                    End If
                End If
            End If
        End If

        ' The installation method table supplies the method number compared below, the reference17
        ' entries and info_code.
        Dim install As Hashtable = ElectricalOMCommon.Electrical2OMeditionFunctions.getInstallationMethod(element.MethodCode)

        Dim method As String = element.MethodDescription
        ' Long descriptions are cut to 198 characters plus "...", 201 in all.
        If method.Length >= 200 Then
            method = method.Substring(0, 198) & "..."
        End If

        Dim code As String = ""
        ' Single-core cables look up an "m_"-prefixed reference first and fall back to the plain
        ' key.
        If element.cable_core = 1 Then
            code = "m_"
        End If
        ' reference starts from the plain key, so a missing "m_" entry falls back to it.
        Dim reference As String = install("reference17")
        If install.ContainsKey(code & "reference17") Then
            reference = install(code & "reference17")
        End If

        ' Must run after the table text at 1289-1325, which it overrides for table 4D5 with
        ' reference E or B.
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.SANS AndAlso element._StandardForCable = "BS" Then
            If CurrentCostCable("table") = "4D5" Then
                If reference = "E" OrElse reference = "B" Then
                    row.Item("cable_table") = "BS/4D2"
                End If
            End If
        End If

        ' Only reference D is remapped, under 18th2026 or an IEC-family regulation, as
        ' getReferenceMethod does.
        If (GlobalData.Regulation = GlobalData.EnumRegulation._18th2026 OrElse GlobalData.IsIECFamily()) AndAlso reference = "D" Then
            Dim info_code As String = install("info_code")

            If ElectricalOMCommon.Electrical2OMeditionFunctions.methods_descriptions.ContainsKey(info_code) AndAlso ElectricalOMCommon.Electrical2OMeditionFunctions.methods_descriptions(info_code).ContainsKey("RefIEC") Then
                reference = ElectricalOMCommon.Electrical2OMeditionFunctions.methods_descriptions(info_code)("RefIEC")
            End If
        End If

        ' Busbars show the manufacturer and family of the bound busbar, or "Generic" when none is
        ' bound. Under calc_aashto, cables show the method alone. Otherwise the reference method
        ' is appended in the language chosen by lang.
        If element.IsBusbar Then
            If element.BusbarId <> "" Then
                row.Item("installation_description") = method & " - " & GlobalData.Busbars(element.BusbarId).Famely.Manufacture.Description & " \ " & GlobalData.Busbars(element.BusbarId).Famely.Description
            Else
                row.Item("installation_description") = method & " - Generic"
            End If
        Else
            If calc_aashto Then
                row.Item("installation_description") = method
            Else
                If lang = "_en" Then
                    row.Item("installation_description") = method & " - Reference method " & reference
                Else
                    row.Item("installation_description") = method & " - Μέθοδος αναφοράς " & reference
                End If
            End If
        End If

        ' Starting from "" lets every later step append with &=. It also lets the final empty test
        ' turn an untouched setting into "-".
        row.Item("installationSetting") = ""


        ' showTotalCurrent is set only for db tails at 856. The installation text then starts with
        ' the tails note and later parts are appended to it.
        If showTotalCurrent Then
            If useLinearLoad Then
                If lang = "_en" Then
                    row.Item("installationSetting") = "Connection from Henley Block(s) TT Tails "
                Else
                    row.Item("installationSetting") = "Σύνδεση από Henley Block(s) TT Tails "
                End If


            Else
                row.Item("installationSetting") = "TT Tails "
            End If

        End If
        ' Example: 3 parallel cables give "Use of 3 parallel conductors". The spacing note is
        ' added only when _CgBunched is 0 or Cg is not below 1, UseCgForParallel is set and the
        ' method is not 118 to 120. Trefoil methods get the no-grouping note instead, in English
        ' whatever lang is.
        If element.useParallelCables Then
            If lang = "_en" Then
                row.Item("installationSetting") &= "Use of " & element.ParallelCables & " parallel conductors"
            Else
                row.Item("installationSetting") &= "Χρήση " & element.ParallelCables & " παράλληλων αγωγών"
            End If

            If element._CgBunched = 0 OrElse Not (element.Cg < 1) Then
                If element.UseCgForParallel AndAlso Not (install("method") = 118 OrElse install("method") = 119 OrElse install("method") = 120) Then
                    If IsTrefoilMethod(element.MethodCode, element.cable_core) Then
                        row.Item("installationSetting") &= ", no grouping factor required"
                    ElseIf lang = "_en" Then
                        row.Item("installationSetting") &= ", spaced more than 2x the diameter"
                    Else
                        row.Item("installationSetting") &= ", σε απόσταση μεγαλύτερη από 2x της διαμέτρου"
                    End If
                End If
            End If
        End If

        ' Busbars skip the user setting text. The leading space separates it from any tails or
        ' parallel-cable text already present.
        If Not element.IsBusbar AndAlso element.InstallationSetting.Length > 0 Then
            If lang = "_en" Then
                row.Item("installationSetting") &= " In " & element.InstallationSetting
            Else
                row.Item("installationSetting") &= " Σε " & element.InstallationSetting
            End If
        End If
        ' CgCablesPerTray is joined with ". " when text already exists. Otherwise it starts the
        ' setting.
        If element.CgCablesPerTray.Length > 0 Then
            If row.Item("installationSetting").ToString.Length > 0 Then
                row.Item("installationSetting") &= ". " & element.CgCablesPerTray
            Else
                row.Item("installationSetting") &= element.CgCablesPerTray
            End If
        End If

        ' Methods 21-24 get no bunching or spacing note here. 22 and 24 get duct text below, and
        ' 21-24 all get underground settings at 1523.
        If Not (install("method") = 21 OrElse install("method") = 22 OrElse install("method") = 23 OrElse install("method") = 24) Then
            ' _CgBunched 1 means the group has cables of the same size, and any other positive
            ' value means different sizes. The spaced note needs Cg exactly 1, so an unbunched
            ' circuit with Cg below 1 gets no note here.
            If element._CgBunched > 0 AndAlso element.Cg < 1 Then
                If lang = "_en" Then
                    row.Item("installationSetting") &= ", grouped in a bunched or multi-layered cable arrangement (considering " & If(element._CgBunched = 1, "same", "different") & " cable sizes in the group)"
                Else
                    row.Item("installationSetting") &= ", τα ομαδοποιημένα καλώδια είναι μαζεμένα (με " & If(element._CgBunched = 1, "ίδια", "διαφορετικά") & " μεγέθη καλωδίων στην ομαδοποίηση)"
                End If
            ElseIf element.Spaced2De AndAlso Not (install("method") = 118 OrElse install("method") = 119 OrElse install("method") = 120) AndAlso element.Cg = 1 Then
                If IsTrefoilMethod(element.MethodCode, element.cable_core) Then
                    row.Item("installationSetting") &= ", no grouping factor required"
                ElseIf lang = "_en" Then
                    row.Item("installationSetting") &= ", any grouped circuits are spaced more than 2x the diameter of the cable (Cg=1)"
                Else
                    row.Item("installationSetting") &= ", ομαδοποιημένα κυκλώματα σε απόσταση μεγαλύτερη από 2x της διαμέτρου του καλωδίου (Cg=1)"
                End If
            End If
        End If

        ' Duct grouping is described only when Cg differs from 1. _ductsConfig 0 means one duct
        ' per circuit. Any other value quotes the duct count, for example ", grouped in 3 duct(s),
        ' ". The trailing comma and space run straight into the text appended next.
        If install("method") = 22 Or install("method") = 24 Then
            If element.Cg <> 1 Then
                Dim cc As String = ""
                If element._ductsConfig = 0 Then
                    If lang = "_en" Then
                        cc = ", grouped in single-way ducts (a duct per circuit), "
                    Else
                        cc = ", ομαδοποίηση κυκλωμάτων σε μια σωλήνα ανα κύκλωμα, "
                    End If
                Else
                    If lang = "_en" Then
                        cc = ", grouped in " & element._ducts & " duct(s), "
                    Else
                        cc = ", ομαδοποίηση κυκλωμάτων σε " & element._ducts & " σωλήνα(ες), "
                    End If
                End If
                row.Item("installationSetting") &= cc
            End If
        End If

        ' Cg is shown multiplied by SDCgResult. Ct and Cf appear only when UseCt or SANS applies.
        ' Methods 21, 23 and 24 prefix Cc:1 or Cc:0.9 when UseCC applies and the cable standard is
        ' not SANS or FleXbus.
        Dim combinedcorrection As String = ""
        Dim useOverloadTemp As Boolean = False
        ' Under the AASHTO core regulation only Ca and Cg are shown, in long form, and SDCgResult
        ' is not applied. Method 22 always lists Cd and Cs without Cc. Example of the scaled group
        ' factor elsewhere: Cg 0.8 with SDCgResult 0.5 shows "Cg:0.4".
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.AASHTO Then
            combinedcorrection = "Ambient temperature factor (Ca):" & element.Ca & "  Group Adjustment Factor (Cg):" & element.Cg
        ElseIf install("method") = 22 Then
            useOverloadTemp = True
            combinedcorrection = "Cd:" & element.Cc1 & "  Cs:" & element.Cc2 & "  Cg:" & element.Cg * element.SDCgResult & "  Ca:" & element.Ca & If(new_main.UseCt(), "   Ct: " & element.Ct, "") & If(GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.SANS, "   Cf:" & element.Cd, "") & "   Ch:" & element.Ch
        ElseIf install("method") = 21 OrElse install("method") = 23 OrElse install("method") = 24 Then
            useOverloadTemp = True
            If Not new_main.UseCC() OrElse element._StandardForCable = "SANS" OrElse element._StandardForCable = "FleXbus" Then
                combinedcorrection = "Cd:" & element.Cc1 & "  Cs:" & element.Cc2 & "  Cg:" & element.Cg * element.SDCgResult & "  Ca:" & element.Ca & If(new_main.UseCt(), "   Ct: " & element.Ct, "") & If(GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.SANS, "   Cf:" & element.Cd, "") & "   Ch:" & element.Ch
            ElseIf element.OmitOverloadForCC() Then
                combinedcorrection = "Cc:1" & "  Cd:" & element.Cc1 & "  Cs:" & element.Cc2 & "  Cg:" & element.Cg * element.SDCgResult & "  Ca:" & element.Ca & If(new_main.UseCt(), "   Ct: " & element.Ct, "") & If(GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.SANS, "   Cf:" & element.Cd, "") & "   Ch:" & element.Ch
            Else
                combinedcorrection = "Cc:0.9" & "  Cd:" & element.Cc1 & "  Cs:" & element.Cc2 & "  Cg:" & element.Cg * element.SDCgResult & "  Ca:" & element.Ca & If(new_main.UseCt(), "   Ct: " & element.Ct, "") & If(GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.SANS, "   Cf:" & element.Cd, "") & "   Ch:" & element.Ch
            End If
        Else
            Dim cg As Double = element.Cg
            ' For methods A1_37 and A1_38 the text shows 0.9 when Cg is 1. Only the report text
            ' changes, not element.Cg.
            If GlobalData.IsIECFamily AndAlso element.Cg = 1 Then
                If element.MethodCode = "A1_37" OrElse element.MethodCode = "A1_38" Then
                    cg = 0.9
                End If
            End If
            combinedcorrection = If(GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.SANS, "Ci:" & element.Ci, "") & "  Cg:" & cg * element.SDCgResult & "  Ca:" & element.Ca & If(new_main.UseCt(), "   Ct: " & element.Ct, "") & If(GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.SANS, "   Cf:" & element.Cd, "") & "   Ch:" & element.Ch
        End If

        ' Cuv always shows a fixed 0.85. RDF is shown only when strictly between 0 and 1, the same
        ' range that adds the Ib/RDF text to the Ib column.
        If element.Cuv Then
            combinedcorrection &= "  Cuv:0.85"

        End If
        If element.RDF < 1 AndAlso element.RDF > 0 Then
            combinedcorrection &= "  RDF:" & element.RDF

        End If


        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            Dim db As db = element
            ' The Cbwc factor is shown only for a db over 10 length units with cable_element 1, in
            ' method 22 or 24, using one of the two listed cable codes. A bent route shows 1
            ' instead of 0.8.
            If element.length > 10 AndAlso element.cable_element = 1 Then
                If element.InstallMethodNum = 22 OrElse element.InstallMethodNum = 24 Then
                    If String.Compare(element.cable_code, "SSEN-BWC/M/Al") = 0 OrElse String.Compare(element.cable_code, "SSEN-BWC-LS0H/M/Al") = 0 Then
                        If db.BWCBent Then
                            combinedcorrection &= "  Cbwc:1"
                        Else
                            combinedcorrection &= "  Cbwc:0.8"
                        End If

                    End If
                End If
            End If
        End If


        row.CorectionFactors = combinedcorrection
        ' Methods 22 and 24 describe spacing as duct-to-duct clearance. The other underground
        ' methods describe circuit spacing.
        Dim useGroundingOffset As Boolean = install("method") = 22 OrElse install("method") = 24
        ' When the cable table has this key, its value replaces the whole underground description.
        Dim hideSoilResistivity As Boolean = cable.ContainsKey("hide_soil_factor")

        ' useOverloadTemp is set only for methods 21 to 24 outside the AASHTO core regulation.
        ' Here it only gates the underground text.
        If useOverloadTemp Then
            If hideSoilResistivity Then
                row.Item("installationSetting") &= " " & cable("hide_soil_factor")
            Else
                row.Item("installationSetting") &= " Underground settings: "
                ' The depth and soil resistivity are looked up from the stored correction indices.
                ' A value of 0 or below means none, and it is left out.
                Dim depthMeter As Double = ElectricalOMCommon.Electrical2OMeditionFunctions.getDepthFromCc1_index(element, element.Cc1_index, install("method"))
                If depthMeter > 0 Then

                    If lang = "_en" Then
                        row.Item("installationSetting") &= " Depth " & depthMeter & "m. "
                    Else
                        row.Item("installationSetting") &= " Βάθος " & depthMeter & "m. "
                    End If
                End If

                Dim soilResistivityKm_1 As Double = ElectricalOMCommon.Electrical2OMeditionFunctions.getSoilResistivityFromCc2_index(element, element.Cc2_index, install("method"))

                If soilResistivityKm_1 > 0 Then
                    If lang = "_en" Then
                        row.Item("installationSetting") &= "Soil thermal resistivity " & soilResistivityKm_1 & "Κ.m/W. "
                    Else
                        row.Item("installationSetting") &= "Θερμική αγωγιμότητα εδάφους " & soilResistivityKm_1 & "K.m/W. "
                    End If
                End If


                If element.Cg <> 1 Then
                    Dim spacingText As String = "0m"
                    ' An UndergroundSpacing of −1 stands for one cable diameter. Any other value
                    ' is shown in metres.
                    If element.UndergroundSpacing = -1 Then
                        If lang = "_en" Then
                            spacingText = "one cable diameter"
                        Else
                            spacingText = "διάμετρος καλωδίου"
                        End If
                    Else
                        spacingText = element.UndergroundSpacing & "m"
                    End If
                    If useGroundingOffset Then
                        ' With the single-duct configuration (config 1, one duct) there is no
                        ' duct-to-duct clearance to print.
                        If element._ductsConfig <> 1 OrElse element._ducts <> 1 Then
                            If lang = "_en" Then
                                row.Item("installationSetting") &= "Duct-to-duct clearance: " & spacingText
                            Else
                                row.Item("installationSetting") &= "Απόσταση μεταξύ σωλήνων: " & spacingText
                            End If

                        End If
                    ElseIf lang = "_en" Then
                        row.Item("installationSetting") &= "Circuit spacing: " & spacingText
                    Else
                        row.Item("installationSetting") &= "Απόσταση κυκλωμάτων: " & spacingText
                    End If

                End If
            End If

        End If
        ' Must follow all the appends above so that an empty setting shows "-". The SSEN override
        ' below replaces the whole text, even "-".
        If row.Item("installationSetting") = "" Then
            row.Item("installationSetting") = "-"
        End If
        If element._StandardForCable = "SSEN" Then
            row.Item("installationSetting") = "Installation settings must be aligned with Scottish And Southern Electricity Networks (SSEN) instructions"
        End If

        ' Icu and Ics of the node's device, for example "10kA / 7.5kA". Under calc_aashto only Icu
        ' is shown. The incomer path may replace this with the incomer's values.
        row.device_icu_ics = element.protection_KA & "kA / " & element.protectionService_KA & "kA"
        If calc_aashto Then row.device_icu_ics = element.protection_KA & "kA"
        ' The device text names the manufacturer, type and family of the node's device. With more
        ' than one parallel device, the count and the derating factor follow.
        row.Item("PD_description") = element.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & ", " & element.DeviceInSC.DeviceFamelyParent.DeviceType.Name & " " & element.DeviceInSC.DeviceFamelyParent.Name
        If element.ParallelProtection > 1 Then
            row.Item("PD_description") &= " -  Parallel assembly: " & element.ParallelProtection & "x / de-rating factor: " & element.ParallelProtectionDerating
        End If
        ' Set only in the same-as-incomer branch. It later keeps the generic board-with-incomer
        ' text from being added to the device description.
        Dim usePDFComponentsBecauseMainDB As Boolean = False
        ' Only one suffix is added. A main db without its own protection comes first, then a db
        ' whose CPD matches the incomer, then elements without a CPD that are not fed directly
        ' from a supply.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db)._tmp_is_main_db_not_protected Then
            If lang = "_en" Then
                row.Item("PD_description") &= " (incomer)"
            Else
                row.Item("PD_description") &= " (άφιξη)"
            End If
        ElseIf Not element.useCPD AndAlso TypeOf element Is db AndAlso CType(element, db).CheckCPDSameasIncomer Then
            usePDFComponentsBecauseMainDB = True
            If lang = "_en" Then
                row.Item("PD_description") &= " (incomer)"
            Else
                row.Item("PD_description") &= " (άφιξη)"
            End If
        ElseIf Not element.useCPD AndAlso Not TypeOf element.ParentForSchedules Is supply Then
            If lang = "_en" Then
                row.Item("PD_description") &= " (from supply)"
            Else
                row.Item("PD_description") &= " (από παροχή)"
            End If

        End If
        If element.reinforced_KA > 0 Then
            row.Item("PD_description") &= " (Reinforced Capacity = " & element.reinforced_KA & "kA)"
        End If

        ' Runs after every suffix, so a node with Inn 0 has an empty device text whatever was
        ' appended.
        If element.Inn = 0 Then
            row.Item("PD_description") = ""
        End If


        ' [In] is the effective rating at the fault-level voltage step. The value text and the In,
        ' device_rating and HV cells all come from it or from the same call.
        Dim [In] As Double = element.getInnEffective(element.Inn, element, element.VoltageStepForFaultLevel, Nothing)

        If element.DeviceInSC.IsAdjustable Then
            ' Ir is the set current from the device settings, rounded to two decimals, and follows
            ' the rating in brackets, for example "(Set to 80)".
            Dim Ir As Double = myRound(element.DeviceInSC.getIr(element.DeviceSettings, False, False), 2)
            If lang = "_en" Then
                row.Item("In_description") = element.DeviceInSC.RatingForReport(element.DeviceSettings) & " (Set to " & Ir & ")"
            Else
                row.Item("In_description") = element.DeviceInSC.RatingForReport(element.DeviceSettings) & " (Ρύθμιση " & Ir & ")"
            End If
            If element.MultiplierForInn > 1 Then
                ' Example: MultiplierForInn 3 with [In] 300 gives "3x100 = 300".
                row.Item("In_description") = Math.Round(element.MultiplierForInn) & "x" & Math.Round([In] / element.MultiplierForInn) & " = " & [In]
            End If
            ' HV devices and voltage-stepped fault levels show the rating at the selection
            ' voltage, for example "200A@11000V AC", and this replaces the texts above.
            If element.VoltageStepForFaultLevel <> 1 OrElse element.DeviceInSC.IsHV Then
                row.Item("In_description") = [In] & "A@" & element.getVoltsForPDSelection() & "V" & If(element.DC, "DC", " AC")
            End If
        Else
            ' Shows how parallel devices make up [In]. Example: 2 parallel devices and multiplier
            ' 1, [In] 200 gives "2x100 = 200". Multiplier 4 with 2 parallel, [In] 400 gives
            ' "2x2x100 = 400". One device shows [In] alone.
            row.Item("In_description") = If(element.ParallelProtection * element.MultiplierForInn <= 1, [In], If(element.MultiplierForInn <> 1, Math.Round(element.MultiplierForInn / element.ParallelProtection) & "x" & element.ParallelProtection & "x" & Math.Round([In] / element.MultiplierForInn) & " = " & [In], element.ParallelProtection & "x" & Math.Round([In] / element.ParallelProtection) & " = " & [In]))
            If element.VoltageStepForFaultLevel <> 1 OrElse element.DeviceInSC.IsHV Then
                row.Item("In_description") = [In] & "A@" & element.getVoltsForPDSelection() & "V" & If(element.DC, "DC", "AC")
            End If
        End If
        ' AndAlso binds tighter. Forced omission, or a db with overload at the end point, shows
        ' the bare [In] instead of the description.
        If element.ForceOmitIn OrElse element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).OverloadAtEndPoint Then
            row.Item("In") = [In]
        Else
            row.Item("In") = row.Item("In_description")
        End If

        ' For HV devices the In cell holds the bare number again, from the same call as [In],
        ' overriding the choice just made.
        If element.DeviceInSC.IsHV Then
            row.Item("In") = element.getInnEffective(element.Inn, element, element.VoltageStepForFaultLevel, Nothing)
        End If

        ' Only a db fed directly from a supply can start with this flag set. The incomer path
        ' (1718), the incomer-SC block (1729) and the motor-starter run (1734) clear it. The
        ' end-point block at 1747 therefore runs only when none of those applied. It also relies
        ' on this line for its CType to db.
        Dim hasOverloadAtEndPoint As Boolean = element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso TypeOf CType(element, db).ParentForSchedules Is supply
        Dim use_incomer_atDBInsteadof_element_EndPoint As Boolean = False
        ' Only a board with no active upstream device and useIncomerSC can set this flag. It
        ' routes the incomer block below and picks the Iz regulation note near the end.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso element.getActiveDeviceUpstream Is Nothing Then
            Dim tdb As db = element
            If tdb.useIncomerSC Then
                ' AndAlso binds tighter than OrElse, so this reads OverloadAtEndPoint OrElse (fed
                ' from the active supply AndAlso that supply overloads by its main incomer).
                If tdb.OverloadAtEndPoint OrElse element.ParentForSchedules Is element.ActiveSupply AndAlso element.ActiveSupply IsNot Nothing AndAlso element.ActiveSupply.OverloadByMainIncomerEffective Then
                    ' The incomer replaces the db's own device only when it covers the load and is
                    ' smaller than the db device. Example: Ib 80 A, IncomerInn 100 A, Inn 125 A
                    ' gives True. With Inn 100 A it gives False.
                    If tdb.Ib <= tdb.IncomerInn AndAlso tdb.Inn > tdb.IncomerInn Then
                        use_incomer_atDBInsteadof_element_EndPoint = True
                    End If
                End If

            End If
        End If
        ' Entered for nodes without their own CPD, or when the incomer replaces a board's device.
        ' For a board using its incomer that overloads at its end point or has no active upstream
        ' device, device_rating and Icu/Ics come from the incomer. When the flag is set, the
        ' rating is instead the In_description already built.
        If Not element.useCPD OrElse use_incomer_atDBInsteadof_element_EndPoint Then
            If TypeOf element Is db AndAlso CType(element, db).useIncomerSC Then
                If CType(element, db).OverloadAtEndPoint OrElse element.getActiveDeviceUpstream Is Nothing Then
                    Dim db As db = element

                    If Not use_incomer_atDBInsteadof_element_EndPoint Then
                        row.device_rating = db.DeviceInIncomerSC.RatingForReport(db.DeviceSettingsIncomer)
                        If db.DeviceInIncomerSC.IsAdjustable Then
                            row.device_rating &= " (Set to " & myRound(db.DeviceInIncomerSC.getIr(db.DeviceSettingsIncomer, False, False), 2) & ")"
                        End If
                        row.device_icu_ics = db.IncomerSCUltimeate_kA & "kA / " & db.IncomerSCService_kA & "kA"
                    Else
                        row.device_rating = row.Item("In_description")
                    End If


                    ' pdfDB holds this board's own device line when it has one. The upstream and
                    ' incomer lines are then built around it.
                    Dim pdfDB As String = row.Item("PD_description")
                    If element.useCPD Then
                        pdfDB = row.Item("PD_description") & " " & element.DeviceInSC.RatingForReport(element.DeviceSettings) & "A" & If(element.DeviceInSC.HasSettings, " (Set to " & myRound(element.DeviceInSC.getIr(element.DeviceSettings, False, False), 2) & "A)", "") & vbCrLf
                    Else
                        pdfDB = ""
                    End If


                    If element.Inn = 0 Then
                        row.Item("PD_description") = ""
                    End If

                    Dim omit_overload_upstream As Boolean = False
                    If element.ParentForSchedules Is element.ActiveSupply AndAlso Not db.OverloadAtEndPoint AndAlso Not element.OmitIn Then
                        omit_overload_upstream = element.ActiveSupply.OverloadByMainIncomer
                    End If
                    ' omit_overload_upstream is always True from here on, so the incomer texts
                    ' below never get the overload regulation note, whatever the check above
                    ' found.
                    omit_overload_upstream = True

                    ' pf stays Nothing unless an upstream device exists and the supply does not
                    ' overload by its main incomer. An upstream dboard node gives its active
                    ' device. Otherwise an HV device of this node is listed as upstream. pfSetting
                    ' is read only when pf is set.
                    Dim pf As DeviceIn = Nothing
                    Dim pfSetting As List(Of DeviceIn.DeviceSettingContainer)
                    If element.UpsteamDeviceExists Then
                        If element.ActiveUpstreamDeviceTreeNode IsNot Nothing AndAlso element.ActiveUpstreamDeviceTreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.dboard AndAlso element.ActiveSupply.OverloadByMainIncomer = False Then
                            pf = element.getActiveDeviceUpstream
                            pfSetting = element.getActiveDeviceUpstreamSettings
                        ElseIf element.DeviceInSC.IsHV AndAlso element.ActiveSupply.OverloadByMainIncomer = False Then
                            pf = element.DeviceInSC
                            pfSetting = element.DeviceSettings
                        End If
                    End If
                    ' The lines are stacked as upstream device, this board's device (pdfDB, which
                    ' ends with its own line break), then incomer. Each shows the description, the
                    ' rating with "A" and, for devices with settings, the set current. Without pf
                    ' the upstream line is left out.
                    If pf IsNot Nothing Then
                        row.Item("PD_description") = "Upstream: " & pf.DescriptionWithManufacturer & " " & pf.RatingForReport(pfSetting) & "A" & If(pf.HasSettings, " (Set to " & myRound(pf.getIr(pfSetting, False, False), 2) & "A)", "")
                        row.Item("PD_description") &= vbCrLf & pdfDB & "Incomer: " & CType(element, db).DeviceInIncomerSC.DescriptionWithManufacturer & " " & CType(element, db).DeviceInIncomerSC.RatingForReport(CType(element, db).DeviceSettingsIncomer) & "A" & If(CType(element, db).DeviceInIncomerSC.HasSettings, " (Set to " & myRound(CType(element, db).DeviceInIncomerSC.getIr(CType(element, db).DeviceSettingsIncomer, False, False), 2) & "A)", "") & If(calc_aashto OrElse omit_overload_upstream, "", vbCrLf & ASNZS_References.RegRef("Reg 433.2.2 for overload protection is applied"))
                    Else
                        row.Item("PD_description") = pdfDB & "Incomer: " & CType(element, db).DeviceInIncomerSC.DescriptionWithManufacturer & " " & CType(element, db).DeviceInIncomerSC.RatingForReport(CType(element, db).DeviceSettingsIncomer) & "A" & If(CType(element, db).DeviceInIncomerSC.HasSettings, " (Set to " & myRound(CType(element, db).DeviceInIncomerSC.getIr(CType(element, db).DeviceSettingsIncomer, False, False), 2) & "A)", "") & If(calc_aashto OrElse omit_overload_upstream, "", vbCrLf & ASNZS_References.RegRef("Reg 433.2.2 for overload protection is applied"))
                    End If
                    hasOverloadAtEndPoint = False
                    ' Jumps over the generic device_rating and incomer text at 1724-1729, which
                    ' would otherwise overwrite the incomer-based rating and PD text just built.
                    GoTo verify4
                End If

            End If
        End If
        ' On the generic path the rating column repeats the value text built above, for example
        ' "2x100 = 200".
        row.device_rating = row.Item("In_description")

        ' A board using its incomer appends its own rating and an incomer line here. It also
        ' clears hasOverloadAtEndPoint, so the end-point block adds no second incomer line.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).useIncomerSC AndAlso Not usePDFComponentsBecauseMainDB Then
            row.Item("PD_description") &= " " & element.DeviceInSC.RatingForReport(element.DeviceSettings) & "A" & If(element.DeviceInSC.HasSettings, " (Set to " & myRound(element.DeviceInSC.getIr(element.DeviceSettings, False, False), 2) & "A)", "")
            row.Item("PD_description") &= vbCrLf & "Incomer: " & CType(element, db).DeviceInIncomerSC.DescriptionWithManufacturer & " " & CType(element, db).DeviceInIncomerSC.RatingForReport(CType(element, db).DeviceSettingsIncomer) & "A" & If(CType(element, db).DeviceInIncomerSC.HasSettings, " (Set to " & myRound(CType(element, db).DeviceInIncomerSC.getIr(CType(element, db).DeviceSettingsIncomer, False, False), 2) & "A)", "")
            hasOverloadAtEndPoint = False
        End If
verify4:
        ' Runs for both paths into verify4. When a db has overload run text, this replaces the PD
        ' text and sets In_description, device_rating and In to the run's Inn, whatever the
        ' incomer logic produced.
        Dim runs_to_motor_starter As String = If(element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db, CType(element, db).OverloadRunReportText, "")
        If runs_to_motor_starter <> "" Then
            hasOverloadAtEndPoint = False
            ' The run's Inn fills the value, rating and In cells. The upstream line is kept only
            ' when an upstream device exists for Inn, Inn is positive and the device text was not
            ' already empty.
            Dim rated = CType(element, db).OverloadRunUsed
            Dim pdTXT As String = ""
            If element.UpsteamDeviceExistsForInn AndAlso element.Inn > 0 AndAlso row.Item("PD_description") <> "" Then
                pdTXT = "Upstream: " & db.ShortDeviceText(element.DeviceInSC, element.DeviceSettings) & vbCrLf
            End If
            row.Item("PD_description") = pdTXT & runs_to_motor_starter
            row.Item("In_description") = rated.Inn
            row.device_rating = rated.Inn
            row.Item("In") = rated.Inn

        End If

        ' CheckOverloadAtEndPointForMainPanel hands back the panel through its ByRef _db argument.
        ' When that panel uses its incomer without its own CPD, the panel's incomer is listed.
        ' Otherwise the panel's own device is listed.
        If hasOverloadAtEndPoint Then
            Dim endPointValue As Double
            Dim _db As element = Nothing
            ' Adds the main-panel incomer line only when the check finds the panel that carries
            ' the overload at the end point.
            If CType(element, db).CheckOverloadAtEndPointForMainPanel(endPointValue, _db) AndAlso _db IsNot Nothing Then
                row.Item("PD_description") &= " " & element.DeviceInSC.RatingForReport(element.DeviceSettings) & "A" & If(element.DeviceInSC.HasSettings, " (Set to " & myRound(element.DeviceInSC.getIr(element.DeviceSettings, False, False), 2) & "A)", "")
                If _db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(_db, db).useIncomerSC AndAlso Not _db.useCPD Then
                    row.Item("PD_description") &= vbCrLf & "Incomer: " & CType(_db, db).DeviceInIncomerSC.DescriptionWithManufacturer & " " & CType(_db, db).DeviceInIncomerSC.RatingForReport(CType(_db, db).DeviceSettingsIncomer) & "A" & If(CType(_db, db).DeviceInIncomerSC.HasSettings, " (Set to " & myRound(CType(_db, db).DeviceInIncomerSC.getIr(CType(_db, db).DeviceSettingsIncomer, False, False), 2) & "A)", "")
                Else
                    row.Item("PD_description") &= vbCrLf & "Incomer: " & _db.DeviceInSC.DescriptionWithManufacturer & " " & _db.DeviceInSC.RatingForReport(_db.DeviceSettings) & "A" & If(_db.DeviceInSC.HasSettings, " (Set to " & myRound(_db.DeviceInSC.getIr(_db.DeviceSettings, False, False), 2) & "A)", "")
                End If

            End If
        End If
        ' For an MPCB family device with MotorR above 0, the rating column shows the device rating
        ' itself, prefixed with the parallel count such as "2x" when there is more than one
        ' device.
        If element.useCPD AndAlso element.DeviceInSC.MotorR > 0 AndAlso element.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MPCB Then
            row.device_rating = If(element.ParallelProtection > 1, element.ParallelProtection & "x", "") & element.DeviceInSC.RatingForReport(element.DeviceSettings)
        End If
        ' O/L ratings are appended to the In cell after any run or end-point text. This applies to
        ' motor final circuits using a starter and to motor-starter boards that use the overload
        ' for Iz.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
            If Not element.TypeElement Is Nothing AndAlso element.TypeElement.IsMotor AndAlso element.UseMotorStarter Then
                row.Item("In") &= " (O/L:" & element.MotorStarterRating & ")"
            End If
        ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            Dim db As db = element
            If Not db.OmitIn Then
                If db.IsMotorStarter Then
                    If db.UseOLForIz Then
                        row.Item("In") &= " (O/L:" & db.MotorStarterOverload & ")"
                    End If
                ElseIf db.IsMotorConnection Then
                    ' ol is shown as "(O/L:...)" only when positive and when the motor connection
                    ' results hold a UseMotorStarter entry.
                    Dim ol As Double = If(db.OmitIn, db.Ib, db.SizeCableToIbForSupplyingOnlyMotor(db.OverloadAtEndPoint))
                    If ol > 0 AndAlso db.MotorConnectionResults IsNot Nothing AndAlso db.MotorConnectionResults("UseMotorStarter") IsNot Nothing Then
                        row.Item("In") &= " (O/L:" & ol & ")"
                    End If
                End If

            End If
        End If

        ' The enum member name of the device family, a space, the pole count and "P".
        row.Item("PD_type") = element.DeviceInSC.DeviceFamelyType.ToString & " " & element.CPDPoles & "P"
        row.Item("Icu") = element.protection_KA
        ' A reinforced rating adds Icr in brackets, for example "10 (Icr = 25)".
        If element.reinforced_KA > 0 Then
            row.Item("Icu") &= " (Icr = " & element.reinforced_KA & ")"
        End If
        row.Item("Ics") = element.protectionService_KA
        row.Item("PD_Earth_description") = element.RCDuseDescription
        row.mA = element.mAForReport

        ' The ElseIf also catches a board whose own CPD is an MPCB. Such a board then takes its
        ' bidirectional note from the incomer.
        If element.useCPD AndAlso element.DeviceInSC.DeviceFamelyType <> DeviceType.EnumDeviceInType.MPCB Then

            If element.BiDir Then
                row.Item("PD_description") &= " - Bidirectional"
            End If
        ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            Dim db As db = element
            ' A db without its own CPD reports bidirectional from its incomer setting instead.
            If db.useIncomerSC AndAlso db.DeviceInIncomerSC.DeviceFamelyType <> DeviceType.EnumDeviceInType.MPCB AndAlso db.BiDir_Incomer Then
                row.Item("PD_description") &= " - Bidirectional"
            End If
        End If

        If element.use_rcd AndAlso element.BiDir Then
            row.Item("PD_Earth_description") &= " - Bidirectional"
        End If

        ' Class II, ELV without CPC checks, tails, and earth fault via phase have no protective
        ' conductor, so every CPC column is dashed.
        If element.Class2 OrElse new_main.elv_with_no_cpc_check(element) OrElse showTotalCurrent OrElse element.EFViaPh Then
            row.Item("CPC_installation") = "-"
            row.Item("CPC_total") = "-"
            row.Item("CPC_conductor") = "-"
            row.Item("CPC_armour") = "-"
        Else
            ' Installation text precedence: a bound busbar first, then combined neutral/earth,
            ' with the MEN wording when IsASNZS3000 and IsASNZSMENPosition both hold. Otherwise
            ' the stored text is used, followed by the separate-conductor details.
            If element.IsBusbar AndAlso element.BusbarId <> "" Then
                row.Item("CPC_installation") = "Busbar Trunking System"
            ElseIf element.ComNE Then
                row.Item("CPC_installation") = If(GlobalData.IsASNZS3000() AndAlso ASNZS_Functions.IsASNZSMENPosition(element), "Neutral (consumer mains to the MEN link)", "Combined Neutral/Earth")
            Else
                row.Item("CPC_installation") = element.CPC_Installation
                ' The Greek stem matches installation text stored in Greek.
                If CPCInstallation.Contains("separate") OrElse CPCInstallation.Contains("χωριστ") Then
                    Dim cpc_el As String = ""
                    ' cpc_el 1, 2 and 3 map to the materials named. Other values leave the
                    ' material word out.
                    If element.cpc_el = 1 Then
                        cpc_el = "Copper "
                    ElseIf element.cpc_el = 2 Then
                        cpc_el = "Aluminium "
                    ElseIf element.cpc_el = 3 Then
                        cpc_el = "Galvanised Iron "
                    End If


                    ' The separate-conductor note reads, for example, "(Copper separate CPC
                    ' touching the phase conductor)". calc_aashto swaps CPC for EGC. cpc_config 0
                    ' means touching and any other value spaced, while a gapped conductor ends
                    ' with "gapped)" instead.
                    If calc_aashto Then
                        row.Item("CPC_installation") &= " (" & cpc_el & "separate EGC "
                    Else
                        row.Item("CPC_installation") &= " (" & cpc_el & "separate CPC "
                    End If

                    ' The armour-effect note is added only to ungapped separate conductors, and
                    ' only when ConsiderSWAEffectOnCPC accepts the option value.
                    If element.GapCPC Then
                        row.Item("CPC_installation") &= "gapped)"
                    Else

                        If element.cpc_config = 0 Then
                            row.Item("CPC_installation") &= "touching the phase conductor)"
                        Else
                            row.Item("CPC_installation") &= "spaced from the phase conductor)"
                        End If

                        If element.ConsiderSWAEffectOnCPC(new_main.Options.CheckBoxSWACPCEffect.Checked) Then
                            row.Item("CPC_installation") &= vbCrLf & "Note:The Steel Wire Armour(SWA) effect on the separate CPC has been considered in accordance with PD CLC/TR 50480:2011 UK National Annex 4.5"
                        End If
                    End If

                End If
                ' Example: 2 parallel CPC cores in an integral installation add " (2 cores for
                ' CPC)".
                If CPCInstallation.Contains("integral") AndAlso element.UseParallelCPCCores AndAlso element.ParallelCPCCores > 1 Then
                    row.Item("CPC_installation") &= " (" & element.ParallelCPCCores & " cores for " & If(calc_aashto, "EGC", "CPC") & ")"

                End If
            End If
            ' The total is rounded to two decimals, with an AWG suffix when calc_nec holds.
            row.Item("CPC_total") = Math.Round(element.total_s2, 2)
            If calc_nec Then
                row.Item("CPC_total") &= ElectricalOMCommon.USA_Functions.mm2toAWG(element.total_s2, True, True, True)
            End If
            If element.ComNE Then
                row.Item("CPC_conductor") = "-"
                row.Item("CPC_armour") = "-"
            ElseIf element.IsBusbar AndAlso element.BusbarId <> "" Then
                row.Item("CPC_conductor") = "-"
                row.Item("CPC_armour") = "-"
            Else

                ' s2 is the separate conductor size. Parallel conductors show as "2x16". Copper or
                ' aluminium separate conductors with cpc_ins set add PVC for 1 and XLPE for other
                ' values. A zero s2 writes 0.
                If element.s2 > 0 Then
                    If element.ParallelCPC > 1 Then
                        row.Item("CPC_conductor") = element.ParallelCPC & "x" & element.s2 & If(calc_nec, ElectricalOMCommon.USA_Functions.mm2toAWG(element.s2, True, False, True), "")
                    Else
                        row.Item("CPC_conductor") = element.s2 & If(calc_nec, ElectricalOMCommon.USA_Functions.mm2toAWG(element.s2, True, True, True), "")
                    End If
                    If element.cpc_ins > 0 AndAlso (element.cpc_el = 1 OrElse element.cpc_el = 2) AndAlso CPCInstallation.Contains("separate") Then
                        row.Item("CPC_conductor") &= "(" & If(element.cpc_ins = 1, "PVC", "XLPE") & ")"
                    End If

                Else
                    row.Item("CPC_conductor") = 0
                End If
                ' A set CPC_In replaces the integral-core size with its rating. It is appended
                ' after the separate size when both kinds are used. The jump skips the s1 append
                ' below.
                If element.CPC_In > 0 Then
                    If CPCInstallation.Contains("integral") OrElse CPCInstallation.Contains("core and sep") Then
                        If CPCInstallation.Contains("separate") Then
                            row.Item("CPC_conductor") &= " In: " & element.CPC_In
                            GoTo verify3
                        End If
                        row.Item("CPC_conductor") = "In: " & element.CPC_In
                        GoTo verify3
                    End If
                End If

                ' Combined installations append the integral core size s1 after the separate size.
                ' Example: s2 16 and s1 2.5 give "16 In:2.5", and with 2 parallel cores "16 In:
                ' 2x2.5".
                If CPCInstallation.Contains("separate") Then
                    If CPCInstallation.Contains("integral") OrElse CPCInstallation.Contains("core and sep") Then
                        If element.ParallelCPCCores > 1 Then
                            row.Item("CPC_conductor") &= " In: " & element.ParallelCPCCores & "x" & element.s1
                        Else
                            row.Item("CPC_conductor") &= " In:" & element.s1
                        End If
                    End If
                End If
' Installations naming metal, armour, sheath or case report the armour area. Any other
' installation writes 0.
verify3:
                If CPCInstallation.Contains("metal") OrElse CPCInstallation.Contains("armour") OrElse CPCInstallation.Contains("sheath") OrElse CPCInstallation.Contains("case") Then
                    If element.useParallelCables AndAlso element.ParallelCables > 1 AndAlso CPCInstallation.Contains("armour") Then
                        ' Parallel armoured cables show each armour area and their sum. Example: 3
                        ' cables of 25 mm² give "3x25=75".
                        row.Item("CPC_armour") = element.ParallelCables & "x" & element.cable_armour_diameter & "=" & Math.Round(element.ParallelCables * element.cable_armour_diameter, 2)
                    Else
                        row.Item("CPC_armour") = element.cable_armour_diameter
                    End If
                Else
                    row.Item("CPC_armour") = 0
                End If
            End If

        End If

        ' When the SWA effect option is on, the minimum armour and separate-CPC sizes from
        ' minCSA_ERA are appended to the sizes already written above.
        If new_main.Options.CheckBoxSWACPCEffect.Checked AndAlso element.cable_core = 1 AndAlso element.ExtrCPC IsNot Nothing AndAlso
                (element.CPC_Installation = "Cable armour and separate conductor" OrElse element.CPC_Installation = "Χωριστά από το καλώδιο και Θωράκιση καλωδίου") Then
            Dim R_Arm As Double
            Dim R_Sep As Double
            Dim k_Arm As Double
            Dim k_Sep As Double
            ' minCSA_ERA fills its outputs by reference from Ief, pdTimeAtEarthFaultWithstand, the
            ' ExtrCPC armour and separate-CPC data and IaForTT. R_Sep is appended to the conductor
            ' cell and R_Arm to the armour cell, each rounded to two decimals.
            ElectricalOMCommon.element.ExtraCPCCalc.minCSA_ERA(element.Ief, element.pdTimeAtEarthFaultWithstand, element.ExtrCPC.R_Armour, element.ExtrCPC.R_Sep_CPC, element.ExtrCPC.k_Armour, element.ExtrCPC.k_sep, R_Arm, R_Sep, k_Arm, k_Sep, element.IaForTT)
            row.CPC_conductor &= " (min:" & Math.Round(R_Sep, 2) & ")"
            row.CPC_armour &= " (min:" & Math.Round(R_Arm, 2) & ")"
        End If
        ' Matches the label multipliers at 178 and 478. Example: Ib 10 A for lighting with gear
        ' losses shows 18.
        Dim motorLoadFactor As Double = 1
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
            If element.TypeElement.LightingWithGearLosses Then
                motorLoadFactor = 1.8
            ElseIf GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.AASHTO AndAlso element.NECContLoad Then
                motorLoadFactor = 1.25
            End If
        End If
        ' Example: Ib 10 A with the 1.25 continuous-load factor shows 12.5.
        row.Item("Ib") = myRound(element.Ib * motorLoadFactor, 2)
        ' Example: Ib 40 A with RDF 0.8 shows "(Ib/RDF=50A)". AASHTO skips this, and for a db it
        ' replaces Ib with nec_total_load just below.
        If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.AASHTO AndAlso element.RDF < 1 AndAlso element.RDF > 0 Then
            row.Item("Ib") &= " (Ib/RDF=" & Math.Round(element.Ib / element.RDF, 2) & "A)"
        End If
        ' For a board under the AASHTO core regulation, the Ib column is replaced by
        ' nec_total_load, after and regardless of the factor above.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.AASHTO Then
            row.Item("Ib") = myRound(CType(element, db).nec_total_load, 2)
        End If
        row.Item("Ib_L1") = Ib_L1
        row.Item("Ib_L2") = Ib_L2
        row.Item("Ib_L3") = Ib_L3
        ' Neutral current precedence: phase-to-phase type 1 nodes have none, and other type 1
        ' nodes show IB_N. A type 3 board with PhaseType 1 has none. Everything else shows IB_N,
        ' and a final circuit set to Three_phase is dashed afterwards.
        If element.type = 1 Then
            If element.IsPhPh Then
                row.Item("Ib_N") = "-"
            Else
                row.Item("Ib_N") = myRound(element.IB_N, 2)
            End If
        ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            If element.type = 3 AndAlso CType(element, db).PhaseType = 1 Then
                row.Item("Ib_N") = "-"
            Else
                row.Item("Ib_N") = Math.Round(element.IB_N, 2)
            End If
        Else
            row.Item("Ib_N") = Math.Round(element.IB_N, 2)
        End If
        If element.type = 3 AndAlso element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Three_phase Then
            row.Item("Ib_N") = "-"

        End If

        ' Regulation notes are added in priority order: OmitIn first, then a board using its
        ' incomer at the end point, then an overload run with regulation text. calc_aashto adds
        ' none. The parallel text follows after any note.
        row.Item("Iz") = myRound(element.Iz, 2)
        If Not calc_aashto Then
            If element.OmitIn Then
                row.Item("Iz") &= ASNZS_References.RegRef(" (Reg 433.3 is applied)")
            ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso (CType(element, db).OverloadAtEndPoint OrElse use_incomer_atDBInsteadof_element_EndPoint) AndAlso CType(element, db).useIncomerSC Then
                row.Item("Iz") &= ASNZS_References.RegRef(" (Reg 433.2 is applied)")
            ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso Not CType(element, db).OverloadRunUsed Is Nothing AndAlso CType(element, db).OverloadRunUsed.HasDevices AndAlso db.OverloadRunRegulationText <> "" Then
                row.Item("Iz") &= " (" & db.OverloadRunRegulationText & ")"


            End If
        End If
        Dim parallelText As String = element.ParallelCables
        Dim ncables As Integer = element.ParallelCables
        ' ring = 4 doubles the cable count. Example: 3 parallel cables with Iz 40 show
        ' "2x3x40=240", and a single cable shows "2x40=80".
        If element.ring = 4 Then
            ncables *= 2

            If element.ParallelCables = 1 Then
                parallelText = "2"
            Else
                parallelText = "2x" & element.ParallelCables
            End If
        End If
        If element.ParallelCables > 1 OrElse element.ring = 4 Then
            row.Item("Iz") &= " (" & parallelText & "x" & myRound(element.Iz, 2) & "=" & myRound(ncables * element.Iz, 2) & ")"
        End If

        ' In the NEC case It becomes it_allowable, and the parallel text is added only when
        ' ParallelCables exceeds 1, so a ring alone shows the bare allowable value.
        row.Item("It") = element.it
        If element.ParallelCables > 1 OrElse element.ring = 4 Then
            row.Item("It") &= " (" & parallelText & "x" & element.it & "=" & myRound(ncables * element.it, 2) & ")"
        End If
        If calc_aashto Then
            If calc_nec Then
                row.Item("It") = element.it_allowable
                If element.ParallelCables > 1 Then
                    row.Item("It") &= " (" & parallelText & "x" & element.it_allowable & "=" & myRound(ncables * element.it_allowable, 2) & ")"
                End If
            End If
        End If


        ' Boards use their effective R1 and X1 instead of the cable values.
        Dim r As Double = element.R1
        Dim x As Double = element.X1
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            r = CType(element, db).eff_R1
            x = CType(element, db).eff_X1
        End If

        ' Magnitude of the phase impedance with reactance scaled for frequency. Example: R 0.3 Ω,
        ' X 0.04 Ω, multiplier 1 gives 0.3027 Ω.
        row.Item("z1") = myRound(Math.Sqrt(r * r + x * freqXMultiplier * x * freqXMultiplier), 5)
        ' z2 uses EffectiveX2, which depends on the armour-effect option, with the same frequency
        ' factor as z1. Class II, ELV without CPC checks and tails show "-".
        If element.Class2 OrElse new_main.elv_with_no_cpc_check(element) OrElse showTotalCurrent Then
            row.Item("z2") = "-"
        Else
            row.Item("z2") = myRound(Math.Sqrt(element.R2 * element.R2 + element.EffectiveX2(new_main.Options.CheckBoxSWACPCEffect.Checked) * freqXMultiplier * element.EffectiveX2(new_main.Options.CheckBoxSWACPCEffect.Checked) * freqXMultiplier), 5)
        End If
        ' Reached when the labels at 819 took the TT/touch-voltage form. It writes earth values
        ' from ZsOnEarthFault and IaForTT instead of the Re/Xe magnitude, then jumps to verify7.
        If hide_earth_fault_zs Then
            If Not element.ActiveSupply.getReg411_3_1_2_Effective OrElse element.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.element Then

                ' Under this form Ze_earth holds ZsOnEarthFault, and the current caption becomes
                ' IaOrIDnLablel in amperes.
                row.Item("Ze_earth") = myRound(element.ZsOnEarthFault, 4)
                labels.Ief_or_Ia_Label = element.IaOrIDnLablel & " (A)" & earthfaultraas
                If element.ParentForSchedules Is supply AndAlso TypeOf element Is db AndAlso CType(element, db).IsTails Then
                    Dim Ra_db As Double = supply.Ra
                    Dim diff_Ra = Math.Abs(element.Re_earth_min - Ra_db)
                End If
                If element.TouchV = "-" Then
                    labels.Ze_or_Ra_Label = "Earth external"
                Else
                    labels.Ze_or_Ra_Label = "RA=Re+R2 (ΤΤ system)" & earthfaultraas
                End If

                GoTo verify7
            End If
        End If

        ' The plain form reports Ze_earth as the magnitude of Re_earth_min and Xe_earth. Example:
        ' 0.3 Ω and 0.4 Ω give 0.5 Ω.
        row.Item("Ze_earth") = myRound(Math.Sqrt(element.Re_earth_min * element.Re_earth_min + element.Xe_earth * element.Xe_earth), 4)

        ' The earth-fault current caption is in kA here, matching the Ief/1000 value written
        ' later. The calc_aashto wording is in English only.
        If calc_aashto Then
            labels.Ief_or_Ia_Label = "Ground fault current (kΑ)" & earthfaultraas
            labels.Ze_or_Ra_Label = "Ground external"
        Else
            If lang = "_en" Then
                labels.Ief_or_Ia_Label = "Earth fault current (kΑ)" & earthfaultraas
                labels.Ze_or_Ra_Label = "Earth external"
            Else
                labels.Ief_or_Ia_Label = "Ρεύμα βλάβης (kΑ)" & earthfaultraas
                labels.Ze_or_Ra_Label = "Εξωτερική προς τη γη"
            End If
        End If

verify7:
        ' Runs after both Ze_earth paths and overrides them for an isolated local earth with a
        ' gapped CPC. Example: Re+Rother 1.2 Ω, Xe+Xother 0.5 Ω, multiplier 1 gives 1.3 Ω.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).UseLocalEarth AndAlso CType(element, db).IsolatedLocalEarth AndAlso element.GapCPCEffective Then
            Dim db As db = element
            Dim r_earth As Double = db.LocalRe + db.LocalRother
            Dim x_earth As Double = db.LocalXe + db.LocalXother
            row.Item("Ze_earth") = myRound(Math.Sqrt(r_earth * r_earth + x_earth * freqXMultiplier * x_earth * freqXMultiplier), 4)
        End If
        ' Ze_phase is the magnitude of the circuit's external impedance, with the frequency factor
        ' applied to the reactance. Example: Re 0.3 Ω, Xe 0.4 Ω and a factor of 1 give 0.5 Ω.
        row.Item("Ze_phase") = myRound(Math.Sqrt(element.Re_circuit * element.Re_circuit + element.Xe_circuit * freqXMultiplier * element.Xe_circuit * freqXMultiplier), 4)
        ' Rectifier boards and single-phase boards acting as three-phase reuse the per-phase
        ' values computed earlier. Other boards recompute from load_br, load_bl and load_gr with
        ' the same motor factor, power factors and supply sharing used for the earlier Preact and
        ' Pact values.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            If CType(element, db).IsRectifier OrElse CType(element, db).Is1PhActingAs3ph = True Then

                row.Item("KVA_L1") = myRound(Preact_L1, 2)
                row.Item("KVA_L2") = myRound(Preact_L2, 2)
                row.Item("KVA_L3") = myRound(Preact_L3, 2)
                row.Item("KVA_L1L2L3") = myRound(Preact_L1 + Preact_L2 + Preact_L3, 2)
                row.Item("KW_L1") = myRound(Pact_L1, 2)
                row.Item("KW_L2") = myRound(Pact_L2, 2)
                row.Item("KW_L3") = myRound(Pact_L3, 2)
                row.Item("KW_L1L2L3") = myRound(Pact_L1 + Pact_L2 + Pact_L3, 2)
                row.Item("KVAr_L1") = myRound(Qreact_L1, 2)
                row.Item("KVAr_L2") = myRound(Qreact_L2, 2)
                row.Item("KVAr_L3") = myRound(Qreact_L3, 2)
                row.Item("KVAr_L1L2L3") = myRound(Qreact_L1 + Qreact_L2 + Qreact_L3, 2)


            Else
                Dim db As db = element
                Dim dbLoadFactor As Double = 1
                If db.MotorEffectiveDF >= 0 Then
                    dbLoadFactor = db.MotorEffectiveDF
                End If
                row.Item("KVA_L1") = myRound(dbLoadFactor * db.load_br / db.ParallelSuppliesCountForLoadSharing, 2)
                row.Item("KVA_L2") = myRound(dbLoadFactor * db.load_bl / db.ParallelSuppliesCountForLoadSharing, 2)
                row.Item("KVA_L3") = myRound(dbLoadFactor * db.load_gr / db.ParallelSuppliesCountForLoadSharing, 2)
                row.Item("KVA_L1L2L3") = myRound((dbLoadFactor * db.load_br + dbLoadFactor * db.load_bl + dbLoadFactor * db.load_gr) / db.ParallelSuppliesCountForLoadSharing, 2)

                row.Item("KW_L1") = myRound((dbLoadFactor * db.load_br * PF_L1) / db.ParallelSuppliesCountForLoadSharing, 2)
                row.Item("KW_L2") = myRound((dbLoadFactor * db.load_bl * PF_L2) / db.ParallelSuppliesCountForLoadSharing, 2)
                row.Item("KW_L3") = myRound((dbLoadFactor * db.load_gr * PF_L3) / db.ParallelSuppliesCountForLoadSharing, 2)
                row.Item("KW_L1L2L3") = myRound((dbLoadFactor * db.load_br * PF_L1 + dbLoadFactor * db.load_bl * PF_L2 + dbLoadFactor * db.load_gr * PF_L3) / db.ParallelSuppliesCountForLoadSharing, 2)
                ' The guard keeps S² − P² from going negative, which would make Sqrt return NaN.
                ' The Catch sets the cell to 0 if the calculation or the cell write throws.
                Try
                    If ((dbLoadFactor * db.load_br * dbLoadFactor * db.load_br) - (dbLoadFactor * db.load_br * PF_L1 * dbLoadFactor * db.load_br * PF_L1)) > 0 Then
                        row.Item("KVAr_L1") = myRound(Math.Sqrt((dbLoadFactor * db.load_br * dbLoadFactor * db.load_br) - (dbLoadFactor * db.load_br * PF_L1 * dbLoadFactor * db.load_br * PF_L1)) / db.ParallelSuppliesCountForLoadSharing, 2)
                    Else
                        row.Item("KVAr_L1") = 0
                    End If
                Catch ex As Exception
                    row.Item("KVAr_L1") = 0
                End Try

                Try
                    If ((dbLoadFactor * db.load_bl * dbLoadFactor * db.load_bl) - (dbLoadFactor * db.load_bl * PF_L2 * dbLoadFactor * db.load_bl * PF_L2)) > 0 Then
                        row.Item("KVAr_L2") = myRound(Math.Sqrt((dbLoadFactor * db.load_bl * dbLoadFactor * db.load_bl) - (dbLoadFactor * db.load_bl * PF_L2 * dbLoadFactor * db.load_bl * PF_L2)) / db.ParallelSuppliesCountForLoadSharing, 2)
                    Else
                        row.Item("KVAr_L2") = 0
                    End If
                Catch ex As Exception
                    row.Item("KVAr_L2") = 0
                End Try

                Try
                    If ((dbLoadFactor * db.load_gr * dbLoadFactor * db.load_gr) - (dbLoadFactor * db.load_gr * PF_L3 * dbLoadFactor * db.load_gr * PF_L3)) > 0 Then
                        row.Item("KVAr_L3") = myRound(Math.Sqrt((dbLoadFactor * db.load_gr * dbLoadFactor * db.load_gr) - (dbLoadFactor * db.load_gr * PF_L3 * dbLoadFactor * db.load_gr * PF_L3)) / db.ParallelSuppliesCountForLoadSharing, 2)
                    Else
                        row.Item("KVAr_L3") = 0
                    End If

                Catch ex As Exception
                    row.Item("KVAr_L3") = 0
                End Try
                ' The total is the sum of the rounded per-phase cells, so it matches the figures
                ' shown on the row.
                row.Item("KVAr_L1L2L3") = myRound(CDbl(row.Item("KVAr_L1")) + CDbl(row.Item("KVAr_L2")) + CDbl(row.Item("KVAr_L3")), 2)
            End If
        Else
            ' Final circuits take the apparent power straight from Preact. For two-phase circuits
            ' the totals here still count all three phases until the correction below.
            row.Item("KVA_L1") = myRound(Preact_L1, 2)
            row.Item("KVA_L2") = myRound(Preact_L2, 2)
            row.Item("KVA_L3") = myRound(Preact_L3, 2)
            row.Item("KVA_L1L2L3") = myRound(Preact_L1 + Preact_L2 + Preact_L3, 2)
            ' For PFC elements the load figure is reactive, so it goes to the kVAr columns and kW
            ' stays 0.
            If element.TypeElement.IsPFC Then
                row.Item("KW_L1") = 0
                row.Item("KW_L2") = 0
                row.Item("KW_L3") = 0
                row.Item("KW_L1L2L3") = 0

                row.Item("KVAr_L1") = myRound(Pact_L1, 2)
                row.Item("KVAr_L2") = myRound(Pact_L2, 2)
                row.Item("KVAr_L3") = myRound(Pact_L3, 2)
                row.Item("KVAr_L1L2L3") = myRound(Pact_L1 + Pact_L2 + Pact_L3, 2)
            Else
                row.Item("KW_L1") = myRound(Pact_L1, 2)
                row.Item("KW_L2") = myRound(Pact_L2, 2)
                row.Item("KW_L3") = myRound(Pact_L3, 2)
                row.Item("KW_L1L2L3") = myRound(Pact_L1 + Pact_L2 + Pact_L3, 2)
                row.Item("KVAr_L1") = myRound(Qreact_L1, 2)
                row.Item("KVAr_L2") = myRound(Qreact_L2, 2)
                row.Item("KVAr_L3") = myRound(Qreact_L3, 2)
                row.Item("KVAr_L1L2L3") = myRound(Qreact_L1 + Qreact_L2 + Qreact_L3, 2)
                ' Removes the phase not named in nominal_phase from the totals. Example: 3 kW in
                ' each phase variable on phases L1 and L2 gives a total of 6 kW, not 9.
                If element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Two_phase Then
                    If Not nominal_phase.Contains("1") Then
                        row.KVA_L1L2L3 = myRound(Preact_L2 + Preact_L3, 2)
                        row.KW_L1L2L3 = myRound(Pact_L2 + Pact_L3, 2)
                        row.KVAr_L1L2L3 = myRound(Qreact_L2 + Qreact_L3, 2)

                    ElseIf Not nominal_phase.Contains("2") Then

                        row.KVA_L1L2L3 = myRound(Preact_L1 + Preact_L3, 2)
                        row.KW_L1L2L3 = myRound(Pact_L1 + Pact_L3, 2)
                        row.KVAr_L1L2L3 = myRound(Qreact_L1 + Qreact_L3, 2)


                    ElseIf Not nominal_phase.Contains("3") Then
                        row.KVA_L1L2L3 = myRound(Preact_L1 + Preact_L2, 2)
                        row.KW_L1L2L3 = myRound(Pact_L1 + Pact_L2, 2)
                        row.KVAr_L1L2L3 = myRound(Qreact_L1 + Qreact_L2, 2)


                    End If

                End If
            End If

        End If

        ' Each voltage drop is rounded to two decimals and printed with "%". Unused phases are
        ' dashed at the end.
        row.vd_source_L1 = Math.Round(element.VD_L1_SUPPLY_REPORT, 2) & "%"
        row.vd_source_L2 = Math.Round(element.VD_L2_SUPPLY_REPORT, 2) & "%"
        row.vd_source_L3 = Math.Round(element.VD_L3_SUPPLY_REPORT, 2) & "%"

        row.Item("VD_Cable_L1") = Math.Round(element.VD_L1_CIRCUIT_REPORT, 2) & "%"
        row.Item("VD_Cable_L2") = Math.Round(element.VD_L2_CIRCUIT_REPORT, 2) & "%"
        row.Item("VD_Cable_L3") = Math.Round(element.VD_L3_CIRCUIT_REPORT, 2) & "%"

        row.Item("VD_FromSource_L1") = Math.Round(element.VD_L1_TOTAL_REPORT, 2) & "%"
        row.Item("VD_FromSource_L2") = Math.Round(element.VD_L2_TOTAL_REPORT, 2) & "%"
        row.Item("VD_FromSource_L3") = Math.Round(element.VD_L3_TOTAL_REPORT, 2) & "%"

        Dim voltsNominal As Double = If(element.type = 3, element.VoltsThreePhase, element.VoltsPhase)
        ' Converts the worst phase percentage to volts. Example: 400 V at 2.5% gives 10 V.
        ' Line-to-line volt drop uses the single circuit, supply and total figures instead.
        row.maxVD_Circuit = Math.Round(voltsNominal * Math.Max(element.VD_L1_CIRCUIT_REPORT, Math.Max(element.VD_L2_CIRCUIT_REPORT, element.VD_L3_CIRCUIT_REPORT)) / 100, 2) & "V"
        row.maxVD_Supply = Math.Round(voltsNominal * Math.Max(element.VD_L1_SUPPLY_REPORT, Math.Max(element.VD_L2_SUPPLY_REPORT, element.VD_L3_SUPPLY_REPORT)) / 100, 2) & "V"
        row.maxVD_Total = Math.Round(voltsNominal * Math.Max(element.VD_L1_TOTAL_REPORT, Math.Max(element.VD_L2_TOTAL_REPORT, element.VD_L3_TOTAL_REPORT)) / 100, 2) & "V"
        If element.IsLLForVoltDrop Then
            row.maxVD_Circuit = Math.Round(voltsNominal * element.VD_CIRCUIT_REPORT / 100, 2) & "V"
            row.maxVD_Supply = Math.Round(voltsNominal * element.VD_SUPPLY_REPORT / 100, 2) & "V"
            row.maxVD_Total = Math.Round(voltsNominal * element.VD_TOTAL_Calcs / 100, 2) & "V"
        End If
        ' Example: 400 V with a 5% limit gives 20 V.
        row.maxVD_Limit = Math.Round(voltsNominal * element.maxVoldDrop / 100, 2) & "V"


        Dim maxVoldDrop As Double = element.maxVoldDrop

        ' vd_text keeps the "User defined:" form when ForceMaxVDLimit is set or when
        ' VoltDropSetting is neither 0 nor 1.
        Dim vd_text As String
        If lang = "_en" Then
            vd_text = "User defined:"
        Else
            vd_text = "Καθορισμένο όριο:"
        End If
        ' The ASNZS presets jump past the public and private texts, but the inverter texts after
        ' verify still replace them.
        If Not element.ForceMaxVDLimit Then
            If GlobalData.IsASNZS3000() Then
                ' With IsASNZS3000 and setting 0 or 1, the supply's preset name is used, in its
                ' non-English form whenever lang is not English.
                If supply.VoltDropSetting = 0 OrElse supply.VoltDropSetting = 1 Then
                    vd_text = supply.PresetVDName(lang <> "_en") & ":"
                    GoTo verify
                End If
            End If
            ' Setting 0 gives the public-supply texts and setting 1 the private ones. A final
            ' circuit in the lighting diversity category takes the lighting wording.
            If supply.VoltDropSetting = 0 Then
                If lang = "_en" Then
                    vd_text = "Public supply other uses:"
                Else
                    vd_text = "Δημόσια παροχή άλλες χρήσεις:"
                End If
                If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso element.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                    If lang = "_en" Then
                        vd_text = "Public supply lighting:"
                    Else
                        vd_text = "Δημόσια παροχή φωτισμός:"
                    End If
                End If

            ElseIf supply.VoltDropSetting = 1 Then
                If lang = "_en" Then
                    vd_text = "Private supply other uses:"
                Else
                    vd_text = "Ιδιοτική παροχή άλλες χρήσεις:"
                End If
                If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso element.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                    If lang = "_en" Then
                        vd_text = "Private supply lighting:"
                    Else
                        vd_text = "Ιδιοτική παροχή φωτισμός:"
                    End If
                End If
            End If
        End If
verify:
        ' Applies even with ForceMaxVDLimit, because it sits after the verify label.
        If element.InverterLoad Then
            ' A rectifier-inverter board reports voltage rise towards the grid. Other inverter
            ' loads report drop towards the inverter, with captions for a final-circuit PV string
            ' or for another PV array board. These captions are in English only.
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).IsRectifierInverter Then
                vd_text = "Solar Inverter to Grid Volt Rise Limit: "
                labels.vd_source = "Solar Inverter Connection Point to Grid"
                labels.VD_Cable = "Solar Inverter circuit"
            Else
                vd_text = "Volt Drop to Solar Inverter: "
                If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                    labels.vd_source = "PV Array to Inverter"
                    labels.VD_Cable = "Solar PV String"
                Else
                    labels.vd_source = "Other PV Array to Inverter"
                    labels.VD_Cable = "This PV Array circuit"
                End If
            End If

        End If
        ' Example: a 5% limit with the public other-uses setting in English prints "Public supply
        ' other uses:5%".
        row.max_voltdrop = vd_text & Math.Round(element.maxVoldDrop, 3) & "%"
        ' The extra allowance text needs the supply to use a length allowance and a rounded extra
        ' above 0, for example " (extra limit >100m = 0.5%)". A forced limit never shows it.
        If Not element.ForceMaxVDLimit Then
            Dim extra_vd_report As Double = Math.Round(element.extra_vd_report, 3)
            If supply.UsesVDLengthAllowance AndAlso extra_vd_report > 0 Then
                If lang = "_en" Then
                    row.max_voltdrop &= " (extra limit >100m = " & extra_vd_report & "%)"
                Else
                    row.max_voltdrop &= " (επιπλέον όριο >100m = " & extra_vd_report & "%)"
                End If
            End If
        End If

        ' Under the TT form the current is IaForTT, written as is. Otherwise Ief is in amperes and
        ' is divided by 1000 to give kA, to match the "(kΑ)" label set at 2046.
        If hide_earth_fault_zs Then
            If Not element.ActiveSupply.getReg411_3_1_2_Effective OrElse element.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.element Then
                row.Item("EarthFault_Current") = myRound(element.IaForTT, 4)
                If element.TouchV = "-" Then
                    row.Item("EarthFault_Zs") = myRound(element.ZsOnEarthFault, 4)
                Else
                    row.Item("EarthFault_Zs") = element.TouchV
                End If
                GoTo verify6
            End If
        End If
        row.Item("EarthFault_Current") = myRound(element.Ief / 1000, 4)
        row.Item("EarthFault_Zs") = myRound(element.ZsOnEarthFault, 4)
verify6:
        ' The device's maximum Zs is written first, so the VSD and regulation checks below can
        ' replace it with "N/A".
        row.Item("EarthFault_DeviceMaxZs") = myRound(element.upper_lim_zs, 4)
        ' A VSD clearing time in effect replaces the maximum Zs with "N/A". The VSD message is
        ' added to the PD text at 2448.
        If element.VSDClearingTimeInEffect > 0 Then
            row.Item("EarthFault_DeviceMaxZs") = "N/A"
        End If
        row.Item("EarthFault_time") = element.t & If(element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso element.ActiveSupply IsNot Nothing AndAlso element.ActiveSupply.getReg411_3_1_2_Effective, ASNZS_References.RegRef(" (Reg 411.3.1.2 applies)"), "")
        ' Under the AASHTO core regulation without NEC_IEC_ShockProtection, both the limit and the
        ' time read "N/A".
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.AASHTO AndAlso Not GlobalData.NEC_IEC_ShockProtection Then
            row.Item("EarthFault_DeviceMaxZs") = "N/A"
            row.Item("EarthFault_time") = "N/A"
        End If
        row.Item("EarthFault_minCPC") = myRound(element.cpc, 4)
        If calc_aashto Then
            ' The minimum EGC is the larger of the fault-based minimum and min_egc, shown with its
            ' AWG size.
            Dim minEGC As Double = Math.Max(element.cpc, element.min_egc)
            row.Item("EarthFault_minCPC") = myRound(minEGC, 4) & ElectricalOMCommon.USA_Functions.mm2toAWG(minEGC, True, True, True)
        ElseIf calc_nec Then
            row.Item("EarthFault_minCPC") &= ElectricalOMCommon.USA_Functions.mm2toAWG(element.cpc, True, True, True)
        End If

        ' The Class II and tails dashing runs after all the earth values above and overrides them.
        ' Below MinVoltsForEarth only the limit and time are dashed, unless ELV has no CPC check.
        If element.Class2 OrElse showTotalCurrent Then
            row.Item("EarthFault_Zs") = "-"
            row.Item("EarthFault_Current") = "-"
            row.Item("EarthFault_minCPC") = "-"
            row.Item("EarthFault_DeviceMaxZs") = "-"
            row.Item("EarthFault_time") = "-"
            ' Class II nodes also lose their external earth value. Tails keep it.
            If element.Class2 Then
                row.Item("Ze_earth") = "-"
            End If
        ElseIf element.VoltsEarth <= element.MinVoltsForEarth Then
            row.Item("EarthFault_DeviceMaxZs") = "-"
            row.Item("EarthFault_time") = "-"
            If new_main.elv_with_no_cpc_check(element) Then
                row.Item("EarthFault_Zs") = "-"
                row.Item("EarthFault_Current") = "-"
                row.Item("EarthFault_minCPC") = "-"

            End If
        End If
        ' minIsc, maxIsc and the limited maximum are held in amperes and shown in kA to four
        ' decimals.
        row.Item("ShortFault_minCurrent") = myRound(element.minIsc / 1000, 4)

        Dim scL_max As Double = myRound(element.LimitedFaults_IscMax / 1000, 4)
        Dim scN_max As Double = myRound(element.maxIsc / 1000, 4)
        ' The limited value is shown only when it is below the unlimited one. Example: 12 and 8 kA
        ' give "12 (Limited:8)".
        If scN_max > scL_max Then
            row.Item("ShortFault_maxCurrent") = scN_max & " (Limited:" & scL_max & ")"
        Else
            row.Item("ShortFault_maxCurrent") = scN_max
        End If
        ' The device time is dashed in the same three cases that dash z2.
        If Not element.Class2 AndAlso Not new_main.elv_with_no_cpc_check(element) AndAlso Not showTotalCurrent Then
            ' Device times of 10000 s or more print as "inf".
            If element.pdActualTimeAtEarthFault >= 10000 Then
                row.Item("ShortFault_DeviceTime") = "inf"
            Else
                row.Item("ShortFault_DeviceTime") = myRound(element.pdActualTimeAtEarthFault, 4)
            End If
        Else
            row.Item("ShortFault_DeviceTime") = "-"
        End If
        ' These texts come ready-made from the element. Line breaks become spaces, so each one
        ' stays on a single line of its cell.
        row.Item("ShortFault_LetThrough") = element.PhaseFaultCPD_LetThroughOrDisconnectionTime
        row.Item("ShortFault_K2S2") = element.PhaseFaultCable_WithstandEnergyOrWithstandDuration.Replace(vbCrLf, " ")
        labels.Item("CPDLetThroughOrTime") = element.PhaseFaultCPD_LetThroughOrDisconnectionTxt.Replace(vbCrLf, " ")
        labels.CableWithStandOrDuration = element.PhaseFaultCable_WithstandEnergyOrWithstandDurationTxt.Replace(vbCrLf, " ") 'Energy under withstand or withstand duration

        ' TouchV is printed as it is, "-" included, with the touch-voltage limit beside it.
        row.Item("TouchV") = element.TouchV
        row.Item("maxTouchV") = element.touchVolts
        ' Only motor final circuits get an efficiency line, in English or Greek by lang.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso Not element.TypeElement Is Nothing AndAlso element.TypeElement.IsMotor Then
            If lang = "_en" Then
                row.MotorEfficiency = "Motor efficiency: " & element.MotorEfficiency
            Else
                row.MotorEfficiency = "Απόδοση κινητήρα: " & element.MotorEfficiency
            End If
        End If

        Dim scN_start_max, scN_start_max_limited, scN_start_min As Double
        ' A starting-point value of 0 falls back to the values stored for the report. The limited
        ' value is already in kA and is not divided.
        If element.NonLimitedIscMaxStartingPoint = 0 Then
            scN_start_max = myRound(element._NonLimitedIscMaxStartingPoint_report / 1000, 4)
            scN_start_max_limited = myRound(element._LimitedIscMaxStartingPointKA_report, 4)
            scN_start_min = myRound(element._NonLimitedIscMinStartingPoint_report / 1000, 4)
        Else
            scN_start_max = myRound(element.NonLimitedIscMaxStartingPoint / 1000, 4)
            scN_start_max_limited = myRound(element.LimitedIscMaxStartingPointKA, 4)
            scN_start_min = myRound(element.NonLimitedIscMinStartingPoint / 1000, 4)
        End If
        ' Example: 15 kA unlimited and 10 kA limited give "Max:15 (Limited:10)", followed by
        ' "Min:" on the next line.
        If scN_start_max > scN_start_max_limited Then
            row.Item("maxFaultAtStart") = "Max:" & scN_start_max & " (Limited:" & scN_start_max_limited & ")"
        Else
            row.Item("maxFaultAtStart") = "Max:" & scN_start_max
        End If

        row.Item("maxFaultAtStart") &= vbCrLf & "Min:" & scN_start_min
        If changeHarmonic Then
            row.maxFaultAtStart &= "*"
        End If
        ' Must run after every per-phase column is written, or a later write would replace the
        ' dashes.
        If Not nominal_phase.Contains("1") Then
            row.pf_l1 = "-"
            row.df_L1 = "-"
            row.harmonics_L1 = "-"
            row.ib_l1 = "-"
            row.KVA_L1 = "-"
            row.KW_L1 = "-"
            row.KVAr_L1 = "-"
            row.VD_Cable_L1 = "-"
            row.vd_source_L1 = "-"
            row.VD_FromSource_L1 = "-"
        End If
        If Not nominal_phase.Contains("2") Then

            row.pf_l2 = "-"
            row.df_L2 = "-"
            row.harmonics_L2 = "-"
            row.ib_l2 = "-"
            row.KVA_L2 = "-"
            row.KW_L2 = "-"
            row.KVAr_L2 = "-"
            row.VD_Cable_L2 = "-"
            row.vd_source_L2 = "-"
            row.VD_FromSource_L2 = "-"
        End If
        If Not nominal_phase.Contains("3") Then
            row.pf_l3 = "-"
            row.df_L3 = "-"
            row.harmonics_L3 = "-"
            row.ib_l3 = "-"
            row.KVA_L3 = "-"
            row.KW_L3 = "-"
            row.KVAr_L3 = "-"
            row.VD_Cable_L3 = "-"
            row.vd_source_L3 = "-"
            row.VD_FromSource_L3 = "-"
        End If

        ' Runs after the phase dashing, so PFC elements have df and harmonics dashed on every
        ' phase, used or not.
        If Not element.TypeElement Is Nothing AndAlso element.TypeElement.IsPFC Then
            row.df_L1 = "-"
            row.harmonics_L1 = "-"
            row.df_L2 = "-"
            row.harmonics_L2 = "-"
            row.df_L3 = "-"
            row.harmonics_L3 = "-"
        End If
        ' Also placed after the phase dashing, so these dashes hold for every phase arrangement.
        ' ShortFault_MaxTime is written only here.
        If useInverterCurrentLoad Then
            row.Item("PD_Earth_description") = "-"
            row.Item("maxFaultAtStart") = "-"
            row.Item("ShortFault_DeviceTime") = "-"
            row.Item("ShortFault_MaxTime") = "-"
            row.Item("ShortFault_LetThrough") = "-"
            row.Item("ShortFault_minCurrent") = "-"
            row.Item("ShortFault_maxCurrent") = "-"
            row.Item("ShortFault_K2S2") = "-"
            Dim clear As Boolean = True
            If element.useCPD Then
                clear = False
            ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).useIncomerSC Then
                clear = False
            End If
            ' The fault columns are always dashed for inverter loads. The device columns are kept
            ' only when the element has its own CPD or a db uses its incomer.
            If clear Then
                row.Item("Ics") = "-"
                row.Item("Icu") = "-"
                row.PD_Earth_description = "-"
                row.PD_type = "-"
                row.PD_description = "-"
                row.device_icu_ics = "-"
                row.Item("In") = "-"
            End If
        End If
        Dim vsdTime As Double = element.VSDClearingTimeInEffect()
        If vsdTime > 0 Then
            Dim vsdmess As String = "VSD fault clearing time " & myRound(vsdTime, 4) & " s (phase and earth fault)"
            Dim pfDB As String = ""
            ' The PD text may still be DBNull here, so it is read only when set. An empty or "-"
            ' text is replaced by the VSD message, and other text gets it on a new line.
            If Not IsDBNull(row.Item("PD_description")) Then
                pfDB = row.Item("PD_description")
            End If
            If pfDB = "" OrElse pfDB = "-" Then
                row.Item("PD_description") = vsdmess
            Else
                row.Item("PD_description") = pfDB & vbCrLf & vsdmess

            End If

            ' Only the device-time caption changes. The value cell keeps the computed device time.
            labels.ShortFault_DeviceTime = "VSD fault clearing time (s)"


        End If

        ' Both rows are added only here, after every field is final.
        data.ELEMENT.Rows.Add(row)
        data.Labels.Rows.Add(labels)

    End Sub

End Module
