' Lets the user pick a busbar manufacturer, then a product family filtered by FilterMaterial, from
' two combo boxes. buildTree fills the manufacturer list behind the underBuild guard and then
' selects the leading "Generic" entry, whose change event makes BuildFamelies refill the family
' list. A family change raises SelectionChange unless RefreshingList is set. When a manufacturer
' has no family of the current material, ChangeMaterial can be raised, and getSelectedBusbar reads
' busbars of the selected family.
Imports ElectricalOMCommon
Imports DevExpress.XtraEditors

Public Class BTSSelection

    ''' <summary>
    ''' BuildFamelies leaves out every family whose Material differs from this value.
    ''' </summary>
    Friend FilterMaterial As BusbarBinder.EnumBusbarMaterial = BusbarBinder.EnumBusbarMaterial.Cu
    ''' <summary>
    ''' While True, family changes raise no SelectionChange and an empty family list raises no
    ''' ChangeMaterial.
    ''' </summary>
    Friend RefreshingList As Boolean 'Flag used when the list is just refreshed
    Friend isInit As Boolean = False
    Private underBuild As Boolean 'Flag used when the form is under build and no change event has to be fired

    Public Event ChangeMaterial()

    Public Sub init()
        ' Later calls do nothing, so a rebuild after the first call needs buildTree directly.
        If isInit Then Return
        Call SetCulture(True)
        Call buildTree()
        isInit = True
    End Sub
    Friend Sub buildTree()

        ' Items.Clear resets the selection, and the guard keeps that change from rebuilding
        ' families from a half-filled list.
        underBuild = True

        ComboBoxManufacture.Items.Clear()
        ComboBoxFamely.Items.Clear()

        ComboBoxManufacture.Items.Add("Generic") 'We add a generic element for generic defined data
        For Each myManu As BusbarManufactureBinder In Busbars_Manufactures
            If myManu.Hidden Then Continue For
            ComboBoxManufacture.Items.Add(myManu)
        Next

        underBuild = False
        ' Set after the guard is cleared so the change event fires, and BuildFamelies shows the
        ' generic placeholder.
        ComboBoxManufacture.SelectedIndex = 0 'Set to 0, generic.

    End Sub

    Public Sub RaiseSelectedManufactureChanged()
        ' Only for a real manufacturer: it refilters the families and, while refreshing, puts back
        ' the earlier family, matched by IndexOf equality.
        If ComboBoxManufacture.SelectedIndex > 0 Then
            Dim mySelF = ComboBoxFamely.SelectedItem
            ComboBoxManufacture_SelectedIndexChanged(ComboBoxManufacture, New System.EventArgs)
            If RefreshingList Then
                If mySelF IsNot Nothing AndAlso ComboBoxFamely.Items.Count > 0 Then
                    Dim idx As Integer = ComboBoxFamely.Items.IndexOf(mySelF)
                    If idx >= 0 Then
                        ComboBoxFamely.SelectedIndex = idx
                    End If
                End If
            End If
        End If
    End Sub

    Public Function BuildFamelies()
        Dim result

        ' Taken before Clear, which drops the selection, so a family still present after filtering
        ' stays selected.
        Dim selF = ComboBoxFamely.SelectedItem

        ComboBoxFamely.Items.Clear()
        If TypeOf (ComboBoxManufacture.SelectedItem) Is BusbarManufactureBinder Then
            Dim selM As BusbarManufactureBinder = ComboBoxManufacture.SelectedItem

            ' The family list is looked up with the selected manufacturer object as key.
            For Each famItem As BusbarFamelyBinder In Busbars_Manufactures_Famelies.Item(ComboBoxManufacture.SelectedItem)
                If famItem.Material <> Me.FilterMaterial Then Continue For 'Filter results
                If famItem.Hidden Then Continue For 'Hide element
                ComboBoxFamely.Items.Add(famItem)
            Next

            If ComboBoxFamely.Items.Count > 0 Then
                If selF IsNot Nothing AndAlso ComboBoxFamely.Items.IndexOf(selF) >= 0 Then
                    ComboBoxFamely.SelectedIndex = ComboBoxFamely.Items.IndexOf(selF)
                Else
                    ComboBoxFamely.SelectedIndex = 0
                End If
                Panel2.Visible = True
            Else
                'E non ho modo di vedere nessun dato allora lo cambio automaticamente... 
                If RefreshingList = False AndAlso FilterMaterial = BusbarBinder.EnumBusbarMaterial.Cu AndAlso ComboBoxManufacture.SelectedIndex = 1 Then 'Ricerco se canbiare il materiale
                    RaiseEvent ChangeMaterial()
                ElseIf RefreshingList = False AndAlso Not isGeneric() AndAlso Not isGenericAl() Then 'Ricerco se canbiare il materiale
                    RaiseEvent ChangeMaterial()
                ElseIf FilterMaterial = BusbarBinder.EnumBusbarMaterial.Al Then 'ricerco se è generico
                    ComboBoxManufacture.SelectedIndex = 1
                    Panel2.Visible = True
                Else
                    Panel2.Visible = False
                    ComboBoxManufacture.SelectedIndex = 0
                End If
            End If
        Else
            ' The generic entry has no families, so a placeholder is selected. This still raises
            ' SelectionChange unless refreshing.
            Panel2.Visible = False
            ComboBoxFamely.Items.Add("-------")
            ComboBoxFamely.SelectedIndex = 0
        End If

        Return result
    End Function

    Private Sub ComboBoxManufacture_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxManufacture.SelectedIndexChanged

        If underBuild = True Then Exit Sub
        Call BuildFamelies()

    End Sub

    Public Shadows Event SelectionChange()

    Public Function getSelectedBusbar(index As Integer) As BusbarBinder
        ' For a real manufacturer, index must lie within the busbar list of the selected family.
        If isGeneric() Then Return Nothing
        Return Busbars_Famelies_Busbars.Item(ComboBoxFamely.SelectedItem)(index)
    End Function

    Public Function isGeneric() As Boolean
        ' True only when the plain "Generic" string is selected. With no selection it is False.
        If Me.ComboBoxManufacture.SelectedIndex >= 0 Then
            If TypeOf (Me.ComboBoxManufacture.SelectedItem) IsNot BusbarManufactureBinder Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Public Function isGenericAl() As Boolean
        If Me.ComboBoxManufacture.SelectedIndex >= 0 Then
            ' The aluminium generic is a real manufacturer entry, recognised by its Description,
            ' so isGeneric is False for it.
            If TypeOf (Me.ComboBoxManufacture.SelectedItem) Is BusbarManufactureBinder AndAlso DirectCast(Me.ComboBoxManufacture.SelectedItem, BusbarManufactureBinder).Description = "Generic (Aluminium)" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Private Sub ComboBoxFamely_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxFamely.SelectedIndexChanged
        If underBuild = True Then Exit Sub
        ' Keeps selections set by code during a refresh from notifying listeners.
        If RefreshingList = True Then Exit Sub

        RaiseEvent SelectionChange()
    End Sub

    Private Sub ComboBoxManufacture_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ComboBoxManufacture.DrawItem
        If underBuild = True Then Exit Sub


        ' Index is -1 when there is no item to draw, so nothing is painted.
        Dim index As Integer = e.Index 'Avoid already selected elements
        If index >= 0 Then


            'Draw the background For the dropdown elements
            e.DrawBackground()

            'Select the required object the first Item (the label) will have the -cable name, the other the found elements
            Dim myBus As BusbarManufactureBinder
            Dim myTxt As String

            ' The "Generic" string shows as "Generic (Copper)", and manufacturers show their
            ' Description.
            If TypeOf (Me.ComboBoxManufacture.Items.Item(index)) Is BusbarManufactureBinder Then
                myBus = DirectCast(Me.ComboBoxManufacture.Items.Item(index), BusbarManufactureBinder)
                myTxt = myBus.Description
            Else
                myTxt = "Generic (Copper)"
            End If

            Dim X As Integer = e.Bounds.Location.X
            Dim Y As Integer = e.Bounds.Location.Y
            TextRenderer.DrawText(e.Graphics,
                                         myTxt,
                                         e.Font,
                                         New Point(X, Y),
                                         e.ForeColor)

        End If
    End Sub

#Region "Public values"
#End Region
End Class
