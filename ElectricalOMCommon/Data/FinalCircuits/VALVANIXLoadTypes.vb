' Builds an in-memory catalogue of VALVANIX load types from an XML file and offers lookups by ID
' or by EOM kind, split by phase. Each type is stored twice: in the phase-keyed dictionary for ID
' lookups, and in a per-phase list for scanning. A type whose Phase is 1 goes under key "1"; every
' other phase goes under key "3". The shared import routine works on XML files only and merges new
' user-defined types into the global types file without touching any loaded instance.
Imports System.IO
Imports ElectricalEOM.Data.FinalCircuits
Imports System.Globalization
Imports CDBNull = System.DBNull
Imports ElectricalEOM.Data.Hierarchy.Electrical
Imports ElectricalEOM.Data.Hierarchy
Imports ElectricalEOM.Data.Locations
Imports System.Threading

Namespace Data.FinalCircuits
    <Serializable()> Public Class VALVANIXLoadTypes

        ''' <summary>
        ''' Outer key is the phase as text ("1" or "3"); inner key is the type ID, unique within its
        ''' phase.
        ''' </summary>
        Private _data As Dictionary(Of String, Dictionary(Of String, VALVANIXLoadType))
        Public ReadOnly Property Data As Dictionary(Of String, Dictionary(Of String, VALVANIXLoadType))
            Get
                Return _data
            End Get
        End Property

#Region "Properties"

        Private _SinglePhaseVALVANIXLoadTypes As List(Of VALVANIXLoadType)
        Private _ThreePhaseVALVANIXLoadTypes As List(Of VALVANIXLoadType)
        Public ReadOnly Property SinglePhaseVALVANIXLoadTypes As List(Of VALVANIXLoadType)
            Get
                Return _SinglePhaseVALVANIXLoadTypes
            End Get
        End Property

        Public ReadOnly Property ThreePhaseVALVANIXLoadTypes As List(Of VALVANIXLoadType)
            Get
                Return _ThreePhaseVALVANIXLoadTypes
            End Get
        End Property

        ''' <summary>
        ''' Only the keys "1" and "3" exist, so Phase 2 or 4 finds no bucket and the dictionary
        ''' indexer throws. Zero or a negative phase returns Nothing without any lookup.
        ''' </summary>
        Public Function GetVALVANIXLoadType(ID As String, Phase As Integer) As VALVANIXLoadType
            If Phase > 0 Then
                If _data(Phase.ToString).ContainsKey(ID) Then
                    Return _data(Phase.ToString)(ID)
                End If
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Any phase other than 1 searches the three-phase list, so Phase 0 or 2 is treated as
        ''' three-phase here. The first type whose EOM matches wins, and Nothing is returned when
        ''' none does.
        ''' </summary>
        Public Function GetVALVANIXLoadIDTypeFromEOMID(EOM_Kind_ID As String, Phase As Integer) As String
            Dim Types As List(Of VALVANIXLoadType)
            If Phase = 1 Then
                Types = Me.SinglePhaseVALVANIXLoadTypes
            Else
                Types = Me.ThreePhaseVALVANIXLoadTypes
            End If
            For Each tp In Types
                If tp.EOM = EOM_Kind_ID Then
                    Return tp.ID
                End If
            Next
            Return Nothing
        End Function

#End Region

        ''' <summary>
        ''' Creates both phase buckets and both lists empty so that lookups on an empty catalogue
        ''' return Nothing instead of failing on a missing key.
        ''' </summary>
        Public Sub New()
            _data = New Dictionary(Of String, Dictionary(Of String, VALVANIXLoadType))
            _data.Add("1", New Dictionary(Of String, VALVANIXLoadType))
            _data.Add("3", New Dictionary(Of String, VALVANIXLoadType))
            _SinglePhaseVALVANIXLoadTypes = New List(Of VALVANIXLoadType)
            _ThreePhaseVALVANIXLoadTypes = New List(Of VALVANIXLoadType)
        End Sub

        Public Sub New(ByVal SourceFile As String)
            Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture

            Dim numDecimalSeparator As String = culture.NumberFormat.CurrencySymbol

            ' Switches the calling thread to en-GB with "." as decimal separator before any type
            ' is read, and restores the original culture when the constructor returns.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")
            Try
            Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
            'start now creating the DB
            _data = New Dictionary(Of String, Dictionary(Of String, VALVANIXLoadType))
            _data.Add("1", New Dictionary(Of String, VALVANIXLoadType))
            _data.Add("3", New Dictionary(Of String, VALVANIXLoadType))
            _SinglePhaseVALVANIXLoadTypes = New List(Of VALVANIXLoadType)
            _ThreePhaseVALVANIXLoadTypes = New List(Of VALVANIXLoadType)
            If System.IO.File.Exists(SourceFile) Then
                Dim XDocVALVANIXLoadTypes As XElement = XElement.Load(SourceFile)
                ' Each child element of the root becomes one type. A repeated ID within the same
                ' phase makes Dictionary.Add throw and abort loading, though the Finally block
                ' still restores the culture.
                For Each el As XElement In XDocVALVANIXLoadTypes.Elements
                    Dim VALVANIXLoadType As New VALVANIXLoadType(el)
                    If VALVANIXLoadType.Phase = 1 Then
                        _SinglePhaseVALVANIXLoadTypes.Add(VALVANIXLoadType)
                        _data("1").Add(VALVANIXLoadType.ID, VALVANIXLoadType)
                    Else
                        _ThreePhaseVALVANIXLoadTypes.Add(VALVANIXLoadType)
                        _data("3").Add(VALVANIXLoadType.ID, VALVANIXLoadType)
                    End If
                Next
            Else
                ' A missing file only shows a message, leaving an empty but usable catalogue.
                MsgBox("Error loading VALVANIX Load types. File not found:" & SourceFile)
            End If
            Finally
                Thread.CurrentThread.CurrentCulture = culture
            End Try
        End Sub

        ''' <summary>
        ''' Appends to the global types file each non-system type from SourceFile whose ID is not
        ''' already used by a non-system type there. System entries on either side are never copied
        ''' or compared. The System attribute must parse with CBool, for example "True" or "False".
        ''' </summary>
        Public Shared Sub ImportTypesFromOpen(ByVal SourceFile As String)
            If System.IO.File.Exists(SourceFile) Then
                Dim NewElements As New List(Of XElement)
                Dim XDocEOM As XDocument = XDocument.Load(GlobalData.FileVALVANIXLoadTypes)
                Dim XDocVALVANIXLoadTypes As XDocument = XDocument.Load(SourceFile)
                For Each el As XElement In XDocVALVANIXLoadTypes.Root.Elements
                    If Not CBool(el.Attribute("System").Value) Then
                        Dim bFound As Boolean = False
                        For Each elEOM As XElement In XDocEOM.Root.Elements
                            If Not CBool(elEOM.Attribute("System").Value) Then
                                If el.Attribute("ID").Value = elEOM.Attribute("ID").Value Then
                                    bFound = True
                                    Exit For
                                End If
                            End If
                        Next
                        ' The new elements are only collected here and added after the scan, so
                        ' two elements in SourceFile with the same new ID are both appended.
                        If Not bFound Then
                            ' Copies the element so it can join the target document without being
                            ' detached from the source document.
                            NewElements.Add(New XElement(el))
                        End If
                    End If
                Next
                ' Saves only when at least one type was added, leaving the file unchanged
                ' otherwise.
                If NewElements.Count > 0 Then
                    For Each el As XElement In NewElements
                        XDocEOM.Root.Add(el)
                    Next
                    XDocEOM.Save(GlobalData.FileVALVANIXLoadTypes)
                End If
            End If
        End Sub

    End Class
End Namespace
