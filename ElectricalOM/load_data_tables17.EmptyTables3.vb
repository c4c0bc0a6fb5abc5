' Builds and returns a new, empty Hashtable on every call to load_17_tables_3.
Partial Module load_data_tables17
    Public Function load_17_tables_3() As Hashtable
        Dim data_tables As New Hashtable

        Return data_tables
    End Function
End Module
