Partial Public Class ArcFashDataSet
End Class
