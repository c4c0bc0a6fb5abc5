' Copies the visible content of the active plan into a new, separate document and saves it through
' a save-as action. The click handler walks each entity of the active model and adds it to
' ExportDoc in a form chosen by its type: symbols and schematic content are exploded, viewports
' are passed to ExportViewport, external-reference inserts are flattened, multilines bring their
' style, hatches are broken up and grid polylines are recoloured. After copying, it removes
' extended properties from blocks, layers and entities, unlocks and renames layers, then zooms and
' saves. ExportDoc is assigned before the loop, so ExportViewport receives the new document.
Option Strict Off
Imports System.Drawing.Printing
Imports ElectricalOMCommon.Classes
Imports ElectricalOMCommon
Imports CustomVDFObjects
Imports MiviTro.Professional
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.ActionUtilities
Imports JalnoRix.Classes
Imports CustomVDFObjects.Plan
Imports CustomVDFObjects.Schematic
Partial Public Class PlanDesign
   Inherits System.Windows.Forms.UserControl
   Implements ElectricalOMCommon.IViewportHost

#Region " Private Members "
   ''' <summary>
   ''' Joins the member name and the message with a space and shows them in a message box; sender is
   ''' not used.
   ''' </summary>
   Public Sub genErrExp(ByVal sender As Object, ByVal Membername As String, ByVal errormessage As String)
       MessageBox.Show(Membername + " " + errormessage)
   End Sub

#End Region
#Region " Public Properties "
#End Region

   Private Sub ToolStripButtonExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExport.Click

       ' In demo mode the export stops here, before the cursor changes or any document is created.
       If IsDemo Then
           MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
           Exit Sub
       End If
       ' The Catch below swallows every exception, so the cursor reset after the Try runs on both
       ' success and failure.
       Me.Cursor = Cursors.WaitCursor
       Try
           Dim doc As vdDocumentComponent = New vdDocumentComponent
           ExportDoc = doc.Document
           ' Only the millimetre case is set; otherwise the new document keeps its default
           ' insertion units.
           If Plan.PlanUnits.IsMm(ActiveDoc) Then
               ExportDoc.InsUnits = vdDocument.InsUnitsEnum.Millimeters
           End If
           ' Used when no layer tree node is selected. Otherwise the name comes from the "Name"
           ' extended property of the node's Tag, read late-bound under Option Strict Off, so a
           ' missing Tag ends in the outer Catch.
           Dim FileName As String = "ElectricalOM_Plan"

           If Not LayersTree1.TreeView1.SelectedNode Is Nothing Then
               FileName = ElectricalOMCommon.Functions.convertStringToValidFileName(LayersTree1.TreeView1.SelectedNode.Tag.XProperties("Name"))
           End If

           ExportDoc.FileName = FileName
           ExportDoc.ExplodeCustomObjectsOnSave = True
           ExportDoc.FileProperties.DefaultDrawingCodePage = MiviTro.Render.grTextStyle.VdConstCodePage.ansi_1252

           For Each primary As vdPrimaries.vdFigure In ActiveDoc.Model.Entities

               ' An entity is skipped if its layer is frozen or off, if it is deleted, or if its
               ' bounding box is not normal.
               If primary.Layer.Frozen OrElse primary.Deleted OrElse primary.Layer.On = False OrElse Not primary.BoundingBox.IsNormal Then Continue For

               If TypeOf primary Is CustomVDFObjects.Plan.BaseSymbol Then

                   ' Non-printable symbols are left out. Each exploded piece is re-bound to
                   ' ExportDoc before it is added.
                   If DirectCast(primary, Plan.BaseSymbol).Printable = False Then Continue For
                   'Explode the symbol
                   For Each pr As vdPrimaries.vdFigure In primary.Explode
                       pr.SetUnRegisterDocument(ExportDoc)
                       ExportDoc.Model.Entities.AddItem(pr)
                   Next

               ElseIf TypeOf primary Is PlanViewport Then

                   ExportViewport(primary, ExportDoc)

               ElseIf TypeOf primary Is SchematicContentFigure Then

                   For Each pr As vdPrimaries.vdFigure In primary.Explode
                       pr.SetUnRegisterDocument(ExportDoc)
                       ExportDoc.Model.Entities.AddItem(pr)
                   Next

               ElseIf TypeOf primary Is vdInsert AndAlso CType(primary, vdInsert).Block IsNot Nothing AndAlso CType(primary, vdInsert).Block.Name.StartsWith("_frame_box") Then


                   ' Frame box inserts on any other layer match this branch and so are dropped,
                   ' not cloned by the final Else.
                   If primary.Layer Is ActiveDoc.ActiveLayer Then


                       ' The insert itself is cloned. The explosion is used only to find nested
                       ' inserts, whose blocks are cloned into ExportDoc.Blocks; the exploded
                       ' pieces are never added as entities.
                       ExportDoc.Model.Entities.AddItem(primary.Clone(ExportDoc))

                       Dim entities1 As vdEntities = primary.Explode
                       If Not entities1 Is Nothing Then
                           For Each entity1 As vdPrimaries.vdFigure In entities1
                               If TypeOf entity1 Is vdInsert Then

                                   entity1.PenWidth = 0.0
                                   ExportDoc.Blocks.AddItem(CType(entity1, vdInsert).Block.Clone(ExportDoc))

                               End If
                           Next
                       End If
                   End If

               ElseIf TypeOf primary Is vdInsert AndAlso CType(primary, vdInsert).Block IsNot Nothing AndAlso CType(primary, vdInsert).Block.Name.StartsWith("DXF_BLOCK") Then
                   'Explode dxf inserts since the matrix applied is accumulated!

                   If CType(primary, vdInsert).Block.ExternalReference IsNot Nothing Then

                       ' Each visible entity of the referenced model is cloned and transformed
                       ' once by the insert's ECS matrix. An insert with no external reference
                       ' exports nothing.
                       For Each pr As vdPrimaries.vdFigure In CType(primary, vdInsert).Block.ExternalReference.Model.Entities

                           If pr.Layer.Frozen = False AndAlso pr.Layer.On = True Then

                               Dim prClone As vdPrimaries.vdFigure = pr.Clone(ExportDoc)
                               prClone.Transformby(primary.ECSMatrix)
                               ExportDoc.Model.Entities.AddItem(prClone)
                           End If
                       Next

                   End If

               ElseIf TypeOf primary Is vdMultiline Then

                   ' A style is copied only the first time its name is missing from ExportDoc, so
                   ' later multilines with the same style reuse it.
                   If ExportDoc.MultilineStyles.FindName(CType(primary, vdMultiline).MultilineStyle.Name) Is Nothing Then

                       Dim mlstyleClone As vdMultilineStyle = DrawingCommands.CloneMultilineStyle(ActiveDoc.MultilineStyles.FindName(CType(primary, vdMultiline).MultilineStyle.Name), ExportDoc)
                       ExportDoc.MultilineStyles.Add(mlstyleClone)

                   End If

                   Dim ml As vdMultiline = primary.Clone(ExportDoc)
                   ExportDoc.Model.Entities.AddItem(ml)

               ElseIf TypeOf primary Is vdPolyhatch Then


                   'Explode if boundaries exist

                   For Each pr As vdPrimaries.vdFigure In primary.Explode

                       ' Nested hatches are exploded one level further. Each piece takes a copy of
                       ' the hatch's pen colour before it is cloned into ExportDoc.
                       If TypeOf pr Is vdPolyhatch Then

                           For Each spr As vdPrimaries.vdFigure In pr.Explode

                               spr.PenColor = pr.PenColor.Clone

                               ExportDoc.Model.Entities.AddItem(spr.Clone(ExportDoc))

                           Next

                       Else

                           ExportDoc.Model.Entities.AddItem(pr.Clone(ExportDoc))

                       End If
                   Next

               ElseIf TypeOf primary Is vdFigures.vdPolyline AndAlso primary.XProperties("Space") IsNot Nothing AndAlso primary.XProperties("GridMode") IsNot Nothing AndAlso primary.XProperties("GridMode") = True AndAlso CType(primary, vdFigures.vdPolyline).HatchProperties IsNot Nothing Then

                   ' Only the clone is changed. Its hatch gets a grey background with alpha 0 and
                   ' a black fill with alpha 255, so the source polyline keeps its colours.
                   Dim pl_ As vdPrimary = primary.Clone(ExportDoc)

                   CType(pl_, vdFigures.vdPolyline).HatchProperties.FillBkColor = New vdObjects.vdColor(Color.Gray, 0)

                   CType(pl_, vdFigures.vdPolyline).HatchProperties.FillColor = New vdObjects.vdColor(Color.Black, 255)

                   CType(pl_, vdFigures.vdPolyline).HatchProperties.Solid2dTransparency = 255

                   CType(pl_, vdFigures.vdPolyline).HatchProperties.FillBkColor.AlphaBlending = 0

                   CType(pl_, vdFigures.vdPolyline).HatchProperties.FillColor.AlphaBlending = 255

                   ExportDoc.Model.Entities.AddItem(pl_)

               Else


                   Dim clone1 As vdPrimary = primary.Clone(ExportDoc)

                   If TypeOf clone1 Is vdFigures.vdDimension Then


                       ' The clone is given the source dimension's text height explicitly.
                       CType(clone1, vdFigures.vdDimension).TextHeight = CType(primary, vdFigures.vdDimension).TextHeight

                   End If

                   ExportDoc.Model.Entities.AddItem(clone1)

               End If
           Next

           ' Only the first image definition whose path equals this application-data PNG is marked
           ' deleted. Errors while reading an image are ignored, and the loop goes on.
           For Each img As MiviTro.Professional.vdPrimaries.vdImageDef In ExportDoc.Images
               Try
                   If img.FileName = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GARVAVIK Ltd", "ElectricalOM", "ElectricalOM.png") Then
                       img.Deleted = True
                       Exit For
                   End If
               Catch ex As Exception

               End Try
           Next

           ' Extended properties are removed from blocks, layers and entities, so none of the
           ' application's own data goes into the saved file.
           For Each block As MiviTro.Professional.vdPrimaries.vdBlock In ExportDoc.Blocks
               CType(block, MiviTro.Professional.vdObjects.vdPrimary).XProperties.RemoveAll()
           Next

           For Each lay As MiviTro.Professional.vdPrimaries.vdLayer In ExportDoc.Layers
               lay.Lock = False
               CType(lay, MiviTro.Professional.vdObjects.vdPrimary).XProperties.RemoveAll()

               ' Layer "0" keeps its name. Every other layer gets "_" plus the value of getGUID,
               ' so "Walls" becomes "Walls_" followed by that value.
               If lay.Name <> "0" Then
                   lay.Name = lay.Name & "_" & ElectricalOMCommon.Functions.getGUID(True)
               End If

           Next

           For Each ent As vdPrimaries.vdFigure In ExportDoc.Model.Entities
               CType(ent, MiviTro.Professional.vdObjects.vdPrimary).XProperties.RemoveAll()

           Next
           ' The view is fitted to the copied entities before saving.
           ExportDoc.ZoomExtents()

           ' SaveAsEx decides the message. Any False result is reported as a failure, with no
           ' further detail.
           If vdCommandAction.SaveAsEx(ExportDoc) Then
               MessageBox.Show("Export completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
           Else
               MessageBox.Show("Export failed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
           End If
       Catch ex As Exception
           ' Catches an exception from any step of the export. Entities already added to ExportDoc
           ' stay there, and nothing is saved.
           MessageBox.Show("Export error " + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
       End Try
       Me.Cursor = Cursors.Default
   End Sub

End Class
