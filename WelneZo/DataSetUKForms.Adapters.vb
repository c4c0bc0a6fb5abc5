' Maps each table of the typed DataSetUKForms onto a table of the same name in the SQLite
' database, reading and writing it through Mono.Data.Sqlite. UKFormsTableAdapterBase holds all the
' SQL building. Each adapter supplies only a table name, a key column and a fresh typed table,
' from which the column order is read. Public Fill, Get, Insert and Update methods turn their
' arguments into positional @p0, @p1… parameters and call the shared FillWhere, Execute,
' InsertValues or UpdateValues. TableAdapterManager.UpdateAll walks the adapters in a fixed
' parent-to-child order to write a whole DataSet's changes.
Imports Mono.Data.Sqlite

' The table adapters of DataSetUKForms. They stand where the designer's Access (OLE DB) adapters
' stood and keep their members, but read and write the SQLite file of UKFormsDatabase. Column lists
' come from the typed tables; every value goes to the database as a parameter.
Namespace DataSetUKFormsTableAdapters

    ''' <summary>
    ''' Common part of the adapters: fills a typed table from a query, and inserts, updates and
    ''' deletes rows of one table by its key column.
    ''' </summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code")>
    Public MustInherit Class UKFormsTableAdapterBase
        Inherits Global.System.ComponentModel.Component

        ''' <summary>
        ''' Backing field for ClearBeforeFill. It starts True, so each fill replaces the table's
        ''' rows unless a caller turns it off.
        ''' </summary>
        Private _clearBeforeFill As Boolean = True

        ''' <summary>The table's name in the database and in the DataSet.</summary>
        Protected MustOverride ReadOnly Property TableName As String

        ''' <summary>A new, empty typed table of this adapter.</summary>
        Protected MustOverride Function NewTable() As DataTable

        ''' <summary>The column that identifies a row.</summary>
        Protected Overridable ReadOnly Property KeyColumn As String
            Get
                ' Default key for tables identified by an ID column. DeleteByID, UpdateValues and
                ' the modified and deleted branches of Update all match rows on this column, and
                ' several adapters below override it.
                Return "ID"
            End Get
        End Property

        ''' <summary>
        ''' When False, FillWhere adds the fetched rows to whatever the table already holds instead
        ''' of clearing it first.
        ''' </summary>
        Public Property ClearBeforeFill As Boolean
            Get
                Return _clearBeforeFill
            End Get
            Set(value As Boolean)
                _clearBeforeFill = value
            End Set
        End Property

        ''' <summary>The table's columns in the order of the typed table (and of Insert).</summary>
        Protected Function ColumnNames() As String()
            ' Builds a throwaway typed table on each call just to read its column names.
            ' InsertValues and Update both depend on this order matching the order in which the
            ' public Insert and Update methods list their arguments.
            Return (From c As DataColumn In NewTable().Columns Select c.ColumnName).ToArray()
        End Function

        Private Shared Function NewCommand(conn As SqliteConnection, sql As String, values() As Object) As SqliteCommand
            Dim cmd As SqliteCommand = conn.CreateCommand()
            cmd.CommandText = sql
            For i As Integer = 0 To values.Length - 1
                Dim v As Object = values(i)
                ' A Nothing argument is sent as DBNull.Value, so it is stored as SQL NULL. In a
                ' WHERE clause, "= NULL" matches no row under SQL rules, so a Nothing key finds
                ' nothing.
                cmd.Parameters.Add(New SqliteParameter("@p" & i, If(v Is Nothing, DBNull.Value, v)))
            Next
            Return cmd
        End Function

        ''' <summary>Fills table with the rows that match where (Nothing: all rows); @p0.. are values.</summary>
        Protected Function FillWhere(table As DataTable, where As String, orderBy As String, ParamArray values() As Object) As Integer
            ' The clear happens before the query runs, so if the query throws, the table is left
            ' empty.
            If _clearBeforeFill Then table.Clear()
            ' The table name, where and orderBy are pasted into the SQL text as they are. Only
            ' values become parameters, so the clause strings must be written in code and refer to
            ' values as @p0, @p1 and so on. For example, where "[ClientID] = @p0" with orderBy
            ' "[Installation]" gives SELECT * FROM [Addresses] WHERE [ClientID] = @p0 ORDER BY
            ' [Installation].
            Dim sql As String = "SELECT * FROM [" & TableName & "]"
            If where IsNot Nothing Then sql &= " WHERE " & where
            If orderBy IsNot Nothing Then sql &= " ORDER BY " & orderBy
            ' Each call opens its own connection and disposes it when the fill ends, so nothing
            ' stays open between calls.
            Using conn As SqliteConnection = UKFormsDatabase.Open()
                Using cmd As SqliteCommand = NewCommand(conn, sql, values)
                    Using da As New SqliteDataAdapter(cmd)
                        ' The returned count comes from DbDataAdapter.Fill: the number of rows it
                        ' added or refreshed in the table.
                        Return da.Fill(table)
                    End Using
                End Using
            End Using
        End Function

        ''' <summary>Runs a statement; @p0.. are values. Returns the rows it changed.</summary>
        Protected Function Execute(sql As String, ParamArray values() As Object) As Integer
            ' Opens a fresh connection per statement, like FillWhere. Two Execute calls therefore
            ' share no connection or transaction here.
            Using conn As SqliteConnection = UKFormsDatabase.Open()
                Using cmd As SqliteCommand = NewCommand(conn, sql, values)
                    Return cmd.ExecuteNonQuery()
                End Using
            End Using
        End Function

        ''' <summary>Inserts one row; values in the order of the table's columns.</summary>
        Protected Function InsertValues(ParamArray values() As Object) As Integer
            ' The i-th value goes to the i-th column of the typed table. Passing fewer values than
            ' columns names only the leading columns, so the rest take their database defaults.
            ' For example, three values give INSERT INTO [T] ([c0], [c1], [c2]) VALUES (@p0, @p1,
            ' @p2). More values than columns makes cols(i) index past the end of the array.
            Dim cols() As String = ColumnNames()
            Dim names As New List(Of String)
            Dim marks As New List(Of String)
            For i As Integer = 0 To values.Length - 1
                names.Add("[" & cols(i) & "]")
                marks.Add("@p" & i)
            Next
            Return Execute("INSERT INTO [" & TableName & "] (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", marks) & ")", values)
        End Function

        ''' <summary>
        ''' Updates the row whose key is the last value. The other values go, in order, to columns
        ''' (Nothing: every column but the key, in the table's order).
        ''' </summary>
        Protected Function UpdateValues(columns() As String, ParamArray values() As Object) As Integer
            ' With no column list, the SET targets are every non-key column in typed-table order.
            ' Callers must then pass exactly those columns' values in that order, followed by the
            ' key.
            If columns Is Nothing Then columns = ColumnNames().Where(Function(c) c <> KeyColumn).ToArray()
            Dim sets As New List(Of String)
            ' Stops at Length - 2 because the last value is the key, not a column to set.
            ' values(0) to values(Length - 2) pair with columns(0) onward.
            For i As Integer = 0 To values.Length - 2
                sets.Add("[" & columns(i) & "] = @p" & i)
            Next
            ' The key always binds to the last parameter. UpdateNextNumber's call, for example,
            ' gives UPDATE [CertificateNumbering] SET [NextNumber] = @p0 WHERE [CertificateType] =
            ' @p1.
            Return Execute("UPDATE [" & TableName & "] SET " & String.Join(", ", sets) & " WHERE [" & KeyColumn & "] = @p" & (values.Length - 1), values)
        End Function

        Public Overridable Function DeleteByID(ByVal ID As Object) As Integer
            ' Removes every row whose key column equals ID. The count returned is the number of
            ' rows the statement removed, which is 0 if none matched.
            Return Execute("DELETE FROM [" & TableName & "] WHERE [" & KeyColumn & "] = @p0", ID)
        End Function

        Public Overridable Function DeleteAll() As Integer
            ' No WHERE clause, so every row of the table is removed and the count of removed rows
            ' is returned.
            Return Execute("DELETE FROM [" & TableName & "]")
        End Function

        Public Overridable Function Fill(ByVal dataTable As DataTable) As Integer
            ' Untyped fill with no filter and no ORDER BY. The typed subclasses add Overloads that
            ' sort by a display column.
            Return FillWhere(dataTable, Nothing, Nothing)
        End Function

        ''' <summary>Writes the added, changed and deleted rows of table, then accepts them.</summary>
        Public Overridable Function Update(ByVal dataTable As DataTable) As Integer
            Dim n As Integer = 0
            Dim cols() As String = ColumnNames()
            ' Only added, modified (current version) and deleted rows are picked up. Unchanged
            ' rows are never written.
            For Each r As DataRow In dataTable.Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted)
                Select Case r.RowState
                    Case DataRowState.Added
                        ' Sends every column's current value in column order, so the new row's key
                        ' comes from the row itself.
                        n += InsertValues((From c In cols Select r(c)).ToArray())
                    Case DataRowState.Modified
                        ' Builds the values in the same non-key, table-ordered list that
                        ' UpdateValues(Nothing, …) uses for its SET clause, so position i lines up
                        ' with column i.
                        Dim values As New List(Of Object)(From c In cols Where c <> KeyColumn Select r(c))
                        ' The key is taken from the Original version, so a row whose key was
                        ' edited still updates the database row it was loaded from.
                        values.Add(r(KeyColumn, DataRowVersion.Original))
                        n += UpdateValues(Nothing, values.ToArray())
                    Case DataRowState.Deleted
                        ' A deleted row has no Current version, so its key is read from Original.
                        n += DeleteByID(r(KeyColumn, DataRowVersion.Original))
                End Select
            Next
            ' Runs only after every statement succeeded. If one throws, the table keeps all its
            ' pending changes, including those already written. Nothing here wraps the loop in a
            ' transaction.
            dataTable.AcceptChanges()
            Return n
        End Function

    End Class

    ''' <summary>
    ''' Adapter for Client, keyed on the default ID column.
    ''' </summary>
    Public Class ClientTableAdapter
        Inherits UKFormsTableAdapterBase

        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Client"
            End Get
        End Property

        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.ClientDataTable()
        End Function

        Public Overloads Function Fill(ByVal dataTable As DataSetUKForms.ClientDataTable) As Integer
            ' Typed overload of Fill that orders the rows by Description. The untyped base Fill
            ' stays callable for a plain DataTable.
            Return FillWhere(dataTable, Nothing, "[Description]")
        End Function

        Public Function GetData() As DataSetUKForms.ClientDataTable
            Dim t As New DataSetUKForms.ClientDataTable()
            ' Resolves to the typed Fill overload above, so the returned table is ordered by
            ' Description.
            Fill(t)
            Return t
        End Function

        Public Function GetDataByID(ByVal ID As String) As DataSetUKForms.ClientDataTable
            Dim t As New DataSetUKForms.ClientDataTable()
            ' Returns a table that holds the matching row, or no rows if the ID is unknown or
            ' Nothing.
            FillWhere(t, "[ID] = @p0", Nothing, ID)
            Return t
        End Function

        Public Function Insert(ByVal ID As String, ByVal Description As String, ByVal ContactName As String, ByVal Tel As String, ByVal Mobile As String, ByVal Fax As String, ByVal Email As String, ByVal Website As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, ByVal City As String, ByVal County As String, ByVal PostCode As String, ByVal Notes As String) As Integer
            ' The argument order must follow the typed table's column order, because InsertValues
            ' pairs them by position. Here that is 15 values starting with ID.
            Return InsertValues(ID, Description, ContactName, Tel, Mobile, Fax, Email, Website, Address1, Address2, Address3, City, County, PostCode, Notes)
        End Function

        Public Function UpdateClient(ByVal Description As String, ByVal ContactName As String, ByVal Tel As String, ByVal Mobile As String, ByVal Fax As String, ByVal Email As String, ByVal Website As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, ByVal City As String, ByVal County As String, ByVal PostCode As String, ByVal Notes As String, ByVal ID As String) As Integer
            ' The 14 non-key values fill the SET clause as @p0 to @p13, and ID, placed last,
            ' becomes @p14 in the WHERE clause.
            Return UpdateValues(Nothing, Description, ContactName, Tel, Mobile, Fax, Email, Website, Address1, Address2, Address3, City, County, PostCode, Notes, ID)
        End Function

    End Class

    ''' <summary>
    ''' Adapter for Addresses. Rows are filtered by ClientID and keyed on the default ID column.
    ''' </summary>
    Public Class AddressesTableAdapter
        Inherits UKFormsTableAdapterBase

        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Addresses"
            End Get
        End Property

        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.AddressesDataTable()
        End Function

        Public Function FillByClientID(ByVal dataTable As DataSetUKForms.AddressesDataTable, ByVal ClientID As String) As Integer
            ' Fills with one client's addresses sorted by Installation. Respects ClearBeforeFill,
            ' so with it off, several clients' addresses can be gathered in one table.
            Return FillWhere(dataTable, "[ClientID] = @p0", "[Installation]", ClientID)
        End Function

        Public Function GetDataByID(ByVal ID As String) As DataSetUKForms.AddressesDataTable
            Dim t As New DataSetUKForms.AddressesDataTable()
            ' Fetches a single address by ID into a new table, unsorted.
            FillWhere(t, "[ID] = @p0", Nothing, ID)
            Return t
        End Function

        Public Function Insert(ByVal ID As String, ByVal ClientID As String, ByVal Installation As String, ByVal Occupier As String, ByVal ContactName As String, ByVal Tel As String, ByVal Mobile As String, ByVal Fax As String, ByVal Email As String, ByVal Website As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, ByVal City As String, ByVal County As String, ByVal PostCode As String, ByVal Notes As String) As Integer
            ' The 17 values must follow the typed table's column order, beginning with ID and
            ' ClientID.
            Return InsertValues(ID, ClientID, Installation, Occupier, ContactName, Tel, Mobile, Fax, Email, Website, Address1, Address2, Address3, City, County, PostCode, Notes)
        End Function

        Public Function UpdateAddress(ByVal ClientID As String, ByVal Installation As String, ByVal Occupier As String, ByVal ContactName As String, ByVal Tel As String, ByVal Mobile As String, ByVal Fax As String, ByVal Email As String, ByVal Website As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, ByVal City As String, ByVal County As String, ByVal PostCode As String, ByVal Notes As String, ByVal ID As String) As Integer
            ' 16 non-key values followed by ID. ClientID is first, so it binds @p0 and ID binds
            ' @p16.
            Return UpdateValues(Nothing, ClientID, Installation, Occupier, ContactName, Tel, Mobile, Fax, Email, Website, Address1, Address2, Address3, City, County, PostCode, Notes, ID)
        End Function

    End Class

    ''' <summary>
    ''' Adapter for Company, keyed on the default ID column. It adds a filter on IsCalibration.
    ''' </summary>
    Public Class CompanyTableAdapter
        Inherits UKFormsTableAdapterBase

        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Company"
            End Get
        End Property

        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.CompanyDataTable()
        End Function

        Public Overloads Function Fill(ByVal dataTable As DataSetUKForms.CompanyDataTable) As Integer
            ' Sorts companies by Description. This typed overload is picked over the base Fill
            ' whenever a CompanyDataTable is passed.
            Return FillWhere(dataTable, Nothing, "[Description]")
        End Function

        ''' <summary>The companies that calibrate test instruments.</summary>
        Public Function FillCalibrationComapnies(ByVal dataTable As DataSetUKForms.CompanyDataTable) As Integer
            ' True is sent as parameter @p0 rather than written into the SQL, so the provider
            ' decides how the flag is compared. The rows come sorted by Description.
            Return FillWhere(dataTable, "[IsCalibration] = @p0", "[Description]", True)
        End Function

        Public Function GetDataByID(ByVal ID As String) As DataSetUKForms.CompanyDataTable
            Dim t As New DataSetUKForms.CompanyDataTable()
            FillWhere(t, "[ID] = @p0", Nothing, ID)
            Return t
        End Function

        Public Function Insert(ByVal ID As String, ByVal Description As String, ByVal ContactName As String, ByVal Tel As String, ByVal Mobile As String, ByVal Fax As String, ByVal Email As String, ByVal Website As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, ByVal City As String, ByVal County As String, ByVal PostCode As String, ByVal Notes As String, ByVal IsCalibration As Boolean, ByVal IsDesign As Boolean, ByVal IsConstruction As Boolean, ByVal IsTestInspection As Boolean, ByVal RegNo As String) As Integer
            ' 20 values in column order. The four flags and RegNo come after Notes.
            Return InsertValues(ID, Description, ContactName, Tel, Mobile, Fax, Email, Website, Address1, Address2, Address3, City, County, PostCode, Notes, IsCalibration, IsDesign, IsConstruction, IsTestInspection, RegNo)
        End Function

        Public Function UpdateCompany(ByVal Description As String, ByVal ContactName As String, ByVal Tel As String, ByVal Mobile As String, ByVal Fax As String, ByVal Email As String, ByVal Website As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, ByVal City As String, ByVal County As String, ByVal PostCode As String, ByVal Notes As String, ByVal IsCalibration As Boolean, ByVal IsDesign As Boolean, ByVal IsConstruction As Boolean, ByVal IsTestInspection As Boolean, ByVal RegNo As String, ByVal ID As String) As Integer
            ' 19 non-key values followed by ID, so ID binds @p19.
            Return UpdateValues(Nothing, Description, ContactName, Tel, Mobile, Fax, Email, Website, Address1, Address2, Address3, City, County, PostCode, Notes, IsCalibration, IsDesign, IsConstruction, IsTestInspection, RegNo, ID)
        End Function

    End Class

    ''' <summary>
    ''' Adapter for Engineers. Every query here sorts by FullName, and four role flags can be used
    ''' as filters.
    ''' </summary>
    Public Class EngineersTableAdapter
        Inherits UKFormsTableAdapterBase

        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Engineers"
            End Get
        End Property

        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.EngineersDataTable()
        End Function

        Private Function GetWhere(where As String, ParamArray values() As Object) As DataSetUKForms.EngineersDataTable
            Dim t As New DataSetUKForms.EngineersDataTable()
            FillWhere(t, where, "[FullName]", values)
            Return t
        End Function

        Public Overloads Function Fill(ByVal dataTable As DataSetUKForms.EngineersDataTable) As Integer
            Return FillWhere(dataTable, Nothing, "[FullName]")
        End Function

        Public Function FillByCompanyID(ByVal dataTable As DataSetUKForms.EngineersDataTable, ByVal CompanyID As String) As Integer
            Return FillWhere(dataTable, "[CompanyID] = @p0", "[FullName]", CompanyID)
        End Function

        Public Function GetData() As DataSetUKForms.EngineersDataTable
            ' Nothing binds to where and values is empty, so every engineer is returned, sorted by
            ' FullName.
            Return GetWhere(Nothing)
        End Function

        Public Function GetDataByID(ByVal ID As String) As DataSetUKForms.EngineersDataTable
            Return GetWhere("[ID] = @p0", ID)
        End Function

        Public Function GetDataByDesigners() As DataSetUKForms.EngineersDataTable
            ' Filters on IsDesigner = True. The three methods that follow differ only in the flag
            ' column they test.
            Return GetWhere("[IsDesigner] = @p0", True)
        End Function

        Public Function GetDataByConstructors() As DataSetUKForms.EngineersDataTable
            Return GetWhere("[IsConstructor] = @p0", True)
        End Function

        Public Function GetDataByTesters() As DataSetUKForms.EngineersDataTable
            Return GetWhere("[IsTestEngineer] = @p0", True)
        End Function

        Public Function GetDataByQualifiedSupervisors() As DataSetUKForms.EngineersDataTable
            Return GetWhere("[IsQualifiedSupervisors] = @p0", True)
        End Function

        Public Function Insert(ByVal ID As String, ByVal CompanyID As String, ByVal FullName As String, ByVal Title As String, ByVal Qualification As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, ByVal City As String, ByVal PostCode As String, ByVal Email As String, ByVal Tel As String, ByVal Mobile As String, ByVal RegistrationNo As String, ByVal SignatureFile As String, ByVal IsDesigner As Boolean, ByVal IsConstructor As Boolean, ByVal IsTestEngineer As Boolean, ByVal IsQualifiedSupervisors As Boolean, ByVal DefaultInstrumentZs As String, ByVal DefaultInstrumentRCD As String, ByVal DefaultInstrumentMultiFunction As String, ByVal DefaultInstrumentInsulationResistance As String, ByVal DefaultInstrumentContinuity As String, ByVal DefaultInstrumentEarthingElectrode As String, ByVal DefaultInstrumentOther As String) As Integer
            ' 26 values in column order. DefaultInstrumentOther is last, so an Insert can set it
            ' even though UpdateEngineer cannot.
            Return InsertValues(ID, CompanyID, FullName, Title, Qualification, Address1, Address2, Address3, City, PostCode, Email, Tel, Mobile, RegistrationNo, SignatureFile, IsDesigner, IsConstructor, IsTestEngineer, IsQualifiedSupervisors, DefaultInstrumentZs, DefaultInstrumentRCD, DefaultInstrumentMultiFunction, DefaultInstrumentInsulationResistance, DefaultInstrumentContinuity, DefaultInstrumentEarthingElectrode, DefaultInstrumentOther)
        End Function

        ''' <summary>Every column but DefaultInstrumentOther, which this update leaves as it is.</summary>
        Public Function UpdateEngineer(ByVal CompanyID As String, ByVal FullName As String, ByVal Title As String, ByVal Qualification As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, ByVal City As String, ByVal PostCode As String, ByVal Email As String, ByVal Tel As String, ByVal Mobile As String, ByVal RegistrationNo As String, ByVal SignatureFile As String, ByVal IsDesigner As Boolean, ByVal IsConstructor As Boolean, ByVal IsTestEngineer As Boolean, ByVal IsQualifiedSupervisors As Boolean, ByVal DefaultInstrumentZs As String, ByVal DefaultInstrumentRCD As String, ByVal DefaultInstrumentMultiFunction As String, ByVal DefaultInstrumentInsulationResistance As String, ByVal DefaultInstrumentContinuity As String, ByVal DefaultInstrumentEarthingElectrode As String, ByVal ID As String) As Integer
            ' Filters on the literal "ID", which equals this adapter's KeyColumn, then drops
            ' DefaultInstrumentOther. The remaining 24 columns must stay in the same order as the
            ' arguments below.
            Dim cols() As String = ColumnNames().Where(Function(c) c <> "ID" AndAlso c <> "DefaultInstrumentOther").ToArray()
            ' The 24 values bind @p0 to @p23 in the SET clause, and ID binds @p24 in the WHERE
            ' clause.
            Return UpdateValues(cols, CompanyID, FullName, Title, Qualification, Address1, Address2, Address3, City, PostCode, Email, Tel, Mobile, RegistrationNo, SignatureFile, IsDesigner, IsConstructor, IsTestEngineer, IsQualifiedSupervisors, DefaultInstrumentZs, DefaultInstrumentRCD, DefaultInstrumentMultiFunction, DefaultInstrumentInsulationResistance, DefaultInstrumentContinuity, DefaultInstrumentEarthingElectrode, ID)
        End Function

    End Class

    ''' <summary>
    ''' Adapter for Instrument. Every query sorts by Manufacturer and then Model, and six capability
    ''' flags can be used as filters.
    ''' </summary>
    Public Class InstrumentTableAdapter
        Inherits UKFormsTableAdapterBase

        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Instrument"
            End Get
        End Property

        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.InstrumentDataTable()
        End Function

        Private Function GetWhere(where As String, ParamArray values() As Object) As DataSetUKForms.InstrumentDataTable
            Dim t As New DataSetUKForms.InstrumentDataTable()
            ' The same GetWhere pattern as in Engineers, with a two-column ORDER BY spliced into
            ' the SQL text.
            FillWhere(t, where, "[Manufacturer], [Model]", values)
            Return t
        End Function

        Public Overloads Function Fill(ByVal dataTable As DataSetUKForms.InstrumentDataTable) As Integer
            Return FillWhere(dataTable, Nothing, "[Manufacturer], [Model]")
        End Function

        Public Function GetDataByID(ByVal ID As String) As DataSetUKForms.InstrumentDataTable
            Return GetWhere("[ID] = @p0", ID)
        End Function

        Public Function GetDataMultifunction() As DataSetUKForms.InstrumentDataTable
            ' Each GetData… method here tests one capability flag against a True parameter, with
            ' the same sort order.
            Return GetWhere("[IsMultifunction] = @p0", True)
        End Function

        Public Function GetDataZs() As DataSetUKForms.InstrumentDataTable
            Return GetWhere("[IsZs] = @p0", True)
        End Function

        Public Function GetDataContinuity() As DataSetUKForms.InstrumentDataTable
            Return GetWhere("[IsContinuity] = @p0", True)
        End Function

        Public Function GetDataInsulation() As DataSetUKForms.InstrumentDataTable
            Return GetWhere("[IsInsulation] = @p0", True)
        End Function

        Public Function GetDataEarthingElectrode() As DataSetUKForms.InstrumentDataTable
            Return GetWhere("[IsEarthingElectrode] = @p0", True)
        End Function

        Public Function GetDataRCD() As DataSetUKForms.InstrumentDataTable
            Return GetWhere("[IsRCD] = @p0", True)
        End Function

        Public Function Insert(ByVal ID As String, ByVal Manufacturer As String, ByVal Model As String, ByVal Serial As String, ByVal Asset As String, ByVal IsMultifunction As Boolean, ByVal IsContinuity As Boolean, ByVal IsEarthingElectrode As Boolean, ByVal IsInsulation As Boolean, ByVal IsRCD As Boolean, ByVal IsZs As Boolean, ByVal CalibrationCertificate As String, ByVal CalibrationDate As Object, ByVal MonthsForNextCalibration As Object, ByVal CompanyID As String, ByVal Description As String) As Integer
            ' CalibrationDate and MonthsForNextCalibration are typed Object, so passing Nothing
            ' for either stores NULL through NewCommand.
            Return InsertValues(ID, Manufacturer, Model, Serial, Asset, IsMultifunction, IsContinuity, IsEarthingElectrode, IsInsulation, IsRCD, IsZs, CalibrationCertificate, CalibrationDate, MonthsForNextCalibration, CompanyID, Description)
        End Function

        Public Function UpdateInstrument(ByVal Manufacturer As String, ByVal Model As String, ByVal Serial As String, ByVal Asset As String, ByVal IsMultifunction As Boolean, ByVal IsContinuity As Boolean, ByVal IsEarthingElectrode As Boolean, ByVal IsInsulation As Boolean, ByVal IsRCD As Boolean, ByVal IsZs As Boolean, ByVal CalibrationCertificate As String, ByVal CalibrationDate As Object, ByVal MonthsForNextCalibration As Object, ByVal CompanyID As String, ByVal Description As String, ByVal ID As String) As Integer
            ' 15 non-key values followed by ID, so ID binds @p15.
            Return UpdateValues(Nothing, Manufacturer, Model, Serial, Asset, IsMultifunction, IsContinuity, IsEarthingElectrode, IsInsulation, IsRCD, IsZs, CalibrationCertificate, CalibrationDate, MonthsForNextCalibration, CompanyID, Description, ID)
        End Function

    End Class

    ''' <summary>
    ''' Adapter for Settings. It adds only GetData, while writes go through the base Update and
    ''' DeleteByID.
    ''' </summary>
    Public Class SettingsTableAdapter
        Inherits UKFormsTableAdapterBase

        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Settings"
            End Get
        End Property

        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.SettingsDataTable()
        End Function

        Public Function GetData() As DataSetUKForms.SettingsDataTable
            Dim t As New DataSetUKForms.SettingsDataTable()
            ' Returns every settings row, sorted by ID.
            FillWhere(t, Nothing, "[ID]")
            Return t
        End Function

    End Class

    ''' <summary>
    ''' Adapter for CertificateNumbering, where each row is identified by its CertificateType rather
    ''' than an ID.
    ''' </summary>
    Public Class CertificateNumberingTableAdapter
        Inherits UKFormsTableAdapterBase

        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "CertificateNumbering"
            End Get
        End Property

        ''' <summary>
        ''' Makes the base delete and update methods, and Update's handling of modified and deleted
        ''' rows, match rows on CertificateType.
        ''' </summary>
        Protected Overrides ReadOnly Property KeyColumn As String
            Get
                Return "CertificateType"
            End Get
        End Property

        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.CertificateNumberingDataTable()
        End Function

        Public Function FillByType(ByVal dataTable As DataSetUKForms.CertificateNumberingDataTable, ByVal CertificateType As Integer) As Integer
            ' No sort order is given. With ClearBeforeFill on, the table holds only this type's
            ' rows afterwards.
            Return FillWhere(dataTable, "[CertificateType] = @p0", Nothing, CertificateType)
        End Function

        Public Function GetDataByType(ByVal CertificateType As Integer) As DataSetUKForms.CertificateNumberingDataTable
            Dim t As New DataSetUKForms.CertificateNumberingDataTable()
            FillByType(t, CertificateType)
            Return t
        End Function

        Public Function Insert(ByVal CertificateType As Integer, ByVal NextNumber As Integer, ByVal Prefix As String, ByVal IncludeYear As Boolean, ByVal IncludeMonth As Boolean, ByVal IncludeDay As Boolean) As Integer
            ' Six values in column order, with CertificateType first as the key.
            Return InsertValues(CertificateType, NextNumber, Prefix, IncludeYear, IncludeMonth, IncludeDay)
        End Function

        Public Function UpdateNumbering(ByVal NextNumber As Integer, ByVal Prefix As String, ByVal IncludeYear As Boolean, ByVal IncludeMonth As Boolean, ByVal IncludeDay As Boolean, ByVal CertificateType As Integer) As Integer
            ' Five non-key values followed by CertificateType, which binds @p5 in the WHERE
            ' clause.
            Return UpdateValues(Nothing, NextNumber, Prefix, IncludeYear, IncludeMonth, IncludeDay, CertificateType)
        End Function

        Public Function UpdateNextNumber(ByVal NextNumber As Integer, ByVal CertificateType As Integer) As Integer
            ' Passes an explicit one-column list, so only NextNumber changes and Prefix and the
            ' Include flags keep their stored values.
            Return UpdateValues(New String() {"NextNumber"}, NextNumber, CertificateType)
        End Function

    End Class

    ' The other tables of the DataSet: TableAdapterManager names an adapter for each.

    Public Class VersionTableAdapter
        Inherits UKFormsTableAdapterBase
        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Version"
            End Get
        End Property
        ''' <summary>
        ''' The Version table is keyed on its own Version column, so deletes and updates match on
        ''' that value.
        ''' </summary>
        Protected Overrides ReadOnly Property KeyColumn As String
            Get
                Return "Version"
            End Get
        End Property
        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.VersionDataTable()
        End Function
    End Class

    ''' <summary>
    ''' Adapter for Certificates, keyed on the default ID column.
    ''' </summary>
    Public Class CertificatesTableAdapter
        Inherits UKFormsTableAdapterBase
        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Certificates"
            End Get
        End Property
        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.CertificatesDataTable()
        End Function

        Public Function Insert(ByVal ID As String, ByVal ProjectID As String, ByVal Number As String, ByVal Type As Object, ByVal DateCreated As Object, ByVal DateFinished As Object, ByVal Status As Object, ByVal OtherStatus As String, ByVal ProjectFilePath As String, ByVal ProjectFilePathCopy As String, ByVal AssociatedEngeenerID As String, ByVal AssociatedAddressID As String, ByVal AssociatedCompanyID As String, ByVal C1 As Object, ByVal C2 As Object, ByVal C3 As Object, ByVal FI As Object, ByVal ReminderDate As Object, ByVal UseReminder As Boolean) As Integer
            ' 19 values in column order. The Object parameters let dates, Type, Status, C1 to C3,
            ' FI and ReminderDate be stored as NULL by passing Nothing.
            Return InsertValues(ID, ProjectID, Number, Type, DateCreated, DateFinished, Status, OtherStatus, ProjectFilePath, ProjectFilePathCopy, AssociatedEngeenerID, AssociatedAddressID, AssociatedCompanyID, C1, C2, C3, FI, ReminderDate, UseReminder)
        End Function

        Public Function DeleteByProjectID(ByVal ProjectID As String) As Integer
            ' Removes every certificate row of a project at once and returns how many went.
            Return Execute("DELETE FROM [Certificates] WHERE [ProjectID] = @p0", ProjectID)
        End Function
    End Class

    ''' <summary>
    ''' Adapter for the Certificates_Engineers link table.
    ''' </summary>
    Public Class Certificates_EngineersTableAdapter
        Inherits UKFormsTableAdapterBase
        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Certificates_Engineers"
            End Get
        End Property
        ''' <summary>
        ''' Deletes and updates match on CertificateID, so they affect every link row that carries
        ''' that certificate's ID.
        ''' </summary>
        Protected Overrides ReadOnly Property KeyColumn As String
            Get
                Return "CertificateID"
            End Get
        End Property
        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.Certificates_EngineersDataTable()
        End Function
    End Class

    ''' <summary>
    ''' Adapter for the Company_Instrument link table.
    ''' </summary>
    Public Class Company_InstrumentTableAdapter
        Inherits UKFormsTableAdapterBase
        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Company_Instrument"
            End Get
        End Property
        ''' <summary>
        ''' Rows are matched on InstrumentID, so a delete or update reaches every link row for that
        ''' instrument.
        ''' </summary>
        Protected Overrides ReadOnly Property KeyColumn As String
            Get
                Return "InstrumentID"
            End Get
        End Property
        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.Company_InstrumentDataTable()
        End Function
    End Class

    ''' <summary>
    ''' Adapter for the Engineer_Instrument link table.
    ''' </summary>
    Public Class Engineer_InstrumentTableAdapter
        Inherits UKFormsTableAdapterBase
        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Engineer_Instrument"
            End Get
        End Property
        ''' <summary>
        ''' Rows are matched on InstrumentID, as in Company_Instrument.
        ''' </summary>
        Protected Overrides ReadOnly Property KeyColumn As String
            Get
                Return "InstrumentID"
            End Get
        End Property
        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.Engineer_InstrumentDataTable()
        End Function
    End Class

    ''' <summary>
    ''' Adapter for ObservationTemplates.
    ''' </summary>
    Public Class ObservationTemplatesTableAdapter
        Inherits UKFormsTableAdapterBase
        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "ObservationTemplates"
            End Get
        End Property
        ''' <summary>
        ''' Rows are identified by the text of the Observation column itself, so editing that text
        ''' is written against the original value held in the row.
        ''' </summary>
        Protected Overrides ReadOnly Property KeyColumn As String
            Get
                Return "Observation"
            End Get
        End Property
        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.ObservationTemplatesDataTable()
        End Function
    End Class

    ''' <summary>
    ''' Adapter for Revisions, keyed on the default ID column.
    ''' </summary>
    Public Class RevisionsTableAdapter
        Inherits UKFormsTableAdapterBase
        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "Revisions"
            End Get
        End Property
        Protected Overrides Function NewTable() As DataTable
            Return New DataSetUKForms.RevisionsDataTable()
        End Function
    End Class

    ''' <summary>
    ''' Writes the changes of a DataSetUKForms through the adapters that are set, in the order
    ''' parents before children for inserts and updates, children before parents for deletes.
    ''' </summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class TableAdapterManager
        Inherits Global.System.ComponentModel.Component

        ''' <summary>
        ''' The only value of this enum is InsertUpdateDelete. UpdateAll follows its own fixed
        ''' order.
        ''' </summary>
        Public Enum UpdateOrderOption
            InsertUpdateDelete = 0
        End Enum

        ''' <summary>
        ''' Settable properties. UpdateAll does not read UpdateOrder, BackupDataSetBeforeUpdate or
        ''' Connection.
        ''' </summary>
        Public Property UpdateOrder As UpdateOrderOption
        Public Property BackupDataSetBeforeUpdate As Boolean
        Public Property Connection As IDbConnection
        ''' <summary>
        ''' Each adapter property may be left as Nothing, in which case UpdateAll writes nothing for
        ''' that table.
        ''' </summary>
        Public Property AddressesTableAdapter As AddressesTableAdapter
        Public Property CertificateNumberingTableAdapter As CertificateNumberingTableAdapter
        Public Property Certificates_EngineersTableAdapter As Certificates_EngineersTableAdapter
        Public Property CertificatesTableAdapter As CertificatesTableAdapter
        Public Property ClientTableAdapter As ClientTableAdapter
        Public Property Company_InstrumentTableAdapter As Company_InstrumentTableAdapter
        Public Property CompanyTableAdapter As CompanyTableAdapter
        Public Property Engineer_InstrumentTableAdapter As Engineer_InstrumentTableAdapter
        Public Property EngineersTableAdapter As EngineersTableAdapter
        Public Property InstrumentTableAdapter As InstrumentTableAdapter
        Public Property ObservationTemplatesTableAdapter As ObservationTemplatesTableAdapter
        Public Property RevisionsTableAdapter As RevisionsTableAdapter
        Public Property SettingsTableAdapter As SettingsTableAdapter
        Public Property VersionTableAdapter As VersionTableAdapter

        ''' <summary>
        ''' Returns the total number of database rows the adapters reported as changed.
        ''' </summary>
        Public Function UpdateAll(ByVal dataSet As DataSetUKForms) As Integer
            ' A null DataSet is rejected before any work is done.
            If dataSet Is Nothing Then Throw New ArgumentNullException("dataSet")
            ' Returns 0 when nothing is pending, without touching the database.
            If Not dataSet.HasChanges() Then Return 0
            ' Parent tables come before the tables that refer to them.
            Dim pairs As New List(Of KeyValuePair(Of UKFormsTableAdapterBase, DataTable)) From {
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(ClientTableAdapter, dataSet.Client),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(CompanyTableAdapter, dataSet.Company),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(InstrumentTableAdapter, dataSet.Instrument),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(AddressesTableAdapter, dataSet.Addresses),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(EngineersTableAdapter, dataSet.Engineers),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(CertificatesTableAdapter, dataSet.Certificates),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(Certificates_EngineersTableAdapter, dataSet.Certificates_Engineers),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(Company_InstrumentTableAdapter, dataSet.Company_Instrument),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(Engineer_InstrumentTableAdapter, dataSet.Engineer_Instrument),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(RevisionsTableAdapter, dataSet.Revisions),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(ObservationTemplatesTableAdapter, dataSet.ObservationTemplates),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(CertificateNumberingTableAdapter, dataSet.CertificateNumbering),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(SettingsTableAdapter, dataSet.Settings),
                New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(VersionTableAdapter, dataSet.Version)}
            ' Running count of changed rows, summed from each adapter's Update.
            Dim n As Integer = 0
            ' Deleted rows are written last, children first, so no parent goes before its children.
            Dim deleted As New List(Of KeyValuePair(Of UKFormsTableAdapterBase, DataTable))
            For Each p In pairs
                ' Tables without an adapter are skipped. Their pending rows are still accepted by
                ' dataSet.AcceptChanges at the end.
                If p.Key Is Nothing Then Continue For
                ' GetChanges returns a copy that holds only the added and modified rows, with
                ' their original versions. It returns Nothing when there are none.
                Dim changes As DataTable = p.Value.GetChanges(DataRowState.Added Or DataRowState.Modified)
                If changes IsNot Nothing Then
                    n += p.Key.Update(changes)
                End If
                Dim gone As DataTable = p.Value.GetChanges(DataRowState.Deleted)
                ' Inserting at index 0 reverses the table order. If Client and Addresses both have
                ' deletions, Addresses is added later, lands in front, and so runs first.
                If gone IsNot Nothing Then deleted.Insert(0, New KeyValuePair(Of UKFormsTableAdapterBase, DataTable)(p.Key, gone))
            Next
            ' Deletes run only after every insert and update, children before parents.
            For Each p In deleted
                n += p.Key.Update(p.Value)
            Next
            ' Marks every row in the whole DataSet as unchanged. This is reached only when all the
            ' writes above succeeded, so a failure leaves every change pending.
            dataSet.AcceptChanges()
            ' The sum covers inserts, updates and deletes across all tables.
            Return n
        End Function

    End Class

End Namespace
