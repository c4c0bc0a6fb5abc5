Imports System.IO
Imports System.Threading
Imports ElectricalOMCommon

''' <summary>
''' Runs the test bodies, one after another, on one UI thread for the whole run.
''' </summary>
Friend Module Ui

    Private ReadOnly _queue As New Concurrent.BlockingCollection(Of Action)
    Private _thread As Thread

    Sub Run(body As Action)
        Dim err As Exception = Nothing
        Using done As New ManualResetEventSlim(False)
            SyncLock _queue
                If _thread Is Nothing Then
                    _thread = New Thread(
                        Sub()
                            SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                            For Each work As Action In _queue.GetConsumingEnumerable()
                                work()
                            Next
                        End Sub) With {.IsBackground = True}
                    _thread.SetApartmentState(ApartmentState.STA)
                    _thread.Start()
                    AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                                        _queue.CompleteAdding()
                                                                        _thread.Join(5000)
                                                                    End Sub
                End If
            End SyncLock
            _queue.Add(
                Sub()
                    Try
                        body()
                    Catch ex As Exception
                        err = ex
                    Finally
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                            f.Dispose()
                        Next
                        done.Set()
                    End Try
                End Sub)
            done.Wait()
        End Using
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>
    ''' The program keeps its data under the user's application data folder: point that at a
    ''' scratch folder once, before the data folders are first used.
    ''' </summary>
    Sub UseScratchDataFolder()
        Static done As Boolean
        If done Then Return
        done = True
        Dim cfg As String = Path.Combine(Path.GetTempPath(), "jalnorix-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(cfg)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", cfg)
        WriteCircuitTypes()
    End Sub

    ' The program's global data loads the circuit and load types when first touched (the
    ' installer ships them) and shows a modal message without them: empty lists here. Apart from
    ' UseScratchDataFolder, since Mono may set up the folders' class when it compiles a method using it.
    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Sub WriteCircuitTypes()
        File.WriteAllText(Directories.Dir.FinalCircuitTypes.ToString() & "FinalCircuitTypes.dat", "<FinalCircuitTypes />")
        File.WriteAllText(Directories.Dir.FinalCircuitTypes.ToString() & "VALVANIXLoadTypes.dat", "<VALVANIXLoadTypes />")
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
