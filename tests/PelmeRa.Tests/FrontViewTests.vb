Imports ElectricalOMCommon
Imports PelmeRa
Imports Xunit

Public Class FrontViewTests
    Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
        ReadDeviceIndex()
    End Sub

    ''' <summary>The shipped device library's index, read as the main program's start reads it.</summary>
    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Shared Sub ReadDeviceIndex()
        Electrical2OMeditionPDFunctions._PotectiveDeviceSelector.Init()
    End Sub

    ''' <summary>The shipped three-phase motor type, as <see cref="ProgramData.LightingKind"/> is the single-phase lighting one.</summary>
    Private Const MotorKind As String = "0"

    Private Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' The board front view: a three-way three-phase distribution board fed from a three-phase switchboard,
    ''' with a single-phase circuit, a three-phase one, another single-phase one and spare ways,
    ''' opened in PanelForm as a host opens it; a template stored and chosen in the template form
    ''' gets the board one occupant per circuit on its panel, in way order, three slots wide for
    ''' the three-phase one, each on the front view's page. The two ways the three-phase circuit
    ''' covers are no spare ways: they draw nothing.
    ''' </summary>
    <Fact>
    Sub BoardFrontViewHasAnOccupantPerCircuit()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim sb As db = Nothing
                SchematicJobTests.BuildNetwork(root, sb, type:=3)
                Dim id = root.DisableRedraw()
                Dim board As New db With {.Text = "DB1", .isSwitchboard = False, .type = 3, .useCPD = False,
                                          .useIncomerSC = False, .useIncomerEarth = False, .use_isolating_switch = False, ._ways_value = 3}
                sb.Nodes.Add(board)
                For Each ph In {1, 3, 1}
                    board.Nodes.Add(New element With {.Text = "C" & board.Nodes.Count + 1, .type = ph, .useCPD = True, .kind = If(ph = 3, MotorKind, ProgramData.LightingKind)})
                Next
                ' Its spare ways, one node per free module as the program adds them, in the modules' phase colours.
                For m = 5 To 8
                    board.Nodes.Add(New spare With {.type = 1, .Color = {Drawing.Color.Sienna, Drawing.Color.Black, Drawing.Color.Gray}(m Mod 3)})
                Next
                root.EnableRedraw(id, True)
                Application.DoEvents()
                Dim group = CType(board.ExtendedTag, Primitives.GroupOM)

                ' The front view reads its files relative to the working folder, the program's folder: a folder of the test's own.
                Dim before = Environment.CurrentDirectory
                Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-front-" & Guid.NewGuid().ToString("N"))).FullName
                Try
                    ' A template store holding no template yet, as the form reads it.
                    IO.Directory.CreateDirectory(IO.Path.Combine("Data", "StoredDetails"))
                    IO.File.WriteAllText(IO.Path.Combine("Data", "StoredDetails", "BoardViews.eld"), "<?xml version=""1.0"" encoding=""utf-8"" ?><StoredDetails></StoredDetails>")

                    ' A message the front view shows is noted and closed.
                    Dim shown As New List(Of String)
                    Dim watch As New Timer With {.Interval = 300}
                    AddHandler watch.Tick, Sub()
                                               For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Modal).ToList()
                                                   shown.Add(f.Text)
                                                   f.Close()
                                               Next
                                           End Sub
                    watch.Start()
                    ' The installer ships the front view's block library in the program's folder; a plain one here.
                    Using c As New MiviTro.Professional.Components.vdDocumentComponent()
                        For Each n In {"_standard_panel", "_standard_occupant"}
                            Dim b As New MiviTro.Professional.vdPrimaries.vdBlock(c.Document, n)
                            b.Entities.AddItem(New MiviTro.Professional.vdFigures.vdRect(c.Document, New MiviTro.Geometry.gPoint(0, 0, 0), 1, 4, 0))
                            c.Document.Blocks.AddItem(b)
                            b.Update()
                        Next
                        c.Document.SaveAs(IO.Path.GetFullPath("slots.vdml"))
                    End Using

                    host.TreeView1.SelectedNode = board
                    ' The front view opened as a host opens it, and its Insert Panel clicked.
                    Dim open = Function()
                                   Dim form As New PanelForm
                                   host._panel_control = form.Controls.OfType(Of PanelControl)().Single()
                                   form.Show()
                                   host._panel_control.Initialize(host)
                                   CType(Find(Of ToolStripContainer)(host._panel_control, "ToolStripContainer1").TopToolStripPanel.Controls(0), ToolStrip).Items("ToolStripButtonInsertPanel").PerformClick()
                                   Application.DoEvents()
                                   Return form
                               End Function
                    ' The board's occupants, panel by panel, and whether each is on the front view's page.
                    Dim occupants = Function()
                                        Dim found As New List(Of StandardOccupant)
                                        For Each p In group._panels.OfType(Of StandardPanel)()
                                            found.AddRange(p._slots.Where(Function(o) o IsNot Nothing AndAlso Not found.Contains(o)).Distinct())
                                        Next
                                        Dim entities = host._panel_control.vdfBaseControl.ActiveDocument.ActiveLayOut.Entities.Cast(Of Object)().ToList()
                                        Return found.Select(Function(o) o.GetType().Name & "/" & o._slots_required & "/" & entities.Contains(o)).ToArray()
                                    End Function

                    Dim first = open()
                    Dim template = Application.OpenForms.OfType(Of PanelTemplate)().Single()
                    Find(Of RadioButton)(template, "RadioButton6").Checked = True
                    Find(Of TextBox)(template, "TextBox1").Text = "Phases continued"
                    Find(Of Button)(template, "Button5").PerformClick()
                    Find(Of ListBox)(template, "ListBox1").SelectedIndex = 0
                    Find(Of Button)(template, "OK_Button").PerformClick()
                    Application.DoEvents()
                    Dim built = occupants()
                    first.Close()
                    ' Opened again, the board is rebuilt from the template it keeps, with no template form.
                    open()
                    Dim rebuilt = occupants()
                    watch.Dispose()

                    Assert.Empty(shown)
                    Dim expected = {"StandardOccupant/1/True", "ThreePhaseOccupant/3/True", "StandardOccupant/1/True"}
                    Assert.Equal(expected, built)
                    Assert.Equal(expected, rebuilt)
                Finally
                    Environment.CurrentDirectory = before
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' A board with an incomer, whose template puts the incomer down, builds its panels downward: five
    ''' three-phase circuits fill two circuit panels, and the second sits below the first, clear of it.
    ''' </summary>
    <Fact>
    Sub BoardFrontViewStacksPanelsDownwardClearOfEachOther()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim sb As db = Nothing
                SchematicJobTests.BuildNetwork(root, sb, type:=3)
                Dim id = root.DisableRedraw()
                Dim board As New db With {.Text = "DB1", .isSwitchboard = False, .type = 3, .useCPD = False,
                                          .useIncomerSC = True, .useIncomerEarth = False, .use_isolating_switch = False, ._ways_value = 5}
                sb.Nodes.Add(board)
                For i = 1 To 5
                    board.Nodes.Add(New element With {.Text = "C" & i, .type = 3, .useCPD = True, .kind = MotorKind})
                Next
                root.EnableRedraw(id, True)
                Application.DoEvents()
                Dim group = CType(board.ExtendedTag, Primitives.GroupOM)

                Dim before = Environment.CurrentDirectory
                Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-front-" & Guid.NewGuid().ToString("N"))).FullName
                Try
                    IO.Directory.CreateDirectory(IO.Path.Combine("Data", "StoredDetails"))
                    IO.File.WriteAllText(IO.Path.Combine("Data", "StoredDetails", "BoardViews.eld"), "<?xml version=""1.0"" encoding=""utf-8"" ?><StoredDetails></StoredDetails>")
                    Using c As New MiviTro.Professional.Components.vdDocumentComponent()
                        For Each n In {"_standard_panel", "_standard_occupant"}
                            Dim b As New MiviTro.Professional.vdPrimaries.vdBlock(c.Document, n)
                            b.Entities.AddItem(New MiviTro.Professional.vdFigures.vdRect(c.Document, New MiviTro.Geometry.gPoint(0, 0, 0), 1, 4, 0))
                            c.Document.Blocks.AddItem(b)
                            b.Update()
                        Next
                        c.Document.SaveAs(IO.Path.GetFullPath("slots.vdml"))
                    End Using

                    host.TreeView1.SelectedNode = board
                    Dim form As New PanelForm
                    host._panel_control = form.Controls.OfType(Of PanelControl)().Single()
                    form.Show()
                    host._panel_control.Initialize(host)
                    CType(Find(Of ToolStripContainer)(host._panel_control, "ToolStripContainer1").TopToolStripPanel.Controls(0), ToolStrip).Items("ToolStripButtonInsertPanel").PerformClick()
                    Application.DoEvents()
                    Dim template = Application.OpenForms.OfType(Of PanelTemplate)().Single()
                    Find(Of RadioButton)(template, "RadioButton6").Checked = True
                    Find(Of RadioButton)(template, "RadioButton2").Checked = True
                    Find(Of TextBox)(template, "TextBox1").Text = "Incomer down"
                    Find(Of Button)(template, "Button5").PerformClick()
                    Find(Of ListBox)(template, "ListBox1").SelectedIndex = 0
                    Find(Of Button)(template, "OK_Button").PerformClick()
                    Application.DoEvents()

                    Dim boxes = group._panels.OfType(Of StandardPanel)().Where(Function(p) Not TypeOf p Is SmallerPanel).Select(Function(p) New MiviTro.Geometry.Box(p.BoundingBox)).ToList()
                    form.Close()
                    Assert.Equal(2, boxes.Count)
                    Assert.True(boxes(1).Max.y < boxes(0).Min.y, boxes(1).Max.y & " >= " & boxes(0).Min.y)
                Finally
                    Environment.CurrentDirectory = before
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' The template form, opened on a store holding one template, gets a second one added and then
    ''' the first one's options changed and saved: the store keeps both templates.
    ''' </summary>
    <Fact>
    Sub TemplateFormKeepsAnAddedTemplateWhenAnotherIsChanged()
        Ui.Run(
            Sub()
                Dim before = Environment.CurrentDirectory
                Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-front-" & Guid.NewGuid().ToString("N"))).FullName
                Try
                    Dim store = IO.Path.Combine("Data", "StoredDetails", "BoardViews.eld")
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(store))
                    IO.File.WriteAllText(store, "<?xml version=""1.0"" encoding=""utf-8"" ?><StoredDetails></StoredDetails>")
                    ' The form's confirmation is answered by closing it.
                    Dim watch As New Timer With {.Interval = 300}
                    AddHandler watch.Tick, Sub()
                                               For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Modal).ToList()
                                                   f.Close()
                                               Next
                                           End Sub
                    watch.Start()
                    Dim add = Sub(form As PanelTemplate, name As String)
                                  Find(Of TextBox)(form, "TextBox1").Text = name
                                  Find(Of Button)(form, "Button5").PerformClick()
                              End Sub

                    Dim first As New PanelTemplate("0")
                    first.Show()
                    add(first, "Main")
                    first.Close()
                    Dim second As New PanelTemplate("0")
                    second.Show()
                    add(second, "Other")
                    Find(Of ListBox)(second, "ListBox1").SelectedIndex = 0
                    Find(Of RadioButton)(second, "RadioButton5").Checked = True
                    Find(Of Button)(second, "Button1").PerformClick()
                    second.Close()
                    watch.Dispose()

                    Dim stored = XDocument.Load(store).Root.Elements("BOARDVIEW").Select(Function(n) n.Attribute("name").Value + "/" + n.Attribute("Phase_AfterPhaseEnd").Value).ToArray()
                    Assert.Equal({"Main/True", "Other/False"}, stored)
                Finally
                    Environment.CurrentDirectory = before
                End Try
            End Sub)
    End Sub
End Class
