' Provides a dialog that lists the blocks found in a chosen drawing file and hands the blocks the
' user ticks back to the caller. Button1_Click opens a .dwg, .dxf, .dgn or .vdml drawing directly,
' or first extracts one file from a .eom zip archive. It then fills the grid with one row per
' block: a tick box, a thumbnail, the name, the legend text, the category, the snap-to-wall flag,
' and a prepared copy of the block. The caller sets Plan, Frame and Doc before showing the dialog.
' Button2_Click reads the ticked rows back, normalises each block into Doc, fills Blocks and
' closes with OK.
Imports MiviTro.Geometry
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.ControlCharacters
Imports MiviTro.Professional.vdColors
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports talveRia
Imports vdxFcnv

''' <summary>
''' Modal picker. The result is available in Blocks only after Button2_Click has set DialogResult to
''' OK.
''' </summary>
Public Class SymbolsFromFile
    ''' <summary>
    ''' For .eom archives, True opens the last entry whose path starts with "plan_". False opens the
    ''' second entry, or the first if there is only one.
    ''' </summary>
    Friend Plan As Boolean = False
    ''' <summary>
    ''' True limits the file filter to .vdml and keeps only blocks whose IsFrame property is truthy.
    ''' False keeps only blocks that have no IsFrame property at all.
    ''' </summary>
    Friend Frame As Boolean = False
    ''' <summary>
    ''' Output list, rebuilt from scratch on every Button2_Click.
    ''' </summary>
    Public Blocks As List(Of vdBlock)
    ''' <summary>
    ''' Target document that must be set before Button2_Click. Selected blocks are cloned into it,
    ''' and its layer "0" is used for normalisation.
    ''' </summary>
    Public Doc As vdDocument
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim obw As New OpenFileDialog
        If Frame Then
            ' In frame mode the filter starts empty, so appending gives a single .vdml entry.
            obw.Filter += "VDML File (*.vdml) | *.vdml"
        Else
            obw.Filter = "Drawing files (*.dwg, *.dxf, *.dgn, *.vdml) | *.dwg; *.dxf; *.dgn; *.vdml"
            obw.Filter += "|ElectricalOM Project (*.eom) | *.eom"
        End If
        If obw.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            TextBox1.Text = obw.FileName
            Dim s As String = obw.FileName
            DataGridView1.Rows.Clear()
            Dim isEOM As Boolean = False
            ' A project file is treated as a zip archive. Its contents are extracted, and one
            ' drawing inside is opened in place of the archive.
            If obw.FileName.EndsWith(".eom", StringComparison.OrdinalIgnoreCase) Then
                isEOM = True
                Try
                    Dim planFileName As String = ""
                    Dim projectFileName As String = ""
                    ' Each pick extracts into a new folder under the temporary directory, named
                    ' from getGUID.
                    Dim unzipPath As String = TempDirectory() & getGUID(False)
                    If Not System.IO.Directory.Exists(unzipPath) Then
                        System.IO.Directory.CreateDirectory(unzipPath)
                    End If
                    Using archive As System.IO.Compression.ZipArchive = System.IO.Compression.ZipFile.OpenRead(obw.FileName)
                        ' The plan file is the second entry when the archive has two or more
                        ' entries, otherwise the first. With no entries it stays empty.
                        If archive.Entries.Count > 1 Then
                            planFileName = archive.Entries(1).FullName
                        ElseIf archive.Entries.Count > 0 Then
                            planFileName = archive.Entries(0).FullName
                        End If
                        For Each archiveEntry As System.IO.Compression.ZipArchiveEntry In archive.Entries
                            Dim entry = archiveEntry.FullName
                            ' Later matches overwrite earlier ones, so the last "plan_" entry in
                            ' archive order wins.
                            If entry.StartsWith("plan_", StringComparison.OrdinalIgnoreCase) Then projectFileName = entry
                        Next
                        ' Any file already sitting at the target paths is removed before
                        ' extraction, but only when the path resolves inside unzipPath.
                        If Not String.IsNullOrEmpty(planFileName) Then
                            Dim filedwg As String = System.IO.Path.Combine(unzipPath, planFileName)
                            If IsInsideFolder(unzipPath, filedwg) AndAlso System.IO.File.Exists(filedwg) Then
                                System.IO.File.Delete(filedwg)
                            End If
                        End If
                        If Not String.IsNullOrEmpty(projectFileName) Then
                            Dim filedwg As String = System.IO.Path.Combine(unzipPath, projectFileName)
                            If IsInsideFolder(unzipPath, filedwg) AndAlso System.IO.File.Exists(filedwg) Then
                                System.IO.File.Delete(filedwg)
                            End If
                        End If
                        For Each zipEntry As System.IO.Compression.ZipArchiveEntry In archive.Entries
                            ' Entries with an empty Name are folder entries and produce no file.
                            If Not String.IsNullOrEmpty(zipEntry.Name) Then
                                ' Costruiamo il percorso completo
                                Dim destinationPath As String = System.IO.Path.Combine(unzipPath, zipEntry.FullName)
                                ' An entry whose path resolves outside unzipPath, for example
                                ' through "..", aborts the whole extraction. The IOException lands
                                ' in the Catch below, which shows the error and leaves the grid
                                ' empty.
                                If Not IsInsideFolder(unzipPath, destinationPath) Then
                                    Throw New System.IO.IOException("Invalid entry in archive: " & zipEntry.FullName)
                                End If
                                Dim directory As String = System.IO.Path.GetDirectoryName(destinationPath)
                                If Not String.IsNullOrEmpty(directory) AndAlso Not System.IO.Directory.Exists(directory) Then
                                    System.IO.Directory.CreateDirectory(directory)
                                End If
                                zipEntry.ExtractToFile(destinationPath, True)
                            End If
                        Next
                    End Using
                    ' s now points at the extracted file instead of the archive, so the code below
                    ' opens the inner drawing the same way as a plain file.
                    If Plan Then
                        s = System.IO.Path.Combine(unzipPath, projectFileName)
                    Else
                        s = System.IO.Path.Combine(unzipPath, planFileName)
                    End If
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("[0]. Error in selected file", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            End If
            Dim docComponent As New vdDocumentComponent
            ' These two handlers decide which extensions the document accepts and how .dwg, .dgn
            ' and .dxf files are actually loaded.
            AddHandler docComponent.Document.OnIsValidOpenFormat, New vdDocument.IsValidOpenFormatEventHandler(AddressOf doc_OnIsValidOpenFormat)
            AddHandler docComponent.Document.OnLoadUnknownFileName, New vdDocument.LoadUnknownFileName(AddressOf doc_OnLoadUnknownFileName)
            Try
                docComponent.Document.Open(s)
                For Each b As vdBlock In docComponent.Document.Blocks
                    Dim valid As Boolean = True
                    ' A block carrying IsFrame = False is excluded in both modes. In frame mode
                    ' the value must be truthy, and outside frame mode the property must be
                    ' absent.
                    If Frame Then
                        valid = (b.XProperties("IsFrame") IsNot Nothing AndAlso CBool(b.XProperties("IsFrame")))
                    Else
                        valid = (b.XProperties("IsFrame") Is Nothing)
                    End If
                    If valid Then
                        ' Skips dimension-style blocks, "DXF_BLOCK_" blocks and "_frame_box"
                        ' blocks, so only real symbols are listed.
                        If Not (b.Name = "VDDIM_DEFAULT" Or b.Name = "VDDIM_NONE" Or b.Name.StartsWith("DXF_BLOCK_") Or b.Name.StartsWith("_frame_box")) Then
                            ' Seven cells, matching the grid columns 0 to 6: tick box (initially
                            ' unticked), image, name, legend, category, snap flag, and the
                            ' prepared block.
                            Dim newRow As Object() = New Object(6) {}
                            newRow(0) = False
                            ' The Name property takes precedence over the block's own name for
                            ' display.
                            If b.XProperties("Name") IsNot Nothing Then
                                newRow(2) = b.XProperties("Name")
                            Else
                                newRow(2) = b.Name
                            End If
                            ' The plan legend is preferred, then the schematic legend, then an
                            ' empty string.
                            If b.XProperties("LegendDescription") IsNot Nothing Then
                                newRow(3) = b.XProperties("LegendDescription")
                            ElseIf b.XProperties("LegendDescriptionSchematic") IsNot Nothing Then
                                newRow(3) = b.XProperties("LegendDescriptionSchematic")
                            Else
                                newRow(3) = ""
                            End If
                            ' The category is kept only if the combo column lists it, because a
                            ' value outside the column's items would not be valid for that cell.
                            ' Otherwise it falls back to "Other".
                            If b.XProperties("Category") IsNot Nothing AndAlso ColumnCategory.Items.Contains(b.XProperties("Category")) Then
                                newRow(4) = b.XProperties("Category")
                            Else
                                newRow(4) = "Other"
                            End If
                            If b.XProperties("DefaultSnapToWall") IsNot Nothing Then
                                newRow(5) = b.XProperties("DefaultSnapToWall")
                            Else
                                newRow(5) = True
                            End If
                            ' The prepared copy is what Button2_Click clones later, so the source
                            ' document can be dropped once this loop ends.
                            Dim newb As vdBlock = getBlockFromFileBlock(b, isEOM)
                            ' The non-.eom path builds a fresh unnamed block, so the name has to
                            ' be copied explicitly.
                            newb.Name = b.Name
                            newRow(1) = Library.getBlockImagebyBlock(newb, 50)
                            ' All extended properties are copied. gPoint values are cloned so the
                            ' row's block does not share point objects with the source document's
                            ' block.
                            For Each texts As vdXProperty In b.XProperties
                                If TypeOf texts.PropValue Is gPoint Then
                                    newb.XProperties(texts.Name) = CType(texts.PropValue, gPoint).Clone
                                Else
                                    newb.XProperties(texts.Name) = texts.PropValue
                                End If
                            Next
                            newRow(6) = newb
                            DataGridView1.Rows.Add(newRow)
                        End If
                    End If
                Next
            Catch ex As Exception
                ' An error here stops the loop, but rows added before the failure stay in the
                ' grid.
                MessageBox.Show("Error:" & ex.Message)
            End Try
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Resolves both paths to full form and checks a prefix, ignoring case. Example: base "C:\t\x"
    ''' becomes root "C:\t\x\", and "C:\t\x\..\y.dwg" resolves to "C:\t\y.dwg", which returns False.
    ''' The trailing separator stops "C:\t\xy\a" from matching "C:\t\x".
    ''' </summary>
    Private Shared Function IsInsideFolder(ByVal baseFolder As String, ByVal path As String) As Boolean
        Dim root As String = System.IO.Path.GetFullPath(baseFolder)
        If Not root.EndsWith(System.IO.Path.DirectorySeparatorChar) Then root &= System.IO.Path.DirectorySeparatorChar
        Return System.IO.Path.GetFullPath(path).StartsWith(root, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Has no declared return type, so callers receive Object holding a vdBlock. For .eom blocks it
    ''' clones the whole block and makes any hidden vdText or vdMText visible. For other files it
    ''' builds a new block from only the visible figures, sets their pen colour to ByBlock, and
    ''' copies the origin.
    ''' </summary>
    Public Function getBlockFromFileBlock(ByVal b As vdBlock, ByVal isEOM As Boolean)
        If isEOM Then
            Dim clon As vdBlock
            clon = b.Clone(b.Document)
            For Each ent As vdFigure In clon.Entities
                ' Hidden text inside project blocks is revealed so it shows in the thumbnail and
                ' in the exported block.
                If ent.visibility = vdFigure.VisibilityEnum.Invisible Then
                    If TypeOf ent Is vdMText OrElse TypeOf ent Is vdText Then
                        ent.visibility = vdFigure.VisibilityEnum.Visible
                    End If
                End If
            Next
            Return clon
        Else
            Dim clone As New vdBlock(b.Document)
            For Each figure As vdFigure In b.Entities
                ' Invisible figures from foreign drawings are dropped entirely, not just left
                ' hidden.
                If figure.visibility = vdFigure.VisibilityEnum.Visible Then
                    Dim c As vdFigure = figure.Clone(b.Document)
                    c.PenColor.ByBlock = True
                    clone.Entities.Add(c)
                End If
            Next
            ' The origin is cloned so the new block does not share its gPoint with the source.
            clone.Origin = CType(b.Origin.Clone, gPoint)
            Return clone
        End If
    End Function

    ''' <summary>
    ''' Accepts only .dwg, .dgn, .dxf and .vdml, matched as suffixes with case ignored. Any other
    ''' name, including .eom, is rejected.
    ''' </summary>
    Private Sub doc_OnIsValidOpenFormat(ByVal sender As Object, ByVal extension As String, ByRef success As Boolean)
        If extension.EndsWith(".dwg", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = True
        ElseIf extension.EndsWith(".dgn", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = True
        ElseIf extension.EndsWith(".dxf", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = True
        ElseIf extension.EndsWith(".vdml", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = True
        Else
            success = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the formats the document cannot read natively. .dwg and .dgn both go through
    ''' ConversionUtilities.OpenDwg, and .dxf goes through vdDXFopen. Any other name leaves success
    ''' as False.
    ''' </summary>
    Private Sub doc_OnLoadUnknownFileName(ByVal sender As Object, ByVal fileName As String, ByRef success As Boolean)
        Dim vdDoc As vdDocument = TryCast(sender, vdDocument)
        success = False
        If fileName.EndsWith(".dwg", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = ConversionUtilities.OpenDwg(vdDoc, fileName)
        ElseIf fileName.EndsWith(".dgn", True, System.Globalization.CultureInfo.InvariantCulture) Then
            success = ConversionUtilities.OpenDwg(vdDoc, fileName)
        ElseIf fileName.EndsWith(".dxf", True, System.Globalization.CultureInfo.InvariantCulture) Then
            Dim op As New vdDXFopen
            ' The document is cleared before the DXF load, and FreezeActions is kept True only for
            ' the duration of LoadDXF. EnsureDefaults runs before it is released.
            vdDoc.ClearAll()
            vdDoc.FreezeActions = True
            success = op.LoadDXF(vdDoc, fileName)
            vdDoc.EnsureDefaults()
            vdDoc.FreezeActions = False
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Cursor = Cursors.WaitCursor
        ' Only ticked rows contribute. Each row's stored block is cloned into Doc, so the grid's
        ' copy stays unchanged and can be exported again.
        Blocks = New List(Of vdBlock)
        For Each row As DataGridViewRow In DataGridView1.Rows
            If (row.Cells(0).Value = True) Then
                Dim tmpB As vdBlock = row.Cells(6).Value.clone(Doc)
                Dim containsText As Boolean = False
                Dim layerZero As vdLayer
                Dim toBeRemoved As New List(Of vdFigure)
                Dim toCopyBlocks As New List(Of vdFigure)
                ' When Doc has no layer "0", entities keep their original layer, colour, weight
                ' and width.
                layerZero = Doc.Layers.FindName("0")
                For Each en As vdFigure In tmpB.Entities
                    Try
                        If layerZero IsNot Nothing Then
                            en.Layer = layerZero
                            en.PenColor.ByBlock = True
                            en.LineWeight = VdConstLineWeight.LW_ByBlock
                            ' A pen width of exactly zero is raised to 0.001.
                            If en.PenWidth = 0.0 Then en.PenWidth = 0.001
                        End If
                        ' Single-line text and attribute definitions are replaced by vdMText
                        ' carrying the same string, insertion point, height and justification. The
                        ' swap is only queued here, because changing tmpB.Entities while iterating
                        ' it would break the For Each.
                        If TypeOf en Is vdText Then
                            containsText = True
                            Dim tx As vdText = en
                            Dim newTxt As vdMText = New vdMText(Doc, tx.TextString, tx.InsertionPoint, tx.Height)
                            newTxt.HorJustify = tx.HorJustify
                            newTxt.VerJustify = tx.VerJustify
                            newTxt.Layer = layerZero
                            newTxt.PenColor.ByBlock = True
                            newTxt.LineWeight = VdConstLineWeight.LW_ByBlock
                            toBeRemoved.Add(tx)
                            toCopyBlocks.Add(newTxt)
                        ElseIf TypeOf en Is vdAttribDef Then
                            containsText = True
                            Dim tx As vdAttribDef = en
                            Dim newTxt As vdMText = New vdMText(Doc, tx.TextString, tx.InsertionPoint, tx.Height)
                            newTxt.HorJustify = tx.HorJustify
                            newTxt.VerJustify = tx.VerJustify
                            newTxt.Layer = layerZero
                            newTxt.PenColor.ByBlock = True
                            newTxt.LineWeight = VdConstLineWeight.LW_ByBlock
                            toBeRemoved.Add(tx)
                            toCopyBlocks.Add(newTxt)
                        ElseIf TypeOf en Is vdMText Then
                            containsText = True
                        End If
                        ' Nested inserts are flattened one level. Exploded attribute definitions
                        ' and inserts are discarded, exploded text becomes vdMText, and other
                        ' pieces are added after the same layer-0 normalisation.
                        If TypeOf en Is vdInsert Then
                            toBeRemoved.Add(en)
                            For Each e2 As vdFigure In en.Explode
                                If Not TypeOf e2 Is vdAttribDef AndAlso Not TypeOf e2 Is vdInsert Then
                                    If layerZero IsNot Nothing Then
                                        e2.Layer = layerZero
                                        e2.PenColor.ByBlock = True
                                        e2.LineWeight = VdConstLineWeight.LW_ByBlock
                                        If e2.PenWidth = 0.0 Then e2.PenWidth = 0.001
                                    End If
                                    If TypeOf e2 Is vdText Then
                                        containsText = True
                                        Dim tx As vdText = e2
                                        Dim newTxt As vdMText = New vdMText(Doc, tx.TextString, tx.InsertionPoint, tx.Height)
                                        newTxt.HorJustify = tx.HorJustify
                                        newTxt.VerJustify = tx.VerJustify
                                        newTxt.Layer = layerZero
                                        newTxt.PenColor.ByBlock = True
                                        newTxt.LineWeight = VdConstLineWeight.LW_ByBlock
                                        toCopyBlocks.Add(newTxt)
                                    ElseIf TypeOf e2 Is vdMText Then
                                        containsText = True
                                        toCopyBlocks.Add(e2)
                                    Else
                                        toCopyBlocks.Add(e2)
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                Next
                ' Queued removals happen first, then the queued additions, which puts converted
                ' text and exploded pieces at the end of the entity list.
                For Each ent As vdFigure In toBeRemoved
                    tmpB.Entities.RemoveItem(ent)
                Next
                For Each ent As vdFigure In toCopyBlocks
                    tmpB.Entities.AddItem(ent)
                Next
                ' Scaling applies only when the box is ticked and the factor differs from 1.
                ' Example: a value of 2 doubles every x and y coordinate while z is multiplied by
                ' 1.
                If CheckBoxScale.Checked AndAlso NumericUpDown1.Value <> 1 Then
                    Dim m As New Matrix
                    m.ScaleMatrix(CDbl(NumericUpDown1.Value), CDbl(NumericUpDown1.Value), 1)
                    For Each en As vdFigure In tmpB.Entities
                        Try
                            en.Transformby(m)
                            en.Update()
                        Catch ex As Exception
                        End Try
                    Next
                End If
                ' The block is updated before BoundingBox is read, so the box reflects the
                ' replaced and scaled entities.
                tmpB.Update()
                Dim hasStart As Boolean = False
                If tmpB.XProperties("start") IsNot Nothing Then
                    hasStart = True
                End If
                ' Blocks without a "start" point get one at the top middle of their bounding box
                ' and an "end" at the bottom middle. They are also renamed from getGUID and
                ' re-origined at the start point. Example: a box from (0,0) to (10,4) gives start
                ' (5,4) and end (5,0).
                If Not hasStart Then
                    Dim startPoint As New gPoint(tmpB.BoundingBox.MidPoint.x, tmpB.BoundingBox.Max.y)
                    Dim endtPoint As New gPoint(tmpB.BoundingBox.MidPoint.x, tmpB.BoundingBox.Min.y)
                    tmpB.XProperties("start") = startPoint
                    tmpB.XProperties("end") = endtPoint
                    tmpB.Name = getGUID(False)
                    tmpB.Origin = startPoint
                End If
                ' An emptied name cell is replaced by a getGUID value, so every exported block
                ' carries a Name.
                If row.Cells(2).Value Is Nothing Then
                    row.Cells(2).Value = getGUID(False)
                End If
                tmpB.XProperties("Name") = row.Cells(2).Value
                'specific XProperties necessary to open the block in ElectricalOM block editor
                If row.Cells(3).Value Is Nothing OrElse row.Cells(3).Value = "" Then
                    row.Cells(3).Value = ""
                    tmpB.XProperties("UseLegend") = False
                    tmpB.XProperties("UseInLegendPlan") = False
                End If
                ' Line breaks typed in the grid are stored as the two characters backslash and n,
                ' in both legend properties.
                tmpB.XProperties("LegendDescription") = row.Cells(3).Value.ToString.Replace(vbCrLf, "\n")
                tmpB.XProperties("LegendDescriptionSchematic") = row.Cells(3).Value.ToString.Replace(vbCrLf, "\n")
                tmpB.XProperties("Category") = row.Cells(4).Value
                tmpB.XProperties("DefaultSnapToWall") = row.Cells(5).Value
                ' Price defaults to 0 only when missing, so a price copied from the source block
                ' survives.
                If tmpB.XProperties("Price") Is Nothing Then
                    tmpB.XProperties("Price") = 0
                End If
                If containsText Then tmpB.XProperties("Texts") = True
                Blocks.Add(tmpB)
            End If
        Next
        Me.Cursor = Cursors.Default
        ' Setting DialogResult closes the modally shown form and signals the caller to read
        ' Blocks.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub CheckBoxScale_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxScale.CheckedChanged
        ' The scale factor can be edited only while scaling is ticked.
        NumericUpDown1.Enabled = CheckBoxScale.Checked
    End Sub

    Private Sub ButtonCheckAll_Click(sender As Object, e As EventArgs) Handles ButtonCheckAll.Click
        For Each row As DataGridViewRow In DataGridView1.Rows
            ' Rows with a negative index are left untouched.
            If row.Index >= 0 Then
                row.Cells(0).Value = True
            End If
        Next
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        For Each row As DataGridViewRow In DataGridView1.Rows
            ' Mirrors ButtonCheckAll_Click by unticking every row.
            If row.Index >= 0 Then
                row.Cells(0).Value = False
            End If
        Next
    End Sub
End Class
