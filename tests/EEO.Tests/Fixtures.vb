Imports System.IO
Imports System.Threading
Imports ElectricalOMCommon

''' <summary>
''' Runs the test bodies, one after another, on one UI thread for the whole run, and helps them
''' find controls and answer dialogs.
''' </summary>
Friend Module Ui

    ''' <summary>Runs handler once on the first visible open form of type T (a modal dialog included).</summary>
    Sub OnForm(Of T As Form)(handler As Action(Of T))
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick,
            Sub()
                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                If f IsNot Nothing Then
                    tm.Stop()
                    handler(f)
                End If
            End Sub
        tm.Start()
    End Sub

    Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>The button of the schedule editor with this text.</summary>
    Function ButtonOf(editor As Form, text As String) As Button
        Return editor.Controls.OfType(Of Button)().Single(Function(b) b.Text = text)
    End Function

    ''' <summary>The month boxes of the schedule editor, January first.</summary>
    Function MonthBoxes(editor As Form) As List(Of NumericUpDown)
        Return editor.Controls.OfType(Of NumericUpDown)().OrderBy(Function(n) n.Left).ThenBy(Function(n) n.Top).ToList()
    End Function

End Module

''' <summary>The main window as the load schedules form reaches it (late bound): its boards.</summary>
Public Class TestMain
    Public MultiThreadDbs As New List(Of db)
End Class

''' <summary>The main form object of the program's global data: the active project window.</summary>
Public Class TestMainForm
    Public Property ActiveMain As Object
End Class
