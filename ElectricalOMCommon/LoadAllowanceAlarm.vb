' Decides whether an element's design current leaves too little of its protective or
' motor-overload rating spare, and if so builds an English or Greek alarm message. KindKey maps
' each element to a settings key: a board key from BoardKinds, or an L-prefixed circuit key. Check
' looks that key up in the shared Settings dictionary and compares it with the computed spare
' percentage. Enabled, SkipBoardsWithSpare and Settings are saved as one XML string by ToText and
' read back by FromText, which LoadFromRegistry and SaveToRegistry wrap around a single registry
' value.
Imports System.Globalization
Imports System.Xml
Imports ElectricalOMCommon.Data.FinalCircuits
Imports Microsoft.Win32
Imports System.Xml.Linq

''' <summary>On-screen alarm forecasting a violation of the per-element-kind load allowance:
''' a user-configurable share of the protective (or motor overload) rating left spare at the
''' design current Ib. Disabled by default.</summary>
Public Class LoadAllowanceAlarm
    ''' <summary>
    ''' Master switch tested first by Check; FromText sets it only when the enabled attribute reads
    ''' true, so it stays off for missing or unreadable settings.
    ''' </summary>
    Public Shared Enabled As Boolean

    ''' <summary>Per-kind settings (key is <see cref="KindKey"/>); missing kinds use
    ''' <see cref="DefaultSetting"/>.</summary>
    Private Shared ReadOnly Settings As New Dictionary(Of String, KindSetting)

    ''' <summary>
    ''' Percent given to every new KindSetting, and so to DefaultSetting and to entries created by
    ''' Setting.
    ''' </summary>
    Public Const DefaultPercent As Double = 20.0
    ''' <summary>
    ''' Serves both as the registry value name and as the XML root element name that IsSettingsText
    ''' tests for.
    ''' </summary>
    Public Const RegistryName As String = "LoadAllowanceAlarm"
    ''' <summary>
    ''' While true, Check skips boards whose SpareLoadPercentage is above zero; FromText resets it
    ''' to true and clears it only for an explicit false.
    ''' </summary>
    Public Shared SkipBoardsWithSpare As Boolean = True

    ''' <summary>
    ''' Limit for one kind: the alarm fires when the spare share falls below Percent, and only while
    ''' On is true and Percent is positive.
    ''' </summary>
    Public Class KindSetting
        Public [On] As Boolean = True
        Public Percent As Double = DefaultPercent
    End Class

    ''' <summary>A board kind whose load is compared against the board's single protective rating.</summary>
    Public Class BoardKind
        Public Key As String
        Public NameEn As String
        Public NameGreek As String
        Public ReadOnly Property Name() As String
            Get
                ' Any lang value other than _en selects the Greek name.
                Return If(lang <> "_en", NameGreek, NameEn)
            End Get
        End Property
    End Class

    ''' <summary>Board kinds with a distinct load limit, in the order they are listed.</summary>
    Public Shared ReadOnly BoardKinds() As BoardKind = {
        New BoardKind With {.Key = "B:DB", .NameEn = "Distribution board", .NameGreek = "Πίνακας διανομής"},
        New BoardKind With {.Key = "B:SWB", .NameEn = "Switchboard", .NameGreek = "Switchboard"},
        New BoardKind With {.Key = "B:BTS", .NameEn = "Busbar system", .NameGreek = "Σύστημα ζυγών (busbar)"},
        New BoardKind With {.Key = "B:JB", .NameEn = "Junction box", .NameGreek = "Κουτί σύνδεσης"},
        New BoardKind With {.Key = "B:LC", .NameEn = "Lighting column", .NameGreek = "Στήλη φωτισμού"},
        New BoardKind With {.Key = "B:TS", .NameEn = "Transfer switch (ATS)", .NameGreek = "Μεταγωγικός διακόπτης (ATS)"},
        New BoardKind With {.Key = "B:TX", .NameEn = "Transformer", .NameGreek = "Μετασχηματιστής"},
        New BoardKind With {.Key = "B:RECT", .NameEn = "Rectifier / DC converter", .NameGreek = "Ανορθωτής / μετατροπέας DC"},
        New BoardKind With {.Key = "B:INV", .NameEn = "Solar PV inverter", .NameGreek = "Αντιστροφέας Φ/Β"},
        New BoardKind With {.Key = "B:MS", .NameEn = "Motor starter", .NameGreek = "Εκκινητής κινητήρα"},
        New BoardKind With {.Key = "B:UPS", .NameEn = "UPS", .NameGreek = "UPS"}
    }

    Public Shared Function LoadKinds() As List(Of FinalCircuitType)
        Return DiversityTemplate.Kinds()
    End Function

    Public Shared Function LoadKindKey(ByVal kind As FinalCircuitType) As String
        ' Phase and type id are joined, so one type id on different phase counts keeps separate
        ' settings; for example phase 3, id 7 gives L3:7.
        Return "L" & kind.Phase & ":" & kind.ID
    End Function

    Public Shared Function BoardKindKey(ByVal b As db) As String
        ' Split boards and boards on an unknown network get no key, so KindKey returns Nothing and
        ' Check raises no alarm for them.
        If b.isSplitDB OrElse b.UnknownNet Then Return Nothing
        ' Codes 100 to 104 select dedicated keys, some refined by a flag; any other code falls
        ' through to busbar, switchboard or distribution board, tested in that order, so the
        ' busbar flag wins over the switchboard flag.
        Select Case b.kind
            Case "100"
                Return If(b.StreetLight, "B:LC", "B:JB")
            Case "101"
                Return "B:TS"
            Case "102"
                ' The rectifier-inverter flag is tested before IsRectifier, so a board with both
                ' set is classed as an inverter.
                If b.IsRectifierInverter Then Return "B:INV"
                Return If(b.IsRectifier, "B:RECT", "B:TX")
            Case "103"
                Return "B:MS"
            Case "104"
                Return "B:UPS"
            Case Else
                If b.BusBarTrunkingSystem Then Return "B:BTS"
                Return If(b.isSwitchboard, "B:SWB", "B:DB")
        End Select
    End Function

    ''' <summary>The owning settings key of an element: board kind (for boards) or circuit kind
    ''' (phase + type id) for the rest; <c>Nothing</c> for excluded lines.</summary>
    Public Shared Function KindKey(ByVal el As element) As String
        Dim b As db = TryCast(el, db)
        If b IsNot Nothing Then Return BoardKindKey(b)
        Dim k As FinalCircuitType = el.TypeElement
        ' Elements with no type, or whose type is spare, PFC or PV panel, get no key and are never
        ' checked.
        If k Is Nothing OrElse k.IsSpare OrElse k.IsPFC OrElse k.IsPVPanel Then Return Nothing
        Return LoadKindKey(k)
    End Function

    ''' <summary>
    ''' Used for editing: unlike SettingForCheck, it inserts a fresh default entry for an unseen
    ''' key, so changes the caller makes stay in Settings and are written by ToText.
    ''' </summary>
    Public Shared Function Setting(ByVal key As String) As KindSetting
        Dim v As KindSetting = Nothing
        If Not Settings.TryGetValue(key, v) Then
            v = New KindSetting
            Settings(key) = v
        End If
        Return v
    End Function

    Private Shared ReadOnly DefaultSetting As New KindSetting

    ''' <summary>
    ''' Read-only lookup for Check: an unseen key falls back to the shared DefaultSetting without
    ''' being added, so checking never enlarges the saved settings.
    ''' </summary>
    Private Shared Function SettingForCheck(ByVal key As String) As KindSetting
        Dim v As KindSetting = Nothing
        If Settings.TryGetValue(key, v) Then Return v
        Return DefaultSetting
    End Function

    ''' <summary>Non-empty text when the element's kind is configured and its load-allowance
    ''' (protective rating still free at the design current <paramref name="ib"/>, expressed as
    ''' a percentage) falls below its limit; for a motor circuit the rating is the user motor
    ''' overload ( <paramref name="inn"/> is then the driver rating). Nothing otherwise (alarm
    ''' disabled, kind not configured or (a distribution board with) a spare).</summary>
    Public Shared Function Check(ByVal el As element, ByVal ib As Double, ByVal inn As Double) As String
        If Not Enabled OrElse el.OmitOverloadForCC() Then Return Nothing
        Dim hasMotorOverload As Boolean = el.HasMotorOverload()
        ' For motor circuits the overload setting replaces the passed rating; the same flag later
        ' picks the message wording.
        If hasMotorOverload Then inn = el.MotorOverloadIr(Nothing)
        ' Only 0 < Ib <= In goes on, so the spare percentage computed below lies between 0 and
        ' just under 100.
        If inn <= 0 OrElse ib <= 0 OrElse ib > inn Then Return Nothing
        Dim key As String = KindKey(el)
        If key Is Nothing Then Return Nothing
        Dim b As db = TryCast(el, db)
        ' Applies to boards only; circuits are never skipped for spare load.
        If b IsNot Nothing AndAlso SkipBoardsWithSpare AndAlso b.SpareLoadPercentage > 0 Then Return Nothing
        Dim s As KindSetting = SettingForCheck(key)
        If Not s.On OrElse s.Percent <= 0 Then Return Nothing
        ' Ib 17 A against In 20 A gives 100*3/20 = 15%, below the default 20%, so the alarm fires;
        ' Ib 16 A gives exactly 20%, which passes because equality is allowed.
        Dim spare As Double = 100 * (inn - ib) / inn
        If spare >= s.Percent Then Return Nothing
        ' Values are rounded only for display; the comparison above used unrounded figures.
        If lang = "_en" Then
            Return "The design current (Ib = " & Math.Round(ib, 2) & " A) leaves " & Math.Round(spare, 1) & "% of the " & If(hasMotorOverload, "motor overload setting", "protective device rating") & " (In = " & Math.Round(inn, 2) & " A) spare, less than the " & s.Percent & "% load allowance set for " & KindName(el) & "."
        Else
            Return "Το ρεύμα σχεδιασμού (Ib = " & Math.Round(ib, 2) & " A) αφήνει " & Math.Round(spare, 1) & "% " & If(hasMotorOverload, "της ρύθμισης υπερφόρτωσης του κινητήρα", "της έντασης του μέσου προστασίας") & " (In = " & Math.Round(inn, 2) & " A) ελεύθερο, λιγότερο από το περιθώριο φορτίου " & s.Percent & "% για: " & KindName(el) & "."
        End If
    End Function

    ''' <summary>
    ''' Gives the board kind's localized name, or the circuit description with its phase count; it
    ''' is empty when nothing matches, for example a board whose BoardKindKey is Nothing.
    ''' </summary>
    Public Shared Function KindName(ByVal el As element) As String
        Dim b As db = TryCast(el, db)
        If b IsNot Nothing Then
            Dim k As String = BoardKindKey(b)
            Dim v = BoardKinds.FirstOrDefault(Function(x) x.Key = k)
            Return If(v Is Nothing, "", v.Name)
        End If
        Return If(el.TypeElement Is Nothing, "", el.TypeElement.Description & " (" & el.TypeElement.Phase & "Ph)")
    End Function

    Public Shared Sub LoadFromRegistry()
        ' A missing or non-string value arrives as Nothing, which FromText treats as no settings:
        ' state reset and the alarm disabled.
        FromText(TryCast(Functions.ValitadeRegistry().GetValue(RegistryName), String))
    End Sub
    Public Shared Sub SaveToRegistry()
        Functions.ValitadeRegistry().SetValue(RegistryName, ToText, RegistryValueKind.String)
    End Sub

    Public Shared Function ToText() As String
        ' Boolean attributes are written as lowercase true/false, which matches the
        ' case-insensitive comparisons in FromText.
        Dim xml As New XElement(RegistryName, New XAttribute("enabled", Enabled), New XAttribute("skipSpare", SkipBoardsWithSpare))
        For Each v As KeyValuePair(Of String, KindSetting) In Settings
            ' The R format with the invariant culture lets the percentage come back exactly
            ' through Double.TryParse in FromText, whatever the locale.
            xml.Add(New XElement("Kind", New XAttribute("key", v.Key), New XAttribute("on", v.Value.On), New XAttribute("percent", v.Value.Percent.ToString("R", CultureInfo.InvariantCulture))))
        Next
        Return xml.ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>True when <paramref name="text"/> parses as a Load Allowance Alarm settings block.</summary>
    Public Shared Function IsSettingsText(ByVal text As String) As Boolean
        If String.IsNullOrWhiteSpace(text) Then Return False
        Try
            ' Only the root element name is compared; attributes and Kind entries are not
            ' validated here.
            Return XElement.Parse(text).Name.LocalName = RegistryName
        Catch ex As XmlException
            Return False
        End Try
    End Function

    Public Shared Sub FromText(ByVal text As String)
        ' Resetting first means absent attributes or kinds take their defaults instead of keeping
        ' earlier values.
        Enabled = False
        SkipBoardsWithSpare = True
        Settings.Clear()
        If String.IsNullOrWhiteSpace(text) Then Return
        Dim xml As XElement
        Try
            xml = XElement.Parse(text)
            Enabled = String.Equals(xml.Attribute("enabled")?.Value, "true", StringComparison.OrdinalIgnoreCase)
            SkipBoardsWithSpare = Not String.Equals(xml.Attribute("skipSpare")?.Value, "false", StringComparison.OrdinalIgnoreCase)
            For Each eachKind As XElement In xml.Elements("Kind")
                Dim key As String = eachKind.Attribute("key")?.Value
                If String.IsNullOrEmpty(key) Then Continue For
                Dim pct As Double
                ' Kinds whose percent is missing or unparsable are dropped, so Check falls back to
                ' the default for them.
                If Double.TryParse(eachKind.Attribute("percent")?.Value, NumberStyles.Float, CultureInfo.InvariantCulture, pct) Then
                    ' Percent is clamped to 0..100, so 150 becomes 100 and -5 becomes 0, which
                    ' disables the kind in Check; on stays true unless it reads false.
                    Settings(key) = New KindSetting With {
                        .On = Not String.Equals(eachKind.Attribute("on")?.Value, "false", StringComparison.OrdinalIgnoreCase),
                        .Percent = Math.Min(100.0, Math.Max(0, pct))}
                End If
            Next
        Catch ex As XmlException
            ' Malformed XML leaves the alarm disabled with no per-kind settings.
            Enabled = False
            Settings.Clear()
        End Try
    End Sub
End Class
