' Describes one item flagged during certificate validation, and can bring it into view and
' highlight it. The item is either a form control or a grid cell in one of three editors (test
' results, EIC schedule, EICR schedule). For a grid cell, Field is indexed: 0 is the DB test, 1
' the row handle, 2 the column and 3 the row's object. HighLight calls Show to select the
' enclosing tab pages, then either paints the control yellow or registers itself on the editor and
' focuses the cell; ResetColor undoes this. When several editor properties are set, test results
' win, then EIC, then EICR.
Imports ElectricalOMCommon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars.Navigation
Public Class ValidationEntry


    ''' <summary>
    ''' Show's walk up the parent chain stops when it reaches this form.
    ''' </summary>
    Public __certform As CertificateForm
    Private _Field As Object
    Public Property Field As Object
        Get
            Return _Field
        End Get
        Set(value As Object)
            _Field = value
        End Set
    End Property

    Private _DB_TestResults As DB_TestResults
    Public Property DB_TestResults() As DB_TestResults
        Get
            Return _DB_TestResults
        End Get
        Set(value As DB_TestResults)
            _DB_TestResults = value
        End Set
    End Property

    Private _ScheduleEIC As ScheduleOfInspectionItems
    Public Property ScheduleEIC() As ScheduleOfInspectionItems
        Get
            Return _ScheduleEIC
        End Get
        Set(value As ScheduleOfInspectionItems)
            _ScheduleEIC = value
        End Set
    End Property

    Private _ScheduleEICR As ScheduleOfInspectionItemsCondition
    Public Property ScheduleEICR() As ScheduleOfInspectionItemsCondition
        Get
            Return _ScheduleEICR
        End Get
        Set(value As ScheduleOfInspectionItemsCondition)
            _ScheduleEICR = value
        End Set
    End Property


    ''' <summary>
    ''' A control uses its description from the form's DicControlDesc. A test-results cell is
    ''' labelled "circuit description: column" from Field(3) and Field(2), and a schedule cell is
    ''' simply "Outcome". A control missing from the dictionary falls through to the later branches,
    ''' usually ending at "Text".
    ''' </summary>
    Public Function FieldName(_c As CertificateForm) As String
        If (TypeOf Field Is Control) AndAlso _c.DicControlDesc.ContainsKey(Field) Then
            Return _c.DicControlDesc(Field)
        ElseIf Me.DB_TestResults IsNot Nothing Then
            Return CType(Field(3), DBRow).DescriptionCircuitNo & ": " & Field(2).ToString
        ElseIf Me.ScheduleEIC IsNot Nothing Then
            Return "Outcome"
        ElseIf Me.ScheduleEICR IsNot Nothing Then
            Return "Outcome"
        Else
            Return "Text"
        End If
    End Function

    Public ReadOnly Property IsControl
        Get
            Return Me.Field IsNot Nothing AndAlso TypeOf Me.Field Is Control
        End Get
    End Property

    ''' <summary>
    ''' Keeps the control's colour from before highlighting so ResetColor can restore it.
    ''' </summary>
    Public __originaColour As Color

    Public Sub HighLight()
        Me.Show()
        If (TypeOf Field Is Control) Then
            Dim c As Control = Field
            ' Not saving when the control is already yellow stops a repeated HighLight from
            ' recording yellow as the original colour.
            If c.BackColor <> Color.Yellow Then
                __originaColour = c.BackColor
            End If
            c.BackColor = Color.Yellow
        Else
            If Me.DB_TestResults IsNot Nothing Then
                ' The editor's entry and flag are set before RefreshRowCell, so the repaint knows
                ' which cell is under validation. The row is made visible and focused by handle
                ' Field(1), and the column by Field(2).
                Me.DB_TestResults._underValidationEntry = Me
                Me.DB_TestResults._underValidation = True
                Me.DB_TestResults.ComboboxDBs.SelectedItem = Field(0)
                Me.DB_TestResults.BandedGridView1.MakeColumnVisible(Field(2))
                Me.DB_TestResults.BandedGridView1.MakeRowVisible(Field(1))
                Me.DB_TestResults.BandedGridView1.FocusedRowHandle = Field(1)
                Me.DB_TestResults.BandedGridView1.RefreshRowCell(Field(1), Field(2))
            ElseIf Me.ScheduleEIC IsNot Nothing Then
                Me.ScheduleEIC._underValidationEntry = Me
                Me.ScheduleEIC._underValidation = True
                Me.ScheduleEIC.GridView1.MakeColumnVisible(Field(2))
                Me.ScheduleEIC.GridView1.MakeRowVisible(Field(1))
                Me.ScheduleEIC.GridView1.FocusedRowHandle = Field(1)
                Me.ScheduleEIC.GridView1.RefreshRowCell(Field(1), Field(2))
            ElseIf Me.ScheduleEICR IsNot Nothing Then
                Me.ScheduleEICR._underValidationEntry = Me
                Me.ScheduleEICR._underValidation = True
                Me.ScheduleEICR.GridView1.MakeColumnVisible(Field(2))
                Me.ScheduleEICR.GridView1.MakeRowVisible(Field(1))
                Me.ScheduleEICR.GridView1.FocusedRowHandle = Field(1)
                Me.ScheduleEICR.GridView1.RefreshRowCell(Field(1), Field(2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the editor's validation state and repaints the cell. Refresh is forced when this
    ''' entry is the one currently registered, so its cell is redrawn even if the caller passed
    ''' False.
    ''' </summary>
    Public Sub ResetColor(Optional refresh As Boolean = True)
        If (TypeOf Field Is Control) Then
            CType(Field, Control).BackColor = __originaColour
        ElseIf Me.DB_TestResults IsNot Nothing Then
            If Me.DB_TestResults._underValidationEntry Is Me Then
                refresh = True
            End If
            Me.DB_TestResults._underValidation = False
            Me.DB_TestResults._underValidationEntry = Nothing
            If refresh Then
                Me.DB_TestResults.BandedGridView1.RefreshRowCell(Field(1), Field(2))
            End If
        ElseIf Me.ScheduleEIC IsNot Nothing Then
            If Me.ScheduleEIC._underValidationEntry Is Me Then
                refresh = True
            End If
            Me.ScheduleEIC._underValidation = False
            Me.ScheduleEIC._underValidationEntry = Nothing
            If refresh Then
                Me.ScheduleEIC.GridView1.RefreshRowCell(Field(1), Field(2))
            End If
        ElseIf Me.ScheduleEICR IsNot Nothing Then
            If Me.ScheduleEICR._underValidationEntry Is Me Then
                refresh = True
            End If
            Me.ScheduleEICR._underValidation = False
            Me.ScheduleEICR._underValidationEntry = Nothing
            If refresh Then
                Me.ScheduleEICR.GridView1.RefreshRowCell(Field(1), Field(2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects each TabNavigationPage on the parent chain, starting at the control's parent (or at
    ''' Page for grid entries) and stopping at __certform, and scrolls a control into view. A
    ''' control returns Visible and Enabled after the walk, a grid entry returns True, and anything
    ''' else returns False.
    ''' </summary>
    Public Function Show(Optional init As Boolean = False) As Boolean

        ' With init, grid entries return True at once without switching any tab.
        If init AndAlso (Me.DB_TestResults IsNot Nothing OrElse Me.ScheduleEIC IsNot Nothing OrElse Me.ScheduleEICR IsNot Nothing) Then
            Return True
        End If

        Dim fieldControl As Control
        Dim c As Control = Page
        If Me.Field IsNot Nothing AndAlso TypeOf Me.Field Is Control Then
            fieldControl = Me.Field
            c = fieldControl.Parent
            ' A disabled control returns False before any tab is switched.
            If Not fieldControl.Enabled Then Return False
        End If

        While c IsNot Nothing AndAlso c IsNot __certform


            If TypeOf c Is TabNavigationPage Then
                Dim T As TabNavigationPage = c
                ' The page's parent is cast to TabPane. Selecting every page along the chain makes
                ' nested tabs reveal the target.
                CType(c.Parent, TabPane).SelectedPage = c
                If fieldControl IsNot Nothing Then
                    T.ScrollControlIntoView(fieldControl)
                End If
            End If

            c = c.Parent
        End While
        ' Visible is read only after the tabs are selected, because a control on a hidden page
        ' reports itself as not visible.
        If Not fieldControl Is Nothing Then
            Return fieldControl.Visible AndAlso fieldControl.Enabled
        ElseIf Me.DB_TestResults IsNot Nothing OrElse Me.ScheduleEIC IsNot Nothing OrElse Me.ScheduleEICR IsNot Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    Private _Page As Object
    Public Property Page As Object
        Get
            Return _Page
        End Get
        Set(value As Object)
            _Page = value
        End Set
    End Property

    ''' <summary>
    ''' For grid entries, the caption is followed by the DB test name, or by the inspected item's
    ''' number and description; Page must then be a TabNavigationPage or the cast throws. Other
    ''' entries give the caption, or "" when Page isn't a tab page.
    ''' </summary>
    Public ReadOnly Property PageName As String
        Get
            If Me.DB_TestResults IsNot Nothing Then
                Return CType(Page, TabNavigationPage).Caption & ": " & CType(Field(0), DBTest).ToString
            ElseIf Me.ScheduleEIC IsNot Nothing OrElse Me.ScheduleEICR IsNot Nothing Then
                Return CType(Page, TabNavigationPage).Caption & ": " & CType(Field(3), InspectedItem).No & " " & CType(Field(3), InspectedItem).Description
            Else
                If TypeOf Page Is TabNavigationPage Then
                    Return CType(Page, TabNavigationPage).Caption
                Else
                    Return ""
                End If
            End If

        End Get
    End Property

    Private _Type As String
    Public Property Type As String
        Get
            Return _Type
        End Get
        Set(value As String)
            _Type = value
        End Set
    End Property
End Class
