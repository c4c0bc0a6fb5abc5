' Loads a saved symbol or frame block into the builder's drawing document, fills the form from the
' block's stored XProperties, and handles the toolbar, keyboard and button events used while
' editing it. LoadExistingBlock is the central path: the Load button opens a SymbolsLibrary dialog
' and passes the chosen block to it, and the category handler then rebuilds the frame's page
' rectangle. The FromFrame and FromPlan flags pick which branches run throughout. IsLoad, which
' LoadExistingBlock sets when it finishes, keeps the category handler idle until then. Bulk
' document changes are wrapped in UndoHistory.PushEnable(False) and PopEnable so they are not
' recorded as undo steps.
Imports devDept.CustomAttributes
Imports ElectricalOMCommon.DrawingFunctions.DrawingFunctions
Imports ElectricalOMCommon.FormsFunctions.FormsFunctions
Imports OV.Shares.UI
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdUserObjects
Imports System.Text.Json
Imports System.ComponentModel
Imports UKFormsShares.BaseControlExtensions

Partial Public Class SymbolBuilder
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property CustAttrEditor As CustomAttributesEditor
        Get
            Return _CustAttrEditor
        End Get
    End Property
    ''' <summary>
    ''' Init(True) resets the builder before the block's entities are cloned in. When
    ''' copyfromexisting is True, every frame attribute key is replaced by a fresh GUID, and the
    ''' text figures that reference a key are retargeted to the new one. Outside frame mode, the
    ''' code casts entities 0 and 1 to vdPoint, so it relies on the document holding the start and
    ''' end points at those indices after Init.
    ''' </summary>
    Friend Sub LoadExistingBlock(ByVal block As vdBlock, Optional ByVal copyfromexisting As Boolean = False)
        Init(True)

        ' Suppresses undo recording for the whole load; the matching PopEnable is the last step of
        ' this method.
        ActiveDoc.UndoHistory.PushEnable(False)

        For Each fig As vdFigure In block.Entities
            ' Fill figures and point markers from the block are not copied; the start and end
            ' positions come from the "start" and "end" XProperties instead.
            If fig.Label <> "_fill_" Then
                ' A missing "point" property counts as not a point, so the figure is copied; only
                ' a present, truthy value skips it.
                If Not (fig.XProperties("point") IsNot Nothing AndAlso fig.XProperties("point")) Then
                    ActiveDoc.Model.Entities.AddItem(fig.Clone(ActiveDoc))
                End If
            End If
        Next

        If Not FromFrame Then
            'set start and end points
            If block.XProperties.FindName("start") IsNot Nothing AndAlso TypeOf block.XProperties.FindName("start").PropValue Is gPoint Then
                CType(ActiveDoc.Model.Entities(0), vdPoint).InsertionPoint = CType(block.XProperties.FindName("start").PropValue, gPoint)
                CType(ActiveDoc.Model.Entities(0), vdPoint).Update()
            End If
            ' In plan mode only the start point is restored, and the end point keeps the position
            ' Init gave it.
            If Not FromPlan AndAlso block.XProperties.FindName("end") IsNot Nothing AndAlso TypeOf block.XProperties.FindName("end").PropValue Is gPoint Then
                CType(ActiveDoc.Model.Entities(1), vdPoint).InsertionPoint = CType(block.XProperties.FindName("end").PropValue, gPoint)
                CType(ActiveDoc.Model.Entities(1), vdPoint).Update()
            End If
        End If

        If FromFrame Then
            If block.XProperties.FindName("ShowPage") IsNot Nothing Then
                ' PropValue is an Object and is converted implicitly to Boolean here and for
                ' HideBox.
                ToolStripButtonShowPageFrameBox.Checked = block.XProperties.FindName("ShowPage").PropValue
            End If
            If block.XProperties.FindName("HideBox") IsNot Nothing Then
                CheckBoxHideFrameOutline.Checked = block.XProperties.FindName("HideBox").PropValue
            End If

            If block.XProperties.FindName("FrameAttributes") IsNot Nothing AndAlso TypeOf block.XProperties.FindName("FrameAttributes").PropValue Is String Then
                Try
                    ' Invalid or non-dictionary JSON lands in the Catch, which sets
                    ' FrameAttributes to Nothing so the rekeying below is skipped.
                    FrameAttributes = JsonSerializer.Deserialize(Of Dictionary(Of String, String))(block.XProperties.FindName("FrameAttributes").PropValue)
                Catch ex As Exception
                    FrameAttributes = Nothing
                End Try
                If FrameAttributes IsNot Nothing Then
                    ' When copying, the loop runs over a separate dictionary because
                    ' FrameAttributes itself has keys removed and added inside the loop.
                    ' Enumerating a Dictionary while changing it throws InvalidOperationException.
                    Dim FramAttributesCopy = FrameAttributes
                    If copyfromexisting Then
                        FramAttributesCopy = New Dictionary(Of String, String)
                        For Each de In FrameAttributes
                            FramAttributesCopy.Add(de.Key, de.Value)
                        Next
                    End If
                    For Each de In FramAttributesCopy
                        Dim OldGuid = de.Key
                        Dim newguid = OldGuid
                        ' Example: for key "a" with value "Title", "a" is removed and a new GUID g
                        ' is added with "Title"; any MText whose CAGUID is "a" gets CAGUID g.
                        ' Without copyfromexisting, newguid equals the old key and the assignment
                        ' changes nothing.
                        If copyfromexisting Then
                            newguid = Guid.NewGuid.ToString
                            FrameAttributes.Remove(OldGuid)
                            FrameAttributes.Add(newguid, de.Value)
                        End If
                        For Each fig As vdFigure In ActiveDoc.Model.Entities
                            ' Only MText figures that carry a CAL property and whose CAGUID
                            ' matches the old key are touched.
                            If TypeOf fig Is vdMText AndAlso fig.XProperties("CAL") IsNot Nothing AndAlso fig.XProperties("CAGUID") IsNot Nothing AndAlso fig.XProperties("CAGUID") = OldGuid Then
                                fig.XProperties("CAGUID") = newguid
                                Dim textFig = CType(fig, vdMText)
                                ' An empty or whitespace-only linked text gets a visible
                                ' placeholder built from the uppercased value, for example "Title"
                                ' becomes "CAL_TITLE".
                                If String.IsNullOrWhiteSpace(textFig.TextString) Then
                                    textFig.TextString = "CAL_" & de.Value.ToUpper()
                                    textFig.Update()
                                End If
                            End If
                        Next
                    Next
                End If
            End If
        End If
        ' Setting the name raises TextChanged, which adds the "*" marker; the RefreshFormName("")
        ' call near the end clears it again.
        If block.XProperties.FindName("Name") IsNot Nothing Then ToolStripTextBoxName.Text = block.XProperties.FindName("Name").PropValue

        If block.XProperties.FindName("Category") IsNot Nothing Then
            ToolStripComboBoxCategories.SelectedItem = block.XProperties.FindName("Category").PropValue
        End If

        If Not FromFrame Then
            ' NumericUpDown.Value throws ArgumentOutOfRangeException when the stored number lies
            ' outside the control's Minimum and Maximum. The same applies to the elevation,
            ' installation-point and wiring values below.
            If block.XProperties.FindName("Price") IsNot Nothing Then NumericUpDownPrice.Value = block.XProperties.FindName("Price").PropValue
            If block.XProperties.FindName("DefaultElevation") IsNot Nothing Then NumericUpDownElevation.Value = block.XProperties.FindName("DefaultElevation").PropValue
            If block.XProperties.FindName("DefaultInstallationPoints") IsNot Nothing Then NumericUpDownInstallationPoints.Value = block.XProperties.FindName("DefaultInstallationPoints").PropValue
            ' "\n" in VB is the two-character sequence backslash-n, not a newline, so stored text
            ' uses that sequence and it is expanded to real line breaks here.
            If block.XProperties.FindName("LegendDescription") IsNot Nothing Then TextBoxLegendDescription.Text = block.XProperties.FindName("LegendDescription").PropValue.ToString.Replace("\n", Environment.NewLine)
            ' When the flag is absent, UseInLegendPlan, Monochrome and UseLegend default to
            ' checked and PrintColour to unchecked. DefaultSnapToWall keeps whatever value the
            ' control already had.
            If Not block.XProperties.FindName("UseInLegendPlan") Is Nothing Then
                CheckBoxUsePlan.Checked = block.XProperties.FindName("UseInLegendPlan").PropValue
            Else
                CheckBoxUsePlan.Checked = True
            End If
            If Not block.XProperties.FindName("Monochrome") Is Nothing Then
                CheckBoxMonochrome.Checked = block.XProperties.FindName("Monochrome").PropValue
            Else
                CheckBoxMonochrome.Checked = True
            End If
            If Not block.XProperties.FindName("PrintColour") Is Nothing Then
                CheckBoxPrintSymbolColour.Checked = block.XProperties.FindName("PrintColour").PropValue
            Else
                CheckBoxPrintSymbolColour.Checked = False
            End If
            If Not block.XProperties.FindName("UseLegend") Is Nothing Then
                CheckBoxUseInLegend.Checked = block.XProperties.FindName("UseLegend").PropValue
            Else
                CheckBoxUseInLegend.Checked = True
            End If
            If Not block.XProperties.FindName("DefaultSnapToWall") Is Nothing Then
                CheckBoxDefaultSnapToWall.Checked = block.XProperties.FindName("DefaultSnapToWall").PropValue
            End If
            If Not block.XProperties.FindName("Wiring_Elevation") Is Nothing Then
                NumericUpDownWire_Elevation.Value = block.XProperties("Wiring_Elevation")
            End If
            If Not block.XProperties.FindName("Wiring_StartLength") Is Nothing Then
                NumericUpDownExtraLengthStart.Value = block.XProperties("Wiring_StartLength")
            End If
            If Not block.XProperties.FindName("Wiring_EndLength") Is Nothing Then
                NumericUpDownEndExtraLength.Value = block.XProperties("Wiring_EndLength")
            End If
            If Not block.XProperties.FindName("Wiring_StartDirection") Is Nothing Then
                ' The direction is stored as an item index; a value outside the combo box's item
                ' range makes SelectedIndex throw.
                ComboBoxStartDir.SelectedIndex = block.XProperties("Wiring_StartDirection")
            End If
            If Not block.XProperties.FindName("Wiring_EndDirection") Is Nothing Then
                ComboBoxEndDir.SelectedIndex = block.XProperties("Wiring_EndDirection")
            End If

            If block.XProperties.FindName("LegendDescriptionSchematic") IsNot Nothing Then TextBoxLegendDescriptionSchematic.Text = block.XProperties.FindName("LegendDescriptionSchematic").PropValue.ToString.Replace("\n", Environment.NewLine)
        End If

        ' Passes an empty marker, unlike the "*" passed after edits elsewhere, so a freshly loaded
        ' block shows as unmodified.
        RefreshFormName("")

        ' From here on, category changes rebuild the frame rectangle and mark the form as
        ' modified.
        IsLoad = True

        ActiveDoc.ZoomExtents()

        ActiveDoc.Redraw(True)

        ActiveDoc.UndoHistory.PopEnable()

    End Sub

    ''' <summary>
    ''' Configures a SymbolsLibrary dialog for the current mode. For frames it calls SetForFrame and
    ''' sets _frame; for plan mode it swaps in PlanControl and refills the category list from the
    ''' plan tab's categories.
    ''' </summary>
    Private Sub ToolStripButtonLoad_Click(sender As Object, e As EventArgs) Handles ToolStripButtonLoad.Click
        Dim sl = New SymbolsLibrary
        If FromFrame Then sl.SetForFrame()
        sl.SymbolsLibraryControl1._VDF = VDFFile
        sl.SymbolsLibraryControl1.ContextMenuStrip1.Visible = False
        sl.SymbolsLibraryControl1.GroupBoxInsertionSettings.Visible = False
        sl.SymbolsLibraryControl1.BuilderSelector = sl
        If FromFrame Then sl.SymbolsLibraryControl1._frame = True
        If FromPlan Then
            sl.SymbolsLibraryControl1.SchematicControl = Nothing
            sl.SymbolsLibraryControl1.PlanControl = PlanControl

            sl.SymbolsLibraryControl1.ComboBox1.Items.Clear()
            For Each cat In SymbolsLibraryControlPlanTAB.categories
                sl.SymbolsLibraryControl1.ComboBox1.Items.Add(cat)
            Next
        End If
        sl.SymbolsLibraryControl1.SelectionCategory = ToolStripComboBoxCategories.SelectedItem
        If sl.ShowDialog() = DialogResult.OK AndAlso sl.SymbolsLibraryControl1.Block IsNot Nothing Then
            ' Loads with copyfromexisting True so the copy's frame attribute keys do not repeat
            ' the source block's keys.
            LoadExistingBlock(sl.SymbolsLibraryControl1.Block, True)
            ' The handler is called directly because assigning the already selected category
            ' raises no SelectedIndexChanged, and the frame rectangle would otherwise not be
            ' rebuilt.
            If FromFrame Then ToolStripComboBoxCategories_SelectedIndexChanged(ToolStripComboBoxCategories, New EventArgs())

            SetActiveDocDefaults(ActiveDoc, DrawingCommands.ModuleParentEnum.Schematic)
            If FromFrame Then
                ' The name from the source block is replaced by placeholder text, and the form is
                ' then marked modified.
                ToolStripTextBoxName.Text = "Frame Name..."
            Else
                ToolStripTextBoxName.Text = "Symbol Name..."
            End If
            RefreshFormName("*")
            ActiveDoc.Redraw(True)
        End If

        ' Clears the dialog's reference back to itself before disposing it.
        sl.SymbolsLibraryControl1.BuilderSelector = Nothing
        sl.Dispose()
    End Sub

    Private Sub ToolStripComboBoxCategories_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripComboBoxCategories.SelectedIndexChanged
        If IsLoad Then
            RefreshFormName("*")

            ' In frame mode, the old page rectangle is always removed; a new one is created only
            ' for a selected category other than "Custom".
            If FromFrame Then
                If FrameRect IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(FrameRect)
                FrameRect = Nothing
                If ToolStripComboBoxCategories.SelectedItem IsNot Nothing AndAlso Not ToolStripComboBoxCategories.SelectedItem = "Custom" Then
                    Dim PageBox = getPageBox()
                    ' The page width is passed negated, so the rectangle extends from the origin
                    ' in the opposite x direction to a positive width.
                    FrameRect = New vdRect(ActiveDoc, New gPoint, -PageBox.Width, PageBox.Height, 0)
                    ' Inserted at index 0, which does not conflict with the point-index assumption
                    ' in LoadExistingBlock because that assumption applies only outside frame
                    ' mode.
                    ActiveDoc.Model.Entities.InsertAt(0, FrameRect)
                    ActiveDoc.ZoomExtents()
                End If
                ActiveDoc.Redraw(True)
            End If
        End If
    End Sub

    Private Sub ToolStripTextBoxName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripTextBoxName.TextChanged
        RefreshFormName("*")
    End Sub

    ''' <summary>
    ''' When the form opens with a selection, its figures are cloned into the document and the start
    ''' and end points are placed around them. Inserts whose block name does not start with "DXF_"
    ''' are exploded two levels deep; anything nested deeper is added as it comes out of the second
    ''' explode.
    ''' </summary>
    Private Sub SymbolBuilder_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ActiveDoc.UndoHistory.PushEnable(False)

        If Not CreateSymbolSelection Is Nothing Then
            Dim bounding As New Box
            For Each fig As vdFigure In CreateSymbolSelection
                Dim newfig As vdFigure = fig.Clone(ActiveDoc)
                newfig.setDocumentDefaults()
                ' The bounds come from the top-level clones before any explode, so they cover the
                ' whole selection.
                bounding.AddBox(newfig.BoundingBox)
                If TypeOf newfig Is vdInsert AndAlso Not CType(newfig, vdInsert).Block Is Nothing AndAlso Not CType(newfig, vdInsert).Block.Name.StartsWith("DXF_") Then
                    For Each fig2 As vdFigure In newfig.Explode
                        Dim newfig2 As vdFigure = fig2.Clone(ActiveDoc)
                        newfig2.setDocumentDefaults()
                        If TypeOf newfig2 Is vdInsert Then
                            For Each fig3 As vdFigure In newfig2.Explode
                                Dim newfig3 As vdFigure = fig3.Clone(ActiveDoc)
                                newfig3.setDocumentDefaults()
                                ActiveDoc.Model.Entities.AddItem(newfig3)
                            Next
                        Else
                            ActiveDoc.Model.Entities.AddItem(newfig2)
                        End If
                    Next
                Else
                    ActiveDoc.Model.Entities.AddItem(newfig)
                End If
            Next
            If Not ExistingOrigin Is Nothing Then
                StartPoint.InsertionPoint = ExistingOrigin.Clone
                CheckBoxMonochrome.Checked = False
            Else
                ' With no given origin, the start point goes to the top centre and the end point
                ' to the bottom centre. For example, bounds x 0..10 and y 0..4 give start (5,4)
                ' and end (5,0).
                StartPoint.InsertionPoint.x = bounding.MidPoint.x
                StartPoint.InsertionPoint.y = bounding.Max.y
            End If
            StartPoint.Update()
            EndPoint.InsertionPoint.x = bounding.MidPoint.x
            EndPoint.InsertionPoint.y = bounding.Min.y
            EndPoint.Update()

            ActiveDoc.ZoomExtents()
            ActiveDoc.Redraw(True)
        End If

        ActiveDoc.UndoHistory.PopEnable()
    End Sub

    ''' <summary>
    ''' Shared by many buttons, each of whose Tag holds "first:second". The text is placed at the
    ''' lower-right of the current drawing extents and then moved interactively; cancelling the move
    ''' deletes it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        Button10.Click, Button11.Click, Button12.Click, Button13.Click, Button14.Click, Button15.Click, Button16.Click,
        Button17.Click, Button18.Click, Button19.Click, Button1.Click, Button20.Click, Button21.Click, Button2.Click,
        Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, ButtonProjectDocNo.Click,
        ButtonProjectNo.Click, ButtonProjectStage.Click, ButtonProjectStatus.Click, ButtonREVTable.Click
        ' A Tag of "X:Y" gives text "X" and passes "Y" as the last argument. Anything after a
        ' second colon is ignored, and a Tag without a colon makes index 1 throw.
        Dim mtext As New vdMText(ActiveDoc, sender.Tag.ToString.Split(":")(0), ActiveDoc.Model.Entities.GetBoundingBox(True, True).LowerRight, sender.Tag.ToString.Split(":")(1))
        ' ByBlock makes the text take its pen colour from the block it ends up in.
        mtext.PenColor.ByBlock = True
        ActiveDoc.Model.Entities.AddItem(mtext)

        Dim selection As New vdSelection
        selection.Add(mtext)
        ActiveDoc.Redraw(True)
        Dim orthomode As Boolean = ActiveDoc.OrthoMode
        ' Ortho is switched off only for the interactive move and restored afterwards, whether or
        ' not the move succeeds.
        ActiveDoc.OrthoMode = False
        If Not ActiveDoc.CommandAction.CmdMove(selection, mtext.InsertionPoint, Nothing) Then
            ActiveDoc.Model.Entities.RemoveItem(mtext)
            ActiveDoc.Redraw(True)
        End If
        ActiveDoc.OrthoMode = orthomode

    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click, ButtonLogo2.Click
        ' Inserts the logo image at (-50,0). Only on success is the last entity taken as the new
        ' image, tagged "logo" or "logo2" according to the button, and forced to 50 by 22.
        If ActiveDoc.CommandAction.CmdImage(GlobalData.LogoFile, New gPoint(-50, 0)) Then
            Dim ortho = ActiveDoc.OrthoMode
            ActiveDoc.OrthoMode = False

            Logo = ActiveDoc.Model.Entities.Last
            If sender Is Button3 Then
                Logo.XProperties("logo") = 1
            ElseIf sender Is ButtonLogo2 Then
                Logo.XProperties("logo2") = 1
            End If
            Logo.KeepAspect = False
            Logo.Width = 50
            Logo.Height = 22

            Dim selection As New vdSelection
            selection.Add(Logo)
            ActiveDoc.Redraw(True)
            ' As with the text fields, a cancelled placement removes the image again.
            If Not ActiveDoc.CommandAction.CmdMove(selection, Logo.InsertionPoint, Nothing) Then
                ActiveDoc.Model.Entities.RemoveItem(Logo)
                ActiveDoc.Redraw(True)
            End If
            ActiveDoc.OrthoMode = ortho
        End If
    End Sub

    Private Sub ActiveDoc_OnFilterFigure(ByVal sender As Object, ByVal JobId As MiviTro.Professional.Constants.VdConstFilterFig, ByVal fig As MiviTro.Professional.vdPrimaries.vdFigure, ByRef cancel As Boolean) Handles ActiveDoc.OnFilterFigure
        ' In frame mode, every filter job on the page rectangle except select and deselect is
        ' cancelled.
        If FromFrame AndAlso fig Is FrameRect AndAlso JobId <> VdConstFilterFig.FILTERFIG_SELECT AndAlso JobId <> VdConstFilterFig.FILTERFIG_DESELECT Then
            cancel = True
        End If
    End Sub

    Private Sub BaseControl_KeyDown(sender As Object, e As KeyEventArgs) Handles BaseControl.KeyDown
        If e.KeyCode = Keys.F8 Then
            ' The ortho toggle is applied through the toolbar button's Checked state with undo
            ' recording suspended around it.
            ActiveDoc.UndoHistory.PushEnable(False)
            DrawingCommands1.ToolStripButtonOrthoMode.Checked = Not DrawingCommands1.ToolStripButtonOrthoMode.Checked
            ActiveDoc.UndoHistory.PopEnable()
        ElseIf e.KeyCode = Keys.F3 Then
            ' F3 flips the current object-snap enable state.
            DrawingCommands1.SetOsnapsEnable(Not DrawingCommands1.OsnapsEnable, False)
        End If
    End Sub

End Class
