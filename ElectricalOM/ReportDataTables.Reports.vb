' The constructors of five report data tables, in the form the typed DataSet generator writes them
' (their columns, InitClass and InitVars stand in the other files of each data set): the data sets
' create these tables with New, which must build their columns.

Partial Public Class BoardScheduleDataSet
    Partial Public Class DBDataTable
        Public Sub New()
            MyBase.New
            Me.TableName = "DB"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
    End Class
End Class

Partial Public Class AnalyticalCalculationsDataSet
    Partial Public Class ELEMENTDataTable
        Public Sub New()
            MyBase.New
            Me.TableName = "ELEMENT"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
    End Class
End Class

Partial Public Class BTSreportData
    Partial Public Class BTSDataTable
        Public Sub New()
            MyBase.New
            Me.TableName = "BTS"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
    End Class
End Class

Partial Public Class DataSetBoards
    Partial Public Class BoardDataTable
        Public Sub New()
            MyBase.New
            Me.TableName = "Board"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
    End Class
End Class

Partial Public Class LightingColumnsData
    Partial Public Class ColumnDataTable
        Public Sub New()
            MyBase.New
            Me.TableName = "Column"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
    End Class
End Class
