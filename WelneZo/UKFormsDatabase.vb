Imports ElectricalOMCommon
Imports Mono.Data.Sqlite

''' <summary>
''' The UK forms database: one SQLite file (Mono.Data.Sqlite over the system libsqlite3) in the UK
''' forms data folder, or in the shared folder chosen in DatabaseSettings. Its schema is the
''' DataSetUKForms schema: each typed table is a database table with the same columns, created on
''' first use with the settings row.
''' </summary>
Public NotInheritable Class UKFormsDatabase

    Private Shared _filePath As String

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The database file. Unless set, the shared folder of DatabaseSettings when it is in use,
    ''' else the UK forms data folder, with GlobalData.UKFroms_DbFileName.
    ''' </summary>
    Public Shared Property FilePath As String
        Get
            If String.IsNullOrEmpty(_filePath) Then
                If GlobalData.UK_Forms_Folder_Use AndAlso Not String.IsNullOrEmpty(GlobalData.UK_Forms_Folder) Then
                    Return GlobalData.UK_Forms_Folder & GlobalData.UKFroms_DbFileName
                End If
                Return GlobalData.UKFroms_DbFile
            End If
            Return _filePath
        End Get
        Set(value As String)
            _filePath = value
        End Set
    End Property

    ''' <summary>Opens the database, creating the file and its tables when they are missing.</summary>
    Public Shared Function Open() As SqliteConnection
        Dim path As String = FilePath
        Dim dir As String = IO.Path.GetDirectoryName(path)
        If Not String.IsNullOrEmpty(dir) AndAlso Not IO.Directory.Exists(dir) Then IO.Directory.CreateDirectory(dir)
        Dim conn As New SqliteConnection("Data Source=" & path & ";Version=3;")
        conn.Open()
        CreateTables(conn)
        Return conn
    End Function

    ''' <summary>Creates each table of DataSetUKForms that the database lacks, and the settings row.</summary>
    Public Shared Sub CreateTables(conn As SqliteConnection)
        Using ds As New DataSetUKForms()
            For Each t As DataTable In ds.Tables
                Using cmd As SqliteCommand = conn.CreateCommand()
                    cmd.CommandText = CreateTableSql(t)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        ' The settings row the program reads from its first use, as the original database held it.
        Using cmd As SqliteCommand = conn.CreateCommand()
            cmd.CommandText = "INSERT INTO [Settings] ([ID]) SELECT 1 WHERE NOT EXISTS (SELECT 1 FROM [Settings])"
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The CREATE TABLE statement of one typed table.</summary>
    Friend Shared Function CreateTableSql(t As DataTable) As String
        Dim cols As New List(Of String)
        For Each c As DataColumn In t.Columns
            Dim type As String = "TEXT"
            If c.DataType Is GetType(Integer) Then
                type = "INTEGER"
            ElseIf c.DataType Is GetType(Boolean) Then
                ' As the Yes/No fields of the Access file: a missing value is stored as False.
                type = "BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0"
            ElseIf c.DataType Is GetType(Date) Then
                type = "DATETIME"
            End If
            If t.PrimaryKey.Length = 1 AndAlso t.PrimaryKey(0) Is c Then type &= " PRIMARY KEY"
            cols.Add("[" & c.ColumnName & "] " & type)
        Next
        Return "CREATE TABLE IF NOT EXISTS [" & t.TableName & "] (" & String.Join(", ", cols) & ")"
    End Function

End Class
