''' <summary>
''' Wraps an EngineersRow, exposes its ID and builds a three-line address from its Address1 to
''' Address3 columns.
''' </summary>
Public Class EngineerBinder

  Public _row As DataSetUKForms.EngineersRow

  Public ReadOnly Property ID As String
    Get
      Return _row.ID
    End Get
  End Property

  Public Sub New(r As DataSetUKForms.EngineersRow)
    _row = r
  End Sub


  Public Function getAddress() As String
    Return "" + _row.Address1 + vbNewLine + _row.Address2 + vbNewLine + _row.Address3 + vbNewLine
  End Function

End Class
