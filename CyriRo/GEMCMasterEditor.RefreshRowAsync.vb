' Refreshes one grid row's bound GEMCMaster by running its ReadOutputsAsync on the thread pool,
' then stamps Column8 with the completion time or shows the failure as error text. The _drows list
' holds rows whose bound item is being refreshed, so a second call for the same item returns
' False. RefreshRowAsyncSemaphore guards _drows and grid updates but is released during the slow
' read, so several rows can refresh at once.
Partial Public Class GEMCMasterEditor
    Inherits System.Windows.Forms.Form

    Private Async Function RefreshRowAsync(dr As DataGridViewRow) As Task(Of Boolean)

        ' Tracks whether this call holds the semaphore, so Finally releases it exactly once, even
        ' when an exception interrupts a locked section.
        Dim semIsWaiting As Boolean = False
        Try
            Dim NewMCMaster As GEMCMaster = Nothing

            ' On Verrouille l'ajout
            Dim allreadyExists = _drows.Exists(Function(x) x.DataBoundItem Is dr.DataBoundItem)
            If allreadyExists = True Then
                Return False
            End If

            Await RefreshRowAsyncSemaphore.WaitAsync()
            semIsWaiting = True

            _drows.Add(dr)

            NewMCMaster = CType(dr.DataBoundItem, GEMCMaster)
            NewMCMaster.LastRefresh = "Refreshing..."
            dr.Cells("Column8").ErrorText = Nothing

            NewMCMaster.ErrorMessage = Nothing
            NewMCMaster.HasError = False
            dgvMCMasters_RefreshData()

            RefreshRowAsyncSemaphore.Release()
            semIsWaiting = False
            Await Task.Run(Function() NewMCMaster.ReadOutputsAsync())
            ' The form may have closed during the read; returning early avoids touching disposed
            ' controls.
            If Me.IsDisposed OrElse Me.Disposing Then Return False

            Await RefreshRowAsyncSemaphore.WaitAsync()
            semIsWaiting = True

            If _drows.Exists(Function(x) x.DataBoundItem Is dr.DataBoundItem) Then
                _drows.Remove(dr)
            End If


            dr.Cells("Column8").ErrorText = Nothing
            dr.Cells("Column8").Value = Now.ToString("dd/MM/yyyy HH:mm:ss")
            dgvMCMasters_RefreshData()
            Return True

        Catch ex As Exception
            ' On failure the item is flagged and the message shown in Column8, then the row is
            ' freed for a later retry.
            If Me.IsDisposed OrElse Me.Disposing Then Return False
            Dim m As GEMCMaster = CType(dr.DataBoundItem, GEMCMaster)
            If m IsNot Nothing Then
                m.HasError = True
                m.ErrorMessage = ex.Message
                dr.Cells("Column8").ErrorText = ex.Message
                dr.Cells("Column8").Value = Now.ToString("dd/MM/yyyy HH:mm:ss")
                dgvMCMasters_RefreshData()
            End If
            If _drows.Exists(Function(x) x.DataBoundItem Is dr.DataBoundItem) Then
                _drows.Remove(dr)
            End If
        Finally
            If semIsWaiting = True Then RefreshRowAsyncSemaphore.Release()
        End Try

    End Function

End Class
