' Loads final-circuit types from an XML file into per-phase lists and into ID-keyed dictionaries
' under the phase keys "1" and "3". When the given path is missing, the file-path constructor
' first copies a default file from the application directory. It then sorts each loaded type by
' Phase and appends built-in power factor corrector, spare and PV panel entries.
' GetFinalCircuitType reads the dictionaries; the parameterless constructor leaves every
' collection empty and the built-ins unset.
Imports System.IO

Namespace Data.FinalCircuits
<Serializable>
Public Class FinalCircuitTypes
    ''' <summary>
    ''' The outer key is the phase as text and the inner key is the type ID; the two lists hold the
    ''' same objects in load order.
    ''' </summary>
    Private _data As Dictionary(Of String, Dictionary(Of String, FinalCircuitType))
    Public _SinglePhaseFinalCircuitTypes As List(Of FinalCircuitType)
    Private _ThreePhaseFinalCircuitTypes As List(Of FinalCircuitType)
    Private _PVPanel As FinalCircuitType
    Private _PowerFactorCorrector As FinalCircuitType
    Private _Spare As FinalCircuitType
    Private _None As FinalCircuitType

    Public ReadOnly Property Data As Dictionary(Of String, Dictionary(Of String, FinalCircuitType))
        Get
            Return _data
        End Get
    End Property

    Public ReadOnly Property SinglePhaseFinalCircuitTypes As List(Of FinalCircuitType)
        Get
            Return _SinglePhaseFinalCircuitTypes
        End Get
    End Property

    Public ReadOnly Property ThreePhaseFinalCircuitTypes As List(Of FinalCircuitType)
        Get
            Return _ThreePhaseFinalCircuitTypes
        End Get
    End Property

    ''' <summary>
    ''' A zero or negative phase, or an unknown ID, gives Nothing; a positive phase other than 1 or
    ''' 3 has no bucket and raises KeyNotFoundException.
    ''' </summary>
    Public Function GetFinalCircuitType(ID As String, Phase As Integer)
        If Phase > 0 Then
            If _data(Phase.ToString).ContainsKey(ID) Then
                Return _data(Phase.ToString)(ID)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    Sub New()
        _data = New Dictionary(Of String, Dictionary(Of String, FinalCircuitType))
        Data.Add("1", New Dictionary(Of String, FinalCircuitType))
        Data.Add("3", New Dictionary(Of String, FinalCircuitType))
        _SinglePhaseFinalCircuitTypes = New List(Of FinalCircuitType)
        _ThreePhaseFinalCircuitTypes = New List(Of FinalCircuitType)
    End Sub


    Sub New(ByVal SourceFile As String)
        _data = New Dictionary(Of String, Dictionary(Of String, FinalCircuitType))
        Data.Add("1", New Dictionary(Of String, FinalCircuitType))
        Data.Add("3", New Dictionary(Of String, FinalCircuitType))
        _SinglePhaseFinalCircuitTypes = New List(Of FinalCircuitType)
        _ThreePhaseFinalCircuitTypes = New List(Of FinalCircuitType)

        ' A file entry that reuses 999 or 1000 in either phase, or 888 in phase 1, makes the later
        ' Add calls throw ArgumentException.
        _PowerFactorCorrector = New FinalCircuitType
        _PowerFactorCorrector.DefaultSymbolName = "PFC"
        _PowerFactorCorrector.DescriptionEn = "PFC"
        _PowerFactorCorrector.DescriptionGreek = "PFC"
        _PowerFactorCorrector.ID = "999"
        _PowerFactorCorrector.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP

        _PVPanel = New FinalCircuitType
        _PVPanel.DefaultSymbolName = "PV_String"
        _PVPanel.DescriptionEn = "Solar PV Panel"
        _PVPanel.DescriptionGreek = "Φωτοβολταϊκό πλαίσιο"
        _PVPanel.ID = "888"

        _Spare = New FinalCircuitType
        _Spare.DefaultSymbolName = Nothing
        _Spare.DescriptionEn = "Spare"
        _Spare.DescriptionGreek = "Εφεδρικό"
        _Spare.ID = "1000"

        ' None is never registered, so GetFinalCircuitType cannot return it; only the None
        ' property exposes it.
        _None = New FinalCircuitType
        _None.DefaultSymbolName = Nothing
        _None.DescriptionEn = "None"
        _None.DescriptionGreek = "None"
        _None.ID = "999999"

        Dim companyName As Object
        Dim installpath As String
        ' A missing target file is replaced by the copy beside the executable; if that copy is
        ' also absent, nothing is created.
        If Not File.Exists(SourceFile) Then
            installpath = My.Application.Info.DirectoryPath & Path.DirectorySeparatorChar
            If File.Exists(installpath & GlobalData.FileFinalCircuitTypes_filname) Then
                File.Copy(installpath & GlobalData.FileFinalCircuitTypes_filname, SourceFile)
            End If
        End If


        If File.Exists(SourceFile) Then
            Dim xl_data As XElement = XElement.Load(SourceFile)
            ' Phase 1 goes to the single-phase bucket and any other Phase value to the three-phase
            ' bucket; a duplicate ID within a bucket throws from Dictionary.Add.
            For Each el As XElement In xl_data.Elements
                Dim fc_type = New FinalCircuitType(el)
                If fc_type.Phase = 1 Then
                    If fc_type.ID = "25" OrElse companyName = "28E6E4456F7E4CB952BE94E" Then
                        fc_type._isOther = True
                    End If
                    _SinglePhaseFinalCircuitTypes.Add(fc_type)
                    _data("1").Add(fc_type.ID, fc_type)
                Else
                    If fc_type.ID = "7" OrElse fc_type.ID = "8" OrElse fc_type.ID = "11" OrElse fc_type.ID = "D73156562B78C3755C2E8DE6" OrElse fc_type.ID = "9346439DD908044AB76043" OrElse fc_type.ID = "5F6ABE424BD20C1BF680A66" OrElse fc_type.ID = "54150FBB2876A09D79FB8ECF" Then
                        fc_type._isOther = True
                    End If
                    _ThreePhaseFinalCircuitTypes.Add(fc_type)
                    _data("3").Add(fc_type.ID, fc_type)
                End If
            Next

            ' Built-ins follow the file entries, so both lists end with the power factor corrector
            ' and then the spare.
            _data("1").Add(_PowerFactorCorrector.ID, _PowerFactorCorrector)
            _SinglePhaseFinalCircuitTypes.Add(_PowerFactorCorrector)
            _data("3").Add(_PowerFactorCorrector.ID, _PowerFactorCorrector)
            _ThreePhaseFinalCircuitTypes.Add(_PowerFactorCorrector)

            _data("1").Add(_Spare.ID, _Spare)
            _SinglePhaseFinalCircuitTypes.Add(_Spare)
            _data("3").Add(_Spare.ID, _Spare)
            _ThreePhaseFinalCircuitTypes.Add(_Spare)

            ' The PV panel is registered for phase 1 only, so looking up ID 888 with phase 3 gives
            ' Nothing.
            _data("1").Add(_PVPanel.ID, _PVPanel)
            _SinglePhaseFinalCircuitTypes.Add(_PVPanel)
        Else
            ' Only a message is shown; the collections stay empty and the built-ins are created
            ' but never registered.
            MsgBox("Error loading circuit types. File not found:" & SourceFile)
        End If
    End Sub

    Public ReadOnly Property PVPanel As FinalCircuitType
        Get
            Return _PVPanel
        End Get
    End Property

    Public ReadOnly Property PowerFactorCorrector As FinalCircuitType
        Get
            Return _PowerFactorCorrector
        End Get
    End Property

    Public ReadOnly Property Spare As FinalCircuitType
        Get
            Return _Spare
        End Get
    End Property

    Public ReadOnly Property None As FinalCircuitType
        Get
            Return _None
        End Get
    End Property
End Class
End Namespace
