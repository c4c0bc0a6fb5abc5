Imports System.Globalization
Imports ElectricalOMCommon

Public Class RaPlatesControl

    ' Event raised when any of the text values change
    Public Event ValuesChanged As EventHandler

    Private _numericFormat As String = "F4"

    ' Public property to set the numeric format for all fields
    Public Property NumericFormat As String
        Get
            Return _numericFormat
        End Get
        Set(value As String)
            If String.IsNullOrEmpty(value) Then
                _numericFormat = "F4"
                Return
            End If
            _numericFormat = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field _earthresistance is also replaced by LoadData when it is passed a model.
    ''' </summary>
    Public ReadOnly Property EarthResistance As EarthResistance
        Get
            Return _earthresistance
        End Get
    End Property

    Private _earthresistance As EarthResistance

    Private _suspendEvents As Boolean = False

    Public Sub New(ByVal earthresistance As EarthResistance)
        InitializeComponent()
        _earthresistance = earthresistance
        If Not _earthresistance Is Nothing Then
            ' Callers pass a fresh record, which takes the designer default plate area, 0.1.
            _earthresistance.PlatesArea = Convert.ToDouble(Me.nudArea.Value)
        End If
    End Sub

    Private Sub RaRodsControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' Passing Nothing keeps the current model. Does nothing if no model is set.
    ''' </summary>
    Public Sub LoadData(Optional ByVal _er As EarthResistance = Nothing)
        ' Load data into the controls
        If Not _er Is Nothing Then _earthresistance = _er
        If Not _earthresistance Is Nothing Then
            ' Suspend events while loading data
            _suspendEvents = True

            ' Load plate area
            nudArea.Text = _earthresistance.PlatesArea.ToString(_numericFormat, CultureInfo.CurrentCulture)

            ' Resume events after loading data
            _suspendEvents = False
        End If
    End Sub

    Public Sub CommitData()
        ' Commit data back to the model
        If Not _earthresistance Is Nothing Then
            Dim areaValue As Double
            ' Parses with the current culture, matching LoadData's formatting. Text that fails to
            ' parse leaves the model unchanged.
            If Double.TryParse(nudArea.Text, System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.CurrentCulture, areaValue) Then
                _earthresistance.PlatesArea = areaValue
            End If
        End If
    End Sub

    Protected Overridable Sub OnValuesChanged(ByVal e As EventArgs)
        ' Commits first so ValuesChanged handlers read the updated model.
        CommitData()
        RaiseEvent ValuesChanged(Me, e)
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles nudArea.TextChanged
        ' Raise the ValuesChanged event only if events are not suspended
        If Not _suspendEvents Then
            OnValuesChanged(EventArgs.Empty)
        End If
    End Sub
End Class
