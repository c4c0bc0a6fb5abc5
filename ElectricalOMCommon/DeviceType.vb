''' <summary>
''' Holds one device type read from XML through DeviceTypeXBinder: its id, name and kind, plus a
''' manufacturer key taken from the Manufacture passed in. Key simply returns Id. The family list
''' and manufacturer are NonSerialized, so after deserialization they are Nothing.
''' DeviceFamelyManufacure then looks up the manufacturer by key on first access and keeps the
''' result.
''' </summary>
<Serializable()> Public Class DeviceType
	''' <summary>RCD kinds and the relay name, as stored in RCD_Type and shown in labels.</summary>
	Public Const GFCI As String = "GFCI"
	Public Const ELR As String = "ELR"
	Public Const GFR As String = "GFR"
	Public Const Relay As String = "Relay"


	Private _Id As String
	Public ReadOnly Property Id() As String
		Get
			Return _Id
		End Get
	End Property

	Private _Name As String
	Public ReadOnly Property Name() As String
		Get
			Return _Name
		End Get
	End Property
	''' <summary>
	''' Like GE,Schnider, ABB
	''' </summary>
	Private _ManufactureKey As String
	''' <summary>
	''' Stays Nothing when the constructor gets no Manufacture. Cascading lookups compare this key
	''' between the upstream and downstream devices.
	''' </summary>
	Public ReadOnly Property ManufactureKey() As String
		Get
			Return _ManufactureKey
		End Get
	End Property
	Public ReadOnly Property Key() As String
		Get
			Return Id
		End Get
	End Property
	''' <summary>
	''' MCB
	''' </summary>
	Private _Type As EnumDeviceInType
	Public ReadOnly Property Type() As EnumDeviceInType
		Get
			Return _Type
		End Get
	End Property
	Public Enum EnumDeviceInType
		MCB
		Fuse
		RCBO
		MCCB
		ACB
		RCD
		RCCB
		HPMCB
		Relay
		MPCB
		OverloadRelay
		Generic
		NoneSpecific
	End Enum
	Public Enum MlogicType
		None
		ML2
		ML5_6_7
		GE_MPROPlus30_40
		vip300
		ABB_Ekip
		SIEMENS_ETU_VA
		SIEMENS_ETU_WA
		TERASAKI
		GE_PremEonS
	End Enum
	''' <summary>
	''' MPCB counts as MCCB here.
	''' </summary>
	Public Shared Function IsMCCB(DeviceInType As EnumDeviceInType) As Boolean
		Return (DeviceInType = EnumDeviceInType.MCCB OrElse DeviceInType = EnumDeviceInType.MPCB)
	End Function

	''' <summary>
	''' Refrence To Teh List Of DeviceFamil
	''' </summary>
	<NonSerialized()> Private _DeviceFamelyList As List(Of DeviceFamely)
	Public ReadOnly Property DeviceFamelyList() As List(Of DeviceFamely)
		Get
			Return _DeviceFamelyList
		End Get
	End Property
	<NonSerialized()> Private _DeviceFamelyManufacure As Manufacture
	''' <summary>
	''' This is Fixing For Multi Manufacture
	''' </summary>
	Public ReadOnly Property DeviceFamelyManufacure() As Manufacture
		Get
			' If the lookup returns Nothing, it is retried on every access.
			If _DeviceFamelyManufacure Is Nothing Then
				_DeviceFamelyManufacure = getDeviceManufactures(_ManufactureKey, False)
			End If
			Return _DeviceFamelyManufacure
		End Get
	End Property
	''' <summary>
	''' The family list starts empty, and nothing in this constructor adds to it.
	''' </summary>
	Public Sub New(x As XElement, Optional m As Manufacture = Nothing)
        _DeviceFamelyList = New List(Of DeviceFamely)
        _DeviceFamelyManufacure = m
        If m IsNot Nothing Then
            _ManufactureKey = m.Name
        End If
        Dim pam As New DeviceTypeXBinder(x)
		_Id = pam.Id
		_Name = pam.Name
		_Type = pam.Type
	End Sub
End Class
