' Models a cable type and the electrical data tied to each way it can be installed. A Cable holds
' its fixed attributes and a list of CableInstallation objects. Constructing a CableInstallation
' with a Cable appends it to that cable's list, so the list fills as installations are built
' rather than through separate Add calls. Each installation holds CableValue rows, which getSize
' finds by exact size, while Cable.getSelectedInstallation finds an installation by the Key of its
' InstallationMethod. Sheath data nest as SheathProperties holding SheathCPCCore entries, each
' holding SheathCPCValue entries, both in sorted dictionaries.
Namespace Data.Cables
''' <summary>
''' Classe che definisce il cavo
''' </summary>
Public Class Cable

    ''' <summary>
    ''' Returns Description unchanged, so the result is Nothing until Description has been assigned.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

    ''' <summary>
    ''' Imposta la categoria del cavo
    ''' </summary>
    Public Sub New(ByVal c As CableCategory)
        ' Only the category is set here. Numeric properties start at 0, flags at False, and
        ' strings, Sheath and InternalCPCSizes at Nothing, while CableInstallations starts as an
        ' empty list.
        _Category = c
    End Sub

    Private _Category As CableCategory
    Public Property Category() As CableCategory
        Get
            Return _Category
        End Get
        Set(ByVal value As CableCategory)
            _Category = value
        End Set
    End Property

    Private _Voltage As EnumCableVoltage
    ''' <summary>
    ''' Voltaggio del cavo: ENI o EI
    ''' </summary>
    Public Property Voltage() As EnumCableVoltage
        Get
            Return _Voltage
        End Get
        Set(ByVal value As EnumCableVoltage)
            _Voltage = value
        End Set
    End Property

    Private _Code As String
    Public Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal value As String)
            _Code = value
        End Set
    End Property

    Private _Reference As String
    Public Property Reference() As String
        Get
            Return _Reference
        End Get
        Set(ByVal value As String)
            _Reference = value
        End Set
    End Property

    Private _Description As String
    ''' <summary>
    ''' Descrizione estesa del cavo
    ''' </summary>
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Private _DescriptionShort As String
    ''' <summary>
    ''' Descrizione breve del cavo
    ''' </summary>
    Public Property DescriptionShort() As String
        Get
            Return _DescriptionShort
        End Get
        Set(ByVal value As String)
            _DescriptionShort = value
        End Set
    End Property

    Private _K_factor As Double
    ''' <summary>
    ''' K factor del cavo +-16mm
    ''' </summary>
    Public Property K_factor() As Double
        Get
            Return _K_factor
        End Get
        Set(ByVal value As Double)
            _K_factor = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a separate value next to K_factor, just as ConductorTempFinalMoreThan300mm2 sits
    ''' next to ConductorTempFinal. Nothing in this class chooses between each pair; that choice is
    ''' left to the code that reads them.
    ''' </summary>
    Private _K_factorMoreThan300mm2 As Double
    Public Property K_factorMoreThan300mm2() As Double
        Get
            Return _K_factorMoreThan300mm2
        End Get
        Set(ByVal value As Double)
            _K_factorMoreThan300mm2 = value
        End Set
    End Property

    Private _CoresType As EnumCoresType
    ''' <summary>
    ''' Definisce il tipo di conduttori (solidi o stranded)
    ''' </summary>
    Public Property CoresType() As EnumCoresType
        Get
            Return _CoresType
        End Get
        Set(ByVal value As EnumCoresType)
            _CoresType = value
        End Set
    End Property

    Private _ConductorMaterial As EnumConductorMaterial
    ''' <summary>
    ''' Il materiale del quale è fatto il conduttore del cavo
    ''' </summary>
    Public Property ConductorMaterial() As EnumConductorMaterial
        Get
            Return _ConductorMaterial
        End Get
        Set(ByVal value As EnumConductorMaterial)
            _ConductorMaterial = value
        End Set
    End Property

    Private _Insulation As EnumCableInsulation
    ''' <summary>
    ''' Isolamento dei conduttori attivi
    ''' </summary>
    Public Property Insulation() As EnumCableInsulation
        Get
            Return _Insulation
        End Get
        Set(ByVal value As EnumCableInsulation)
            _Insulation = value
        End Set
    End Property

    Private _ConductorTempInitial As Double
    ''' <summary>
    ''' Temperatura di inizio del conduttore
    ''' </summary>
    Public Property ConductorTempInitial() As Double
        Get
            Return _ConductorTempInitial
        End Get
        Set(ByVal value As Double)
            _ConductorTempInitial = value
        End Set
    End Property

    Private _ConductorTempFinal As Double
    ''' <summary>
    ''' Temperatura raggiunta per i cavi +-16mm
    ''' </summary>
    Public Property ConductorTempFinal() As Double
        Get
            Return _ConductorTempFinal
        End Get
        Set(ByVal value As Double)
            _ConductorTempFinal = value
        End Set
    End Property

    Private _ConductorTempFinalMoreThan300mm2 As Double
    ''' <summary>
    ''' Temperatura raggiunta per i cavi +300mm2
    ''' </summary>
    Public Property ConductorTempFinalMoreThan300mm2() As Double
        Get
            Return _ConductorTempFinalMoreThan300mm2
        End Get
        Set(ByVal value As Double)
            _ConductorTempFinalMoreThan300mm2 = value
        End Set
    End Property

    Private _HasOtherInternalCPCSizes As Boolean
    Public Property HasOtherInternalCPCSizes() As Boolean
        Get
            Return _HasOtherInternalCPCSizes
        End Get
        Set(ByVal value As Boolean)
            _HasOtherInternalCPCSizes = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike CableInstallations, this list is not created here, so it stays Nothing until
    ''' assigned, whatever HasOtherInternalCPCSizes holds.
    ''' </summary>
    Private _InternalCPCSizes As List(Of Double)
    Public Property InternalCPCSizes() As List(Of Double)
        Get
            Return _InternalCPCSizes
        End Get
        Set(ByVal value As List(Of Double))
            _InternalCPCSizes = value
        End Set
    End Property

    Private _SheathType As EnumSheathType
    ''' <summary>
    ''' Tipo di guaina del cavo cordato
    ''' </summary>
    Public Property SheathType() As EnumSheathType
        Get
            Return _SheathType
        End Get
        Set(ByVal value As EnumSheathType)
            _SheathType = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until assigned, and independent of SheathType: setting one does not change the
    ''' other.
    ''' </summary>
    Private _Sheath As SheathProperties
    ''' <summary>
    ''' Proprieta della guaina del cavo
    ''' </summary>
    Public Property Sheath() As SheathProperties
        Get
            Return _Sheath
        End Get
        Set(ByVal value As SheathProperties)
            _Sheath = value
        End Set
    End Property

    Private _CanBeFlexible As Boolean
    Public Property CanBeFlexible() As Boolean
        Get
            Return _CanBeFlexible
        End Get
        Set(ByVal value As Boolean)
            _CanBeFlexible = value
        End Set
    End Property

    Private _CanBeLSF As Boolean
    ''' <summary>
    ''' Definisce se il cavo può essere Low Smoke e Fume
    ''' </summary>
    Public Property CanBeLSF() As Boolean
        Get
            Return _CanBeLSF
        End Get
        Set(ByVal value As Boolean)
            _CanBeLSF = value
        End Set
    End Property

    Private _CanRunTo70 As Boolean
    ''' <summary>
    ''' Definisce se il cavo può funzionare e resistere in continuo a temperature maggiori di 70°. (es. simileXLPE)
    ''' </summary>
    Public Property CanRunTo70() As Boolean
        Get
            Return _CanRunTo70
        End Get
        Set(ByVal value As Boolean)
            _CanRunTo70 = value
        End Set
    End Property

    Private _CanRunTo70CableCode As String
    Public Property CanRunTo70CableCode() As String
        Get
            Return _CanRunTo70CableCode
        End Get
        Set(ByVal value As String)
            _CanRunTo70CableCode = value
        End Set
    End Property

    ''' <summary>
    ''' Created eagerly because the CableInstallation constructor appends to it straight away. If
    ''' the setter swaps in another list, installations built before the swap remain only in the old
    ''' list, and later ones go into the new list.
    ''' </summary>
    Private _CableInstallations As New List(Of CableInstallation)
    ''' <summary>
    ''' Collezione che contiene tutti i tipi di installazioni relativi al cavo.
    ''' Installazione monofase, trifase ecc..
    ''' </summary>
    Public Property CableInstallations() As List(Of CableInstallation)
        Get
            Return _CableInstallations
        End Get
        Set(ByVal value As List(Of CableInstallation))
            _CableInstallations = value
        End Set
    End Property

    ''' <summary>
    ''' Scans CableInstallations in insertion order and returns the first installation whose
    ''' InstallationMethod.Key equals key. Any later installation with the same key is never
    ''' returned. It returns Nothing when none matches, so callers must check the result.
    ''' </summary>
    Public Function getSelectedInstallation(ByVal key As Integer) As CableInstallation

        For Each c As CableInstallation In CableInstallations
            ' Each installation in the list needs a non-Nothing InstallationMethod; otherwise
            ' reading Key throws NullReferenceException and stops the search.
            If c.InstallationMethod.Key = key Then
                Return c
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Classe che definisce le proprieta degli isolanti del cavo
    ''' </summary>
    Public Class SheathProperties

        Private _K_factor_Sheath As Double
        Public Property K_factor_Sheath() As Double
            Get
                Return _K_factor_Sheath
            End Get
            Set(ByVal value As Double)
                _K_factor_Sheath = value
            End Set
        End Property

        Private _SheathTempInitial As Double
        Public Property SheathTempInitial() As Double
            Get
                Return _SheathTempInitial
            End Get
            Set(ByVal value As Double)
                _SheathTempInitial = value
            End Set
        End Property

        Private _SheathTempFinal As Double
        ''' <summary>
        ''' Temperatura finale della guina o isolante
        ''' </summary>
        Public Property SheathTempFinal() As Double
            Get
                Return _SheathTempFinal
            End Get
            Set(ByVal value As Double)
                _SheathTempFinal = value
            End Set
        End Property

        ''' <summary>
        ''' A SortedDictionary enumerates its entries in ascending Integer key order. Add with a key
        ''' that is already present throws ArgumentException, and reading a missing key through the
        ''' indexer throws KeyNotFoundException.
        ''' </summary>
        Private _SheathCPCCores As New SortedDictionary(Of Integer, SheathCPCCore)
        ''' <summary>
        ''' Collezione delle anime di conduttori presenti in guaina
        ''' </summary>
        Public Property SheathCPCCores() As SortedDictionary(Of Integer, SheathCPCCore)
            Get
                Return _SheathCPCCores
            End Get
            Set(ByVal value As SortedDictionary(Of Integer, SheathCPCCore))
                _SheathCPCCores = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Classe che definisce le anime di rame dentro la guaina del cavo
    ''' </summary>
    Public Class SheathCPCCore

        Private _Cores As Integer
        ''' <summary>
        ''' Numero di conduttori da considerare in guaina
        ''' </summary>
        Public Property Cores() As Integer
            Get
                Return _Cores
            End Get
            Set(ByVal value As Integer)
                _Cores = value
            End Set
        End Property

        ''' <summary>
        ''' Keys are Doubles compared exactly, so a key computed as 0.1 * 3 is a different entry
        ''' from a literal 0.3. Entries enumerate from the smallest key to the largest.
        ''' </summary>
        Private _SheathCPCValues As New SortedDictionary(Of Double, SheathCPCValue)
        ''' <summary>
        ''' Collezione delle anime in guaina (CPC)
        ''' </summary>
        Public Property SheathCPCValues() As SortedDictionary(Of Double, SheathCPCValue)
            Get
                Return _SheathCPCValues
            End Get
            Set(ByVal value As SortedDictionary(Of Double, SheathCPCValue))
                _SheathCPCValues = value
            End Set
        End Property

        ''' <summary>
        ''' Sets only Cores, and SheathCPCValues starts empty. Nothing here ties Cores to the
        ''' Integer key under which the entry is stored in SheathCPCCores.
        ''' </summary>
        Public Sub New(ByVal core As Integer)
            _Cores = core
        End Sub

    End Class

    ''' <summary>
    ''' Classe che definisce i valori delle anime di rame dentro la guaina del cavo
    ''' </summary>
    Public Class SheathCPCValue

        Private _SheathSize As Double
        Public Property SheathSize() As Double
            Get
                Return _SheathSize
            End Get
            Set(ByVal value As Double)
                _SheathSize = value
            End Set
        End Property

        Private _CableSize As Double
        Public Property CableSize() As Double
            Get
                Return _CableSize
            End Get
            Set(ByVal value As Double)
                _CableSize = value
            End Set
        End Property

        Private _R As Double
        Public Property R() As Double
            Get
                Return _R
            End Get
            Set(ByVal value As Double)
                _R = value
            End Set
        End Property

        Private _X As Double
        Public Property X() As Double
            Get
                Return _X
            End Get
            Set(ByVal value As Double)
                _X = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Classe che definisce gli attributi del cavo in una specifica installazione
    ''' </summary>
    Public Class CableValue

        ''' <summary>
        ''' Read only by getR, which scales them by 1000000 before dividing by Size. As instance
        ''' fields, every CableValue carries its own copy.
        ''' </summary>
        Dim roAl As Double = 0.0000000290
        Dim roCu As Double = 0.0000000180

        Private _Size As Double
        Public Property Size() As Double
            Get
                Return _Size
            End Get
            Set(ByVal value As Double)
                _Size = value
            End Set
        End Property

        Private _It As Double
        Public Property It() As Double
            Get
                Return _It
            End Get
            Set(ByVal value As Double)
                _It = value
            End Set
        End Property

        ''' <summary>
        ''' Set only by the five-argument constructor; every other construction path leaves it at 0.
        ''' </summary>
        Private _R20 As Double
        Public Property R20() As Double
            Get
                Return _R20
            End Get
            Set(ByVal value As Double)
                _R20 = value
            End Set
        End Property

        Private _R As Double
        Public Property R() As Double
            Get
                Return _R
            End Get
            Set(ByVal value As Double)
                _R = value
            End Set
        End Property

        Private _X As Double
        Public Property X() As Double
            Get
                Return _X
            End Get
            Set(ByVal value As Double)
                _X = value
            End Set
        End Property

        ''' <summary>
        ''' Only the constructor that takes a Cable fills this field. getR dereferences it, so getR
        ''' can be called only on values built through that constructor, or a NullReferenceException
        ''' follows.
        ''' </summary>
        Private _cable As Cable

        Public Overrides Function ToString() As String
            ' Size 2.5 and It 27 give "2.5mm² / 27A". The & operator formats the Doubles with the
            ' current culture, so under a comma-decimal culture the same row reads "2,5mm² / 27A".
            Return Size & "mm² / " & It & "A"
        End Function

        ''' <summary>
        ''' Leaves every number at 0 and the cable reference at Nothing; values are expected to be
        ''' filled in through the properties.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Sub New(ByVal csa As Double, ByVal it As Double, ByVal r20 As Double, ByVal r As Double, ByVal x As Double)
            _Size = csa
            _It = it
            _R20 = r20
            _R = r
            _X = x
        End Sub

        ''' <summary>
        ''' Same as the five-argument form, except that R20 is left at 0 and nothing is recorded for
        ''' it.
        ''' </summary>
        Public Sub New(ByVal csa As Double, ByVal it As Double, ByVal r As Double, ByVal x As Double)
            _Size = csa
            _It = it
            _R = r
            _X = x
        End Sub

        Public Sub New(ByVal csa As Double, ByVal it As Double, ByVal cable As Cable)

            _Size = csa
            _It = it
            _cable = cable
            ' _Size and _cable must be assigned before this call because getR reads both. R is
            ' computed once here, so a later change to Size or to the cable's ConductorMaterial
            ' does not update it. X is fixed at 0 on this path.
            _R = CDbl(getR())
            _X = 0

        End Sub

        ''' <summary>
        ''' Returns Object holding a Double. Worked example: copper, Size 1.5 gives 1000000 *
        ''' 0.000000018 / 1.5 = 0.012. Aluminium at the same size gives about 0.0193.
        ''' </summary>
        Public Function getR() As Object
            ' For copper or aluminium the Object holds a boxed Double. For any other material it
            ' holds a boxed Integer 0, which CDbl in the constructor turns into 0.0.
            Dim value As Object
            If _cable.ConductorMaterial = EnumConductorMaterial.Copper Then
                ' Rounding to 15 decimals keeps the small values of large sizes. Copper 1000 gives
                ' 0.000018. A Size of 0 yields Infinity rather than an exception.
                value = Math.Round(1000000 * roCu * 1 / Size, 15)
            ElseIf _cable.ConductorMaterial = EnumConductorMaterial.Aluminium Then
                value = Math.Round(1000000 * roAl * 1 / Size, 15)
            Else
                value = 0
            End If
            Return value
        End Function

    End Class

    ''' <summary>
    ''' Classe che definisce il tipo di installazione di un cavo. Ad Esempio: L1,L2,L3,N,PE
    ''' </summary>
    Public Class CableInstallation

        Public Overrides Function ToString() As String
            ' Joins CategoryDescription and Description with " - ". It relies on
            ' InstallationMethod being non-Nothing, which holds only when the constructor received
            ' a method and no one has since set the property to Nothing.
            Return _InstallationMethod.CategoryDescription & " - " & _InstallationMethod.Description
        End Function

        ''' <summary>
        ''' The first member, SinglePhase, has the underlying value 0. The constructor always
        ''' assigns Phase explicitly, though, so instances never fall back to that default.
        ''' </summary>
        Public Enum EnumInstallationPhase

            SinglePhase
            ThreePhase
            DirectCurrent

        End Enum

        Private _InstallationMethod As InstallationMethod
        Public Property InstallationMethod() As InstallationMethod
            Get
                Return _InstallationMethod
            End Get
            Set(ByVal value As InstallationMethod)
                _InstallationMethod = value
            End Set
        End Property

        ''' <summary>
        ''' Links this installation to another CableInstallation. The constructor does not set it,
        ''' so it stays Nothing until assigned.
        ''' </summary>
        Private _SinglePhaseCableInstallation As CableInstallation
        Public Property SinglePhaseCableInstallation() As CableInstallation
            Get
                Return _SinglePhaseCableInstallation
            End Get
            Set(ByVal value As CableInstallation)
                _SinglePhaseCableInstallation = value
            End Set
        End Property

        Private _Phase As EnumInstallationPhase
        Public Property Phase() As EnumInstallationPhase
            Get
                Return _Phase
            End Get
            Set(ByVal value As EnumInstallationPhase)
                _Phase = value
            End Set
        End Property

        Private _CableValues As New List(Of CableValue)
        Public Property CableValues() As List(Of CableValue)
            Get
                Return _CableValues
            End Get
            Set(ByVal value As List(Of CableValue))
                _CableValues = value
            End Set
        End Property

        ''' <summary>
        ''' Walks CableValues in list order and returns the first row whose Size equals the argument
        ''' exactly. A size computed as 0.1 * 3 therefore does not match a stored 0.3. It returns
        ''' Nothing when no row matches.
        ''' </summary>
        Public Function getSize(ByVal Size As Double) As CableValue

            For Each c As CableValue In CableValues
                If c.Size = Size Then
                    Return c
                End If
            Next

            Return Nothing

        End Function

        Public Sub New(ByVal ph As EnumInstallationPhase, ByVal c As Cable, ByVal im As InstallationMethod)
            _Phase = ph
            _InstallationMethod = im
            ' Registration happens last, so the cable's list never holds an installation whose
            ' Phase and InstallationMethod are still unset. Constructing twice with the same
            ' arguments adds two separate entries. If c is Nothing, this line throws
            ' NullReferenceException and the installation is never registered.
            c.CableInstallations.Add(Me)
        End Sub

    End Class


End Class
End Namespace
