''' <summary>
''' Holds one dwelling fire detection and alarm certificate: a remote-monitoring flag, the system
''' grade and category, and free-text answers for commissioning checks and user instructions, each
''' exposed through a plain read/write property. Clone builds a new instance and copies every public
''' read/write property across by reflection, skipping names that contain SupplySettings or
''' InspectrionItems. It then adds cloned SupportPDFs and Comments entries. Last, it resets the
''' lock, status and ID so the copy starts as a new, unlocked draft. CertificateType returns a fixed
''' title and Init does no work.
''' </summary>
<Serializable> Public Class FireAlarm10_Dwelling : Inherits CertificateGeneral
    ''' <summary>
    ''' This is the only Boolean field, so a new instance starts with False here, while every String
    ''' field below starts as Nothing until its setter runs.
    ''' </summary>
    Private _RemoteMonitoring As Boolean
    Private _SystemGrade As String
    Private _SystemCategory As String
    ''' <summary>
    ''' The Commissioning_ fields hold free-text answers. No setter checks, trims or limits the
    ''' value, so any string, an empty string or Nothing is stored exactly as given.
    ''' </summary>
    Private _Commissioning_TestButtonsChecked As String
    Private _Commissioning_DevicesOperate As String
    Private _Commissioning_SilencingChecked As String
    Private _Commissioning_SimulatedTest As String
    Private _Commissioning_HeatTest As String
    Private _Commissioning_BedroomSound As String
    Private _Commissioning_DedicatedCircuit As String
    Private _Commissioning_ProtectiveDeviceLabelled As String
    Private _Commissioning_MainsFailureIndication As String
    Private _Commissioning_AssociatedCertificate As String
    Private _Commissioning_SoundInstrumentModel As String
    Private _Commissioning_SoundInstrumentNumber As String
    ''' <summary>
    ''' The Instructions_ fields follow the same pattern as the commissioning ones: they are stored
    ''' as given, with no validation and no link between fields.
    ''' </summary>
    Private _Instructions_SystemOperation As String
    Private _Instructions_ActionToBeTaken As String
    Private _Instructions_FalseAlarmAvoidance As String
    Private _Instructions_FalseAlarmWarning As String
    Private _Instructions_RoutineTesting As String
    Private _Instructions_Servicing As String
    Private _Instructions_ClearSpace As String
    Private _Instructions_LithiumBatteries As String
    Private _Instructions_ReoccupationChecking As String
    Private _Instructions_ContaminationAvoid As String
    Private _Instructions_AsFittedDrawing As String

    ''' <summary>
    ''' The constructor does no work itself; Clone depends on it to create the target instance
    ''' before any property is copied into it.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returns an unlocked Draft copy with its own new ID. The result is typed as CertificateBase,
    ''' so a caller has to cast it back to reach the dwelling fields.
    ''' </summary>
    Public Overrides Function Clone() As CertificateBase
        Dim newCert As New FireAlarm10_Dwelling

        ' Copy all properties using reflection, with exceptions:
        '  -SupplySettings are treated as read-only, so it will automatically be linked to original object already!
        '  -InspectrionItems don't exist here!
        For Each pi As System.Reflection.PropertyInfo In Me.GetType.GetProperties
            ' GetProperties returns the public properties of Me's runtime type, which includes
            ' inherited ones as well as those declared below. A property is copied only if it has
            ' both a getter and a setter; CertificateType is ReadOnly, so it fails CanWrite and is
            ' skipped. The name test is a substring match, so any property whose name merely
            ' contains either text is left out. Each getter's result is handed unchanged to the
            ' setter of the same name on newCert.
            If pi.CanRead AndAlso pi.CanWrite AndAlso Not pi.Name.Contains("SupplySettings") AndAlso Not pi.Name.Contains("InspectrionItems") Then newCert.GetType.GetProperty(pi.Name).SetValue(newCert, pi.GetValue(Me, Nothing), Nothing)
        Next
        '  -SupportPDFs and Comments lists copy by value!!!
        If Not IsNothing(Me.SupportPDFs) AndAlso Me.SupportPDFs.Count > 0 Then
            ' AndAlso short-circuits, so Count is never read when the list is Nothing; a missing
            ' or empty list leaves this step out. Each element is added as the result of its own
            ' Clone call.
            For Each element In Me.SupportPDFs
                newCert.SupportPDFs.Add(element.Clone)
            Next
        End If
        '  -Comments
        If Not IsNothing(Me.Comments) AndAlso Me.Comments.Count > 0 Then
            For Each element In Me.Comments
                newCert.Comments.Add(element.Clone)
            Next
        End If

        ' Set some extra properties:
        newCert.IsLocked = False
        ' These assignments come after the reflection loop, so they override whatever it copied.
        ' For example, a locked source with any non-draft status yields a copy with IsLocked False
        ' and Status Draft.
        newCert.Status = CertificateStatus.Draft
        ' A new value from getGUID replaces the ID, which the loop would otherwise have carried
        ' over if ID is read/write, so source and copy can be told apart.
        newCert.ID = Functions.getGUID(False)

        Return newCert
    End Function

    ''' <summary>
    ''' Every property from here down only reads or writes its backing field. Because each one has a
    ''' public getter and setter, Clone's loop copies each of them.
    ''' </summary>
    Public Property RemoteMonitoring As Boolean
        Get
            Return _RemoteMonitoring
        End Get
        Set(value As Boolean)
            _RemoteMonitoring = value
        End Set
    End Property
    Public Property SystemGrade As String
        Get
            Return _SystemGrade
        End Get
        Set(value As String)
            _SystemGrade = value
        End Set
    End Property
    Public Property SystemCategory As String
        Get
            Return _SystemCategory
        End Get
        Set(value As String)
            _SystemCategory = value
        End Set
    End Property
    Public Property Commissioning_TestButtonsChecked As String
        Get
            Return _Commissioning_TestButtonsChecked
        End Get
        Set(value As String)
            _Commissioning_TestButtonsChecked = value
        End Set
    End Property
    Public Property Commissioning_DevicesOperate As String
        Get
            Return _Commissioning_DevicesOperate
        End Get
        Set(value As String)
            _Commissioning_DevicesOperate = value
        End Set
    End Property
    Public Property Commissioning_SilencingChecked As String
        Get
            Return _Commissioning_SilencingChecked
        End Get
        Set(value As String)
            _Commissioning_SilencingChecked = value
        End Set
    End Property
    Public Property Commissioning_SimulatedTest As String
        Get
            Return _Commissioning_SimulatedTest
        End Get
        Set(value As String)
            _Commissioning_SimulatedTest = value
        End Set
    End Property
    Public Property Commissioning_HeatTest As String
        Get
            Return _Commissioning_HeatTest
        End Get
        Set(value As String)
            _Commissioning_HeatTest = value
        End Set
    End Property
    Public Property Commissioning_BedroomSound As String
        Get
            Return _Commissioning_BedroomSound
        End Get
        Set(value As String)
            _Commissioning_BedroomSound = value
        End Set
    End Property
    Public Property Commissioning_DedicatedCircuit As String
        Get
            Return _Commissioning_DedicatedCircuit
        End Get
        Set(value As String)
            _Commissioning_DedicatedCircuit = value
        End Set
    End Property
    Public Property Commissioning_ProtectiveDeviceLabelled As String
        Get
            Return _Commissioning_ProtectiveDeviceLabelled
        End Get
        Set(value As String)
            _Commissioning_ProtectiveDeviceLabelled = value
        End Set
    End Property
    Public Property Commissioning_MainsFailureIndication As String
        Get
            Return _Commissioning_MainsFailureIndication
        End Get
        Set(value As String)
            _Commissioning_MainsFailureIndication = value
        End Set
    End Property
    Public Property Commissioning_AssociatedCertificate As String
        Get
            Return _Commissioning_AssociatedCertificate
        End Get
        Set(value As String)
            _Commissioning_AssociatedCertificate = value
        End Set
    End Property
    Public Property Commissioning_SoundInstrumentModel As String
        Get
            Return _Commissioning_SoundInstrumentModel
        End Get
        Set(value As String)
            _Commissioning_SoundInstrumentModel = value
        End Set
    End Property
    Public Property Commissioning_SoundInstrumentNumber As String
        Get
            Return _Commissioning_SoundInstrumentNumber
        End Get
        Set(value As String)
            _Commissioning_SoundInstrumentNumber = value
        End Set
    End Property
    Public Property Instructions_SystemOperation As String
        Get
            Return _Instructions_SystemOperation
        End Get
        Set(value As String)
            _Instructions_SystemOperation = value
        End Set
    End Property
    Public Property Instructions_ActionToBeTaken As String
        Get
            Return _Instructions_ActionToBeTaken
        End Get
        Set(value As String)
            _Instructions_ActionToBeTaken = value
        End Set
    End Property
    Public Property Instructions_FalseAlarmAvoidance As String
        Get
            Return _Instructions_FalseAlarmAvoidance
        End Get
        Set(value As String)
            _Instructions_FalseAlarmAvoidance = value
        End Set
    End Property
    Public Property Instructions_FalseAlarmWarning As String
        Get
            Return _Instructions_FalseAlarmWarning
        End Get
        Set(value As String)
            _Instructions_FalseAlarmWarning = value
        End Set
    End Property
    Public Property Instructions_RoutineTesting As String
        Get
            Return _Instructions_RoutineTesting
        End Get
        Set(value As String)
            _Instructions_RoutineTesting = value
        End Set
    End Property
    Public Property Instructions_Servicing As String
        Get
            Return _Instructions_Servicing
        End Get
        Set(value As String)
            _Instructions_Servicing = value
        End Set
    End Property
    Public Property Instructions_ClearSpace As String
        Get
            Return _Instructions_ClearSpace
        End Get
        Set(value As String)
            _Instructions_ClearSpace = value
        End Set
    End Property
    Public Property Instructions_LithiumBatteries As String
        Get
            Return _Instructions_LithiumBatteries
        End Get
        Set(value As String)
            _Instructions_LithiumBatteries = value
        End Set
    End Property
    Public Property Instructions_ReoccupationChecking As String
        Get
            Return _Instructions_ReoccupationChecking
        End Get
        Set(value As String)
            _Instructions_ReoccupationChecking = value
        End Set
    End Property
    Public Property Instructions_ContaminationAvoid As String
        Get
            Return _Instructions_ContaminationAvoid
        End Get
        Set(value As String)
            _Instructions_ContaminationAvoid = value
        End Set
    End Property
    Public Property Instructions_AsFittedDrawing As String
        Get
            Return _Instructions_AsFittedDrawing
        End Get
        Set(value As String)
            _Instructions_AsFittedDrawing = value
        End Set
    End Property

    ''' <summary>
    ''' The title is a constant that depends on no field. Because the property is ReadOnly, Clone
    ''' never copies it, and every instance reports the same text.
    ''' </summary>
    Public Overrides ReadOnly Property CertificateType() As String
        Get
            Return "Fire Detection And Alarm Dwelling Certificate"
        End Get
    End Property

#Region "INIT"

    ''' <summary>
    ''' The override exists only to meet the base contract; calling it changes no field.
    ''' </summary>
    Public Overrides Sub Init()
        ' Nothing to do!
    End Sub

#End Region
End Class
