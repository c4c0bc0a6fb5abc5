Namespace Elements
    ''' <summary>Kinds of a distribution board node (db.kind holds them as text).</summary>
    Public NotInheritable Class KIND
        ''' <summary>A plain distribution board, neither junction box nor switch nor transformer.</summary>
        Public Const Business As String = "0"
    End Class
End Namespace
