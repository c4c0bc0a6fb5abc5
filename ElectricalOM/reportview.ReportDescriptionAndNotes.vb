' Maps each report type to a display label and builds the checkable list of report sections shown
' by this report view. ReportDescription returns an English or a second-language label, depending
' on the shared lang value. Under the NEC core regulation it rewords the English labels of the
' selectivity study reports. AddReportMainNotes rebuilds TreeView1 from nothing, adding one root
' node per report type in a fixed sequence, with that label as the text and the enum value as the
' Tag. A few of those nodes depend on add-on or version flags. Once every node exists, it sets the
' default checks, records the current report order in _programOrder and then applies the report
' order.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.GlobalData

Partial Public Class reportview
    Inherits System.Windows.Forms.UserControl

#Region "User Variables"

#End Region

    ''' <summary>
    ''' Shared, so a label can be built without a reportview instance. It reads only lang and
    ''' CoreRegulation, so the same type gives different text after either of those changes.
    ''' </summary>
    Public Shared Function ReportDescription(type As EnumReportType) As String
        ' Stays Nothing for any type that has no branch below, so callers can get Nothing back
        ' instead of an empty label.
        Dim des As String = Nothing

        ' Core-regulation specific labels for the "Selectivity study" family of reports.
        Dim baseLabel As String = "Selectivity"
        ' Used only by the English earth-fault selectivity label, where it becomes the text inside
        ' the parentheses.
        Dim baseLabelEl As String = "Earth fault"
        ' Only the NEC regulation changes the two base labels. Every other regulation keeps
        ' "Selectivity" and "Earth fault". The second-language labels never use these variables,
        ' so they do not change with the regulation.
        If ElectricalOMCommon.GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.NEC Then
            baseLabel = "Selective coordination"
            baseLabelEl = "Ground fault"
        End If


        ' A single If/ElseIf chain on the enum. The first matching branch sets des and the rest
        ' are skipped, so a type listed twice would only ever get its first label.
        If type = EnumReportType.Cover Then
            ' Most branches follow this pattern: the English text only when lang is exactly "_en",
            ' and the second-language text for any other lang value.
            If lang = "_en" Then des = "Cover page" Else des = "Εξώφυλλο"
        ElseIf type = EnumReportType.Content Then
            If lang = "_en" Then des = "Content" Else des = "Περιεχόμενα"
        ElseIf type = EnumReportType.ExtraDocuments Then
            If lang = "_en" Then des = "Extra documents" Else des = "Επιπλέων έγγραφα"
        ElseIf type = EnumReportType.MainSupply Then
            If lang = "_en" Then des = "Main supply" Else des = "Κεντρική παροχή"
        ElseIf type = EnumReportType.DBLoadSchedule Then
            If lang = "_en" Then des = "Circuits schedule" Else des = "Λίστα κυκλωμάτων"
        ElseIf type = EnumReportType.DBLoadScheduleSimple Then
            If lang = "_en" Then des = "Circuits schedule (simple)" Else des = "Λίστα κυκλωμάτων (απλή)"
        ElseIf type = EnumReportType.DBLoadScheduleSimple2 Then
            If lang = "_en" Then des = "Circuits schedule (simple #2)" Else des = "Λίστα κυκλωμάτων (απλή #2)"
        ElseIf type = EnumReportType.CablesSchedule Then
            If lang = "_en" Then des = "Cables schedule" Else des = "Λίστα καλωδίων"
        ElseIf type = EnumReportType.CablesSchedule2 Then
            If lang = "_en" Then des = "Cables schedule (#2)" Else des = "Λίστα καλωδίων (#2)"
        ElseIf type = EnumReportType.CablesScheduleVD Then
            If lang = "_en" Then des = "Cables schedule with volt drop " Else des = "Λίστα καλωδίων με πτώση τάσης"
        ElseIf type = EnumReportType.Warnings Then
            If lang = "_en" Then des = "Warnings" Else des = "Προειδοποιήσεις"
        ElseIf type = EnumReportType.CircuitNotes Then
            If lang = "_en" Then des = "Circuit notes" Else des = "Σημειώσεις κυκλωμάτων"
        ElseIf type = EnumReportType.DBLoadScheduleWithIncomers Then
            If lang = "_en" Then des = "Circuits schedule with incomers" Else des = "Λίστα κυκλωμάτων με αφίξεις"
        ElseIf type = EnumReportType.BriefCalculations Then
            If lang = "_en" Then des = "Brief calculations" Else des = "Υπολογισμοί περιεκτικά"
        ElseIf type = EnumReportType.VoltageDropCalculations Then
            If lang = "_en" Then des = "Voltage drop analysis" Else des = "Ανάλυση πτώσης τάσης"
        ElseIf type = EnumReportType.AnalyticalCalculations Then
            If lang = "_en" Then des = "Analytical calculations" Else des = "Υπολογισμοί αναλυτικά"
        ElseIf type = EnumReportType.ZsReport Then
            If lang = "_en" Then des = "Zs - Earth fault loop impedance" Else des = "Zs - Αντίσταση βρόχου βλάβης προς τη γη"
        ElseIf type = EnumReportType.PowerFactor Then
            If lang = "_en" Then des = "Power factor correction" Else des = "Διόρθωση συντελεστή ισχύος"
        ElseIf type = EnumReportType.BillOfQuantities Then
            If lang = "_en" Then des = "Bill of quantities" Else des = "Επιμέτρηση ποσοτήτων"
        ElseIf type = EnumReportType.BillOfQuantitiesByType Then
            If lang = "_en" Then des = "Bill of quantities by equipment type" Else des = "Επιμέτρηση ποσοτήτων ανα κατηγορία"
        ElseIf type = EnumReportType.InstallationScematicDiagrams Then
            If lang = "_en" Then des = "Schematic diagrams" Else des = "Σχηματικά διαγράμματα μελέτης"
        ElseIf type = EnumReportType.DBSingleLine Then
            If lang = "_en" Then des = "Boards single line diagrams" Else des = "Μονογραμμικά πινάκων"
        ElseIf type = EnumReportType.PlanDrawings Then
            If lang = "_en" Then des = "Plan drawings" Else des = "Σχέδια κατόψεων"
        ElseIf type = EnumReportType.PlanMaterials Then
            If lang = "_en" Then des = "Plan list of materials" Else des = "Λίστα υλικών από σχέδια κατόψεων"
        ElseIf type = EnumReportType.PlanSymbolsSummary Then
            If lang = "_en" Then des = "Plan symbols summary" Else des = "Σύνολα συμβόλων από σχέδια κατόψεων"

        ElseIf type = EnumReportType.LoadTypes Then
            If lang = "_en" Then des = "Connected loads analysis" Else des = "Ανάλυση συνδεδεμένων φορτίων"
        ElseIf type = EnumReportType.BoardsSchedule Then
            If lang = "_en" Then des = "Boards schedule" Else des = "Λίστα πινάκων"
        ElseIf type = EnumReportType.BTSTapOffSchedule Then
            If lang = "_en" Then des = "BTS Tap-off schedule" Else des = "BTS λίστα Tap-off"
        ElseIf type = EnumReportType.LightingColumnsSchedule Then
            If lang = "_en" Then des = "Lighting columns schedule" Else des = "Λίστα στύλων φωτισμού"
        ElseIf type = EnumReportType.Discrimination Then
            If lang = "_en" Then
                ' With NEC this gives "Selective coordination  study analysis". Otherwise it gives
                ' "Selectivity  study analysis". The two spaces come from the literal joined to
                ' baseLabel.
                des = baseLabel & "  study analysis"
            Else
                des = "Μελέτη επιλεκτικότητας"
            End If

        ElseIf type = EnumReportType.Cascading Then
            ' Both branches assign the same English text, so this label does not change with lang.
            If lang = "_en" Then des = "Short circuit current limiting" Else des = "Short circuit current limiting"
        ElseIf type = EnumReportType.ProtecticeDevicesCommissioning Then
            If lang = "_en" Then des = "Protective devices commissioning" Else des = "Protective devices commissioning"
        ElseIf type = EnumReportType.MobileEOMTestResults Then
            ' Both branches give the same English text. This type is not added to the tree by
            ' AddReportMainNotes in this file.
            If lang = "_en" Then des = "MobileEOM Test Results" Else des = "MobileEOM Test Results"
        ElseIf type = EnumReportType.MotorStartingAnalysis Then
            If lang = "_en" Then des = "Motor Starting Analysis" Else des = "Ανάλυση εκκίνησης κινητήρα"

        ElseIf type = EnumReportType.ZendeToDBSchedule Then
            ' From here, several branches ignore lang and always return English text. The two
            ' ZendeTo types are not among the nodes AddReportMainNotes adds.
            des = "ZendeTo DB Schedule"
        ElseIf type = EnumReportType.ZendeToSWSchedule Then
            des = "ZendeTo Switchboard Schedule"
        ElseIf type = EnumReportType.ArcFlash Then
            des = "Arc flash"
        ElseIf type = EnumReportType.ArcFlashAnalysis Then
            des = "Arc flash analysis"
        ElseIf type = EnumReportType.ArcFlashPPECategories Then
            des = "Arc flash PPE Categories"
        ElseIf type = EnumReportType.HarmonicAssessment Then
            des = "Harmonic assessment"
        ElseIf type = EnumReportType.ITSystemTouchVoltage2ndFault Then
            des = "IT System 2nd Fault Touch Voltage"
        ElseIf type = EnumReportType.ITSystemTouchVoltage1stFault Then
            des = "IT System 1st Fault Touch Voltage"
        ElseIf type = EnumReportType.EquipmentTag Then
            ' The label reads "Equipment Type" even though the enum member is EquipmentTag. The
            ' tree node shows this text but carries EquipmentTag as its Tag.
            If lang = "_en" Then des = "Equipment Type" Else des = "Είδος εξοπλισμού"
        ElseIf type = EnumReportType.LoadDensities Then
            des = "Load densities"
        ElseIf type = EnumReportType.DiscriminationSimple Then
            If lang = "_en" Then
                ' Single-space join, unlike the Discrimination label. Under NEC it gives
                ' "Selective coordination study results".
                des = baseLabel & " study results"
            Else
                des = "Αποτελέσματα μελέτης επιλεκτικότητας"
            End If

        ElseIf type = EnumReportType.MaximumDemand Then
            des = "Maximum demand"
        ElseIf type = EnumReportType.CablesInFireConditions Then
            If lang = "_en" Then des = "Cables in fire conditions" Else des = "Καλώδια σε συνθήκες πυρκαγιάς"
        ElseIf type = EnumReportType.kWhoursConsumption Then
            If lang = "_en" Then des = "Consumption kWh/year" Else des = "Κατανάλωση kWh/year"
        ElseIf type = EnumReportType.ConductorEnergyLosses Then
            If lang = "_en" Then des = "Conductor energy losses" Else des = "Απώλεια ενέργειας αγωγών"
        ElseIf type = EnumReportType.SelectivitySettingsOverview Then
            If lang = "_en" Then des = "Protective devices settings" Else des = "Ρυθμίσεις μέσων προστασίας"
        ElseIf type = EnumReportType.DiscriminationOvercurrent Then
            If lang = "_en" Then
                des = baseLabel & " study analysis (Overcurrent)"
            Else
                des = "Μελέτη επιλεκτικότητας (Overcurrent)"
            End If

        ElseIf type = EnumReportType.DiscriminationEarthFault Then
            If lang = "_en" Then
                ' The only label that uses both base labels. Under NEC: "Selective coordination
                ' study analysis (Ground fault)". Otherwise: "Selectivity study analysis (Earth
                ' fault)". The second-language text keeps the fixed "(Earth fault)" in both cases.
                des = baseLabel & " study analysis (" & baseLabelEl & ")"
            Else
                des = "Μελέτη επιλεκτικότητας (Earth fault)"
            End If

        ElseIf type = EnumReportType.DiscriminationLetThrough Then
            If lang = "_en" Then
                des = baseLabel & " study analysis (Let-through energy)"
            Else
                des = "Μελέτη επιλεκτικότητας (Ενέργεια διέλευσης)"
            End If

        ElseIf type = EnumReportType.DiscriminationCurrentLimiting Then
            If lang = "_en" Then
                des = baseLabel & " study analysis (Current limiting)"
            Else
                des = "Μελέτη επιλεκτικότητας (Περιορισμός ρεύματος)"
            End If

        ElseIf type = EnumReportType.ShortCircuitScenarios Then
            If lang = "_en" Then des = "Short circuit evaluation" Else des = "Έλεγχος ρευμάτων βραχυκυκλώματος"
        ElseIf type = EnumReportType.EquipmentTypeLoads Then
            If lang = "_en" Then des = "Equipment type loads" Else des = "Φορτίο με βάση το είδος εξοπλισμού"
        ElseIf type = EnumReportType.GEMCReaders Then
            ' Returned regardless of lang. Its tree node is added only when GEVersion is set.
            des = "MC Readers"
        ElseIf type = EnumReportType.CablesScheduleWithSettings Then
            If lang = "_en" Then des = "Cables schedule with protective device settings" Else des = "Λίστα καλωδίων με ρυθμισεις συσκευών προστασίας"
        ElseIf type = EnumReportType.ListOfSourcesAndDistributionEquipment Then
            If lang = "_en" Then des = "List of sources and distribution equipment" Else des = "Λίστα πηγών και εξοπλισμού διανομής"
        ElseIf type = EnumReportType.ATSSchedule Then
            If lang = "_en" Then des = "Transfer switches schedule" Else des = "Λίστα μεταγωγικών διακοπτών"
        ElseIf type = EnumReportType.SPDSchedule Then
            If lang = "_en" Then des = "SPD schedule" Else des = "Λίστα SPD"
        ElseIf type = EnumReportType.BESSSchedule Then
            If lang = "_en" Then des = "BESS schedule" Else des = "Λίστα BESS"
        ElseIf type = EnumReportType.CumulativeInrush Then
            If lang = "_en" Then des = "Cumulative inrush by start step" Else des = "Αθροιστικό ρεύμα εκκίνησης ανά βήμα"
        ElseIf type = EnumReportType.AttachedPdfs Then
            If lang = "_en" Then des = "Attached PDFs" Else des = "Συνημμένα PDF"
        End If

        ' The single exit point. The caller gets whichever label the matching branch set, or
        ' Nothing if no branch matched.
        Return des

    End Function

    ''' <summary>
    ''' Builds the report-section tree. The tree's top-to-bottom order is exactly the order of the
    ''' Add calls below, before ApplyReportsOrder runs. Each node's Tag holds its EnumReportType, so
    ''' a node can be identified without relying on its localized text.
    ''' </summary>
    Private Sub AddReportMainNotes()

        ' Clearing first means repeated calls rebuild the list instead of appending duplicate
        ' sections.
        TreeView1.Nodes.Clear()
        ' Check boxes let each report section be selected or deselected individually.
        TreeView1.CheckBoxes = True


        ' nc and type are reused for every node. Each block below must set type before calling
        ' Add, or the node would get the previous section's label and tag.
        Dim nc As TreeNode
        Dim type As EnumReportType

        ' Cover, Content and ExtraDocuments come first, so they lead the default order.
        type = EnumReportType.Cover
        ' The node text is the label for the current lang and regulation. If ReportDescription
        ' returns Nothing, the node would have no text but would still carry its Tag.
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        ' Tag is set right after Add, on the node Add returned, so every node has its type before
        ' SetDefaultChecks runs.
        nc.Tag = type
        type = EnumReportType.Content
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type


        type = EnumReportType.ExtraDocuments
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type



        type = EnumReportType.MainSupply
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type



        ' MaximumDemand sits right after MainSupply and before the board and circuit schedules.
        type = EnumReportType.MaximumDemand
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type


        ' The board and circuit schedules come next, followed by the cable, SPD and BESS schedules
        ' and then the calculation sections.
        type = EnumReportType.DBLoadSchedule
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.DBLoadScheduleWithIncomers
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.DBLoadScheduleSimple
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.DBLoadScheduleSimple2
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.BoardsSchedule
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.BTSTapOffSchedule
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.LightingColumnsSchedule
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.ATSSchedule
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.CablesSchedule
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.CablesSchedule2
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.CablesScheduleVD
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.CablesScheduleWithSettings
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.SPDSchedule
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.BESSSchedule
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.BriefCalculations
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type


        type = EnumReportType.VoltageDropCalculations
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.ConductorEnergyLosses
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.CablesInFireConditions
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type


        type = EnumReportType.ShortCircuitScenarios
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        ' The three arc flash sections appear only when the arc add-on is present. When it is
        ' absent they are left out completely, not added unchecked.
        If main.HasArcAddOn Then
            type = EnumReportType.ArcFlash
            nc = TreeView1.Nodes.Add(ReportDescription(type))
            nc.Tag = type

            type = EnumReportType.ArcFlashAnalysis
            nc = TreeView1.Nodes.Add(ReportDescription(type))
            nc.Tag = type

            type = EnumReportType.ArcFlashPPECategories
            nc = TreeView1.Nodes.Add(ReportDescription(type))
            nc.Tag = type
        End If

        type = EnumReportType.LoadTypes
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.LoadDensities
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type


        type = EnumReportType.EquipmentTypeLoads
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.AnalyticalCalculations
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.ZsReport
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.Warnings
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.CircuitNotes
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.PowerFactor
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.HarmonicAssessment
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.ITSystemTouchVoltage1stFault
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.ITSystemTouchVoltage2ndFault
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.EquipmentTag
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type


        type = EnumReportType.BillOfQuantities
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.BillOfQuantitiesByType
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.ListOfSourcesAndDistributionEquipment
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.kWhoursConsumption
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        ' The plan materials and symbols summary go here, but the plan drawings node is added much
        ' later under the same flag. Plan sections therefore appear in two places in the default
        ' order.
        If main.HasPlan Then

            type = EnumReportType.PlanMaterials
            nc = TreeView1.Nodes.Add(ReportDescription(type))
            nc.Tag = type

            type = EnumReportType.PlanSymbolsSummary
            nc = TreeView1.Nodes.Add(ReportDescription(type))
            nc.Tag = type

        End If

        ' The selectivity family follows: results, analysis and its four variants, then current
        ' limiting and the settings overview. Their labels depend on CoreRegulation as read inside
        ' ReportDescription.
        type = EnumReportType.DiscriminationSimple
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type


        type = EnumReportType.Discrimination
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.DiscriminationOvercurrent
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.DiscriminationEarthFault
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.DiscriminationLetThrough
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.DiscriminationCurrentLimiting
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.Cascading
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.SelectivitySettingsOverview
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type


        type = EnumReportType.ProtecticeDevicesCommissioning
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.CumulativeInrush
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.MotorStartingAnalysis
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.InstallationScematicDiagrams
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        type = EnumReportType.DBSingleLine
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type

        ' Same HasPlan flag as above. It places PlanDrawings after the single-line diagrams and
        ' before the attached PDFs.
        If main.HasPlan Then
            type = EnumReportType.PlanDrawings
            nc = TreeView1.Nodes.Add(ReportDescription(type))
            nc.Tag = type

        End If


        ' AttachedPdfs is added after every other section except the optional GEMCReaders node.
        type = EnumReportType.AttachedPdfs
        nc = TreeView1.Nodes.Add(ReportDescription(type))
        nc.Tag = type


        ' The GEMCReaders node is added last and only when GEVersion is set.
        If ElectricalOMCommon.GlobalData.GEVersion Then

            type = EnumReportType.GEMCReaders
            nc = TreeView1.Nodes.Add(ReportDescription(type))
            nc.Tag = type


        End If

        ' Runs only after all nodes and their Tags exist, so it sees the full set of sections
        ' allowed by the current flags.
        SetDefaultChecks()

        ' Order matters: CurrentReportsOrder is called while the nodes are still in the sequence
        ' added above, before ApplyReportsOrder is called.
        _programOrder = CurrentReportsOrder()
        ApplyReportsOrder()

    End Sub
End Class
