' Models one inspection checklist entry, which is either a category heading or an item under one,
' holding its stored outcome plus attached observations and limitations. Copies are made by
' reflection, from InsepctionItemBase objects or from existing items. The list copiers clone every
' category item first, then point each child's Category at the cloned parent so the new list has
' its own hierarchy, and give every copy the same owner in _Ref. Read-only properties derive
' observation counts, classification outcomes and a report label from that state, and category
' items return empty outcomes.
Imports UKFormsShares

<Serializable>
Public Class InspectedItem
    ''' <summary>
    ''' Copies each public read/write property of base's runtime type onto a new item by name,
    ''' skipping Category so the caller can rebuild it; every such name must also exist here, since
    ''' GetProperty would otherwise return Nothing. Read-only lists such as Observations are not
    ''' copied.
    ''' </summary>
    Public Shared Function CloneFromBase(base As InsepctionItemBase) As InspectedItem
        Dim ret = New InspectedItem()
        Dim properties = base.GetType().GetProperties()

        For Each prop In properties
            If prop.CanRead AndAlso prop.CanWrite AndAlso prop.Name <> "Category" Then
                ret.GetType().GetProperty(prop.Name).SetValue(ret, prop.GetValue(base, Nothing), Nothing)
            End If
        Next

        Return ret
    End Function

    Public Shared Function CloneFromBaseList(base As List(Of InsepctionItemBase), ref As Object) As List(Of InspectedItem)
        Dim categories As New Dictionary(Of InsepctionItemBase, InspectedItem)

        ' A first pass clones the category items so parents exist before any child looks them up,
        ' whatever the list order; a source item listed twice makes Add throw.
        For Each basei In base
            If basei.IsCategoryItem Then
                categories.Add(basei, InspectedItem.CloneFromBase(basei))
            End If
        Next

        Dim ret As New List(Of InspectedItem)

        For Each basei In base
            Dim retItem As InspectedItem
            If categories.ContainsKey(basei) Then
                retItem = categories(basei)
            Else
                retItem = InspectedItem.CloneFromBase(basei)
            End If
            If basei.Category IsNot Nothing Then
                ' A parent that is missing from the list or not flagged IsCategoryItem is not a
                ' key, so this lookup throws.
                retItem.Category = categories(basei.Category)
            End If
            ' Every copy gets the same owner, written to the field directly.
            retItem._Ref = ref
            ret.Add(retItem)
        Next

        Return ret
    End Function


    ''' <summary>
    ''' Works like CloneFromBaseList, but a child whose parent is not in the list keeps pointing at
    ''' the original parent instead of failing.
    ''' </summary>
    Public Shared Function CloneList(base As List(Of InspectedItem), ref As Object) As List(Of InspectedItem)
        Dim categories As New Dictionary(Of InspectedItem, InspectedItem)

        For Each basei In base
            If basei.IsCategoryItem Then
                categories.Add(basei, basei.Clone)
            End If
        Next

        Dim ret As New List(Of InspectedItem)

        For Each basei In base
            Dim retItem As InspectedItem
            If categories.ContainsKey(basei) Then
                retItem = categories(basei)
            Else
                retItem = basei.Clone
            End If
            If basei.Category IsNot Nothing Then
                If categories.ContainsKey(basei.Category) Then
                    retItem.Category = categories(basei.Category)
                Else
                    retItem.Category = basei.Category
                End If
            End If
            retItem._Ref = ref
            ret.Add(retItem)
        Next

        Return ret
    End Function


    Public Property DescriptionEditable As Boolean
    Public Property IsCategoryItem As Boolean
    Public Property Category As InspectedItem
    Public Property No As String
    Public Property Description As String
    Public Property Outcome As String
    Public Property Comment As String

    Public Property Engineer As String

    Public ReadOnly Property ObservationsFromCircuits As String
        Get
            If IsCategoryItem Then
                Return ""
            End If
            If _Observations IsNot Nothing Then
                ' With no observation list the numeric 0 is returned and converted to "0".
                Return DBObservation.CountVerified(_Observations)
            Else
                Return 0
            End If
        End Get
    End Property

    ' This is a suggestion, but the report will create its owns values
    Public ReadOnly Property OutcomeFromCircuits As String
        Get
            If IsCategoryItem Then
                Return ""
            End If
            If _Observations IsNot Nothing AndAlso _Observations.Count > 0 Then
                Dim maxClassification As String = Nothing

                For Each o In _Observations
                    If o Is Nothing OrElse Not o.Verified Then Continue For
                    ' The first verified observation seeds the result, even when its code is
                    ' Nothing.
                    If maxClassification Is Nothing Then 'As long as it is present still
                        maxClassification = o.ClassificationCode
                    End If
                    If o.ClassificationCode IsNot Nothing AndAlso o.ClassificationCode = "C1" Then 'Hightest possible outcome
                        Return "C1"
                    ElseIf o.ClassificationCode IsNot Nothing AndAlso o.ClassificationCode = "C2" Then
                        maxClassification = o.ClassificationCode
                    ElseIf maxClassification <> "C2" AndAlso o.ClassificationCode IsNot Nothing AndAlso o.ClassificationCode = "C3" Then
                        maxClassification = "C3"
                    ElseIf maxClassification <> "C3" AndAlso maxClassification <> "C2" Then 'clasif is A
                        maxClassification = o.ClassificationCode
                    End If
                Next
                ' Reached when there are no verified observations or every verified code is
                ' Nothing.
                If maxClassification Is Nothing Then 'it is an A
                    Return "None"
                Else
                    Return maxClassification
                End If
            Else
                Return "None"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same ranking as OutcomeFromCircuits, but seeded with the stored Outcome. Example: Outcome
    ''' "C3" with verified [C2] returns C2. A stored outcome other than C1, C2 or C3 is replaced by
    ''' the first verified code. With no verified observations the stored Outcome is returned
    ''' unchanged.
    ''' </summary>
    Public ReadOnly Property FinalOutcome As String
        Get
            If IsCategoryItem Then
                Return ""
            End If
            If _Observations IsNot Nothing AndAlso _Observations.Count > 0 Then
                Dim maxClassification As String = _Outcome

                For Each o In _Observations
                    If o Is Nothing OrElse Not o.Verified Then Continue For
                    If maxClassification Is Nothing Then 'As long as it is present still
                        maxClassification = o.ClassificationCode
                    End If
                    ' A stored Outcome of C1 returns C1 at the first verified observation.
                    If (o.ClassificationCode IsNot Nothing AndAlso o.ClassificationCode = "C1") OrElse (maxClassification = "C1") Then 'Hightest possible outcome
                        Return "C1"
                    ElseIf maxClassification <> "C2" AndAlso o.ClassificationCode IsNot Nothing AndAlso o.ClassificationCode = "C3" Then
                        maxClassification = "C3"
                    ElseIf maxClassification <> "C3" AndAlso maxClassification <> "C2" Then 'clasif is A
                        maxClassification = o.ClassificationCode
                    ElseIf o.ClassificationCode = "C2" Then
                        maxClassification = o.ClassificationCode
                    End If
                Next
                If maxClassification Is Nothing Then 'it is an A
                    If _Outcome Is Nothing Then
                        Return ""
                    Else
                        Return _Outcome
                    End If
                Else
                    Return maxClassification
                End If
            Else
                If _Outcome Is Nothing Then
                    Return ""
                Else
                    Return _Outcome
                End If
            End If
        End Get
    End Property

    Public Sub CleanUnVerifiedObservations()
        If _Observations IsNot Nothing Then
            ' Removal waits until enumeration ends, because changing a List while a For Each runs
            ' over it throws.
            Dim toRemove As New List(Of DBObservation)
            For Each o In _Observations
                If Not o.Verified Then
                    toRemove.Add(o)
                End If
            Next
            For Each o In toRemove
                _Observations.Remove(o)
            Next
        End If
    End Sub
    Private _Observations As List(Of DBObservation)
    Public ReadOnly Property Observations As List(Of DBObservation)
        Get
            ' Created lazily, so callers never get Nothing, although a fresh clone starts with an
            ' empty list.
            If _Observations Is Nothing Then
                _Observations = New List(Of DBObservation)
            End If
            Return _Observations
        End Get
    End Property
    Private _Limitations As List(Of Limitation)
    Public ReadOnly Property Limitations As List(Of Limitation)
        Get
            If _Limitations Is Nothing Then
                _Limitations = New List(Of Limitation)
            End If
            Return _Limitations
        End Get
    End Property
    Public Property Observation As DBObservation
    Public Property Limitation As Limitation

    Public _Ref As Object
    Public Property Ref As Object
        Get
            Return _Ref
        End Get
        Set(value As Object)
            _Ref = value
        End Set
    End Property

    Public ReadOnly Property Reference As String
        Get
            ' Example: No "4" owned by a DBTest described "Bath" gives "Bath Inspection (No: 4)";
            ' any other owner type gives "None".
            Dim item As String = "Inspection (No: " & No & ")"
            If TypeOf _Ref Is CertificateBase Then
                Return "Certificate " & item
            ElseIf TypeOf _Ref Is DBTest Then
                Return CType(_Ref, DBTest).Description & " " & item
            End If
            Return "None"
        End Get
    End Property
    Public Property Exclude As Boolean

    Public Property [IsCustom] As Boolean

    ''' <summary>
    ''' Makes a shallow copy: reference properties such as Observation are shared, the read-only
    ''' lists are not copied, and Ref and Category are left for the list copiers to set.
    ''' </summary>
    Public Function Clone() As InspectedItem
        Dim ret = New InspectedItem()
        Dim properties = Me.GetType().GetProperties()

        For Each prop In properties
            If prop.CanRead AndAlso prop.CanWrite AndAlso prop.Name <> "Ref" AndAlso prop.Name <> "Category" Then
                ret.GetType().GetProperty(prop.Name).SetValue(ret, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Only the item's direct parent is checked, not grandparents.
    ''' </summary>
    Public ReadOnly Property ExcludeForReport As Boolean
        Get
            If Exclude OrElse (Category IsNot Nothing AndAlso Category.Exclude) Then
                Return True
            End If
            Return False
        End Get
    End Property
End Class
