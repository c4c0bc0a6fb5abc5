Imports System.Reflection
Imports System.Threading

''' <summary>Runs what a click does when it shows modal dialogs, as a user answers them.</summary>
Friend Module Dialogs

    ''' <summary>
    ''' Runs action; the first new dialog of type T is handed to answer, message boxes are closed and
    ''' their texts kept, as is any error a dialog's handler lets out ("Unhandled: ...").
    ''' </summary>
    Function Answering(Of T As Form)(action As Action, answer As Action(Of T)) As List(Of String)
        Dim texts As New List(Of String)
        Dim answered As Boolean
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                        f.Close()
                    ElseIf answer IsNot Nothing AndAlso Not answered AndAlso TypeOf f Is T AndAlso Not before.Contains(f) Then
                        answered = True
                        answer(CType(f, T))
                    End If
                Next
            End Sub
        Dim failed As ThreadExceptionEventHandler = Sub(s, e) texts.Add("Unhandled: " & e.Exception.ToString())
        AddHandler Application.Idle, idle
        AddHandler Application.ThreadException, failed
        Try
            action()
        Finally
            RemoveHandler Application.Idle, idle
            RemoveHandler Application.ThreadException, failed
        End Try
        Return texts
    End Function

    ''' <summary>Runs action; each message box it shows is answered OK or Yes, as a user confirms, and its text kept.</summary>
    Function Confirming(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToList()
                    texts.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                    f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK" OrElse b.Text = "Yes").PerformClick()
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

    ''' <summary>A control or field of the program's that the program itself reaches.</summary>
    Function Member(owner As Object, name As String) As Object
        Const all As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim p = owner.GetType().GetProperty(name, all)
        If p IsNot Nothing Then Return p.GetValue(owner)
        Return owner.GetType().GetField(name, all).GetValue(owner)
    End Function

End Module
