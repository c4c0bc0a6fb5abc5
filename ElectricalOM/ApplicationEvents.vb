Imports Microsoft.VisualBasic.ApplicationServices
Imports ElectricalOMCommon

Namespace My

    ' Events of the application model: Startup, StartupNextInstance, UnhandledException.
    Partial Friend Class MyApplication

        ''' <summary>
        ''' The fields of the ElectricalCalc licence stored in the registry ('#'-separated: OK, serial
        ''' number, fingerprint, seats, power, type, end date, client, billing, modules). Empty when
        ''' no licence is stored.
        ''' </summary>
        Friend ElectricalCalcLicense As String() = New String() {}

        ''' <summary>
        ''' Where an exception was thrown: the type and method of its innermost exception, and the
        ''' first line of its stack trace.
        ''' </summary>
        Friend Shared Function ExceptionOrigin(ByVal ex As Exception) As String
            If ex Is Nothing Then Return ""
            Dim inner As Exception = ex
            While inner.InnerException IsNot Nothing
                inner = inner.InnerException
            End While
            Dim origin As String = ""
            If inner.TargetSite IsNot Nothing Then
                origin = If(inner.TargetSite.DeclaringType IsNot Nothing, inner.TargetSite.DeclaringType.FullName & ".", "") & inner.TargetSite.Name
            End If
            If inner.StackTrace IsNot Nothing Then
                Dim firstLine As String = inner.StackTrace.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault()
                If firstLine IsNot Nothing Then origin &= If(origin.Length > 0, " ", "") & "(" & firstLine.Trim() & ")"
            End If
            Return origin
        End Function

        Private Sub MyApplication_Startup(sender As Object, e As StartupEventArgs) Handles Me.Startup
            CrashLog.Install()
            ' The licence servers named in the code are not here: their stand-in refuses every request.
            LicenseServerStandIn.Register()
            LicenseStartup()
        End Sub

        ''' <summary>
        ''' Decides the registration from the licence stored in the registry and the licence server's
        ''' answer. Without a stored licence the activation dialog is shown; a successful activation
        ''' restarts the program. What stays unregistered closes when its main window opens.
        ''' </summary>
        Friend Sub LicenseStartup()
            ElectricalOMCommon.Functions.stateVars("IsReg") = False
            ElectricalOMCommon.Functions.stateVars("Power") = "DEMO"
            ElectricalOMCommon.Functions.stateVars("LicenseType") = "DEMO"
            ElectricalOMCommon.Functions.stateVars("File_LicenseType") = "DEMO"
            ElectricalOMCommon.Functions.stateVars("serialnumber") = ""
            ElectricalOMCommon.Functions.stateVars("Server") = False
            ElectricalOMCommon.Functions.stateVars("useUSB") = False
            ElectricalOMCommon.Functions.stateVars("Billing") = ""
            ElectricalOMCommon.Functions.stateVars("LisenceClient") = ""
            ElectricalOMCommon.Functions.stateVars("LisenceStop") = ""
            ElectricalOMCommon.Functions.stateVars("MyToday") = Today.ToString("yyyy-M-d")
            ElectricalOMCommon.Functions.stateVars("ServerOnlineKey") = LicenseManager.getServerOnlineKeyFromRegistry()
            InitVariables.LicenseMethodRunning = LicenseManager.getLicenseMethod()

            Dim lic As String = LicenseManager.getElectricalCalcLicenseFromRegistry()
            ElectricalCalcLicense = If(String.IsNullOrEmpty(lic), New String() {}, lic.Split("#"c))
            If ElectricalCalcLicense.Length >= 8 AndAlso ElectricalCalcLicense(0) = "OK" Then
                ElectricalOMCommon.Functions.stateVars("serialnumber") = ElectricalCalcLicense(1)
                ElectricalOMCommon.Functions.stateVars("Power") = ElectricalCalcLicense(4)
                ElectricalOMCommon.Functions.stateVars("LicenseType") = ElectricalCalcLicense(5)
                ElectricalOMCommon.Functions.stateVars("File_LicenseType") = ElectricalCalcLicense(5)
                ElectricalOMCommon.Functions.stateVars("LisenceStop") = ElectricalCalcLicense(6)
                ElectricalOMCommon.Functions.stateVars("LisenceClient") = ElectricalCalcLicense(7)
                If ElectricalCalcLicense.Length > 8 Then
                    ElectricalOMCommon.Functions.stateVars("Server") = (ElectricalCalcLicense(8) = "SERVER")
                    ElectricalOMCommon.Functions.stateVars("Billing") = ElectricalCalcLicense(8)
                End If
                ' The licence server confirms the stored licence.
                ElectricalOMCommon.Functions.stateVars("IsReg") = ActivationModule.CheckActive()
            Else
                Dim dialog As New ActivationInternetElectricalCalc
                dialog.cont = True
                dialog.ShowDialog()
            End If
        End Sub

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            For Each arg As String In e.CommandLine
                Global.ElectricalOM.mainform.OpenFromNextInstance(arg)
            Next
        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As UnhandledExceptionEventArgs) Handles Me.UnhandledException
            CrashLog.Write(e.Exception, "Unhandled error")
            Try
                Dim message As New UnhandleExceptionMessage
                message.exeption = e.Exception
                message.main = If(Global.ElectricalOM.Functions._MainForm IsNot Nothing, Global.ElectricalOM.Functions._MainForm.ActiveMain, Nothing)
                message.ShowDialog()
            Catch
            End Try
            e.ExitApplication = False
        End Sub
    End Class
End Namespace
