Imports System.Text.RegularExpressions
Imports ElectricalOMCommon

Public Class PDEOMCPDMaping
    ''' <summary>
    ''' This must be set before the form loads, since SetMaps enumerates it.
    ''' </summary>
    Friend to_map As List(Of String)

    ''' <summary>
    ''' Keys are device names from the first column. Values are family ids of the form
    ''' manufacturer_typeId_familyId.
    ''' </summary>
    Friend mappings As New Dictionary(Of String, String)

    'Words too common to be informative when matching names
    Private Shared ReadOnly AutoSelectStopWords As New HashSet(Of String) From {
        "mccb", "mcb", "acb", "rcbo", "fuse", "type", "general", "new", "std",
        "hrc", "bs", "en", "iec", "the", "devices", "frame", "fixed"}


    Private Sub ButtonAutoSelect_Click(sender As Object, e As EventArgs) Handles ButtonAutoSelect.Click
        'Selects an EOM family for each unmapped Amtech device automatically.
        'Auto selected records are marked in italics until the user reviews them
        'and selects another device.
        Dim autoSelected As Integer = 0
        Dim unmatched As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        Try
            InitVariables.ProdectiveDeviceSelector.Init()
            Dim library As List(Of Xml.Linq.XElement) = InitVariables.ProdectiveDeviceSelector.manufactureIndex
            ' One italic font object is shared by every cell that is auto selected in this run.
            Dim autoFont As New Font(DataGridView1.DefaultCellStyle.Font, FontStyle.Italic)
            For Each row As DataGridViewRow In DataGridView1.Rows
                Dim pdKey As String = TryCast(row.Cells(0).Value, String)
                ' Rows already in mappings, whether loaded or picked by the user, are never
                ' overwritten. Running auto select again only fills rows that are still unmapped.
                If String.IsNullOrEmpty(pdKey) OrElse mappings.ContainsKey(pdKey) Then
                    Continue For
                End If
                Dim description As String = Nothing
                Dim familyId As String = AutoSelectFamily(pdKey, library, description)
                If familyId Is Nothing Then
                    unmatched += 1
                Else
                    mappings(pdKey) = familyId
                    row.Cells(1).Value = description
                    row.Cells(1).Style.Font = autoFont
                    autoSelected += 1
                End If
            Next
        Finally
            Me.Cursor = Cursors.Default
        End Try
        Dim message As String
        ' Both counts are zero when every row was skipped or the grid has no rows.
        If autoSelected = 0 AndAlso unmatched = 0 Then
            message = "All devices are already mapped."
        Else
            message = autoSelected & " device(s) selected automatically (shown in italics). Please review them before you continue."
            If unmatched > 0 Then
                message = message & vbCrLf & unmatched & " device(s) could not be matched and still need a selection."
            End If
        End If
        MessageBox.Show(message, "Auto select", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Shared Function AutoSelectFamily(pd_key As String, library As List(Of Xml.Linq.XElement), ByRef description As String) As String
        'Tries to find the best matching EOM family for an Amtech device name.
        'Returns the family id (manufacturer_type_family, for example Hager_62_1426)
        'or nothing when there is no confident match. The family description with
        'the family type is written into description.
        description = Nothing
        If library Is Nothing OrElse library.Count = 0 Then
            Return Nothing
        End If
        Dim generic As Xml.Linq.XElement = library.FirstOrDefault(Function(m) AttrN(m) = "Generic")
        Dim manufacturer As Xml.Linq.XElement = AutoSelectManufacturer(pd_key, library, generic)
        Dim types As List(Of Integer) = AutoSelectDeviceTypes(pd_key)
        Dim family As String = BestFamily(pd_key, manufacturer, types, description)
        ' Generic is tried only when every family of the brand scored below 1. The reference check
        ' keeps Generic from being scored twice. BestFamily writes description only on success, so
        ' it is still Nothing at this point.
        If family Is Nothing AndAlso generic IsNot Nothing AndAlso Not (manufacturer Is generic) Then
            family = BestFamily(pd_key, generic, types, description)
        End If
        Return family
    End Function

    ''' <summary>
    ''' description is written only when a family reaches the threshold.
    ''' </summary>
    Private Shared Function BestFamily(pd_key As String, manufacturer As Xml.Linq.XElement, types As List(Of Integer), ByRef description As String) As String
        'Scores every family of the supplied manufacturer and returns the best one,
        'or nothing when the best score is below a minimum confidence.
        If manufacturer Is Nothing Then
            Return Nothing
        End If
        Dim bestId As String = Nothing
        Dim bestDescription As String = Nothing
        ' Starting at -999 lets any family become the best even with a negative score. Only the
        ' threshold below decides whether it is accepted.
        Dim bestScore As Double = -999
        Dim typeCode As Integer
        For Each [type] In manufacturer.Elements
            ' When kind words are found, types whose T attribute is missing, not an integer or not
            ' in the list are skipped. When there are no kind words, every type is scored.
            If types.Count > 0 AndAlso ([type].Attribute("T") Is Nothing OrElse Not Integer.TryParse([type].Attribute("T").Value, typeCode) OrElse Not types.Contains(typeCode)) Then
                Continue For
            End If
            For Each fam In [type].Elements
                Dim score As Double = ScoreFamily(pd_key, [type], fam)
                ' Strict greater-than keeps the first family in document order on a tie.
                If score > bestScore Then
                    bestScore = score
                    bestId = AttrN(manufacturer) & "_" & AttrI([type]) & "_" & AttrI(fam)
                    bestDescription = AttrN(manufacturer) & " " & AttrN([type]) & " " & AttrN(fam)
                End If
            Next
        Next
        ' A family matched on one plain word alone scores 1, so it drops below the threshold once
        ' any unmentioned family token costs 0.15.
        If bestScore < 1 Then
            'not confident enough. leave the device for the user to select
            Return Nothing
        End If
        description = bestDescription
        Return bestId
    End Function

    Private Shared Function AutoSelectManufacturer(pd_key As String, library As List(Of Xml.Linq.XElement), generic As Xml.Linq.XElement) As Xml.Linq.XElement
        'Works out which manufacturer the device belongs to. The Amtech brand prefix is taken
        'from the first token (BS, Hager, MK...). Unbranded devices end up in the Generic manufacturer.
        Dim prefix As String = Compact(pd_key.Split(" "c)(0))
        ' A device whose first word is BS or Generic is treated as unbranded.
        If prefix = "bs" OrElse prefix = "generic" Then
            Return generic
        End If
        ' Compares the compacted first word of each manufacturer name. When several names share
        ' it, the shortest full name wins. No match falls back to Generic, which may itself be
        ' Nothing.
        Dim matched As Xml.Linq.XElement = library.Where(Function(m) Compact(AttrN(m).Split(" "c)(0)) = prefix).OrderBy(Function(m) AttrN(m).Length).FirstOrDefault()
        Return If(matched, generic)
    End Function

    Private Shared Function AutoSelectDeviceTypes(text As String) As List(Of Integer)
        'Maps device kind words in the Amtech name to the device type codes of the
        'library: 0 MCB, 1 fuse, 2 RCBO, 3 MCCB, 4 ACB, 5 RCD, 6 RCCB,
        '7 MCB isolator, 8 residual current isolator, 9 MCCB isolator.
        Dim paddedText As String = " " & Norm(text) & " "
        ' The first matching branch wins, so the order matters: a name with both "fuse" and "mcb"
        ' maps to fuses only. The padding lets whole-word patterns such as " rcd " match at either
        ' end of the name. " rcbo" and " mccb" have no trailing space, so they also match longer
        ' words.
        If Regex.IsMatch(paddedText, " rcbo|afdd") Then
            Return New List(Of Integer) From {2}
        ElseIf Regex.IsMatch(paddedText, " rccb ") Then
            Return New List(Of Integer) From {6}
        ElseIf Regex.IsMatch(paddedText, " mccb|moulded") Then
            Return New List(Of Integer) From {3, 9}
        ElseIf Regex.IsMatch(paddedText, " acb |air circuit") Then
            Return New List(Of Integer) From {4}
        ElseIf Regex.IsMatch(paddedText, " fuse") Then
            Return New List(Of Integer) From {1}
        ElseIf Regex.IsMatch(paddedText, " mcb |miniature") Then
            Return New List(Of Integer) From {0, 7}
        ElseIf Regex.IsMatch(paddedText, " rcd ") Then
            Return New List(Of Integer) From {5}
        End If
        Return New List(Of Integer)
    End Function

    Private Shared Function ScoreFamily(pd_key As String, t As Xml.Linq.XElement, f As Xml.Linq.XElement) As Double
        'Scores how well the device name matches an EOM family. Configuration tokens
        'of the Amtech name (the part after the brand prefix) are matched against the
        'family attributes using a small set of heuristics. A higher score is better.
        Dim familyText As String = AttrN(t) & " " & AttrN(f)
        Dim familyUnits As HashSet(Of String) = Units(familyText)
        Dim familyTokens As List(Of String) = Tokens(familyText, 2)
        ' Skip(1) drops the first token of two or more characters, normally the brand prefix that
        ' AutoSelectManufacturer already used.
        Dim configTokens As List(Of String) = Tokens(pd_key, 2).Skip(1).ToList()
        Dim score As Double = 0
        '--- token matching
        For Each token As String In configTokens
            If AutoSelectStopWords.Contains(token) Then
                Continue For
            End If
            Dim weight As Double = If(HasDigit(token), 3, 1)
            Dim compactToken As String = Compact(token)
            ' Units holds compacted single tokens plus pairs and triples, so a device token "6ka"
            ' matches "6 kA" split over two family tokens.
            If familyUnits.Contains(compactToken) Then
                score += weight
            ElseIf familyTokens.Any(Function(x) HasDigit(x) AndAlso x.Length >= 4 AndAlso compactToken.StartsWith(Compact(x))) Then
                score += weight * 0.6
            Else
                If HasDigit(token) AndAlso HasLetter(token) Then
                    'compound value like 10B, 6kA or 415V. match its parts
                    Dim alphaNumericMatch As Boolean = False
                    ' Parts of "10b" is just "10", because single letters are dropped. Each
                    ' numeric part found as a whole family token adds 1.5, and the checks below
                    ' are skipped.
                    For Each part As String In Parts(token)
                        If HasDigit(part) AndAlso familyTokens.Contains(part) Then
                            score += 1.5
                            alphaNumericMatch = True
                        End If
                    Next
                    If alphaNumericMatch Then
                        Continue For
                    End If
                End If
                ' This is the reverse case: a bare number such as "63" that is the numeric part of
                ' a family token such as "63a" adds 2.
                If HasDigit(token) AndAlso familyTokens.Any(Function(x) HasDigit(x) AndAlso HasLetter(x) AndAlso Parts(x).Contains(token)) Then
                    score += 2
                ElseIf Not HasDigit(token) AndAlso token.Length >= 3 AndAlso familyTokens.Any(Function(x) x.Length > token.Length AndAlso x.StartsWith(token)) Then
                    'word attribute may be abbreviated in the device name
                    score += 0.6
                End If
            End If
        Next
        Dim compactTokens As List(Of String) = familyTokens.Select(Function(x) Compact(x)).ToList()
        '--- compound configuration tokens made of two neighbouring tokens
        For i As Integer = 0 To configTokens.Count - 2
            ' Neighbouring tokens are joined, so "16" and "ka" become "16ka" and score 2 when the
            ' family has that token.
            Dim combo As String = Compact(configTokens(i) & configTokens(i + 1))
            If HasDigit(combo) AndAlso compactTokens.Contains(combo) Then
                score += 2
            End If
        Next
        '--- device type/characteristic, for example B, C, D or K
        Dim typeMatch = System.Text.RegularExpressions.Regex.Match(pd_key, "(type|curve|char\.?)\s*([bcdk])\b", RegexOptions.IgnoreCase)
        If typeMatch.Success Then
            Dim amtechType As String = typeMatch.Groups(2).Value.ToUpper()
            If Regex.IsMatch(familyText, "(type|curve|char\.?)\s*" & amtechType & "\b", RegexOptions.IgnoreCase) Then
                score += 4
            ElseIf Regex.IsMatch(familyText, "(type|curve|char\.?)\s*[bcdk]\b", RegexOptions.IgnoreCase) Then
                score -= 6
            End If
        End If
        '--- trip current, for example 10mA
        Dim mAMatch = System.Text.RegularExpressions.Regex.Match(pd_key, "(\d+)\s*mA", RegexOptions.IgnoreCase)
        If mAMatch.Success Then
            ' The leading \b keeps "10mA" from matching "110mA". A family that states a different
            ' mA value loses 4.
            If Regex.IsMatch(familyText, "\b" & mAMatch.Groups(1).Value & "\s*mA", RegexOptions.IgnoreCase) Then
                score += 3
            ElseIf Regex.IsMatch(familyText, "\d+\s*mA", RegexOptions.IgnoreCase) Then
                score -= 4
            End If
        End If
        '--- breaking capacity, for example 6kA
        Dim kaMatch = System.Text.RegularExpressions.Regex.Match(pd_key, "(\d+(?:\.\d+)?)\s*kA", RegexOptions.IgnoreCase)
        If kaMatch.Success Then
            Dim wanted As Double = Double.Parse(kaMatch.Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
            Dim ratedKAs As New List(Of Double)
            For Each ka In f.Elements
                ' Only plain numeric KA_415 values on the family's child elements count. Invariant
                ' parsing reads "6.5" the same under any locale.
                If ka.Attribute("KA_415") IsNot Nothing AndAlso Regex.IsMatch(ka.Attribute("KA_415").Value, "^[\d\.]+$") Then
                    Dim value As Double
                    If Double.TryParse(ka.Attribute("KA_415").Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, value) Then
                        ratedKAs.Add(value)
                    End If
                End If
            Next
            Dim refaccMatch = System.Text.RegularExpressions.Regex.Match(familyText, "(\d+(?:\.\d+)?)\s*kA", RegexOptions.IgnoreCase)
            If refaccMatch.Success Then
                'the family name may state a breaking capacity too
                ratedKAs.Add(Double.Parse(refaccMatch.Groups(1).Value, Globalization.CultureInfo.InvariantCulture))
            End If
            If ratedKAs.Contains(wanted) Then
                score += 2
            ElseIf ratedKAs.Count > 0 Then
                'closest higher rating is better than a lower one
                Dim higher As List(Of Double) = ratedKAs.Where(Function(x) x >= wanted).ToList()
                If higher.Count > 0 Then
                    ' Example: wanting 6 kA when the ratings are 10 and 25 gives 1 - (10 - 6) /
                    ' 100 = 0.96. A gap of 100 kA or more adds nothing, and ratings that are all
                    ' below the wanted value cost 1.
                    score += 1 - Math.Min(1, (higher.Min() - wanted) / 100)
                Else
                    score -= 1
                End If
            End If
        End If
        '--- penalty for family specific vocabulary, such as model numbers,
        '--- that the device name does not mention
        Dim amtechCompact As String = Compact(pd_key)
        ' Each family token that is not a stop word and is not found inside the compacted device
        ' name costs 0.15. A family with two unmentioned words loses 0.3 against an otherwise
        ' equal rival.
        Dim uncommon As Integer = familyTokens.Where(Function(x) Not AutoSelectStopWords.Contains(x) AndAlso Not amtechCompact.Contains(Compact(x))).Count()
        score -= 0.15 * uncommon
        Return score
    End Function

    Private Shared Function AttrN(x As Xml.Linq.XElement) As String
        Return If(x.Attribute("N") IsNot Nothing, x.Attribute("N").Value, "")
    End Function

    Private Shared Function AttrI(x As Xml.Linq.XElement) As String
        Return If(x.Attribute("I") IsNot Nothing, x.Attribute("I").Value, "")
    End Function

    Private Shared Function Norm(s As String) As String
        'lower case and replace everything that is not a letter, a digit or a dot with a space
        Return Regex.Replace(s.ToLowerInvariant(), "[^a-z0-9\.]+", " ").Trim()
    End Function

    Private Shared Function Compact(s As String) As String
        'lower case and keep only letters and digits
        Return Regex.Replace(s.ToLowerInvariant(), "[^a-z0-9]", "")
    End Function

    Private Shared Function Tokens(s As String, min_length As Integer) As List(Of String)
        ' Norm keeps dots, so decimals like "6.5" stay one token. Trimming then removes dots at
        ' either end, so "char." becomes "char".
        Return Norm(s).Split(" "c).Select(Function(x) x.Trim("."c)).Where(Function(x) x.Length >= min_length).ToList()
    End Function

    Private Shared Function Units(s As String) As HashSet(Of String)
        'All the single tokens and their combinations with the next tokens, used to
        'match values that are split over several tokens.
        Dim t = Tokens(s, 1)
        Dim combos As New HashSet(Of String)
        For i As Integer = 0 To t.Count - 1
            combos.Add(Compact(t(i)))
            If i + 1 < t.Count Then
                combos.Add(Compact(t(i) & t(i + 1)))
            End If
            If i + 2 < t.Count Then
                combos.Add(Compact(t(i) & t(i + 1) & t(i + 2)))
            End If
        Next
        Return combos
    End Function

    Private Shared Function Parts(tok As String) As List(Of String)
        ' Returns numbers, with an optional decimal part, and letter runs of two or more. "6ka"
        ' gives "6" and "ka", while "10b" gives only "10".
        Return Regex.Matches(tok, "\d+(\.\d+)?|[a-z]+").Cast(Of Match).Select(Function(m) m.Value).Where(Function(v) v.Length >= 2 OrElse HasDigit(v)).ToList()
    End Function

    Private Shared Function HasDigit(s As String) As Boolean
        Return s.Any(Function(ch) Char.IsDigit(ch))
    End Function

    Private Shared Function HasLetter(s As String) As Boolean
        Return s.Any(Function(ch) Char.IsLetter(ch))
    End Function

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.  

        DataGridViewControlHelper.CreateTopLeftHeaderCells(Me)

    End Sub

    ''' <summary>
    ''' Writes every entry, including auto selections not yet reviewed, and replaces the existing
    ''' file.
    ''' </summary>
    Public Sub save()
        Dim d As New Xml.Linq.XDocument()
        Dim root As New Xml.Linq.XElement("Maps")
        For Each map In Me.mappings.Keys
            Dim ele = New Xml.Linq.XElement("Map", New Xml.Linq.XAttribute("pd", map), New Xml.Linq.XAttribute("eom", Me.mappings(map)))
            root.Add(ele)
        Next
        d.Add(root)
        d.Save(GlobalData.PD_EOM_MAP_File)
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' Mappings are written to disk only here. Cancel leaves the file without the auto
        ' selections, picks and imports made in this session.
        save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub PDEOMCPDMaping_Load(sender As Object, e As EventArgs) Handles Me.Load
        If IO.File.Exists(GlobalData.PD_EOM_MAP_File) Then
            Dim doc As Xml.Linq.XDocument = Xml.Linq.XDocument.Load(GlobalData.PD_EOM_MAP_File)
            For Each map In doc.Root.Elements
                Me.mappings.Add(map.Attribute("pd").Value, map.Attribute("eom").Value)
            Next
        End If
        SetMaps()
    End Sub

    Public Sub SetMaps()
        DataGridView1.SuspendLayout()
        DataGridView1.Rows.Clear()
        'Add the devices to the table.
        For Each item In to_map
            Dim nr(2) As Object
            nr(0) = item
            If mappings.ContainsKey(item) Then
                Dim item_split() As String
                item_split = mappings(item).Split("_")
                ' Ids have the form manufacturer_typeId_familyId, as built by BestFamily and by
                ' the selector click. The parts are read back by position after splitting on
                ' underscores.
                nr(1) = InitVariables.ProdectiveDeviceSelector.getFamelyDesciption(item_split(0), item_split(1), item_split(2))
            Else
                nr(1) = "Select..."
            End If
            DataGridView1.Rows.Add(nr)
        Next
        DataGridView1.ResumeLayout()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Const FAMILY_COLUMN_INDEX As Integer = 1
        Const KEY_COLUMN_INDEX As Integer = 0
        'Checks if the clicked cell is on the family column.
        If e.RowIndex < 0 OrElse e.ColumnIndex <> FAMILY_COLUMN_INDEX Then
            Return
        End If
        'Shows the device selector.
        InitVariables.ProdectiveDeviceSelector.dc = False
        InitVariables.ProdectiveDeviceSelector.AllowAllPhases = True
        InitVariables.ProdectiveDeviceSelector.HideRatings = True
        InitVariables.ProdectiveDeviceSelector.TopMost = True
        Dim result As DialogResult = InitVariables.ProdectiveDeviceSelector.ShowDialog(Me)
        If result = DialogResult.OK Then
            'Updates the device description cell.
            DataGridView1.Rows(e.RowIndex).Cells(FAMILY_COLUMN_INDEX).Value = InitVariables.ProdectiveDeviceSelector.DeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & " " & InitVariables.ProdectiveDeviceSelector.DeviceIn.DeviceFamelyParent.DeviceType.Name & " " & InitVariables.ProdectiveDeviceSelector.DeviceIn.DeviceFamelyParent.Name
            'The key to the dictionaries.
            Dim pd_key As String = DataGridView1.Rows(e.RowIndex).Cells(KEY_COLUMN_INDEX).Value
            Dim eom_value As String = InitVariables.ProdectiveDeviceSelector.DeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "_" & InitVariables.ProdectiveDeviceSelector.DeviceIn.DeviceFamelyParent.DeviceType.Id & "_" & InitVariables.ProdectiveDeviceSelector.DeviceIn.DeviceFamelyParent.Id
            'The user has selected a device of its own, remove the automatic selection styling.
            DataGridView1.Rows(e.RowIndex).Cells(FAMILY_COLUMN_INDEX).Style.Font = Nothing
            If Not mappings.ContainsKey(pd_key) Then
                'Add only the maps defined by the user.
                mappings.Add(DataGridView1.Rows(e.RowIndex).Cells(KEY_COLUMN_INDEX).Value, eom_value)
            Else
                'Change the family id.
                mappings(DataGridView1.Rows(e.RowIndex).Cells(KEY_COLUMN_INDEX).Value) = eom_value
            End If

        End If
        InitVariables.ProdectiveDeviceSelector.TopMost = False
        InitVariables.ProdectiveDeviceSelector.AllowAllPhases = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim save As New SaveFileDialog
        save.FileName = "EOM_PD_DEVICE_MAP.eomdat"
        save.Filter = "EOM data|*.eomdat"
        If save.ShowDialog(Me) = DialogResult.OK Then
            Try
                ' This copies the file on disk, so mappings changed in this session are included
                ' only after OK has saved them.
                IO.File.Copy(GlobalData.PD_EOM_MAP_File, save.FileName, True)
                MessageBox.Show("Export successful!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Error: " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim load As New OpenFileDialog
        load.Filter = "EOM data|*.eomdat"
        If load.ShowDialog(Me) = DialogResult.OK Then
            Try
                Dim doc As Xml.Linq.XDocument = Xml.Linq.XDocument.Load(load.FileName)
                ' Imported entries overwrite existing keys and keep keys that are absent from the
                ' file. Nothing is written to disk until OK.
                For Each map In doc.Root.Elements
                    If Not mappings.ContainsKey(map.Attribute("pd").Value) Then
                        mappings.Add(map.Attribute("pd").Value, map.Attribute("eom").Value)
                    Else
                        mappings(map.Attribute("pd").Value) = map.Attribute("eom").Value
                    End If
                Next
                ' SetMaps rebuilds every row, so the italic marking of auto selections is lost
                ' after an import.
                SetMaps()
                MessageBox.Show("Import successful!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Error: " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        MessageBox.Show("Device settings may not be fully imported. Please review all device configurations after the import process and make any necessary adjustments accordingly.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
End Class
