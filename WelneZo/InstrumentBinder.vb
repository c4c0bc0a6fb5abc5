''' <summary>
''' Wraps an InstrumentRow and exposes that row's ID as a read-only property.
''' </summary>
Public Class InstrumentBinder

  Public _row As DataSetUKForms.InstrumentRow

  Public ReadOnly Property ID As String
    Get
      Return _row.ID
    End Get
  End Property

  Public Sub New(r As DataSetUKForms.InstrumentRow)
    _row = r
  End Sub

End Class
