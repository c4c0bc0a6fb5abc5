' Tests the protective-device editor's toolbar buttons against a small catalogue written to the
' fixed files the editor reads when it opens. WithEditor makes a fresh working folder, writes an
' empty generic catalogue and the test catalogue there, shows the editor and hands the editor and
' its tree to the test. Node selects a tree node by its path, so each button acts on that node.
' Messages answers the message boxes a click raises. Each test then reads the results from the
' XElement in the node's Tag, which the editor changes in place when a change is saved.
Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The protective-device editor's Absolute (Ir settings), Fix first point (let-through curve), MaxZs
''' and ground-fault Copy buttons, on a catalogue the editor loads from its fixed files as the main
''' window opens it.
''' </summary>
Public Class PDEditorButtonJobTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so Prepare runs before each one.
    ''' </summary>
    Public Sub New()
        ProgramData.Prepare()
    End Sub

    ''' <summary>
    ''' One maker with three device types: a fuse with a five-point trip curve and no let-through
    ''' points, a B-curve MCB with a trip curve ending at 160 A and three let-through points, a 400
    ''' A MCCB with neither curve nor settings, and a ground-fault family whose 160 A device has two
    ''' GC steps and whose 250 A device has one.
    ''' </summary>
    Private Shared Function Catalogue() As XElement
        Return <Manufactures>
                   <Manufacture Name="Test devices" Version="1">
                       <DeviceType Id="TF" Name="Fuses" Type=<%= CInt(DeviceType.EnumDeviceInType.Fuse) %>>
                           <DeviceFamely Id="FG" Name="gG fuse" Compliance="BS 88-2" TrippingType="0">
                               <Devices>
                                   <DeviceIn Id="F32" Rating="32">
                                       <CurveMax><P x="60" y="1000"/><P x="90" y="100"/><P x="150" y="10"/><P x="250" y="1"/><P x="400" y="0.1"/></CurveMax>
                                   </DeviceIn>
                               </Devices>
                           </DeviceFamely>
                       </DeviceType>
                       <DeviceType Id="TB" Name="MCBs" Type=<%= CInt(DeviceType.EnumDeviceInType.MCB) %>>
                           <DeviceFamely Id="BB" Name="B curve" Compliance="BS EN 60898" TrippingType="0">
                               <Devices>
                                   <DeviceIn Id="B32" Rating="32">
                                       <CurveMax><P x="36" y="3600"/><P x="64" y="40"/><P x="96" y="8"/><P x="160" y="0.01"/></CurveMax>
                                       <LTEnergy><P x="1000" y="8000"/><P x="200" y="2000"/><P x="6000" y="30000"/></LTEnergy>
                                   </DeviceIn>
                               </Devices>
                           </DeviceFamely>
                       </DeviceType>
                       <DeviceType Id="TM" Name="MCCBs" Type=<%= CInt(DeviceType.EnumDeviceInType.MCCB) %>>
                           <DeviceFamely Id="MM" Name="TM 400" Compliance="BS EN 60947-2" TrippingType="0">
                               <Devices>
                                   <DeviceIn Id="M400" Rating="400"/>
                               </Devices>
                           </DeviceFamely>
                           <DeviceFamely Id="MG" Name="TM 250 G" Compliance="BS EN 60947-2" TrippingType="0">
                               <Devices>
                                   <DeviceIn Id="G160" Rating="160">
                                       <Settings><GCs><GC L="0.2" V="0.2" Tmin="0.9" Tmax="1.1"/><GC L="0.4" V="0.4" Tmin="0.9" Tmax="1.1"/></GCs></Settings>
                                   </DeviceIn>
                                   <DeviceIn Id="G250" Rating="250">
                                       <Settings><GCs><GC L="0.5" V="0.5" Tmin="0.9" Tmax="1.1"/></GCs></Settings>
                                   </DeviceIn>
                               </Devices>
                           </DeviceFamely>
                       </DeviceType>
                   </Manufacture>
               </Manufactures>
    End Function

    ''' <summary>Opens the editor on the catalogue (its fixed files in the working folder) and runs the test.</summary>
    Private Shared Sub WithEditor(test As Action(Of PDEditor, TreeView))
        ProgramData.StartHost()
        ' A GUID in the folder name keeps repeated or parallel runs from sharing catalogue files.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "eom-pdbuttons-" & Guid.NewGuid().ToString("N"))
        ' Where there are no drive letters, the editor's c:\tmp\... paths resolve under the
        ' working folder, so that folder is created first.
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "c:", "tmp"))
        Dim previous = Environment.CurrentDirectory
        Environment.CurrentDirectory = folder
        Try
            ' The generic catalogue is left empty so the tree holds only the test maker.
            Call New XElement("Manufactures").Save("c:\tmp\gdevs.xml")
            Catalogue().Save("c:\tmp\devs.xml")
            ' The selector is set in the initializer, so it is already in place when Show runs.
            Using editor As New PDEditor() With {.pdselector = InitVariables.ProdectiveDeviceSelector}
                editor.Show()
                test(editor, FormDriver.Find(Of TreeView)(editor, "TreeView1"))
            End Using
        Finally
            ' The working folder is restored even when a test fails, so later tests do not resolve
            ' paths against this one.
            Environment.CurrentDirectory = previous
        End Try
    End Sub

    Private Shared Function Node(tree As TreeView, path As String) As TreeNode
        ' Keys run from the maker name down to the node, as in "Test devices\MCBs\B curve\32 A".
        ' Single fails when the path matches no node or more than one.
        Dim n = tree.Nodes.Find("Test devices\" & path, True).Single()
        tree.SelectedNode = n
        Return n
    End Function

    ''' <summary>Runs the action and closes each message box it shows; gives "caption: text" of each.</summary>
    Private Shared Function Messages(action As Action) As List(Of String)
        ' Unlike FormDriver.Answering, each entry also holds the box's message, read from its
        ' private msgbox_text field.
        Dim texts As New List(Of String)
        Dim answer As EventHandler = Sub(s, e)
                                         ' Idle is raised while the modal box runs its own message
                                         ' loop, so the box is closed while the action is still
                                         ' blocked in it. ToList copies the open forms first,
                                         ' because closing a box changes that collection.
                                         For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm").ToList()
                                             Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box)
                                             texts.Add(box.Text & ": " & CStr(text))
                                             box.Close()
                                         Next
                                     End Sub
        AddHandler Application.Idle, answer
        Try
            action()
        Finally
            ' The handler is removed, so it cannot close message boxes raised later in the test.
            RemoveHandler Application.Idle, answer
        End Try
        Return texts
    End Function

    <Fact>
    Public Sub IrStepsTypedInAmperesAreSavedAsMultiplesOfTheRating()
        WithEditor(
            Sub(editor, tree)
                ' Min 160, max 400 and step 80 give 160, 240, 320 and 400 A. Absolute divides each
                ' by the 400 A rating, giving 0.4 to 1.0, and keeps the amperes as the L text.
                Dim device = Node(tree, "MCCBs\TM 400\400 A")
                ' Auto gives the rows 160 A to 400 A in 80 A steps; Absolute makes them multiples of 400 A.
                For Each box In {("ToolStripTextBoxIrAutoMinValue", "160"), ("ToolStripTextBoxIrAutoMaxValue", "400"), ("ToolStripTextBoxIrAutoStep", "80")}
                    FormDriver.Item(editor, box.Item1).Text = box.Item2
                Next
                ' The tolerances are in the Min and Max items of the strip's drop-down.
                Dim tolerances = CType(FormDriver.Item(editor, "ToolStripDropDownButton2"), ToolStripDropDownButton).DropDownItems.OfType(Of ToolStripMenuItem)
                ' The first menu item of the tolerance drop-down is Min and the last is Max. The
                ' text box is the first item of each one's own drop-down.
                tolerances.First().DropDownItems(0).Text = "0.9"
                tolerances.Last().DropDownItems(0).Text = "1.1"
                FormDriver.Item(editor, "ToolStripButtonAutoIr").PerformClick()
                FormDriver.Item(editor, "ToolStripButtonIrAbsolute").PerformClick()
                FormDriver.Item(editor, "ToolStripButtonSaveIr").PerformClick()

                ' This path assumes the save puts every step under a single LCP of a single LC.
                Dim values = CType(device.Tag, XElement).<Settings>.<LCs>.<LC>.<LCP>.<LCV>
                Assert.Equal({"160", "240", "320", "400"}, values.Select(Function(v) v.@L))
                Assert.Equal({0.4, 0.6, 0.8, 1.0}, values.Select(Function(v) CDbl(v.@V)))
                ' The program reads the device's Ir setting with those values.
                Dim din As New DeviceIn(CType(device.Tag, XElement), New DeviceFamely(device.Parent.Tag, New DeviceType(device.Parent.Parent.Tag, New Manufacture(device.Parent.Parent.Parent.Tag))))
                ' The first setting of the first settings group is the Ir one.
                Assert.Equal({0.4, 0.6, 0.8, 1.0}, din.Settings(0).Settings(0).SettingValues)
            End Sub)
    End Sub

    <Fact>
    Public Sub TrStepsOfADeviceWithoutLongTimeSettingsAreSavedUnderItsNewLT()
        WithEditor(
            Sub(editor, tree)
                ' The 400 A MCCB starts with no LT settings, so the save has to create the LT.
                Dim device = Node(tree, "MCCBs\TM 400\400 A")
                ' Auto gives the rows 2 s to 10 s in 4 s steps, with the Min and Max tolerances.
                For Each box In {("ToolStripTextBoxTrAutoMinValue", "2"), ("ToolStripTextBoxTrAutoMaxValue", "10"), ("ToolStripTextBoxTrAutoStep", "4")}
                    FormDriver.Item(editor, box.Item1).Text = box.Item2
                Next
                Dim tolerances = CType(FormDriver.Item(editor, "ToolStripDropDownButton3"), ToolStripDropDownButton).DropDownItems.OfType(Of ToolStripMenuItem)
                tolerances.First().DropDownItems(0).Text = "0.8"
                tolerances.Last().DropDownItems(0).Text = "1.2"
                ' 2 to 10 s in 4 s steps gives three rows: 2, 6 and 10.
                FormDriver.Item(editor, "ToolStripButtonAutoTr").PerformClick()
                FormDriver.Item(editor, "ToolStripButtonSaveTr").PerformClick()

                Dim lt = CType(device.Tag, XElement).<Settings>.<LTs>.<LT>.Single()
                Assert.Equal("tr", lt.@Setting)
                Assert.Equal({"2", "6", "10"}, lt.<LTV>.Select(Function(v) v.@L))
                ' Every row takes the Min tolerance, 0.8, as its Tmin.
                Assert.Equal({"0.8", "0.8", "0.8"}, lt.<LTV>.Select(Function(v) v.@Tmin))
            End Sub)
    End Sub

    <Fact>
    Public Sub FixFirstPointStartsTheLetThroughCurveWhereTheTripCurveEnds()
        WithEditor(
            Sub(editor, tree)
                Dim device = Node(tree, "MCBs\B curve\32 A")
                ' ToolStripButton3 is the Fix first point button.
                FormDriver.Item(editor, "ToolStripButton3").PerformClick()
                FormDriver.Item(editor, "ToolStripButtonSaveLTEnergy").PerformClick()

                ' The trip curve ends at 160 A in 0.01 s: the 200 A point becomes 160 A, 160² x 0.01 A²s.
                Dim points = CType(device.Tag, XElement).<LTEnergy>.<P>.Select(Function(p) (CDbl(p.@x), CDbl(p.@y)))
                ' 160² is 25600 A², and 25600 × 0.01 s gives 256 A²s. The replaced point keeps its
                ' place in the list, and the 1000 A and 6000 A points stay as they were.
                Assert.Equal({(1000.0, 8000.0), (160, 256), (6000, 30000)}, points)
            End Sub)
    End Sub

    <Fact>
    Public Sub MaxZsListsEachDeviceOfTheFamilyAtBothDisconnectionTimes()
        WithEditor(
            Sub(editor, tree)
                ' Selecting the family, not one device, makes MaxZs report each of its devices.
                ' This family has only the 32 A fuse, so one message results.
                Node(tree, "Fuses\gG fuse")
                Dim texts = Messages(Sub() FormDriver.Item(editor, "ToolStripButtonMaxZs").PerformClick())

                ' 230 V over the current that blows the fuse in 0.4 s (between 250 A, 1 s and
                ' 400 A, 0.1 s) and in 5 s (between 150 A, 10 s and 250 A, 1 s).
                Dim zs04 = Math.Round(230 / CurrentAt(0.4, 250, 1, 400, 0.1), 2)
                ' On the log-log line these come to about 301 A at 0.4 s and 175 A at 5 s, so
                ' about 0.76 Ω and 1.31 Ω after rounding to two places.
                Dim zs5 = Math.Round(230 / CurrentAt(5, 150, 10, 250, 1), 2)
                Assert.Equal({"Max Zs: 32 A:  0.4 s " & zs04 & " Ω  5 s " & zs5 & " Ω" & vbNewLine}, texts)
            End Sub)
    End Sub

    <Fact>
    Public Sub ButtonsRefuseWithoutADeviceAndChangeNothing()
        WithEditor(
            Sub(editor, tree)
                Dim family = Node(tree, "MCBs\B curve")
                ' The Tag's XML text is kept so the test can show that the refused clicks left the
                ' family unchanged.
                Dim before = family.Tag.ToString()
                Dim texts = Messages(Sub()
                                         FormDriver.Item(editor, "ToolStripButtonIrAbsolute").PerformClick()
                                         FormDriver.Item(editor, "ToolStripButton3").PerformClick()
                                     End Sub)
                Assert.Equal({"Message: Select a device first!", "Message: Select a device first!"}, texts)
                Assert.Equal(before, family.Tag.ToString())

                ' A device type node is too high in the tree for MaxZs, which needs a family or a
                ' device.
                Node(tree, "MCBs")
                Assert.Equal({"Message: Select a device or a family first!"}, Messages(Sub() FormDriver.Item(editor, "ToolStripButtonMaxZs").PerformClick()))

                ' A device without let-through points has nothing to fix; a fuse's one point is no curve.
                Node(tree, "MCCBs\TM 400\400 A")
                Assert.Equal({"Message: The device needs its time-current curve and let-through points first!"},
                             Messages(Sub() FormDriver.Item(editor, "ToolStripButton3").PerformClick()))
                ' The fuse has a curve but no let-through points, yet it gets the fuse message,
                ' not the missing-points one. So the fuse check comes before the points check.
                Node(tree, "Fuses\gG fuse\32 A")
                Assert.Equal({"Message: A fuse's first point holds its pre-arcing and total energies!"},
                             Messages(Sub() FormDriver.Item(editor, "ToolStripButton3").PerformClick()))
            End Sub)
    End Sub

    <Fact>
    Public Sub CopiedGroundFaultStepsPasteOntoTheFamilyAndStayOnTheDevice()
        WithEditor(
            Sub(editor, tree)
                ' The 160 A device's two GC steps are the ones that get copied.
                Dim source = Node(tree, "MCCBs\TM 250 G\160 A")
                Dim steps = CType(source.Tag, XElement).<Settings>.<GCs>.<GC>.Select(Function(g) g.ToString()).ToList()
                ' The ground-fault tab's Copy, then the tree menu's PasteCopySetting on the family.
                Dim copy = FormDriver.Find(Of Button)(editor, "Button1")
                Dim c As Control = copy
                ' Walking up through the parents selects each tab page that holds the button, so
                ' the button is shown. Button.PerformClick raises Click only when the button can
                ' be selected.
                While c IsNot Nothing
                    If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
                    c = c.Parent
                End While
                copy.PerformClick()
                Dim family = Node(tree, "MCCBs\TM 250 G")
                tree.ContextMenuStrip.Items.Find("PasteCopySettingToolStripMenuItem", False).Single().PerformClick()

                ' Every device of the family, the source included, must end with the 160 A steps.
                ' The 250 A device loses its single 0.5 step.
                For Each d As TreeNode In family.Nodes
                    Assert.Equal(steps, CType(d.Tag, XElement).<Settings>.<GCs>.<GC>.Select(Function(g) g.ToString()))
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub ADeviceClipPastedOntoAFamilyJoinsItsDevices()
        WithEditor(
            Sub(editor, tree)
                Node(tree, "MCCBs\TM 400\400 A")
                ' The clip copy and paste items are on the same tree context menu, and each acts
                ' on the node selected at the time of the click.
                Dim menu = tree.ContextMenuStrip.Items
                menu.Find("ClipCopyToolStripMenuItem", False).Single().PerformClick()
                Dim family = Node(tree, "MCCBs\TM 400")
                menu.Find("ClipPasteToolStripMenuItem", False).Single().PerformClick()

                ' The tree is built anew from the catalogue; the family shows both devices.
                Assert.Equal(2, CType(family.Tag, XElement).<Devices>.<DeviceIn>.Count())
                ' The family node is looked up again by path, because the tree is rebuilt after
                ' the paste. The copy keeps its rating, so both devices show as "400 A".
                Assert.Equal({"400 A", "400 A"}, tree.Nodes.Find("Test devices\MCCBs\TM 400", True).Single().Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            End Sub)
    End Sub

    ''' <summary>log-log interpolation between two curve points (I, t).</summary>
    Private Shared Function CurrentAt(t As Double, i1 As Double, t1 As Double, i2 As Double, t2 As Double) As Double
        ' The slope a is the change in log t over the change in log I. Log t1 − a·log I1 is the
        ' intercept, and the current at time t is 10 to the power (log t − intercept) / a.
        Dim a = (Math.Log10(t2) - Math.Log10(t1)) / (Math.Log10(i2) - Math.Log10(i1))
        Return 10 ^ ((Math.Log10(t) - (Math.Log10(t1) - a * Math.Log10(i1))) / a)
    End Function

End Class
