Imports ElectricalOM.GeneralFunctions
Public Class ScottShapes
    Friend _dataGridView As DataGridView 'Can change this to set by calling Form

    Friend _FormTitle As String
    ''' <summary>
    ''' Setting the title also updates the window caption.
    ''' </summary>
    Property FormTitle() As String
        Get
            Return _FormTitle
        End Get
        Set(ByVal Value As String)
            _FormTitle = Value
            Me.Text = _FormTitle

        End Set
    End Property

    'Load Table once shapes have been listed
    'Called from frmPlanDesignDrawing 
    Friend Sub setupDatagridView(ByVal Table As DataTable,
                                      ByVal ParentForm As Form) 'Form Offsets

        ' The data source is set first because the height below reads the grid's first row.
        dgvAllTransojinShapes.DataSource = Table

        'To ensure that the form height does not extend past the screen height 
        'We consider the row height of the table. if this is too tall we will require scroll bars.
        'Need to do this after the datasource is set
        If Table IsNot Nothing Then
            'This code should ideally consider row heights - look up FormAtScreenHeight to do this
            Me.Size = GeneralFunctions.FormAtScreenHeight(Table.Columns.Count, dgvAllTransojinShapes.Rows(0).Height, Me.MinimumSize.Height + 50, Me.MinimumSize.Width + 10)

        End If

        'Now Size the width of the grid based on the number of columns
        If dgvAllTransojinShapes.Columns.Count > 0 Then
            ' Width is set after Size, so the grid-based width replaces the width chosen by
            ' FormAtScreenHeight.
            Dim wid As Integer = GetGridWidthFromTextBoxColumn(dgvAllTransojinShapes, 500)

            Me.Width = wid

        End If

        ' Without a parent form, the form keeps its current location.
        If ParentForm IsNot Nothing Then
            'positioning form against parent form
            GeneralFunctions.PositionFormOnScreen(Me, ParentForm)
        End If

    End Sub
End Class
