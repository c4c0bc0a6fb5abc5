Imports ElectricalOMCommon
Imports System.Reflection

''' <summary>
''' Form helpers for the tests: the answering of the program's own dialogs and message boxes, and
''' reaching the program's controls and handlers as their events reach them.
''' </summary>
Partial Friend Module Ui

    ''' <summary>
    ''' Runs the action as the user would: hands the first shown form of type T the action opens
    ''' to answer, and closes each message box, giving the boxes' texts.
    ''' </summary>
    Function Answering(Of T As Form)(action As Action, answer As Action(Of T)) As List(Of String)
        Dim texts As New List(Of String)
        Dim answered As Boolean
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", All).GetValue(f)))
                        f.Close()
                    ElseIf f.GetType().Name = "UnhandleExceptionMessage" Then
                        ' The program's own box for an error nothing caught.
                        texts.Add("Unhandled: " & Member(f, "exeption").ToString())
                        f.Close()
                    ElseIf answer IsNot Nothing AndAlso Not answered AndAlso TypeOf f Is T AndAlso Not before.Contains(f) Then
                        answered = True
                        answer(CType(f, T))
                    End If
                Next
            End Sub
        AddHandler Application.Idle, idle
        Try
            action()
        Finally
            RemoveHandler Application.Idle, idle
        End Try
        Return texts
    End Function

    Private Const All As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A member of the program that the program itself reaches (a control, a field).</summary>
    Function Member(owner As Object, name As String) As Object
        Dim t As Type = If(TypeOf owner Is Type, CType(owner, Type), owner.GetType())
        Dim target = If(TypeOf owner Is Type, Nothing, owner)
        Dim p = t.GetProperty(name, All)
        If p IsNot Nothing Then Return p.GetValue(target)
        Return t.GetField(name, All).GetValue(target)
    End Function

    ''' <summary>Calls a method of the program as its menu item or the code calls it.</summary>
    Function Invoke(owner As Object, name As String, ParamArray args As Object()) As Object
        Dim t As Type = If(TypeOf owner Is Type, CType(owner, Type), owner.GetType())
        Dim target = If(TypeOf owner Is Type, Nothing, owner)
        Dim m = t.GetMethods(All).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    Sub SetMember(owner As Object, name As String, value As Object)
        Dim p = owner.GetType().GetProperty(name, All)
        If p IsNot Nothing Then p.SetValue(owner, value) : Return
        Dim f = owner.GetType().GetField(name, All)
        If f IsNot Nothing Then f.SetValue(owner, value) : Return
        Dim t = owner.GetType().Assembly.GetTypes().Select(Function(x) x.GetField(name, All)).First(Function(x) x IsNot Nothing)
        t.SetValue(Nothing, value)
    End Sub

    Function Ctl(Of T)(owner As Object, name As String) As T
        Return CType(Member(owner, name), T)
    End Function

    ''' <summary>Chooses fileName in the file dialog Mono shows (its form holds the dialog); False for any other form.</summary>
    Function ChooseFile(dialogForm As Form, fileName As String) As Boolean
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim dlg As FileDialog = dialogForm.GetType().GetFields(flags).Select(Function(f) f.GetValue(dialogForm)).OfType(Of FileDialog)().FirstOrDefault()
        If dlg Is Nothing Then Return False
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dlg), ComboBox).Text = fileName
        GetType(FileDialog).GetMethod("OnClickOpenSaveButton", flags).Invoke(dlg, {Nothing, EventArgs.Empty})
        Return True
    End Function

    Function ProgramType(name As String) As Type
        Return GetType(Global.ElectricalOM.mainform).Assembly.GetType("ElectricalOM." & name, True)
    End Function

End Module

''' <summary>The program behind its licence check: the state a passed check leaves, set in the tests only.</summary>
Friend Module Registered

    Function OpenMainWindow() As Global.ElectricalOM.mainform
        Functions.stateVars("IsReg") = True
        Functions.stateVars("Power") = "ULTIMATE"
        ' The type an ULTIMATE licence with support carries (LicenseManager: Power ULTIMATE, Type FULL_SUPPORT).
        Functions.stateVars("LicenseType") = "FULL_SUPPORT"
        Functions.stateVars("File_LicenseType") = "FULL_SUPPORT"
        Functions.stateVars("serialnumber") = "EOM-TEST-0001"
        Functions.stateVars("LisenceClient") = "Test client"
        Functions.stateVars("LisenceStop") = Today.AddYears(1).ToString("yyyy-M-d")
        Functions.stateVars("Server") = False
        Functions.stateVars("useUSB") = False
        Functions.stateVars("Billing") = ""
        Functions.stateVars("MyToday") = Today.ToString("yyyy-M-d")
        Dim window As New Global.ElectricalOM.mainform
        window.Show()
        Application.DoEvents()
        Return window
    End Function

    ''' <summary>The licence method the program's start left running (the name of a LicenseMethod value).</summary>
    Sub SetLicence(method As String)
        Dim field = ProgramType("InitVariables").GetField("LicenseMethodRunning", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        field.SetValue(Nothing, [Enum].Parse(field.FieldType, method))
    End Sub

    ''' <summary>The project window the main window opens at its start.</summary>
    Function OpenProject() As Global.ElectricalOM.main
        Dim window = OpenMainWindow()
        Return window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single()
    End Function

    ''' <summary>A three-phase supply, inserted from its menu item.</summary>
    Function InsertSupply(project As Global.ElectricalOM.main) As supply
        AddPlainSymbols(project._schematics_control.ActiveDoc)
        AddPlainSymbols(Functions._ActiveDoc())
        project.TPNToolStripMenuItem1_Click(Member(project, "TPNToolStripMenuItem1"), EventArgs.Empty)
        Application.DoEvents()
        Return CType(project.TreeView1.Nodes(0), supply)
    End Function

    Private _published As Boolean

    ''' <summary>
    ''' The installer's protective-device library is not here: the tests publish a small one into the
    ''' data folder as the device editor publishes it (PublishDevs.jv: index "_g", manufacturer, type
    ''' and family files), once a run. A generic family of type C MCBs: the 6 A device carries the id
    ''' every new board and circuit names, the 63 A and 50 A ones the ids of a new supply's incomer and
    ''' HV devices, and a single-phase manufacturer the 10 A one a single-phase supply names; a 32 A
    ''' 30 mA RCCB (an extension board's incomer) and a 32 A SPD carry the ids those inserts name.
    ''' Values made up, plausible for 10 kA type C MCBs.
    ''' </summary>
    Sub PublishDeviceLibrary()
        If _published Then Return
        Dim device = Function(id As String, rating As Double)
                         Dim pts = Function(name As String, mult As Double(,)) New XElement(name,
                             Enumerable.Range(0, mult.GetLength(0)).Select(Function(i) New XElement("P", New XAttribute("x", mult(i, 0) * rating), New XAttribute("y", mult(i, 1)))))
                         Return New XElement("D", New XAttribute("Id", id), New XAttribute("Rating", rating),
                             New XElement("BCs", New XElement("BC", New XAttribute("V", 415), New XAttribute("Icu", 10), New XAttribute("Ics", 7.5)),
                                                 New XElement("BC", New XAttribute("V", 240), New XAttribute("Icu", 10), New XAttribute("Ics", 7.5))),
                             pts("CurveMax", {{1.45, 3600}, {2, 300}, {3, 60}, {5, 20}, {9.99, 5}, {10, 0.01}}),
                             pts("CurveMin", {{1.13, 3600}, {1.5, 600}, {2.5, 60}, {4.99, 10}, {5, 0.01}}))
                     End Function
        Dim ids = Function(r As Double) If(r = 6, "D974045FD52292B4A1FDA04", If(r = 63, "1064A95020BEB1DF6B2928EE", If(r = 50, "A2378589A4349686A2726ADF", "TESTMCBC" & r)))
        Dim family = New XElement("F", New XAttribute("Id", "TESTMCBC"), New XAttribute("Name", "MCB Type C"), New XAttribute("Compliance", "EN 60898"),
                                  New XAttribute("TrippingType", 0), New XAttribute("MCBCurveType", "C"),
                                  New XElement("Devices", {6.0, 10, 16, 20, 25, 32, 40, 50, 63}.Select(Function(r) device(ids(r), r))))
        Dim catalogue = New XElement("Manufactures",
                            New XElement("M", New XAttribute("Name", "Generic"), New XAttribute("Version", 1),
                                New XElement("T", New XAttribute("Id", "TESTMCB"), New XAttribute("Name", "MCB"), New XAttribute("Type", CInt(DeviceType.EnumDeviceInType.MCB)), family),
                                New XElement("T", New XAttribute("Id", "TESTRCCB"), New XAttribute("Name", "RCCB"), New XAttribute("Type", CInt(DeviceType.EnumDeviceInType.RCCB)),
                                    New XElement("F", New XAttribute("Id", "TESTRCCB30"), New XAttribute("Name", "RCCB 30mA Instant"), New XAttribute("Compliance", "EN 61008"),
                                        New XAttribute("TrippingType", 0), New XAttribute("MCBCurveType", "C"), New XAttribute("RCD_IDn", 30),
                                        New XElement("Devices", device("ECAD3FECE84C455621CB6AC7", 32)))),
                                New XElement("T", New XAttribute("Id", "TESTSPD"), New XAttribute("Name", "SPD"), New XAttribute("Type", CInt(DeviceType.EnumDeviceInType.Generic)),
                                    New XElement("F", New XAttribute("Id", "TESTSPD2"), New XAttribute("Name", "SPD Type 2"), New XAttribute("Compliance", "EN 61643-11"),
                                        New XAttribute("TrippingType", 0), New XAttribute("MCBCurveType", "C"),
                                        New XElement("Devices", device("BC40D7A6C18FFDDFAF07902E", 32))))),
                            New XElement("M", New XAttribute("Name", "Generic single-phase"), New XAttribute("Version", 1),
                                New XElement("T", New XAttribute("Id", "TESTMCB1P"), New XAttribute("Name", "MCB"), New XAttribute("Type", CInt(DeviceType.EnumDeviceInType.MCB)),
                                    New XElement("F", New XAttribute("Id", "TESTMCBC1P"), New XAttribute("Name", "MCB Type C"), New XAttribute("Compliance", "EN 60898"),
                                        New XAttribute("TrippingType", 0), New XAttribute("MCBCurveType", "C"),
                                        New XElement("Devices", device("8B3EEF735B448BF07A7F48B4", 10))))))
        Dim source = IO.Path.Combine(IO.Path.GetTempPath(), "eom-devices-" & Guid.NewGuid().ToString("N") & ".xml")
        catalogue.Save(source)
        Xunit.Assert.True(PublishDevs.jv({source, "_g"}))
        IO.File.Delete(source)
        ' The device index is read once a process, at the first main window: read again, as at a start after the install.
        Dim selector = Electrical2OMeditionPDFunctions._PotectiveDeviceSelector
        Ui.SetMember(selector, "_isInit", False)
        selector.Init()
        _published = True
    End Sub

    Private _types As Boolean

    ''' <summary>
    ''' The installer's final-circuit types are not here either: the tests write the two the insert
    ''' items name by default (kind 7, a three-phase load; kind 25, a single-phase "other" load) into
    ''' the circuit types file and have the program read it again, once a run.
    ''' </summary>
    Sub WriteCircuitTypes()
        If _types Then Return
        Dim three As New Data.FinalCircuits.FinalCircuitType(3) With {.ID = "7", .DescriptionEn = "Three-phase load", .Watt = 10000, .PF = 0.9}
        Dim one As New Data.FinalCircuits.FinalCircuitType(1) With {.ID = "25", .DescriptionEn = "Other load", .Watt = 2000, .PF = 0.95}
        Call New XElement("FinalCircuitTypes", three.XElement, one.XElement).Save(GlobalData.FileFinalCircuitTypes)
        GlobalData.ReloadFinalCircuitTypes()
        _types = True
    End Sub

    ''' <summary>Calls the handler the menu item is joined to, as its click does; an error it lets out is noted.</summary>
    Sub Click(project As Global.ElectricalOM.main, handler As String, item As String, texts As List(Of String))
        texts.AddRange(Answering(Of Form)(
            Sub()
                Try
                    Invoke(project, handler, Member(project, item), EventArgs.Empty)
                Catch ex As Exception
                    texts.Add("EXC " & handler & " " & ex.ToString())
                End Try
            End Sub, Nothing))
    End Sub

    ''' <summary>A supply, a board under it from its menu item, and a three- and a single-phase circuit under the board.</summary>
    Function BuildNetwork(texts As List(Of String)) As Network
        Dim net As New Network
        texts.AddRange(Answering(Of Form)(Sub() net.Project = OpenProject(), Nothing))
        texts.AddRange(Answering(Of Form)(Sub() net.Supply = InsertSupply(net.Project), Nothing))
        net.Project.TreeView1.SelectedNode = net.Supply
        Click(net.Project, "TPNToolStripMenuItem_Click", "TPNToolStripMenuItem", texts)
        Dim board = CType(net.Supply.Nodes(0), db)
        Xunit.Assert.Equal(12, board.Nodes.Count)
        net.Project.TreeView1.SelectedNode = board
        Click(net.Project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
        net.Project.TreeView1.SelectedNode = board
        Click(net.Project, "SinglePhElementToolStripMenuItem_Click", "SinglePhElementToolStripMenuItem", texts)
        net.ThreePhase = CType(board.Nodes(0), element)
        net.SinglePhase = CType(board.Nodes(1), element)
        Return net
    End Function

    ''' <summary>Plain blocks for the switch symbols a board's supply switches insert (the program's symbol file, which the installer ships, has them).</summary>
    Sub AddSwitchSymbols(doc As MiviTro.Professional.vdObjects.vdDocument)
        For Each n In {"switch_open_", "switch_close_"}
            If doc.Blocks.FindName(n) IsNot Nothing Then Continue For
            Dim b As New MiviTro.Professional.vdPrimaries.vdBlock(doc, n)
            b.Entities.AddItem(New MiviTro.Professional.vdFigures.vdRect(doc, New MiviTro.Geometry.gPoint(-2, -4, 0), 4, 8, 0))
            doc.Blocks.AddItem(b)
            b.Update()
        Next
    End Sub

End Module

Friend Class Network
    Public Project As Global.ElectricalOM.main
    Public Supply As supply
    Public ThreePhase As element
    Public SinglePhase As element
End Class

Partial Friend Module Ui

    ''' <summary>
    ''' The open projects' options dialogs: only a project's closing disposes its dialog, and the end of a
    ''' test disposes the windows without closing them. Left to the finalizer, a dialog that owned a message
    ''' box fails in GDI+ under Mono and ends the test process. The licence method a test set goes back to
    ''' the one the program holds before any check (Demo), so a later test is refused what demo refuses.
    ''' </summary>
    Private Sub DisposingForms()
        For Each project In Application.OpenForms.OfType(Of Global.ElectricalOM.main)().ToList()
            project.Options.Dispose()
        Next
        SetLicence("Demo")
    End Sub

End Module
