Imports System.Runtime.CompilerServices

Namespace VDFTypes
    ''' <summary>
    ''' The way shapes of a feeder are a Collection that is replaced whenever the ways are drawn
    ''' again; the old one is taken out of the drawing first. Before the first drawing the feeder
    ''' holds no collection yet, which leaves nothing to take out.
    ''' </summary>
    Public Module CollectionRemoval
        <Extension>
        Public Sub _remove_figure(_collection As Collection)
            If _collection Is Nothing Then Return
            ' Deleted is handed on to every child shape.
            _collection.Deleted = True
        End Sub
    End Module
End Namespace
