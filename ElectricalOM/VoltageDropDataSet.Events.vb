' The row-change event classes and delegates of the ELEMENT, Labels and TopFrame tables, written as the
' generator writes the DB table's (VoltageDropDataSet.TopFrameRowAndDBRowChangeEvent.Designer.vb).
Partial Public Class VoltageDropDataSet

    ''' <summary>
    ''' Pairs one ELEMENT row with the DataRowAction that changed it. Both are set once in the
    ''' constructor and only read afterwards. The row is held by reference, so later edits to it
    ''' show through Row.
    ''' </summary>
    Public Class ELEMENTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As ELEMENTRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Stores row and action without checks. A Nothing row is kept as given and returned by
        ''' Row.
        ''' </summary>
        Public Sub New(ByVal row As ELEMENTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As ELEMENTRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Tells which change happened, such as Add, Change or Delete, so one handler can branch on
        ''' it.
        ''' </summary>
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for ELEMENT row events: sender is the raising object and e carries the row
    ''' and its action.
    ''' </summary>
    Public Delegate Sub ELEMENTRowChangeEventHandler(ByVal sender As Object, ByVal e As ELEMENTRowChangeEvent)

    ''' <summary>
    ''' Same shape as ELEMENTRowChangeEvent, for a Labels row and its action.
    ''' </summary>
    Public Class LabelsRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As LabelsRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As LabelsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As LabelsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for Labels row events, matching the ELEMENT one.
    ''' </summary>
    Public Delegate Sub LabelsRowChangeEventHandler(ByVal sender As Object, ByVal e As LabelsRowChangeEvent)

    ''' <summary>
    ''' Same shape again, for a TopFrame row.
    ''' </summary>
    Public Class TopFrameRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As TopFrameRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' As in the other two classes, row and action are fixed here, and Row and Action below
        ''' only return them.
        ''' </summary>
        Public Sub New(ByVal row As TopFrameRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As TopFrameRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for TopFrame row events.
    ''' </summary>
    Public Delegate Sub TopFrameRowChangeEventHandler(ByVal sender As Object, ByVal e As TopFrameRowChangeEvent)
End Class
