' When the edition language is "_en", the main form's menus, toolbar buttons, tabs, warning lists
' and load-summary labels are relabelled in English, with some texts chosen by the active core
' regulation. The phase-marker icons in ImageList1 are recoloured for a colour scheme, and
' ImageList2, ImageList5 and ImageList6 are refilled from the result; the finished set is handed
' to a cache helper so a later call can skip the repaint. Two predicates test the local
' regulation, but only when HasMiddleEast is set. A Containment tab can also be built and its
' hosted control initialised.
Imports System
Imports System.ComponentModel
Imports System.Security.AccessControl
Imports Microsoft.Win32
Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports SchematicsVDF
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Form
Imports MiviTro
Imports MiviTro.Serialize
Imports MiviTro.Generics
Imports System.Data.SqlTypes
Imports System.Globalization.CultureInfo
Imports System.Transactions
Imports System.Collections.Generic
Imports DevExpress.Office.Utils
Imports DevExpress.Spreadsheet
Imports System.ComponentModel.DataAnnotations
Imports ElectricalOMCommon.GlobalData
Imports UKForms


Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when lang equals "_en". For any other value nothing here runs, so every control
    ''' keeps its existing text and visibility. Where a regulation-specific text exists, the general
    ''' text is assigned first and then overwritten, so the override must stay after its default.
    ''' </summary>
    Private Sub setLang()
        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then

            ManualSelectivityStudyToolStripMenuItem.Text = "Manual selectivity study..."
            LightingColumnsGeneratorToolStripMenuItem.Text = "Lighting columns generator..."
            CableDescriptionToolStripMenuItem.Text = "Cable list manager..."
            BoardWaysLabelEditorToolStripMenuItem.Text = "Board way labels editor..."
            InsertJBInbetweenToolStripMenuItem.Text = "Add Junction Box in-between"
            AddSpareWaysToolStripMenuItem.Text = "Add spare ways..."
            ΕίδοςΕξοπλυσμούToolStripMenuItem.Text = "Equipment type selection..."
            ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.Text = "Voltage drop calculation for the distribution circuits based on the protective device rating"
            AFDDsNotRequiredToolStripMenuItem.Text = "AFDDs not required"
            ToolStripMenuItemAutoSectionsNumberting.Text = "Auto BTS sections numbering..."
            ΑυτόματηΑρίθμισηΚαλωδίωνToolStripMenuItem.Text = "Auto Cable ID numbering..."

            FCFloatingToolStripMenuItem.Text = "Floating Load"

            ToolStripButtonUpstream.Text = "Select the Upstream Circuit"
            ' Copies the Text assigned on the line above, so it has to stay after that assignment.
            ToolStripButtonUpstream.ToolTipText = ToolStripButtonUpstream.Text
            ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem.Text = "Convert Switchboard to Distribution Board"
            ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem.Text = "Paste replace"
            StreetlightingToolStripMenuItem.Text = "Lighting column"
            ToolStripMenuItemSPD.Text = "Overvoltage protection"
            UpstreamDFToolStripMenuItem.Text = "Apply board load diversity to the upstream board"
            ' Under CENELEC this replaces the "diversity" wording just set with "demand factor"
            ' wording. Every other regulation keeps the first text.
            If CoreRegulation = EnumCoreRegulation.CENELEC Then UpstreamDFToolStripMenuItem.Text = "Apply board load demand factor to the upstream board"

            ToolStripButtonShowSelectedNode.Text = "Show selected element"

            SwitchesConfigurationToolStripMenuItem.Text = "Switches arrangements..."

            ΜέγεθοςΓραμμάτωνToolStripMenuItem.Text = "Apply Labels Size..."
            LabelsOrientationToolStripMenuItem.Text = "Apply Labels Orientation..."

            ΠαράλληληΛειτουργίαΠηγώνToolStripMenuItem.Text = "Parallel source operation..."
            ΠολλαπλήΕπικόλλησηToolStripMenuItem.Text = "Multi paste"

            TabPageInfoLoad.Text = "Load sums"
            TabPageInfoVD.Text = "Volt drop"

            ToolStripButtonWarningsCalculations.Text = "Calculations"
            ToolStripButtonWarningsLoad.Text = "Load"
            ToolStripButtonWarningsVoltageDrop.Text = "Voltage drop"
            ToolStripButtonWarningsDiscrimination.Text = "Selectivity"
            ToolStripButtonWarningsOther.Text = "Other"
            ToolStripButtonPrintWarnings.Text = "Print"

            ToolStripButtonTestResults.Text = "Tests"

            TabPageSchematic.Text = "Schematic"
            TabPageCircuitEdit.Text = "Circuit edit"
            TabPageCircuitsDetails.Text = "Circuit details"
            TabPageDiscriminationStudy.Text = "Selectivity study"
            ' Overrides the "Selectivity study" tab title for CENELEC only, following the same
            ' default-then-override order.
            If CoreRegulation = EnumCoreRegulation.CENELEC Then TabPageDiscriminationStudy.Text = "Selective coordination study"
            TabPageReports.Text = "Reports"
            TabPageProperties.Text = "Properties"
            TabPageSymbols.Text = "Symbols"

            ToolStripLabelActivepage.Text = "Active page"
            ToolStripButtonInsertDraftingPage.Text = "Insert drafting page"
            ToolStripLabelPageSize.Text = "Page size"
            ToolStripButtonDrawingMode.Text = "Drawing mode"
            ToolStripButtonDrawingModeOnEntity.Text = "Drawing mode on entity"
            ToolStripButtonPaletteOptions.Text = "Palette options"
            ToolStripButtonDefaultSymbols.Text = "Default symbols"

            ToolStripButtonRefreshDBLayout.Text = "Refresh layout"
            ToolStripMenuItemAutoLayout.Text = "Auto layout"
            ToolStripMenuItemStraightLayout.Text = "Straight layout"
            ActiveAutoLayoutModeToolStripMenuItem.Text = "Auto layout mode"
            MakeAllManualModeLayoutToolStripMenuItem.Text = "Make all manual mode layout"
            MakeAllAutoModeLayoutToolStripMenuItem.Text = "Global refresh layout"
            ΑνανέωσηΔιάταξηςΣελίδαςToolStripMenuItem.Text = "Refresh page layout"

            SwitchesConfigurationToolStripMenuItem.Text = "Switches configuration..."
            ToolStripButtonAutoLayoutMode.Text = "Placed by layout (off: manual)"

            ToolStripButtonPrintPage.Text = "Print page"
            ToolStripButtonPrintVDF.Text = "Print with settings"
            ToolStripButtonExport.Text = "Export active page"
            ToolStripButtonExportSelected.Text = "Export selected pages"
            ToolStripButtonDBpages.Text = "Distribution circuit single line diagram"
            ToolStripButtonDbLyout.Text = "Distribution circuits layout"
            ToolStripButtonSymbols.Text = "Show symbols/properties area"

            ΚόστοςΥλικώνToolStripMenuItem.Text = "Materials cost..."

            InsertToolStripMenuItem.Text = "Actions"
            ΛειτουργείεςToolStripMenuItem.Text = "Functions"
            ΓρήγορηΕκτύπωσηΑναφοράςToolStripMenuItem.Text = "Print report..."
            ToolStripButtonShowFrame.Text = "Frame"
            ToolStripButtonFollowSelection.Text = "Zoom to selection"
            ΕστίασηΣτοΚύκλωμαToolStripMenuItem.Text = "Zoom to element"
            ΕύρεσηΚυκλώματοςToolStripMenuItem.Text = "Find circuit..."
            ΣενάριαΛειτουργίαςToolStripMenuItem.Text = "Load calculation scenarios..."
            ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Text = "Auto calculate circuits"

            ΣχηματικάΔιαγράμματαToolStripMenuItem.Text = "Schematic"

            ΔιάκρυσηΛειτουργίαςToolStripMenuItem.Text = "Auto calculate selectivity"

            ToolStripMenuItemCalcsUseCurrentLimiting.Text = "Enable protective devices fault current limiting"

            ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem.Text = "Calculate diversity factors"
            ' Any regulation other than BS7671 hides this item. This method never sets Visible
            ' back to True, and it leaves visibility untouched when the language is not "_en".
            If CoreRegulation <> EnumCoreRegulation.BS7671 Then ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem.Visible = False
            ΑλλαγήΦάσηςToolStripMenuItem.Text = "Convert phase (3ph <-> 1ph)"
            ΥπολογισμοίToolStripMenuItem.Text = "Calculations"
            ΥπολογισμοίToolStripMenuItem1.Text = "Circuit functions"
            ΣχηματικόToolStripMenuItem.Text = "Schematic functions"
            ΑποθήκευσηΣτοιχείουToolStripMenuItem.Text = "Save as Template..."
            ΣημειώσειςToolStripMenuItem.Text = "Notes..."

            ΚουτίΣύνδεσηςToolStripMenuItem.Text = "Junction Box"
            ToolStripMenuItemJBMenu.Text = "Junction Box"
            ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Text = "Transfer switch"
            ToolStripMenuItemTSMenu.Text = "Transfer switch"
            ΜετασχηματιστήςToolStripMenuItem.Text = "Transformer"
            ToolStripMenuItemTransformerMenu.Text = "Transformer"
            ΕκκινητήςΚινητήραToolStripMenuItem.Text = "Motor starter"
            ToolStripMenuItemMotorStarterMenu.Text = "Motor starter"

            ' Under CENELEC, both the menu item and the context-menu item get the controller
            ' wording, replacing the "Motor starter" texts set just above.
            If CoreRegulation = EnumCoreRegulation.CENELEC Then

                ΕκκινητήςΚινητήραToolStripMenuItem.Text = "Motor controller/starter"
                ToolStripMenuItemMotorStarterMenu.Text = "Motor controller/starter"

            End If

            SupplyToolStripMenuItem.Text = "Source"
            ToolStripMenuItemSupplyMenu.Text = "Source"
            GeneratorToolStripMenuItem.Text = "Generator"
            DBToolStripMenuItem.Text = "Distribution Board"
            ToolStripMenuItemDBMenu.Text = "Distribution Board"
            ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Text = "Board Extension"
            ToolStripMenuItemEDBMenu.Text = "DB Extension"
            ThreePhElementToolStripMenuItem.Text = "Final circuit 3Ph"
            ToolStripMenuItemFCMenu3PH.Text = "Final circuit 3Ph"
            SinglePhElementToolStripMenuItem.Text = "Final circuit 1Ph"
            ToolStripMenuItemFCMenu1PH.Text = "Final circuit 1Ph"
            PFCorrectionToolStripMenuItem.Text = "Power Factor Correction"
            ToolStripMenuItemPFCMenu.Text = "Power Factor Correction"
            ' Assigning an empty string clears any tooltip the item had from the designer.
            PFCorrectionToolStripMenuItem.ToolTipText = ""
            ΣύνδεσηToolStripMenuItem.Text = "Connection"
            ToolStripMenuItemConnectionMenu.Text = "Connection"
            ToolStripButtonShowWarnings.Text = "Warnings:"
            ' The count in this text is written literally as zero.
            ToolStripButtonShowCritical.Text = "Critical: 0"

            ' These labels belong to the dbloads control, so it must already exist when setLang
            ' runs.
            dbloads.Label16.Text = "Total"
            dbloads.Label22.Text = "Total"
            dbloads.GroupBox5.Text = "Connected load"
            dbloads.GroupBox6.Text = "Diversified load"
            dbloads.GroupBoxSp.Text = "Diversified + Spare load"
            ' Under CENELEC, "Diversified" is replaced with "Demand" in the two group boxes just
            ' labelled.
            If CoreRegulation = EnumCoreRegulation.CENELEC Then
                dbloads.GroupBox6.Text = "Demand load"
                dbloads.GroupBoxSp.Text = "Demand + Spare load"
            End If

            dbloads.LabelSpTotal.Text = "Total"
            dbloads.LabelRenewTotal.Text = "Total"
            dbloads.GroupBoxRenewable.Text = "Renewable sources load"

            dbloads.LabelBESSTotal.Text = "Total"
            dbloads.GroupBoxBESS.Text = "BESS load (discharge)"

            ToolStripMenuItem1.Text = "Insert"
            ToolStripMenuItem2.Text = "Edit..."
            CutToolStripMenuItem.Text = "Cut"
            CopyToolStripMenuItem.Text = "Copy"
            PasteToolStripMenuItem.Text = "Paste"
            DeleteToolStripMenuItem.Text = "Delete"
            ToolStripMenuItemDeleteMenu.Text = "Delete"
            ToolStripMenuItem8.Text = "Shift circuit"
            ToolStripMenuItem9.Text = "Up"
            ToolStripMenuItem10.Text = "Down"
            ToolStripMenuItemActivateCircuit.Text = "Activate"
            ' vbNewLine splits the tooltip across two lines.
            ToolStripMenuItemActivateCircuit.ToolTipText = "Activate the circuit in order to configure" & vbNewLine & _
                                                           "and make calculations from it"
            ActivateSupplyToolStripMenuItem.Text = "Activate"
            ActivateSupplyToolStripMenuItem.ToolTipText = "Activate the supply in order to configure" & vbNewLine & _
                                                               "and make calculations from it"
            ΆκυροToolStripMenuItem.Text = "Cancel"
            MoveToolStripMenuItem.Text = "Move"
            AboveToolStripMenuItem.Text = "Above"
            BelowToolStripMenuItem.Text = "Below"
            CopyToolStripMenuItem1.Text = "Replace"
            AndDeleteToolStripMenuItem.Text = "And Delete"
            AndKeepToolStripMenuItem.Text = "And Keep"
            SwapToolStripMenuItem.Text = "Swap"
            CancelToolStripMenuItem.Text = "Cancel"
            UndoToolStripMenuItem.Text = "Undo"
            RedoToolStripMenuItem.Text = "Redo"
            ToolStripSeparator6.Text = ""
            ToolStripMenuItemCutMenu.Text = "Cut"
            ToolStripMenuItemCopyMenu.Text = "Copy"
            ToolStripMenuItemPateMenu.Text = "Paste"

            ΡυθμίσειςToolStripMenuItem.Text = "Project info and options..."

            ' These are fields of the form, not controls. They only change what later code reads
            ' from them and do not update anything already displayed.
            ActiveSupplyTxt = "Active: "
            SpareTxt = "empty"
            DBTxt = "DB"
            SupplyTxt = "Supply"
            SplitDBTxt = "DB EXT"
            ElementTxt = "Final Circuit"
            criticalErrorTxt = "Critical"
            ImportantErrorTxt = "Important"
            SimpleErrorTxt = "Simple"

            ' Items are replaced by index, so the combo box must already hold at least five
            ' entries, or an out-of-range exception is thrown. Entries 1 to 3 reuse the
            ' error-level texts assigned just above, so those assignments must come first.
            ToolStripComboBoxWarningsType.Items(0) = "All"
            ToolStripComboBoxWarningsType.Items(1) = criticalErrorTxt
            ToolStripComboBoxWarningsType.Items(2) = ImportantErrorTxt
            ToolStripComboBoxWarningsType.Items(3) = SimpleErrorTxt
            ToolStripComboBoxWarningsType.Items(4) = "None"

            ToolStripButtonOnlySelectedElementWarning.Text = "Selected element only"

            ' Column 0 is left with its existing header, and only columns 1 to 3 are renamed.
            DataGridViewErrors.Columns(1).HeaderText = "Item"
            DataGridViewErrors.Columns(2).HeaderText = "Type"
            DataGridViewErrors.Columns(3).HeaderText = "Warning"

            EditMenu.Text = "Edit"

            ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.ToolTipText = "Extend a board for more ways"

            ΕλάχιστεςΔιατομέςΑγωγώνToolStripMenuItem.Text = "Minimum conductor sizes..."

            LoadAllowanceToolStripMenuItem.Text = "Load allowance..."
            ShortCircuitScenariosToolStripMenuItem.Text = "Short circuit scenarios..."

        End If

    End Sub

    ''' <summary>
    ''' Returns at once if the cache helper reports that it applied stored images for this scheme.
    ''' Otherwise each image is copied, and keys carrying a phase marker get a coloured strip
    ''' painted down their left edge. The new list replaces ImageList1, and the three other lists
    ''' are refilled from it before the result is cached.
    ''' </summary>
    Private Sub ChangeImagesColor(ByVal colorscheme As ElectricalOMCommon.Electrical2OMeditionFunctions.EnumColorScheme)

        If _apply_cached_scheme_images(colorscheme) Then Return

        ' Size and colour depth are copied from ImageList1 so the added bitmaps come out at the
        ' same format as the originals.
        Dim imgList As New ImageList
        imgList.ImageSize = ImageList1.ImageSize
        imgList.ColorDepth = ImageList1.ColorDepth
        ' Default palette for any scheme other than RedYellowBlue.
        Dim L1col As Color = Color.Sienna
        Dim L2col As Color = Color.Black
        Dim L3col As Color = Color.Gray
        ' RedYellowBlue is the only scheme that changes the three phase colours from the defaults
        ' above.
        If colorscheme = ElectricalOMCommon.Electrical2OMeditionFunctions.EnumColorScheme.RedYellowBlue Then
            L1col = Color.DarkRed
            L2col = Color.DarkGoldenrod
            L3col = Color.DarkBlue
        End If
        Dim ind As Integer = 0
        For Each bitmapOrig As Image In ImageList1.Images
            ' The icon is painted on a new Bitmap built from the original, so ImageList1's own
            ' images are not drawn on. The key is read by the same running index that walks the
            ' images.
            Dim Bmap As New Bitmap(bitmapOrig)
            Dim key As String = ImageList1.Images.Keys(ind)
            ' A key with none of these markers is copied through unpainted. "3PH" or "1PH" alone
            ' is enough to trigger painting.
            If key.Contains("L1") Or key.Contains("L2") Or key.Contains("L3") Or key.Contains("3PH") Or key.Contains("1PH") Then
                ' VB "/" divides as floating point and the Integer assignment rounds. A width of
                ' 16 gives 2.29, so lastStripColumn is 2, and the inclusive loop paints columns 0 to 2. A
                ' width of 20 gives lastStripColumn 3, so four columns are painted.
                Dim lastStripColumn As Integer = Bmap.Width / 7
                Dim X As Integer
                For X = 0 To lastStripColumn
                    Dim Y As Integer
                    For Y = 0 To Bmap.Height - 1
                        Dim pix As Color
                        ' Three horizontal bands are used for "3PH" or for a key with all of L1,
                        ' L2 and L3. With a height of 16, rows 0 to 5 get L1, rows 6 to 10 get L2
                        ' and rows 11 to 15 get L3, because Y is compared with 5.33 and 10.67.
                        If (key.Contains("L1") And key.Contains("L2") And key.Contains("L3")) Or key.Contains("3PH") Then
                            If Y < Bmap.Height / 3 Then
                                pix = L1col
                            ElseIf Y < 2 * Bmap.Height / 3 Then
                                pix = L2col
                            Else
                                pix = L3col
                            End If
                        ElseIf (key.Contains("L1") And key.Contains("L2")) Then
                            If Y < Bmap.Height / 2 Then
                                pix = L1col
                            Else
                                pix = L2col
                            End If
                        ElseIf (key.Contains("L1") And key.Contains("L3")) Then
                            If Y < Bmap.Height / 2 Then
                                pix = L1col
                            Else
                                pix = L3col
                            End If
                        ElseIf (key.Contains("L2") And key.Contains("L3")) Then
                            If Y < Bmap.Height / 2 Then
                                pix = L2col
                            Else
                                pix = L3col
                            End If
                        ElseIf key.Contains("L2") Then
                            pix = L2col
                        ElseIf key.Contains("L3") Then
                            pix = L3col
                        ElseIf key.Contains("L1") Or key.Contains("1PH") Then
                            pix = L1col
                        End If
                        Bmap.SetPixel(X, Y, pix)
                    Next
                Next
            End If
            ' Every image is added, painted or not, so each index and key in the new list matches
            ' the original list.
            imgList.Images.Add(Bmap)
            imgList.Images.SetKeyName(ind, key)
            ind = ind + 1
        Next
        ImageList1 = imgList
        ' These three lists are cleared and refilled with the same images, but without keys, so
        ' they can only be addressed by index.
        ImageList2.Images.Clear()
        ImageList5.Images.Clear()
        ImageList6.Images.Clear()
        For Each img As Image In ImageList1.Images
            ImageList2.Images.Add(img)
            ImageList5.Images.Add(img)
            ImageList6.Images.Add(img)
        Next
        ' Runs only after all four lists have been rebuilt, so the helper sees the finished
        ' images.
        _keep_scheme_images()

    End Sub

    ''' <summary>
    ''' WithEvents lets this form handle the control's events through Handles clauses.
    ''' </summary>
    Public WithEvents DiscriminationStudyControl1 As DiscriminationStudyControl

    Public WithEvents TabUKForms As TabPage

    Public Function isUnderValvanix() As Boolean

        ' AndAlso skips the Options.LocalReg() call entirely when HasMiddleEast is False.
        Return HasMiddleEast AndAlso Options.LocalReg() = EnumLocalReg.Valvanix

    End Function

    ''' <summary>
    ''' Same rule as isUnderValvanix: HasMiddleEast must be set first.
    ''' </summary>
    Public Function isUnderADDC() As Boolean

        Return HasMiddleEast AndAlso Options.LocalReg() = EnumLocalReg.Addc

    End Function

    ''' <summary>
    ''' Each call creates a new tab page and a new ContainmentMan control, so calling it twice adds
    ''' a second Containment tab. The control is set up on the form first, then moved onto the tab,
    ''' and its tree is rebuilt last.
    ''' </summary>
    Public Sub SetContainmentManAddin()

        TabContainmentMan = New TabPage
        ' The Tag is set before the page is added. With 7 existing pages it becomes 8, which is
        ' the new page's one-based position once it is appended.
        TabContainmentMan.Tag = TabControl2.TabPages.Count + 1
        TabContainmentMan.Text = "Containment"
        ContainmentMan = New ContainmentMan
        ' The form reference is given to the control before any of its setup methods run.
        ContainmentMan._main = Me
        ' The control is hosted on the form while its MiviTro controls are set up and
        ' refreshed. It is then taken off the form before being placed on the tab page.
        Me.Controls.Add(ContainmentMan)
        ContainmentMan.VDInitControls()
        ContainmentMan.RefreshVD(Nothing)
        Me.Controls.Remove(ContainmentMan)
        ' This is an index into the image list used by TabControl2, which must therefore hold at
        ' least 17 images for an icon to show.
        TabContainmentMan.ImageIndex = 16
        TabControl2.TabPages.Add(TabContainmentMan)
        TabContainmentMan.Controls.Add(ContainmentMan)
        TabContainmentMan.Dock = DockStyle.Fill
        ContainmentMan.Dock = DockStyle.Fill
        ' The tree is rebuilt only after the control has been docked on its tab page, which is the
        ' last step of the setup.
        ContainmentMan.RebuildTree(Nothing, False)

    End Sub
End Class
