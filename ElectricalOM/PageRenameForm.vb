Imports System.ComponentModel
Imports System.Text.Json
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DrawingFunctions
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Components

Public Class PageRenameForm
    Public _main As main
    Friend _block As vdBlock
    Friend _CustomPageTypeChanged As Boolean
    Friend _page As vdLayer
    Private _CustAttrEditor As CustomAttributesForm = Nothing

#Region "Delete layer button"

    Private Sub ButtonDeletePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeletePage.Click
        If _main IsNot Nothing Then
            If _main.ConfirmDeleteDraftingPage(_page, Me) = True Then
                ' Abort tells the caller the page was deleted, which is distinct from OK and
                ' Cancel.
                Me.DialogResult = System.Windows.Forms.DialogResult.Abort
                Me.Close()
            End If
        End If
    End Sub

#End Region

#Region " OK Button "

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The dialog closes with OK only when width and height are both non-empty and numeric;
        ' otherwise it stays open.
        If TextBoxHeight.Text.Length > 0 AndAlso IsNumeric(TextBoxHeight.Text) AndAlso TextBoxWidth.Text.Length > 0 AndAlso IsNumeric(TextBoxWidth.Text) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("The Page size is not correct!", "Message", MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End If
    End Sub

#End Region

#Region " Cancel Button "

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

    Private Sub PageRenameForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ElectricalOMCommon.Functions.DisableAutoSave = False
    End Sub

    Private Sub PageRenameForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Auto-save stays off while the dialog is open; FormClosed turns it back on whatever the
        ' dialog result.
        ElectricalOMCommon.Functions.DisableAutoSave = True

        ' The page's own frame block is kept in _block; only a clone is filled with the preview's
        ' project info, so the "1", "2", "3" placeholders never reach the page's frame.
        Dim b As vdBlock = _main._schematics_control._ptr_root._layers_frames_dictionary(CType(_main.LayersComboBox.SelectedItem.Tag, vdLayer))._frame_figure.Block
        _block = b

        If b IsNot Nothing Then
            b = CType(b.Clone(b.Document), vdBlock)
            SetProjectInfoToFrameBlock(_main, DrawingCommands.ModuleParentEnum.Schematic, b, "1", "2", "3", Nothing)
            setFrameToPic(b.ToDocument(), PictureBox1)
        End If
    End Sub

    Shared Sub setFrameToPic(ByVal doc As vdDocument, ByVal PictureBox As PictureBox)
        If doc IsNot Nothing Then
            ' Zooming to extents makes the whole frame fit the bitmap, which is sized to the
            ' picture box.
            doc.ZoomExtents()
        End If

        Dim Bmp As New Bitmap(PictureBox.Width, PictureBox.Height)
        doc.Model.RenderToBitmap(Bmp)
        PictureBox.Image = Bmp
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim vdDocComponent = New vdDocumentComponent()
        vdDocComponent.Document.Open(Library._frame_box)

        Dim b As vdBlock = vdDocComponent.Document.Blocks.FindName("_frame_box")
        ' As on load, _block keeps the library block and only a clone gets the preview's project
        ' info.
        _block = b
        b = CType(b.Clone(b.Document), vdBlock)
        SetProjectInfoToFrameBlock(_main, DrawingCommands.ModuleParentEnum.Schematic, b, "1", "2", "3", Nothing)
        setFrameToPic(b.ToDocument(), PictureBox1)
    End Sub

    ''' <summary>
    ''' _block and _CustomPageTypeChanged are ByRef, so the caller's fields receive the chosen frame
    ''' and the flag.
    ''' </summary>
    Public Shared Sub SetCustomFrame(ByRef _block As vdBlock, ByVal picturebox As PictureBox, ByVal _main As main, ByRef _CustomPageTypeChanged As Boolean)
        Dim vdDocComponent = New vdDocumentComponent()
        vdDocComponent.Document.Open(Library._custom_frame_box_library)

        Dim isExists As Boolean = False
        ' If no block of the current frame's name is in the custom library, it is added and the
        ' library saved, so the picker lists it.
        If _block IsNot Nothing Then
            For Each item As vdBlock In vdDocComponent.Document.Blocks
                If item.Name = _block.Name Then
                    isExists = True
                    Exit For
                End If
            Next
            ' A failed add or save is ignored and the picker still opens.
            Try
                If isExists = False Then
                    vdDocComponent.Document.Blocks.Add(_block.Clone(vdDocComponent.Document))
                    vdDocComponent.Document.SaveAs(Library._custom_frame_box_library)
                End If
            Catch ex As Exception

            End Try
        End If

        Dim SymbolsLibrary = New SymbolsLibrary
        SymbolsLibrary.SetForFrame()
        SymbolsLibrary.SymbolsLibraryControl1.__doc = vdDocComponent.Document
        If SymbolsLibrary.ShowDialog = DialogResult.OK Then
            ' Set on OK even if the picker returns no block.
            _CustomPageTypeChanged = True

            Dim b As vdBlock = SymbolsLibrary.SymbolsLibraryControl1.Block
            If b IsNot Nothing Then
                picturebox.Tag = b.Name
                ' _block is replaced only when the caller had one; otherwise only the picture box
                ' Tag records the chosen name. The preview's project info then goes on a clone.
                If _block IsNot Nothing Then
                    _block = b
                    _block.XProperties("system") = False
                    b = CType(b.Clone(b.Document), vdBlock)
                End If

                If _main IsNot Nothing Then
                    SetProjectInfoToFrameBlock(_main, DrawingCommands.ModuleParentEnum.Schematic, b, "1", "2", "3", Nothing)
                End If

                setFrameToPic(b.ToDocument(), picturebox)
            End If
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SetCustomFrame(_block, PictureBox1, _main, _CustomPageTypeChanged)
    End Sub

    Private Sub ButtonScaleWithFrameAll_Click(sender As Object, e As EventArgs) Handles ButtonScaleWithFrameAll.Click
        ' All checked unchecks all; any other state, partial included, checks all. With no items,
        ' 0 = 0 counts as all checked and the loop does nothing.
        Dim wasAllChecked As Boolean = (CheckedListBoxScaleWithFrame.CheckedItems.Count = CheckedListBoxScaleWithFrame.Items.Count)
        For idx As Integer = 0 To CheckedListBoxScaleWithFrame.Items.Count - 1
            CheckedListBoxScaleWithFrame.SetItemChecked(idx, Not wasAllChecked)
        Next
    End Sub

    Private Sub _show_scale_with_frame_all()
        ButtonScaleWithFrameAll.Text = If(CheckedListBoxScaleWithFrame.CheckedItems.Count = CheckedListBoxScaleWithFrame.Items.Count,
                                          "Uncheck all", "Check all")
    End Sub

    Private Sub CheckedListBoxScaleWithFrame_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles CheckedListBoxScaleWithFrame.ItemCheck
        ' ItemCheck fires before CheckedItems changes, so the button text is updated later.
        ' BeginInvoke needs a window handle, hence the guard.
        If Me.IsHandleCreated Then
            Me.BeginInvoke(New Action(AddressOf _show_scale_with_frame_all))
        End If
    End Sub

    Private Sub PageRenameForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Sets the first button text, because checks made before the handle existed did not update
        ' it.
        _show_scale_with_frame_all()
    End Sub
    Private Sub PageRenameForm_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        _main = Nothing
    End Sub

#Region "Custom frame attributes"

    Public ReadOnly Property CustAttrEditor As CustomAttributesForm
        Get
            Return _CustAttrEditor
        End Get
    End Property

    Private Sub btnCustomAttr_Click(sender As Object, e As EventArgs) Handles btnCustomAttr.Click
        ' One editor is reused across clicks and recreated only after it is disposed.
        If _CustAttrEditor Is Nothing OrElse _CustAttrEditor.IsDisposed Then
            _CustAttrEditor = New CustomAttributesForm(_main)
        End If

        Dim attributes As Dictionary(Of String, String) = Nothing
        ' Frame attributes are a JSON string in the "FrameAttributes" XProperty. A missing,
        ' non-string or unparsable value gives an empty set.
        If _block?.XProperties IsNot Nothing Then
            Dim prop = _block.XProperties.FindName("FrameAttributes")
            If prop Is Nothing OrElse Not TypeOf prop.PropValue Is String Then
                attributes = New Dictionary(Of String, String)
            Else
                Try
                    attributes = JsonSerializer.Deserialize(Of Dictionary(Of String, String))(prop.PropValue.ToString(), CType(Nothing, JsonSerializerOptions))
                Catch ex As Exception
                    attributes = New Dictionary(Of String, String)
                End Try
            End If
        End If
        If _main._schematics_control._ptr_root.LocalCustomAttributes Is Nothing Then _main._schematics_control._ptr_root.LocalCustomAttributes = New Dictionary(Of String, CustomAttribute)

        Dim pageName As String = _main._schematics_control._ptr_root._active_layer.Name
        Dim customAttributes As New Dictionary(Of String, (Value As String, InheritedValue As String, [ReadOnly] As Boolean, Scope As CustomAttributesEditor.AttributesScope))
        If attributes Is Nothing Then attributes = New Dictionary(Of String, String)
        For Each kvp In attributes
            If Not _main._schematics_control._ptr_root.LocalCustomAttributes.ContainsKey(kvp.Key) Then
                ' Keys the project does not know yet are registered. New String(1) {} has two
                ' elements, indices 0 and 1.
                _main._schematics_control._ptr_root.LocalCustomAttributes.Add(kvp.Key, New CustomAttribute(kvp.Key, Nothing, pageName, New String(1) {}))
            End If

            ' Inherited value
            Dim inhValue As String = Nothing
            Dim attr As CustomAttribute
            If _main._schematics_control._ptr_root.LocalCustomAttributes.ContainsKey(kvp.Key) Then
                attr = _main._schematics_control._ptr_root.LocalCustomAttributes(kvp.Key)
                If attr.LayerValues IsNot Nothing AndAlso attr.LayerValues.ContainsKey(pageName) Then
                    ' Element 0 of the page's entry is shown as the inherited value.
                    inhValue = attr.LayerValues(pageName)(0)
                End If
            End If

            customAttributes.Add(kvp.Key, (kvp.Value, inhValue, False, CustomAttributesEditor.AttributesScope.Layer))
        Next

        _CustAttrEditor.AttrEditor.Mode = CustomAttributesEditor.AttributesEditorMode.LocalEdit
        _CustAttrEditor.AttrEditor._attributes = customAttributes

        Dim layers As New List(Of CustomAttributesEditor.ComboBoxLayer)
        For Each obj As PelmeRa.LayersItem In _main._schematics_control._ptr_root._layers_box.Items
            layers.Add(New CustomAttributesEditor.ComboBoxLayer(obj._label, obj.Tag.ToString))
        Next
        _CustAttrEditor.AttrEditor.Pages = layers
        _CustAttrEditor.AttrEditor.ActivePage = _main._schematics_control._ptr_root._active_layer.Name
        _CustAttrEditor.ShowDialog(Me)

        ' Runs whatever the editor's dialog result. For each key the page entry becomes
        ' {InheritedValue (Item2), ""}.
        For Each key As String In _CustAttrEditor.AttrEditor._attributes.Keys
            If Not _main._schematics_control._ptr_root.LocalCustomAttributes.ContainsKey(key) Then
                _main._schematics_control._ptr_root.LocalCustomAttributes.Add(key, New CustomAttribute(key, Nothing, pageName, {_CustAttrEditor.AttrEditor._attributes(key).Item2, ""}))
            End If
            If _main._schematics_control._ptr_root.LocalCustomAttributes.ContainsKey(key) Then
                Dim attr = _main._schematics_control._ptr_root.LocalCustomAttributes(key)
                If attr.LayerValues Is Nothing Then attr.LayerValues = New Dictionary(Of String, String())
                If Not attr.LayerValues.ContainsKey(pageName) Then
                    attr.LayerValues.Add(pageName, {_CustAttrEditor.AttrEditor._attributes(key).Item2, ""})
                Else
                    attr.LayerValues(pageName) = {_CustAttrEditor.AttrEditor._attributes(key).Item2, ""}
                End If
            End If
        Next
    End Sub

#End Region

End Class
