''' <summary>
''' Holds an emergency lighting periodic inspection certificate: system-type flags with printable
''' tick strings, test instrument and operation details, devices, deviations, and a checklist
''' generated on demand. ComplianceItems fills _InspectionItems from the pre-2025 or 2025 template
''' the first time it is read while that list is empty. Clone copies readable and writable
''' properties by reflection, then rebuilds the collections so the copy owns its own items.
''' ConvertTo2025 builds on Clone: it switches the standard, empties the checklist so the getter
''' regenerates it, and carries the old answers into the new rows.
''' </summary>
<Serializable()> Public Class EmergencyLighting3_Inspection
    Inherits CertificateGeneral

    <System.Runtime.Serialization.OptionalField>
    Private _Records2025 As EmergencyLightingRecords2025

    Public Overrides ReadOnly Property CertificateType As String
        Get
            ' The title gains the 2025 suffix only while IsEmergencyLighting2025 is true, so
            ' converting a certificate also changes its displayed title.
            Return "Emergency Lighting Periodic Inspection and Testing Certificate" & If(IsEmergencyLighting2025, " (BS 5266-1:2025)", "")
        End Get
    End Property

    ''' <summary>Auto-created on first access so legacy certificates deserialised without this field are safe.</summary>
    Public ReadOnly Property Records2025 As EmergencyLightingRecords2025
        Get
            ' Reading this property therefore never returns Nothing. The first read on an older
            ' deserialised object attaches an empty records object, which Clone then duplicates.
            If _Records2025 Is Nothing Then _Records2025 = New EmergencyLightingRecords2025
            Return _Records2025
        End Get
    End Property


    ''' <summary>
    ''' Returns an unlocked draft with a new ID. The collections are rebuilt with the new
    ''' certificate passed to each item's Clone.
    ''' </summary>
    Public Overrides Function Clone() As CertificateBase

        Dim NewCertificate As New EmergencyLighting3_Inspection

        'copy General Properties
        Dim Props As Reflection.PropertyInfo() = Me.GetType.GetProperties

        ' GetProperties returns properties only, so the public fields InspectionExcludeAll and
        ' _InspectionItems are copied by hand further down.
        For Each prop In Props

            If prop.CanRead AndAlso prop.CanWrite Then

                ' Properties matching these name fragments are skipped here. The device and
                ' deviation lists are rebuilt item by item below, so the copy does not share list
                ' instances with the source.
                If Not prop.Name.Contains("SupplySettings") _
                 AndAlso Not prop.Name.Contains("InspectrionItems") _
                 AndAlso Not prop.Name.Contains("DeviceList") _
                 AndAlso Not prop.Name.Contains("EmergencyLightingDeviations") Then


                    ' Both objects have the same runtime type, so the property looked up by name
                    ' always exists on the copy. Values are assigned as-is, not deep-copied.
                    NewCertificate.GetType().GetProperty(prop.Name).SetValue(NewCertificate, prop.GetValue(Me, Nothing), Nothing)

                End If


            End If

        Next

        ' The copy gets its own ID. Records2025 has no setter, so the reflection loop skipped it
        ' and it is duplicated explicitly next.
        NewCertificate.ID = getGUID(False)

        ' duplicate the 2025 records so the copy has its own independent data
        If _Records2025 IsNot Nothing Then NewCertificate._Records2025 = _Records2025.Clone()

        ' InspectionExcludeAll is a field, which the reflection loop does not see.
        NewCertificate.InspectionExcludeAll = InspectionExcludeAll
        NewCertificate.ExcludeDeviceList = ExcludeDeviceList

        'inspection items

        NewCertificate._InspectionItems = New List(Of InspectedItem)
        ' If the source checklist is Nothing or empty, the copy keeps an empty list.
        ' ComplianceItems will then generate a fresh template on first read.
        If _InspectionItems IsNot Nothing Then
            If _InspectionItems.Count > 0 Then NewCertificate._InspectionItems = InspectedItem.CloneList(_InspectionItems, NewCertificate)
        End If


        NewCertificate.DeviceList = New List(Of EmergencyLightingDevice)
        ' Each device clone receives the new certificate rather than the source.
        For Each Dev As EmergencyLightingDevice In DeviceList
            NewCertificate.DeviceList.Add(Dev.Clone(NewCertificate))
        Next

        NewCertificate.EmergencyLightingDeviations = New List(Of EmergencyLightingDeviation)
        For Each dev As EmergencyLightingDeviation In EmergencyLightingDeviations
            NewCertificate.EmergencyLightingDeviations.Add(dev.Clone(NewCertificate))
        Next

        'Observations
        For Each Obs As DBObservation In Observations
            ' Observations, limitations, support PDFs and comment pages are appended to the copy's
            ' own collections, each as a clone.
            NewCertificate.Observations.Add(Obs.Clone(NewCertificate))
        Next

        'Limitations
        For Each lim As Limitation In Limitations
            NewCertificate.Limitations.Add(lim.Clone(NewCertificate))
        Next


        'SupportPDF files
        If SupportPDFs IsNot Nothing AndAlso SupportPDFs.Count > 0 Then
            For Each supportPDF As SupportPDF In SupportPDFs
                NewCertificate.SupportPDFs.Add(supportPDF.Clone())
            Next
        End If

        'comments

        If Comments IsNot Nothing AndAlso Comments.Count > 0 Then
            For Each Cp As CommentsPage In Comments
                NewCertificate.Comments.Add(Cp.Clone())
            Next
        End If

        ' Whatever the source's state, the duplicate starts editable and in draft status.
        NewCertificate.IsLocked = False
        NewCertificate.Status = CertificateStatus.Draft

        Return NewCertificate

    End Function

    ''' <summary>
    ''' Creates a deep clone and promotes it to BS 5266-1:2025 format.
    ''' All existing Emergency Lighting inspection item answers are carried across
    ''' into the regenerated 2025 item set.
    ''' </summary>
    Public Function ConvertTo2025() As CertificateBase
        ' DirectCast cannot fail here, because Clone always constructs an
        ' EmergencyLighting3_Inspection.
        Dim promoted As EmergencyLighting3_Inspection = DirectCast(Clone(), EmergencyLighting3_Inspection)
        ' The standard is set before ComplianceItems is first read below, because the getter
        ' chooses its template from IsEmergencyLighting2025 at that moment.
        promoted.EmergencyLightingStandard = EnumEmergencyLightingStandard.BS5266_1_2025

        ' Clear deviations
        promoted.EmergencyLightingDeviations = New List(Of EmergencyLightingDeviation)

        ' Snapshot InspectionItems BEFORE clearing, then let the ComplianceItems getter
        ' regenerate the full 2025 template.
        Dim oldItems As List(Of InspectedItem) = promoted._InspectionItems
        ' An empty list, rather than Nothing, is what the getter tests with Count = 0. Assigning
        ' Nothing would make the getter throw.
        promoted._InspectionItems = New List(Of InspectedItem)   ' force getter to run

        ' Carry every answer from the old set into the matching new row.
        CarryEmergencyLightingChecks(oldItems, promoted.ComplianceItems)

        ' The source certificate is untouched; only the promoted clone carries the new standard,
        ' an empty deviation list and the regenerated checklist.
        Return promoted
    End Function

    Public Property DeviceList As List(Of EmergencyLightingDevice) = New List(Of EmergencyLightingDevice)

    ''' <summary>
    ''' A public field, not a property, so Clone copies it explicitly.
    ''' </summary>
    Public InspectionExcludeAll As Boolean

    Public Property InspectionOutcome As Boolean

    Public Property EmergencyLightingDeviations As List(Of EmergencyLightingDeviation) = New List(Of EmergencyLightingDeviation)

    Public Property NextInspection As String
    Public Property ExcludeDeviceList As Boolean
    Public Property Actions As String

    Public Property EmergencyEscapeLighting As Boolean
    ''' <summary>
    ''' Each *_tick property turns its Boolean flag into display text: TickSymbol() when set, an
    ''' empty string otherwise. For example, EmergencyEscapeLighting = False yields "".
    ''' </summary>
    Public ReadOnly Property EmergencyEscapeLighting_tick As String
        Get
            If EmergencyEscapeLighting Then
                Return TickSymbol()
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property EmergencySafetyLighting As Boolean
    Public ReadOnly Property EmergencySafetyLighting_tick As String
        Get
            If EmergencySafetyLighting Then
                Return TickSymbol()
            Else
                Return ""
            End If
        End Get
    End Property
    Public Property OpenAreaLighting As Boolean
    Public ReadOnly Property OpenAreaLighting_tick As String
        Get
            If OpenAreaLighting Then
                Return TickSymbol()
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property StandbyLighting As Boolean
    Public ReadOnly Property StandbyLighting_tick As String
        Get
            If StandbyLighting Then
                Return TickSymbol()
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property PartialStandbyLighting As Boolean
    Public ReadOnly Property PartialStandbyLighting_tick As String
        Get
            If PartialStandbyLighting Then
                Return TickSymbol()
            Else
                Return ""
            End If
        End Get
    End Property


    Public Property HighRiskLighting As Boolean
    Public ReadOnly Property HighRiskLighting_tick As String
        Get
            If HighRiskLighting Then
                Return TickSymbol()
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property SelfContainedLuminaire As Boolean
    Public ReadOnly Property SelfContainedLuminaire_tick As String
        Get
            If SelfContainedLuminaire Then
                Return TickSymbol()
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property CentralBatterySystem As Boolean
    Public ReadOnly Property CentralBatterySystem_tick As String
        Get
            If CentralBatterySystem Then
                Return TickSymbol()
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property CombinedEmergencyLuminaire As Boolean
    Public ReadOnly Property CombinedEmergencyLuminaire_tick As String
        Get
            If CombinedEmergencyLuminaire Then
                Return TickSymbol()
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property StandbyGeneratorSystem As Boolean
    Public ReadOnly Property StandbyGeneratorSystem_tick As String
        Get
            If StandbyGeneratorSystem Then
                Return TickSymbol()
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property OperationType1 As String
    Public Property OperationType2 As String

    Public Property OperationMode1 As String
    Public Property OperationMode2 As String

    Public Property OperationFacilities1 As String
    Public Property OperationFacilities2 As String

    Public Property OperationDuration1 As String
    Public Property OperationDuration2 As String

    Public Property InstrumentModel1 As String
    Public Property InstrumentModel2 As String

    Public Property InstrumentSerial1 As String
    Public Property InstrumentSerial2 As String

    Public Property ExcludeTestInstruments As Boolean

    Public Property Declaration As String


    ''' <summary>
    ''' Requires more than one character. Nothing, "" and a single character such as "-" all hide
    ''' the declaration.
    ''' </summary>
    ReadOnly Property ShowDeclaration() As Boolean
        Get
            Return Declaration IsNot Nothing AndAlso Declaration.Length > 1
        End Get
    End Property

    ''' <summary>
    ''' Backing list for ComplianceItems. An empty list means "not yet generated", so clearing it
    ''' forces the template to be rebuilt on the next read.
    ''' </summary>
    Public _InspectionItems As New List(Of InspectedItem)

    ReadOnly Property ComplianceItems() As List(Of InspectedItem)
        Get
            ' Generation happens only on the first read while the list is empty. After that, the
            ' same list instance is returned and edits to it persist.
            If _InspectionItems.Count = 0 Then
                Dim List As New List(Of UKFormsShares.InsepctionItemBase)
                ' The template is chosen by the current standard. Changing the standard later does
                ' not regenerate an already filled list, which is why ConvertTo2025 clears it
                ' first.
                If IsEmergencyLighting2025 Then
                    UKFormsShares.UKFormsShares.InitComplianceItems_EmergencyLightingInspection_2025(List, True, Me)
                Else
                    UKFormsShares.UKFormsShares.InitComplianceItems_EmergencyLightingInspection(List, True, Me)
                End If

                ' The shared template items are converted into InspectedItem objects tied to this
                ' certificate, and the result replaces the empty list.
                _InspectionItems = InspectedItem.CloneFromBaseList(List, Me)

            End If

            Return _InspectionItems
        End Get
    End Property


End Class
