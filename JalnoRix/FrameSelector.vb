' Lets the user choose the frame block for a plan, shows a rendered preview of it, and edits the
' frame's custom attributes. A frame comes from one of three places: a block set before the form
' loads, the default frame file, or a custom frame library picked through a symbols dialog. Each
' path writes project info into the block and then renders it into the picture box. The _block
' field holds the current frame and is shared by the load handler, both frame buttons and the
' attribute editor. The editor merges the block's own attribute values with the selected layer's
' local values and saves the edited local values back to that layer as JSON.
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.vdFigures
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports MiviTro.Professional.VectorObjects
Imports MiviTro.Geometry
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Render
Imports MiviTro.SpatialIndex
Imports MiviTro.Professional.dSettings
Imports MiviTro.Serialize
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures.BaseObjects
Imports MiviTro.Professional.dXfWrite
Imports MiviTro.Professional.PrimaryObjects
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.Components
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DrawingFunctions.DrawingFunctions
Imports System.Text.Json
Imports MiviTro.Professional.vdAttributes

Public Class FrameSelector

    ''' <summary>
    ''' Closes with an OK result; the chosen frame stays in _block.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Supplies the main object for project info and the layer tree whose layers become pages in
    ''' the library and attribute dialogs.
    ''' </summary>
    Public _plan As PlanDesign
    Public _l As vdLayer
    ''' <summary>
    ''' Current frame block, replaced by both frame buttons (through ByRef in SetCustomFrame).
    ''' </summary>
    Friend _block As vdBlock

    Private Sub FrameSelector_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If _block IsNot Nothing Then
            ' Works on a clone in the block's document, so filling the project info below changes
            ' the clone rather than the block that was handed in.
            _block = _block.Clone(_block.Document)

            ' Writes project info from the main object into the frame's attributes before
            ' rendering, so the preview shows filled fields.
            SetProjectInfoToFrameBlock(_plan._main, DrawingCommands.ModuleParentEnum.Plan, _block, "1", "2", "3", Nothing)
            setFrameToPic(_block.ToDocument, PictureBox1)
        End If
    End Sub
    ''' <summary>
    ''' Zooms to extents so the whole frame fits, then renders the model into a new bitmap the size
    ''' of the picture box, replacing its image.
    ''' </summary>
    Shared Sub setFrameToPic(doc As vdDocument, PictureBox As PictureBox)
        If doc IsNot Nothing Then doc.ZoomExtents()
        Dim bmp As New Bitmap(PictureBox.Width, PictureBox.Height)
        doc.Model.RenderToBitmap(bmp)
        PictureBox.Image = bmp
    End Sub

    ''' <summary>
    ''' Opens the custom frame library, lets the user pick a block in the symbols dialog with layers
    ''' as pages, and on OK makes it the frame and refreshes the preview.
    ''' </summary>
    Public Shared Sub SetCustomFrame(ByRef _block As vdBlock, picturebox As PictureBox, _plan As Object)

        Dim docComponent As New vdDocumentComponent
        docComponent.Document.Open(Library._custom_frame_box_library)

        Dim dlg As New SymbolsLibrary()
        Dim p As PlanDesign = TryCast(_plan, PlanDesign)
        dlg.SetForFrame()
        dlg.SymbolsLibraryControl1.__doc = docComponent.Document
        '! Giving a GUID that we will ask the Layer if it is himself to select it. that's why we give new GUID because of the first time when the doccument open there is no Layers
        Dim _newGuid = Guid.NewGuid.ToString
        ' The selected layer gets the fresh GUID first; the loop then gives every other layer a
        ' new GUID, skipping only the one already equal to it, so page keys are distinct and the
        ' active page is the selected layer.
        p.LayersTree1.SelectedLayer.XProperties("Layer_GUID") = _newGuid
        For Each l In p.LayersTree1.LayersTreenodeDic.Keys
            If l.XProperties("Layer_GUID") Is Nothing OrElse Not l.XProperties("Layer_GUID").Equals(_newGuid) Then 'not to change the selected layer guid
                l.XProperties("Layer_GUID") = Guid.NewGuid.ToString
            End If
        Next
        dlg.SymbolsLibraryControl1.ActivePage = _newGuid
        ' Pages are the layer tree's layers, identified by the GUIDs just assigned.
        dlg.SymbolsLibraryControl1.Pages = p.LayersTree1.LayersTreenodeDic

        If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim cop As vdBlock = dlg.SymbolsLibraryControl1.Block
            If cop IsNot Nothing Then
                '! to remember the frame block (block with tag and attributes)
                picturebox.Tag = cop.Name
                ' _block is replaced only when the caller passed a non-null block, and the new
                ' block gets its "system" XProperty set to False; the Tag above is set in either
                ' case.
                If _block IsNot Nothing Then
                    _block = cop
                    _block.XProperties("system") = False
                End If
                ' Project info is applied only when a PlanDesign with a main object was passed;
                ' the preview is rendered either way.
                If p IsNot Nothing AndAlso p._main IsNot Nothing Then SetProjectInfoToFrameBlock(p._main, DrawingCommands.ModuleParentEnum.Plan, cop, "1", "2", "3", Nothing)
                setFrameToPic(cop.ToDocument, picturebox)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the default frame file and takes its block named "_frame_box"; unlike the load
    ''' handler, it uses the block without cloning.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim docComponent As New vdDocumentComponent
        docComponent.Document.Open(Library._frame_box)
        Dim _frame_box_new_file As vdBlock = docComponent.Document.Blocks.FindName("_frame_box")
        _block = _frame_box_new_file
        SetProjectInfoToFrameBlock(_plan._main, DrawingCommands.ModuleParentEnum.Plan, _frame_box_new_file, "1", "2", "3", Nothing)
        setFrameToPic(_frame_box_new_file.ToDocument, PictureBox1)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Passes the field ByRef so a chosen custom frame replaces _block here.
        SetCustomFrame(_block, PictureBox1, _plan)
    End Sub

    Public ReadOnly Property CustAttrEditor As CustomAttributesForm
        Get
            Return _CustAttrEditor
        End Get
    End Property

    Private _CustAttrEditor As CustomAttributesForm = Nothing

    Private Sub btnCustomAttr_Click(sender As Object, e As EventArgs) Handles btnCustomAttr.Click
        If _plan IsNot Nothing AndAlso _plan._main IsNot Nothing Then

            ' Reuses the editor across clicks, recreating it only when never created or already
            ' disposed.
            If _CustAttrEditor Is Nothing OrElse _CustAttrEditor.IsDisposed Then _CustAttrEditor = New CustomAttributesForm(_plan._main)

            '------ to update the values of custom attributes if we change it
            Dim attrDict As Dictionary(Of String, String)
            ' "FrameAttributes" holds the block's attribute values as a JSON string-to-string
            ' object; a missing, non-string or unparsable value gives an empty dictionary.
            If _block.XProperties IsNot Nothing Then
                Dim block_xproperty As vdXProperty = _block.XProperties.FindName("FrameAttributes")
                If block_xproperty Is Nothing OrElse Not TypeOf block_xproperty.PropValue Is String Then
                    attrDict = New Dictionary(Of String, String)
                Else
                    Try
                        attrDict = JsonSerializer.Deserialize(Of Dictionary(Of String, String))(block_xproperty.PropValue.ToString)
                    Catch ex As Exception
                        attrDict = New Dictionary(Of String, String)
                    End Try
                End If
            End If

            '------------------------------------------------------
            Dim _currentGuid As String = Nothing
            Dim _layers As New List(Of CustomAttributesEditor.ComboBoxLayer)
            ' Builds the editor's pages from every layer, first giving a GUID to any layer without
            ' one so each page has a key.
            For Each la In _plan.LayersTree1.LayersTreenodeDic.Keys
                If la.XProperties("Layer_GUID") Is Nothing Then
                    _currentGuid = Guid.NewGuid.ToString
                    la.XProperties("Layer_GUID") = _currentGuid
                End If
                _layers.Add(New CustomAttributesEditor.ComboBoxLayer(la.Name, la.XProperties("Layer_GUID")))
            Next
            '---- here to escape when clicked in the layer tree it does not let the selected layer to be variable
            If _plan.LayersTree1.SelectedLayer.XProperties("Layer_GUID") Is Nothing Then
                ' The selected layer's GUID becomes the active page; a new one is assigned if it
                ' has none.
                _currentGuid = Guid.NewGuid.ToString
                _plan.LayersTree1.SelectedLayer.XProperties("Layer_GUID") = _currentGuid
            Else
                _currentGuid = _plan.LayersTree1.SelectedLayer.XProperties("Layer_GUID")
            End If
            '----Deserialization of the local custom attributes
            Dim _locattrDict As Dictionary(Of String, String)
            ' Local values live on the selected layer under "LocalCustomAttributes" plus a name
            ' derived from the block. The plain key is the fallback when the block-specific JSON
            ' deserializes to null, and any parsing exception yields an empty dictionary.
            If _plan.LayersTree1.SelectedLayer.XProperties("LocalCustomAttributes" & ElectricalOMCommon.DrawingFunctions.DrawingFunctions.GetBlockAttributesXPropName(_block)) Is Nothing AndAlso _plan.LayersTree1.SelectedLayer.XProperties("LocalCustomAttributes") Is Nothing Then
                _locattrDict = New Dictionary(Of String, String)
            Else
                Try
                    _locattrDict = JsonSerializer.Deserialize(Of Dictionary(Of String, String))(_plan.LayersTree1.SelectedLayer.XProperties("LocalCustomAttributes" & ElectricalOMCommon.DrawingFunctions.DrawingFunctions.GetBlockAttributesXPropName(_block)))
                    If _locattrDict Is Nothing Then
                        _locattrDict = JsonSerializer.Deserialize(Of Dictionary(Of String, String))(_plan.LayersTree1.SelectedLayer.XProperties("LocalCustomAttributes"))
                    End If
                Catch ex As Exception
                    _locattrDict = New Dictionary(Of String, String)
                End Try

            End If


            '----------------------
            Dim _dictionary As New Dictionary(Of String, (Value As String, PrevValue As String, customAttrFromListAdder As Boolean, AtrrType As CustomAttributesEditor.AttributesScope))
            For Each att In _locattrDict
                _dictionary.Add(att.Key, (Nothing, att.Value, False, 0)) ' Here the entry local value is from the layer about the previous value too

            Next
            If attrDict Is Nothing Then attrDict = New Dictionary(Of String, String)
            ' Merge example: local {A:"x"} and block {A:"y", B:"z"} give A=("y","x") and
            ' B=("z",Nothing), so Value is the block's and PrevValue the layer's local value.
            For Each att In attrDict
                If _dictionary.ContainsKey(att.Key) Then
                    Dim prevValue = _dictionary(att.Key).PrevValue ' Save the previous value
                    _dictionary(att.Key) = (att.Value, prevValue, False, 0)
                Else
                    _dictionary.Add(att.Key, (att.Value, Nothing, False, 0))
                End If
            Next
            ' Opens in local edit mode on the selected layer's page; ShowDialog blocks until the
            ' editor closes, so the code below reads its result.
            _CustAttrEditor.AttrEditor.Mode = CustomAttributesEditor.AttributesEditorMode.LocalEdit
            _CustAttrEditor.AttrEditor._attributes = _dictionary
            _CustAttrEditor.AttrEditor.Pages = _layers
            _CustAttrEditor.AttrEditor.ActivePage = _currentGuid
            _CustAttrEditor.ShowDialog(Me)
            ' Only the second tuple item, the local value, is saved per attribute name under the
            ' block-specific key on the selected layer; the block-level Value is not written here.
            If _CustAttrEditor.AttrEditor._attributes IsNot Nothing Then
                Dim _vdictionary As New Dictionary(Of String, String)
                For Each att In _CustAttrEditor.AttrEditor._attributes
                    _vdictionary.Add(att.Key, att.Value.Item2)
                Next
                'save local attributes
                _plan.LayersTree1.SelectedLayer.XProperties("LocalCustomAttributes" & ElectricalOMCommon.DrawingFunctions.DrawingFunctions.GetBlockAttributesXPropName(_block)) = JsonSerializer.Serialize(_vdictionary)
            Else
                ' A null attribute set from the editor clears the layer's stored local values for
                ' this block.
                _plan.LayersTree1.SelectedLayer.XProperties("LocalCustomAttributes" & ElectricalOMCommon.DrawingFunctions.DrawingFunctions.GetBlockAttributesXPropName(_block)) = Nothing 'delete the local custom attributes in layer
            End If
        End If

    End Sub

End Class
