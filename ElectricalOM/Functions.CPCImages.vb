Partial Module Functions
    ''' <summary>
    ''' The conduit and trunking CPC diagrams, looked up in My.Resources by name ("CONDUIT",
    ''' "CONDUITSEPARATE", "TRUNKING", "TRUNKINGSEPARATE") and kept in cpc_bmp_dic. Nothing when
    ''' the resources hold no image of that name.
    ''' </summary>
    Friend Function geCPCImages(key As String) As Bitmap
        Dim bmp As Bitmap = Nothing
        If Not cpc_bmp_dic.TryGetValue(key, bmp) Then
            bmp = TryCast(My.Resources.ResourceManager.GetObject(key), Bitmap)
            cpc_bmp_dic(key) = bmp
        End If
        Return bmp
    End Function
End Module
