''' <summary>
''' Holds a portable fire extinguisher service report. It stores a list of Extinguisher rows,
''' free-text notes, and the contractor's name, position, date and signature settings. The
''' constructor creates an empty list so rows can be added straight away. Clone copies the scalar
''' read-write properties by reflection and then rebuilds the row list from a clone of each
''' Extinguisher, so the copy and the original share no rows. It then clones supporting PDFs and
''' comments and resets the copy to an unlocked draft with a new ID. Two read-only properties turn
''' the stored date and signature file into values ready for the report.
''' </summary>
<Serializable>
Public Class FireAlarm9_Extinguishers
    Inherits CertificateGeneral

    Public Sub New()
        ' This gives a non-Nothing list after construction, which Clone's loop over
        ' ExtinguishersList relies on.
        ExtinguishersList = New List(Of Extinguisher)
    End Sub

    Public Overrides Function Clone() As CertificateBase
        Dim ret As New FireAlarm9_Extinguishers
        For Each prop In Me.GetType.GetProperties
            ' ExtinguishersList is left out here because a reflection copy would hand the clone
            ' the same List instance; the list is rebuilt below instead.
            If prop.CanRead AndAlso prop.CanWrite AndAlso
               Not prop.Name.Contains("SupplySettings") AndAlso
               Not prop.Name.Contains("InspectrionItems") AndAlso
               Not prop.Name.Contains("ExtinguishersList") Then
                ret.GetType.GetProperty(prop.Name).SetValue(ret,
                                              prop.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ret.ExtinguishersList = New List(Of Extinguisher)
        ' Each row is cloned on its own, so editing a row in one certificate leaves the other
        ' unchanged.
        For Each EL In ExtinguishersList
            ret.ExtinguishersList.Add(EL.Clone(ret))
        Next

        If SupportPDFs IsNot Nothing AndAlso SupportPDFs.Count > 0 Then
            For Each supp In SupportPDFs

                ret.SupportPDFs.Add(supp.Clone)

            Next

        End If

        If Comments IsNot Nothing AndAlso Comments.Count > 0 Then
            For Each comm In Comments
                ret.Comments.Add(comm.Clone)

            Next
        End If
        ' These are reset last, so the copy is always an unlocked draft with a fresh ID.
        ret.IsLocked = False
        ret.Status = CertificateStatus.Draft
        ret.ID = getGUID(False)
        Return ret

    End Function

    Public Overrides ReadOnly Property CertificateType As String
        Get
            ' Unlike the fire alarm certificates, this title is fixed and does not depend on
            ' FireAlarmStandard.
            Return "Portable Fire Extinguishers Service Report"
        End Get
    End Property

    Public Overrides Sub Init()

    End Sub

    ''' <summary>
    ''' This is one row of the report; every member is a String property, so its Clone copies all of
    ''' them through reflection.
    ''' </summary>
    <Serializable>
    Public Class Extinguisher

        Private _Reference As String

        Public Property Reference As String
            Get
                Return _Reference
            End Get
            Set(value As String)
                _Reference = value
            End Set
        End Property

        Private _Location As String
        Public Property Location As String
            Get
                Return _Location
            End Get
            Set(value As String)
                _Location = value
            End Set
        End Property

        Private _Make As String
        Public Property Make As String
            Get
                Return _Make
            End Get
            Set(value As String)
                _Make = value
            End Set
        End Property


        Private _TypeOfExtinguisher As String
        Public Property TypeOfExtinguisher As String
            Get
                Return _TypeOfExtinguisher
            End Get
            Set(value As String)
                _TypeOfExtinguisher = value
            End Set
        End Property

        Private _FireClass As String
        Public Property FireClass As String
            Get
                Return _FireClass
            End Get
            Set(value As String)
                _FireClass = value
            End Set
        End Property

        Private _Capacity As String
        Public Property Capacity As String
            Get
                Return _Capacity
            End Get
            Set(value As String)
                _Capacity = value
            End Set
        End Property

        Private _WorkingCodes As String
        Public Property WorkingCodes As String
            Get
                Return _WorkingCodes
            End Get
            Set(value As String)
                _WorkingCodes = value
            End Set
        End Property

        Private _DueDate As String
        Public Property DueDate As String
            Get
                Return _DueDate
            End Get
            Set(value As String)
                _DueDate = value
            End Set
        End Property

        Public Function Clone(_ref As Object) As Extinguisher
            Dim ret As New Extinguisher
            ' All eight properties are read-write Strings, so the loop copies every one of them
            ' and the new row holds no mutable state shared with the source.
            For Each prop In Me.GetType.GetProperties
                If prop.CanRead AndAlso prop.CanWrite Then
                    ret.GetType.GetProperty(prop.Name).SetValue(ret,
                                              prop.GetValue(Me, Nothing), Nothing)
                End If
            Next
            Return ret
        End Function

    End Class

    Private _ExtinguishersList As List(Of Extinguisher)
    Public Property ExtinguishersList As List(Of Extinguisher)
        Get
            Return _ExtinguishersList
        End Get
        Set(value As List(Of Extinguisher))
            _ExtinguishersList = value
        End Set
    End Property

    Private _AdditionalComments As String
    Public Property AdditionalComments As String
        Get
            Return _AdditionalComments
        End Get
        Set(value As String)
            _AdditionalComments = value
        End Set
    End Property


    Private _NonCompliances As String
    Public Property NonCompliances As String
        Get
            Return _NonCompliances
        End Get
        Set(value As String)
            _NonCompliances = value
        End Set
    End Property

    Private _Contractor_Name As String
    Public Property Contractor_Name As String
        Get
            Return _Contractor_Name
        End Get
        Set(value As String)
            _Contractor_Name = value
        End Set
    End Property

    Private _Contractor_Position As String
    Public Property Contractor_Position As String
        Get
            Return _Contractor_Position
        End Get
        Set(value As String)
            _Contractor_Position = value
        End Set
    End Property

    ''' <summary>
    ''' This is stored as a Date, so an unset value is Date's default, which has year 1.
    ''' </summary>
    Private _Contractor_Date As Date
    Public Property Contractor_Date As Date
        Get
            Return _Contractor_Date
        End Get
        Set(value As Date)
            _Contractor_Date = value
        End Set
    End Property
    Public ReadOnly Property Contractor_DateReport As String
        Get
            ' Years before 1800 are treated as unset and print as empty, so the default date (year
            ' 1) gives an empty string. A real date is formatted with the current culture's short
            ' date pattern.
            Return If(Contractor_Date.Year >= 1800, Contractor_Date.ToShortDateString, "")
        End Get
    End Property
    Private _Contractor_SignatureFile As String
    Public Property Contractor_SignatureFile As String
        Get
            Return _Contractor_SignatureFile
        End Get
        Set(value As String)
            _Contractor_SignatureFile = value
        End Set
    End Property
    Private _Contractor_SignatureUse As Boolean
    Public Property Contractor_SignatureUse As Boolean
        Get
            Return _Contractor_SignatureUse
        End Get
        Set(value As Boolean)
            _Contractor_SignatureUse = value
        End Set
    End Property
    ''' <summary>
    ''' This is read-only, so Clone skips it; the copy recomputes it from the copied file path and
    ''' flag.
    ''' </summary>
    Public ReadOnly Property Contractor_Signature As Byte()
        Get
            Try
                ' The image is loaded only when the flag is set and the file exists. Otherwise, or
                ' if loading or conversion throws, the property returns Nothing.
                If Contractor_SignatureUse AndAlso IO.File.Exists(Contractor_SignatureFile) Then
                    ' Using disposes the Bitmap after ImageToByte has produced the bytes, which
                    ' releases the file the Bitmap opened.
                    Using bmp As New Bitmap(Contractor_SignatureFile)
                        Return ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property

End Class
