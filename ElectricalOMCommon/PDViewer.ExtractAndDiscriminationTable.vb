' Exports the curve viewer's active drawing to a new CAD document and opens the discrimination
' table preview for the current upstream and downstream devices. The export copies blocks, layers,
' line types and visible model figures into a fresh vdDocumentComponent. Some figures are rebuilt
' for the new document and overlay figures are added. ColourForCad then recolours them so black
' pens become the foreground colour, except where they sit inside white areas. The isSave property
' tracks the dirty marker "*" and copies it to the main object and the grandparent control's
' caption; the cancel and table handlers read or reset it.
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class PDViewer
    Inherits UserControl

    ''' <summary>
    ''' Late-bound owner: the code reads Reportview1 and IsSave from it, and the isSave setter skips
    ''' it when it holds a String.
    ''' </summary>
    Public _main As Object

    ''' <summary>
    ''' Builds the export document inside a Using block, so it is disposed on success, on cancel and
    ''' on error; any exception is reported in a plain message box.
    ''' </summary>
    Private Sub ToolStripButtonExtract_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExtract.Click
        Try
            ' A non-empty watermark on the owner's report view stops the export before any
            ' document is created.
            If _main.Reportview1.Watermark IsNot Nothing AndAlso _main.Reportview1.Watermark.Length > 0 Then
                MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Using Doc As New vdDocumentComponent
            Doc.Document.SupportPath = CurveViewer1.ActiveDoc.SupportPath
            For Each block As vdBlock In CurveViewer1.ActiveDoc.Blocks
                Dim b = DirectCast(block.Clone(Doc.Document), vdBlock)
                Dim fillEntities As New List(Of vdFigure)()
                For Each ent As vdFigure In b.Entities
                    ' Entities labelled "_fill_" are collected first and removed afterwards,
                    ' because removing them while enumerating b.Entities would change the
                    ' collection during the loop.
                    If ent IsNot Nothing AndAlso ent.Label = "_fill_" Then
                        fillEntities.Add(ent)
                    End If
                Next
                For Each ent In fillEntities
                    b.Entities.RemoveItem(ent)
                Next
                Doc.Document.Blocks.AddItem(b)
            Next

            For Each lay As vdLayer In CurveViewer1.ActiveDoc.Layers
                Doc.Document.Layers.AddItem(lay.Clone(Doc.Document))
            Next
            For Each ltype As vdLineType In CurveViewer1.ActiveDoc.LineTypes
                ' A line type is added only if the new document has no line type with that name
                ' yet, so duplicate names are not added twice.
                If Doc.Document.LineTypes.FindName(ltype.Name) Is Nothing Then
                    Doc.Document.LineTypes.AddItem(ltype.Clone(Doc.Document))
                End If
            Next
            Dim Figures As New List(Of vdFigure)
            For Each figure As vdFigure In CurveViewer1.ActiveDoc.Model.Entities
                If figure IsNot Nothing Then
                    If figure.visibility = vdFigure.VisibilityEnum.VISIBLE Then
                        If TypeOf figure Is vdFigures.vdRect Then
                            ' Rectangles that carry a "Setting" extended property are left out of
                            ' the export.
                            If figure.XProperties("Setting") IsNot Nothing Then
                                Continue For
                            End If
                        End If
                        ' Polylines with hatch properties are exported only while the grading
                        ' margin button is checked.
                        If Not ToolStripButtonGrandingMargin.Checked AndAlso TypeOf figure Is vdPolyline Then
                            If DirectCast(figure, vdPolyline).HatchProperties IsNot Nothing Then
                                Continue For
                            End If
                        End If
                        If TypeOf figure Is CurveViewer.LegendShape Then
                            Dim dl As CurveViewer.LegendShape = DirectCast(figure, CurveViewer.LegendShape)
                            ' A legend is rebuilt from its CurveInstance directly in the target
                            ' document, then exploded; only its visible pieces are added, and they
                            ' need no clone because they already belong to Doc.Document.
                            Dim d As New CurveViewer.LegendShape(dl.CurveInstance, Doc.Document)
                            d.Update()
                            Dim decomposEntities = d.Explode
                            If decomposEntities IsNot Nothing Then
                                For Each ent As vdFigure In decomposEntities
                                    If ent IsNot Nothing Then
                                        If ent.visibility = vdPrimaries.vdFigure.VisibilityEnum.VISIBLE Then
                                            Figures.Add(ent)
                                        End If
                                    End If
                                Next
                            End If
                        ElseIf TypeOf figure Is CustomVDFObjects.LogarithmicScale Then
                            Dim LogarScale1 As CustomVDFObjects.LogarithmicScale = DirectCast(figure.Clone(Doc.Document), CustomVDFObjects.LogarithmicScale)
                            ' The cloned scale gets foreground text on a white background, and its
                            ' maxX, maxY and IsTimeCurrent are taken from the source before Update
                            ' recomputes it; ColourForCad later skips scales, so these colours
                            ' stay.
                            LogarScale1.TextColor = New vdObjects.vdColor(vdObjects.vdColor.ColorType.Foreground)
                            LogarScale1.maxX = DirectCast(figure, CustomVDFObjects.LogarithmicScale).maxX
                            LogarScale1.maxY = DirectCast(figure, CustomVDFObjects.LogarithmicScale).maxY
                            LogarScale1.IsTimeCurrent = DirectCast(figure, CustomVDFObjects.LogarithmicScale).IsTimeCurrent
                            LogarScale1.BackColor = New vdObjects.vdColor(Color.White)
                            LogarScale1.Update()
                            Figures.Add(LogarScale1)
                        Else
                            Figures.Add(figure.Clone(Doc.Document))
                        End If
                    End If
                End If
            Next

            ' Visible overlay figures are cloned and updated like model figures, so they also pass
            ' through ColourForCad.
            For Each f In CurveViewer1.OverlayFigures()
                If f.visibility <> vdFigure.VisibilityEnum.VISIBLE Then Continue For
                Dim item = DirectCast(f.Clone(Doc.Document), vdFigure)
                item.Update()
                Figures.Add(item)
            Next
            ' The chart box runs from (0,0) to (WidthP, HeightP) and is treated as a white area,
            ' so figures whose midpoint falls inside the chart keep their colours.
            ColourForCad(Doc.Document, Figures, New Box(New gPoint(0, 0), New gPoint(CurveViewer1.WidthP, CurveViewer1.HeightP)))
            For Each item In Figures
                Doc.Document.Model.Entities.AddItem(item)
            Next
            ' Suggested file name for the save dialog; the four handlers let CurveViewer1 answer
            ' the document's format queries during SaveAsEx.
            Doc.Document.FileName = "Export_Selectivity_Study.dwg"
            AddHandler Doc.Document.OnGetSaveFileFilterFormat, AddressOf CurveViewer1.doc_OnGetSaveFileFilterFormat
            AddHandler Doc.Document.OnIsValidOpenFormat, AddressOf CurveViewer1.doc_OnIsValidOpenFormat
            AddHandler Doc.Document.OnLoadUnknownFileName, AddressOf CurveViewer1.doc_OnLoadUnknownFileName
            AddHandler Doc.Document.OnSaveUnknownFileName, AddressOf CurveViewer1.doc_OnSaveUnknownFileName
            ' The success message appears only when SaveAsEx returns True.
            If vdCommandAction.SaveAsEx(Doc.Document) Then
                MessageBox.Show("Export completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Error:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Recolours for a dark-background CAD viewer. Black block entities become ByBlock, so they
    ''' take the colour of their insert. White-filled solid hatches add their bounding boxes to the
    ''' chart box; a figure whose midpoint lies in any of these boxes counts as inside a white area.
    ''' Example: with WidthP 800 and HeightP 600, a line whose box midpoint is (400,300) keeps its
    ''' black pen, but one with midpoint (900,300) turns foreground.
    ''' </summary>
    Private Shared Sub ColourForCad(doc As vdDocument, figures As List(Of vdFigure), chart As Box)
        For Each block As vdBlock In doc.Blocks
            For Each ent As vdFigure In block.Entities
                If ent IsNot Nothing Then
                    If IsCadBlack(ent.PenColor) Then
                        ent.PenColor = New vdObjects.vdColor(vdObjects.vdColor.ColorType.ByBlock)
                    End If
                End If
            Next
            block.Update()
        Next
        Dim explodeBoxes As New List(Of Box)() From {chart}
        For Each main In figures
            ' HatchProperties is looked up by reflection because not every figure type has it; the
            ' null-conditional yields Nothing when the property is missing.
            Dim hp = TryCast(main.GetType().GetProperty("HatchProperties")?.GetValue(main), vdHatchProperties)
            If hp IsNot Nothing AndAlso hp.FillMode = MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid AndAlso IsWhite(hp.FillColor) Then
                explodeBoxes.Add(New Box(main.BoundingBox))
            End If
        Next
        For Each f In figures
            If TypeOf f Is CustomVDFObjects.LogarithmicScale Then
                Continue For
            End If
            Dim mid = f.BoundingBox.MidPoint
            Dim inWhiteFill = explodeBoxes.Any(Function(b) b.PointInBox(mid))
            ' Text with a white background mask counts as inside a white area even when its
            ' midpoint lies outside all boxes.
            If TypeOf f Is vdText AndAlso DirectCast(f, vdText).BackGroundMask AndAlso IsWhite(DirectCast(f, vdText).BackGroundMaskColor) Then inWhiteFill = True
            If TypeOf f Is vdMText AndAlso DirectCast(f, vdMText).BackGroundMask AndAlso IsWhite(DirectCast(f, vdMText).BackGroundMaskColor) Then inWhiteFill = True
            Dim txt = TypeOf f Is vdText OrElse TypeOf f Is vdMText
            ' Study frame inserts always become foreground, whatever area they lie in.
            If CurveViewer.IsStudyFrameInsert(f) Then
                f.PenColor = New vdObjects.vdColor(vdObjects.vdColor.ColorType.Foreground)
            ElseIf TypeOf f Is vdInsert Then
                ' Other inserts get plain black inside white areas and foreground elsewhere; their
                ' ByBlock children follow this pen.
                f.PenColor = If(inWhiteFill, New vdObjects.vdColor(Color.Black), New vdObjects.vdColor(vdObjects.vdColor.ColorType.Foreground))

            ElseIf Not inWhiteFill Then
                ' Figures inside white areas keep their colour. Outside them, black pens and text
                ' with the ByLayer colour flag switch to foreground.
                If IsCadBlack(f.PenColor) OrElse (txt AndAlso f.PenColor.ColorFlag = vdObjects.vdColor.ColorType.ByLayer) Then
                    f.PenColor = New vdObjects.vdColor(vdObjects.vdColor.ColorType.Foreground)
                End If
            End If
            f.Update()
        Next
    End Sub
    ''' <summary>
    ''' Matches only an explicit ByColor pen with RGB 0,0,0; ByLayer, ByBlock and other flags never
    ''' count as black, and Nothing gives False.
    ''' </summary>
    Private Shared Function IsCadBlack(c As vdColor) As Boolean
        Return c IsNot Nothing AndAlso c.ColorFlag = vdColor.ColorType.ByColor AndAlso c.SystemColor.R = 0 AndAlso c.SystemColor.G = 0 AndAlso c.SystemColor.B = 0
    End Function
    ''' <summary>
    ''' Same test as IsCadBlack for RGB 255,255,255; solid fills and text masks use it to mark white
    ''' areas.
    ''' </summary>
    Private Shared Function IsWhite(c As vdColor) As Boolean
        Return c IsNot Nothing AndAlso c.ColorFlag = vdColor.ColorType.ByColor AndAlso c.SystemColor.R = 255 AndAlso c.SystemColor.G = 255 AndAlso c.SystemColor.B = 255
    End Function
    Private Sub ToolStripButtonCancel_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCancel.Click
        ' Does nothing when CurveViewer1.None is True; otherwise it asks for confirmation in
        ' English or, for any other lang, in Greek.
        If CurveViewer1.None Then Exit Sub
        If lang = "_en" Then
            If MessageBox.Show("Cancel any changes?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            End If
        Else
            If MessageBox.Show("Ακύρωση αλλαγών;", "Μήνυμα", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            End If
        End If
        isSave = ""
        ' Clearing the tree selection and setting it back makes the TreeView register a real
        ' change, so its selection events fire again for the same node.
        If SelectedNode IsNot Nothing AndAlso SelectedNode.TreeView IsNot Nothing Then
            SelectedNode.TreeView.SelectedNode = Nothing
            SelectedNode.TreeView.SelectedNode = SelectedNode

        End If
    End Sub
    ''' <summary>
    ''' Holds the dirty marker; Nothing is ignored and an equal value changes nothing.
    ''' </summary>
    Public Property isSave As String
        Get
            Return _IsSave
        End Get
        Set(value As String)
            If value Is Nothing Then Exit Property

            If _IsSave <> value Then
                _IsSave = value
                If _main IsNot Nothing Then
                    If Not TypeOf _main Is String Then
                        _main.IsSave = "*"
                    End If
                End If
                If Me.Parent IsNot Nothing AndAlso Me.Parent.Parent IsNot Nothing Then
                    ' Strips every "*" from the caption and appends the new value, so "Study*"
                    ' with "" becomes "Study" and "Study" with "*" becomes "Study*".
                    Me.Parent.Parent.Text = Me.Parent.Parent.Text.Replace("*", "") & value
                End If
            End If
        End Set
    End Property

    Private Sub ToolStripButtonDiscrimnationTable_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDiscrimnationTable.Click
        ' Commits the pending setting edit before isSave is read below.
        CommitPendingSettingEdit()
        ' The selected curve is captured before the save so that afterwards the curve with the
        ' same _index_sld can be made the active device again.
        Dim SelectedCurveForTabl = CurveViewer1.PDSettings.CurveInstance
        If isSave = "*" Then
            ToolStripButtonSave.PerformClick()
            If SelectedCurveForTabl IsNot Nothing Then
                For Each c In CurveViewer1.CurveInstances
                    If c._index_sld = SelectedCurveForTabl._index_sld Then
                        CurveViewer1.ActiveDevice = c
                        Exit For
                    End If
                Next
            End If
        End If
        If UpstreamForTables IsNot Nothing AndAlso DownStreamForTables IsNot Nothing Then
            Using f As New DiscriminationTablePreview
            ' When no table matches, the message names both device families and ratings, and the
            ' preview form is disposed without being shown.
            If GlobalData.DiscriminationTablesRecords.CheckTableDiscrimination(UpstreamForTables, UpInnForTables, DownStreamForTables, DownInnForTables, IscMaxForTables, Nothing, False) = DiscriminationTablesRecords.DiscriminationTableResult.NotFound Then
                MessageBox.Show("No selectivity table found for: " & vbCrLf & vbCrLf &
                                "Upstream:" & vbCrLf &
                                UpstreamForTables.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" &
                                UpstreamForTables.DeviceFamelyParent.DeviceType.Name & "\" &
                                UpstreamForTables.DeviceFamelyParent.Name & "\" &
                                CStr(UpInnForTables) & "A" & vbCrLf & vbCrLf &
                                "Downstream:" & vbCrLf &
                                DownStreamForTables.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" &
                                DownStreamForTables.DeviceFamelyParent.DeviceType.Name & "\" &
                                DownStreamForTables.DeviceFamelyParent.Name & "\" &
                                CStr(DownStreamForTables.Rating) & "A" & vbCrLf & vbCrLf & "Note: Overload settings may affect the energy based selectivity checks.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            f.Init(UpstreamForTables, UpInnForTables, DownStreamForTables, DownInnForTables, IscMaxForTables)
            ' Shown modally with the owner object as its parent.
            f.ShowDialog(_main)
            End Using
        Else
            MessageBox.Show("No protective device found! Please select a circuit that includes a protective device before performing the check.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string for a curve without adjustable RCD settings, otherwise the curve's
    ''' own RCD text.
    ''' </summary>
    Private Shared Function RCDAdjustableSettingsText(ByVal d As CurveViewer.CurveInstance) As String
        If Not d.HasRCDAdjustable Then Return ""
        Return d.RCDAdjustableText()
    End Function
End Class
