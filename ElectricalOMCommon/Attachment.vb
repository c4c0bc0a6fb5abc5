''' <summary>
''' Keeps one attachment: a description, notes, an include flag, an image held as a string, and a
''' reference object in _Ref. The Image property converts that string to and from an Image through
''' Functions on each get and set, while asq exposes the raw string. Reference and getRealRef
''' inspect the runtime type of _Ref to give a label or to unwrap an observation. Clone copies the
''' writable properties by reflection and then attaches the reference it is given.
''' </summary>
<Serializable>
Public Class Attachment
    Private _description As String
    Public Property Description() As String
        Get
            Return Me._description
        End Get
        Set(ByVal value As String)
            Me._description = value
        End Set
    End Property
    Private _attachment As String
    Public Property asq() As String
        Get
            Return Me._attachment
        End Get
        Set(ByVal value As String)
            Me._attachment = value
        End Set
    End Property
    Public Property Image() As Image
        Get
            ' The image is decoded again on every read. A missing string and an exception during
            ' conversion both return Nothing, so callers cannot tell unreadable data from no data.
            If _attachment IsNot Nothing Then
                Try
                    Return Functions.StringToImage(_attachment)
                Catch ex As Exception
                    Return Nothing
                End Try
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Image)
            _attachment = Functions.ImageToString(value, Nothing)
        End Set
    End Property
    Private _notes As String
    Public Property Notes() As String
        Get
            Return Me._notes
        End Get
        Set(ByVal value As String)
            Me._notes = value
        End Set
    End Property
    Private _Include As Boolean
    Public Property Include() As Boolean
        Get
            Return Me._Include
        End Get
        Set(ByVal value As Boolean)
            Me._Include = value
        End Set
    End Property
    ''' <summary>
    ''' This is a public field, not a property, so Clone's reflection loop never sees it and sets it
    ''' explicitly.
    ''' </summary>
    Public _Ref As Object
    Public ReadOnly Property Reference() As String
        Get
            ' TypeOf is False for Nothing, so an unset _Ref falls through to "None".
            If TypeOf Me._Ref Is CertificateBase Then
                Return "Certificate"
            ElseIf TypeOf Me._Ref Is DBObservation Then
                Return CType(Me._Ref, DBObservation).Reference
            ElseIf TypeOf Me._Ref Is DBTest Then
                Return CType(Me._Ref, DBTest).Description
            Else
                Return "None"
            End If
        End Get
    End Property
    Public Function getRealRef() As Object
        If TypeOf Me._Ref Is DBObservation Then
            ' Only one level is unwrapped: the observation's own _Ref is returned as it is.
            Return CType(Me._Ref, DBObservation)._Ref
        Else
            Return Me._Ref
        End If
    End Function
#Region "CLONE FUNCTION"
    Public Function Clone(ByVal _ref As Object) As Attachment

        Dim newAttch As New Attachment

        Dim prop_list As System.Reflection.PropertyInfo() = Me.GetType().GetProperties()
        For Each p As System.Reflection.PropertyInfo In prop_list
            ' Image is skipped because asq already carries the same string. Reference is
            ' read-only, so the CanWrite test excludes it.
            If p.CanRead AndAlso p.CanWrite AndAlso p.Name <> "Image" Then
                newAttch.[GetType]().GetProperty(p.Name).SetValue(newAttch, p.GetValue(Me, Nothing), Nothing)
            End If
        Next
        newAttch._Ref = _ref
        Return newAttch
    End Function
#End Region
End Class
