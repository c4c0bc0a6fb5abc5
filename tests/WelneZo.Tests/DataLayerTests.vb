' Checks the typed DataSetUKForms layer against a new SQLite database: the tables a first open
' creates, and the insert, update, fill and delete queries of the client, address, engineer,
' instrument, certificate numbering, settings and company table adapters, plus the
' TableAdapterManager. Each test works inside a TempDatabase Using block and reads back, through
' the same adapters, what they wrote. Insert and Update arguments are positional, with the key
' last in each Update query. Many asserts use Single, which holds only while the table starts
' without the rows being checked.
Imports Mono.Data.Sqlite
Imports WelneZo
Imports WelneZo.DataSetUKFormsTableAdapters
Imports Xunit

''' <summary>
''' Tests in the UKFormsDatabase collection run one at a time under xUnit, so no two of them use the
''' database at once.
''' </summary>
<Collection("UKFormsDatabase")>
Public Class DataLayerTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so ProgramData.Prepare runs before each one.
    ''' </summary>
    Public Sub New()
        ProgramData.Prepare()
    End Sub

    <Fact>
    Public Sub FirstUseCreatesEveryTableOfTheDataSet()
        Using db As New TempDatabase()
            Dim names As New List(Of String)
            Using conn As SqliteConnection = UKFormsDatabase.Open()
                Using cmd = conn.CreateCommand()
                    ' sqlite_master lists every schema object, and the type filter keeps the
                    ' tables while dropping indexes, views and triggers.
                    cmd.CommandText = "SELECT name FROM sqlite_master WHERE type = 'table'"
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            names.Add(r.GetString(0))
                        End While
                    End Using
                End Using
            End Using
            Using ds As New DataSetUKForms()
                ' The check runs one way: each DataTable needs a SQLite table of exactly the same
                ' name, while extra SQLite tables are allowed.
                For Each t As DataTable In ds.Tables
                    Assert.Contains(t.TableName, names)
                Next
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ClientInsertUpdateDeleteRoundTrip()
        Using db As New TempDatabase()
            Dim ta As New ClientTableAdapter()
            ' Values are positional with the ID first; reading back Description, the second value,
            ' and PostCode, the fourteenth, shows that both ends of the list landed in their
            ' columns.
            ta.Insert("c1", "Acme", "Ann", "01", "07", "", "a@b.example", "", "1 High St", "", "", "Leeds", "Yorks", "LS1", "note")
            Dim row As DataSetUKForms.ClientRow = ta.GetDataByID("c1").Single()
            Assert.Equal("Acme", row.Description)
            Assert.Equal("LS1", row.PostCode)

            ' Every field but Description and City is passed back from the row, and the ID goes
            ' last as the key, so only those two fields change.
            ta.UpdateClient("Acme Ltd", row.ContactName, row.Tel, row.Mobile, row.Fax, row.Email, row.Website, row.Address1, row.Address2, row.Address3, "York", row.County, row.PostCode, row.Notes, row.ID)
            Dim t As New DataSetUKForms.ClientDataTable()
            ta.Fill(t)
            Assert.Equal("Acme Ltd", t.Single().Description)
            Assert.Equal("York", t.Single().City)

            ta.DeleteByID("c1")
            Assert.Empty(ta.GetDataByID("c1"))
        End Using
    End Sub

    <Fact>
    Public Sub AddressesFillByClientKeepsToThatClient()
        Using db As New TempDatabase()
            Dim ta As New AddressesTableAdapter()
            ta.Insert("a1", "c1", "Shop", "Bob", "", "", "", "", "", "", "2 Low St", "", "", "Hull", "", "HU1", "")
            ta.Insert("a2", "c2", "Depot", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ta.UpdateAddress("c1", "Shop 2", "Bob", "", "", "", "", "", "", "2 Low St", "", "", "Hull", "", "HU1", "", "a1")
            Using ds As New DataSetUKForms()
                ' Single fails if the address of client c2 comes back too.
                ta.FillByClientID(ds.Addresses, "c1")
                Assert.Equal("Shop 2", ds.Addresses.Single().Installation)
            End Using
            ' DeleteAll clears the addresses of every client, which is checked through a2, a row
            ' no other step touched.
            ta.DeleteAll()
            Assert.Empty(ta.GetDataByID("a2"))
        End Using
    End Sub

    <Fact>
    Public Sub EngineerRolesAndUpdateKeepOtherInstrument()
        Using db As New TempDatabase()
            Dim ta As New EngineersTableAdapter()
            ' The four yes/no values follow the fifteen text fields: e1 sets only the first and e2
            ' only the third, and the role queries below show which flag each query reads.
            ta.Insert("e1", "co1", "Des Igner", "", "", "", "", "", "", "", "", "", "", "", "", True, False, False, False, "z1", "", "", "", "", "", "other1")
            ta.Insert("e2", "co1", "Tess Ter", "", "", "", "", "", "", "", "", "", "", "", "", False, False, True, False, "", "", "", "", "", "", "")
            Assert.Equal("e1", ta.GetDataByDesigners().Single().ID)
            Assert.Equal("e2", ta.GetDataByTesters().Single().ID)
            Assert.Empty(ta.GetDataByQualifiedSupervisors())

            Dim e As DataSetUKForms.EngineersRow = ta.GetDataByID("e1").Single()
            ' UpdateEngineer takes no DefaultInstrumentOther argument, so the value inserted as
            ' other1 must survive; only the fourth flag and the Zs instrument change.
            ta.UpdateEngineer(e.CompanyID, e.FullName, e.Title, e.Qualification, e.Address1, e.Address2, e.Address3, e.City, e.PostCode, e.Email, e.Tel, e.Mobile, e.RegistrationNo, e.SignatureFile, e.IsDesigner, e.IsConstructor, e.IsTestEngineer, True, "z2", e.DefaultInstrumentRCD, e.DefaultInstrumentMultiFunction, e.DefaultInstrumentInsulationResistance, e.DefaultInstrumentContinuity, e.DefaultInstrumentEarthingElectrode, e.ID)
            Dim after As DataSetUKForms.EngineersRow = ta.GetDataByID("e1").Single()
            Assert.Equal("z2", after.DefaultInstrumentZs)
            Assert.Equal("other1", after.DefaultInstrumentOther)
            Assert.Equal("e1", ta.GetDataByQualifiedSupervisors().Single().ID)

            Using ds As New DataSetUKForms()
                ta.FillByCompanyID(ds.Engineers, "co1")
                Assert.Equal(2, ds.Engineers.Count)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub InstrumentKindsAndCalibrationDate()
        Using db As New TempDatabase()
            Dim ta As New InstrumentTableAdapter()
            Dim cal As New Date(2024, 3, 5)
            ' Of the six yes/no values, i2 sets only the third and i1 sets every one but the
            ' third, so GetDataZs and GetDataEarthingElectrode each return a different one of the
            ' two instruments.
            ta.Insert("i1", "Megger", "MFT1741", "S1", "A1", True, True, False, True, True, True, "CC1", cal, 12, "co1", "Multi")
            ta.Insert("i2", "Kewy", "4105", "S2", "A2", False, False, True, False, False, False, "CC2", cal, 12, "co1", "Earth")
            Assert.Equal("i1", ta.GetDataZs().Single().ID)
            Assert.Equal("i2", ta.GetDataEarthingElectrode().Single().ID)
            Assert.Equal(cal, ta.GetDataByID("i1").Single().CalibrationDate)

            ' Apart from Model, the months and the later date, only the fifth flag changes, from
            ' True to False; i2 never had it, so the empty RCD result at the end rests on that
            ' flag.
            ta.UpdateInstrument("Megger", "MFT1741+", "S1", "A1", True, True, False, True, False, True, "CC1", cal.AddYears(1), 6, "co1", "Multi", "i1")
            Dim i1 As DataSetUKForms.InstrumentRow = ta.GetDataByID("i1").Single()
            Assert.Equal("MFT1741+", i1.Model)
            Assert.Equal(6, i1.MonthsForNextCalibration)
            Assert.Empty(ta.GetDataRCD())
        End Using
    End Sub

    <Fact>
    Public Sub CertificateNumberingByType()
        Using db As New TempDatabase()
            Dim ta As New CertificateNumberingTableAdapter()
            ta.Insert(1, 10, "EIC", True, False, False)
            ta.Insert(2, 5, "EICR", False, False, False)
            ta.UpdateNextNumber(11, 1)
            Dim t As New DataSetUKForms.CertificateNumberingDataTable()
            ta.FillByType(t, 1)
            Assert.Equal(11, t.Single().NextNumber)
            ta.UpdateNumbering(20, "R", False, True, True, 2)
            Dim r As DataSetUKForms.CertificateNumberingRow = ta.GetDataByType(2).Single()
            Assert.Equal("R", r.Prefix)
            Assert.True(r.IncludeDay)
            Assert.Equal(20, r.NextNumber)
        End Using
    End Sub

    <Fact>
    Public Sub YesNoColumnsLeftEmptyReadBackAsFalse()
        Using db As New TempDatabase()
            ' The settings row a new database holds is written with its ID alone.
            Dim back As DataSetUKForms.SettingsRow = New SettingsTableAdapter().GetData().Single()
            ' The test needs the yes/no columns that were never written to read back False rather
            ' than fail, while the text column stays Nothing.
            Assert.Null(back.DefaultNextInspection)
            Assert.False(back.DefaultReminderNextInspection)
            Assert.False(back.UseMaxZs80)
        End Using
    End Sub

    <Fact>
    Public Sub ManagerWritesAddedChangedAndDeletedCompanies()
        Using db As New TempDatabase()
            Dim cta As New CompanyTableAdapter()
            cta.Insert("old", "Old Co", "", "", "", "", "", "", "", "", "", "", "", "", "", False, False, False, False, "")
            cta.Insert("keep", "Keep Co", "", "", "", "", "", "", "", "", "", "", "", "", "", False, False, False, False, "")
            Using ds As New DataSetUKForms()
                ' Rows loaded by Fill start Unchanged, so the three edits below leave one row each
                ' in the Added, Modified and Deleted states for UpdateAll to write.
                cta.Fill(ds.Company)
                ds.Company.AddCompanyRow("new", "New Co", "", "", "", "", "", "", "", "", "", "", "", "", "", True, False, False, False, "R1")
                ds.Company.FindByID("keep").Description = "Kept Co"
                ds.Company.FindByID("old").Delete()
                Dim m As New TableAdapterManager() With {.CompanyTableAdapter = cta}
                m.UpdateAll(ds)
            End Using
            Dim t As New DataSetUKForms.CompanyDataTable()
            cta.Fill(t)
            ' The array comparison is order-sensitive, so the expected order must match the order
            ' Fill returns; Old Co must be gone.
            Assert.Equal({"Kept Co", "New Co"}, t.Select(Function(c) c.Description).ToArray())
            ' Of the two companies left, only new comes back from this query; it is the one
            ' written with the first yes/no value True.
            cta.FillCalibrationComapnies(t)
            Assert.Equal("new", t.Single().ID)
        End Using
    End Sub

End Class
