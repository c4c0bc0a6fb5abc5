' Shows a countdown dialog that waits for the server-online check on this serial number to pass,
' then closes with a result. Timer1 ticks drive the countdown and poll setOnlineServerSerialLog on
' every tenth tick. The refresh button triggers the same check at once. Both outcomes go through
' Finish, and FormClosed then turns auto-save back on and raises Resolved. CanClose decides
' whether FormClosing lets the form shut.
Imports ElectricalOMCommon
Imports ElectricalOM.NewActivationModule

Public Class ServerOnLineMsg
    Friend force As Boolean = False
    ''' <summary>
    ''' Tick count at which the countdown gives up.
    ''' </summary>
    Friend EndTime As Integer
    ''' <summary>
    ''' Starts at 1. With EndTime = 30, the first tick shows "29 sec". The check runs when this
    ''' reaches 10 and 20, and the tick where it equals 30 calls Finish(False).
    ''' </summary>
    Private interval As Integer = 1
    Friend useEndTime As Boolean = True
    Friend CanClose As Boolean = True

    Public Event Resolved(sender As Object, validated As Boolean)
    Private _validated As Boolean = False
    Friend ForServerLicenseClose As Boolean

    Private Sub Finish(ok As Boolean)
        _validated = ok
        ' Set before Close so FormClosing does not cancel this close.
        CanClose = True
        Me.DialogResult = If(ok, DialogResult.OK, DialogResult.Cancel)
        Me.Close()
    End Sub

    Private Sub ServerOnLineMsg_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ElectricalOMCommon.Functions.DisableAutoSave = False
        Timer1.Stop()
        RaiseEvent Resolved(Me, _validated)
    End Sub

    Private Sub ServerOnLineMsg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' While CanClose is False, any attempt to close the window is refused.
        e.Cancel = Not CanClose
    End Sub

    Private Sub ServerOnLineMsg_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ElectricalOMCommon.Functions.DisableAutoSave = False
        If force Then
            CanClose = True
            ' This path skips Finish, so Resolved still reports False.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            Me.Activate()
            If useEndTime AndAlso interval > 0 Then
                Timer1.Start()
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If interval >= EndTime Then
            Finish(False)
        Else
            Label2.Text = (EndTime - interval) & " sec"
            interval += 1
            If interval Mod 10 = 0 AndAlso setOnlineServerSerialLog(ElectricalOMCommon.Functions.stateVars("serialnumber"), ElectricalOMCommon.Functions.stateVars("ServerOnlineKey")) = "OK" Then
                Finish(True)
            End If
        End If
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Lets the user close the form even when the check below fails.
        CanClose = True
        If setOnlineServerSerialLog(ElectricalOMCommon.Functions.stateVars("serialnumber"), ElectricalOMCommon.Functions.stateVars("ServerOnlineKey")) = "OK" Then
            Finish(True)
        End If
    End Sub
End Class
