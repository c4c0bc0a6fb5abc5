Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Label settings; each Boolean property switches one item on the board label. The whole object is
''' serialized by BinaryFormatter for the saved default.
''' </summary>
<Serializable>
Public Class BoardLabelInfo

    ''' <summary>
    ''' Short name per label item, keyed by the property name.
    ''' </summary>
    Public Abbreviations As Dictionary(Of String, String)

    Public Show As Boolean
    Public UseInPlaceholders As Boolean

    Public Sub New()
        Abbreviations = New Dictionary(Of String, String)
    End Sub

    Public Shared Function getFile() As String

        ' NEC and all other regulations keep separate default files, so defaults saved under one
        ' are not loaded under the other.
        If (GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.NEC_USA) Then
            Return GlobalData.BoardInfoFile
        Else
            Return GlobalData.BoardInfoFileNEC
        End If
    End Function
    Public Sub SaveAsDefault()
        Try
            Using stream As FileStream = File.Create(getFile())
                Dim fmt As New BinaryFormatter

                fmt.Serialize(stream, Me)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is missing or cannot be read; Init then falls back to Defaut.
    ''' </summary>
    Public Shared Function LoadDefault() As BoardLabelInfo

        If (File.Exists(getFile())) Then
            Try
                Using stream As FileStream = File.OpenRead(getFile())
                    Dim fmt As New BinaryFormatter
                    Dim D As BoardLabelInfo

                    D = fmt.Deserialize(stream)
                    stream.Close()
                    Return D
                End Using

            Catch ex As Exception
                Return Nothing
            End Try
        End If
        Return Nothing
    End Function

    Public Function Clone() As BoardLabelInfo

        Dim D As BoardLabelInfo = New BoardLabelInfo()

        ' Every readable and writable property is a Boolean label item, so this copies which items
        ' are switched on.
        For Each p In Me.GetType().GetProperties()
            If p.CanRead AndAlso p.CanWrite Then
                D.GetType().GetProperty(p.Name).SetValue(D, p.GetValue(Me))
            End If
        Next
        ' Show and UseInPlaceholders are fields, not properties, so the reflection loop above
        ' skips them and they must be copied by hand.
        D.Show = Show
        D.UseInPlaceholders = UseInPlaceholders
        D.Abbreviations = If(Abbreviations Is Nothing, Nothing, New Dictionary(Of String, String)(Abbreviations))
        Return D
    End Function

    ''' <summary>
    ''' Display name for a label item in the settings. NEC uses "Demand" and "Running" wording.
    ''' Names not listed come back unchanged.
    ''' </summary>
    Public Shared Function ProperyName(Name As String) As String

        If (Name = "ConnectedOverDiversifiedPerc") Then Return "Demand factor (Connected/Diversified Load)"
        If (Name = "ConnectedkW") Then Return "Connected kW"
        If (Name = "DiversifiedkW") Then
            If (GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA) Then
                Return "Demand kW"
            Else
                Return "Diversified kW"
            End If
        End If

        If (Name = "DesignA") Then
            If (GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA) Then
                Return "Running Amps (Inc. any Spare %)"
            Else
                Return "Design Amps (Inc. any Spare %)"
            End If

        End If
        If (Name = "DesignAPerPhase") Then
            If (GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA) Then
                Return "Running Amps Per Phase (Inc. any Spare %)"
            Else
                Return "Design Amps Per Phase (Inc. any Spare %)"
            End If

        End If

        If (Name = "RatedAmps") Then Return "Rated Amps"
        If (Name = "MaxIscLimited") Then Return "Fault level at board (rms)"
        If (Name = "RatedkA") Then Return "Rated kA"
        If (Name = "IPRating") Then Return "IP Rating"
        If (Name = "VoltageDrop") Then Return "Voltage drop"
        If (Name = "VoltageDropLimit") Then Return "Voltage drop limit"
        If (Name = "Mounting") Then Return "Mounting"
        If (Name = "Location") Then Return "Location"

        If (Name = "Zs") Then Return "Zs"
        If (Name = "MaxZs") Then Return "MaxZs"
        If (Name = "Voltage") Then Return "Voltage"
        If (Name = "Frequency") Then Return "Frequency"
        If (Name = "ArcFlashLevel") Then Return "Arc flash level"
        If (Name = "ArcFlashEnergy") Then Return "Arc flash energy"
        If (Name = "ArcFault") Then Return "Arc flash fault"
        If (Name = "ArcWorkingDistance") Then Return "Arc flash working dist."
        If (Name = "LoadEndVolts") Then Return "Load End Volts"
        If (Name = "PF") Then Return "Power factor"
        If (Name = "Harmonics") Then Return "3rd Harmonics"

        Return Name
    End Function

    ''' <summary>
    ''' Abbreviation used on the label when the user has set none. Names not listed come back
    ''' unchanged.
    ''' </summary>
    Public Shared Function DefaultAbbreviation(Name As String) As String

        If (Name = "ConnectedOverDiversifiedPerc") Then Return "TDF"
        If (Name = "ConnectedkW") Then Return "TCL"
        If (Name = "DiversifiedkW") Then Return "TDL"

        If (Name = "DesignA") Then
            If (GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA) Then
                Return "Amps"
            Else
                Return "Ib"
            End If

        End If

        If (Name = "RatedAmps") Then Return "Rated Amps"
        If (Name = "MaxIscLimited") Then Return "Fault level (rms)"
        If (Name = "RatedkA") Then Return "Rated kA"
        If (Name = "IPRating") Then Return "IP Rating"
        If (Name = "Mounting") Then Return "Mounting"
        If (Name = "Classification") Then Return "Classification"
        If (Name = "VoltageDrop") Then Return "VD"
        If (Name = "VoltageDropLimit") Then Return "VD Limit"
        If (Name = "Location") Then Return "Location"

        If (Name = "Zs") Then Return "Zs"
        If (Name = "MaxZs") Then Return "MaxZs"
        If (Name = "Voltage") Then Return "Voltage"
        If (Name = "Frequency") Then Return "Frequency"
        If (Name = "ArcFlashLevel") Then Return "Arc flash level"
        If (Name = "ArcFlashEnergy") Then Return "Arc flash energy"
        If (Name = "ArcFault") Then Return "Arc flash fault"
        If (Name = "ArcWorkingDistance") Then Return "Arc flash working dist."
        If (Name = "LoadEndVolts") Then Return "Load End Volts"
        If (Name = "PF") Then Return "PF"
        If (Name = "kVA") Then Return "kVA"
        If (Name = "kVAr") Then Return "kVAr"

        If (Name = "DesignAPerPhase") Then
            If (GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA) Then
                Return "Current per phase"
            Else
                Return "Ib per phase"
            End If

        End If
        If (Name = "Harmonics") Then Return "3rd Harmonics"

        Return Name
    End Function

    ''' <summary>
    ''' Factory settings; any item not set here stays False.
    ''' </summary>
    Public Shared Function Defaut() As BoardLabelInfo

        Dim n As New BoardLabelInfo

        n.Show = True
        n.UseInPlaceholders = False
        n.ConnectedkW = True
        n.DiversifiedkW = True
        n.ConnectedOverDiversifiedPerc = True

        n.RatedAmps = False
        n.MaxIscLimited = True
        n.RatedkA = False
        n.Mounting = False
        n.IPRating = False
        n.Classification = False

        n.Location = False

        n.Voltage = True
        n.Frequency = False
        n.ArcFlashLevel = False
        n.ArcFlashEnergy = False
        n.ArcFault = False
        n.ArcWorkingDistance = False
        n.LoadEndVolts = False
        n.DesignA = True
        n.PF = False
        n.kVA = False
        n.kVA = False
        n.Harmonics = False

        DefaultAbbreviations(n)

        Return n


    End Function
    ''' <summary>
    ''' Replaces any existing dictionary with one default entry per label item property.
    ''' </summary>
    Public Shared Sub DefaultAbbreviations(d As BoardLabelInfo)
        d.Abbreviations = New Dictionary(Of String, String)

        For Each p In d.GetType().GetProperties()
            If p.CanRead AndAlso p.CanWrite Then
                d.Abbreviations.Add(p.Name, DefaultAbbreviation(p.Name))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saved defaults if they load, otherwise factory settings.
    ''' </summary>
    Public Shared Function Init() As BoardLabelInfo
        Try
            Dim n As BoardLabelInfo
            n = BoardLabelInfo.LoadDefault()

            If (n Is Nothing) Then

                Return BoardLabelInfo.Defaut()
            Else
                Return n
            End If
        Catch ex As Exception
            Return BoardLabelInfo.Defaut()
        End Try

    End Function
    Public Property ConnectedkW As Boolean
    Public Property DiversifiedkW As Boolean
    Public Property ConnectedOverDiversifiedPerc As Boolean
    Public Property PF As Boolean
    Public Property kVA As Boolean
    Public Property kVAr As Boolean
    Public Property Harmonics As Boolean
    Public Property DesignA As Boolean
    Public Property DesignAPerPhase As Boolean
    Public Property RatedAmps As Boolean
    Public Property MaxIscLimited As Boolean
    Public Property RatedkA As Boolean
    Public Property VoltageDrop As Boolean
    Public Property VoltageDropLimit As Boolean
    Public Property Classification As Boolean
    Public Property IPRating As Boolean
    Public Property Mounting As Boolean
    Public Property Location As Boolean

    Public Property Zs As Boolean

    Public Property MaxZs As Boolean
    Public Property Voltage As Boolean
    Public Property LoadEndVolts As Boolean
    Public Property Frequency As Boolean
    Public Property ArcFlashLevel As Boolean

    Public Property ArcFlashEnergy As Boolean
    Public Property ArcFault As Boolean
    Public Property ArcWorkingDistance As Boolean

    ''' <summary>
    ''' Adds a line break only when text already exists, so the label has no leading blank line and
    ''' each item sits on its own line.
    ''' </summary>
    Public Sub checkLine(ByRef t As String)
        If (t.Length > 0) Then t = t & vbCrLf
    End Sub

    Public Sub FixAbbreviations()
        If (Me.Abbreviations Is Nothing) Then
            DefaultAbbreviations(Me)
        Else
            For Each p In Me.GetType().GetProperties()
                If p.CanRead AndAlso p.CanWrite Then

                    ' A loaded dictionary may lack a key or hold an empty string. Both get the
                    ' default, so the Abbreviations(name) lookups in getLabelString never throw
                    ' and no line starts with a bare colon.
                    If Not (Abbreviations.ContainsKey(p.Name)) Then
                        Abbreviations.Add(p.Name, DefaultAbbreviation(p.Name))
                    ElseIf (Abbreviations(p.Name).Length = 0) Then
                        Abbreviations(p.Name) = DefaultAbbreviation(p.Name)
                    End If
                End If
            Next
        End If
    End Sub

    Public Function getLabelString(d As ElectricalOMCommon.db) As String

        ' Must run before any Abbreviations lookup below.
        FixAbbreviations()

        ' Inverter loads get no label at all.
        If (d.InverterLoad) Then Return ""
        ' originalBoard keeps the board passed in, so rated kA, voltage drop limit, classification, IP
        ' rating, mounting, location and the arc-flash check stay with this board even when d is
        ' replaced below.
        Dim originalBoard As db = d
        ' When this board and its DB parent are both coupled nodes under a DB grandparent, and a
        ' coupled load source exists, the load and current figures may come from that source
        ' instead.
        If Not (d.Parent Is Nothing) AndAlso d.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB _
              AndAlso Not (d.Parent.Parent Is Nothing) AndAlso d.Parent.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB _
              AndAlso d.isCoupledNode AndAlso DirectCast(d.Parent, db).isCoupledNode _
             AndAlso Not (d.CoupledSwitchboardLoadSourceDB Is Nothing) Then
            Dim source As db = d.CoupledSwitchboardLoadSourceDB

            ' d switches to the source only when the source has more than one parallel switch and
            ' at least one of them sits under a different parent than the source; otherwise d
            ' stays this board.
            If (source.ParallelSwitchesCount > 1) Then
                For Each parallelSwitch As db In source.ParallelSwitches
                    If (parallelSwitch.Parent Is source.Parent) Then
                    Else
                        d = source
                        Exit For
                    End If
                Next
            End If
        End If

        ' Items always appear in the order of the blocks below, whatever order the settings list
        ' them in.
        Dim labelText As String = ""
        Dim ar As String = ""

        If ConnectedkW Then
            labelText = labelText & ar & Abbreviations("ConnectedkW") & ": " & d.getTotalkWatts_Connected(1).ToString("F2") & "kW"
        End If
        If DiversifiedkW Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("DiversifiedkW") & ": " & d.getTotalkWatts_DF(1).ToString("F2") & "kW"
        End If
        If Me.ConnectedOverDiversifiedPerc Then
            checkLine(labelText)
            ' Demand factor is diversified over connected load as a rounded percent, e.g. 40 kW
            ' over 50 kW gives 80%. A zero or negative connected load shows 100% instead of
            ' dividing by zero.
            If (d.getTotalkWatts_Connected(1) > 0) Then
                labelText = labelText & ar & Me.Abbreviations("ConnectedOverDiversifiedPerc") & ": " & Math.Round(100 * (d.getTotalkWatts_DF(1) / d.getTotalkWatts_Connected(1))) & "%"
            Else
                labelText = labelText & ar & Me.Abbreviations("ConnectedOverDiversifiedPerc") & ": 100" & "%"
            End If

        End If
        If PF Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("PF") & ": " & d.PF_REPORT.ToString("F2")
        End If
        If kVA Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("kVA") & ": " & d.getTotalkVA(1).ToString("F2") & "kVA"
        End If
        If kVAr Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("kVAr") & ": " & d.getTotalkVAR(1).ToString("F2") & "kVAr"
        End If
        If (Harmonics) Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("Harmonics") & ": " & Math.Round(d.Harmonic_total_per) & "%"
        End If

        If DesignA Then
            checkLine(labelText)

            labelText = labelText & ar & Abbreviations("DesignA") & ": " & d.InfoIbDB

        End If

        If Me.DesignAPerPhase Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("DesignAPerPhase") & " L1:" & d.InfoDesignLoad_L1 & " L2:" & d.InfoDesignLoad_L2 & " L3:" & d.InfoDesignLoad_L3
        End If

        If RatedAmps Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("RatedAmps") & ": " & d.BoardRating & "A"
        End If
        If MaxIscLimited Then
            checkLine(labelText)
            ' Prospective and limited fault currents are compared at two decimals. When they are
            ' equal only one value is shown, otherwise both as "x kA/Limited: y kA". Currents are
            ' in amps and divided by 1000, e.g. 12500 becomes 12.5.
            If (Math.Round(d.maxIscNonLimited, 2) = Math.Round(d.LimitedFaults_IscMax, 2)) Then
                labelText = labelText & ar & Abbreviations("MaxIscLimited") & ": " & MyRound(d.LimitedFaults_IscMax / 1000, 2) & "kA"
            Else
                labelText = labelText & ar & Abbreviations("MaxIscLimited") & ": " & MyRound(d.maxIscNonLimited / 1000, 2) & "kA" & "/Limited: " &
                    MyRound(d.LimitedFaults_IscMax / 1000, 2) & "kA"
            End If
        End If
        If RatedkA Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("RatedkA") & ": " & originalBoard.BoardFaultLevel & "kA"
        End If
        If VoltageDrop Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("VoltageDrop") & ": " & d.VD_TOTAL_REPORT & "%"
        End If

        If VoltageDropLimit Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("VoltageDropLimit") & ": " & originalBoard.MaxVDBoard() & "%"
        End If
        If Classification Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("Classification") & ": " & originalBoard.Classification
        End If
        If (IPRating) Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("IPRating") & ": " & originalBoard.IPRating
        End If

        If (Mounting) Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("Mounting") & ": " & originalBoard.Mounting

        End If
        If (Location) Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("Location") & ": " & originalBoard.PremisesSettings.PremisesTypeDescription

        End If

        If (Zs) Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("Zs") & ": " &
                MyRound(d.ZsOnEarthFault, 4) & "Ω"
        End If
        If (MaxZs) Then
            checkLine(labelText)
            ' When a VSD clearing time is in effect, the maximum Zs is reported as N/A.
            labelText = labelText & ar & Abbreviations("MaxZs") & ": " &
                If(d.VSDClearingTimeInEffect() > 0, "N/A", MyRound(d.max_zs_for_report, 4) & "Ω")
        End If
        If (Voltage) Then
            checkLine(labelText)
            ' Type 1 boards show the phase voltage, all others the three-phase voltage.
            labelText = labelText & ar & Abbreviations("Voltage") & ": " & MyRound(If(d.type = 1, d.VoltsPhase, d.VoltsThreePhase), 2).ToString("F2") & "V"
        End If
        If (LoadEndVolts) Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("LoadEndVolts") & ": " & d.InfoVoltsLoadEnd

        End If
        If (Frequency) Then
            checkLine(labelText)
            labelText = labelText & ar & Abbreviations("Frequency") & ": " & d.Frequency & "Hz"

        End If

        ' With no arc calculation on the original board, none of the four arc-flash lines appear
        ' even when switched on.
        If (ArcFlashEnergy OrElse ArcFault OrElse ArcWorkingDistance OrElse ArcFlashLevel) AndAlso Not (originalBoard.ArcCalcIsolator Is Nothing) Then

            ' Incident energy is worked out once and passed to cal for the level text.
            Dim Iaeq As Double = originalBoard.ArcCalcIsolator.Incident_Energy(Nothing)
            If (ArcFlashLevel) Then
                Dim newValue As String = ""
                Dim color As System.Drawing.Color
                Dim Warningflag As Boolean
                originalBoard.ArcCalcIsolator.cal(newValue, color, Iaeq, Warningflag)
                checkLine(labelText)
                labelText = labelText & ar & Abbreviations("ArcFlashLevel") & ": " & newValue
            End If
            If (ArcFlashEnergy) Then
                checkLine(labelText)
                labelText = labelText & ar & Abbreviations("ArcFlashEnergy") & ": " & originalBoard.ArcCalcIsolator._schematic_e_rating & "cal/cm²"

            End If
            If (ArcFault) Then
                checkLine(labelText)
                labelText = labelText & ar & Abbreviations("ArcFault") & ": " & originalBoard.ArcCalcIsolator._schematic_ia & "kA"

            End If
            If (ArcWorkingDistance) Then
                checkLine(labelText)
                labelText = labelText & ar & Abbreviations("ArcWorkingDistance") & ": " & originalBoard.ArcCalcIsolator.DistancePerson & "mm"
            End If
        End If

        Return labelText
    End Function
End Class
