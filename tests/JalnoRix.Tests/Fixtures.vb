Imports System.IO
Imports System.Threading
Imports ElectricalOMCommon

''' <summary>
''' Runs the test bodies, one after another, on one UI thread for the whole run.
''' </summary>
Friend Module Ui

    ''' <summary>
    ''' Runs the action as the user would with the windows it opens: hands the first shown form of
    ''' type T the action opens to answer, and closes each message box, giving the boxes' texts.
    ''' </summary>
    Function Answering(Of T As Form)(action As Action, answer As Action(Of T)) As List(Of String)
        Dim texts As New List(Of String)
        Dim answered As Boolean
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text)
                        f.Close()
                    ElseIf Not answered AndAlso TypeOf f Is T AndAlso Not before.Contains(f) Then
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

    ''' <summary>Chooses fileName in the file dialog Mono shows (its form holds the dialog).</summary>
    Sub ChooseFile(dialogForm As Form, fileName As String)
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim dlg As FileDialog = dialogForm.GetType().GetFields(flags).Select(Function(f) f.GetValue(dialogForm)).OfType(Of FileDialog)().First()
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dlg), ComboBox).Text = fileName
        GetType(FileDialog).GetMethod("OnClickOpenSaveButton", flags).Invoke(dlg, {Nothing, EventArgs.Empty})
    End Sub

End Module

''' <summary>The project window (a form) as the plan reaches it, late bound.</summary>
Public Class TestMain
    Inherits Form
    Public FromOpen As Boolean = False
    Public Options As New TestOptions
    Public Property IsSave As String = ""
    Public Sub is_save()
        IsSave = "*"
    End Sub

    ' The project tree as the plan reaches it: the supply, its boards and the selected node.
    Public ActiveSupply As Object
    Public MultiThreadDbs As New List(Of db)
    Public SelectedTreeNode As Object
    Public Function getSelectedTreeNode() As Object
        Return SelectedTreeNode
    End Function
    Public Sub FixKeyNodeNameInTheSameModel(board As db)
    End Sub

    ' The circuit editors the plan hands measured lengths to, the schematic whose redraw it holds,
    ' and the project's undo and calculation.
    Public DBCircuitEditor1 As New TestCircuitEditor
    Public FILENAME_PATH As String = "Plan.eom"
    Public RegulationString As String = ""
    Public Reportview1 As New TestReportViewer
    Public FinalCircuitEditorForGrid As New TestCircuitEditor
    Public __schematics_control As New TestSchematics
    Public ReadOnly Property _schematics_control As TestSchematics
        Get
            Return __schematics_control
        End Get
    End Property
    Public TreeView1 As New TreeView
    Public BypasCircuitDetails As Boolean
    Public Calculated As Integer
    Public OpenUndo As Integer
    Public Function BeginUndo(description As String, spanning As Boolean) As Integer
        OpenUndo += 1
        Return OpenUndo
    End Function
    Public Sub EndUndo(lock As Integer)
        OpenUndo -= 1
    End Sub
    Public Sub updatecalcs()
        Calculated += 1
    End Sub
    Public Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs)
    End Sub
End Class

''' <summary>The project window's report viewer: shows the report file it is given.</summary>
Public Class TestReportViewer
    Inherits Form
    Public _actualSize As Boolean
    Public _allowprint As Boolean
    Public reportFile As String
    Public allowprint As Boolean = True
End Class

''' <summary>A circuit editor of the project window: keeps each record saved through it.</summary>
Public Class TestCircuitEditor
    Public FromCableChange As Boolean
    Public this As Object
    Public TextBox4 As New TextBox
    Public TextBox22 As New TextBox
    Public NumericUpDown1 As New NumericUpDown With {.Maximum = 100000}
    Public Saved As New List(Of Tuple(Of Object, String, Boolean))
    Public Sub Dialog1_Load()
        TextBox4.Text = ""
    End Sub
    Public Sub Button1_Click(sender As Object, e As EventArgs)
        Saved.Add(Tuple.Create(this, TextBox4.Text, FromCableChange))
    End Sub
End Class

Public Class TestSchematics
    Public _ptr_root As New TestSchematicRoot
End Class

Public Class TestSchematicRoot
    Public Held As Integer
    Public Function DisableRedraw() As Guid
        Held += 1
        Return Guid.NewGuid()
    End Function
    Public Sub EnableRedraw(g As Guid)
        Held -= 1
    End Sub
End Class

''' <summary>The main window's options the plan reads.</summary>
Public Class TestOptions
    Public DefaultFrameName As String = ""
End Class

''' <summary>
''' The main form object of the program's global data (late bound): the active project window and
''' the wait form it shows while a library loads.
''' </summary>
Public Class TestMainForm
    Public Property ActiveMain As Object
    Public SplashScreenManager1 As New TestSplash
    Public BarButtonItemUndo As New ToolStripButton
    Public BarButtonItemRedo As New ToolStripButton
End Class

Public Class TestSplash
    Public IsSplashFormVisible As Boolean
    Public Sub ShowWaitForm()
        IsSplashFormVisible = True
    End Sub
    Public Sub CloseWaitForm()
        IsSplashFormVisible = False
    End Sub
End Class
