' Ties the mesh area and strip length of an EarthResistance instance to two input controls.
' LoadData fills the controls from the instance. Any later text change in either control reaches
' OnValuesChanged, which first commits both values back and then raises ValuesChanged. LoadData
' sets _suspendEvents while it writes, so the text handler ignores those writes and neither
' commits them nor raises the event.
Imports ElectricalOMCommon

Public Class RaMeshRodsControl
    Private _earthresistance As EarthResistance

#Region "Event"
    Public Event ValuesChanged As EventHandler
#End Region
#Region "Properties"
    Public ReadOnly Property EarthResistance() As EarthResistance
        Get
            Return _earthresistance
        End Get
    End Property
#End Region

#Region "Constructors"
    Public Sub New(earthresistance As EarthResistance)
        ' This call is required by the designer.
        InitializeComponent()
        _earthresistance = earthresistance
        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

    Private Sub RaRodsControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

#Region "Methods"
    ''' <summary>
    ''' A non-Nothing argument replaces the held instance, and if no instance is held afterwards,
    ''' the controls are left untouched.
    ''' </summary>
    Public Sub LoadData(Optional _er As ElectricalOMCommon.EarthResistance = Nothing)
        If _er IsNot Nothing Then
            Me._earthresistance = _er
        End If
        If _earthresistance Is Nothing Then Exit Sub
        ' Without this flag, the two Text writes would each trigger a commit and a ValuesChanged
        ' during loading.
        _suspendEvents = True
        nudArea.Text = _earthresistance.MeshArea
        nudLength.Text = _earthresistance.MeshStripLength
        _suspendEvents = False
    End Sub

    Public Sub CommitData()
        If _earthresistance Is Nothing Then Exit Sub
        ' Because a property is passed ByRef here, an unparsable text such as an empty box sets
        ' the property to 0.
        Double.TryParse(nudArea.Text, _earthresistance.MeshArea)
        Double.TryParse(Me.nudLength.Text, _earthresistance.MeshStripLength)
    End Sub

    Protected Overridable Sub OnValuesChanged(e As EventArgs)
        CommitData()
        RaiseEvent ValuesChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Only LoadData sets this to True, and it resets it to False as soon as both controls are
    ''' filled.
    ''' </summary>
    Dim _suspendEvents As Boolean = False
    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles nudLength.TextChanged, nudArea.TextChanged
        If Not _suspendEvents Then
            OnValuesChanged(EventArgs.Empty)
        End If
    End Sub

#End Region
End Class
