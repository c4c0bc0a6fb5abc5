Imports MiviTro.Professional
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports CustomVDFObjects.Schematic
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.VDFTypes

Partial Public Class main
    Inherits Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    ' --- Status legend: marker text stored in XProperties to identify generated legend figures ---

    Private Function _buildStatusLegend(doc As vdDocument, origin As gPoint, s As Double, layer As vdLayer) As vdSelection
        Dim selection As New vdSelection
        ' pt scales legend units by s from origin. For example, with s=2 and origin (10,20),
        ' pt(1,-1) gives (12,18).
        Dim pt = Function(x As Double, y As Double) New MiviTro.Geometry.gPoint(origin.x + x * s, origin.y + y * s)

        Dim mt1 = New vdMText(doc,
                              If(_en(), "Status", "Κατάσταση"),
                              pt(1, -1),
                              0.6 * s)
        mt1.XProperties(StatusLegendTitleTag) = True

        selection.Add(mt1)

        ' Rows start 2.2 units below origin and are 1 unit apart. With three statuses the rows sit
        ' at -2.2, -3.2 and -4.2. With no statuses the legend is just the title and its frame.
        Dim current As Double = -2.2
        For Each element_status As ElementStatus In ProjectData.GetElementStatuses()
            Dim rct = New vdRect(doc, pt(1, current), 1 * s, -0.5 * s, 0)
            rct.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            rct.HatchProperties.FillColor.SystemColor = element_status.StatusColor
            rct.PenColor = New vdColor(element_status.StatusColor)
            selection.Add(rct)
            Dim mt2 = New vdMText(doc, element_status.Name, pt(2.5, current), 0.5 * s)
            selection.Add(mt2)
            current -= 1
        Next element_status

        ' The bounding box is taken before the frame is added. The frame encloses the title and
        ' rows with a 1*s margin on the right and bottom, and extends downward from origin because
        ' of its negative height.
        Dim rect1 = selection.GetBoundingBox
        Dim rct2 = New vdRect(doc, origin, rect1.Max.x - origin.x + 1 * s, -(origin.y - rect1.Min.y + 1 * s), 0)
        selection.Add(rct2)

        ' Every legend figure, frame included, gets StatusLegendTag. Only the title also carries
        ' StatusLegendTitleTag.
        For Each figure As vdFigure In selection
            figure.Layer = layer
            figure.XProperties(StatusLegendTag) = True
        Next figure

        Return selection
    End Function


    Private Sub _check_fault_protection_of_run(element As element,
            ElementParent As TreeNode, Warnings As Hashtable)

        If element.TreeNodeType = TreeNode.EnumTreeNodeType.Run Then
            If Not element.useCPD Then
                If Not element.ExcludeFromChecks Then
                    If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.NZ Then

                        Dim Run As db = element

                        ' Runs on the incomer short circuit, runs with hidden conductors, runs
                        ' with length zero or less, runs with no nodes, and inverter loads are not
                        ' checked.
                        If Run.useIncomerSC OrElse
                           Run.HideConductor OrElse
                           Run.length <= 0 OrElse
                           Run.Nodes.Count = 0 OrElse
                           Run.InverterLoad Then Exit Sub

                        If Run.Allow433_2_2 Then

                            Dim CoreRegulationStr As String
                            ' Every regulation except AUS_NZS_3000 is reported as Reg 434.2.1. NZ
                            ' never reaches this point.
                            If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.AUS_NZS_3000 Then
                                CoreRegulationStr = "Reg 434.2.1"
                            Else
                                CoreRegulationStr = "AS/NZS 3000"
                            End If

                            If Run.FaultEndPoint Then
                                Dim ovrl = Run.OverloadRunToDevices
                                ' Devices within 3 m end the whole check, so the upstream-device
                                ' critical warning below is skipped as well. No devices, or
                                ' devices farther than 3 m, add a simple warning and then fall
                                ' through.
                                If (ovrl.HasDevices AndAlso ovrl.RunLength <= 3) Then Exit Sub

                                Dim RunLengthStr As String
                                ' The length is rounded to 2 places for the message, for example
                                ' 3.456 becomes "3.46".
                                Dim RunLength = Math.Round(ovrl.RunLength, 2)
                                RunLengthStr = RunLength.ToString

                                If Electrical2OMeditionFunctions.lang = "_en" Then
                                    ' Warnings must hold lists under "comment", "commendation",
                                    ' "type" and "category". Each warning adds one entry to all
                                    ' four so that the same index refers to the same warning.
                                    Warnings("comment").add("Position of fault current protective device (" & CoreRegulationStr & ")")
                                    Warnings("commendation").add(If(ovrl.HasDevices,
                                    "The run to the device(s) at its end is " & RunLengthStr & " m: the 3 m allowance for the position of devices for protection against fault current does not apply.",
                                    "There is no device at the end of the run: the position of devices for protection against fault current does not apply."))
                                Else
                                    Warnings("comment").add("Θέση μέσου προστασίας από ρεύμα σφάλματος (" & CoreRegulationStr & ")")
                                    Warnings("commendation").add(If(ovrl.HasDevices,
                                            "Η διαδρομή μέχρι το μέσο προστασίας στο τέλος της είναι " & RunLengthStr &
                                    " m: η πρόβλεψη των 3 m για τη θέση των μέσων προστασίας από ρεύμα σφάλματος δεν εφαρμόζεται.",
                                    "Δεν υπάρχει μέσο προστασίας στο τέλος της διαδρομής: η θέση των μέσων προστασίας από ρεύμα σφάλματος δεν εφαρμόζεται."))
                                End If
                                Warnings("type").add(SimpleErrorTxt)
                                Warnings("category").add(EnumWarningCategories.Other)
                                element.HasSimpleWarning = True
                            End If

                            ' An upstream device, a Board parent, or a supply option that covers
                            ' the run each suppress the critical warning.
                            If Run.UpsteamDeviceExistsForInn Then Exit Sub
                            If ElementParent IsNot Nothing AndAlso
                               ElementParent.TreeNodeType = TreeNode.EnumTreeNodeType.Board Then Exit Sub
                            If Run.SupplyOptionCoversRun Then Exit Sub

                            If Electrical2OMeditionFunctions.lang = "_en" Then
                                Warnings("comment").add("Fault current protection (" & CoreRegulationStr & ")")
                                Warnings("commendation").Add("No device protects this circuit against fault current: there is no device upstream and the device(s) at the end of the run are not within 3 m. Please define a protective device, or tick ""Check for position of devices for protection against fault current"" for a run within 3 m.")
                            Else
                                Warnings("comment").add("Προστασία από ρεύμα σφάλματος (" & CoreRegulationStr & ")")
                                Warnings("commendation").Add("Κανένα μέσο δεν προστατεύει το κύκλωμα από ρεύμα σφάλματος: δεν υπάρχει μέσο προστασίας ανάντη και το μέσο στο τέλος της διαδρομής δεν βρίσκεται εντός 3 m. Παρακαλώ ορίστε μέσο προστασίας ή επιλέξτε τον έλεγχο θέσης μέσων προστασίας από ρεύμα σφάλματος για διαδρομή έως 3 m.")
                            End If
                            Warnings("type").add(criticalErrorTxt)
                            Warnings("category").add(EnumWarningCategories.Other)
                            element.HasCriticalWarning = True
                            ' The last "comment" entry is the critical warning just added. A
                            ' simple warning added above is not copied into error_message.
                            element.error_message &= vbCrLf & Warnings("comment").item(Warnings("comment").count - 1)


                        End If
                    End If
                End If
            End If
        End If

    End Sub

#Region "Schematic Content"

    ' ================================================================
    '  SCHEMATIC CONTENT FIGURE PLACE + LOOKUP HELPERS
    ' ================================================================

    ''' <summary>
    ''' Places a set of figures as a schematic content figure
    ''' (SchematicContentFigure).
    '''
    '''   - Figures are grouped with their bounding box top-left as origin.
    '''   - The group is normalised (origin moved to 0,0) before being
    '''     assigned to Content, because placement happens through Origin.
    '''   - When a target is supplied the content is refreshed in place;
    '''     otherwise a new content figure is created, scaled, placed,
    '''     and either moved interactively (placeAt = Nothing) or put at the
    '''     supplied point (placeAt set).
    '''
    ''' Source, when supplied, is assigned to the content.
    ''' Kind is assigned and used only for new content.
    ''' </summary>
    Friend Function PlaceSchematicContent(ByVal figures As IEnumerable(Of vdFigure),
                                          ByVal kind As String,
                                          ByVal source As String,
                                          ByVal target As SchematicContentFigure,
                                          ByVal layer As MiviTro.Professional.vdPrimaries.vdLayer,
                                          ByVal scale As Double,
                                          Optional ByVal placeAt As MiviTro.Geometry.gPoint = Nothing) As SchematicContentFigure

        ' The target's own document is used when it has one, otherwise the active schematic
        ' document.
        Dim doc As vdDocument = If(target IsNot Nothing AndAlso target.Document IsNot Nothing,
                                   target.Document,
                                   _schematics_control.ActiveDoc)

        ' ---- Collect the non-deleted figures ----
        Dim liveFigures As New List(Of vdFigure)
        For Each fig In figures
            ' Nothing entries and deleted figures are dropped before the bounding box and content
            ' are built.
            If fig IsNot Nothing AndAlso Not fig.Deleted Then liveFigures.Add(fig)
        Next

        ' ---- Bounding box of all figures, origin at its top-left ----
        Dim minmax As New MiviTro.Geometry.Box
        For Each fig In liveFigures
            minmax.AddBox(fig.BoundingBox)
        Next
        ' The origin is the top-left corner of the combined box (min x, max y). With no live
        ' figures it falls back to (0,0).
        Dim origin As MiviTro.Geometry.gPoint = If(liveFigures.Count > 0,
                                                      New MiviTro.Geometry.gPoint(minmax.Min.x, minmax.Max.y),
                                                      New MiviTro.Geometry.gPoint)

        ' ---- Build the content entity group, origin normalised to (0,0) ----
        Dim transform As New MiviTro.Geometry.Matrix
        ' Moving the top-left corner to (0,0) changes the caller's figures in place. For example,
        ' a top-left of (40,25) shifts every figure by (-40,-25). Origin then puts them back, or
        ' puts them at placeAt.
        transform.TranslateMatrix(-origin.x, -origin.y, 0)

        Dim en = New MiviTro.Professional.vdCollections.vdEntities
        en.SetUnRegisterDocument(doc)
        For Each fig In liveFigures
            fig.SetUnRegisterDocument(doc)
            fig.Transformby(transform)
            en.AddItem(fig)
        Next

        ' ---- Update an existing content figure, if supplied ----
        If target IsNot Nothing Then

            ' The holder is looked up only when the target is in the active document but not among
            ' its model entities, meaning it sits in a custom figure's user group.
            Dim holder = If(doc Is _schematics_control.ActiveDoc AndAlso
                            Not doc.Model.Entities.FindItem(target),
                            SchematicContentHolder(target),
                            Nothing)

            If holder IsNot Nothing Then

                If target.Document Is Nothing Then target.SetUnRegisterDocument(doc)
                ' The content change is made with undo disabled. PopEnable runs in Finally so the
                ' undo state is restored even if an assignment throws.
                holder._check_undo()

                doc.UndoHistory.PushEnable(False)
                Try
                    If source IsNot Nothing Then target.Source = source
                    target.Content = en
                Finally
                    doc.UndoHistory.PopEnable()
                End Try

                holder.Update()
                holder.Invalidate()
                Return target

            Else

                ' A target in the model entities, in another document, or with no holder is
                ' updated directly, and only the target is invalidated.
                If source IsNot Nothing Then target.Source = source
                target.Content = en
                target.Invalidate()
                Return target
            End If


        End If


        ' This check comes after the target branch, so with a target and no live figures the
        ' target's content becomes an empty group. Without a target, nothing is created and
        ' Nothing is returned.
        If liveFigures.Count = 0 Then Return Nothing

        ' ---- Create new content figure, scale, place, optionally move ----
        Dim contentFigure As SchematicContentFigure
        contentFigure = New SchematicContentFigure(doc)
        contentFigure.Kind = kind
        ' A Nothing source is stored as an empty string on new content.
        contentFigure.Source = If(source, "")
        contentFigure.Content = en
        contentFigure.Layer = layer
        contentFigure.Scales = New MiviTro.Geometry.Vector(scale, scale, 1)
        ' With no placeAt, the origin restores the figures' original top-left. Scaling by Scales
        ' is then applied about that point.
        contentFigure.Origin = If(placeAt Is Nothing, origin, New MiviTro.Geometry.gPoint(placeAt))
        contentFigure.Update()

        contentFigure.Deleted = True
        doc.Model.Entities.AddItem(contentFigure)
        contentFigure.Deleted = False

        _addToPageDrawing(contentFigure, layer)

        If placeAt Is Nothing Then
            Dim sel As New vdSelection
            sel.Add(contentFigure)
            doc.Redraw(True)

            ' When CmdMove returns False, the new figure is taken out of the model entities, the
            ' page drawing group and the user figures, and Nothing is returned.
            If Not doc.CommandAction.CmdMove(sel, New MiviTro.Geometry.gPoint(contentFigure.Origin), "USER") Then
                doc.Model.Entities.RemoveItem(contentFigure)
                Dim grp = _pageDrawingGroup(layer)
                If grp IsNot Nothing Then grp.RemoveItem(contentFigure)
                If _schematics_control._user_figures IsNot Nothing Then
                    _schematics_control._user_figures.RemoveItem(contentFigure)
                End If
                Return Nothing
            End If
        End If


        Return contentFigure
    End Function

    ''' <summary>Returns True if fig currently sits inside the entity
    ''' drawing editing group (_schematics_control._user_figures).</summary>
    Private Function _inEntityDrawing(ByVal fig As vdFigure) As Boolean
        Dim ef = _schematics_control._user_figures
        ' Both the entity drawing figure and its group must be set for fig to count as inside it.
        Return _schematics_control._user_figures_custom_figure IsNot Nothing AndAlso
               ef IsNot Nothing AndAlso ef.FindItem(fig)
    End Function

    ''' <summary>
    ''' The custom figure (user drawing holder) that owns the schematic
    ''' content figure obj inside its user group, or Nothing if it is not held
    ''' by any custom figure other than the entity drawing.
    ''' </summary>
    Friend Function SchematicContentHolder(obj As SchematicContentFigure) As CustomFigure

        Dim root = _schematics_control._ptr_root
        If root Is Nothing OrElse obj Is Nothing Then Return Nothing

        Dim entityDrawing = _schematics_control._user_figures_custom_figure

        For Each customFig In root._user_figure_holders()
            ' The first holder whose user group contains obj wins.
            If customFig IsNot entityDrawing AndAlso
               customFig._user_group IsNot Nothing AndAlso
               customFig._user_group.FindItem(obj) Then Return customFig
        Next

        Return Nothing
    End Function

    ''' <summary>Collects every undeleted SchematicContentFigure currently
    ''' held in the user group of an undeleted custom figure other than the
    ''' entity drawing. A held figure without a layer takes the layer of its
    ''' holder.</summary>
    Private Function _heldSchematicContent() As List(Of SchematicContentFigure)
        Dim result As New List(Of SchematicContentFigure)

        Dim root = _schematics_control._ptr_root
        If root Is Nothing Then Return result

        Dim entityDrawing = _schematics_control._user_figures_custom_figure

        For Each cfig In root._user_figure_holders()
            ' The entity drawing is skipped so its figures are not returned as held content.
            If cfig Is entityDrawing Then Continue For
            If cfig.Deleted OrElse cfig._user_group Is Nothing Then Continue For

            For Each f As vdFigure In cfig._user_group
                Dim sc = TryCast(f, SchematicContentFigure)
                If sc IsNot Nothing AndAlso Not sc.Deleted Then
                    ' The inherited layer is assigned with undo disabled, so it is not recorded in
                    ' undo history.
                    If sc.Layer Is Nothing AndAlso cfig.Layer IsNot Nothing Then
                        _schematics_control.ActiveDoc.UndoHistory.PushEnable(False)
                        sc.Layer = cfig.Layer
                        _schematics_control.ActiveDoc.UndoHistory.PopEnable()
                    End If
                    result.Add(sc)
                End If
            Next
        Next

        Return result
    End Function

    ''' <summary>
    ''' Adds fig to the page drawing group that _pageDrawingGroup resolves
    ''' for layer. Skipped when the layer is Nothing, or when fig is inside
    ''' the entity drawing group.
    ''' </summary>
    Private Sub _addToPageDrawing(ByVal fig As vdFigure,
                                                   ByVal layer As vdLayer)
        If layer Is Nothing Then Exit Sub
        If _inEntityDrawing(fig) Then Exit Sub

        Dim grp = _pageDrawingGroup(layer)
        If grp Is Nothing Then Exit Sub
        ' FindItem keeps the figure from being added to the group twice.
        If Not grp.FindItem(fig) Then grp.AddItem(fig)
    End Sub

    ''' <summary>
    ''' The page drawing vdGroup of the graph layer that shows layer: layer
    ''' itself when it is a key of _layers_vdgroups_dictionary, otherwise the
    ''' key of _layers_backgrounds_dictionary whose value is layer. The group
    ''' is created when missing. Returns Nothing when no graph layer is found,
    ''' or when layer is Nothing.
    ''' </summary>
    Private Function _pageDrawingGroup(ByVal layer As vdLayer) As vdPrimaries.vdGroup
        If layer Is Nothing Then Return Nothing
        Dim root = _schematics_control._ptr_root
        If root Is Nothing Then Return Nothing

        ' Resolve layer to the graph layer that shows it.
        Dim graph As vdLayer = Nothing
        ' The reverse lookup takes the first graph layer whose background is layer.
        If root._layers_vdgroups_dictionary.ContainsKey(layer) Then
            graph = layer
        Else
            For Each kvp In root._layers_backgrounds_dictionary
                If kvp.Value Is layer Then
                    graph = kvp.Key
                    Exit For
                End If
            Next
        End If

        If graph Is Nothing Then Return Nothing
        ' A missing group is created as not selectable and stored, so later calls return the same
        ' group.
        If Not root._layers_vdgroups_dictionary.ContainsKey(graph) Then _
            root._layers_vdgroups_dictionary(graph) = New vdPrimaries.vdGroup With {.Selectable = False}
        Return root._layers_vdgroups_dictionary(graph)
    End Function

    ''' <summary>
    ''' Finds the first undeleted schematic content figure of the given kind
    ''' that lies on one of layers and whose source satisfies sourceMatches
    ''' (any source when sourceMatches is Nothing). While an entity drawing is
    ''' being edited its group is searched, otherwise the model entities.
    ''' </summary>
    Friend Function FindSchematicContent(ByVal kind As String,
                                         ByVal layers As ICollection(Of vdLayer),
                                         Optional ByVal sourceMatches As Func(Of String, Boolean) = Nothing) _
                                         As SchematicContentFigure

        If layers Is Nothing Then Return Nothing

        Dim inEntityDrawing As Boolean = _schematics_control._user_figures_custom_figure IsNot Nothing AndAlso _schematics_control._user_figures IsNot Nothing

        ' While an entity drawing is being edited, only its group is searched, not the model
        ' entities.
        Dim ite As IEnumerable = If(Not inEntityDrawing, _schematics_control.ActiveDoc.Model.Entities, CType(_schematics_control._user_figures, IEnumerable))

        For Each fig As vdFigure In ite
            Dim sc = TryCast(fig, SchematicContentFigure)
            If sc Is Nothing OrElse sc.Deleted Then Continue For
            If sc.Kind <> kind Then Continue For
            If Not layers.Contains(sc.Layer) Then Continue For
            ' The first match in enumeration order is returned.
            If sourceMatches Is Nothing OrElse sourceMatches(sc.Source) Then Return sc
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns every undeleted content figure of kind: model entities first, then figures held by
    ''' custom figures other than the entity drawing. It returns an empty list when none match.
    ''' </summary>
    Friend Function AllSchematicContent(ByVal kind As String) As List(Of SchematicContentFigure)

        Dim vdc As New List(Of SchematicContentFigure)

        For Each fig As vdFigure In _schematics_control.ActiveDoc.Model.Entities
            Dim sc = TryCast(fig, SchematicContentFigure)
            If sc Is Nothing OrElse sc.Deleted Then Continue For
            If sc.Kind <> kind Then Continue For
            vdc.Add(sc)

        Next

        For Each sc In _heldSchematicContent()
            If sc.Kind = kind Then vdc.Add(sc)
        Next

        Return vdc
    End Function

    ''' <summary>
    ''' The page schematic layers of the page that own layer: the resolved
    ''' graph layer first, followed by its background layer, when distinct.
    ''' </summary>
    Friend Function GetSchematicPageLayersOf(ByVal layer As vdLayer) As List(Of vdLayer)

        Dim root = _schematics_control._ptr_root
        If root Is Nothing OrElse layer Is Nothing Then Return Nothing

        ' Resolve layer to the graph layer that owns it.
        Dim graph As vdLayer = Nothing
        ' A layer counts as a graph layer when it is a key of either dictionary. _pageDrawingGroup
        ' accepts only keys of _layers_vdgroups_dictionary.
        If root._layers_backgrounds_dictionary.ContainsKey(layer) OrElse
           root._layers_vdgroups_dictionary.ContainsKey(layer) Then
            graph = layer
        Else
            For Each kvp In root._layers_backgrounds_dictionary
                If kvp.Value Is layer Then
                    graph = kvp.Key
                    Exit For
                End If
            Next
        End If
        ' Unlike _heldSchematicContent, this returns Nothing rather than an empty list when
        ' nothing resolves.
        If graph Is Nothing Then Return Nothing

        Dim layers As New List(Of vdLayer) From {graph}
        If root._layers_backgrounds_dictionary.ContainsKey(graph) Then
            Dim bg = root._layers_backgrounds_dictionary(graph)
            ' The background is added only when it is set and differs from the graph layer, so the
            ' list holds one or two layers.
            If bg IsNot Nothing AndAlso bg IsNot graph Then layers.Add(bg)
        End If
        Return layers
    End Function

#End Region

End Class
