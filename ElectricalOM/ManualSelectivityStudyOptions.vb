' Edits the drawing-frame settings of a selectivity study in a dialog. LoadFrame copies the
' study's frame values into the controls, and SaveFrame writes them back. FrameStyle holds the
' chosen frame block name in between; when it is empty, the label shows the standard title block.
' The frame buttons change FrameStyle, refresh its label through ShowFrameStyle and re-check the
' fit option. The custom attributes button reads an attribute list stored as JSON on the frame
' block and edits per-study values kept on the schematic root, so LoadFrame must run first to set
' _main and _study.
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects

Public Class ManualSelectivityStudyOptions

    ''' <summary>
    ''' Set by the Delete button, which also returns OK, so a caller that sees OK must check this
    ''' flag to tell a delete from an accept.
    ''' </summary>
    Friend Del As Boolean = False
    Friend _main As main
    Friend _study As SelectivityStudy
    Friend FrameStyle As String = ""

    ''' <summary>
    ''' True while LoadFrame fills the controls, so ComboBoxPage_SelectedIndexChanged does not force
    ''' the fit option while the saved page is being restored.
    ''' </summary>
    Private _loading As Boolean

    Friend Sub LoadFrame(ByVal study As SelectivityStudy, ByVal m As main)
        _study = study
        _main = m
        _loading = True

        ComboBoxPage.Items.Clear()
        ComboBoxPage.Items.AddRange(CurveViewer.FramePages)
        ' If the stored page is not in the list, SelectedIndex stays negative and the dialog falls
        ' back to "A4 Landscape".
        ComboBoxPage.SelectedItem = study.FramePage
        If (ComboBoxPage.SelectedIndex < 0) Then
            ComboBoxPage.SelectedItem = "A4 Landscape"
        End If

        CheckBoxShowFrame.Checked = study.FrShow

        FrameStyle = If(study.FrStyle, "")
        ShowFrameStyle()

        TextBoxDocNo.Text = If(study.FrDoc, "")

        TextBoxSheetNo.Text = If(study.FrSheet, "")

        ' A scale of zero or less means fit to page; a positive scale leaves the box unchecked.
        CheckBoxFit.Checked = (study.FrScale <= 0)

        _loading = False
        ' Called explicitly because setting CheckBoxShowFrame.Checked to its current value raises
        ' no CheckedChanged event, so the enabled state of the group would otherwise not follow
        ' the loaded value.
        EnableFrame()
    End Sub

    Friend Sub SaveFrame(ByVal study As SelectivityStudy)
        study.FrShow = CheckBoxShowFrame.Checked
        study.FrPage = If(ComboBoxPage.SelectedItem IsNot Nothing, ComboBoxPage.SelectedItem.ToString(), "A4 Landscape")
        study.FrStyle = FrameStyle
        study.FrDoc = TextBoxDocNo.Text
        study.FrSheet = TextBoxSheetNo.Text
        ' Only the fit case writes the scale; when the box is unchecked, the study keeps its
        ' existing FrScale.
        If (CheckBoxFit.Checked) Then
            study.FrScale = 0
        End If
    End Sub

    ''' <summary>
    ''' Shows the "Name" XProperty of the block found for FrameStyle when that block has exactly
    ''' this name and the value is not blank. Otherwise it shows the style string itself, or
    ''' "Standard title block" when no style is set. Any exception while reading the block leaves
    ''' the style string shown.
    ''' </summary>
    Private Sub ShowFrameStyle()
        Dim styleName As String = "Standard title block"

        If (String.IsNullOrEmpty(FrameStyle) = False) Then
            styleName = FrameStyle
            Try
                Dim frameBlock As vdBlock = Library.getDefaultFrameBlock(FrameStyle)
                If (frameBlock IsNot Nothing AndAlso frameBlock.Name = FrameStyle) Then
                    If (frameBlock.XProperties.FindName("Name") IsNot Nothing) Then
                        Dim p = frameBlock.XProperties.FindName("Name").PropValue
                        If (p IsNot Nothing) Then
                            Dim nameV = p.ToString()
                            If (String.IsNullOrWhiteSpace(nameV) = False) Then
                                styleName = nameV
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

        LabelFrameStyleName.Text = styleName
    End Sub

    Private Sub EnableFrame()
        ' Every control in the group except the checkbox follows it, so unchecking disables all
        ' frame options at once.
        For Each o As Control In GroupBoxFrame.Controls
            If (o IsNot CheckBoxShowFrame) Then
                o.Enabled = CheckBoxShowFrame.Checked
            End If
        Next
    End Sub

    Private Sub CheckBoxShowFrame_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxShowFrame.CheckedChanged
        EnableFrame()
    End Sub

    Private Sub ComboBoxPage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPage.SelectedIndexChanged
        If (_loading = False) Then
            CheckBoxFit.Checked = True
        End If
    End Sub

    Private Sub ButtonFrameStyle_Click(sender As Object, e As EventArgs) Handles ButtonFrameStyle.Click
        ' The picture box carries the result: the picked frame name is read from its Tag, and the
        ' code goes on only if updateDefault came back True.
        Using pic As New PictureBox()
            pic.Width = 200
            pic.Height = 150
            Dim updateDefault As Boolean = False
            Dim frameBlock As vdBlock = Nothing
            PageRenameForm.SetCustomFrame(frameBlock, pic, _main, updateDefault)
            ' Leaving here disposes the picture box and keeps FrameStyle unchanged.
            If (updateDefault = False OrElse pic.Tag Is Nothing) Then
                Exit Sub
            End If

            FrameStyle = pic.Tag.ToString()

        End Using

        ShowFrameStyle()

        'Try to match the page size of the new frame with the page list
        Try
            Dim f As vdBlock = Library.getDefaultFrameBlock(FrameStyle)
            If (f IsNot Nothing AndAlso f.XProperties("Category") IsNot Nothing) Then
                Dim category = f.XProperties("Category").ToString()

                For Each sheetSize As String In CurveViewer.FramePages
                    ' Pages match on their first four characters. For example, "A4 Landscape"
                    ' gives "A4 L", so a Category starting with "A4 L" selects that page; the
                    ' first match in FramePages wins.
                    If (category.StartsWith(sheetSize.Substring(0, 4))) Then
                        ComboBoxPage.SelectedItem = sheetSize
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

        ' Runs even when no page matched or the lookup threw, so choosing a new frame always
        ' resets to fit.
        CheckBoxFit.Checked = True
    End Sub

    Private Sub ButtonDefaultFrame_Click(sender As Object, e As EventArgs) Handles ButtonDefaultFrame.Click
        If (FrameStyle <> "") Then
            FrameStyle = ""
            ShowFrameStyle()
            CheckBoxFit.Checked = True
        End If
    End Sub

    Private Sub ButtonCustomAttributes_Click(sender As Object, e As EventArgs) Handles ButtonCustomAttributes.Click
        ' Needs the state set by LoadFrame; before that, the button does nothing.
        If _main Is Nothing OrElse _study Is Nothing Then Exit Sub

        Dim block As vdBlock = Library.getDefaultFrameBlock(FrameStyle)
        Dim frameAttributes As Dictionary(Of String, String) = Nothing
        If block IsNot Nothing AndAlso block.XProperties IsNot Nothing Then
            Dim frameAttributesJson As vdXProperty = block.XProperties.FindName("FrameAttributes")
            If frameAttributesJson IsNot Nothing AndAlso TypeOf frameAttributesJson.PropValue Is String Then
                Try
                    ' Malformed JSON leaves frameAttributes as Nothing, which the next check
                    ' reports as a frame with no attributes.
                    frameAttributes = System.Text.Json.JsonSerializer.Deserialize(Of Dictionary(Of String, String))(frameAttributesJson.PropValue.ToString(), CType(Nothing, System.Text.Json.JsonSerializerOptions))
                Catch ex As Exception
                End Try
            End If
        End If

        If frameAttributes Is Nothing OrElse frameAttributes.Count = 0 Then
            MessageBox.Show("This frame has no custom attributes.", "Custom attributes", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim rC = _main._schematics_control._ptr_root
        If rC.LocalCustomAttributes Is Nothing Then
            rC.LocalCustomAttributes = New Dictionary(Of String, CustomAttribute)()
        End If
        ' Values are stored under this study key inside each attribute's LayerValues, so several
        ' studies can hold different values for the same attribute.
        Dim layerKey = _study.FrameKey()

        Dim attr As New Dictionary(Of String, (String, String, Boolean, CustomAttributesEditor.AttributesScope))
        For Each pair In frameAttributes
            Dim currentValue As String = Nothing
            If rC.LocalCustomAttributes.ContainsKey(pair.Key) Then
                Dim attrData = rC.LocalCustomAttributes(pair.Key)
                If attrData.LayerValues IsNot Nothing AndAlso attrData.LayerValues.ContainsKey(layerKey) Then
                    currentValue = attrData.LayerValues(layerKey)(0)
                End If
            End If

            ' Each entry pairs the value from the frame's JSON with this study's current value
            ' (Nothing when none is stored), fixed to layer scope.
            attr.Add(pair.Key, (pair.Value, currentValue, False, CustomAttributesEditor.AttributesScope.Layer))
        Next

        Using frm As New CustomAttributesForm(_main)
            frm.AttrEditor.Mode = CustomAttributesEditor.AttributesEditorMode.LocalEdit
            frm.AttrEditor._attributes = attr
            ' A single page named after the study text, or "Study" when that text is blank, so the
            ' editor shows only this study's values.
            frm.AttrEditor.Pages = New List(Of CustomAttributesEditor.ComboBoxLayer) From {New CustomAttributesEditor.ComboBoxLayer(If(TextBoxStudyText(), "Study"), layerKey)}
            frm.AttrEditor.ActivePage = layerKey

            frm.ShowDialog(Me)

            ' After ShowDialog returns, each key's edited value is written back, and the attribute
            ' is created when missing. Each value is stored as a two-element array whose second
            ' element is empty, matching the element 0 read above.
            For Each key In frm.AttrEditor._attributes.Keys
                Dim newValue = frm.AttrEditor._attributes(key).Item2
                If (rC.LocalCustomAttributes.ContainsKey(key) = False) Then
                    rC.LocalCustomAttributes.Add(key, New CustomAttribute(key, Nothing, layerKey, New String() {newValue, ""}))
                End If

                Dim localAttribute = rC.LocalCustomAttributes(key)
                If (localAttribute.LayerValues Is Nothing) Then
                    localAttribute.LayerValues = New Dictionary(Of String, String())()
                End If
                localAttribute.LayerValues(layerKey) = New String() {newValue, ""}
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Returns Nothing for blank text so the If in the page setup falls back to "Study".
    ''' </summary>
    Private Function TextBoxStudyText() As String
        If Not String.IsNullOrWhiteSpace(TextBoxStudy.Text) Then Return TextBoxStudy.Text
        Return Nothing
    End Function

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        Me.Del = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
