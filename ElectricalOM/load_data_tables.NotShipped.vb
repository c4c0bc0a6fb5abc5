' STAND-IN: the cable rating tables these loaders fill (the other loaders of load_data_tables, e.g.
' load_tables4D3, show their form) are not in the sources and can't be had here. Each loader adds
' nothing, so getTableOfCable finds no entry for these codes, as its own comment allows.
Partial Module load_data_tables

    Friend Function load_tables4K1(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

    Friend Function load_tables4K4(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

    Friend Function load_tables4L1(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

    Friend Function load_tables4L4(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

    Friend Function load_17_tables4K1(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

    Friend Function load_17_tables4K3(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

    Friend Function load_17_tables4K4(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

    Friend Function load_17_tables4L1(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

    Friend Function load_17_tables4L3(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

    Friend Function load_17_tables4L4(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

    Friend Function load_tablesPVC_SWA_ECC(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

    Friend Function load_tablesXLPE_SWA_ECC(ByVal TABLES As Hashtable)
        Return Nothing
    End Function

End Module
