Imports ElectricalOMCommon

''' <summary>The program's start as 021's jobs need it (the data folder is in tests/Shared/ProgramData.vb).</summary>
Partial Friend Module ProgramData

    ''' <summary>
    ''' The program's global data as the main window sets it up at start, with the window's
    ''' members 021 calls late-bound.
    ''' </summary>
    Friend Sub StartHost()
        Prepare()
        If Functions._GlobalData Is Nothing OrElse Functions._GlobalData._MainFormObject Is Nothing Then Functions._GlobalData = New GlobalData(New TestMain)
    End Sub

    ''' <summary>Stands in for the main window: its wait form is idle; no project is open until a test opens one.</summary>
    Public Class TestMain
        Public ReadOnly SplashScreenManager1 As New WaitForm
        Public Active As Object
        Public Function ActiveMain() As Object
            Return Active
        End Function
    End Class

    Public Class WaitForm
        Public Property IsSplashFormVisible As Boolean
        Public Sub ShowWaitForm()
            IsSplashFormVisible = True
        End Sub
        Public Sub CloseWaitForm()
            IsSplashFormVisible = False
        End Sub
    End Class
End Module
