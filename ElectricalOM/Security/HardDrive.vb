Namespace Security
    ''' <summary>
    ''' Holds one disk's model, interface type and serial number as read from the management
    ''' service.
    ''' </summary>
    Class HardDrive
        Private m_model, m_type, m_serialNo As String

        ''' <summary>
        ''' All three fields start as Nothing until a caller sets them.
        ''' </summary>
        Public Sub New()
            m_model = Nothing
            m_type = Nothing
            m_serialNo = Nothing
        End Sub

        ''' <summary>
        ''' Gets or sets hard disk model.
        ''' </summary>
        Public Property Model() As String
            Get
                ' Assigning to the property name sets the value the getter returns.
                Model = m_model
            End Get
            Set(ByVal Value As String)
                m_model = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets hard disk type.
        ''' </summary>
        Public Property Type() As String
            Get
                Type = m_type
            End Get
            Set(ByVal Value As String)
                m_type = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets Hard disk serial number.
        ''' </summary>
        Public Property SerialNo() As String
            Get
                SerialNo = m_serialNo
            End Get
            Set(ByVal Value As String)
                m_serialNo = Value
            End Set
        End Property
    End Class
End Namespace
