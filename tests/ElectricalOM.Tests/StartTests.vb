Imports ElectricalOMCommon
Imports Xunit

''' <summary>The program's start: its licence start-up, and the main window behind a passed check.</summary>
Public Class StartTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    <Fact>
    Public Sub StartWithoutLicenceIsRefusedAndTheMainWindowCloses()
        Ui.Run(
            Sub()
                ' The start: the licence-server stand-in, then the licence start-up with its activation dialog.
                Invoke(ProgramType("LicenseServerStandIn"), "Register")
                Dim app = Activator.CreateInstance(ProgramType("My.MyApplication"), True)
                Dim texts = Answering(Of Global.ElectricalOM.ActivationInternetElectricalCalc)(
                    Sub() Invoke(app, "LicenseStartup"),
                    Sub(dialog)
                        CType(Member(dialog, "TextBox1"), TextBox).Text = "EOM-TEST-0001"
                        CType(Member(dialog, "OK_Button"), Button).PerformClick()
                        CType(Member(dialog, "Cancel_Button"), Button).PerformClick()
                    End Sub)
                Assert.Contains(texts, Function(t) t.Contains("could not be activated"))
                Assert.False(CBool(Functions.stateVars("IsReg")))

                Dim main As New Global.ElectricalOM.mainform
                main.Show()
                Application.DoEvents()
                Assert.True(main.IsDisposed)
            End Sub)
    End Sub

End Class
