''' <summary>
''' Holds the fields of two serializable fire alarm certificates derived from CertificateGeneral: a
''' system design form and a device list form. Most design fields are Boolean ticks, each paired
''' with a read-only _tick property that turns the flag into display text. Each Clone creates a new
''' instance and copies every readable and writable public property by reflection, except those
''' whose names contain an excluded substring. It then clones the supporting PDFs and comment pages,
''' and for the device list each device too. Finally it resets the copy to an unlocked draft with a
''' fresh ID.
''' </summary>
<Serializable()> _
Public Class FireAlarm3_Design
    Inherits CertificateGeneral
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Read-only properties such as the _tick ones and CertificateType fail the CanWrite test, so
    ''' they are recomputed on the copy instead of being copied.
    ''' </summary>
    Public Overrides Function Clone() As CertificateBase
        Dim cert As FireAlarm3_Design = New FireAlarm3_Design

        ' GetProperties on the runtime type returns the public instance properties declared here
        ' and inherited from the base classes, so one loop covers the whole certificate.
        Dim props() As Reflection.PropertyInfo = Me.GetType.GetProperties()

        For Each prop As Reflection.PropertyInfo In props
            ' Names are matched by substring, so any property whose name merely contains one of
            ' these words is also skipped. The reflected value is assigned as is, so a
            ' reference-typed property such as Specs ends up shared between the original and the
            ' copy.
            If prop.CanRead AndAlso prop.CanWrite AndAlso Not prop.Name.Contains("SupplySettings") AndAlso Not prop.Name.Contains("InspectrionItems") Then
                cert.GetType.GetProperty(prop.Name).SetValue(cert, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next


        ' The Nothing and Count guards let a certificate with no supporting PDFs clone without
        ' touching the new instance's collection.
        If SupportPDFs IsNot Nothing AndAlso SupportPDFs.Count > 0 Then
            For Each co As SupportPDF In SupportPDFs
                cert.SupportPDFs.Add(co.Clone)
            Next
        End If


        If Comments IsNot Nothing AndAlso Comments.Count > 0 Then
            For Each co As CommentsPage In Comments
                cert.Comments.Add(co.Clone)
            Next
        End If

        ' These resets run after the reflection loop, so they override any lock, status or ID the
        ' loop carried over from the source certificate. The clone therefore starts as an editable
        ' draft with its own identity.
        cert.IsLocked = False
        cert.Status = CertificateBase.CertificateStatus.Draft
        cert.ID = Functions.getGUID
        Return cert

    End Function
    Public Overrides ReadOnly Property CertificateType As String
        Get
            ' The title gains a suffix only for the 2025 edition. For example, with
            ' FireAlarmStandard set to BS5839_1_2025 it reads "... Design Certificate
            ' (BS5839-1:2025)". For any other value the plain title is returned.
            Return "Fire Detection And Alarm System Design Certificate" & If(FireAlarmStandard = EnumFireAlarmStandard.BS5839_1_2025, " (BS5839-1:2025)", "")
        End Get
    End Property
    Public Overrides Sub Init()
    End Sub
    Public Property Objectives As String
    Public Property TypePremises As String
    Public Property Age As String
    Public Property SystemCategory_L1 As Boolean
    ''' <summary>
    ''' Reports and forms bind to this string rather than the Boolean. True yields
    ''' Functions.TickSymbol and False yields an empty string, and every _tick property below
    ''' follows the same rule.
    ''' </summary>
    Public ReadOnly Property SystemCategory_L1_tick As String
        Get
            Return If(SystemCategory_L1 = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemCategory_L2 As Boolean
    Public ReadOnly Property SystemCategory_L2_tick As String
        Get
            Return If(SystemCategory_L2 = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemCategory_L3 As Boolean
    Public ReadOnly Property SystemCategory_L3_tick As String
        Get
            Return If(SystemCategory_L3 = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemCategory_L4 As Boolean
    Public ReadOnly Property SystemCategory_L4_tick As String
        Get
            Return If(SystemCategory_L4 = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemCategory_L5 As Boolean
    Public ReadOnly Property SystemCategory_L5_tick As String
        Get
            Return If(SystemCategory_L5 = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemCategory_P1 As Boolean
    Public ReadOnly Property SystemCategory_P1_tick As String
        Get
            Return If(SystemCategory_P1 = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemCategory_P2 As Boolean
    Public ReadOnly Property SystemCategory_P2_tick As String
        Get
            Return If(SystemCategory_P2 = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemCategory_M As Boolean
    Public ReadOnly Property SystemCategory_M_tick As String
        Get
            Return If(SystemCategory_M = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemLimitation_IsManual As Boolean
    Public ReadOnly Property SystemLimitation_IsManual_tick As String
        Get
            Return If(SystemLimitation_IsManual = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemLimitation_IsAutomatic As Boolean
    Public ReadOnly Property SystemLimitation_IsAutomatic_tick As String
        Get
            Return If(SystemLimitation_IsAutomatic = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemLimitation_IsAnalogue As Boolean
    Public ReadOnly Property SystemLimitation_IsAnalogue_tick As String
        Get
            Return If(SystemLimitation_IsAnalogue = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemLimitation_IsMultiSensor As Boolean
    Public ReadOnly Property SystemLimitation_IsMultiSensor_tick As String
        Get
            Return If(SystemLimitation_IsMultiSensor = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemLimitation_IsTimeRelated As Boolean
    Public ReadOnly Property SystemLimitation_IsTimeRelated_tick As String
        Get
            Return If(SystemLimitation_IsTimeRelated = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemLimitation_IsTimeRelated_Details As String
    Public Property SystemLimitation_StaffAlarm As Boolean
    Public ReadOnly Property SystemLimitation_StaffAlarm_tick As String
        Get
            Return If(SystemLimitation_StaffAlarm = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemLimitation_StaffAlarm_General As Boolean
    Public ReadOnly Property SystemLimitation_StaffAlarm_General_tick As String
        Get
            Return If(SystemLimitation_StaffAlarm_General = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemLimitation_StaffAlarm_Transmit As Boolean
    Public ReadOnly Property SystemLimitation_StaffAlarm_Transmit_tick As String
        Get
            Return If(SystemLimitation_StaffAlarm_Transmit = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemLimitation_StaffAlarm_Transmit_Minutes As String
    Public Property SystemLimitation_AppropriateGuidance As Boolean
    Public ReadOnly Property SystemLimitation_AppropriateGuidance_tick As String
        Get
            Return If(SystemLimitation_AppropriateGuidance = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemLimitation_OtherMeasures As Boolean
    Public ReadOnly Property SystemLimitation_OtherMeasures_tick As String
        Get
            Return If(SystemLimitation_OtherMeasures = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SystemLimitation_OtherMeasures_Text As String
    Public Property SoakTest_HasSoakPeriod As Boolean
    Public ReadOnly Property SoakTest_HasSoakPeriod_tick As String
        Get
            Return If(SoakTest_HasSoakPeriod = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property SoakTest_SoakPeriod As String
    Public Property SoakTest_NoSoakTestNecessary As Boolean
    Public ReadOnly Property SoakTest_NoSoakTestNecessary_tick As String
        Get
            Return If(SoakTest_NoSoakTestNecessary = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property Verification_Yes As Boolean
    Public ReadOnly Property Verification_Yes_tick As String
        Get
            Return If(Verification_Yes = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property Verification_No As Boolean
    Public ReadOnly Property Verification_No_tick As String
        Get
            Return If(Verification_No = True, Functions.TickSymbol, "")
        End Get
    End Property
    Public Property Verification_Tbd As Boolean
    Public ReadOnly Property Verification_Tbd_tick As String
        Get
            Return If(Verification_Tbd = True, Functions.TickSymbol, "")
        End Get
    End Property
    ''' <summary>
    ''' Free-text companion to the individual category ticks above. Nothing in this class keeps it
    ''' in step with them.
    ''' </summary>
    Public Property SystemCategory_Combined As String
    Public Property ZS As String
    Public Property MR As String
    Public Property Other As String
    Public Property TestTo As String
    ''' <summary>
    ''' Typed as Object, so the shallow reflection copy in Clone leaves both certificates pointing
    ''' at the same instance.
    ''' </summary>
    Public Property Specs As Object
    Public Property DescriptionOfAreasProtected As String
End Class

''' <summary>
''' Second certificate in the set: contractor sign-off details plus a list of individual detectors
''' and devices, each recorded as a FireAlarmDevice.
''' </summary>
<Serializable()> _
Public Class FireAlarm4_DeviceList
    Inherits CertificateGeneral

    Public Sub New()
        ' The list is created here so Clone and callers can iterate or add to it on a new
        ' certificate without first checking for Nothing.
        DeviceList = New List(Of FireAlarmDevice)
    End Sub

    ''' <summary>
    ''' One row of the device list. All of its properties are plain strings, so a
    ''' property-by-property copy yields an independent row.
    ''' </summary>
    <Serializable()> _
    Public Class FireAlarmDevice


        Public Property Reference As String
        Public Property Zone As String
        Public Property TypeOfDevice As String
        Public Property Location As String
        Public Property Comments As String

        ''' <summary>
        ''' Copies each readable and writable property of this device onto a new instance by
        ''' reflection and returns that instance.
        ''' </summary>
        Public Function Clone(_ref As Object) As FireAlarmDevice
            Dim ddt As FireAlarmDevice = New FireAlarmDevice
            Dim props() As Reflection.PropertyInfo = Me.GetType.GetProperties()

            For Each prop As Reflection.PropertyInfo In props
                If prop.CanRead AndAlso prop.CanWrite Then
                    ddt.GetType.GetProperty(prop.Name).SetValue(ddt, prop.GetValue(Me, Nothing), Nothing)
                End If
            Next

            Return ddt

        End Function

    End Class


    Public ReadOnly Overrides Property CertificateType As String
        Get
            Return "Fire Detection And Alarm System Device List"
        End Get
    End Property

    Public Property Contractor_Name As String
    Public Property Contractor_Position As String

    Public Property Contractor_Date As Date
    Public ReadOnly Property Contractor_DateReport As String
        Get
            ' An unset Date holds year 1, so the year test turns a missing date into an empty
            ' string. A real date is printed in the current culture's short date format.
            Return If(Contractor_Date.Year >= 1800, Contractor_Date.ToShortDateString, "")
        End Get
    End Property

    Public Property Contractor_SignatureFile As String
    Public Property Contractor_SignatureUse As Boolean
    ''' <summary>
    ''' Loads the signature image only when it is marked for use and the file is present. Any error
    ''' while opening or converting the image is swallowed, and the property returns Nothing, the
    ''' same result as having no signature.
    ''' </summary>
    Public ReadOnly Property Contractor_Signature As Byte()
        Get
            Try
                If (Contractor_SignatureUse AndAlso IO.File.Exists(Contractor_SignatureFile)) Then
                    ' The Using block disposes the bitmap, which releases its hold on the file,
                    ' even though the Return runs inside the block.
                    Using bmp As New System.Drawing.Bitmap(Contractor_SignatureFile)
                        Return Functions.ImageToByte(bmp)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing

        End Get
    End Property


    Public Property AdditionalComments As String

    Public Property DeviceList As List(Of FireAlarmDevice)

    Public Overrides Function Clone() As CertificateBase
        Dim cert As FireAlarm4_DeviceList = New FireAlarm4_DeviceList
        Dim props() As Reflection.PropertyInfo = Me.GetType.GetProperties()

        For Each prop As Reflection.PropertyInfo In props
            ' DeviceList is excluded here because a plain property copy would make both
            ' certificates share one list. It is rebuilt device by device below.
            If prop.CanRead AndAlso prop.CanWrite AndAlso Not prop.Name.Contains("SupplySettings") AndAlso Not prop.Name.Contains("InspectrionItems") AndAlso Not prop.Name.Contains("DeviceList") Then
                cert.GetType.GetProperty(prop.Name).SetValue(cert, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ' The new list replaces the one built by the constructor, so the clone holds exactly the
        ' source's devices, in the same order.
        cert.DeviceList = New List(Of FireAlarmDevice)
        ' This loop relies on DeviceList not being Nothing, which the constructor ensures unless a
        ' caller later assigns Nothing to it.
        For Each co As FireAlarmDevice In DeviceList
            cert.DeviceList.Add(co.Clone(cert))
        Next

        If SupportPDFs IsNot Nothing AndAlso SupportPDFs.Count > 0 Then
            For Each co As SupportPDF In SupportPDFs
                cert.SupportPDFs.Add(co.Clone)
            Next
        End If


        If Comments IsNot Nothing AndAlso Comments.Count > 0 Then
            For Each co As CommentsPage In Comments
                cert.Comments.Add(co.Clone)
            Next
        End If

        ' Same reset as in the design certificate: the clone is unlocked, back in Draft status,
        ' and given a new GUID, so saving it does not overwrite the source record.
        cert.IsLocked = False
        cert.Status = CertificateBase.CertificateStatus.Draft
        cert.ID = Functions.getGUID
        Return cert

    End Function

    Public Overrides Sub Init()
    End Sub
End Class
