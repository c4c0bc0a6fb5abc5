' Lets the user pick one installation method that every cable in a given set can use, then turns
' that choice back into one method key per cable. Init finds the matching entries in the shared
' cables table, keeps only the categories they all share, and fills the category combo. Selecting
' a category rebuilds the method combo from the phase-matching methods the cables have in common.
' getMethodsPerCable reads Method_Codes at ComboBox2's current index, so it needs Init and a
' method selection first. Choosing a conduit or trunking method shows the size and detail
' controls, and the material choice adds or removes the larger conduit sizes.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Public Class InstallationMethodSelector
    Dim IsLoad As Boolean = False
    ''' <summary>
    ''' Category numbers common to all matched cables. Entry i matches combo position i+1, because
    ''' position 0 is the "all methods" entry.
    ''' </summary>
    Friend Categories As New List(Of Integer)
    Dim Method_descriptions As New List(Of String)
    Dim _CableCodes As List(Of String)
    ''' <summary>
    ''' Keys into cables for each cable whose code is in the list given to Init, in the order
    ''' cables.Keys yields them.
    ''' </summary>
    Dim CableConditionsIndex As New List(Of Integer)
    ''' <summary>
    ''' Compared with methods(key)("phase") so that only methods for this phase are offered or
    ''' returned.
    ''' </summary>
    Dim _Phase As Integer = 1

    Sub SetLang()
        If lang = "_en" Then
            Label259.Text = "Category"
            Label260.Text = "Method"
        End If
    End Sub
    ''' <summary>
    ''' The order matters here: matching cables are collected, their categories are intersected, and
    ''' only then is the category combo filled. Setting its index to 0 after Items.Clear raises
    ''' ComboBoxMethodCategory_SelectedIndexChanged, which builds the method list.
    ''' </summary>
    Public Sub Init(CableCodes As List(Of String), phase As Integer)
        IsLoad = False
        Me.SetLang()
        _CableCodes = CableCodes
        Categories.Clear()
        CableConditionsIndex.Clear()
        _Phase = phase

        For Each key As Integer In cables.Keys
            If _CableCodes.Contains(cables(key)("code")) Then
                CableConditionsIndex.Add(key)

                ' The first matching cable seeds Categories, and each later cable replaces it with
                ' the intersection. If no cable matches, Categories stays empty and the combo
                ' holds only the "all methods" entry.
                If CableConditionsIndex.Count = 1 Then
                    For Each item In CType(cables(key)("categories"), System.Collections.IEnumerable)
                        Dim categoryNo As Integer = item
                        Dim toAdd As Boolean = True
                        ' Under the IEC family, or under NEC, category 8 is dropped. Any other
                        ' regulation keeps it.
                        If GlobalData.IsIECFamily() Then


                            If categoryNo = 8 Then toAdd = False
                        Else

                            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                                If categoryNo = 8 Then toAdd = False
                            End If
                        End If
                        If toAdd Then Categories.Add(categoryNo)
                    Next
                Else

                    Dim cats As Integer() = cables(key)("categories")
                    Dim sharedCategories As List(Of Integer) = New List(Of Integer)
                    For Each cat In cats
                        Dim toAdd As Boolean = True

                        If GlobalData.IsIECFamily() Then


                            If cat = 8 Then toAdd = False
                        Else

                            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                                If cat = 8 Then toAdd = False
                            End If
                        End If
                        ' Example: Categories is {1,2,3} and the next cable lists {2,3,8} under
                        ' NEC, so sharedCategories becomes {2,3}.
                        If toAdd AndAlso Categories.Contains(cat) Then sharedCategories.Add(cat)
                    Next
                    Categories = sharedCategories
                End If

            End If
        Next

        ComboBoxMethodCategory.Items.Clear()
        If lang = "_en" Then
            ComboBoxMethodCategory.Items.Add("All methods")
            For Each cat In Categories
                ' Category numbers are 1-based, so category 3 shows the name at index 2.
                ComboBoxMethodCategory.Items.Add(load_data.Method_Catgories_En(cat - 1))
            Next
        Else
            ComboBoxMethodCategory.Items.Add("Όλες οι μεθόδοι")
            For Each cat In Categories

                ComboBoxMethodCategory.Items.Add(load_data.Method_Catgories(cat - 1))
            Next
        End If

        ComboBoxMethodCategory.SelectedIndex = 0

        IsLoad = True
    End Sub
    Dim Method_Codes As New List(Of String)

    Private underComboCreate As Boolean = False
    ''' <summary>
    ''' For each cable, this collects the info codes of methods that match the phase and the
    ''' selected category (index 0 means any category). Codes whose description has a "NOIEC" key
    ''' are skipped under the IEC family or NEC. The lists are then narrowed cable by cable.
    ''' </summary>
    Private Sub ComboBoxMethodCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMethodCategory.SelectedIndexChanged
        underComboCreate = True

        Method_Codes.Clear()
        ComboBox2.Items.Clear()
        Dim mEthodExists As Boolean

        For Each index In CableConditionsIndex
            Dim Core = ""
            ' Cables with core "M" compare their own methods by the "m_id" description key instead
            ' of "id".
            If cables(index)("core") = "M" Then Core = "m_"
            mEthodExists = Method_Codes.Count >= 1
            Dim table As Hashtable = cables(index) 'index = index of the cable
            Dim method_list As New List(Of String)

            For Each key As String In table("methods")
                If methods(key)("phase") = _Phase Then
                    If ComboBoxMethodCategory.SelectedIndex = 0 OrElse methods(key)("category") = Categories(ComboBoxMethodCategory.SelectedIndex - 1) Then
                        Dim toAdd As Boolean = True
                        Dim infoCode As String = methods(key)("info_code")
                        If GlobalData.IsIECFamily() Then


                            If methods_descriptions(infoCode).ContainsKey("NOIEC") Then toAdd = False
                        Else

                            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                                If methods_descriptions(infoCode).ContainsKey("NOIEC") Then toAdd = False
                            End If
                        End If
                        If toAdd Then method_list.Add(infoCode)
                    End If
                End If
            Next


            ' The first cable's list is copied whole. Each later cable keeps only those of its
            ' codes whose id matches the id or m_id of a code already kept. Method_Codes is then
            ' replaced by that cable's codes, so after the loop it holds the last cable's codes.
            ' Example: kept code A has id "X", and this cable's code K has id "X", so K replaces
            ' A.
            If index = CableConditionsIndex(0) Then
                Method_Codes.AddRange(method_list.ToArray)
            Else
                Dim keptCodes As New List(Of String)

                For Each k In method_list
                    Dim id As String = methods_descriptions(k)(Core & "id")
                    Dim mFound = False
                    For Each keptCode In Method_Codes
                        If methods_descriptions(keptCode).containskey("id") AndAlso methods_descriptions(keptCode)("id") = id Then
                            mFound = True

                            Exit For
                        End If

                        If methods_descriptions(keptCode).containskey("m_id") AndAlso methods_descriptions(keptCode)("m_id") = id Then
                            mFound = True

                            Exit For
                        End If
                    Next
                    ' A code appearing twice in method_list is kept once.
                    If mFound AndAlso Not keptCodes.Contains(k) Then
                        keptCodes.Add(k)
                    End If
                Next
                Method_Codes = keptCodes
            End If
        Next

        ' Under NEC the label is the NEC short description, then the language short description,
        ' then its "m_" variant. Other regulations prefix "Method <id> - ". A code with no
        ' matching description adds no item.
        For Each key In Method_Codes
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC Then
                Dim sDesc = methods_descriptions(key)("short_description_nec")
                If Not (sDesc Is Nothing) Then
                    ComboBox2.Items.Add(sDesc)
                ElseIf methods_descriptions(key).ContainsKey("short_description" & lang) Then
                    ComboBox2.Items.Add(methods_descriptions(key)("short_description" & lang))
                ElseIf methods_descriptions(key).ContainsKey("m_short_description" & lang) Then
                    ComboBox2.Items.Add(methods_descriptions(key)("m_short_description" & lang))
                End If
            Else
                If methods_descriptions(key).ContainsKey("short_description" & lang) Then
                    ComboBox2.Items.Add("Method " & methods_descriptions(key)("id") & " - " & methods_descriptions(key)("short_description" & lang))
                ElseIf methods_descriptions(key).ContainsKey("m_short_description" & lang) Then
                    ComboBox2.Items.Add("Method " & methods_descriptions(key)("m_id") & " - " & methods_descriptions(key)("m_short_description" & lang))
                End If
            End If
        Next
        ' Selecting an item raises ComboBox2_SelectedIndexChanged, which sets up the conduit and
        ' trunking controls.
        If ComboBox2.Items.Count > 0 Then
            ComboBox2.SelectedIndex = 0
        End If

        underComboCreate = False
    End Sub
    ''' <summary>
    ''' Maps each matched cable's code to the method key it should use. The first pass looks for a
    ''' phase-matching method with exactly the selected info_code. Otherwise, the second pass takes
    ''' the first phase-matching method whose description id under the cable's core key equals the
    ''' selected method's. A cable with neither gets no entry, and two cables with the same code
    ''' make Dictionary.Add throw.
    ''' </summary>
    Friend Function getMethodsPerCable() As Dictionary(Of String, String)
        Dim ret As New Dictionary(Of String, String)

        ' Assumes ComboBox2's items line up index for index with Method_Codes.
        Dim selected_method As String = Method_Codes(ComboBox2.SelectedIndex)
        Dim code As String, mid_key As String

        For Each index In CableConditionsIndex
            'each cable
            If cables(index)("core") = "M" Then
                mid_key = "m_id"
            Else
                mid_key = "id"
            End If

            ' The selected method's id as seen by this cable's core type. Only the fallback pass
            ' uses it.
            code = methods_descriptions(selected_method)(mid_key)


            Dim table As Hashtable = cables(index) 'index = index of the cable
            Dim isAdded = False
            For Each key As String In table("methods")
                If methods(key)("phase") = _Phase AndAlso methods(key)("info_code") = selected_method Then
                    isAdded = True
                    ret.Add(table("code"), key)
                    Exit For
                End If
            Next

            ' An exact info_code match wins, so the fallback pass runs only without one.
            If isAdded Then Continue For
            For Each key As String In table("methods")
                If methods(key)("phase") = _Phase Then
                    If methods_descriptions(methods(key)("info_code"))(mid_key) = code Then
                        isAdded = True

                        ret.Add(table("code"), key)
                        Exit For
                    End If
                End If
            Next
        Next
        Return ret
    End Function

    Private Sub CheckBoxDefineDetails_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxDefineDetails.CheckedChanged
        ' The detail controls can be edited only while the checkbox is ticked.
        GroupBox1.Enabled = CheckBoxDefineDetails.Checked
    End Sub
    Public hasConduit As Boolean = False
    Public hasTrunking As Boolean = False
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged

        ' Unset combos get defaults: the first entry for sizes and material, the second for bends
        ' and light/heavy.
        If ComboBox18.SelectedIndex < 0 Then ComboBox18.SelectedIndex = 0
        If ComboBox16.SelectedIndex < 0 Then ComboBox16.SelectedIndex = 0
        If InstallationSettingsCombo.SelectedIndex < 0 Then InstallationSettingsCombo.SelectedIndex = 0
        If ComboboxBends.SelectedIndex < 0 Then ComboboxBends.SelectedIndex = 1
        If ComboboxLightHeavy.SelectedIndex < 0 Then ComboboxLightHeavy.SelectedIndex = 1

        hasConduit = False
        hasTrunking = False
        ' The kind is detected from the displayed method text. Conduit is tested first, so text
        ' containing both words counts as conduit. If neither word appears, the detail group and
        ' checkbox are hidden.
        If ComboBox2.SelectedItem IsNot Nothing AndAlso (ComboBox2.SelectedItem.ToString.ToLower.Contains("conduit") OrElse ComboBox2.SelectedItem.ToString.ToLower.Contains("σωλήν") OrElse ComboBox2.SelectedItem.ToString().contains("duct")) Then
            hasConduit = True
        ElseIf ComboBox2.SelectedItem IsNot Nothing AndAlso ComboBox2.SelectedItem.ToString.ToLower.Contains("trunking") Then
            hasTrunking = True
        End If
        GroupBox1.Visible = hasConduit Or hasTrunking
        CheckBoxDefineDetails.Visible = hasConduit Or hasTrunking
        GroupBox1.Enabled = CheckBoxDefineDetails.Checked
        ' Trunking uses the two-dimension size combo. Conduit uses the single-size combo and
        ' conduit panel, and reapplies the material size rule.
        If hasTrunking Then
            Label154.Text = "Size (mm x mm)"
            ComboBox18.Visible = True
            ComboBox16.Visible = False
            PanelConduit.Visible = False
        ElseIf hasConduit Then
            Label154.Text = "Size (mm)"
            ComboBox18.Visible = False
            ComboBox16.Visible = True
            PanelConduit.Visible = True
            FixConduits()
        End If
    End Sub

    ''' <summary>
    ''' Material index 1 removes the sizes from 75 to 300 and reselects the first size, and index 0
    ''' appends them again. The presence of "75" serves as the marker, so repeated calls neither
    ''' duplicate nor over-remove. Any other index leaves the list unchanged.
    ''' </summary>
    Sub FixConduits()
        If InstallationSettingsCombo.SelectedIndex = 1 Then
            'Metallic
            If ComboBox16.Items.Contains("75") Then
                ComboBox16.Items.Remove("75")
                ComboBox16.Items.Remove("94")
                ComboBox16.Items.Remove("100")
                ComboBox16.Items.Remove("110")
                ComboBox16.Items.Remove("125")
                ComboBox16.Items.Remove("150")
                ComboBox16.Items.Remove("225")
                ComboBox16.Items.Remove("300")
                ComboBox16.SelectedIndex = 0
            End If
        ElseIf InstallationSettingsCombo.SelectedIndex = 0 Then
            'Plastic
            If Not ComboBox16.Items.Contains("75") Then
                ComboBox16.Items.Add("75")
                ComboBox16.Items.Add("94")
                ComboBox16.Items.Add("100")
                ComboBox16.Items.Add("110")
                ComboBox16.Items.Add("125")
                ComboBox16.Items.Add("150")
                ComboBox16.Items.Add("225")
                ComboBox16.Items.Add("300")
            End If
        End If

    End Sub
    Private Sub InstallationSettingsCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles InstallationSettingsCombo.SelectedIndexChanged
        ' Runs on every material change, including while trunking is shown, so the conduit sizes
        ' always match the material.
        FixConduits()
    End Sub

    ''' <summary>
    ''' Shows the meaning of 'Bend' in the current language: a 90 degree bend, with one double set
    ''' counting as one bend.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If lang = "_en" Then
            MessageBox.Show("The term 'Bend' signifies a BS 90 degrees bend," & vbCrLf & "and one double set is equivalent to one bend", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("O όρος 'Bend' περιγράφει την BS 90 μοιρών γωνιά" & vbCrLf & "Το σύνολο δύο γωνιών στη σωλήνα αντιστοιχεί σε ένα Bend", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub


End Class
