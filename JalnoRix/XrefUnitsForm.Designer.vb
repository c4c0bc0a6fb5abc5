Partial Class XrefUnitsForm
End Class
