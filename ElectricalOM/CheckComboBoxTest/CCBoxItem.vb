' Holds a plain data item with an integer value, a name and an initial, each exposed through a
' read-write property, and formats all three into one readable string.
Namespace CheckComboBoxTest
Public Class CCBoxItem

    Private val As Integer
    Private _initial As String
    Private m_name As String

    Public Property Value() As Integer
        Get
            Return val
        End Get
        Set(ByVal Value As Integer)
            val = Value
        End Set
    End Property

    Public Property Initial() As String
        Get
            Return _initial
        End Get
        Set(ByVal Value As String)
            _initial = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_name
        End Get
        Set(ByVal Value As String)
            m_name = Value
        End Set
    End Property

    Public Sub New()

    End Sub
    Public Sub New(ByVal name As String, ByVal val As Integer, ByVal ini As String)
        m_name = name
        Me.val = val
        _initial = ini
    End Sub

    Public Overrides Function ToString() As String
        ' The name and value are read from the fields and the initial through its property, so
        ' name "A", value 3 and initial "x" give name: 'A', value: 3, initial x.
        Return String.Format("name: '{0}', value: {1}, initial {2}", m_name, val, Me.Initial)
    End Function



End Class
End Namespace
