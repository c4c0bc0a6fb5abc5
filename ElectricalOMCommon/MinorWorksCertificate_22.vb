''' <summary>
''' Extends the minor works certificate with extra device, RCD, AFDD, SPD and test fields, all held
''' as strings. CertificateType picks the printed label from Category. Init copies CertificateDate
''' into Date_Completed. Clone fills a new instance by copying every readable and writable property
''' through reflection, except any whose name contains SupplySettings. It then gives the copy a new
''' ID and appends a clone of each support PDF and comment page. Finally it resets the copy to an
''' unlocked draft, so a cloned certificate is a fresh editable record rather than a second
''' reference to the source.
''' </summary>
<Serializable>
Public Class MinorWorksCertificate_22
    Inherits MinorWorksCertificate
    ''' <summary>
    ''' Overwrites Date_Completed with the certificate date every time Init runs, and any earlier
    ''' completion date is lost.
    ''' </summary>
    Public Overrides Sub Init()
        Me.Date_Completed = Me.CertificateDate
    End Sub
    Public Overrides ReadOnly Property CertificateType() As String
        Get
            ' For example, Category MinorWorks_24 gives the 2024 label. Any category other than
            ' the two checked falls through to the 2022 label.
            If Me.Category = EnumCertificateCategory.MinorWorks_26 Then
                Return "BS:7671:2026 - Minor Electrical Installation Works"
            ElseIf Me.Category = EnumCertificateCategory.MinorWorks_24 Then
                Return "BS:7671:2024 - Minor Electrical Installation Works"
            Else
                Return "BS:7671:2022 - Minor Electrical Installation Works"
            End If
        End Get
    End Property
    Public Sub New()
    End Sub

    Private _PermittedExceptions As String
    Public Property PermittedExceptions() As String
        Get
            Return Me._PermittedExceptions
        End Get
        Set(ByVal value As String)
            Me._PermittedExceptions = value
        End Set
    End Property
    Private _RCDRating As String
    Public Property RCDRating() As String
        Get
            Return Me._RCDRating
        End Get
        Set(ByVal value As String)
            Me._RCDRating = value
        End Set
    End Property
    Private _AFDDBEEN As String
    Public Property AFDDBEEN() As String
        Get
            Return Me._AFDDBEEN
        End Get
        Set(ByVal value As String)
            Me._AFDDBEEN = value
        End Set
    End Property
    Private _AFDDRating As String
    Public Property AFDDRating() As String
        Get
            Return Me._AFDDRating
        End Get
        Set(ByVal value As String)
            Me._AFDDRating = value
        End Set
    End Property
    Private _SPDBESEN As String
    Public Property SPDBESEN() As String
        Get
            Return Me._SPDBESEN
        End Get
        Set(ByVal value As String)
            Me._SPDBESEN = value
        End Set
    End Property
    Private _SPDType As String
    Public Property SPDType() As String
        Get
            Return Me._SPDType
        End Get
        Set(ByVal value As String)
            Me._SPDType = value
        End Set
    End Property
    Private _SPDFunction As String
    Public Property SPDFunction() As String
        Get
            Return Me._SPDFunction
        End Get
        Set(ByVal value As String)
            Me._SPDFunction = value
        End Set
    End Property

    Private _TestVoltage As String
    Public Property TestVoltage() As String
        Get
            Return Me._TestVoltage
        End Get
        Set(ByVal value As String)
            Me._TestVoltage = value
        End Set
    End Property

    Private _ReferenceMethod As String
    Public Property ReferenceMethod() As String
        Get
            Return Me._ReferenceMethod
        End Get
        Set(ByVal value As String)
            Me._ReferenceMethod = value
        End Set
    End Property

    Private _DeviceKA As String
    Public Property DeviceKA() As String
        Get
            Return Me._DeviceKA
        End Get
        Set(ByVal value As String)
            Me._DeviceKA = value
        End Set
    End Property

    Private _RCDDelay As String
    Public Property RCDDelay() As String
        Get
            Return Me._RCDDelay
        End Get
        Set(ByVal value As String)
            Me._RCDDelay = value
        End Set
    End Property
#Region "CLONE FUNCTION"
    Public Overloads Overrides Function Clone() As CertificateBase

        Dim newCert As New MinorWorksCertificate_22

        ' GetProperties on the runtime type includes inherited public properties, so base-class
        ' values are copied too. Read-only properties fail the CanWrite test and keep whatever the
        ' new instance gives them.
        Dim prop_list As System.Reflection.PropertyInfo() = Me.GetType().GetProperties()
        For Each p As System.Reflection.PropertyInfo In prop_list
            If p.CanRead AndAlso p.CanWrite Then
                ' This is a substring match, so any writable property whose name contains
                ' SupplySettings is left at the new instance's default.
                If p.Name.Contains("SupplySettings") Then
                    Continue For
                End If
                ' Values are assigned exactly as the getter returns them. Reference-type values
                ' are not themselves copied.
                newCert.[GetType]().GetProperty(p.Name).SetValue(newCert, p.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ' A fresh ID keeps the copy from sharing the source's identity.
        newCert.ID = Functions.getGUID(False)
        ' When the collection is Nothing or empty, the loop is skipped. Otherwise each support
        ' PDF, and below each comment page, is appended as its own Clone rather than as the same
        ' object.
        If SupportPDFs IsNot Nothing AndAlso SupportPDFs.Count > 0 Then
            For Each sPDF As SupportPDF In SupportPDFs
                newCert.SupportPDFs.Add(sPDF.Clone())
            Next
        End If
        If Comments IsNot Nothing AndAlso Comments.Count > 0 Then
            For Each comment As CommentsPage In Comments
                newCert.Comments.Add(comment.Clone())
            Next
        End If
        ' The copy always starts unlocked and in Draft, whatever the source's lock or status.
        newCert.IsLocked = False
        newCert.Status = CertificateStatus.Draft

        Return newCert
    End Function

#End Region

End Class
