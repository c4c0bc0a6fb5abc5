''' <summary>
''' Holds one set of supply characteristics. The earthing arrangement and the live conductor type
''' and counts are enums. The supply parameters and supply protective device details are strings,
''' and the number of supplies is an Integer. The read-only Result properties turn the enum choices
''' into display text: Functions.TickSymbol() for the selected option and "N/A" for every other, so
''' each group shows at most one tick. Count results also require the matching conductor type. The
''' two Other results return the free text from P2_AC_Other_text or P2_DC_Other_text instead of a
''' tick. Clone copies the writable properties by reflection, and the results are then recomputed
''' from the copied values.
''' </summary>
<Serializable>
Public Class SupplySettings

    Private _Description As String
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            Me._Description = value
        End Set
    End Property

    ''' <summary>
    ''' This single stored choice sits behind the six earthing result properties below. Because they
    ''' all compare against this one value, no two of them can return a tick at the same time.
    ''' </summary>
    Private _P2_EarthingArrangement As CertificateBase.EarthingArrangement
    Public Property P2_EarthingArrangement() As CertificateBase.EarthingArrangement
        Get
            Return Me._P2_EarthingArrangement
        End Get
        Set(ByVal value As CertificateBase.EarthingArrangement)
            Me._P2_EarthingArrangement = value
        End Set
    End Property
    ' Earthing Arrangement
    Public ReadOnly Property P2_EarthingArrangementResult_TNS() As String
        Get
            ' For example, with the arrangement set to TT this returns "N/A", and only
            ' P2_EarthingArrangementResult_TT returns the tick.
            If Me.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNS Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_EarthingArrangementResult_TNCS() As String
        Get
            If Me.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_EarthingArrangementResult_TNCS_PMB() As String
        Get
            If Me.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS_PMB Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_EarthingArrangementResult_TNC() As String
        Get
            If Me.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNC Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_EarthingArrangementResult_TT() As String
        Get
            If Me.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TT Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_EarthingArrangementResult_IT() As String
        Get
            If Me.P2_EarthingArrangement = CertificateBase.EarthingArrangement.IT Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    ''' <summary>
    ''' Drives the AC and DC results directly and also gates every conductor-count result below.
    ''' </summary>
    Private _P2_TypeOfLiveConductor As CertificateBase.TypeOfLiveConductor
    Public Property P2_TypeOfLiveConductor() As CertificateBase.TypeOfLiveConductor
        Get
            Return Me._P2_TypeOfLiveConductor
        End Get
        Set(ByVal value As CertificateBase.TypeOfLiveConductor)
            Me._P2_TypeOfLiveConductor = value
        End Set
    End Property
    ''' <summary>
    ''' With the type at AC this returns the tick and the DC result returns "N/A". Any other value
    ''' leaves both at "N/A".
    ''' </summary>
    Public ReadOnly Property P2_TypeOfLiveConductor_AC_Result() As String
        Get
            If Me.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.AC Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_TypeOfLiveConductor_DC_Result() As String
        Get
            If Me.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.DC Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    ''' <summary>
    ''' Stored separately from the conductor type. Switching the type to DC keeps this value, but
    ''' every AC count result then falls back to "N/A".
    ''' </summary>
    Private _P2_NumberOfLiveConductorAC As CertificateBase.NumberOfLiveConductorAC
    Public Property P2_NumberOfLiveConductorAC() As CertificateBase.NumberOfLiveConductorAC
        Get
            Return Me._P2_NumberOfLiveConductorAC
        End Get
        Set(ByVal value As CertificateBase.NumberOfLiveConductorAC)
            Me._P2_NumberOfLiveConductorAC = value
        End Set
    End Property
    Public ReadOnly Property P2_NumberOfLiveConductorAC_1_2_Result() As String
        Get
            ' Both conditions must hold. For example, type AC with count _1_2 gives the tick here,
            ' while the same count with type DC gives "N/A".
            If (Me.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.AC) AndAlso (Me.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._1_2) Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_NumberOfLiveConductorAC_1_3_Result() As String
        Get
            If (Me.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.AC) AndAlso (Me.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._1_3) Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_NumberOfLiveConductorAC_2_3_Result() As String
        Get
            If (Me.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.AC) AndAlso (Me.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._2_3) Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_NumberOfLiveConductorAC_3_3_Result() As String
        Get
            If (Me.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.AC) AndAlso (Me.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._3_3) Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    ''' <summary>
    ''' This is the last fixed AC option. A count of Other is shown by the text result below instead
    ''' of by a tick.
    ''' </summary>
    Public ReadOnly Property P2_NumberOfLiveConductorAC_3_4_Result() As String
        Get
            If (Me.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.AC) AndAlso (Me.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._3_4) Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_NumberOfLiveConductorAC_Other_Text_Result() As String
        Get
            ' When AC and Other are both selected, the free text is returned unchanged, so an
            ' unset text gives Nothing rather than "N/A".
            If (Me.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.AC) AndAlso (Me.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC.Other) Then
                Return P2_AC_Other_text
            End If
            Return "N/A"
        End Get
    End Property
    ''' <summary>
    ''' Works like the AC count: the value is kept when the type changes, but the results below read
    ''' it only while the type is DC.
    ''' </summary>
    Private _P2_NumberOfLiveConductorDC As CertificateBase.NumberOfLiveConductorDC
    Public Property P2_NumberOfLiveConductorDC() As CertificateBase.NumberOfLiveConductorDC
        Get
            Return Me._P2_NumberOfLiveConductorDC
        End Get
        Set(ByVal value As CertificateBase.NumberOfLiveConductorDC)
            Me._P2_NumberOfLiveConductorDC = value
        End Set
    End Property
    Public ReadOnly Property P2_NumberOfLiveConductoDC_2_Result() As String
        Get
            If (Me.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.DC) AndAlso (Me.P2_NumberOfLiveConductorDC = CertificateBase.NumberOfLiveConductorDC._2) Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_NumberOfLiveConductoDC_3_Result() As String
        Get
            ' For example, type DC with count _3 gives the tick here, while
            ' P2_NumberOfLiveConductoDC_2_Result returns "N/A".
            If (Me.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.DC) AndAlso (Me.P2_NumberOfLiveConductorDC = CertificateBase.NumberOfLiveConductorDC._3) Then
                Return Functions.TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Public ReadOnly Property P2_NumberOfLiveConductorDC_Other_Text_Result() As String
        Get
            ' Follows the same rule as the AC Other result: the DC text is passed through as
            ' stored, Nothing included.
            If (Me.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.DC) AndAlso (Me.P2_NumberOfLiveConductorDC = CertificateBase.NumberOfLiveConductorDC.Other) Then
                Return P2_DC_Other_text
            End If
            Return "N/A"
        End Get
    End Property
    ''' <summary>
    ''' Shown only through P2_NumberOfLiveConductorAC_Other_Text_Result. While the type or count
    ''' differs, the text stays stored but is not displayed.
    ''' </summary>
    Private _P2_AC_Other_text As String
    Public Property P2_AC_Other_text() As String
        Get
            Return Me._P2_AC_Other_text
        End Get
        Set(ByVal value As String)
            Me._P2_AC_Other_text = value
        End Set
    End Property
    ''' <summary>
    ''' Works the same way for DC: the text is kept while hidden and shown only through
    ''' P2_NumberOfLiveConductorDC_Other_Text_Result.
    ''' </summary>
    Private _P2_DC_Other_text As String
    Public Property P2_DC_Other_text() As String
        Get
            Return Me._P2_DC_Other_text
        End Get
        Set(ByVal value As String)
            Me._P2_DC_Other_text = value
        End Set
    End Property
    Private _P2_SupplyPolarity As String
    ''' <summary>
    ''' Kept as free text, and no result property derives anything from it.
    ''' </summary>
    Public Property P2_SupplyPolarity() As String
        Get
            Return Me._P2_SupplyPolarity
        End Get
        Set(ByVal value As String)
            Me._P2_SupplyPolarity = value
        End Set
    End Property
    ' Nature of Supply Parameters - U
    Private _P2_Nature_of_Supply_Parameters_U As String
    ''' <summary>
    ''' The supply parameters from here down are plain strings with no parsing or validation, so
    ''' units and number format are whatever the caller writes. An unset value stays Nothing rather
    ''' than becoming zero.
    ''' </summary>
    Public Property P2_Nature_of_Supply_Parameters_U() As String
        Get
            Return Me._P2_Nature_of_Supply_Parameters_U
        End Get
        Set(ByVal value As String)
            Me._P2_Nature_of_Supply_Parameters_U = value
        End Set
    End Property
    ' Nature of Supply Parameters - Uo
    Private _P2_Nature_of_Supply_Parameters_Uo As String
    Public Property P2_Nature_of_Supply_Parameters_Uo() As String
        Get
            Return Me._P2_Nature_of_Supply_Parameters_Uo
        End Get
        Set(ByVal value As String)
            Me._P2_Nature_of_Supply_Parameters_Uo = value
        End Set
    End Property
    ' Nature of Supply Parameters - Frequency
    Private _P2_Nature_of_Supply_Parameters_Freq As String
    Public Property P2_Nature_of_Supply_Parameters_Freq() As String
        Get
            Return Me._P2_Nature_of_Supply_Parameters_Freq
        End Get
        Set(ByVal value As String)
            Me._P2_Nature_of_Supply_Parameters_Freq = value
        End Set
    End Property
    ' Nature of Supply Parameters - Prospective fault
    Private _P2_Nature_of_Supply_Parameters_Prospective_fault As String
    Public Property P2_Nature_of_Supply_Parameters_Prospective_fault() As String
        Get
            Return Me._P2_Nature_of_Supply_Parameters_Prospective_fault
        End Get
        Set(ByVal value As String)
            Me._P2_Nature_of_Supply_Parameters_Prospective_fault = value
        End Set
    End Property
    ' Nature of Supply Parameters - Ze
    Private _P2_Nature_of_Supply_Parameters_Ze As String
    Public Property P2_Nature_of_Supply_Parameters_Ze() As String
        Get
            Return Me._P2_Nature_of_Supply_Parameters_Ze
        End Get
        Set(ByVal value As String)
            Me._P2_Nature_of_Supply_Parameters_Ze = value
        End Set
    End Property

    ' Supply Protective Device
    Private _P2_Supply_Protective_Device_BSEN As String
    ''' <summary>
    ''' The protective device details are likewise stored exactly as entered, and nothing in this
    ''' class derives other values from them.
    ''' </summary>
    Public Property P2_Supply_Protective_Device_BSEN() As String
        Get
            Return Me._P2_Supply_Protective_Device_BSEN
        End Get
        Set(ByVal value As String)
            Me._P2_Supply_Protective_Device_BSEN = value
        End Set
    End Property
    ' type
    Private _P2_Supply_Protective_Device_Type As String
    Public Property P2_Supply_Protective_Device_Type() As String
        Get
            Return Me._P2_Supply_Protective_Device_Type
        End Get
        Set(ByVal value As String)
            Me._P2_Supply_Protective_Device_Type = value
        End Set
    End Property
    ' Supply Protective Device Rated Current
    Private _P2_Supply_Protective_Device_RatedCurrent As String
    Public Property P2_Supply_Protective_Device_RatedCurrent() As String
        Get
            Return Me._P2_Supply_Protective_Device_RatedCurrent
        End Get
        Set(ByVal value As String)
            Me._P2_Supply_Protective_Device_RatedCurrent = value
        End Set
    End Property
    ' Supply Protective Device Short circuit capacity
    Private _P2_Supply_Protective_Device_ShortCapacity As String
    Public Property P2_Supply_Protective_Device_ShortCapacity() As String
        Get
            Return Me._P2_Supply_Protective_Device_ShortCapacity
        End Get
        Set(ByVal value As String)
            Me._P2_Supply_Protective_Device_ShortCapacity = value
        End Set
    End Property

    ' no of supplies
    Private _P2_Nature_of_Supply_Parameters_NoOfSupplies As Integer = 1
    ''' <summary>
    ''' The field initializer makes a new instance start at one supply. The setter accepts any
    ''' Integer, including zero and negatives.
    ''' </summary>
    Public Property P2_Nature_of_Supply_Parameters_NoOfSupplies() As Integer
        Get
            Return Me._P2_Nature_of_Supply_Parameters_NoOfSupplies
        End Get
        Set(ByVal value As Integer)
            Me._P2_Nature_of_Supply_Parameters_NoOfSupplies = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the copy on a fresh instance, so the default of one supply is replaced by the
    ''' source's value during the loop.
    ''' </summary>
    Public Function Clone() As SupplySettings

        Dim newSupp As New SupplySettings

        ' The list includes the read-only Result properties. They fail CanWrite and need no copy,
        ' because they are computed from the copied fields.
        Dim prop_list As System.Reflection.PropertyInfo() = Me.GetType().GetProperties()
        For Each p As System.Reflection.PropertyInfo In prop_list
            If p.CanRead AndAlso p.CanWrite Then
                ' Every writable property here holds a string, an enum or an Integer, so the copy
                ' shares no mutable state with the original.
                newSupp.[GetType]().GetProperty(p.Name).SetValue(newSupp, p.GetValue(Me, Nothing), Nothing)
            End If
        Next

        Return newSupp
    End Function

End Class
