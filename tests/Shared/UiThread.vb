Imports System.Threading

''' <summary>
''' Runs the test bodies, one after another, on one UI thread for the whole run (Mono's WinForms
''' synchronization context posts to the thread that first made it); each test project adds its
''' own form helpers to this module.
''' </summary>
Partial Friend Module Ui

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
                    ' Ends the UI thread before the runtime shuts down: Mono can abort the process
                    ' while aborting a thread that still waits for work.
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
                        DisposingForms()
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

    ''' <summary>What a test project disposes at the end of each test, before the open forms (optional).</summary>
    Partial Private Sub DisposingForms()
    End Sub

End Module
