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

    Function ProgramType(name As String) As Type
        Return GetType(Global.ElectricalOM.mainform).Assembly.GetType("ElectricalOM." & name, True)
    End Function

End Module

''' <summary>The program behind its licence check: the state a passed check leaves, set in the tests only.</summary>
Friend Module Registered

    Function OpenMainWindow() As Global.ElectricalOM.mainform
        Functions.stateVars("IsReg") = True
        Functions.stateVars("Power") = "ULTIMATE"
        Functions.stateVars("LicenseType") = "ULTIMATE"
        Functions.stateVars("File_LicenseType") = "ULTIMATE"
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

End Module
