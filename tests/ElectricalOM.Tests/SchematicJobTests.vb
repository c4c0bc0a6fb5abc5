' Drives the project window's schematic jobs end to end, each test on the UI thread through
' Ui.Run, calling the window's handlers by name and reading back private state with Member. Most
' tests start from BuildNetwork, which gives a project with a supply, a board and a three-phase
' and a single-phase circuit; the palette test opens a project with Registered.OpenProject
' instead. Lines recorded while a handler runs collect in a list of strings, and NoErrors fails
' the test if any of them marks a failure. Modal windows are answered either by Answering with a
' callback for the expected form type, or by a WinForms Timer that polls the open forms every 300
' ms while the blocking click runs.
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdPrimaries
Imports Xunit

''' <summary>The project window's other schematic jobs: page history, reorder and paper, layout modes, labels, drawing mode, board pages, resize, operation sequence, default symbols, print and export.</summary>
Public Class SchematicJobTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so program data and then cable data are prepared
    ''' before each one.
    ''' </summary>
    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' Flattens a control tree depth-first with the control itself first, so dialogs built at run
    ''' time can be searched by type and text. A control without children gives a one-item list.
    ''' </summary>
    Private Shared Function AllControls(c As Control) As List(Of Control)
        Dim all As New List(Of Control) From {c}
        For Each child As Control In c.Controls
            all.AddRange(AllControls(child))
        Next
        Return all
    End Function

    ''' <summary>
    ''' Every collected line goes into the failure message, so the message shows the context of a
    ''' line that starts with "Unhandled" or "EXC". An empty list passes.
    ''' </summary>
    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>The page bar's back and forward buttons walk the pages shown before.</summary>
    <Fact>
    Public Sub PageHistoryGoesBackAndForward()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = BuildNetwork(texts).Project
                ' The page shown after the build is the first history entry, and the back step
                ' must return exactly this object.
                Dim first = project.LayersComboBox.SelectedItem
                Assert.NotNull(first)
                ' Inserting a drafting page also shows it, which gives the history a second entry.
                Click(project, "ToolStripButtonInsertDraftingPage_Click", "ToolStripButtonInsertDraftingPage", texts)
                Dim drafting = project.LayersComboBox.SelectedItem
                Assert.NotSame(first, drafting)

                ' Going back must bring the first page back and enable forward, which is then used
                ' to return to the drafting page.
                Click(project, "ToolStripButtonPageBack_Click", "ToolStripButtonPageBack", texts)
                NoErrors(texts)
                Assert.Same(first, project.LayersComboBox.SelectedItem)
                Assert.True(Ctl(Of ToolStripButton)(project, "ToolStripButtonForward").Enabled)
                Click(project, "ToolStripButtonForward_Click", "ToolStripButtonForward", texts)
                NoErrors(texts)
                Assert.Same(drafting, project.LayersComboBox.SelectedItem)
            End Sub)
    End Sub

    ''' <summary>The reorder dialog moves a page down; the page list and the schematic's pages take the new order.</summary>
    <Fact>
    Public Sub PagesAreReordered()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = BuildNetwork(texts).Project
                Click(project, "ToolStripButtonInsertDraftingPage_Click", "ToolStripButtonInsertDraftingPage", texts)
                ' Snapshot of the order before the move. Selecting items(0) makes it the page that
                ' ButtonDown moves.
                Dim items = project.LayersComboBox.Items.Cast(Of PelmeRa.LayersItem)().ToList()
                Assert.True(items.Count >= 2)
                project.LayersComboBox.SelectedItem = items(0)

                ' The dialog is answered by moving the page down before OK. Pressing OK first
                ' would close it with nothing moved.
                texts.AddRange(Answering(Of Global.ElectricalOM.ReorderPages)(
                    Sub() Invoke(project, "ToolStripButtonReorderPages_Click", Member(project, "ToolStripButtonReorderPages"), EventArgs.Empty),
                    Sub(f)
                        CType(Member(f, "ButtonDown"), Button).PerformClick()
                        CType(Member(f, "OK_Button"), Button).PerformClick()
                    End Sub))
                NoErrors(texts)
                Dim now = project.LayersComboBox.Items.Cast(Of PelmeRa.LayersItem)().ToList()
                ' For pages [A, B] the expected order is [B, A], and the selection stays on A.
                Assert.Same(items(1), now(0))
                Assert.Same(items(0), now(1))
                Assert.Same(items(0), project.LayersComboBox.SelectedItem)
                ' The schematic's own page order follows.
                Dim pages = CType(Member(Member(project._schematics_control._ptr_root, "_layers_items_dictionary"), "Keys"), IEnumerable(Of vdLayer)).ToList()
                ' Each page item's Tag is the schematic layer it stands for, so the layer
                ' dictionary's key order must match the list's order.
                Assert.Same(items(1).Tag, pages(0))
                Assert.Same(items(0).Tag, pages(1))
            End Sub)
    End Sub

    ''' <summary>Another paper size from the page bar gives the active page's frame that size.</summary>
    <Fact>
    Public Sub PaperSizeSetsThePageFrame()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = BuildNetwork(texts).Project
                Dim root = project._schematics_control._ptr_root
                Dim paper = Ctl(Of ToolStripComboBox)(project, "ToolStripComboBoxPaperSize")
                ' The frame is looked up by the active layer before the change, so the assertion
                ' reads the same frame object afterwards.
                Dim frame As PelmeRa.Frame = root._layers_frames_dictionary(project._schematics_control.ActiveDoc.ActiveLayer)
                ' Takes the first paper item that differs from the frame's current size, so the
                ' change can be seen. Equals compares the items as values.
                Dim other = paper.Items.Cast(Of Object)().First(Function(i) Not Equals(i, frame._frame_size))
                ' Setting SelectedItem fires the combo's handler. Any window it opens is dismissed
                ' with no answer.
                texts.AddRange(Answering(Of Form)(Sub() paper.SelectedItem = other, Nothing))
                NoErrors(texts)
                Assert.Equal(other, frame._frame_size)
            End Sub)
    End Sub

    ''' <summary>The layout button's straight item lays the selected board out straight; its auto item back again.</summary>
    <Fact>
    Public Sub StraightLayoutIsSetForTheBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                ' The board is the three-phase circuit's parent node, and the layout is checked
                ' for that board.
                Dim board = CType(net.ThreePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                ' The same handler serves both layout items, and only the sender argument tells
                ' straight from auto.
                Click(project, "ToolStripButtonRefreshDBLayout_Click", "ToolStripMenuItemStraightLayout", texts)
                NoErrors(texts)
                ' The layout object is read once and kept. The auto step must change this same
                ' instance.
                Dim layout = CType(Invoke(project, "_layout_of_board", board), PelmeRa.Primitives.LayoutOM)
                Assert.True(layout.StraightLayout)
                ' Opening the drop-down refreshes the items' checks from the board's layout, so
                ' the straight item must show as checked.
                Invoke(project, "ToolStripButtonRefreshDBLayout_DropDownOpening", Member(project, "ToolStripButtonRefreshDBLayout"), EventArgs.Empty)
                Assert.True(Ctl(Of ToolStripMenuItem)(project, "ToolStripMenuItemStraightLayout").Checked)

                Click(project, "ToolStripButtonRefreshDBLayout_Click", "ToolStripMenuItemAutoLayout", texts)
                NoErrors(texts)
                Assert.False(layout.StraightLayout)
            End Sub)
    End Sub

    ''' <summary>Labels orientation, reversed for devices and final loads on all pages.</summary>
    <Fact>
    Public Sub LabelsOrientationIsReversed()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                texts.AddRange(Answering(Of Global.ElectricalOM.LabelsOrientation)(
                    Sub() Invoke(project, "LabelsOrientationToolStripMenuItem_Click", Member(project, "LabelsOrientationToolStripMenuItem"), EventArgs.Empty),
                    Sub(f)
                        CType(Member(f, "RadioButton1"), RadioButton).Checked = True
                        f.AcceptButton.PerformClick()
                    End Sub))
                NoErrors(texts)
                ' Only the three-phase circuit's device is checked as a sample of the reversed
                ' labels.
                Dim internal = CType(net.ThreePhase.Tag, PelmeRa.Primitives.CircuitOM).Internal
                Assert.True(CBool(Member(internal, "LabelOneOrientationReversed")))
            End Sub)
    End Sub

    ''' <summary>Drawing mode locks the page bar while on; off again it frees it.</summary>
    <Fact>
    Public Sub DrawingModeLocksThePageBar()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = BuildNetwork(texts).Project
                Dim button = Ctl(Of ToolStripButton)(project, "ToolStripButtonDrawingMode")
                ' Setting Checked fires the button's handler directly. Answering dismisses any
                ' window it opens.
                texts.AddRange(Answering(Of Form)(Sub() button.Checked = True, Nothing))
                NoErrors(texts)
                Assert.True(CBool(Member(project, "DrawingModeEnabled")))
                ' While drawing mode is on, the page combo is disabled, so pages cannot be
                ' switched.
                Assert.False(project.LayersComboBox.Enabled)
                texts.AddRange(Answering(Of Form)(Sub() button.Checked = False, Nothing))
                NoErrors(texts)
                Assert.True(project.LayersComboBox.Enabled)
            End Sub)
    End Sub

    ''' <summary>The operation sequence item opens the sequence window for the selected circuit.</summary>
    <Fact>
    Public Sub OperationSequenceOpensForTheCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                ' The selected tree node chooses the circuit that the sequence window opens for.
                project.TreeView1.SelectedNode = net.SinglePhase
                Click(project, "MOperationSequenceToolStripMenuItem_Click", "OperationSequenceToolStripMenuItem", texts)
                NoErrors(texts)
                ' Single fails if no sequence window is open or if more than one is. The window is
                ' closed so it cannot leak into later tests.
                Dim seq = Application.OpenForms.OfType(Of DevicesSequence)().Single()
                Assert.Same(net.SinglePhase, seq.el)
                seq.Close()
            End Sub)
    End Sub

    ''' <summary>The board pages button draws the selected board's single-line pages, a column a circuit.</summary>
    <Fact>
    Public Sub BoardPagesDrawTheBoardsCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.ThreePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                Dim seen As db = Nothing
                Dim words As New List(Of String)
                texts.AddRange(Answering(Of Global.ElectricalOM.DBPrintPages)(
                    Sub() Invoke(project, "ToolStripButtonDBpages_Click", Member(project, "ToolStripButtonDBpages"), EventArgs.Empty),
                    Sub(f)
                        ' Close runs in Finally so the modal call returns even if reading the
                        ' document throws.
                        Try
                            seen = f.db
                            Dim doc = CType(Member(f, "ActiveDoc"), MiviTro.Professional.vdObjects.vdDocument)
                            ' Only multi-line text entities are collected. Their strings are
                            ' matched against the board's and the circuits' descriptions.
                            words.AddRange(doc.Model.Entities.Cast(Of Object)().OfType(Of MiviTro.Professional.vdFigures.vdMText)().Select(Function(t) t.TextString))
                        Finally
                            f.Close()
                        End Try
                    End Sub))
                NoErrors(texts)
                Assert.Same(board, seen)
                ' A column a circuit: the board's name heads the page, each circuit's description stands under its way.
                Assert.Contains(board.Description, words)
                Assert.Contains(net.ThreePhase.Description, words)
                Assert.Contains(net.SinglePhase.Description, words)
            End Sub)
    End Sub

    ''' <summary>The resize button's window widens the selected board's figure.</summary>
    <Fact>
    Public Sub ResizeFigureWidensTheBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.ThreePhase.Parent, db)
                project.TreeView1.SelectedNode = board
                ' The feeder figure and its width are taken before the click, so the later value
                ' can be compared with this one.
                Dim feeder = CType(board.Tag.Internal, PelmeRa.VDFTypes.CustomFeeder)
                Dim width = feeder.WidthScale
                Click(project, "ToolStripButtonResizeFigure_Click", "ToolStripButtonResizeFigure", texts)
                NoErrors(texts)
                ' The resize window is still open after the click returns, so it is found among
                ' the open forms and closed in Finally.
                Dim resize = Application.OpenForms.OfType(Of Global.ElectricalOM.ResizeSymbol)().Single()
                Try
                    texts.AddRange(Answering(Of Form)(Sub() CType(Member(resize, "ButtonIncreaseWidth"), Button).PerformClick(), Nothing))
                Finally
                    resize.Close()
                End Try
                NoErrors(texts)
                ' One press of the widen button adds 0.5 to the scale, so for example 1.0 becomes
                ' 1.5. The values are compared exactly.
                Assert.Equal(width + 0.5, feeder.WidthScale)
            End Sub)
    End Sub

    ''' <summary>
    ''' The page bar's export: refused while no licence method runs; behind the check (the state a
    ''' passed check leaves) it writes the shown page in the engine's own format.
    ''' </summary>
    <Fact>
    Public Sub ExportIsRefusedThenWritesThePage()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = BuildNetwork(texts).Project
                ' A unique temp file name, so runs do not collide. The file is deleted after the
                ' check.
                Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "eom-export-" & Guid.NewGuid().ToString("N") & ".vdml")
                ' Without a licence method the export only reports the denial. The list is then
                ' cleared so the second run's lines stand alone.
                Click(project, "ToolStripButtonExport_Click", "ToolStripButtonExport", texts)
                Assert.Contains(texts, Function(t) t.Contains("License restriction. Action denied."))
                texts.Clear()
                ' Puts the window in the state a passed licence check leaves. Finally restores
                ' NotSet, so later tests see the refusal again.
                SetMember(project, "LicenseMethodRunning", Global.ElectricalOM.LicenseMethod.Licensed)
                Try
                    ' The Save As dialog is given the file name; the message after it is closed.
                    Using t As New Timer With {.Interval = 300}
                        ' Each tick handles the modal forms. The Save As dialog is the one whose
                        ' name combo holds the default export name; any other modal form has its
                        ' title recorded and is closed.
                        AddHandler t.Tick,
                            Sub()
                                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Modal).ToList()
                                    Dim all = AllControls(f)
                                    Dim name = all.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Text = "ElectricalOM_Schematic_Export")
                                    If name IsNot Nothing Then
                                        name.Text = path
                                        ' Ampersands are removed before matching because a
                                        ' button's text may carry a mnemonic marker.
                                        all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                    Else
                                        texts.Add(f.Text)
                                        f.Close()
                                    End If
                                Next
                            End Sub
                        ' The timer must run before the click, because the click blocks until the
                        ' dialogs close.
                        t.Start()
                        Click(project, "ToolStripButtonExport_Click", "ToolStripButtonExport", texts)
                    End Using
                Finally
                    SetMember(project, "LicenseMethodRunning", Global.ElectricalOM.LicenseMethod.NotSet)
                End Try
                NoErrors(texts)
                Assert.True(IO.File.Exists(path), String.Join(vbLf, texts))
                IO.File.Delete(path)
            End Sub)
    End Sub

    ''' <summary>Default symbols: another symbol chosen for MCBs is taken by the devices already drawn.</summary>
    <Fact>
    Public Sub DefaultSymbolIsTakenByTheDrawnDevices()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                ' A lambda, so each call reads the device's current symbol again instead of one
                ' captured before the change.
                Dim kind = Function() CStr(Member(Member(net.ThreePhase, "_tmp_device_symbol_for_propery"), "_kind"))
                Assert.Equal("MCB", kind())
                ' The drawn device takes the shipped symbol library's block of that name.
                Dim block = CType(Member(Member(net.ThreePhase, "_tmp_device_symbol_for_propery"), "_insert"), MiviTro.Professional.vdFigures.vdInsert).Block
                Assert.Equal("MCB", block.Name)
                ' The "_system_" extended property marks the block as one from the shipped symbol
                ' library.
                Assert.True(CBool(block.XProperties("_system_")))
                texts.AddRange(Answering(Of Form)(
                    Sub() Invoke(project, "ToolStripButtonDefaultSymbols_Click", Member(project, "ToolStripButtonDefaultSymbols"), EventArgs.Empty),
                    Sub(f)
                        Dim all = AllControls(f)
                        ' Labels and combo boxes are paired by position: the i-th label found
                        ' belongs to the i-th combo box in the order AllControls returns them.
                        Dim i = all.OfType(Of Label)().ToList().FindIndex(Function(l) l.Text = "MCB")
                        all.OfType(Of ComboBox)()(i).Text = "Fuse"
                        f.AcceptButton.PerformClick()
                    End Sub))
                NoErrors(texts)
                Assert.Equal("Fuse", kind())
            End Sub)
    End Sub

    ''' <summary>The schematic print button: refused while no licence method runs.</summary>
    <Fact>
    Public Sub PrintIsRefused()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = BuildNetwork(texts).Project
                Click(project, "ToolStripButtonPrintVDF_Click", "ToolStripButtonPrintVDF", texts)
                Assert.Contains(texts, Function(t) t.Contains("License restriction. Action denied."))
                ' A refused print must not leave the schematic control in its print command.
                Assert.False(project._schematics_control.UnderPrintCommand)
            End Sub)
    End Sub

    ''' <summary>Print page: the shown page is written to a PDF with its labels and, with the Frame button on, its frame's title block, and previewed, the circuits side by side drawn as lines.</summary>
    <Fact>
    Public Sub PrintPagePreviewsThePage()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                ' The circuits stand side by side under the board's bar, each on its own ways.
                Dim midX = Function(c As element) CType(c.Tag, PelmeRa.Primitives.CircuitOM).BoundingBox.MidPoint.x
                ' Centres closer than 1 drawing unit would mean the circuits stand on top of each
                ' other.
                Assert.True(Math.Abs(midX(net.ThreePhase) - midX(net.SinglePhase)) > 1, "the circuits stand at x " & midX(net.ThreePhase) & " and " & midX(net.SinglePhase))
                ' Turns the frame on, so its title block (client field and date) is printed too.
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripButton)(project, "ToolStripButtonShowFrame").PerformClick(), Nothing))
                Dim file As String = Nothing
                texts.AddRange(Answering(Of ReportViewerPdf)(
                    Sub() Invoke(project, "ToolStripButtonPrintPage_Click", Member(project, "ToolStripButtonPrintPage"), EventArgs.Empty),
                    Sub(f)
                        ' The preview window's reportFile field gives the path of the written PDF.
                        file = CStr(Member(f, "reportFile"))
                        f.Close()
                    End Sub))
                NoErrors(texts)
                Assert.NotNull(file)
                Assert.StartsWith("%PDF", IO.File.ReadAllText(file).Substring(0, 4))
                ' The page's labels are in it as text: the supply's and the devices'.
                Using p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim text = p.StandardOutput.ReadToEnd()
                    Assert.Contains("TN-C-S 400/230V 50Hz", text)
                    Assert.Contains("MCB C 3P", text)
                    Assert.Contains("Client...", text)
                    ' The title block's date is expected in the current culture's short date
                    ' format.
                    Assert.Contains(Date.Today.ToShortDateString(), text)
                End Using
                ' The network prints as lines: its symbols' fills are transparent, no solid areas under the labels.
                Dim png = IO.Path.ChangeExtension(file, Nothing)
                ' ChangeExtension with Nothing strips ".pdf". pdftoppm renders the page at 30 dpi
                ' as one image and adds ".png" to that name.
                Process.Start("pdftoppm", "-png -r 30 -singlefile """ & file & """ """ & png & """").WaitForExit()
                Dim dark = 0
                Using page As New Bitmap(png & ".png")
                    For x = 0 To page.Width - 1
                        For y = 0 To page.Height - 1
                            ' A pixel with brightness under 0.5 counts as dark. For a 300 by 200
                            ' image the limit is 60000 / 50 = 1200 dark pixels.
                            If page.GetPixel(x, y).GetBrightness() < 0.5 Then dark += 1
                        Next
                    Next
                    Assert.True(dark < page.Width * page.Height / 50, "dark pixels: " & dark & " of " & page.Width * page.Height)
                End Using
            End Sub)
    End Sub

    ''' <summary>The palette options keep the sizes given: pick size 5 is what the dialog shows again after OK.</summary>
    <Fact>
    Public Sub PaletteOptionsKeepThePickSize()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                ' A registered project without the built network is enough here, since only the
                ' palette options are set.
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                ' Opens the palette options and hands the dialog to the given answer, so the
                ' dialog can be opened twice with different answers.
                Dim open = Sub(answer As Action(Of PaletteOptions)) texts.AddRange(Answering(Of PaletteOptions)(
                    Sub() Invoke(project, "ToolStripButtonPaletteOptions_Click", Member(project, "ToolStripButtonPaletteOptions"), EventArgs.Empty), answer))
                open(Sub(f)
                         Ctl(Of NumericUpDown)(f, "NumericUpDownPickSize").Value = 5
                         Ctl(Of Button)(f, "OK_Button").PerformClick()
                     End Sub)
                Dim shown As Decimal
                ' The second opening only reads the shown value and cancels, so any stored value
                ' comes from the first OK.
                open(Sub(f)
                         shown = Ctl(Of NumericUpDown)(f, "NumericUpDownPickSize").Value
                         Ctl(Of Button)(f, "Cancel_Button").PerformClick()
                     End Sub)
                NoErrors(texts)
                Assert.Equal(5D, shown)
                ' Besides what the dialog shows, the value must also reach the active document's
                ' render properties.
                Assert.Equal(5, project._schematics_control.ActiveDoc.GlobalRenderProperties.PickSize)
            End Sub)
    End Sub

End Class
