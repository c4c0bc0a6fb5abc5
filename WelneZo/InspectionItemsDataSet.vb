''' <summary>
''' The in-memory data set the schedules of inspection print from: categories, and their items
''' joined to them through Category_Item (Category.Key = Item.ParentKey). The schedule forms fill
''' it; the inspection-items reports bind to "Category" and "Category.Category_Item".
''' </summary>
<System.ComponentModel.DesignerCategory("code")>
Partial Public Class InspectionItemsDataSet
    Inherits DataSet

    ''' <summary>
    ''' Both tables are created once in the constructor and never replaced; the constructor sets
    ''' them through the backing fields _Category and _Item.
    ''' </summary>
    Public ReadOnly Property Category As CategoryDataTable
    Public ReadOnly Property Item As ItemDataTable

    Public Sub New()
        DataSetName = "InspectionItemsDataSet"
        _Category = New CategoryDataTable()
        _Item = New ItemDataTable()
        Tables.Add(_Category)
        Tables.Add(_Item)
        ' The relation is created without constraints, so no unique key is put on Category.Key and
        ' no foreign key on Item.ParentKey. An item whose ParentKey matches no category can still
        ' be added, and duplicate category keys are accepted.
        Relations.Add(New DataRelation("Category_Item", _Category.Columns("Key"), _Item.Columns("ParentKey"), False))
    End Sub

    Public Class CategoryDataTable
        Inherits TypedTableBase(Of CategoryRow)

        Public Sub New()
            TableName = "Category"
            Columns.Add("No", GetType(String))
            Columns.Add("Description", GetType(String))
            Columns.Add("Key", GetType(String))
            ' The False defaults keep new rows free of DBNull in these columns, which the Boolean
            ' getters need because CBool cannot convert DBNull.
            Columns.Add("IsMain", GetType(Boolean)).DefaultValue = False
            Columns.Add("Exclude", GetType(Boolean)).DefaultValue = False
        End Sub

        ''' <summary>
        ''' Shadows the untyped NewRow. The cast holds because NewRowFromBuilder builds a
        ''' CategoryRow, and the row stays detached until AddCategoryRow adds it.
        ''' </summary>
        Public Shadows Function NewRow() As CategoryRow
            Return CType(MyBase.NewRow(), CategoryRow)
        End Function

        ''' <summary>
        ''' Rows.Add throws if the row already belongs to a table.
        ''' </summary>
        Public Sub AddCategoryRow(row As CategoryRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' The DataTable calls this for each new row, which is how rows of this table become
        ''' CategoryRow instances.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New CategoryRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(CategoryRow)
        End Function
    End Class

    Public Class CategoryRow
        Inherits DataRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property No As String
            Get
                ' A null cell reads back as Nothing instead of failing on the CStr cast;
                ' Description and Key follow the same pattern.
                Return If(IsNull("No"), Nothing, CStr(Me("No")))
            End Get
            Set(value As String)
                Me("No") = value
            End Set
        End Property
        Public Property Description As String
            Get
                Return If(IsNull("Description"), Nothing, CStr(Me("Description")))
            End Get
            Set(value As String)
                Me("Description") = value
            End Set
        End Property
        Public Property Key As String
            Get
                Return If(IsNull("Key"), Nothing, CStr(Me("Key")))
            End Get
            Set(value As String)
                Me("Key") = value
            End Set
        End Property
        Public Property IsMain As Boolean
            Get
                ' Not null-checked, unlike the text properties; it relies on the column default
                ' for new rows.
                Return CBool(Me("IsMain"))
            End Get
            Set(value As Boolean)
                Me("IsMain") = value
            End Set
        End Property
        Public Property Exclude As Boolean
            Get
                Return CBool(Me("Exclude"))
            End Get
            Set(value As Boolean)
                Me("Exclude") = value
            End Set
        End Property
    End Class

    Public Class ItemDataTable
        Inherits TypedTableBase(Of ItemRow)

        Public Sub New()
            TableName = "Item"
            ' The seven text columns are all String. IsCategory and Exclude follow with False
            ' defaults, as in CategoryDataTable.
            For Each name As String In {"ParentKey", "Key", "No", "Outcome", "Description", "Comment", "Engineer"}
                Columns.Add(name, GetType(String))
            Next
            Columns.Add("IsCategory", GetType(Boolean)).DefaultValue = False
            Columns.Add("Exclude", GetType(Boolean)).DefaultValue = False
        End Sub

        ''' <summary>
        ''' Same typed wrapper as in CategoryDataTable; the cast holds because NewRowFromBuilder
        ''' below builds an ItemRow.
        ''' </summary>
        Public Shadows Function NewRow() As ItemRow
            Return CType(MyBase.NewRow(), ItemRow)
        End Function

        Public Sub AddItemRow(row As ItemRow)
            Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New ItemRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ItemRow)
        End Function
    End Class

    Public Class ItemRow
        Inherits DataRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Shared by the text getters: a DBNull cell gives Nothing, and any other value is cast to
        ''' String.
        ''' </summary>
        Private Function Text(column As String) As String
            Return If(IsNull(column), Nothing, CStr(Me(column)))
        End Function

        Public Property ParentKey As String
            Get
                Return Text("ParentKey")
            End Get
            Set(value As String)
                Me("ParentKey") = value
            End Set
        End Property
        Public Property Key As String
            Get
                Return Text("Key")
            End Get
            Set(value As String)
                Me("Key") = value
            End Set
        End Property
        Public Property No As String
            Get
                Return Text("No")
            End Get
            Set(value As String)
                Me("No") = value
            End Set
        End Property
        Public Property Outcome As String
            Get
                Return Text("Outcome")
            End Get
            Set(value As String)
                Me("Outcome") = value
            End Set
        End Property
        Public Property Description As String
            Get
                Return Text("Description")
            End Get
            Set(value As String)
                Me("Description") = value
            End Set
        End Property
        Public Property Comment As String
            Get
                Return Text("Comment")
            End Get
            Set(value As String)
                Me("Comment") = value
            End Set
        End Property
        Public Property Engineer As String
            Get
                Return Text("Engineer")
            End Get
            Set(value As String)
                Me("Engineer") = value
            End Set
        End Property
        Public Property IsCategory As Boolean
            Get
                ' As with the category flags, CBool depends on the column default to keep DBNull
                ' out.
                Return CBool(Me("IsCategory"))
            End Get
            Set(value As Boolean)
                Me("IsCategory") = value
            End Set
        End Property
        Public Property Exclude As Boolean
            Get
                Return CBool(Me("Exclude"))
            End Get
            Set(value As Boolean)
                Me("Exclude") = value
            End Set
        End Property
    End Class

End Class
