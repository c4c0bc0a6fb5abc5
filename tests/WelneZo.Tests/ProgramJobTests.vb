' Exercises the forms module's database jobs, mostly against a fresh temporary database for each
' test. These include certificate numbering, the settings row, adding engineers through their
' dialogs, filling a condition report from client and address rows, and default test instruments.
' SaveSettingsRow is the shared way to change settings: it loads the table, lets the test edit the
' first row, and writes it back. The class sits in the UKFormsDatabase collection, so these tests
' do not run in parallel with the other tests that repoint the database file. One test instead
' changes registry values and global folder settings, and restores them in its Finally block.
Imports ElectricalOMCommon
Imports WelneZo
Imports WelneZo.DataSetUKFormsTableAdapters
Imports Xunit

''' <summary>Jobs of the module that rest on the database, through the module's own code.</summary>
<Collection("UKFormsDatabase")>
Public Class ProgramJobTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    ''' <summary>
    ''' Needs the table to hold at least one row, or t(0) throws; a new database already has one.
    ''' The row is edited in place and Update writes back the changes.
    ''' </summary>
    Private Shared Sub SaveSettingsRow(fill As Action(Of DataSetUKForms.SettingsRow))
        Dim ta As New SettingsTableAdapter()
        Dim t As DataSetUKForms.SettingsDataTable = ta.GetData()
        fill(t(0))
        ta.Update(t)
    End Sub

    <Fact>
    Public Sub CertificateNumberUsesTheSchemeAndAdvancesOnlyWhenAsked()
        Using db As New TempDatabase()
            Dim ta As New CertificateNumberingTableAdapter()
            ' Sets up numbering for type 2, with next number 41 and the prefix "EICR".
            ta.Insert(2, 41, "EICR", True, False, False)
            ' With True, the call formats the current number 41 and moves the stored NextNumber on
            ' to 42. Called without the flag, it formats 42 and leaves the stored value at 42, as
            ' the second check confirms.
            Assert.Equal("EICR-" & Now.Year & "-41", CreateCertificate.getCertNumber(2, True))
            Assert.Equal(42, ta.GetDataByType(2).Single().NextNumber)
            Assert.Equal("EICR-" & Now.Year & "-42", CreateCertificate.getCertNumber(2))
            Assert.Equal(42, ta.GetDataByType(2).Single().NextNumber)
            ' A type without a scheme gives no number.
            Assert.Equal("", CreateCertificate.getCertNumber(3, True))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsRowIsReadBackBySettingsDialog()
        Using db As New TempDatabase()
            ' A new database holds the settings row, with nothing set yet.
            Assert.Null(UKFormsSettings.GetSettings().DefaultNextInspection)
            SaveSettingsRow(Sub(s) s.DefaultNextInspection = "5 years")
            Assert.Equal("5 years", UKFormsSettings.GetSettings().DefaultNextInspection)
        End Using
    End Sub

    ''' <summary>Two engineers added to a company from the engineers list of a new database, before any setting is saved.</summary>
    <Fact>
    Public Sub EngineersAreAddedOnANewDatabase()
        Using db As New TempDatabase()
            ' Adds the company "co1" that the engineers are attached to.
            UKForms.CompanyTA.Insert("co1", "Sparks Ltd", "", "", "", "", "", "", "", "", "", "", "", "", "", False, True, True, True, "")
            Dim texts As New List(Of String)
            Using f As New EngineersList
                ' The private field is set through reflection, so the list adds engineers to co1
                ' without a company being chosen in its UI.
                f.GetType().GetField("SelectedCompanyID", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(f, "co1")
                f.Show()
                For Each name In {"Ann Smith", "Bob Jones"}
                    texts.AddRange(Answering(Of EngineerEdit)(Sub() CType(Member(f, "Button1"), Button).PerformClick(),
                        Sub(edit)
                            CType(Member(edit, "OrganisationTextEdit"), DevExpress.XtraEditors.TextEdit).EditValue = name
                            CType(Member(edit, "OK_Button"), Button).PerformClick()
                        End Sub))
                Next
            End Using
            Assert.Empty(texts)
            ' The names are sorted so the check does not depend on the order in which the rows
            ' come back.
            Assert.Equal({"Ann Smith", "Bob Jones"}, UKForms.EngineersTA.GetData().Select(Function(r) r.FullName).OrderBy(Function(n) n).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ConditionReportIsFilledFromClientAndInstallation()
        Using db As New TempDatabase()
            SaveSettingsRow(Sub(s) s.DefaultNextInspection = "5 years")
            ' The expected client address joins only the non-empty street, town and county with ",
            ' "; the empty fields and the postcode are left out.
            UKForms.ClientTA.Insert("c1", "Acme", "", "", "", "", "", "", "1 High St", "", "", "Leeds", "Yorks", "LS1 1AA", "")
            ' Address row "a1" belongs to client "c1" and supplies the occupier and postcode
            ' checked below.
            UKForms.AddressTA.Insert("a1", "c1", "Warehouse", "Bob Occupier", "", "", "", "", "", "", "2 Dock Rd", "", "", "Hull", "", "HU1 2BB", "")
            Dim c As New ElectricalInstallationConditionReport()
            c.AssociatedClientID = "c1"
            c.AssociatedAddressID = "a1"
            ' The client and the address are looked up through AssociatedClientID and
            ' AssociatedAddressID. The next inspection comes from the settings row saved earlier
            ' in the test.
            UKForms.SetDataFromDatabase(c, Nothing, Nothing, Nothing, Nothing)
            Assert.Equal("Acme", c.P1_Client)
            Assert.Equal("1 High St, Leeds, Yorks", c.P1_ClientAddress)
            Assert.Equal("Bob Occupier", c.P1_C_Occupier)
            Assert.Equal("HU1 2BB", c.P1_C_OccupierPostCode)
            Assert.Equal("5 years", c.P3_I_NextInspection)
        End Using
    End Sub

    <Fact>
    Public Sub MinorWorksTakesTheDefaultInstrumentFromSettings()
        Using db As New TempDatabase()
            UKForms.InstrumentTA.Insert("i1", "Megger", "MFT", "S123", "A9", True, True, False, True, True, True, "", New Date(2024, 1, 1), 12, "", "Multi")
            ' The default Zs instrument is stored as the instrument's ID.
            SaveSettingsRow(Sub(s) s.DefaultInstrumentZs = "i1")
            Dim c As New MinorWorksCertificate()
            UKForms.SetTestInsutrumentDefaultSettings(c)
            ' The expected text is built from the instrument's S123 and A9 fields, not from its
            ' make or model.
            Assert.Equal("Sn: S123/An: A9", c.Instrument_Zs)
        End Using
    End Sub

    <Fact>
    Public Sub SharedDatabaseFolderFromDatabaseSettingsIsUsedAndCreated()
        ' A unique folder with a trailing separator is used, because the expected path below is
        ' built by plain concatenation with the file name.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ukforms-shared-" & Guid.NewGuid().ToString("N")) & IO.Path.DirectorySeparatorChar
        Dim reg = Functions.ValitadeRegistry()
        ' The previous values are kept for restoring; a value that was absent comes back as
        ' Nothing and is deleted afterwards.
        Dim oldUse = reg.GetValue("UK_Forms_UseFolder")
        Dim oldFolder = reg.GetValue("UK_Forms_Folder")
        ' Cleared so the path can only come from the folder settings, not from an earlier test's
        ' temp file.
        UKFormsDatabase.FilePath = Nothing
        reg.SetValue("UK_Forms_UseFolder", True)
        reg.SetValue("UK_Forms_Folder", folder)
        ' Closing saves the values before ReadDatabaseFolder opens its own handle.
        reg.Close()
        Try
            UKForms.ReadDatabaseFolder()
            ' Connecting must succeed and create the database file in the new folder.
            UKForms.testConnection(True)
            Assert.True(UKForms.DBConnctionSuccessfull)
            Assert.Equal(folder & GlobalData.UKFroms_DbFileName, UKFormsDatabase.FilePath)
            Assert.True(IO.File.Exists(folder & GlobalData.UKFroms_DbFileName))
        Finally
            ' Under Mono a key closed elsewhere (ReadDatabaseFolder closes its own) can no longer be
            ' written through another handle of the same key, so each change goes through a handle
            ' of its own, closed (saved) before the next.
            reg = Functions.ValitadeRegistry()
            If oldUse Is Nothing Then reg.DeleteValue("UK_Forms_UseFolder", False) Else reg.SetValue("UK_Forms_UseFolder", oldUse)
            If oldFolder Is Nothing Then reg.DeleteValue("UK_Forms_Folder", False) Else reg.SetValue("UK_Forms_Folder", oldFolder)
            reg.Close()
            ' Resets the global folder settings so later tests do not use the deleted folder.
            GlobalData.UK_Forms_Folder_Use = False
            GlobalData.UK_Forms_Folder = Nothing
            Try
                ' Deletion can fail, for example while the database file is still open; the
                ' failure is ignored.
                IO.Directory.Delete(folder, True)
            Catch
            End Try
        End Try
    End Sub

End Class
