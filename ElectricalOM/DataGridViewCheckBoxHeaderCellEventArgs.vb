''' <summary>
''' Event arguments that carry a checked value fixed at construction and a settable Handled flag, on
''' top of the Cancel flag from CancelEventArgs. Handlers report back by setting Cancel or Handled,
''' while Checked cannot change after creation. When no cancel argument is given, Cancel starts
''' false.
''' </summary>
Public Class DataGridViewCheckBoxHeaderCellEventArgs
    Inherits System.ComponentModel.CancelEventArgs
#Region "Construction"
    Sub New(ByVal checkedValue As Boolean)
        Me._Checked = checkedValue
    End Sub

    Sub New(ByVal checkedValue As Boolean, ByVal [cancel] As Boolean)
        MyBase.New([cancel])
        Me._Checked = checkedValue
    End Sub
    Sub New(ByVal checkedValue As Boolean, ByVal handled As Boolean, ByVal [cancel] As Boolean)
        MyBase.New([cancel])
        Me._Checked = checkedValue
        Me._Handled = handled
    End Sub
#End Region


#Region "Public Property"
    Private _Checked As Boolean = False
    ReadOnly Property [Checked]() As Boolean
        Get
            Return Me._Checked
        End Get
    End Property

    Private _Handled As Boolean = False
    Property [Handled]() As Boolean
        Get
            Return Me._Handled
        End Get
        Set(ByVal Value As Boolean)
            Me._Handled = Value
        End Set
    End Property
#End Region


End Class
