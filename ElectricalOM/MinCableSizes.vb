' A dialog that edits minimum phase and protective conductor sizes, for copper and aluminium, per
' final-circuit type, with one grid for single-phase types and one for three-phase types, and
' keeps them as XML in a data file. On load it refreshes the shared Functions.MinCableSizesXML
' cache from that file and fills a grid row for each project circuit type from the matching
' element, recording each type ID's row index in one of two dictionaries. Save, import and export
' all use the same element shape, and ImportIntoFile merges into the data file without the grids.
' UpdateSizes saves, then pushes sizes that exceed a circuit's current ones through the main
' form's circuit editor, all inside one undo step, and then recalculates. _main must be set before
' Load, and the dictionaries are only filled by Load, which import and update depend on.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports ElectricalOMCommon
Public Class MinCableSizes

    ''' <summary>
    ''' Computed once from the data directory when the class is first used, so later changes to that
    ''' directory are not picked up.
    ''' </summary>
    Friend Shared path As String = System.IO.Path.Combine(ElectricalOMCommon.Functions.DataDirectory(), "MinCableSizes.dat")
    ''' <summary>
    ''' The owning main form, used for project data, circuits, undo and recalculation; it is set to
    ''' Nothing when the form closes.
    ''' </summary>
    Friend _main As main

#Region "I/O"

    ''' <summary>
    ''' Persists the grids and replaces the shared cache, so other code sees the new sizes without
    ''' reading the file again.
    ''' </summary>
    Public Sub save()
        Dim xml As XElement = ToXml()

        xml.Save(path)
        Functions.MinCableSizesXML = xml
    End Sub

    ''' <summary>
    ''' The grid columns are 0 description, 1 to 4 the sizes in SizeNames order, 5 the Apply button
    ''' and 6 the type ID. Cell values are written as they stand, so "N/A" is stored as text. Rows
    ''' of DataGridView1 get phase 1 and rows of DataGridView2 get phase 3.
    ''' </summary>
    Public Function ToXml() As XElement
        Dim file As New XElement("MinCableSizes")
        For Each r As DataGridViewRow In DataGridView1.Rows
            Dim e As New XElement("MinCableSize")
            e.Add(New XAttribute("phase", 1))
            e.Add(New XAttribute("id", r.Cells(6).Value))
            e.Add(New XAttribute("PhCu", r.Cells(1).Value))
            e.Add(New XAttribute("CPCCu", r.Cells(2).Value))
            e.Add(New XAttribute("PhAl", r.Cells(3).Value))
            e.Add(New XAttribute("CPCAl", r.Cells(4).Value))
            file.Add(e)
        Next
        For Each r As DataGridViewRow In DataGridView2.Rows
            Dim e As New XElement("MinCableSize")
            e.Add(New XAttribute("phase", 3))
            e.Add(New XAttribute("id", r.Cells(6).Value))
            e.Add(New XAttribute("PhCu", r.Cells(1).Value))
            e.Add(New XAttribute("CPCCu", r.Cells(2).Value))
            e.Add(New XAttribute("PhAl", r.Cells(3).Value))
            e.Add(New XAttribute("CPCAl", r.Cells(4).Value))
            file.Add(e)
        Next
        Return file
    End Function

    Private Const FileFilter As String = "Minimum conductor sizes (*.xml)|*.xml|All files (*.*)|*.*"
    ''' <summary>
    ''' The order matches grid columns 1 to 4, and the import handler relies on that through the
    ''' index k + 1.
    ''' </summary>
    Private Shared ReadOnly SizeNames() As String = {"PhCu", "CPCCu", "PhAl", "CPCAl"}

    ''' <summary>
    ''' Accepts Nothing, which the import handler passes when the chosen file could not be parsed.
    ''' </summary>
    Friend Shared Function IsSizesXml(ByVal x As XElement) As Boolean
        Return x IsNot Nothing AndAlso x.Name.LocalName = "MinCableSizes"
    End Function

    ''' <summary>
    ''' Merges elements by matching both phase and id; an unmatched element is added whole. For a
    ''' match, each size present in the import replaces the stored one only when overwrite is set or
    ''' the stored one is missing, empty or "N/A". For example, stored PhCu "2.5" and imported "4"
    ''' stays 2.5 without overwrite, while stored "N/A" becomes 4.
    ''' </summary>
    Friend Shared Sub ImportIntoFile(ByVal imported As XElement, ByVal overwrite As Boolean)
        ' A missing data file is treated as an empty list, so the first import creates it.
        Dim existing As XElement = If(File.Exists(path), XElement.Load(path), New XElement("MinCableSizes"))

        For Each e As XElement In imported.Elements("MinCableSize")
            Dim m As XElement = (From d As XElement In existing.Elements("MinCableSize")
                                 Where d.@phase = e.@phase AndAlso
                                       d.@id = e.@id).FirstOrDefault
            If m Is Nothing Then
                ' Adds a copy, so the imported element stays in its own tree.
                existing.Add(New XElement(e))
            Else
                For Each name As String In SizeNames
                    Dim v As XAttribute = e.Attribute(name)
                    If v IsNot Nothing Then
                        Dim c As XAttribute = m.Attribute(name)
                        ' The null-conditional and OrElse short-circuit mean c.Value is only read
                        ' when the attribute exists.
                        If overwrite OrElse String.IsNullOrEmpty(c?.Value) OrElse c.Value = "N/A" Then m.SetAttributeValue(name, v.Value)
                    End If
                Next
            End If
        Next

        ' Only the file and the cache change; any grid already filled keeps its values.
        existing.Save(path)
        Functions.MinCableSizesXML = existing
    End Sub

    ''' <summary>
    ''' Exports the grids as they currently are, including edits not yet saved. A write failure is
    ''' reported in a message box rather than raised.
    ''' </summary>
    Private Sub ButtonExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonExport.Click
        ' Only the "_en" language code selects English texts; every other value gives the Greek
        ' ones.
        Dim isEnglish As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        Using dlg As New SaveFileDialog With {
            .Filter = FileFilter,
            .DefaultExt = "xml",
            .AddExtension = True,
            .FileName = "MinConductorSizes.xml",
            .Title = If(isEnglish, "Export minimum conductor sizes", "Εξαγωγή ελάχιστων διατομών αγωγών")}

            If dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Return
            Try
                ToXml.Save(dlg.FileName)
            Catch ex As Exception
                MessageBox.Show(Me,
                            If(isEnglish, "The file could not be written: ", "Το αρχείο δεν μπόρεσε να γραφτεί: ") & ex.Message,
                            If(isEnglish, "Export", "Εξαγωγή"),
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Changes only grid cells. Nothing reaches the data file until OK or an update calls save.
    ''' </summary>
    Private Sub ButtonImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonImport.Click
        Dim isEnglish As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        Using dlg As New OpenFileDialog With {
            .Filter = FileFilter,
            .Title = If(isEnglish, "Import minimum conductor sizes", "Εισαγωγή ελάχιστων διατομών αγωγών")}

            If dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Return

            Dim imported As XElement = Nothing
            Try
                ' Any load failure leaves imported as Nothing, which the check below turns into
                ' the warning.
                imported = XElement.Load(dlg.FileName)
            Catch ex As Exception
            End Try
            If Not IsSizesXml(imported) Then
                MessageBox.Show(Me,
                            If(isEnglish, "The file is not a minimum conductor sizes file.", "Το αρχείο δεν είναι αρχείο ελάχιστων διατομών αγωγών."),
                            If(isEnglish, "Import", "Εισαγωγή"),
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' No is the default button, and anything other than Yes cancels before a cell is
            ' touched.
            If MessageBox.Show(Me,
                If(isEnglish, "Replace the sizes shown with the ones of the file, for the circuit kinds it has?" & vbCrLf & "They are kept with OK.",
                                "Αντικατάσταση των διατομών με αυτές του αρχείου, για τα είδη κυκλωμάτων που περιέχει;" & vbCrLf & "Φυλάσσονται με το OK."),
                If(isEnglish, "Import", "Εισαγωγή"),
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> System.Windows.Forms.DialogResult.Yes Then Return

            For Each x As XElement In imported.Elements("MinCableSize")
                ' Phase "3" selects the three-phase grid; any other value, or a missing phase,
                ' selects the single-phase one.
                Dim Dic As Dictionary(Of String, Integer) = If(x.@phase = "3", Dic3PH_ID_RowIndex, Dic1PH_ID_RowIndex)
                Dim DataGridView = If(x.@phase = "3", DataGridView2, DataGridView1)
                Dim r As Integer
                ' IDs that have no row, such as types not in the project or the excluded "1000",
                ' are skipped. Size attributes that are absent leave their cells unchanged.
                If x.@id IsNot Nothing AndAlso Dic.TryGetValue(x.@id, r) Then
                    For k As Integer = 0 To SizeNames.Length - 1
                        Dim v As XAttribute = x.Attribute(SizeNames(k))
                        If v IsNot Nothing Then DataGridView.Rows(r).Cells(k + 1).Value = v.Value
                    Next
                End If
            Next
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' Saves before closing, so the caller sees OK only after the file and cache are written.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click

        save()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub setLang()
        Dim isEnglish As Boolean = Electrical2OMeditionFunctions.lang = "_en"

        If isEnglish Then
            Me.Text = "Minimum conductor sizes"
            DataGridView1.Columns(0).HeaderText = "Circuit type"
            DataGridView2.Columns(0).HeaderText = "Circuit type"
            LabelCu.Text = "Copper conductors" & vbCrLf & "(mm²)"
            LabelAl.Text = "Aluminium conductors" & vbCrLf & "(mm²)"
            Me.Label1.Text = "The values are applied during circuit configuration"
            Me.ButtonImport.Text = "Import..."
            Me.ButtonExport.Text = "Export..."
        End If

    End Sub

    ''' <summary>
    ''' Undoes the DisableAutoSave set in Load, whichever way the form closes.
    ''' </summary>
    Private Sub MinCableSizes_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ElectricalOMCommon.Functions.DisableAutoSave = False
    End Sub

    Private Sub MinCableSizes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ElectricalOMCommon.Functions.DisableAutoSave = True

        setLang()
        ElectricalOMCommon.Functions.SetCulture(True)

        ' The cache is refreshed only when the file exists; otherwise the row filling below also
        ' skips it by checking the file again.
        If File.Exists(path) Then
            Functions.MinCableSizesXML = XElement.Load(path)
        End If

        ' ComboBox1 and ComboBox2 feed copper columns 1 and 2, and ComboBox3 and ComboBox4 feed
        ' aluminium columns 3 and 4. The items mix the text "N/A" with numbers. Setting
        ' SelectedIndex here fires the shared handler while both grids are still empty, so no cell
        ' is changed.
        ComboBox1.Items.Add("N/A")
        ComboBox1.Items.Add(1)
        ComboBox1.Items.Add(1.5)
        ComboBox1.Items.Add(2.5)
        ComboBox1.Items.Add(4)
        ComboBox1.Items.Add(6)
        ComboBox1.Items.Add(10)
        ComboBox1.Items.Add(16)
        ComboBox1.Items.Add(25)
        ComboBox1.SelectedIndex = 0

        ComboBox2.Items.Add("N/A")
        ComboBox2.Items.Add(1)
        ComboBox2.Items.Add(1.5)
        ComboBox2.Items.Add(2.5)
        ComboBox2.Items.Add(4)
        ComboBox2.Items.Add(6)
        ComboBox2.Items.Add(10)
        ComboBox2.Items.Add(16)
        ComboBox2.Items.Add(25)
        ComboBox2.SelectedIndex = 0

        ComboBox3.Items.Add("N/A")
        ComboBox3.Items.Add(16)
        ComboBox3.Items.Add(25)
        ComboBox3.Items.Add(35)
        ComboBox3.Items.Add(50)
        ComboBox3.SelectedIndex = 0

        ComboBox4.Items.Add("N/A")
        ComboBox4.Items.Add(16)
        ComboBox4.Items.Add(25)
        ComboBox4.Items.Add(35)
        ComboBox4.Items.Add(50)

        ComboBox4.SelectedIndex = 0

        ' One seven-slot array is reused for every row, and each slot is reassigned per type, so
        ' no value carries over between rows.
        Dim row(6) As Object

        For Each tp As ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType In ElectricalOMCommon.Functions._ProjectData(_main).SinglePhaseFinalCircuitTypes
            ' Type ID "1000" gets no row and no dictionary entry, so import and update ignore it
            ' too.
            If tp.ID <> "1000" Then

                row(0) = tp.Description
                row(1) = "N/A"
                row(2) = "N/A"
                row(3) = "N/A"
                row(4) = "N/A"

                If File.Exists(path) Then
                    For Each x As XElement In Functions.MinCableSizesXML.Elements
                        ' The first element with this id and phase 1 wins. Its stored strings go
                        ' into the cells unchanged.
                        If x.Attribute("id").Value = tp.ID And x.Attribute("phase").Value = 1 Then
                            row(1) = x.Attribute("PhCu").Value
                            row(2) = x.Attribute("CPCCu").Value
                            row(3) = x.Attribute("PhAl").Value
                            row(4) = x.Attribute("CPCAl").Value
                            Exit For
                        End If
                    Next
                End If

                row(5) = "Apply"
                row(6) = tp.ID

                Dim index As Integer = DataGridView1.Rows.Add(row)
                ' Type IDs must be unique within each list, because Dictionary.Add rejects a
                ' duplicate key.
                Dic1PH_ID_RowIndex.Add(tp.ID, index)

            End If
        Next

        For Each tp As ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType In ElectricalOMCommon.Functions._ProjectData(_main).ThreePhaseFinalCircuitTypes
            If tp.ID <> "1000" Then

                row(0) = tp.Description
                row(1) = "N/A"
                row(2) = "N/A"
                row(3) = "N/A"
                row(4) = "N/A"
                If File.Exists(path) Then
                    For Each x As XElement In Functions.MinCableSizesXML.Elements
                        If x.Attribute("id").Value = tp.ID And x.Attribute("phase").Value = 3 Then
                            row(1) = x.Attribute("PhCu").Value
                            row(2) = x.Attribute("CPCCu").Value
                            row(3) = x.Attribute("PhAl").Value
                            row(4) = x.Attribute("CPCAl").Value
                            Exit For
                        End If
                    Next
                End If
                row(5) = "Apply"
                row(6) = tp.ID

                Dim index As Integer = DataGridView2.Rows.Add(row)
                Dic3PH_ID_RowIndex.Add(tp.ID, index)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Shared by all four size boxes. The grid comes from the visible tab and the column from the
    ''' sending box, and every selected row gets the chosen item. For example, ComboBox3 set to 25
    ''' on the second tab writes 25 into the PhAl column of each selected three-phase row.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged, ComboBox2.SelectedIndexChanged, ComboBox3.SelectedIndexChanged, ComboBox4.SelectedIndexChanged
        Dim DataGridView As DataGridView
        If TabControl1.SelectedTab Is TabPage1 Then
            DataGridView = DataGridView1
        Else
            DataGridView = DataGridView2
        End If

        Dim Index As Integer = 1
        If sender Is ComboBox2 Then
            Index = 2
        ElseIf sender Is ComboBox3 Then
            Index = 3
        ElseIf sender Is ComboBox4 Then
            Index = 4
        End If

        For Each r As DataGridViewRow In DataGridView.SelectedRows
            r.Cells(Index).Value = CType(sender, ComboBox).SelectedItem
        Next
    End Sub
#Region " Ananeosi Montelou"
    ''' <summary>
    ''' Map circuit type IDs to grid row indexes; they are filled only in Load and used by import
    ''' and UpdateSizes.
    ''' </summary>
    Dim Dic3PH_ID_RowIndex As New Dictionary(Of String, Integer)
    Dim Dic1PH_ID_RowIndex As New Dictionary(Of String, Integer)

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        UpdateSizes()
    End Sub

    ''' <summary>
    ''' OnlyID Nothing applies every type, while an ID restricts the update to circuits of that
    ''' type. Only the grid of the visible tab is consulted, so on the first tab three-phase
    ''' circuits find no row and are left alone.
    ''' </summary>
    Public Sub UpdateSizes(Optional ByVal OnlyID As String = Nothing)


        ' Saving first keeps the data file and cache in line with what is being applied.
        save()

        ' Closes any wait form already showing before opening a new one.
        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
            Functions._MainForm.SplashScreenManager1.CloseWaitForm()
        End If
        Functions._MainForm.SplashScreenManager1.ShowWaitForm()

        Dim id0 As Guid = Guid.NewGuid()
        Dim id1 As Guid = Guid.NewGuid()

        ' These calls return the tokens later passed to EnableLayout and EnableRedraw, replacing
        ' the Guids generated above.
        id0 = _main.__schematics_control._ptr_root.DisableRedraw()
        id1 = _main.__schematics_control._ptr_root.DisableLayout()

        ' Every editor change made in the loop falls between BeginUndo and EndUndo, so it forms
        ' one undo step.
        Dim undoIndex As Integer = _main.BeginUndo("Min cable size change", True, False)

        For Each db As db In _main.MultiThreadDbs

            For Each Node As element In db.Nodes

                If Node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FinalCircuit Then
                    If OnlyID Is Nothing OrElse OnlyID = Node.TypeElement.ID Then
                        Dim Row As DataGridViewRow = Nothing
                        If TabControl1.SelectedTab Is TabPage2 Then
                            If Dic3PH_ID_RowIndex.ContainsKey(Node.TypeElement.ID) Then
                                Row = DataGridView2.Rows(Dic3PH_ID_RowIndex(Node.TypeElement.ID))
                            End If
                        ElseIf TabControl1.SelectedTab Is TabPage1 Then
                            If Dic1PH_ID_RowIndex.ContainsKey(Node.TypeElement.ID) Then
                                Row = DataGridView1.Rows(Dic1PH_ID_RowIndex(Node.TypeElement.ID))
                            End If
                        End If
                        If Row IsNot Nothing Then
                            Dim NewValuesApplied As Boolean = False
                            Dim MinValue1 As Double = -1
                            Dim MinValue2 As Double = -1
                            ' A cable_element of 0 reads columns 1 and 2 (copper); any other value
                            ' reads columns 3 and 4 (aluminium).
                            If Node.cable_element = 0 Then
                                ' Values that are not numeric, such as "N/A", leave -1, which can
                                ' never exceed a size.
                                If Row.Cells(1).Value IsNot Nothing AndAlso IsNumeric(Row.Cells(1).Value) Then MinValue1 = CDbl(Row.Cells(1).Value)
                                If Row.Cells(2).Value IsNot Nothing AndAlso IsNumeric(Row.Cells(2).Value) Then MinValue2 = CDbl(Row.Cells(2).Value)
                            Else
                                If Row.Cells(3).Value IsNot Nothing AndAlso IsNumeric(Row.Cells(3).Value) Then MinValue1 = CDbl(Row.Cells(3).Value)
                                If Row.Cells(4).Value IsNot Nothing AndAlso IsNumeric(Row.Cells(4).Value) Then MinValue2 = CDbl(Row.Cells(4).Value)
                            End If
                            ' Sizes are only ever raised, never lowered. For example, with s1 =
                            ' 2.5, phase "4" and protective "N/A", only the phase size qualifies,
                            ' because 4 > 2.5 while -1 is not greater than s2.
                            If MinValue1 > Node.s1 OrElse MinValue2 > Node.s2 Then

                                PDimportFunctions.SetWaitFormText("Applying:" & Node.Description)

                                ' The editor is loaded for this node with both flags set, and the
                                ' flags are cleared again after the node is handled.
                                _main.FinalCircuitEditorForGrid.FromCableChange = True
                                _main.FinalCircuitEditorForGrid.FromMinCableSizesUpdate = True
                                _main.FinalCircuitEditorForGrid.this = Node
                                _main.FinalCircuitEditorForGrid.Dialog1_Load()
                                ' A size missing from the editor's list gives -1 and is not
                                ' applied.
                                Dim NewIndex1 As Integer = _main.FinalCircuitEditorForGrid.ComboBox4.Items.IndexOf(MinValue1)
                                Dim NewIndex2 As Integer = _main.FinalCircuitEditorForGrid.ComboBox8.Items.IndexOf(MinValue2)
                                If NewIndex1 >= 0 AndAlso MinValue1 > Node.s1 Then
                                    NewValuesApplied = True
                                    _main.FinalCircuitEditorForGrid.ComboBox4.SelectedIndex = NewIndex1
                                End If
                                If NewIndex2 >= 0 AndAlso MinValue2 > Node.s2 Then
                                    NewValuesApplied = True
                                    _main.FinalCircuitEditorForGrid.ComboBox8.SelectedIndex = NewIndex2
                                End If
                                ' Commits through the editor only when at least one combo box was
                                ' changed.
                                If NewValuesApplied Then
                                    _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                                End If
                                _main.FinalCircuitEditorForGrid.FromCableChange = False
                                _main.FinalCircuitEditorForGrid.FromMinCableSizesUpdate = False

                            End If

                        End If

                    End If

                End If

            Next
        Next

        _main.EndUndo(undoIndex)

        ' BypasCircuitDetails stays set through the recalculation, save and reselection, and is
        ' cleared afterwards.
        _main.BypasCircuitDetails = True
        _main.updatecalcs(False)

        _main.is_save()

        ' Raises AfterSelect again for the current node so its details show the new sizes.
        _main.TreeView1_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(_main.TreeView1.SelectedNode))

        _main.BypasCircuitDetails = False

        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
            Functions._MainForm.SplashScreenManager1.CloseWaitForm()
        End If

        ' Layout is re-enabled before redraw, the reverse of the order in which they were
        ' disabled.
        _main.__schematics_control._ptr_root.EnableLayout(id1)
        _main.__schematics_control._ptr_root.EnableRedraw(id0, True)

    End Sub


    ''' <summary>
    ''' Column 5 holds the Apply button, and the header row, with index -1, is excluded. Sender is
    ''' late-bound so that both grids can share this handler. The ID in cell 6 limits the update to
    ''' that type, and the clicked grid is the one on the visible tab, which is the grid UpdateSizes
    ''' reads.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick, DataGridView2.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 5 Then
            Dim UpdateID As String = Nothing
            UpdateID = sender.Rows(e.RowIndex).Cells(6).Value
            If UpdateID IsNot Nothing Then
                UpdateSizes(UpdateID)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Clearing _main releases the main form once the dialog closes; UpdateSizes and Load cannot be
    ''' used after this.
    ''' </summary>
    Private Sub MinCableSizes_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        _main = Nothing
    End Sub
End Class
