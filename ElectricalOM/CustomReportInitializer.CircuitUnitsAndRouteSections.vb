' Tallies circuit units and cable route sections into a Hashtable keyed by description, each key
' holding a nested Hashtable with Quantity, Cost, cleanDesc and EquipmentType. Final and
' distribution circuits share _add_unit, which also stores the grid row Index and adds a zero-cost
' grid row the first time a key appears. Route sections add no grid row and store PartNo instead.
' Every call, whether it creates or repeats an entry, ends by passing the entry to _boq_sort.
Partial Module CustomReportInitializer

    ''' <summary>
    ''' Counts one piece per final circuit, keyed by its final circuit type. Spare ways add nothing.
    ''' </summary>
    Private Sub AddFinalCircuitUnit(element As element, HashTable As Hashtable, mc As MaterialCost, Optional GroupEquipType As Boolean = False)
        If element.TypeElement IsNot Nothing AndAlso element.TypeElement.IsSpare Then Return
        ' When there is no type element, the spare check above is skipped and the kind description
        ' becomes the key.
        Dim key As String = If(element.TypeElement IsNot Nothing, element.TypeElement.Description, element.kind_description)
        _add_unit(element, key, HashTable, mc.DataGridFinalCircuitUnits, GroupEquipType)
    End Sub

    ''' <summary>
    ''' Counts one piece per board or connection, keyed by its kind.
    ''' </summary>
    Private Sub AddDistributionCircuitUnit(element As element, HashTable As Hashtable, mc As MaterialCost, Optional GroupEquipType As Boolean = False)
        _add_unit(element, element.kind_description, HashTable, mc.DataGridDistributionCircuitUnits, GroupEquipType)
    End Sub

    Private Sub _add_unit(element As element, key As String, HashTable As Hashtable, grid As DataGridView, GroupEquipType As Boolean)
        ' An empty key is never counted, so elements with no description add nothing.
        If String.IsNullOrEmpty(key) Then Return
        ' Applied before any tag prefix, so existing and new units never merge.
        If element.ExcludeFromChecks Then key = "[Existing] " & key
        Dim cleanDescription As String = Nothing
        If GroupEquipType Then
            cleanDescription = key
            If element._EqTag IsNot Nothing Then key = element._EqTag & key
        End If
        If HashTable.ContainsKey(key) Then
            HashTable(key)("Quantity") += 1
        Else
            HashTable.Add(key, New Hashtable)
            HashTable(key).Add("Quantity", 1)
            HashTable(key).Add("Cost", 0)
            ' Read before Rows.Add, so it equals the index of the row added below; keep this
            ' order.
            HashTable(key).Add("Index", grid.Rows.Count)
            HashTable(key).Add("cleanDesc", cleanDescription)
            HashTable(key).Add("EquipmentType", element._EqTag)
            grid.Rows.Add({key, 0.0})
        End If
        _boq_sort(HashTable(key), 0, element.it)
    End Sub

    ''' <summary>
    ''' Counts the pieces of each cable route section (section and description, see
    ''' CableRoute.BoQString): the route multiplier times the parallel cables.
    ''' </summary>
    Private Sub AddCableRouteSections(element As element, HashTable As Hashtable, Optional GroupEquipType As Boolean = False)
        If element.TypeElement IsNot Nothing AndAlso element.TypeElement.IsSpare Then Return
        If element.HideConductor OrElse element.Routes Is Nothing Then Return
        For Each cr As CableRoute In element.Routes
            ' Sections with a zero or negative multiplier are skipped rather than counted as zero.
            If cr.Multiplier <= 0 Then Continue For
            Dim key As String = cr.BoQString()
            Dim cleanDescription As String = Nothing
            If GroupEquipType Then
                cleanDescription = key
                If element._EqTag IsNot Nothing Then key = element._EqTag & key
            End If
            ' For example, multiplier 2 with 3 parallel cables adds 6 pieces to the key.
            Dim q As Double = cr.Multiplier * element.ParallelCables
            If HashTable.ContainsKey(key) Then
                HashTable(key)("Quantity") += q
            Else
                HashTable.Add(key, New Hashtable)
                HashTable(key).Add("Quantity", q)
                HashTable(key).Add("PartNo", cr.Section)
                HashTable(key).Add("Cost", 0)
                HashTable(key).Add("cleanDesc", cleanDescription)
                HashTable(key).Add("EquipmentType", element._EqTag)
            End If
            ' The route's own S1 is used when positive; otherwise the element's s1 is used.
            _boq_sort(HashTable(key), 0, If(cr.S1 > 0, cr.S1, element.s1), cr.Length)
        Next
    End Sub

End Module
