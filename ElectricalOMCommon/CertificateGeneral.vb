''' <summary>
''' Abstract certificate base that adds client, installation, acceptance, review and construction
''' fields to CertificateBase, along with read-only properties that turn stored values into report
''' text. InstallationType picks which of three tick properties shows a tick. Dates before year 1800
''' render as empty text. The acceptance signature is loaded from an image file on each read, and
''' only when its use flag is set.
''' </summary>
<Serializable> Public MustInherit Class CertificateGeneral : Inherits CertificateBase

    ''' <summary>
    ''' Overridden with an empty body, so this class adds no initialisation of its own.
    ''' </summary>
    Public Overrides Sub Init()
    End Sub
    '===========================================================================================
    'Eiendom som certifiseres
    '===========================================================================================
    Public Property P1_Client As String
    Public Property P1_ClientAddress As String
    Public Property P1_ClientPostCode As String

    Public Property InstallationAddress As Object
    Public Property InstallationPostCode As Object

    Public Property Extent As String

    Public Property InstallationType As Integer
    ''' <summary>
    ''' At most one of the three tick properties returns a tick, for InstallationType 0, 1 or 2
    ''' respectively; any other value leaves all three empty.
    ''' </summary>
    Public ReadOnly Property InstallationNew As String
        Get
            If InstallationType = 0 Then Return Functions.TickSymbol()
            Return ""
        End Get
    End Property
    Public ReadOnly Property InstallationAddition As String
        Get
            If InstallationType = 1 Then Return Functions.TickSymbol()
            Return ""
        End Get
    End Property
    Public ReadOnly Property InstallationAlternation As String
        Get
            If InstallationType = 2 Then Return Functions.TickSymbol()
            Return ""
        End Get
    End Property

    Public Property RelatedDocs As String
    Public Property Accept_on_behalf As String
    Public Property Accept_name As String
    Public Property Accept_possition As String
    Public Property Accept_Sign_File As String
    Public Property Accept1_Sign_use As Boolean

    ''' <summary>
    ''' Read from disk on every access: when Accept1_Sign_use is set and the file exists, the bitmap
    ''' is converted to bytes, and any failure while opening or converting it yields Nothing instead
    ''' of an exception.
    ''' </summary>
    Public ReadOnly Property Accept_Sign As Byte()
        Get
            Try
                If Accept1_Sign_use AndAlso IO.File.Exists(Accept_Sign_File) Then
                    Using bmp As New Bitmap(Accept_Sign_File)
                        Return Functions.ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception
                'No sign file
            End Try
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Accept_DateReport As String
        Get
            ' A year below 1800 counts as unset, which covers the default Date value in year 1, so
            ' an unassigned date prints as empty text.
            If Me.Accept_Date.Year >= 1800 Then
                Return Me.Accept_Date.ToShortDateString
            End If
            Return ""
        End Get
    End Property
    Public Property Accept_Date As Date

    Public ReadOnly Property Review_DateReport As String
        Get
            If Me.Review_Date.Year >= 1800 Then
                Return Me.Review_Date.ToShortDateString
            End If
            Return ""
        End Get
    End Property
    Public Property Review_Date As Date

    Public Property Construction As String
    Public Property Construction_address As String
    Public Property Construction_postcode As String
    Public Property Construction_reg As String
    Public Property Construction_tel As String
End Class
