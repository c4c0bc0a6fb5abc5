' Recognises exceptions caused by Windows blocking a program file and turns them into guidance for
' the user. BlockedFileError walks the exception and its inner exceptions, matching either a fixed
' HResult or a fixed phrase in the message. IsBlockedFile and BlockedFileMessage both build on
' that search, and ShowMessage shows the message in a box. The wording depends on a registry check
' for Smart App Control, and any failure to read that setting selects the App Control policy text.
' No state is kept between calls; each call walks the exception chain again.
Imports Microsoft.Win32

''' <summary>Recognises files blocked by Windows Smart App Control or an App Control policy,
''' and explains to the user what to do.</summary>
Friend NotInheritable Class AppControlCheck

    Private Const HResultPolicyViolation As Integer = &H800711C7
    Private Const SmartAppControlEnforce As Integer = 1

    ''' <summary>
    ''' True as soon as any exception in the chain matches, so a wrapped load failure counts as
    ''' well.
    ''' </summary>
    Friend Shared Function IsBlockedFile(ex As Exception) As Boolean
        Return BlockedFileError(ex) IsNot Nothing
    End Function

    Friend Shared Function BlockedFileMessage(ex As Exception) As String
        ' When ex is not a blocked-file error, blocked is Nothing; TypeOf Nothing is False, so the
        ' placeholder name is used and a message is still built.
        Dim blocked As Exception = BlockedFileError(ex)
        Dim fileName As String = Nothing
        If TypeOf blocked Is IO.FileLoadException Then
            fileName = DirectCast(blocked, IO.FileLoadException).FileName
        End If
        If String.IsNullOrEmpty(fileName) Then
            fileName = "(not named by Windows)"
        End If
        ' Chooses between the two texts on each call by reading the registry again, so it reflects
        ' the setting at the time the error occurs.
        If SmartAppControlOn() Then
            Return "Windows Smart App Control has blocked a file ElectricalOM needs:" & vbCrLf & fileName & vbCrLf & vbCrLf &
                   "Smart App Control blocks program files that are not digitally signed and are not yet known to Microsoft's cloud service. Windows does not allow exceptions for single programs, so ElectricalOM can only run with Smart App Control turned off:" & vbCrLf & vbCrLf &
                   "1. Open Windows Security (Start > Windows Security)." & vbCrLf &
                   "2. Select App & browser control > Smart App Control settings." & vbCrLf &
                   "3. Select Off." & vbCrLf &
                   "4. Start ElectricalOM again." & vbCrLf & vbCrLf &
                   "Microsoft Defender Antivirus and SmartScreen keep protecting the computer. Smart App Control can be turned on again on the same page." & vbCrLf & vbCrLf &
                   "If the computer is managed by your organisation, ask your IT department before changing this setting."
        Else
            ' The FilePath rule is the program folder plus a wildcard, e.g. a base directory of
            ' D:\Apps\OM\ gives D:\Apps\OM\*.
            Return "An App Control policy on this computer has blocked a file ElectricalOM needs:" & vbCrLf & fileName & vbCrLf & vbCrLf &
                   "App Control policies (App Control for Business, formerly Windows Defender Application Control) are set by the organisation that manages the computer. Please ask your IT department to allow ElectricalOM in the policy:" & vbCrLf & vbCrLf &
                   "- a Publisher rule for the publisher Garvavik Ltd, for the signed files, and" & vbCrLf &
                   "- a FilePath rule for " & IO.Path.Combine(AppContext.BaseDirectory, "*") & " (or Hash rules), for the files that are not signed." & vbCrLf & vbCrLf &
                   "Windows lists each blocked file in Event Viewer, under Applications and Services Logs > Microsoft > Windows > CodeIntegrity > Operational (event 3077)."
        End If
    End Function

    Friend Shared Sub ShowMessage(owner As IWin32Window, ex As Exception)
        MessageBox.Show(owner, BlockedFileMessage(ex), "ElectricalOM - file blocked by Windows", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Checks the outermost exception first and returns the first match, so the exception that is
    ''' returned may be an inner one; a chain with no match, or a Nothing argument, gives Nothing.
    ''' </summary>
    Private Shared Function BlockedFileError(ex As Exception) As Exception
        Dim current As Exception = ex
        Do While current IsNot Nothing
            If current.HResult = HResultPolicyViolation Then Return current
            ' Matches on the message text as well, for exceptions whose HResult differs but whose
            ' message contains the phrase; the comparison ignores case.
            If current.Message IsNot Nothing AndAlso current.Message.IndexOf("application control policy has blocked this file", StringComparison.OrdinalIgnoreCase) >= 0 Then Return current
            current = current.InnerException
        Loop
        Return Nothing
    End Function

    Private Shared Function SmartAppControlOn() As Boolean
        Try
            Using baseKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                Using policyKey = baseKey.OpenSubKey("SYSTEM\CurrentControlSet\Control\CI\Policy")
                    ' A missing key or value gives Nothing here, which fails the Integer test
                    ' below, so the result is False.
                    Dim state As Object = If(policyKey Is Nothing, Nothing, policyKey.GetValue("VerifiedAndReputablePolicyState"))
                    ' Only a DWORD equal to SmartAppControlEnforce counts as on; any other number,
                    ' or a value of another type, gives False.
                    Return TypeOf state Is Integer AndAlso CInt(state) = SmartAppControlEnforce
                End Using
            End Using
        Catch ex As Exception
            ' Registry access or permission errors fall back to False, so the user then sees the
            ' App Control policy text.
            Return False
        End Try
    End Function

End Class
