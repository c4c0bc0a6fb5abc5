''' <summary>
''' base class of values in a scenario
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class Configuration
    Private _description As String
    Private _values As List(Of BaseConfValue)
    Private _type As String

    Public Sub New(desc As String, Type As String, values As List(Of BaseConfValue))
        _description = desc
        ' The caller's list is kept by reference, not copied, so changes the caller makes to it
        ' later appear through ConfValues, and changes made through ConfValues reach the caller's
        ' list.
        _values = values
        _type = Type
    End Sub

    ''' <summary>
    ''' Set only in the constructor, so unlike Description it cannot change afterwards.
    ''' </summary>
    Public ReadOnly Property Type As String
        Get
            Return _type
        End Get
    End Property

    Public Property Description As String
        Get
            Return _description
        End Get
        Set(value As String)
            _description = value
        End Set
    End Property

    Public ReadOnly Property ConfValues As List(Of BaseConfValue)
        Get
            Return _values
        End Get
    End Property
End Class
