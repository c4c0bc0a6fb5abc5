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

    ''' <summary>
    ''' The project window the main window opens at its start. Its load checks the stored serial, which
    ''' is not here, and each calculation reads that check back into IsReg: the test sets the count a
    ''' passed check leaves (its import and EAC entries, not 3).
    ''' </summary>
    Function OpenProject() As Global.ElectricalOM.main
        Dim window = OpenMainWindow()
        Dim project = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single()
        Ui.SetMember(project, "_tot", 0)
        Return project
    End Function

    ''' <summary>A three-phase supply, inserted from its menu item.</summary>
    Function InsertSupply(project As Global.ElectricalOM.main) As supply
        project.TPNToolStripMenuItem1_Click(Member(project, "TPNToolStripMenuItem1"), EventArgs.Empty)
        Application.DoEvents()
        Return CType(project.TreeView1.Nodes(0), supply)
    End Function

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
