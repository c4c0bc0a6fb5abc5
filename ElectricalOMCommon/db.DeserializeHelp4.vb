Imports System.Runtime.Serialization

Partial Public Class db

    ''' <summary>
    ''' Serialization constructor, as element's: the base restores the tree node, then each stored
    ''' entry goes to SerializeEntryDB, which hands the names it does not know to the element loader.
    ''' </summary>
    Public Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
        If info.ObjectType.Name = "db" Then
            Dim infoEnum As SerializationInfoEnumerator = info.GetEnumerator
            While infoEnum.MoveNext
                SerializeEntryDB(infoEnum.Current, info)
            End While
        End If
        ' The load lists the calculation fills are not saved: empty, to be set up, as a new board's.
        loads = New Hashtable
        _loads_need_init = True
    End Sub

End Class
