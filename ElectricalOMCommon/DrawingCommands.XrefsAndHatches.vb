' Inserts a drawing file as an external reference into the active document and configures it:
' unique block name, frozen hidden layers, grey pen, support path, nested xrefs hidden, then a
' zoom to the result, all inside one undo group. Reloading re-applies an origin shift to older
' marked blocks and hides their nested xrefs again. The remaining helpers copy xref figures into a
' target document with resolved colour, linetype, text and dimension styles, and adjust or remove
' hatch fills on the copies. Bound text and dimension styles are cached in _boundTextStyles and
' _boundDimStyles, keyed by the xref style name, so a style name is bound once across calls.
Imports System.IO
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports MiviTro.Generics
Imports ElectricalOMCommon.Classes.Drawing
Imports CustomVDFObjects

Partial Public Class DrawingCommands
    Inherits UserControl


    Public Sub InsertDwgDxf(file As String, scale As Double)
        PrepareBeforeAction()
        If _main IsNot Nothing Then
            _main.Cursor = Cursors.WaitCursor
        End If
        Dim xBase As vdInsert = Nothing
        Try
            ' The insertion point is the maximum corner of the current model extents with z
            ' flattened to 0; an empty model yields no box corner, so the insert goes to the
            ' origin.
            Dim bnds As gPoint = ActiveDoc.Model.Entities.GetBoundingBox(True, True).Max
            If bnds Is Nothing Then bnds = New gPoint() Else bnds.z = 0
            ActiveDoc.InsUnits = vdDocument.InsUnitsEnum.Unspecified
            ' The undo group opened here is closed after the Try block, so it is closed even when
            ' an exception is caught.
            ActiveDoc.UndoHistory.PushEnable(True)
            ActiveDoc.UndoHistory.StoreUndoGroup(True, "Insert xref")
            ' The scale applies to X and Y only, with Z kept at 1 and rotation 0.
            If ActiveDoc.CommandAction.CmdXref("A", file, bnds, New Double() {scale, scale, 1}, 0.0, 1) Then
                ' ToBack 1 has CmdXref move the new insert to the back, index 0.
                Dim xr As vdInsert = ActiveDoc.Model.Entities(0)
                xBase = xr

                ' The DXF_BLOCK_ prefix is what ReLoadXrefs uses to find these blocks again, and
                ' the GUID keeps repeated inserts of the same file apart.
                xr.Block.Name = "DXF_BLOCK_" & Functions.getGUID(False)
                xr.Block.InitializeProperties()
                xr.Block.ExternalReferencePath = file

                If xr.Block.ExternalReference IsNot Nothing Then
                    ' Loading of the referenced file's own external references is turned off.
                    xr.Block.ExternalReference.DisableExternalReferencesLoad = True
                End If

                Dim layer As vdLayer
                If xr.Block.ExternalReference IsNot Nothing Then
                    For Each layer In xr.Block.ExternalReference.Layers
                        ' Layers that are switched off in the referenced file are also frozen.
                        If Not layer.On Then layer.Frozen = True
                    Next
                End If
                xr.Label = file

                ' Marking the block "9.2" keeps ReLoadXrefs from shifting its origin, since that
                ' shift is only for blocks with no mark or "7.7".
                xr.Block.XProperties.Item("XrefVersion") = "9.2"

                ' The test runs on the lower-cased name's ending, so only files not ending in dxf,
                ' dwg or dgn get Monochrome set to False.
                If Not ((file.ToLower.EndsWith("dxf") OrElse file.ToLower.EndsWith("dwg")) OrElse file.ToLower.EndsWith("dgn")) Then
                    xr.XProperties.Item("Monochrome") = False
                End If

                xr.PenColor.SystemColor = Color.FromArgb(150, 150, 150)
                xr.Update()

                ' If the stored path differs from the chosen one but the file name is the same,
                ' the chosen file's folder is added to the search path, unless it is already one
                ' of its entries.
                If Not String.Compare(file, xr.Block.ExternalReferencePath, True) = 0 Then
                    If (Path.GetFileName(file).ToLower = Path.GetFileName(xr.Block.ExternalReferencePath).ToLower) Then
                        Dim dir As String = Path.GetDirectoryName(file)
                        ' The entries are compared exactly and case-sensitively. For example,
                        ' support path "A" with chosen folder "B" becomes "A;B", while "A;B" stays
                        ' unchanged.
                        If Array.IndexOf(ActiveDoc.SupportPath.Split(";"c), dir) < 0 Then
                            ActiveDoc.SupportPath += ";" & dir
                            ActiveDoc.Update()
                        End If
                    End If
                End If
                Try
                    ' A failure while hiding nested xrefs is ignored, so the insert is kept.
                    HideXrefXrefs(xr.Block)
                Catch ex As Exception

                End Try

                ' Linear units become decimal with 4 places and trailing zeros suppressed.
                ActiveDoc.lunits.UType = LUnits.LUnitType.lu_Decimal
                ActiveDoc.lunits.Precision = 4
                ActiveDoc.lunits.ZerosSuppression = LUnits.LZeroSuppression.DecimalTrailing

                ' The view fits the new insert and then grows by 15 percent to leave a margin
                ' around it.
                ActiveDoc.ZoomWindow(xr.BoundingBox.Min, xr.BoundingBox.Max)
                ActiveDoc.ViewSize *= 1.15
            End If
        Catch ex As Exception
            ' On any failure the view falls back to the whole drawing, and the stored units,
            ' redraw and undo closing below still run.
            ActiveDoc.ZoomExtents()
        End Try

        CustomVDFObjects.Plan.PlanUnits.ApplyStored(ActiveDoc)
        ActiveDoc.Redraw(True)

        ActiveDoc.UndoHistory.StoreUndoGroup(False, "Insert xref")
        ActiveDoc.UndoHistory.PopEnable()

        If _main IsNot Nothing Then
            _main.Cursor = Cursors.Default
        End If
        ' The plan callback runs only in the Plan module, only after a successful insert and only
        ' for dxf, dwg or dgn files; errors in it are ignored.
        If ModuleParent = ModuleParentEnum.Plan AndAlso _Plan IsNot Nothing AndAlso xBase IsNot Nothing Then
            If file.ToLower.EndsWith("dxf") OrElse file.ToLower.EndsWith("dwg") OrElse file.ToLower.EndsWith("dgn") Then
                Try
                    _Plan.AfterXrefInserted(xBase, file)
                Catch ex As Exception

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' This does nothing unless the block is an xref with a loaded document. Each xref block inside
    ''' that document is marked deleted, together with every insert that uses it.
    ''' </summary>
    Public Shared Sub HideXrefXrefs(MasterXref_BLK As vdBlock)
        If MasterXref_BLK IsNot Nothing AndAlso MasterXref_BLK.IsXref AndAlso MasterXref_BLK.ExternalReference IsNot Nothing Then
            Dim ExternalRef As vdDocument = MasterXref_BLK.ExternalReference
            For Each BLK As vdBlock In ExternalRef.Blocks
                If BLK IsNot Nothing AndAlso BLK.IsXref Then
                    ' The selection is registered to the referenced document, not to the active
                    ' one.
                    Dim SEL As New vdSelection : SEL.SetUnRegisterDocument(ExternalRef)
                    Dim objs() As vdBaseObject = BLK.GetReferenceObjects
                    If objs IsNot Nothing Then
                        For Each obj In objs
                            If TypeOf obj Is vdInsert Then
                                SEL.AddItem(obj)
                            End If
                        Next
                        ' Only inserts whose block is this exact block object are deleted.
                        For Each B As vdFigure In SEL
                            If TypeOf B Is vdInsert Then
                                Dim Ins As vdInsert = B
                                If Object.ReferenceEquals(Ins.Block, BLK) Then
                                    Ins.Deleted = True
                                End If
                            End If
                        Next
                    End If
                    ' The nested block is deleted even when nothing references it.
                    BLK.Deleted = True : BLK.Update()
                End If
            Next : ExternalRef.Update()
            MasterXref_BLK.Update()
        End If
    End Sub

    ''' <summary>
    ''' After the reload, blocks named with the DXF_BLOCK_ prefix that have no version mark or mark
    ''' "7.7" and whose file exists get their origin moved to their bounding-box minimum. Nested
    ''' xrefs are hidden again for every prefixed block, whatever its mark.
    ''' </summary>
    Public Shared Sub ReLoadXrefs(doc As vdDocument, _Plan As Object)
        doc.ReloadExternalReferences()
        For Each b As vdBlock In doc.Blocks
            If b.Name.StartsWith("DXF_BLOCK_") Then
                If b.XProperties.Item("XrefVersion") Is Nothing OrElse b.XProperties.Item("XrefVersion") = "7.7" Then
                    If File.Exists(b.ExternalReferencePath) Then
                        b.Origin = b.BoundingBox.Min
                        b.Update()
                    End If
                End If
                HideXrefXrefs(b)
            End If
        Next
        If _Plan IsNot Nothing Then
            ' _Plan is typed Object, so these calls are late-bound.
            _Plan.SetXrefLayersVisibility(False)
            _Plan.SetXrefLayersColor(False)
        End If
    End Sub

    Private Sub ToolStripButtonXrefSettings_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonXrefSettings.Click
        ' Running actions are cleared before the modal dialog, and the undo and redo state is
        ' refreshed once it closes.
        ActiveDoc.ActionRemoveAll(True)
        Dim xsettings As New XrefSettings()
        xsettings.ActiveDoc = ActiveDoc
        xsettings._Plan = _Plan
        xsettings.ShowDialog(Me)
        refreshUndoRedo()
    End Sub

    Private Sub AddInnerEntitiesToDoc(i As vdInsert)
        ' Top-level call with no outer transforms.
        AddInnerEntitiesToDoc(i, New List(Of Matrix)())
    End Sub

    ''' <summary>
    ''' For each nested insert, the chain is this insert's ECS matrix followed by the outer ones, so
    ''' matrices run innermost to outermost. For example, a line in B inside A is transformed by B's
    ''' matrix, then by A's.
    ''' </summary>
    Private Sub AddInnerEntitiesToDoc(i As vdInsert, outer As List(Of Matrix))
        ' A frozen, off or deleted insert skips its whole subtree. Leaf figures' own layers are
        ' not checked.
        If i.Layer.Frozen OrElse i.Layer.On = False OrElse i.Deleted Then Exit Sub
        For Each f As vdFigure In i.Block.Entities
            If TypeOf f Is vdInsert Then
                Dim chain As New List(Of Matrix) From {i.ECSMatrix}
                chain.AddRange(outer)
                AddInnerEntitiesToDoc(f, chain)
            Else
                Dim cf As vdFigure = f.Clone(Nothing)
                cf.Transformby(i.ECSMatrix)
                For Each m As Matrix In outer
                    cf.Transformby(m)
                Next

                cf.SetUnRegisterDocument(ActiveDoc)
                cf.setDocumentDefaults()

                cf.Deleted = True
                ' Each copy goes to index 0, so later copies end up in front of earlier ones in
                ' the list.
                ActiveDoc.Model.Entities.InsertAt(0, cf)
                cf.Deleted = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' cf is the copy of f from insert i. It is added only when f's layer is not in frozenLayers,
    ''' and then inserted at position, which advances so that successive calls keep their order.
    ''' </summary>
    Public Sub AddBindedFigure(targetDoc As vdDocument,
                               cf As vdFigure,
                               f As vdFigure,
                               usecolor As Boolean,
                               i As vdInsert,
                               checkHatches As Boolean,
                               removeHatches As Boolean,
                               frozenLayers As List(Of String),
                               ByRef position As Integer)

        If CheckCADPlanVisibleLayer(frozenLayers, f) Then
            cf.SetUnRegisterDocument(targetDoc)
            cf.setDocumentDefaults()
            ' A fade from the insert is inherited only when the copy has none of its own.
            If i.FadeEffect > 0 AndAlso cf.FadeEffect = 0 Then cf.FadeEffect = i.FadeEffect

            If usecolor Then
                ' A line weight of -1 on the figure is replaced by its layer's weight.
                cf.LineWeight = If(CInt(f.LineWeight) = -1, f.Layer.LineWeight, f.LineWeight)
            End If

            ' With usecolor, a ByLayer colour becomes a copy of the source layer's colour.
            ' Otherwise plain figures keep their own colour and nested inserts become ByBlock.
            ' Without usecolor, every copy takes the insert's pen colour.
            If Not TypeOf f Is vdInsert Then
                If usecolor Then
                    If f.PenColor.ByLayer Then
                        cf.PenColor = f.Layer.PenColor.Clone
                    Else
                        cf.PenColor = f.PenColor.Clone()
                    End If
                Else
                    cf.PenColor = i.PenColor.Clone()
                End If
            Else
                If usecolor Then
                    If f.PenColor.ByLayer Then
                        cf.PenColor = f.Layer.PenColor.Clone
                    Else
                        cf.PenColor.ByBlock = True
                    End If
                Else
                    cf.PenColor = i.PenColor.Clone()
                End If
            End If
            If True Then
                Dim lt As vdLineType = f.LineType
                ' A "ByLayer" linetype, in any letter case, is resolved to the layer's linetype
                ' only with usecolor. The copy then gets whatever the target's FindName returns
                ' for that name.
                If usecolor AndAlso lt IsNot Nothing AndAlso
                    String.Equals(lt.Name, "ByLayer", StringComparison.OrdinalIgnoreCase) Then
                    lt = f.Layer.LineType
                End If

                If lt IsNot Nothing Then
                    cf.LineType = targetDoc.LineTypes.FindName(lt.Name)
                End If
            End If

            If TypeOf cf Is vdText AndAlso TypeOf f Is vdText Then
                Dim cft As vdText = cf
                ' CR and LF are stripped so the single-line text holds no line breaks.
                cft.TextString = cft.TextString.Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "")
                cft.HorJustify = CType(f, vdText).HorJustify
                cft.VerJustify = CType(f, vdText).VerJustify
                cft.Style = BoundTextStyle(targetDoc, CType(f, vdText).Style, cft.Style, i)
            ElseIf TypeOf cf Is vdMText AndAlso TypeOf f Is vdMText Then
                Dim cft As vdMText = cf
                cft.HorJustify = CType(f, vdMText).HorJustify
                cft.VerJustify = CType(f, vdMText).VerJustify
                cft.Style = BoundTextStyle(targetDoc, CType(f, vdMText).Style, cft.Style, i)
            ElseIf TypeOf cf Is vdDimension AndAlso TypeOf f Is vdDimension Then
                Dim cfd As vdDimension = cf
                cfd.Style = BoundDimStyle(targetDoc, CType(f, vdDimension).Style, cfd.Style, i)
                If usecolor Then
                    ' With usecolor, dimension text takes the layer colour, not the figure's own
                    ' colour.
                    cfd.TextColor = f.Layer.PenColor.Clone
                Else
                    cfd.TextColor = i.PenColor.Clone
                End If
            End If
            ' removeHatches wins over checkHatches when both are set.
            If removeHatches Then
                RemoveHatchesFromFigure(cf)
            ElseIf checkHatches Then
                CheckHatchesFromFigure(cf)
            End If

            cf.XProperties.Item("PrintSymbolColor") = True

            cf.Deleted = True
            targetDoc.Model.Entities.InsertAt(position, cf)
            cf.Deleted = False

            position += 1
        End If
    End Sub

    ''' <summary>
    ''' When the name is taken, the result is the xref file's name without extension, then "$k$",
    ''' then the name, using the smallest free k from 0. For example, taken "Standard" from
    ''' floor.dwg becomes "floor$0$Standard", or "floor$1$Standard" if that is taken too.
    ''' </summary>
    Public Function BindName(i As vdInsert, name As String, taken As Func(Of String, Boolean)) As String
        If Not taken(name) Then Return name

        Dim newName As String = Path.GetFileNameWithoutExtension(i.Block.ExternalReferencePath)
        Dim k As Integer = 0
        While taken(newName & "$" & CStr(k) & "$" & name)
            k += 1
        End While
        newName += "$" & CStr(k) & "$" & name
        Return newName
    End Function

    ''' <summary>
    ''' An existing target style of the same name is reused only when its font file matches,
    ''' ignoring case; otherwise a clone is added under a bound name. The cache is keyed only by
    ''' name, so a later xref with the same style name gets the first result.
    ''' </summary>
    Public Function BoundTextStyle(targetDoc As vdDocument, xrefStyle As vdTextstyle, fallback As vdTextstyle, i As vdInsert) As vdTextstyle
        If xrefStyle Is Nothing Then Return fallback
        Dim newStyle As vdTextstyle = Nothing
        If Not _boundTextStyles.TryGetValue(xrefStyle.Name, newStyle) Then
            newStyle = targetDoc.TextStyles.FindName(xrefStyle.Name)
            If newStyle Is Nothing OrElse Not String.Equals(newStyle.FontFile, xrefStyle.FontFile, StringComparison.OrdinalIgnoreCase) Then
                newStyle = xrefStyle.Clone(targetDoc)
                newStyle.Name = BindName(i, xrefStyle.Name, Function(x) targetDoc.TextStyles.FindName(x) IsNot Nothing)
                targetDoc.TextStyles.AddItem(newStyle)
            End If
            _boundTextStyles(xrefStyle.Name) = newStyle
        End If
        Return newStyle
    End Function

    ''' <summary>
    ''' Unlike text styles, an existing dimension style is never reused: a clone is always added
    ''' under a free name, once per cached name.
    ''' </summary>
    Public Function BoundDimStyle(targetDoc As vdDocument, xrefStyle As vdDimstyle, fallback As vdDimstyle, i As vdInsert) As vdDimstyle
        If xrefStyle Is Nothing Then Return fallback
        Dim newStyle As vdDimstyle = Nothing
        If Not _boundDimStyles.TryGetValue(xrefStyle.Name, newStyle) Then
            newStyle = xrefStyle.Clone(targetDoc)
            newStyle.Name = BindName(i, xrefStyle.Name, Function(x) targetDoc.DimStyles.FindName(x) IsNot Nothing)
            targetDoc.DimStyles.AddItem(newStyle)
            _boundDimStyles(xrefStyle.Name) = newStyle
        End If
        Return newStyle
    End Function

    ''' <summary>
    ''' The insert is pointed at the bound block of the same name; with no entry, it is left
    ''' unchanged.
    ''' </summary>
    Public Sub BindInsertBlock(ins As vdInsert, boundBlocks As Dictionary(Of String, vdBlock))
        Dim newBlock As vdBlock = Nothing
        If ins.Block Is Nothing Then Return
        If boundBlocks.TryGetValue(ins.Block.Name, newBlock) Then
            ins.Block = newBlock
        End If
    End Sub
    ''' <summary>
    ''' The block is unused when no non-deleted insert refers to it, checked by reference in model
    ''' entities and in the blocks not in goingAway. Skipping goingAway means blocks removed
    ''' together do not keep each other in use.
    ''' </summary>
    Public Function BlockUnused(doc As vdDocument, bl As vdBlock, goingAway As List(Of vdBlock)) As Boolean
        For Each ins As vdFigure In doc.Model.Entities
            If ins.Deleted Then Continue For
            If TypeOf ins Is vdInsert AndAlso CType(ins, vdInsert).Block Is bl Then Return False
        Next

        For Each ob As vdBlock In doc.Blocks
            If goingAway.Contains(ob) Then Continue For
            For Each ins As vdFigure In ob.Entities
                If ins.Deleted Then Continue For
                If TypeOf ins Is vdInsert AndAlso CType(ins, vdInsert).Block Is bl Then Return False
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' The types are tested in order, and only the first one matching with hatch properties gets
    ''' its fill set to ByBlock.
    ''' </summary>
    Public Shared Sub FixHatchesForExport(cf As vdFigure)
        If TypeOf cf Is vdPolyline AndAlso CType(cf, vdPolyline).HatchProperties IsNot Nothing Then
            CType(cf, vdPolyline).HatchProperties.FillColor.ByBlock = True
            Exit Sub
        End If
        If TypeOf cf Is vdPolyhatch AndAlso CType(cf, vdPolyhatch).HatchProperties IsNot Nothing Then
            CType(cf, vdPolyhatch).HatchProperties.FillColor.ByBlock = True
            Exit Sub
        End If
        If TypeOf cf Is vdCircle AndAlso CType(cf, vdCircle).HatchProperties IsNot Nothing Then
            CType(cf, vdCircle).HatchProperties.FillColor.ByBlock = True
            Exit Sub
        End If
        If TypeOf cf Is vdRect AndAlso CType(cf, vdRect).HatchProperties IsNot Nothing Then
            CType(cf, vdRect).HatchProperties.FillColor.ByBlock = True
            Exit Sub
        End If
        If TypeOf cf Is vdEllipse AndAlso CType(cf, vdEllipse).HatchProperties IsNot Nothing Then
            CType(cf, vdEllipse).HatchProperties.FillColor.ByBlock = True
        End If
    End Sub
    ''' <summary>
    ''' Dropping the hatch properties leaves only the outline of the shape.
    ''' </summary>
    Public Sub RemoveHatchesFromFigure(cf As vdFigure)
        If TypeOf cf Is vdPolyline AndAlso CType(cf, vdPolyline).HatchProperties IsNot Nothing Then
            CType(cf, vdPolyline).HatchProperties = Nothing
            Exit Sub
        End If
        If TypeOf cf Is vdPolyhatch AndAlso CType(cf, vdPolyhatch).HatchProperties IsNot Nothing Then
            CType(cf, vdPolyhatch).HatchProperties = Nothing
            Exit Sub
        End If
        If TypeOf cf Is vdCircle AndAlso CType(cf, vdCircle).HatchProperties IsNot Nothing Then
            CType(cf, vdCircle).HatchProperties = Nothing
            Exit Sub
        End If
        If TypeOf cf Is vdRect AndAlso CType(cf, vdRect).HatchProperties IsNot Nothing Then
            CType(cf, vdRect).HatchProperties = Nothing
            Exit Sub
        End If
        If TypeOf cf Is vdEllipse AndAlso CType(cf, vdEllipse).HatchProperties IsNot Nothing Then
            CType(cf, vdEllipse).HatchProperties = Nothing
        End If
    End Sub
    ''' <summary>
    ''' The fill takes a copy of the pen colour, which AddBindedFigure has already resolved before
    ''' it calls this.
    ''' </summary>
    Public Sub CheckHatchesFromFigure(cf As vdFigure)
        If TypeOf cf Is vdPolyline AndAlso CType(cf, vdPolyline).HatchProperties IsNot Nothing Then
            CType(cf, vdPolyline).HatchProperties.FillColor = cf.PenColor.Clone
            Exit Sub
        End If
        If TypeOf cf Is vdPolyhatch AndAlso CType(cf, vdPolyhatch).HatchProperties IsNot Nothing Then
            CType(cf, vdPolyhatch).HatchProperties.FillColor = cf.PenColor.Clone
            Exit Sub
        End If
        If TypeOf cf Is vdCircle AndAlso CType(cf, vdCircle).HatchProperties IsNot Nothing Then
            CType(cf, vdCircle).HatchProperties.FillColor = cf.PenColor.Clone
            Exit Sub
        End If
        If TypeOf cf Is vdRect AndAlso CType(cf, vdRect).HatchProperties IsNot Nothing Then
            CType(cf, vdRect).HatchProperties.FillColor = cf.PenColor.Clone
            Exit Sub
        End If
        If TypeOf cf Is vdEllipse AndAlso CType(cf, vdEllipse).HatchProperties IsNot Nothing Then
            CType(cf, vdEllipse).HatchProperties.FillColor = cf.PenColor.Clone
        End If
    End Sub

    ''' <summary>
    ''' Every entity in the block, and in the blocks of nested inserts at any depth, is moved to the
    ''' given layer.
    ''' </summary>
    Public Sub FixBlockLayer(b As vdBlock, Zero As vdLayer)
        For Each f As vdFigure In b.Entities
            f.Layer = Zero
            If TypeOf f Is vdInsert Then
                FixBlockLayer(CType(f, vdInsert).Block, Zero)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The figure counts as visible when there is no list, or when its layer name is not in it,
    ''' compared case-sensitively.
    ''' </summary>
    Function CheckCADPlanVisibleLayer(layers As List(Of String), f As vdFigure)
        If layers Is Nothing Then
            Return True
        Else
            Dim templayerName As String = f.Layer.Name
            Return Not layers.Contains(templayerName)
        End If
    End Function

End Class
