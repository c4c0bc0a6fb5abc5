''' <summary>
''' Holds the data for a fire detection and alarm system acceptance certificate: client and
''' installation details, twelve acceptance answers kept as strings, related documents and who
''' accepted on whose behalf. InstallationType picks which of three read-only properties returns
''' TickSymbol's result, with 0 for new, 1 for addition and 2 for alternation. Any other value
''' leaves all three empty.
''' </summary>
<Serializable> Public Class FireAlarm1
    Inherits CertificateBase
    Public Overrides Function Clone() As CertificateBase

    End Function
    Public Overrides ReadOnly Property CertificateType As String
        Get
            Return "Fire Detection And Alarm System Acceptance Certificate"
        End Get
    End Property
    ''' <summary>
    ''' Sets no defaults, so every property starts at its type's default value.
    ''' </summary>
    Public Overrides Sub Init()

    End Sub
    Public Property P1_Client As String
    Public Property P1_ClientAddress As String
    Public Property P1_ClientPostCode As String
    ''' <summary>
    ''' These two properties have no As clause, so they are typed Object and not String.
    ''' </summary>
    Public Property InstallationAddress
    Public Property InstallationPostCode
    Public Property Extent As String

    ''' <summary>
    ''' For example, with InstallationType = 1, InstallationAddition returns the tick and
    ''' InstallationNew and InstallationAlternation both return "".
    ''' </summary>
    Public Property InstallationType As Integer

    ReadOnly Property InstallationNew As String
        Get
            If InstallationType = 0 Then
                Return TickSymbol()
            Else

                Return ""
            End If
        End Get
    End Property
    ReadOnly Property InstallationAddition As String
        Get
            If InstallationType = 1 Then
                Return TickSymbol()
            Else

                Return ""
            End If
        End Get
    End Property
    ReadOnly Property InstallationAlternation As String
        Get
            If InstallationType = 2 Then
                Return TickSymbol()
            Else

                Return ""
            End If
        End Get
    End Property

    Public Property Acc_1_satisfactory As String
    Public Property Acc_2_capable As String
    Public Property Acc_3_operates As String
    Public Property Acc_4_zone_plan As String
    Public Property Acc_5_drawings As String
    Public Property Acc_6_instructions As String
    Public Property Acc_7_certificates_of_design As String
    Public Property Acc_8_log As String
    Public Property Acc_9_EIC As String
    Public Property Acc_10_instructed As String
    Public Property Acc_11_witnessed As String
    Public Property Acc_12_work As String

    Public Property RelatedDocs As String
    Public Property Accept_on_behalf As String

End Class
