' Keeps the mesh area and mesh strip length of an EarthResistance object in step with two input
' controls. LoadData copies the object's values into the controls. After that, each edit to either
' control goes through txt_TextChanged to OnValuesChanged, which writes both texts back to the
' object and then raises ValuesChanged. The _suspendEvents flag, shared by LoadData and the text
' handler, stops the loading writes from counting as user edits.
Imports ElectricalOMCommon

Public Class RaMeshControl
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
    ''' Passing Nothing keeps the current object, so calling LoadData() with no argument just
    ''' refreshes the controls from it.
    ''' </summary>
    Public Sub LoadData(Optional _er As ElectricalOMCommon.EarthResistance = Nothing)
        If _er IsNot Nothing Then
            Me._earthresistance = _er
        End If
        If _earthresistance Is Nothing Then Exit Sub
        ' Each Text assignment below fires TextChanged, and this flag stops those loads from being
        ' committed and reported as changes.
        _suspendEvents = True
        nudArea.Text = _earthresistance.MeshArea
        nudLength.Text = _earthresistance.MeshStripLength
        _suspendEvents = False
    End Sub

    Public Sub CommitData()
        If _earthresistance Is Nothing Then Exit Sub
        ' The property is passed ByRef, so VB writes TryParse's result back into it, and text that
        ' does not parse sets the value to 0.
        Double.TryParse(nudArea.Text, _earthresistance.MeshArea)
        Double.TryParse(Me.nudLength.Text, _earthresistance.MeshStripLength)
    End Sub

    Protected Overridable Sub OnValuesChanged(e As EventArgs)
        ' Committing before raising means ValuesChanged handlers already see the edited values on
        ' EarthResistance.
        CommitData()
        RaiseEvent ValuesChanged(Me, e)
    End Sub

    Dim _suspendEvents As Boolean = False
    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles nudArea.TextChanged, nudLength.TextChanged
        If Not _suspendEvents Then
            OnValuesChanged(EventArgs.Empty)
        End If
    End Sub

#End Region
End Class
