' Lets the symbol builder form open, toggle and respond to an embedded custom attributes editor in
' three modes: frame-local attributes (LocalFrameBuilder), CAD-page attributes (CADFrameBuilder)
' and project-wide attributes (DefaultFrameBuilder). The two button handlers share one lazily
' created editor stored in _CustAttrEditor, load it with copies of FrameAttributes and page lists,
' and then call Init. The editor answers through three events. Adding an attribute drops a tagged
' vdMText into the drawing. Refreshing writes the block's global attribute texts to cattr.dat and
' the project data. Closing copies the edited frame attributes back into FrameAttributes.
Imports System.IO
Imports System.Text.Json
Imports System.Windows.Forms.ListView
Imports CyriRo.Multicube
Imports MiviTro.Serialize.vdSerialize
Imports MiviTro.Geometry
Imports MiviTro.Actions
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Imports System.Xml.Linq
Imports MiviTro.Professional.Constants
Imports ElectricalOMCommon.DrawingFunctions
Imports System.Linq
Imports System.Array
Imports MiviTro.Professional.vdFigures.BulkMove


Partial Public Class SymbolBuilder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts as a toggle: a second click while a local or CAD editor is visible hides the panel and
    ''' gives 100 back to the outer splitter. Any other state shows the editor in local or CAD mode,
    ''' depending on whether Pages is set.
    ''' </summary>
    Private Sub btnLocalCustomAttributes_Click(sender As Object, e As EventArgs) Handles btnLocalCustomAttributes.Click
        ' The editor is created once and created again after disposal; handlers are attached only
        ' at creation, so they are never attached twice to the same instance.
        If _CustAttrEditor Is Nothing OrElse _CustAttrEditor.IsDisposed Then
            _CustAttrEditor = New CustomAttributesEditor(_ActiveMain)
            scCustomAttributes.Panel1.Controls.Add(_CustAttrEditor)
            AddHandler _CustAttrEditor.OnAddToSymbolBuilder, AddressOf CustomAttributes_OnAddToSymbolBuilder
            AddHandler _CustAttrEditor.OnRefreshAttributes, AddressOf CustomAttributes_OnRefreshAttributes
            AddHandler _CustAttrEditor.OnCloseEditor, AddressOf CustomAttributes_OnCloseEditor
        End If
        _CustAttrEditor.CustomAttributesEditor_Closing()
        Dim list As List(Of CustomAttributesEditor.ComboBoxLayer)
        If _CustAttrEditor.Mode = CustomAttributesEditor.AttributesEditorMode.LocalFrameBuilder OrElse _CustAttrEditor.Mode = CustomAttributesEditor.AttributesEditorMode.CADFrameBuilder Then
            If scCustomAttributes.Panel1.Visible = True Then
                btnLocalCustomAttributes.Text = "Show Frame Custom Attributes"
                btnGlobalCustomAttributes.Text = "Show Project Custom Attributes"
                scCustomAttributes.Dock = System.Windows.Forms.DockStyle.Bottom
                scCustomAttributes.Panel1.Visible = False
                SplitContainer1.SplitterDistance += 100
                Exit Sub
            End If
        End If

        btnLocalCustomAttributes.Text = "Hide Frame Custom Attributes"
        btnGlobalCustomAttributes.Text = "Show Project Custom Attributes"
        If scCustomAttributes.Panel1.Visible = False Then
            SplitContainer1.SplitterDistance -= 100
        End If
        ' Kept hidden while mode and data are loaded; it is made visible again after loading, just
        ' before Init.
        scCustomAttributes.Panel1.Visible = False
        _CustAttrEditor.Mode = CustomAttributesEditor.AttributesEditorMode.LocalFrameBuilder

        If FrameAttributes IsNot Nothing Then
            ' The editor works on a copy, so FrameAttributes does not change until OnCloseEditor
            ' copies the editor's dictionary back.
            Dim copyFrameAttributes As New Dictionary(Of String, String)
            For Each kvp In FrameAttributes
                copyFrameAttributes.Add(kvp.Key, kvp.Value)
            Next
            _CustAttrEditor._frameAttributes = copyFrameAttributes
        Else
            _CustAttrEditor._frameAttributes = Nothing
        End If
        ' With no CAD pages, the page list comes from the schematic's layer combo box, with each
        ' item's Tag text as its id, and the active layer's name is preselected. If any link in
        ' that chain is Nothing, Pages and ActivePage are left unset.
        If Pages Is Nothing Then
            _CustAttrEditor._attributes = Nothing
            If _ActiveMain IsNot Nothing _
                AndAlso _ActiveMain._schematics_control IsNot Nothing _
                AndAlso _ActiveMain._schematics_control._ptr_root IsNot Nothing _
                AndAlso _ActiveMain._schematics_control._ptr_root._active_layer IsNot Nothing _
                AndAlso _ActiveMain._schematics_control._ptr_root._layers_box IsNot Nothing Then

                list = New List(Of CustomAttributesEditor.ComboBoxLayer)
                For Each item In _ActiveMain._schematics_control._ptr_root._layers_box.Items
                    list.Add(New CustomAttributesEditor.ComboBoxLayer(item._label, item.Tag.ToString()))
                Next
                _CustAttrEditor.Pages = list
                _CustAttrEditor.ActivePage = _ActiveMain._schematics_control._ptr_root._active_layer.Name
            End If
        Else
            ' CAD mode: every frame attribute starts as a CustomAttribute whose AttrName is
            ' Nothing, keyed by its GUID. Per-layer values are then collected from each layer's
            ' stored JSON.
            _CustAttrEditor.Mode = CustomAttributesEditor.AttributesEditorMode.CADFrameBuilder
            _CustAttrEditor._cadlocalAttributes = New Dictionary(Of String, CustomAttribute)
            If FrameAttributes Is Nothing Then
                FrameAttributes = New Dictionary(Of String, String)
            End If
            For Each kvp In FrameAttributes
                _CustAttrEditor._cadlocalAttributes.Add(kvp.Key, New CustomAttribute() With {.AttrGuid = kvp.Key, .AttrName = Nothing})
            Next

            list = New List(Of CustomAttributesEditor.ComboBoxLayer)
            Dim LayerGUID As Object
            For Each L As vdLayer In Pages.Keys
                ' Layers without a Layer_GUID extended property are skipped completely, so they
                ' appear neither in the page list nor in the values.
                If L.XProperties("Layer_GUID") IsNot Nothing Then

                    LayerGUID = L.XProperties("Layer_GUID")
                    Dim objLayerCA As Object = Nothing
                    Dim dictLayerCA As Dictionary(Of String, String) = Nothing
                    ' The property name depends on the target block. For example,
                    ' "LocalCustomAttributes" followed by the suffix GetBlockAttributesXPropName
                    ' returns for SaveToBlock. With no SaveToBlock, no layer values are read.
                    If SaveToBlock IsNot Nothing AndAlso L.XProperties.Item("LocalCustomAttributes" & DrawingFunctions.GetBlockAttributesXPropName(SaveToBlock)) IsNot Nothing Then
                        objLayerCA = L.XProperties.Item("LocalCustomAttributes" & DrawingFunctions.GetBlockAttributesXPropName(SaveToBlock))
                    End If
                    If objLayerCA IsNot Nothing Then
                        ' Bad JSON is ignored: dictLayerCA stays Nothing and the layer is still
                        ' listed as a page, just with no values.
                        Try
                            dictLayerCA = JsonSerializer.Deserialize(Of Dictionary(Of String, String))(objLayerCA)
                        Catch ex As Exception
                        End Try
                    End If

                    list.Add(New CustomAttributesEditor.ComboBoxLayer(L.Name, LayerGUID))

                    If dictLayerCA IsNot Nothing Then
                        For Each CAv In dictLayerCA
                            ' Values are kept only for GUIDs that are already frame attributes.
                            ' Each one is stored under the layer GUID as {value, Nothing}, and the
                            ' first value for a layer wins.
                            If _CustAttrEditor._cadlocalAttributes.ContainsKey(CAv.Key) Then
                                Dim CA As CustomAttribute = _CustAttrEditor._cadlocalAttributes.Item(CAv.Key)
                                If CA.LayerValues Is Nothing Then
                                    CA.LayerValues = New Dictionary(Of String, String())
                                End If
                                If CA.LayerValues.ContainsKey(LayerGUID) = False Then
                                    CA.LayerValues.Add(LayerGUID, {CAv.Value, Nothing})
                                End If
                            End If
                        Next


                    End If
                End If
            Next
            _CustAttrEditor.Pages = list
            If ActivePage IsNot Nothing Then _CustAttrEditor.ActivePage = ActivePage
        End If
        scCustomAttributes.Dock = DockStyle.Fill
        scCustomAttributes.Panel1.Visible = True
        _CustAttrEditor.Dock = DockStyle.Fill
        _CustAttrEditor.BringToFront()

        ' Init runs last, after Mode, the attribute dictionaries, Pages and ActivePage have all
        ' been set.
        _CustAttrEditor.Init()
    End Sub

    ''' <summary>
    ''' Mirrors the local handler but toggles project-wide (DefaultFrameBuilder) mode. It loads no
    ''' frame data, because the editor builds its own view in Init.
    ''' </summary>
    Private Sub btnGlobalCustomAttributes_Click(sender As Object, e As EventArgs) Handles btnGlobalCustomAttributes.Click
        If _CustAttrEditor Is Nothing OrElse _CustAttrEditor.IsDisposed Then
            _CustAttrEditor = New CustomAttributesEditor(_ActiveMain)
            scCustomAttributes.Panel1.Controls.Add(_CustAttrEditor)
            AddHandler _CustAttrEditor.OnAddToSymbolBuilder, AddressOf CustomAttributes_OnAddToSymbolBuilder
            AddHandler _CustAttrEditor.OnRefreshAttributes, AddressOf CustomAttributes_OnRefreshAttributes
            AddHandler _CustAttrEditor.OnCloseEditor, AddressOf CustomAttributes_OnCloseEditor
        End If
        _CustAttrEditor.CustomAttributesEditor_Closing()
        If _CustAttrEditor.Mode = CustomAttributesEditor.AttributesEditorMode.DefaultFrameBuilder Then
            If scCustomAttributes.Panel1.Visible = True Then
                btnLocalCustomAttributes.Text = "Show Frame Custom Attributes"
                btnGlobalCustomAttributes.Text = "Show Project Custom Attributes"
                scCustomAttributes.Dock = System.Windows.Forms.DockStyle.Bottom
                scCustomAttributes.Panel1.Visible = False
                SplitContainer1.SplitterDistance += 100
                Exit Sub
            End If
        End If

        btnLocalCustomAttributes.Text = "Show Frame Custom Attributes"
        btnGlobalCustomAttributes.Text = "Hide Project Custom Attributes"
        If scCustomAttributes.Panel1.Visible = False Then
            SplitContainer1.SplitterDistance -= 100
        End If
        scCustomAttributes.Panel1.Visible = False
        _CustAttrEditor.Mode = CustomAttributesEditor.AttributesEditorMode.DefaultFrameBuilder

        scCustomAttributes.Dock = DockStyle.Fill
        scCustomAttributes.Panel1.Visible = True
        _CustAttrEditor.Dock = DockStyle.Fill
        _CustAttrEditor.BringToFront()
        _CustAttrEditor.Init()
    End Sub

    Private Sub BuilderDrawingControl1_DragDrop(sender As Object, e As DragEventArgs) Handles BuilderDrawingControl1.DragDrop

    End Sub

    ''' <summary>
    ''' Only acts in DefaultFrameBuilder mode when a target block exists. It registers every global
    ''' attribute text in the block both in the cattr.dat XML file and in the project's
    ''' GlobalCustomAttributes, then reloads the editor.
    ''' </summary>
    Private Sub CustomAttributes_OnRefreshAttributes(sender As Object, e As Object)
        Dim editor As CustomAttributesEditor = CType(sender, CustomAttributesEditor)
        If SaveToBlock IsNot Nothing Then
            If editor.Mode = CustomAttributesEditor.AttributesEditorMode.DefaultFrameBuilder Then

                Dim fileName As String = Directories.Dir.CustomAttributes.ToString & "cattr.dat"
                Dim attrs = New Dictionary(Of String, (Name As String, Value As String, Cover As Boolean, Scope As CustomAttributesEditor.AttributesScope))
                Dim attrTree As XDocument
                If File.Exists(fileName) Then
                    attrTree = XDocument.Load(fileName)
                Else
                    attrTree = New XDocument()
                End If

                ' Only vdMText entities carrying both the CAG flag and a CAGUID count as global
                ' attribute placeholders. These are the texts created by
                ' CustomAttributes_OnAddToSymbolBuilder in default mode.
                For Each figure As vdFigure In SaveToBlock.Entities
                    If TypeOf figure Is vdMText Then
                        Dim aml = TryCast(figure, vdMText)
                        If aml IsNot Nothing AndAlso aml.XProperties.Item("CAG") IsNot Nothing AndAlso aml.XProperties.Item("CAGUID") IsNot Nothing Then
                            ' The search covers every element with a Guid attribute, so an
                            ' attribute already in the file is not written again.
                            If attrTree.Descendants().FirstOrDefault(Function(process) process.Attribute("Guid") IsNot Nothing AndAlso process.Attribute("Guid").Value = aml.XProperties.Item("CAGUID")) Is Nothing Then
                                Dim elCust = New XElement("CustomAttribute",
                                        New XAttribute("Guid", aml.XProperties.Item("CAGUID")),
                                        New XAttribute("Name", aml.TextString.Substring(4)),
                                        New XAttribute("Value", ""),
                                        New XAttribute("Cover", False)
                                        )
                                attrTree.Root.Add(elCust)
                            End If

                            ' New project entries get an empty value and Cover False. An existing
                            ' GUID keeps its current name and value.
                            If _ProjectData(False).GlobalCustomAttributes Is Nothing Then _ProjectData(False).GlobalCustomAttributes = New Dictionary(Of String, (Name As String, Value As String, Cover As Boolean))
                            If _ProjectData(False).GlobalCustomAttributes.ContainsKey(CStr(aml.XProperties.Item("CAGUID"))) = False Then
                                _ProjectData(False).GlobalCustomAttributes.Add(CStr(aml.XProperties.Item("CAGUID")), (aml.TextString.Substring(4), "", False))
                            End If
                        End If
                    End If
                Next
                ' Saved after the loop, so the file is written once per refresh whether or not
                ' anything was added.
                attrTree.Save(fileName)
                editor.Init()
            ElseIf editor.Mode = CustomAttributesEditor.AttributesEditorMode.LocalFrameBuilder Then

            End If
        End If
    End Sub
    ''' <summary>
    ''' The event argument must be a KeyValuePair whose key is the attribute GUID and whose value
    ''' array holds the name at index 0. Any other argument does nothing except return focus.
    ''' </summary>
    Private Sub CustomAttributes_OnAddToSymbolBuilder(sender As Object, e As Object)
        If TypeOf e Is KeyValuePair(Of String, String()) AndAlso TypeOf sender Is CustomAttributesEditor Then
            Dim kvp = CType(e, KeyValuePair(Of String, String()))
            Dim editor As CustomAttributesEditor = CType(sender, CustomAttributesEditor)
            ' A missing name stops the add with a warning, because the placeholder text is built
            ' from that name.
            If kvp.Value(0) Is Nothing Then
                MessageBox.Show(Me, "Please give a name to the attribute before adding it to the frame!", "Name is empty", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The prefix encodes the scope in the visible text, which is why the refresh handler
            ' strips four characters. For example, the local name "pump rating" becomes
            ' "CAL_PUMP_RATING".
            Dim XPropName As String = If(editor.Mode = CustomAttributesEditor.AttributesEditorMode.DefaultFrameBuilder, "CAG_", "CAL_")

            ' The new text goes at the lower-right corner of the bounding box around the model's
            ' current entities, with height 2.0, so it lands beside the existing drawing.
            Dim NewMText As New vdMText(Me.ActiveDoc, XPropName & kvp.Value(0).ToUpper.Replace(" ", "_"), Me.ActiveDoc.Model.Entities.GetBoundingBox(True, True).LowerRight, 2.0)
            ' ByBlock makes the placeholder take its colour from whichever block it ends up in.
            NewMText.PenColor.ByBlock = True
            If editor.Mode = CustomAttributesEditor.AttributesEditorMode.DefaultFrameBuilder Then
                ' Only one scope flag is set, CAG or CAL. The refresh handler looks for CAG, so
                ' local placeholders are never written to cattr.dat.
                NewMText.XProperties.Item("CAG") = True
            Else
                NewMText.XProperties.Item("CAL") = True
            End If
            ' The GUID links the drawn text back to the attribute record in the editor, the XML
            ' file and the project data.
            NewMText.XProperties.Item("CAGUID") = kvp.Key.ToString()
            Me.DrawingCommands1.AddvdMTextForCustomAttribute(NewMText)
        End If
        ' Focus goes back to the drawing area even when the event argument was not used.
        Me.SplitContainer1.Focus()
    End Sub

    ''' <summary>
    ''' Copies the edited attribute set back from the editor when it closes. Local mode also updates
    ''' the schematic root's LocalCustomAttributes; CAD mode only refreshes FrameAttributes.
    ''' </summary>
    Private Sub CustomAttributes_OnCloseEditor(ByVal sender As Object, ByVal e As Object)
        If TypeOf sender Is CustomAttributesEditor Then
            Dim caEditor As CustomAttributesEditor = CType(sender, CustomAttributesEditor)

            If caEditor.Mode = CustomAttributesEditor.AttributesEditorMode.LocalFrameBuilder Then

                Dim LocalCustomAttributes As New Dictionary(Of String, CustomAttribute)
                If _ActiveMain IsNot Nothing _
                    AndAlso _ActiveMain._schematics_control IsNot Nothing _
                    AndAlso _ActiveMain._schematics_control._ptr_root IsNot Nothing Then

                    ' The root's LocalCustomAttributes is reused only when it is already a
                    ' Dictionary(Of String, CustomAttribute). Any other value is replaced by an
                    ' empty dictionary, and the reused or new dictionary is stored back on the
                    ' root.
                    If _ActiveMain._schematics_control._ptr_root.LocalCustomAttributes IsNot Nothing AndAlso TypeOf _ActiveMain._schematics_control._ptr_root.LocalCustomAttributes Is Dictionary(Of String, CustomAttribute) Then
                        LocalCustomAttributes = TryCast(_ActiveMain._schematics_control._ptr_root.LocalCustomAttributes, Dictionary(Of String, CustomAttribute))
                    Else
                        LocalCustomAttributes = New Dictionary(Of String, CustomAttribute)
                    End If
                    _ActiveMain._schematics_control._ptr_root.LocalCustomAttributes = LocalCustomAttributes
                End If

                ' FrameAttributes is rebuilt from the editor's copy, not merged with it, so
                ' entries removed in the editor disappear. Each frame attribute is marked in the
                ' local set with AttrName Nothing, whether it already existed or is new.
                If caEditor._frameAttributes IsNot Nothing Then
                    FrameAttributes = New Dictionary(Of String, String)
                    For Each kvp In caEditor._frameAttributes
                        FrameAttributes.Add(kvp.Key, kvp.Value)
                        If LocalCustomAttributes.ContainsKey(kvp.Key) Then
                            LocalCustomAttributes.Item(kvp.Key).AttrName = Nothing
                        Else
                            LocalCustomAttributes.Add(kvp.Key, New CustomAttribute() With {.AttrGuid = kvp.Key, .AttrName = Nothing})
                        End If
                    Next
                End If

                For Each CA In LocalCustomAttributes.Values
                    If CA.AttrName IsNot Nothing Then LocalCustomAttributes.Remove(CA.AttrGuid)
                Next

            ElseIf caEditor.Mode = CustomAttributesEditor.AttributesEditorMode.CADFrameBuilder Then
                ' When the editor's dictionary is Nothing, FrameAttributes keeps its previous
                ' contents in both modes.
                If caEditor._frameAttributes IsNot Nothing Then
                    FrameAttributes = New Dictionary(Of String, String)
                    For Each kvp In caEditor._frameAttributes
                        FrameAttributes.Add(kvp.Key, kvp.Value)
                    Next
                End If
            End If
        End If
    End Sub


End Class
