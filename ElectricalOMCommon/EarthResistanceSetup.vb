''' <summary>
''' Holds earth-resistance settings: notes, an optional total resistance, a manual-entry flag, the
''' chosen Ra calculation method and a list of EarthResistance entries. Scalar values are nullable,
''' so an unset value stays distinct from zero or False. The setter, RemoveEarthResistance and
''' ClearEarthResistances reset the list field to Nothing when the list would be empty, while the
''' getter and AddEarthResistance allocate it on demand. Clone copies properties by reflection, then
''' rebuilds the list from item clones.
''' </summary>
<Serializable()>
Public Class EarthResistanceSetup

#Region "Nested Classes"

    Public Enum RaCalculationTypeMethod
        Manually
        Simple
        Advanced
    End Enum

#End Region

#Region "Private Variables"

    Private _Notes As String = Nothing
    Private _TotalResistance As Double? = Nothing
    Private _EnteredManually As Boolean? = Nothing
    Private _RaCalculationType As RaCalculationTypeMethod? = Nothing
    Private _EarthResistanceList As List(Of EarthResistance)

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Resets each nullable property to Nothing, as the field initialisers already do; the list
    ''' stays unallocated.
    ''' </summary>
    Public Sub New()
        Notes = Nothing
        TotalResistance = Nothing
        EnteredManually = Nothing
        RaCalculationType = Nothing
    End Sub

#End Region

#Region "Public Properties"

    Public Property Notes As String
        Get
            Return _Notes
        End Get
        Set(value As String)
            _Notes = value
        End Set
    End Property

    Public Property TotalResistance As Double?
        Get
            Return _TotalResistance
        End Get
        Set(value As Double?)
            _TotalResistance = value
        End Set
    End Property

    Public Property EnteredManually As Boolean?
        Get
            Return _EnteredManually
        End Get
        Set(value As Boolean?)
            _EnteredManually = value
        End Set
    End Property

    Public Property RaCalculationType As RaCalculationTypeMethod?
        Get
            Return _RaCalculationType
        End Get
        Set(value As RaCalculationTypeMethod?)
            _RaCalculationType = value
        End Set
    End Property

    Public Property EarthResistanceList As List(Of EarthResistance)
        Get
            ' Reading never yields Nothing: the first read allocates and stores an empty list so
            ' callers can add to it directly, whereas HasEarthResistances checks the field without
            ' allocating.
            If _EarthResistanceList Is Nothing Then _EarthResistanceList = New List(Of EarthResistance)
            Return _EarthResistanceList
        End Get
        Set(ByVal value As List(Of EarthResistance))
            ' An empty or missing list is stored as Nothing, so assigning a new empty list only
            ' clears the field until the getter next runs.
            If value Is Nothing OrElse value.Count = 0 Then
                _EarthResistanceList = Nothing
            Else
                _EarthResistanceList = value
            End If
        End Set
    End Property

    Public ReadOnly Property HasEarthResistances As Boolean
        Get
            Return (_EarthResistanceList IsNot Nothing AndAlso _EarthResistanceList.Count > 0)
        End Get
    End Property

#End Region

#Region "Public Methods"

    Public Sub AddEarthResistance(item As EarthResistance)
        If item Is Nothing Then Exit Sub
        If _EarthResistanceList Is Nothing Then _EarthResistanceList = New List(Of EarthResistance)
        _EarthResistanceList.Add(item)
    End Sub

    Public Function RemoveEarthResistance(item As EarthResistance) As Boolean
        If _EarthResistanceList Is Nothing Then Return False
        Dim b As Boolean = _EarthResistanceList.Remove(item)
        ' Dropping an emptied list restores the Nothing-when-empty state.
        If _EarthResistanceList.Count = 0 Then _EarthResistanceList = Nothing
        Return b
    End Function

    Public Sub ClearEarthResistances()
        If _EarthResistanceList Is Nothing Then Exit Sub
        _EarthResistanceList = Nothing
    End Sub

#End Region

#Region "Functions"

    Public Function Clone() As EarthResistanceSetup

        Dim nnn As New EarthResistanceSetup
        Dim ppp() As Reflection.PropertyInfo
        Dim qqq() As Reflection.PropertyInfo

        ppp = Me.GetType.GetProperties
        For Each p In ppp
            ' Only public properties that are both readable and writable are copied, so
            ' HasEarthResistances is skipped, while EarthResistanceList hands the copy this
            ' object's own list reference when it is non-empty.
            If p.CanWrite AndAlso p.CanRead Then
                qqq = nnn.GetType.GetProperties
                For Each q In qqq
                    If p.Name = q.Name Then
                        q.SetValue(nnn, p.GetValue(Me))
                    End If
                Next
            End If
        Next

        ' The getter never returns Nothing, so this block always runs; assigning an empty list
        ' clears the reflected reference, and each Add then reaches the getter, which allocates a
        ' fresh list for each item's Clone result.
        If Me.EarthResistanceList IsNot Nothing Then
            nnn.EarthResistanceList = New List(Of EarthResistance)
            For Each item As EarthResistance In Me.EarthResistanceList
                nnn.EarthResistanceList.Add(item.Clone)
            Next
        End If

        Return nnn

    End Function

#End Region

End Class
