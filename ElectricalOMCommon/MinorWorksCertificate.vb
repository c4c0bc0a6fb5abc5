' Holds the fields of a minor electrical works certificate as serializable properties, grouped by
' part. Read-only "Report" properties turn stored values into display text: dates before year 1800
' show as empty, and booleans and the earthing arrangement show as a tick symbol or "N/A". The
' signature getters load image files into bytes and yield Nothing on any failure. Clone and
' ConvertTo2026 both copy every readable and writable property by reflection, then give the result
' a new ID, cloned supporting PDFs and comments, an unlocked state and draft status.
Imports System.Reflection

<Serializable()> Public Class MinorWorksCertificate
    Inherits CertificateBase
    Sub New()
    End Sub
    ''' <summary>
    ''' Copies the base CertificateDate into Date_Completed, so the completion date starts out equal
    ''' to the certificate date.
    ''' </summary>
    Public Overrides Sub Init()
        Date_Completed = CertificateDate
    End Sub
    Public Overrides ReadOnly Property CertificateType As String
        Get
            Return "Minor Electrical Installation Works"
        End Get
    End Property
    'Part 1
    Public Property ReferencedDesignElement As element

    Public Property ClientAddress As String
    Public Property InstallationAddress As String
    Public Property ClientPostCode As String
    Public Property InstallationPostCode As String
    Public Property DescriptionOfTheMinorWork As String
    Public Property DetailsOfDepartures As String

    Public Property CommentsOnExisting As String

    ''' <summary>
    ''' An unset Date holds 01/01/0001, whose year 1 is below 1800, so a blank date prints as an
    ''' empty string rather than that placeholder.
    ''' </summary>
    Public ReadOnly Property Date_CompletedReport As String
        Get
            If Date_Completed.Year >= 1800 Then
                Return Date_Completed.ToShortDateString
            Else
                Return ""
            End If
        End Get
    End Property
    Public Property Date_Completed As Date

    Public Property RiskAssesment As Boolean
    ''' <summary>
    ''' Only two outcomes: True gives the tick symbol and anything else gives "N/A", never an empty
    ''' string.
    ''' </summary>
    Public ReadOnly Property RiskAssesmentReport As String
        Get
            If RiskAssesment = True Then
                Return Functions.TickSymbol
            Else
                Return "N/A"
            End If
        End Get
    End Property

    'part 2
    Public Property P2_EarthingArrangement As CertificateBase.EarthingArrangement
    ''' <summary>
    ''' Each of the six result properties compares the single stored arrangement against one enum
    ''' member, giving a tick only for its own member and "N/A" otherwise; a stored value matching
    ''' none of them makes all six read "N/A".
    ''' </summary>
    Public ReadOnly Property P2_EarthingArrangementResult_TNS As String
        Get
            If P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNS Then
                Return Functions.TickSymbol
            Else
                Return "N/A"
            End If
        End Get
    End Property
    Public ReadOnly Property P2_EarthingArrangementResult_TNCS As String
        Get
            If P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS Then
                Return Functions.TickSymbol
            Else
                Return "N/A"
            End If
        End Get
    End Property
    Public ReadOnly Property P2_EarthingArrangementResult_TNC As String
        Get
            If P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNC Then
                Return Functions.TickSymbol
            Else
                Return "N/A"
            End If
        End Get
    End Property
    Public ReadOnly Property P2_EarthingArrangementResult_TT As String
        Get
            If P2_EarthingArrangement = CertificateBase.EarthingArrangement.TT Then
                Return Functions.TickSymbol
            Else
                Return "N/A"
            End If
        End Get
    End Property
    Public ReadOnly Property P2_EarthingArrangementResult_IT As String
        Get
            If P2_EarthingArrangement = CertificateBase.EarthingArrangement.IT Then
                Return Functions.TickSymbol
            Else
                Return "N/A"
            End If
        End Get
    End Property
    Public ReadOnly Property P2_EarthingArrangementResult_TNCS_PMB As String
        Get
            If P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS_PMB Then
                Return Functions.TickSymbol
            Else
                Return "N/A"
            End If
        End Get
    End Property
    Public Property Zdb As String
    Public Property EarthingConductor As String
    'PART 3
    Public Property Bonding_Water As String
    Public Property Bonding_Gas As String
    Public Property Bonding_Oil As String
    Public Property Bonding_StructuralSteel As String
    Public Property Bonding_Other As String
    'PART 4
    Public Property DBRefNo As String
    Public Property DBLocation As String
    Public Property CircuitRefNo As String
    Public Property CircuitDescription As String
    Public Property ProtectiveDeviceBSEN As String
    Public Property ProtectiveDeviceType As String
    Public Property ProtectiveDeviceRating As String
    Public Property RCD_BSEN As String
    Public Property RCD_Type As String
    Public Property RCD_Idn As String
    Public Property Wiring As String
    Public Property Reference As String
    Public Property Live As String
    Public Property cpc As String
    Public Property max_disconnection_time As String
    Public Property max_zs As String
    Public Property OtherComments As String
    'PART 5
    Public Property Test_Necessary As String
    Public Property Test_EarthContinuity As String
    Public Property Test_ProtectiveBonding As String
    Public Property Test_Polarity As String
    Public Property r1r2 As String
    Public Property r2 As String
    Public Property P3_RCD_Idn_time As String
    Public Property P3_RCD_5Idn_time As String
    Public Property P3_RCD_TestButton As String
    Public Property P3_MeasuredZs As String
    Public Property Insulation_LL As String
    Public Property Insulation_LE As String
    Public Property Instrument_Multifactional As String
    Public Property Instrument_Continuily As String
    Public Property Instrument_InsulationResistance As String
    Public Property Instrument_Zs As String
    Public Property Instrument_RCD As String
    'PART 6
    Public Property Inspection_Name As String
    Public Property Inspection_Address As String
    Public Property Inspection_PostCode As String
    Public Property Inspection_Position As String
    Public Property Inspection_OnBehalfOf As String
    Public Property Inspection_Reg As String
    ''' <summary>
    ''' Same rule as Date_CompletedReport: a year below 1800 is treated as not entered and prints as
    ''' an empty string.
    ''' </summary>
    Public ReadOnly Property Inspection_DateReport As String
        Get
            If Inspection_Date.Year >= 1800 Then
                Return Inspection_Date.ToShortDateString
            Else
                Return ""
            End If
        End Get
    End Property
    Public Property Inspection_Date As Date
    Public Property Inspection_SignatureFile As String
    Public Property Inspection_SignatureUse As Boolean

    ''' <summary>
    ''' Certificates created through the API return the SignatureApi bytes directly. Otherwise the
    ''' stored file name is resolved through getRelativeFilePath and read only when
    ''' Inspection_SignatureUse is set and the file exists.
    ''' </summary>
    Public ReadOnly Property Signature As Byte()
        Get
            If ApiCreated = True Then
                Return SignatureApi
            Else
                ' A missing path, an unreadable image or a failed conversion all fall through to
                ' Return Nothing, so callers must treat Nothing as "no signature".
                Try
                    Dim filePath As String = getRelativeFilePath(Inspection_SignatureFile)
                    If Inspection_SignatureUse = True AndAlso IO.File.Exists(filePath) Then
                        ' The Using block disposes the bitmap even on the early Return, releasing
                        ' the lock it holds on the image file.
                        Using bmp As New System.Drawing.Bitmap(filePath)
                            Return Functions.ImageToByte(bmp, Nothing)
                        End Using
                    End If
                Catch ex As Exception

                End Try
                Return Nothing
            End If

        End Get
    End Property

    'PART 7
    Public Property RingLL As String
    Public Property RingNN As String
    Public Property RingCPC As String
    Public Property AFDD_Test As String
    Public Property DeviceMaxZs As String
    Public Property MaxZsPerc As String

    ''' <summary>
    ''' Declared with no type, so it returns Object. It joins the percentage and the value, for
    ''' example "80%" and "1.37" give "80%: 1.37"; with both unset, the &amp; operator treats
    ''' Nothing as empty and the result is ": ".
    ''' </summary>
    Public ReadOnly Property DeviceMaxZsReport
        Get
            Return MaxZsPerc & ": " & DeviceMaxZs
        End Get
    End Property
    'Part 8
    Public Property Use_Review As Boolean
    Public Property Review_Name As String
    Public Property Review_Position As String
    Public ReadOnly Property Review_DateReport As String
        Get
            ' A year below 1800 means the review date was never set, so nothing is printed.
            If Review_Date.Year >= 1800 Then
                Return Review_Date.ToShortDateString
            Else
                Return ""
            End If
        End Get
    End Property
    Public Property Review_Date As Date
    Public Property Review_SignatureFile As String
    Public Property Review_SignatureUse As Boolean

    ''' <summary>
    ''' Unlike Signature, this getter has no ApiCreated branch and passes Review_SignatureFile
    ''' straight to File.Exists and Bitmap without getRelativeFilePath, so the stored path must
    ''' already be usable as given.
    ''' </summary>
    Public ReadOnly Property Review_Signature As Byte()
        Get
            Try
                If Review_SignatureUse = True AndAlso IO.File.Exists(Review_SignatureFile) Then
                    Using bmp As New System.Drawing.Bitmap(Review_SignatureFile)
                        Return Functions.ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Builds a fresh certificate of the same type by copying property values one by one, so any
    ''' readable and writable property added later is copied without changes here.
    ''' </summary>
    Public Overrides Function Clone() As CertificateBase
        Dim newcert As New MinorWorksCertificate
        Dim allProperties As PropertyInfo() = Me.GetType().GetProperties()
        For Each prop As PropertyInfo In allProperties
            ' Report properties are skipped because they have no setter, and any property whose
            ' name contains "SupplySettings" is left at the new object's default.
            If prop.CanRead = True AndAlso prop.CanWrite = True AndAlso prop.Name.Contains("SupplySettings") = False Then
                ' Looks the property up by name on the target's type; here the target is the same
                ' class, so every name found on Me resolves.
                newcert.GetType.GetProperty(prop.Name).SetValue(newcert, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ' Set after the loop so that it replaces any ID copied from the source and the copy never
        ' shares the original's identity.
        newcert.ID = Functions.getGUID(False)

        ' The Nothing and Count checks skip an absent or empty list. Each item is cloned through
        ' its own Clone before being added, so edits to the copy's PDFs do not reach the source's.
        If Me.SupportPDFs IsNot Nothing AndAlso Me.SupportPDFs.Count > 0 Then

            For Each item In Me.SupportPDFs
                newcert.SupportPDFs.Add(item.Clone)
            Next
        End If
        If Me.Comments IsNot Nothing AndAlso Me.Comments.Count > 0 Then

            For Each item In Me.Comments
                newcert.Comments.Add(item.Clone)
            Next
        End If

        ' Whatever the source's lock and status, the copy always starts unlocked and in draft.
        newcert.IsLocked = False
        newcert.Status = CertificateStatus.Draft
        Return newcert
    End Function

    ''' <summary>
    ''' Uses the same reflection copy as Clone, but into MinorWorksCertificate_22. Every readable
    ''' and writable property name on this class must also exist on that type, because GetProperty
    ''' returns Nothing for a missing name and the SetValue call would then fail.
    ''' </summary>
    Public Function ConvertTo2026() As CertificateBase
        Dim newcert As New MinorWorksCertificate_22
        Dim allProperties As PropertyInfo() = Me.GetType().GetProperties()
        For Each prop As PropertyInfo In allProperties
            If prop.CanRead = True AndAlso prop.CanWrite = True AndAlso prop.Name.Contains("SupplySettings") = False Then
                newcert.GetType.GetProperty(prop.Name).SetValue(newcert, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next
        newcert.ID = Functions.getGUID(False)
        ' Assigned after the loop, so the converted certificate gets the MinorWorks_26 category
        ' even if a category value was copied from the source.
        newcert.Category = EnumCertificateCategory.MinorWorks_26
        If Me.SupportPDFs IsNot Nothing AndAlso Me.SupportPDFs.Count > 0 Then

            For Each item In Me.SupportPDFs
                newcert.SupportPDFs.Add(item.Clone)
            Next
        End If
        If Me.Comments IsNot Nothing AndAlso Me.Comments.Count > 0 Then

            For Each item In Me.Comments
                newcert.Comments.Add(item.Clone)
            Next
        End If

        ' As in Clone, the converted certificate is returned unlocked and in draft, so it can be
        ' edited before it is issued again.
        newcert.IsLocked = False
        newcert.Status = CertificateStatus.Draft
        Return newcert
    End Function
End Class
