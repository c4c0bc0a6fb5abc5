' Both helpers store values under the key Method/entry, where entry is item i of the Method list
' in TABLES(codeA), then advance the caller's i so that repeated calls walk that list in order.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports ElectricalOMCommon

Partial Module load_data_tables

    Private Sub AddIt(ByVal TABLES As Hashtable, ByVal codeA As String, ByVal codeB As String, ByVal Method As String, ByRef i As Integer, ByVal Ib As Double)

        ' With Method "M1" and item i equal to "A", Ib is stored under "M1/A".
        TABLES(codeA).add(Method & "/" & TABLES(codeA).item(Method).item(i), Ib)
        i = i + 1

    End Sub

    Private Sub AddVd(ByVal TABLES As Hashtable, ByVal codeA As String, ByVal codeB As String, ByVal Method As String, ByRef i As Integer, ByVal r As Double, ByVal x As Double)

        TABLES(codeB).add(Method & "/" & TABLES(codeA).item(Method).item(i), New ArrayList)

        ' r is added before x, so the list holds r at index 0 and x at index 1.
        TABLES(codeB).ITEM(Method & "/" & TABLES(codeA).item(Method).item(i)).add(r)
        TABLES(codeB).ITEM(Method & "/" & TABLES(codeA).item(Method).item(i)).add(x)

        i = i + 1

    End Sub

End Module
