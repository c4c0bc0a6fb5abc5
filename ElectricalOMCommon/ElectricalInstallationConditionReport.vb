' Holds the data for an electrical installation condition report, a certificate type derived from
' CertificateBase: client and premises details, inspector sign-off, supply and earthing
' particulars, bonding, and flags that govern how observations print. Most members are plain
' stored values, and the read-only members ending in _report, _Result or Report turn them into
' print text, usually a tick from Functions.TickSymbol or "N/A". Clone copies every readable and
' writable property by reflection, then copies fields, supplies, inspection items, tests,
' observations, limitations, PDFs and comments one by one so each child belongs to the new report.
' ConvertToEIC uses the same reflection pass to build an installation certificate, keeping only
' properties whose name and type match. InspectrionItems builds its checklist from the category
' the first time it is read while empty.
Imports System.Collections.Generic
Imports System.Linq
Imports System.IO
Imports System.Drawing
Imports System.Xml.Serialization

''' <summary>
''' The class is marked serializable, so the private backing fields below are the stored state, and
''' the computed read-only members are rebuilt from them on demand rather than stored.
''' </summary>
<Serializable>
Public Class ElectricalInstallationConditionReport
    Inherits CertificateBase

    ''' <summary>
    ''' Report-level flags held as public fields rather than properties. Clone's reflection loop
    ''' only walks properties, so any new flag added here as a field must also be copied by hand in
    ''' Clone.
    ''' </summary>
    Public ExcludeObservationsFromReport As Boolean
    Public Rectified As Boolean
    ''' <summary>
    ''' Stored as a plain integer. No code in this class reads it except Clone, which carries the
    ''' value across unchanged.
    ''' </summary>
    Public ObservationsSorting As Integer
    Public InspectionExcludeAll As Boolean
    ''' <summary>
    ''' Chooses which sentence ObservationNote returns. When True, the FI code is left out of the
    ''' list of conditions that make an assessment unsatisfactory.
    ''' </summary>
    Public FISatisfactory As Boolean

    ''' <summary>
    ''' Overrides the base hook with an empty body. A new report gets its starting state only from
    ''' field initializers, such as the empty SupplySettings, ExtraSupplies and _InspectionItems
    ''' lists.
    ''' </summary>
    Public Overrides Sub Init()

    End Sub


    ''' <summary>
    ''' Maps Category to the title printed on the report, with one string for each of the four
    ''' domestic and four commercial/industrial amendment variants. Any other category value,
    ''' including EIC categories, falls through to "None", so a new EICR category needs a line here
    ''' or it prints as "None".
    ''' </summary>
    Public Overrides ReadOnly Property CertificateType As String
        Get
            If (Category = EnumCertificateCategory.EICR_Domestic) Then Return "Domestic EICR - BS7671:2018"
            If (Category = EnumCertificateCategory.EICR_Domestic_22) Then Return "Domestic EICR - BS7671:2018+A2:2022"
            If (Category = EnumCertificateCategory.EICR_Domestic_24) Then Return "Domestic EICR - BS7671:2018+A3:2024"
            If (Category = EnumCertificateCategory.EICR_Domestic_26) Then Return "Domestic EICR - BS7671:2018+A4:2026"

            If (Category = EnumCertificateCategory.EICR) Then Return "Commercial/Industrial EICR - BS7671:2018"
            If (Category = EnumCertificateCategory.EICR_22) Then Return "Commercial/Industrial EICR - BS7671:2018+A2:2022"
            If (Category = EnumCertificateCategory.EICR_24) Then Return "Commercial/Industrial EICR - BS7671:2018+A3:2024"
            If (Category = EnumCertificateCategory.EICR_26) Then Return "Commercial/Industrial EICR - BS7671:2018+A4:2026"

            Return "None"
        End Get
    End Property

    ''' <summary>
    ''' Footnote for the observations section. The two strings differ only in whether further
    ''' investigation (FI) conditions count toward an unsatisfactory result, as chosen by
    ''' FISatisfactory.
    ''' </summary>
    Public ReadOnly Property ObservationNote As String
        Get
            If FISatisfactory Then
                Return "*An unsatisfactory assessment indicates that dangerous (Code C1) and/or potentially dangerous (Code C2) conditions have been identified."
            Else
                Return "*An unsatisfactory assessment indicates that dangerous (Code C1) and/or potentially dangerous (Code C2) and/or further investigation (Code FI) conditions have been identified."
            End If
        End Get
    End Property

#Region "Initial print"


    ''' <summary>
    ''' The P1_ and P2_ prefixes group the properties by the printed report section they fill. Each
    ''' is a plain backing field with no validation, so Nothing and empty strings pass straight
    ''' through to the report.
    ''' </summary>
    Private _P1_Client As String
    Public Property P1_Client() As String
        Get
            Return _P1_Client
        End Get
        Set(ByVal value As String)
            _P1_Client = value
        End Set
    End Property

    Private _P1_ClientAddress As String
    Public Property P1_ClientAddress() As String
        Get
            Return _P1_ClientAddress
        End Get
        Set(ByVal value As String)
            _P1_ClientAddress = value
        End Set
    End Property

    Private _P1_ClientPostCode As String
    Public Property P1_ClientPostCode() As String
        Get
            Return _P1_ClientPostCode
        End Get
        Set(ByVal value As String)
            _P1_ClientPostCode = value
        End Set
    End Property

    Private _P1_B_Purpose As String
    Public Property P1_B_Purpose() As String
        Get
            Return _P1_B_Purpose
        End Get
        Set(ByVal value As String)
            _P1_B_Purpose = value
        End Set
    End Property

    Private _P1_B_Purpose_date As String
    Public Property P1_B_Purpose_date() As String
        Get
            Return _P1_B_Purpose_date
        End Get
        Set(ByVal value As String)
            _P1_B_Purpose_date = value
        End Set
    End Property

    Private _P1_C_Occupier As String
    Public Property P1_C_Occupier() As String
        Get
            Return _P1_C_Occupier
        End Get
        Set(ByVal value As String)
            _P1_C_Occupier = value
        End Set
    End Property

    Private _P1_C_OccupierAddress As String
    Public Property P1_C_OccupierAddress() As String
        Get
            Return _P1_C_OccupierAddress
        End Get
        Set(ByVal value As String)
            _P1_C_OccupierAddress = value
        End Set
    End Property

    Private _P1_C_OccupierPostCode As String
    Public Property P1_C_OccupierPostCode() As String
        Get
            Return _P1_C_OccupierPostCode
        End Get
        Set(ByVal value As String)
            _P1_C_OccupierPostCode = value
        End Set
    End Property

    ''' <summary>
    ''' The four premises-type Booleans are independent. Nothing stops more than one being True, and
    ''' each is printed separately by its own _report property.
    ''' </summary>
    Private _P1_C_Premises_Domestic As Boolean
    Public Property P1_C_Premises_Domestic() As Boolean
        Get
            Return _P1_C_Premises_Domestic
        End Get
        Set(ByVal value As Boolean)
            _P1_C_Premises_Domestic = value
        End Set
    End Property

    Private _P1_C_Premises_Commercial As Boolean
    Public Property P1_C_Premises_Commercial() As Boolean
        Get
            Return _P1_C_Premises_Commercial
        End Get
        Set(ByVal value As Boolean)
            _P1_C_Premises_Commercial = value
        End Set
    End Property

    Private _P1_C_Premises_Industrial As Boolean
    Public Property P1_C_Premises_Industrial() As Boolean
        Get
            Return _P1_C_Premises_Industrial
        End Get
        Set(ByVal value As Boolean)
            _P1_C_Premises_Industrial = value
        End Set
    End Property

    Private _P1_C_Premises_Other As Boolean
    Public Property P1_C_Premises_Other() As Boolean
        Get
            Return _P1_C_Premises_Other
        End Get
        Set(ByVal value As Boolean)
            _P1_C_Premises_Other = value
        End Set
    End Property

    ''' <summary>
    ''' Print form of a premises flag: a tick when set, otherwise "N/A". The three properties that
    ''' follow, and P1_EvidenceOfAletrnation_report and P1_C_Records_Available_Report further down,
    ''' use the same tick-or-"N/A" rule for their own flags.
    ''' </summary>
    Public ReadOnly Property P1_C_Premises_Domestic_report() As String
        Get
            If P1_C_Premises_Domestic Then Return Functions.TickSymbol() Else Return "N/A"
        End Get
    End Property

    Public ReadOnly Property P1_C_Premises_Commercial_report() As String
        Get
            If P1_C_Premises_Commercial Then Return Functions.TickSymbol() Else Return "N/A"
        End Get
    End Property

    Public ReadOnly Property P1_C_Premises_Industrial_report() As String
        Get
            If P1_C_Premises_Industrial Then Return Functions.TickSymbol() Else Return "N/A"
        End Get
    End Property

    Public ReadOnly Property P1_C_Premises_Other_report() As String
        Get
            If P1_C_Premises_Other Then Return Functions.TickSymbol() Else Return "N/A"
        End Get
    End Property

    Private _P1_C_Premises_Other_Description As String
    Public Property P1_C_Premises_Other_Description() As String
        Get
            Return _P1_C_Premises_Other_Description
        End Get
        Set(ByVal value As String)
            _P1_C_Premises_Other_Description = value
        End Set
    End Property

    ''' <summary>
    ''' Prints the free-text description only when the Other flag is set. If the flag is off, any
    ''' stored description is hidden as "N/A" but kept, so it shows again if the flag is turned back
    ''' on.
    ''' </summary>
    Public ReadOnly Property P1_C_Premises_Other_Description_report() As String
        Get
            If P1_C_Premises_Other Then Return P1_C_Premises_Other_Description Else Return "N/A"
        End Get
    End Property

    Private _P1_C_AgeOfInstallation As String
    Public Property P1_C_AgeOfInstallation() As String
        Get
            Return _P1_C_AgeOfInstallation
        End Get
        Set(ByVal value As String)
            _P1_C_AgeOfInstallation = value
        End Set
    End Property


    ''' <summary>
    ''' The odd spelling is part of the property name and must be kept as it stands. Renaming it
    ''' would stop reflection in Clone and ConvertToEIC from matching it by name.
    ''' </summary>
    Private _P1_C_EvidenceOfAletrnation As Boolean
    Public Property P1_C_EvidenceOfAletrnation() As Boolean
        Get
            Return _P1_C_EvidenceOfAletrnation
        End Get
        Set(ByVal value As Boolean)
            _P1_C_EvidenceOfAletrnation = value
        End Set
    End Property

    Public ReadOnly Property P1_EvidenceOfAletrnation_report() As String
        Get
            If P1_C_EvidenceOfAletrnation Then Return Functions.TickSymbol() Else Return "N/A"
        End Get
    End Property

    Private _P1_C_EvidenceOfAletrnation_Years As String
    Public Property P1_C_EvidenceOfAletrnation_Years() As String
        Get
            Return _P1_C_EvidenceOfAletrnation_Years
        End Get
        Set(ByVal value As String)
            _P1_C_EvidenceOfAletrnation_Years = value
        End Set
    End Property

    ''' <summary>
    ''' Like the Other description, the years text prints only while the evidence flag is set and
    ''' otherwise reads "N/A".
    ''' </summary>
    Public ReadOnly Property P1_C_EvidenceOfAletrnation_Years_Report() As String
        Get
            If P1_C_EvidenceOfAletrnation Then Return P1_C_EvidenceOfAletrnation_Years Else Return "N/A"
        End Get
    End Property


    ''' <summary>
    ''' A DateTime that has never been assigned holds its default value, year 1. The report
    ''' properties treat any year below 1800 as that unset state.
    ''' </summary>
    Private _P1_C_Date_Prev_Inspection As DateTime
    Public Property P1_C_Date_Prev_Inspection() As DateTime
        Get
            Return _P1_C_Date_Prev_Inspection
        End Get
        Set(ByVal value As DateTime)
            _P1_C_Date_Prev_Inspection = value
        End Set
    End Property

    ''' <summary>
    ''' Two ways give "N/A": NAPrevInspectionDate set by the user, or an unset date. A date left at
    ''' its default has Year 1, so Year &lt; 1800 holds and "N/A" is returned. A real date is
    ''' printed with ToShortDateString, whose format follows the current culture.
    ''' </summary>
    Public ReadOnly Property P1_C_Date_Prev_Inspection_report() As String
        Get
            If Not NAPrevInspectionDate Then
                Return If(P1_C_Date_Prev_Inspection.Year < 1800, "N/A", P1_C_Date_Prev_Inspection.ToShortDateString())
            Else
                Return "N/A"
            End If

        End Get
    End Property

    Private _P1_C_Prev_Cert_No As String
    Public Property P1_C_Prev_Cert_No() As String
        Get
            Return _P1_C_Prev_Cert_No
        End Get
        Set(ByVal value As String)
            _P1_C_Prev_Cert_No = value
        End Set
    End Property

    Private _P1_C_Records_Available As Boolean
    Public Property P1_C_Records_Available() As Boolean
        Get
            Return _P1_C_Records_Available
        End Get
        Set(ByVal value As Boolean)
            _P1_C_Records_Available = value
        End Set
    End Property

    ''' <summary>
    ''' Records_Available controls both this tick and P1_C_Records_HeldBy_report below, which prints
    ''' the holder only when the flag is set.
    ''' </summary>
    Public ReadOnly Property P1_C_Records_Available_Report() As String
        Get
            If P1_C_Records_Available Then Return Functions.TickSymbol() Else Return "N/A"
        End Get
    End Property

    Private _P1_C_Records_HeldBy As String
    Public Property P1_C_Records_HeldBy() As String
        Get
            Return _P1_C_Records_HeldBy
        End Get
        Set(ByVal value As String)
            _P1_C_Records_HeldBy = value
        End Set
    End Property

    Public ReadOnly Property P1_C_Records_HeldBy_report() As String
        Get
            If P1_C_Records_Available Then Return P1_C_Records_HeldBy Else Return "N/A"
        End Get
    End Property

    ''' <summary>
    ''' When True, it overrides any stored previous-inspection date, and
    ''' P1_C_Date_Prev_Inspection_report prints "N/A" even for a valid date.
    ''' </summary>
    Private _NAPrevInspectionDate As Boolean
    Public Property NAPrevInspectionDate() As Boolean
        Get
            Return _NAPrevInspectionDate
        End Get
        Set(ByVal value As Boolean)
            _NAPrevInspectionDate = value
        End Set
    End Property


    Private _P1_D_Extend As String
    Public Property P1_D_Extend() As String
        Get
            Return _P1_D_Extend
        End Get
        Set(ByVal value As String)
            _P1_D_Extend = value
        End Set
    End Property


    Private _P1_D_AgreedLimitations As String
    Public Property P1_D_AgreedLimitations() As String
        Get
            Return _P1_D_AgreedLimitations
        End Get
        Set(ByVal value As String)
            _P1_D_AgreedLimitations = value
        End Set
    End Property


    Private _P1_D_AgreedWith As String
    Public Property P1_D_AgreedWith() As String
        Get
            Return _P1_D_AgreedWith
        End Get
        Set(ByVal value As String)
            _P1_D_AgreedWith = value
        End Set
    End Property


    Private _P1_D_OperationalLimitations As String
    Public Property P1_D_OperationalLimitations() As String
        Get
            Return _P1_D_OperationalLimitations
        End Get
        Set(ByVal value As String)
            _P1_D_OperationalLimitations = value
        End Set
    End Property


    Private _P1_E_Summary As String
    Public Property P1_E_Summary() As String
        Get
            Return _P1_E_Summary
        End Get
        Set(ByVal value As String)
            _P1_E_Summary = value
        End Set
    End Property

    Private _P2_G_InspectionName As String
    Public Property P2_G_InspectionName() As String
        Get
            Return _P2_G_InspectionName
        End Get
        Set(ByVal value As String)
            _P2_G_InspectionName = value
        End Set
    End Property

    Private _P2_G_InspectionPosition As String
    Public Property P2_G_InspectionPosition() As String
        Get
            Return _P2_G_InspectionPosition
        End Get
        Set(ByVal value As String)
            _P2_G_InspectionPosition = value
        End Set
    End Property

    ''' <summary>
    ''' Same unset-date rule as the previous inspection date, written the other way round: a year of
    ''' 1800 or later prints the short date, and a default DateTime (year 1) prints "N/A".
    ''' </summary>
    Public ReadOnly Property P2_G_InspectionDateReport() As String
        Get
            If P2_G_InspectionDate.Year >= 1800 Then Return P2_G_InspectionDate.ToShortDateString() Else Return "N/A"
        End Get
    End Property

    Private _P2_G_InspectionDate As DateTime
    Public Property P2_G_InspectionDate() As DateTime
        Get
            Return _P2_G_InspectionDate
        End Get
        Set(ByVal value As DateTime)
            _P2_G_InspectionDate = value
        End Set
    End Property

    Private _P2_G_InspectionSignatureFile As String
    Public Property P2_G_InspectionSignatureFile() As String
        Get
            Return _P2_G_InspectionSignatureFile
        End Get
        Set(ByVal value As String)
            _P2_G_InspectionSignatureFile = value
        End Set
    End Property

    Private _P2_G_InspectionSignatureUse As Boolean
    Public Property P2_G_InspectionSignatureUse() As Boolean
        Get
            Return _P2_G_InspectionSignatureUse
        End Get
        Set(ByVal value As Boolean)
            _P2_G_InspectionSignatureUse = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the inspector's signature as image bytes. A report with ApiCreated set returns
    ''' SignatureApi from the base and never touches the file system. Otherwise, the file is read
    ''' only when the use flag is on and the path exists.
    ''' </summary>
    Public ReadOnly Property P2_G_InspectionSignature() As Byte()
        Get
            If ApiCreated Then
                Return SignatureApi
            End If

            ' Any failure to open or convert the image is swallowed, and control falls through to
            ' Return Nothing. A bad or locked signature file then gives a report with no signature
            ' image rather than an exception.
            Try
                If P2_G_InspectionSignatureUse AndAlso IO.File.Exists(P2_G_InspectionSignatureFile) Then
                    ' The Using block disposes the bitmap, and releases its hold on the file, even
                    ' though the Return happens inside the block.
                    Using bmp As New Bitmap(P2_G_InspectionSignatureFile)
                        Return Functions.ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception
            End Try

            Return Nothing
        End Get
    End Property

    Private _P2_G_ConfirmedName As String
    Public Property P2_G_ConfirmedName() As String
        Get
            Return _P2_G_ConfirmedName
        End Get
        Set(ByVal value As String)
            _P2_G_ConfirmedName = value
        End Set
    End Property

    Private _P2_G_ConfirmedPosition As String
    Public Property P2_G_ConfirmedPosition() As String
        Get
            Return _P2_G_ConfirmedPosition
        End Get
        Set(ByVal value As String)
            _P2_G_ConfirmedPosition = value
        End Set
    End Property

    ''' <summary>
    ''' Same unset-date rule as P2_G_InspectionDateReport, applied to the confirmation date.
    ''' </summary>
    Public ReadOnly Property P2_G_ConfirmedDateReport() As String
        Get
            If P2_G_ConfirmedDate.Year >= 1800 Then Return P2_G_ConfirmedDate.ToShortDateString() Else Return "N/A"
        End Get
    End Property

    Private _P2_G_ConfirmedDate As DateTime
    Public Property P2_G_ConfirmedDate() As DateTime
        Get
            Return _P2_G_ConfirmedDate
        End Get
        Set(ByVal value As DateTime)
            _P2_G_ConfirmedDate = value
        End Set
    End Property

    Private _P2_G_ConfirmedSignatureFile As String
    Public Property P2_G_ConfirmedSignatureFile() As String
        Get
            Return _P2_G_ConfirmedSignatureFile
        End Get
        Set(ByVal value As String)
            _P2_G_ConfirmedSignatureFile = value
        End Set
    End Property

    Private _P2_G_ConfirmedSignatureUse As Boolean
    Public Property P2_G_ConfirmedSignatureUse() As Boolean
        Get
            Return _P2_G_ConfirmedSignatureUse
        End Get
        Set(ByVal value As Boolean)
            _P2_G_ConfirmedSignatureUse = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the inspector signature, this one has no ApiCreated branch and is always loaded from
    ''' the configured file when the use flag is on and the file exists. Load errors are swallowed
    ''' the same way, giving Nothing.
    ''' </summary>
    Public ReadOnly Property P2_G_ConfirmedSignature() As Byte()
        Get
            Try
                If P2_G_ConfirmedSignatureUse AndAlso File.Exists(P2_G_ConfirmedSignatureFile) Then
                    Using bmp As New Bitmap(P2_G_ConfirmedSignatureFile)
                        Return Functions.ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception
            End Try

            Return Nothing
        End Get
    End Property

    Private _P3_I_NextInspectionReason As String
    Public Property P3_I_NextInspectionReason() As String
        Get
            Return _P3_I_NextInspectionReason
        End Get
        Set(ByVal value As String)
            _P3_I_NextInspectionReason = value
        End Set
    End Property


    Private _P3_I_NextInspection As String
    Public Property P3_I_NextInspection() As String
        Get
            Return _P3_I_NextInspection
        End Get
        Set(ByVal value As String)
            _P3_I_NextInspection = value
        End Set
    End Property


    Private _P3_J_TradingTitle As String
    Public Property P3_J_TradingTitle() As String
        Get
            Return _P3_J_TradingTitle
        End Get
        Set(ByVal value As String)
            _P3_J_TradingTitle = value
        End Set
    End Property

    Private _P3_J_Address As String
    Public Property P3_J_Address() As String
        Get
            Return _P3_J_Address
        End Get
        Set(ByVal value As String)
            _P3_J_Address = value
        End Set
    End Property


    Private _P3_J_Reg As String
    Public Property P3_J_Reg() As String
        Get
            Return _P3_J_Reg
        End Get
        Set(ByVal value As String)
            _P3_J_Reg = value
        End Set
    End Property


    Private _P3_J_Tel As String
    Public Property P3_J_Tel() As String
        Get
            Return _P3_J_Tel
        End Get
        Set(ByVal value As String)
            _P3_J_Tel = value
        End Set
    End Property


    Private _P3_J_PostCode As String
    Public Property P3_J_PostCode() As String
        Get
            Return _P3_J_PostCode
        End Get
        Set(ByVal value As String)
            _P3_J_PostCode = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Starts as a new instance, so a fresh report always has a primary supply. Clone and
    ''' ConvertToEIC call SupplySettings.Clone() without a null check, so this must not be set to
    ''' Nothing.
    ''' </summary>
    Private _SupplySettings As New SupplySettings()
    Public Property SupplySettings() As SupplySettings
        Get
            Return _SupplySettings
        End Get
        Set(ByVal value As SupplySettings)
            _SupplySettings = value
        End Set
    End Property

    Private _P2_Particulars_MeansOfEarthing As MeansOfEarthing
    Public Property P2_Particulars_MeansOfEarthing() As MeansOfEarthing
        Get
            Return _P2_Particulars_MeansOfEarthing
        End Get
        Set(ByVal value As MeansOfEarthing)
            _P2_Particulars_MeansOfEarthing = value
        End Set
    End Property

    ''' <summary>
    ''' Compares the enum's underlying value with zero, not a named member. The tick appears for
    ''' whichever MeansOfEarthing member has value zero, which is also the value of a report whose
    ''' earthing was never set.
    ''' </summary>
    Public ReadOnly Property P2_Particulars_MeansOfEarthing_Distributor_Result() As String
        Get
            If CInt(_P2_Particulars_MeansOfEarthing) = 0 Then
                Return Functions.TickSymbol()
            Else
                Return "N/A"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Ticks only for EarthingElectrode. Because this and the zero check above test different
    ''' values, at most one of the two prints a tick.
    ''' </summary>
    Public ReadOnly Property P2_Particulars_MeansOfEarthing_EarthingElectrode_Result() As String
        Get
            If _P2_Particulars_MeansOfEarthing = MeansOfEarthing.EarthingElectrode Then
                Return Functions.TickSymbol()
            Else
                Return "N/A"
            End If
        End Get
    End Property

    'electrode
    Private _P2_EarthElectrodeType As String
    Public Property P2_EarthElectrodeType() As String
        Get
            Return _P2_EarthElectrodeType
        End Get
        Set(ByVal value As String)
            _P2_EarthElectrodeType = value
        End Set
    End Property

    Private _P2_EarthElectrodeResistance As String
    Public Property P2_EarthElectrodeResistance() As String
        Get
            Return _P2_EarthElectrodeResistance
        End Get
        Set(ByVal value As String)
            _P2_EarthElectrodeResistance = value
        End Set
    End Property

    Private _P2_EarthElectrodeLocation As String
    Public Property P2_EarthElectrodeLocation() As String
        Get
            Return _P2_EarthElectrodeLocation
        End Get
        Set(ByVal value As String)
            _P2_EarthElectrodeLocation = value
        End Set
    End Property

    Private _P2_EarthElectrodeMeathodOfMeasurement As String
    Public Property P2_EarthElectrodeMeathodOfMeasurement() As String
        Get
            Return _P2_EarthElectrodeMeathodOfMeasurement
        End Get
        Set(ByVal value As String)
            _P2_EarthElectrodeMeathodOfMeasurement = value
        End Set
    End Property


    Private _P2_MainSwitchLocation As String
    Public Property P2_MainSwitchLocation() As String
        Get
            Return _P2_MainSwitchLocation
        End Get
        Set(ByVal value As String)
            _P2_MainSwitchLocation = value
        End Set
    End Property

    Private _P2_Particulars_MaxDemandLoad As String
    Public Property P2_Particulars_MaxDemandLoad() As String
        Get
            Return _P2_Particulars_MaxDemandLoad
        End Get
        Set(ByVal value As String)
            _P2_Particulars_MaxDemandLoad = value
        End Set
    End Property

    Private _P2_Particulars_MaxDemandLoad_A As Boolean
    Public Property P2_Particulars_MaxDemandLoad_A() As Boolean
        Get
            Return _P2_Particulars_MaxDemandLoad_A
        End Get
        Set(ByVal value As Boolean)
            _P2_Particulars_MaxDemandLoad_A = value
        End Set
    End Property

    ''' <summary>
    ''' Adds a unit only when the stored text parses as a number, using the current culture. "100"
    ''' gives "100 A" when P2_Particulars_MaxDemandLoad_A is True and "100 kVA" when it is False.
    ''' Non-numeric text such as "TBC" is returned unchanged, and Nothing fails TryParse and is
    ''' returned as Nothing.
    ''' </summary>
    Public ReadOnly Property P2_Particulars_MaxDemandLoad_Result() As String
        Get
            Dim val As String = P2_Particulars_MaxDemandLoad
            Dim result As Double = 0.0

            If Double.TryParse(val, result) Then
                If P2_Particulars_MaxDemandLoad_A Then
                    Return P2_Particulars_MaxDemandLoad + " A"
                Else
                    Return P2_Particulars_MaxDemandLoad + " kVA"
                End If
            End If

            Return P2_Particulars_MaxDemandLoad
        End Get
    End Property

    Private _P2_Particulars_ProtectiveMeasuresAgainstElectricShock As String
    Public Property P2_Particulars_ProtectiveMeasuresAgainstElectricShock() As String
        Get
            Return _P2_Particulars_ProtectiveMeasuresAgainstElectricShock
        End Get
        Set(ByVal value As String)
            _P2_Particulars_ProtectiveMeasuresAgainstElectricShock = value
        End Set
    End Property

    Private _P2_Particulars_MainBSEN As String
    Public Property P2_Particulars_MainBSEN() As String
        Get
            Return _P2_Particulars_MainBSEN
        End Get
        Set(ByVal value As String)
            _P2_Particulars_MainBSEN = value
        End Set
    End Property

    Private _P2_Particulars_MainPoles As String
    Public Property P2_Particulars_MainPoles() As String
        Get
            Return _P2_Particulars_MainPoles
        End Get
        Set(ByVal value As String)
            _P2_Particulars_MainPoles = value
        End Set
    End Property

    Private _P2_Particulars_MainCurrentRating As String
    Public Property P2_Particulars_MainCurrentRating() As String
        Get
            Return _P2_Particulars_MainCurrentRating
        End Get
        Set(ByVal value As String)
            _P2_Particulars_MainCurrentRating = value
        End Set
    End Property

    Private _P2_Particulars_MainFuseDeviceRating As String
    Public Property P2_Particulars_MainFuseDeviceRating() As String
        Get
            Return _P2_Particulars_MainFuseDeviceRating
        End Get
        Set(ByVal value As String)
            _P2_Particulars_MainFuseDeviceRating = value
        End Set
    End Property

    Private _P2_Particulars_MainFuseDeviceVoltageRating As String
    Public Property P2_Particulars_MainFuseDeviceVoltageRating() As String
        Get
            Return _P2_Particulars_MainFuseDeviceVoltageRating
        End Get
        Set(ByVal value As String)
            _P2_Particulars_MainFuseDeviceVoltageRating = value
        End Set
    End Property

    Private _P2_Particulars_SupplyCondtuctorsMaterial As String
    Public Property P2_Particulars_SupplyCondtuctorsMaterial() As String
        Get
            Return _P2_Particulars_SupplyCondtuctorsMaterial
        End Get
        Set(ByVal value As String)
            _P2_Particulars_SupplyCondtuctorsMaterial = value
        End Set
    End Property

    Private _P2_Particulars_SupplyCondtuctorsCSA As String
    Public Property P2_Particulars_SupplyCondtuctorsCSA() As String
        Get
            Return _P2_Particulars_SupplyCondtuctorsCSA
        End Get
        Set(ByVal value As String)
            _P2_Particulars_SupplyCondtuctorsCSA = value
        End Set
    End Property

    ''' <summary>
    ''' The property is named P2_Particulars_RCD_Type while its backing field says Main. Reflection
    ''' in Clone and ConvertToEIC uses the property name.
    ''' </summary>
    Private _P2_Particulars_RCD_Main_Type As String
    Public Property P2_Particulars_RCD_Type() As String
        Get
            Return _P2_Particulars_RCD_Main_Type
        End Get
        Set(ByVal value As String)
            _P2_Particulars_RCD_Main_Type = value
        End Set
    End Property

    Private _P2_Particulars_RCD_Main_mA As String
    Public Property P2_Particulars_RCD_Main_mA() As String
        Get
            Return _P2_Particulars_RCD_Main_mA
        End Get
        Set(ByVal value As String)
            _P2_Particulars_RCD_Main_mA = value
        End Set
    End Property

    Private _P2_Particulars_RCD_Main_Delay As String
    Public Property P2_Particulars_RCD_Main_Delay() As String
        Get
            Return _P2_Particulars_RCD_Main_Delay
        End Get
        Set(ByVal value As String)
            _P2_Particulars_RCD_Main_Delay = value
        End Set
    End Property

    Private _P2_Particulars_RCD_Main_Delay_at_IDN As String
    Public Property P2_Particulars_RCD_Main_Delay_at_IDN() As String
        Get
            Return _P2_Particulars_RCD_Main_Delay_at_IDN
        End Get
        Set(ByVal value As String)
            _P2_Particulars_RCD_Main_Delay_at_IDN = value
        End Set
    End Property

    Private _P2_Particulars_RCD_Main_kA As String
    Public Property P2_Particulars_RCD_Main_kA() As String
        Get
            Return _P2_Particulars_RCD_Main_kA
        End Get
        Set(ByVal value As String)
            _P2_Particulars_RCD_Main_kA = value
        End Set
    End Property

    Private _P2_Bonding_EarthingConductorMaterial As String
    Public Property P2_Bonding_EarthingConductorMaterial() As String
        Get
            Return _P2_Bonding_EarthingConductorMaterial
        End Get
        Set(ByVal value As String)
            _P2_Bonding_EarthingConductorMaterial = value
        End Set
    End Property

    Private _P2_Bonding_BondingConductorMaterial As String
    Public Property P2_Bonding_BondingConductorMaterial() As String
        Get
            Return _P2_Bonding_BondingConductorMaterial
        End Get
        Set(ByVal value As String)
            _P2_Bonding_BondingConductorMaterial = value
        End Set
    End Property

    Private _P2_Bonding_EarthingConductorCSA As String
    Public Property P2_Bonding_EarthingConductorCSA() As String
        Get
            Return _P2_Bonding_EarthingConductorCSA
        End Get
        Set(ByVal value As String)
            _P2_Bonding_EarthingConductorCSA = value
        End Set
    End Property

    Private _P2_Bonding_BondingConductorCSA As String
    Public Property P2_Bonding_BondingConductorCSA() As String
        Get
            Return _P2_Bonding_BondingConductorCSA
        End Get
        Set(ByVal value As String)
            _P2_Bonding_BondingConductorCSA = value
        End Set
    End Property

    Private _P2_Bonding_EarthingConductorContinuity As String
    Public Property P2_Bonding_EarthingConductorContinuity() As String
        Get
            Return _P2_Bonding_EarthingConductorContinuity
        End Get
        Set(ByVal value As String)
            _P2_Bonding_EarthingConductorContinuity = value
        End Set
    End Property

    Private _P2_Bonding_BondingConductorContinuity As String
    Public Property P2_Bonding_BondingConductorContinuity() As String
        Get
            Return _P2_Bonding_BondingConductorContinuity
        End Get
        Set(ByVal value As String)
            _P2_Bonding_BondingConductorContinuity = value
        End Set
    End Property

    Private _P2_Bonding_Water As String
    Public Property P2_Bonding_Water() As String
        Get
            Return _P2_Bonding_Water
        End Get
        Set(ByVal value As String)
            _P2_Bonding_Water = value
        End Set
    End Property

    Private _P2_Bonding_Oil As String
    Public Property P2_Bonding_Oil() As String
        Get
            Return _P2_Bonding_Oil
        End Get
        Set(ByVal value As String)
            _P2_Bonding_Oil = value
        End Set
    End Property

    Private _P2_Bonding_Stactural As String
    Public Property P2_Bonding_Stactural() As String
        Get
            Return _P2_Bonding_Stactural
        End Get
        Set(ByVal value As String)
            _P2_Bonding_Stactural = value
        End Set
    End Property

    Private _P2_Bonding_Gas As String
    Public Property P2_Bonding_Gas() As String
        Get
            Return _P2_Bonding_Gas
        End Get
        Set(ByVal value As String)
            _P2_Bonding_Gas = value
        End Set
    End Property

    Private _P2_Bonding_Lighting As String
    Public Property P2_Bonding_Lighting() As String
        Get
            Return _P2_Bonding_Lighting
        End Get
        Set(ByVal value As String)
            _P2_Bonding_Lighting = value
        End Set
    End Property

    Private _P2_Bonding_Other As String
    Public Property P2_Bonding_Other() As String
        Get
            Return _P2_Bonding_Other
        End Get
        Set(ByVal value As String)
            _P2_Bonding_Other = value
        End Set
    End Property

    ''' <summary>
    ''' Supplies beyond the primary SupplySettings. As a public field it is not seen by the
    ''' reflection loops, so Clone and ConvertToEIC clone each entry into the new object's list.
    ''' </summary>
    Public ExtraSupplies As New List(Of SupplySettings)

    ''' <summary>
    ''' Builds an independent draft copy. The reflection pass first copies each read/write property,
    ''' which covers the stored strings, Booleans, DateTimes and enums. The read-only print
    ''' properties are skipped but come out the same because they are computed from the copied
    ''' values. The steps after the loop replace what should not be shared: a new ID, cloned
    ''' supplies, re-parented children, and an unlocked draft status.
    ''' </summary>
    Public Overrides Function Clone() As CertificateBase
        Dim NewObj As ElectricalInstallationConditionReport = New ElectricalInstallationConditionReport()
        For Each prop As Reflection.PropertyInfo In Me.GetType().GetProperties()
            ' The name filter skips any property whose name contains "SupplySettings", so the
            ' primary supply is cloned below rather than shared. InspectrionItems is read-only, so
            ' the CanWrite check already excludes it.
            If prop.CanRead AndAlso prop.CanWrite AndAlso prop.Name.Contains("SupplySettings") = False AndAlso prop.Name.Contains("InspectrionItems") = False Then
                ' The copy has the same runtime type as Me, so looking up the property by name on
                ' NewObj finds the same property.
                NewObj.[GetType]().GetProperty(prop.Name).SetValue(NewObj, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next

        ' Assigned after the loop so the ID copied by reflection is replaced. The copy must not
        ' share its identity with the source.
        NewObj.ID = Functions.getGUID(False)

        NewObj.SupplySettings = Me.SupplySettings.Clone()
        ' These flags and settings are fields, so the property loop does not copy them; they
        ' are set here.
        NewObj.InspectionExcludeAll = InspectionExcludeAll
        NewObj.ExcludeObservationsFromReport = ExcludeObservationsFromReport
        NewObj.FISatisfactory = FISatisfactory
        NewObj.Rectified = Rectified
        NewObj.ObservationsSorting = ObservationsSorting

        ' Starts the copy with an empty list. If the source has no items, the copy stays empty and
        ' InspectrionItems will later fill it with the category's default checklist on first read.
        NewObj._InspectionItems = New List(Of InspectedItem)()
        If _InspectionItems IsNot Nothing AndAlso _InspectionItems.Count > 0 Then
            ' CloneList is given NewObj so the cloned items are tied to the new report, not to Me.
            NewObj._InspectionItems = InspectedItem.CloneList(Me._InspectionItems, NewObj)
        End If

        For Each supply As SupplySettings In ExtraSupplies
            NewObj.ExtraSupplies.Add(supply.Clone())
        Next

        ' Each test is cloned against NewObj, and its row list is cleared and refilled with rows
        ' cloned against NewTest. Every row in the copy then points at the new test rather than at
        ' the original one.
        For Each test As DBTest In Me.getDBTests()
            Dim NewTest As DBTest = test.Clone(test.db, NewObj)
            NewTest.DBRows.Clear()
            For Each row As DBRow In test.DBRows
                Dim NewRow As DBRow = row.Clone(row.element, NewTest, True)
                NewTest.AddDBRow(NewRow)
            Next
            NewObj.AddDBTest(NewTest)
        Next

        ' Observations and limitations are cloned with NewObj as their owner, so editing them in
        ' the copy leaves the source report unchanged.
        For Each obs As DBObservation In Me.Observations
            NewObj.Observations.Add(obs.Clone(NewObj))
        Next

        For Each lim As Limitation In Me.Limitations
            NewObj.Limitations.Add(lim.Clone(NewObj))
        Next

        ' SupportPDFs and Comments are checked for Nothing before iterating. Each entry is cloned
        ' without an owner argument.
        If SupportPDFs IsNot Nothing AndAlso SupportPDFs.Count > 0 Then
            For Each supPdf As SupportPDF In SupportPDFs
                NewObj.SupportPDFs.Add(supPdf.Clone())
            Next
        End If

        If Comments IsNot Nothing AndAlso Comments.Count > 0 Then
            For Each comment As CommentsPage In Comments
                NewObj.Comments.Add(comment.Clone())
            Next
        End If

        ' Set last so that lock and status values copied by the reflection pass are overridden. A
        ' copy of a locked or finished report can still be edited.
        NewObj.IsLocked = False
        NewObj.Status = CertificateStatus.Draft

        Return NewObj
    End Function

    ''' <summary>
    ''' Builds a new installation certificate from this report. The reflection pass copies only
    ''' properties that exist on the target with the same name and the same type, and report-only
    ''' properties are dropped. Supplies, DB tests with their rows, observations and limitations are
    ''' then cloned with the new certificate as owner, and the result is an unlocked draft whose
    ''' category is mapped from this report's category.
    ''' </summary>
    Public Function ConvertToEIC() As CertificateBase
        Dim NewCerteIC As ElectricalInstallationCertificate = New ElectricalInstallationCertificate()

        For Each prop As Reflection.PropertyInfo In Me.GetType().GetProperties()
            If prop.CanRead AndAlso prop.CanWrite AndAlso prop.Name.Contains("SupplySettings") = False AndAlso prop.Name.Contains("InspectrionItems") = False Then
                ' The target's property list is fetched again and searched in full for every
                ' source property, so the cost grows with the product of the two property counts.
                Dim Allprops As Reflection.PropertyInfo() = NewCerteIC.GetType().GetProperties()
                For Each prpE As Reflection.PropertyInfo In Allprops
                    ' Requires an exact type match. A same-named property of a different type on
                    ' the certificate is left at its default instead of raising a conversion error
                    ' from SetValue.
                    If prpE.Name = prop.Name AndAlso prpE.PropertyType Is prop.PropertyType Then
                        NewCerteIC.GetType().GetProperty(prop.Name).SetValue(NewCerteIC, prop.GetValue(Me, Nothing), Nothing)
                    End If
                Next
            End If
        Next

        ' Cloned explicitly because the name filter above skipped SupplySettings. The certificate
        ' gets its own supply object.
        NewCerteIC.SupplySettings = Me.SupplySettings.Clone()

        ' Type and ID are set after the property loop so that the certificate type wins over any
        ' copied value and the new certificate is stored apart from this report.
        NewCerteIC.Type = CertificateBase.EnumCertificateType.ElectricalInstallation
        NewCerteIC.ID = Functions.getGUID(False)
        For Each supply As SupplySettings In ExtraSupplies
            NewCerteIC.ExtraSupplies.Add(supply.Clone())
        Next

        ' Same rebuild as in Clone: each test is cloned against the certificate, and its rows are
        ' cleared and re-cloned against the new test so they hang off the new test.
        For Each test As DBTest In Me.getDBTests()
            Dim NewTest As DBTest = test.Clone(test.db, NewCerteIC)
            NewTest.DBRows.Clear()
            For Each row As DBRow In test.DBRows
                Dim NewRow As DBRow = row.Clone(row.element, NewTest, True)
                NewTest.AddDBRow(NewRow)
            Next
            NewCerteIC.AddDBTest(NewTest)
        Next

        For Each obs As DBObservation In Me.Observations
            NewCerteIC.Observations.Add(obs.Clone(NewCerteIC))
        Next

        For Each lim As Limitation In Me.Limitations
            NewCerteIC.Limitations.Add(lim.Clone(NewCerteIC))
        Next

        ' Like Clone, the result starts unlocked and in Draft, whatever was copied from this
        ' report.
        NewCerteIC.IsLocked = False
        NewCerteIC.Status = CertificateStatus.Draft

        ' Each EICR category maps to the EIC category with the same amendment and the same
        ' domestic or commercial split; for example, EICR_Domestic_22 becomes EIC_Domestic_22. A
        ' category outside these eight leaves NewCerteIC.Category as it stood after the property
        ' loop.
        If Category = EnumCertificateCategory.EICR Then NewCerteIC.Category = EnumCertificateCategory.EIC
        If Category = EnumCertificateCategory.EICR_Domestic Then NewCerteIC.Category = EnumCertificateCategory.EIC_Domestic
        If Category = EnumCertificateCategory.EICR_22 Then NewCerteIC.Category = EnumCertificateCategory.EIC_22
        If Category = EnumCertificateCategory.EICR_Domestic_22 Then NewCerteIC.Category = EnumCertificateCategory.EIC_Domestic_22
        If Category = EnumCertificateCategory.EICR_24 Then NewCerteIC.Category = EnumCertificateCategory.EIC_24
        If Category = EnumCertificateCategory.EICR_26 Then NewCerteIC.Category = EnumCertificateCategory.EIC_26
        If Category = EnumCertificateCategory.EICR_Domestic_24 Then NewCerteIC.Category = EnumCertificateCategory.EIC_Domestic_24
        If Category = EnumCertificateCategory.EICR_Domestic_26 Then NewCerteIC.Category = EnumCertificateCategory.EIC_Domestic_26

        Return NewCerteIC
    End Function

    ''' <summary>
    ''' Public so that Clone can assign the copied list directly. InspectrionItems reads .Count on
    ''' it without a null check, so it must never be set to Nothing.
    ''' </summary>
    Public _InspectionItems As New List(Of InspectedItem)

    ''' <summary>
    ''' Returns the inspection checklist, building it from a template when the stored list is empty.
    ''' The branch on Category picks which shared initializer fills a list of base items, and
    ''' CloneFromBaseList turns those into InspectedItem objects owned by this report. Once built,
    ''' the list is cached, so a later change of Category does not rebuild it.
    ''' </summary>
    Public ReadOnly Property InspectrionItems() As List(Of InspectedItem)
        Get
            ' The test is on Count, not on Nothing. If every item is removed, the next read
            ' rebuilds the full default checklist for the current category.
            If _InspectionItems.Count = 0 Then
                If Category = EnumCertificateCategory.EICR_Domestic_26 Then
                    Dim baseItems As New List(Of UKFormsShares.InsepctionItemBase)()
                    UKFormsShares.UKFormsShares.InitInspectionItemsEICR_Domestic_26(baseItems, True, Me)
                    _InspectionItems = InspectedItem.CloneFromBaseList(baseItems, Me)
                ElseIf Category = EnumCertificateCategory.EICR_26 Then
                    Dim baseItems As New List(Of UKFormsShares.InsepctionItemBase)()
                    UKFormsShares.UKFormsShares.InitInspectionItemsEICR_26(baseItems, True, Me)
                    _InspectionItems = InspectedItem.CloneFromBaseList(baseItems, Me)
                ElseIf Category = EnumCertificateCategory.EICR_Domestic_24 Then
                    Dim baseItems As New List(Of UKFormsShares.InsepctionItemBase)()
                    UKFormsShares.UKFormsShares.InitInspectionItemsEICR_Domestic_22(baseItems, True, Me)
                    _InspectionItems = InspectedItem.CloneFromBaseList(baseItems, Me)
                ElseIf Category = EnumCertificateCategory.EICR_24 Then
                    Dim baseItems As New List(Of UKFormsShares.InsepctionItemBase)()
                    UKFormsShares.UKFormsShares.InitInspectionItemsEICR_22(baseItems, True, Me)
                    _InspectionItems = InspectedItem.CloneFromBaseList(baseItems, Me)

                ElseIf Category = EnumCertificateCategory.EICR_Domestic_22 Then
                    Dim baseItems As New List(Of UKFormsShares.InsepctionItemBase)()
                    UKFormsShares.UKFormsShares.InitInspectionItemsEICR_Domestic_22(baseItems, True, Me)
                    _InspectionItems = InspectedItem.CloneFromBaseList(baseItems, Me)
                ElseIf Category = EnumCertificateCategory.EICR_22 Then
                    Dim baseItems As New List(Of UKFormsShares.InsepctionItemBase)()
                    UKFormsShares.UKFormsShares.InitInspectionItemsEICR_22(baseItems, True, Me)
                    _InspectionItems = InspectedItem.CloneFromBaseList(baseItems, Me)
                ElseIf Category = EnumCertificateCategory.EICR_Domestic Then
                    Dim baseItems As New List(Of UKFormsShares.InsepctionItemBase)()
                    UKFormsShares.UKFormsShares.InitInspectionItemsEICR_Domestic(baseItems, True, Me)
                    _InspectionItems = InspectedItem.CloneFromBaseList(baseItems, Me)
                Else
                    Dim baseItems As New List(Of UKFormsShares.InsepctionItemBase)()
                    UKFormsShares.UKFormsShares.InitInspectionItemsEICR(baseItems, True, Me)
                    _InspectionItems = InspectedItem.CloneFromBaseList(baseItems, Me)
                End If

            End If
            ' The live list is returned, not a copy, so callers that add or remove items change
            ' the report directly.
            Return _InspectionItems
        End Get
    End Property

End Class
