''' <summary>
''' Holds one inspection observation: its text, classification code, rectification details and
''' attachments, plus a loosely typed owner in _Ref, which may be a certificate, a test, a row or an
''' inspected item. The Reference, ReferenceSorting, DBReference and InsepctionReference properties
''' branch on the runtime type of _Ref to build display and sort text, and the nested comparers
''' order lists by those texts and by the C1, C2, C3 ranking of codes. The link to an inspected item
''' is kept both as an object and as cached number and description strings. The strings let
''' AttempToFix find the matching item again in the owner's InspectrionItems list when the object
''' link is missing. FixObservationIndexes sorts a list and then numbers each observation that
''' Verified still finds in its owner.
''' </summary>
<Serializable()> Public Class DBObservation
    ''' <summary>
    ''' Not serialized, so after deserialization this is Nothing until FixObservationIndexes assigns
    ''' a number again.
    ''' </summary>
    <NonSerialized()> Private _ItemNo As String
    Private _Observation As String
    Private _ClassificationCode As String
    Private _RectifiedInCert As String
    Private _Rectified As Boolean
    Private _RectifiedBy As String
    Private _RectifiedDate As Date
    Private _CostToFix As Double
    Private _FixNotes As String
    Private _RectifiedAttachments As List(Of Attachment)
    Private _Attachments As List(Of Attachment)
    Private _id As String
    ''' <summary>
    ''' The InspectionRef setter fills the two strings below from the item, and clearing the object
    ''' link does not clear them, so they remain the key that AttempToFix uses to relink.
    ''' </summary>
    Private _InspectionRef As InspectedItem
    Private __InspectionRefDescr As String
    Private __InspectionRefItemNo As String
    ''' <summary>
    ''' Owner of the observation; its runtime type decides the reference texts, the relinking path
    ''' and the outcome of Verified.
    ''' </summary>
    Public _Ref As Object
    Public Property ItemNo As String
        Get
            Return _ItemNo
        End Get
        Set(ByVal value As String)
            _ItemNo = value

        End Set
    End Property
    Public Property Observation As String
        Get
            Return _Observation
        End Get
        Set(ByVal value As String)
            _Observation = value

        End Set
    End Property
    ''' <summary>
    ''' With Observation "Loose cover" and an owning item whose Comment is "Rear panel", this gives
    ''' "Loose cover [Comment: Rear panel]". With an empty observation it gives the comment alone.
    ''' When _Ref is not an InspectedItem or has no comment, _Observation is returned unchanged,
    ''' possibly Nothing.
    ''' </summary>
    Public ReadOnly Property ObservationWithComment As String
        Get
            If TypeOf _Ref Is InspectedItem AndAlso CType(_Ref, InspectedItem).Comment IsNot Nothing AndAlso CType(_Ref, InspectedItem).Comment.Length > 0 Then
                If _Observation IsNot Nothing AndAlso _Observation.Length > 0 Then
                    Return _Observation & " [Comment: " & CType(_Ref, InspectedItem).Comment & "]"
                Else
                    Return CType(_Ref, InspectedItem).Comment

                End If

            Else
                Return _Observation

            End If

        End Get

    End Property
    ''' <summary>
    ''' The getter turns Nothing into "", so the equality tests against "C1", "C2" and the rest, and
    ''' the comparers, never see a Nothing code.
    ''' </summary>
    Public Property ClassificationCode As String
        Get
            If _ClassificationCode Is Nothing Then
                Return ""
            Else
                Return _ClassificationCode

            End If

        End Get
        Set(ByVal value As String)
            _ClassificationCode = value

        End Set
    End Property

    ''' <summary>
    ''' Unknown and empty codes produce "", so callers can print the result without a check.
    ''' </summary>
    Public Function getCodeWithNote() As String
        If ClassificationCode = "C1" Then
            Return "Danger Present. Risk of injury. Immediate remedial action required"

        ElseIf ClassificationCode = "C2" Then
            Return "Potentially dangerous. Urgent remedial action required"

        ElseIf ClassificationCode = "C3" Then
            Return "Improvement recommended"

        ElseIf ClassificationCode = "FI" Then
            Return "Further investigation required without delay"

        Else
            Return ""

        End If

    End Function

    ''' <summary>
    ''' Shared so a bare code string can be coloured without an observation; C2 and FI share orange,
    ''' and any other code is transparent.
    ''' </summary>
    Public Shared Function getCodeColor(code As String) As Color
        If code = "C1" Then
            Return Color.Red

        ElseIf code = "C2" Then
            Return Color.Orange

        ElseIf code = "C3" Then
            Return Color.Lime

        ElseIf code = "FI" Then
            Return Color.Orange

        Else
            Return Color.Transparent

        End If

    End Function

    ''' <summary>
    ''' A rectified observation always shows the tick. When it is not rectified, C1 and C2 show the
    ''' cross symbol and every other code, including "", shows "N/A".
    ''' </summary>
    Public ReadOnly Property RectifiedResult As String
        Get
            If ClassificationCode = "C1" OrElse ClassificationCode = "C2" Then
                If Rectified Then
                    Return TickSymbol()

                Else
                    Return XSymbol()

                End If

            Else
                If Rectified Then
                    Return TickSymbol()

                Else
                    Return "N/A"

                End If

            End If

        End Get

    End Property
    Public Property RectifiedInCert As String
        Get
            Return _RectifiedInCert
        End Get
        Set(ByVal value As String)
            _RectifiedInCert = value

        End Set
    End Property
    Public Property Rectified As Boolean
        Get
            Return _Rectified
        End Get
        Set(ByVal value As Boolean)
            _Rectified = value

        End Set
    End Property
    Public Property RectifiedBy As String
        Get
            Return _RectifiedBy
        End Get
        Set(ByVal value As String)
            _RectifiedBy = value

        End Set
    End Property
    Public Property RectifiedDate As Date
        Get
            Return _RectifiedDate
        End Get
        Set(ByVal value As Date)
            _RectifiedDate = value

        End Set
    End Property
    Public Property CostToFix As Double
        Get
            Return _CostToFix
        End Get
        Set(ByVal value As Double)
            _CostToFix = value

        End Set
    End Property

    Public Property FixNotes As String
        Get
            Return _FixNotes
        End Get
        Set(ByVal value As String)
            _FixNotes = value

        End Set
    End Property

    Public ReadOnly Property RectifiedAttachments As List(Of Attachment)
        Get
            Return _RectifiedAttachments

        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when the list was never created, so callers and Compare need no Nothing check.
    ''' </summary>
    Public ReadOnly Property RectifiedAttachmentsCount As Integer
        Get
            If _RectifiedAttachments IsNot Nothing Then
                Return _RectifiedAttachments.Count

            Else
                Return 0

            End If

        End Get

    End Property

    Public ReadOnly Property Attachments As List(Of Attachment)
        Get
            Return _Attachments

        End Get
    End Property

    ''' <summary>
    ''' Same Nothing-to-0 rule as RectifiedAttachmentsCount; Compare uses this count when matching
    ''' duplicates.
    ''' </summary>
    Public ReadOnly Property AttachmentsCount As Integer
        Get
            If _Attachments IsNot Nothing Then
                Return _Attachments.Count

            Else
                Return 0

            End If

        End Get

    End Property

    ''' <summary>
    ''' The getter assigns a new getGUID(False) value whenever the field is Nothing, so reading ID
    ''' never yields Nothing; setting Nothing only defers generation to the next read.
    ''' </summary>
    Public Property ID As String
        Get
            If _id Is Nothing Then
                _id = getGUID(False)

            End If
            Return _id

        End Get
        Set(ByVal value As String)
            _id = value

        End Set
    End Property

    ''' <summary>
    ''' Called by the constructor; it applies the same rule as the ID getter and leaves an existing
    ''' ID untouched.
    ''' </summary>
    Public Sub initID()
        If _id Is Nothing Then
            _id = getGUID(False)

        End If

    End Sub

    ''' <summary>
    ''' Stores the caller's list object itself, so later changes to that list show up in this
    ''' observation.
    ''' </summary>
    Public Sub SetAttachments(ByVal _a As List(Of Attachment))
        _Attachments = _a

    End Sub

    ''' <summary>
    ''' Reflection copies every public property that can be both read and written, which includes
    ''' ID, so the clone ends up with the original's ID rather than the one its constructor made. It
    ''' also copies ItemNo, the cached inspection strings and InspectionRef. Read-only properties
    ''' such as Attachments and RectifiedAttachments are skipped, so attachments are copied by hand
    ''' below and RectifiedAttachments stays Nothing.
    ''' </summary>
    Public Function Clone(ByVal _ref As Object) As DBObservation
        Dim _clone As New DBObservation

        For Each pi As System.Reflection.PropertyInfo In Me.GetType().GetProperties()
            If pi.CanRead = True AndAlso pi.CanWrite = True Then
                _clone.GetType.GetProperty(pi.Name).SetValue(_clone, pi.GetValue(Me, Nothing), Nothing)

            End If

        Next
        ' _Ref is a field and is not reached by GetProperties, so the new owner is set explicitly.
        _clone._Ref = _ref
        ' The object link is dropped, but the copied description and number strings remain, so
        ' AttempToFix can later relink the clone to the matching item under its new owner.
        _clone._InspectionRef = Nothing
        If Attachments IsNot Nothing Then
            _clone._Attachments = New List(Of Attachment)
            For Each a As Attachment In Attachments
                ' Each attachment is cloned with the new observation passed in rather than shared
                ' with the original.
                _clone.Attachments.Add(a.Clone(_clone))

            Next

        End If
        Return _clone

    End Function

    ''' <summary>
    ''' Keeps the first observation of each group that Compare treats as equal. For [A, B, C] all
    ''' equal, A marks B and C. B is already marked and marks nothing, and C likewise, so only A is
    ''' left. Removal waits until both loops end because changing a list inside For Each over it
    ''' throws.
    ''' </summary>
    Public Shared Sub RemoveIdentical(ByRef list As List(Of DBObservation))
        Dim Toremove As New List(Of DBObservation)
        For Each o1 As DBObservation In list
            For Each o2 As DBObservation In list
                If Not (o2 Is o1) Then
                    If Not Toremove.Contains(o1) AndAlso Compare(o1, o2) AndAlso Not Toremove.Contains(o2) Then
                        Toremove.Add(o2)

                    End If

                End If

            Next

        Next
        For Each o As DBObservation In Toremove
            list.Remove(o)

        Next

    End Sub

    ''' <summary>
    ''' Observations match when the code, the text, the Reference string and the attachment count
    ''' agree; attachment contents are not compared. VB string equality treats Nothing and "" as
    ''' equal. Two owners whose Reference texts coincide also count as the same place.
    ''' </summary>
    Public Shared Function Compare(ByVal o1 As DBObservation, ByVal o2 As DBObservation)
        If o1.ClassificationCode = o2.ClassificationCode AndAlso
                o1.Observation = o2.Observation AndAlso
                    o1.Reference = o2.Reference AndAlso
                        o1.AttachmentsCount = o2.AttachmentsCount Then
            Return True

        Else
            Return False

        End If

    End Function

    ''' <summary>
    ''' Public and writable, so Clone copies this string along with the other properties.
    ''' </summary>
    Public Property _InspectionRefDescr As String
        Get
            Return __InspectionRefDescr
        End Get
        Set(value As String)
            __InspectionRefDescr = value
        End Set
    End Property

    Public Property _InspectionRefItemNo As String
        Get
            Return __InspectionRefItemNo
        End Get
        Set(value As String)
            __InspectionRefItemNo = value
        End Set
    End Property

    ''' <summary>
    ''' Setting an item caches its Description and No. Setting Nothing keeps the old strings, so
    ''' InsepctionReferenceText still shows the previous item.
    ''' </summary>
    Public Property InspectionRef As InspectedItem
        Get
            Return _InspectionRef

        End Get
        Set(ByVal value As InspectedItem)
            _InspectionRef = value
            If value IsNot Nothing Then
                _InspectionRefDescr = value.Description
                _InspectionRefItemNo = value.No

            End If

        End Set
    End Property

    ''' <summary>
    ''' Runs only when the object link is missing and both cached strings are present. The item list
    ''' comes from a condition report or a test, and any other argument leaves lst Nothing and does
    ''' nothing. The first non-category item whose No and Description both match becomes
    ''' InspectionRef, and this observation is added to that item's Observations when the item does
    ''' not already hold it.
    ''' </summary>
    Public Sub AttempToFix(ByVal _reference As Object, Optional ByVal addRef As Boolean = True)
        If _InspectionRef Is Nothing AndAlso _InspectionRefDescr IsNot Nothing AndAlso _InspectionRefItemNo IsNot Nothing Then
            Dim lst As List(Of InspectedItem) = Nothing
            If TypeOf _reference Is ElectricalInstallationConditionReport Then
                lst = CType(_reference, ElectricalInstallationConditionReport).InspectrionItems

            ElseIf TypeOf _reference Is DBTest Then
                lst = CType(_reference, DBTest).InspectrionItems

            End If
            If lst IsNot Nothing Then
                For Each i As InspectedItem In lst
                    If Not i.IsCategoryItem Then
                        If i.No = _InspectionRefItemNo AndAlso
                                i.Description = _InspectionRefDescr Then
                            InspectionRef = i
                            ' Contains uses default equality, which is reference identity here
                            ' since no Equals override is shown, and it keeps repeated calls from
                            ' adding this instance twice.
                            If InspectionRef.Observations.Contains(Me) Then
                                Exit For

                            Else
                                InspectionRef.Observations.Add(Me)
                                Exit Sub

                            End If

                        End If

                    End If

                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' Built only from the cached strings and with no relinking, so the comparers can call it
    ''' without side effects. For No "4.2" and Description "Cable entry" the result is "4.2 Cable
    ''' entry"; with either string missing it is "None".
    ''' </summary>
    Public ReadOnly Property InsepctionReferenceText As String
        Get
            If _InspectionRefItemNo IsNot Nothing AndAlso
                    _InspectionRefDescr IsNot Nothing Then
                Return _InspectionRefItemNo & " " & _InspectionRefDescr

            Else
                Return "None"

            End If

        End Get
    End Property

    ''' <summary>
    ''' Reading this property can change state. When the link is missing and the owner is a row, a
    ''' test or a certificate, it calls AttempToFix with the owning certificate, which relinks only
    ''' if that object is a condition report or a test.
    ''' </summary>
    Public ReadOnly Property InsepctionReference As String
        Get
            If _InspectionRef Is Nothing AndAlso (TypeOf _Ref Is DBRow OrElse TypeOf _Ref Is DBTest OrElse TypeOf _Ref Is CertificateBase) Then
                'se manca l'inspectionItem reference, provo a refixarlo
                If TypeOf _Ref Is DBRow Then
                    AttempToFix(CType(_Ref, DBRow).Certificate)

                ElseIf TypeOf _Ref Is DBTest Then
                    AttempToFix(CType(_Ref, DBTest).Certificate)

                Else
                    AttempToFix(_Ref)

                End If

            End If
            ' When still unlinked, an owning InspectedItem supplies the text; otherwise "None".
            If _InspectionRef Is Nothing Then
                If TypeOf _Ref Is InspectedItem Then
                    Return CType(_Ref, InspectedItem).No & " " & CType(_Ref, InspectedItem).Description

                Else
                    Return "None"

                End If

            Else
                Return _InspectionRef.No & " " & _InspectionRef.Description

            End If

        End Get
    End Property

    ''' <summary>
    ''' Display text for the owner. For a row whose owner is "DB1", with circuit "3" and description
    ''' "Lighting", the result is "DB1 -&gt; 3 - Lighting". RemoveIdentical matches duplicates
    ''' through this text.
    ''' </summary>
    Public ReadOnly Property Reference As String
        Get
            If TypeOf _Ref Is CertificateBase Then
                Return "Certificate"

            ElseIf TypeOf _Ref Is DBTest Then
                Return CType(_Ref, DBTest).Description

            ElseIf TypeOf _Ref Is DBRow Then
                Return CType(_Ref, DBRow).Owner.Description & " -> " & CType(_Ref, DBRow).CircuitNo & " - " & CType(_Ref, DBRow).Description

            ElseIf TypeOf _Ref Is InspectedItem Then
                Return CType(_Ref, InspectedItem).Reference

            Else
                Return "None"

            End If

        End Get
    End Property

    ''' <summary>
    ''' Same shapes as Reference, but tests and row owners supply DescriptionForSorting; the circuit
    ''' number and row description stay as they are.
    ''' </summary>
    Public ReadOnly Property ReferenceSorting As String
        Get
            If TypeOf _Ref Is CertificateBase Then
                Return "Certificate"

            ElseIf TypeOf _Ref Is DBTest Then
                Return CType(_Ref, DBTest).DescriptionForSorting

            ElseIf TypeOf _Ref Is DBRow Then
                Return CType(_Ref, DBRow).Owner.DescriptionForSorting & " -> " & CType(_Ref, DBRow).CircuitNo & " - " & CType(_Ref, DBRow).Description

            ElseIf TypeOf _Ref Is InspectedItem Then
                Return CType(_Ref, InspectedItem).Reference

            Else
                Return "None"

            End If

        End Get
    End Property

    ''' <summary>
    ''' Groups by board only: rows give their owner's sort description without the circuit, so every
    ''' row of one owner shares a key with that owner's test.
    ''' </summary>
    Public ReadOnly Property DBReference As String
        Get
            If TypeOf _Ref Is CertificateBase Then
                Return "Certificate"

            ElseIf TypeOf _Ref Is DBTest Then
                Return CType(_Ref, DBTest).DescriptionForSorting

            ElseIf TypeOf _Ref Is DBRow Then
                Return CType(_Ref, DBRow).Owner.DescriptionForSorting

            ElseIf TypeOf _Ref Is InspectedItem Then
                Return CType(_Ref, InspectedItem).Reference

            Else
                Return "None"

            End If

        End Get
    End Property
    ''' <summary>
    ''' Sorts in place with the chosen comparer, and None keeps the current order. List.Sort is not
    ''' stable, so observations the comparer calls equal may change places. Numbering uses the list
    ''' position, so unverified entries keep their old ItemNo but still take a position: for [A
    ''' verified, B not, C verified], A gets "1" and C gets "3".
    ''' </summary>
    Public Shared Sub FixObservationIndexes(ByVal Observations As List(Of DBObservation), Optional ByVal sort As EnumSortingStyle = EnumSortingStyle.None)
        If sort <> EnumSortingStyle.None Then
            If sort = EnumSortingStyle.Code Then
                Observations.Sort(New ClassificationComparison)

            ElseIf sort = EnumSortingStyle.InspectionItem Then
                Observations.Sort(New InspectionItemComparison)

            ElseIf sort = EnumSortingStyle.DBReferenceAndInspectionItem Then
                Observations.Sort(New DBReferenceAndInspectionItemComparison)

            ElseIf sort = EnumSortingStyle.DBReferenceAndCode Then
                Observations.Sort(New DBReferenceAndClassificationComparison)

            ElseIf sort = EnumSortingStyle.ReferenceAndInspectionItem Then
                Observations.Sort(New ReferenceAndInspectionItemComparison)

            ElseIf sort = EnumSortingStyle.ReferenceAndCode Then
                Observations.Sort(New ReferenceAndClassificationComparison)

            End If

        End If
        For i As Integer = 0 To Observations.Count - 1
            If Observations(i) IsNot Nothing AndAlso Observations(i).Verified Then
                Observations(i).ItemNo = CStr(i + 1)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Each value except None selects one of the nested comparers in FixObservationIndexes.
    ''' </summary>
    Public Enum EnumSortingStyle
        None
        Code
        InspectionItem
        DBReferenceAndCode
        DBReferenceAndInspectionItem
        ReferenceAndCode
        ReferenceAndInspectionItem

    End Enum

    ''' <summary>
    ''' Orders C1, then C2, then C3. Any other code, including FI and "", ranks after those and
    ''' equal to the others. A Nothing on either side compares as 0.
    ''' </summary>
    Public Class ClassificationComparison
        Implements IComparer(Of DBObservation)
        Public Function Compare(x As DBObservation, y As DBObservation) As Integer Implements IComparer(Of DBObservation).Compare
            If x IsNot Nothing AndAlso y IsNot Nothing Then
                If x.ClassificationCode = y.ClassificationCode Then
                    Return 0

                ElseIf x.ClassificationCode = "C1" Then
                    Return -1

                ElseIf y.ClassificationCode = "C1" Then
                    Return 1

                ElseIf x.ClassificationCode = "C2" Then
                    Return -1

                ElseIf y.ClassificationCode = "C2" Then
                    Return 1

                ElseIf x.ClassificationCode = "C3" Then
                    Return -1

                ElseIf y.ClassificationCode = "C3" Then
                    Return 1

                Else
                    Return 0

                End If

            Else
                Return 0

            End If

        End Function
    End Class

    ''' <summary>
    ''' Orders by the cached "number description" text with culture-aware string comparison, so
    ''' numbers compare as text: "10.1 X" precedes "2.1 Y". Unlinked observations sort under "None".
    ''' </summary>
    Public Class InspectionItemComparison
        Implements IComparer(Of DBObservation)
        Public Function Compare(x As DBObservation, y As DBObservation) As Integer Implements IComparer(Of DBObservation).Compare
            If x IsNot Nothing AndAlso y IsNot Nothing Then
                Return x.InsepctionReferenceText.CompareTo(y.InsepctionReferenceText)

            Else
                Return 0

            End If

        End Function
    End Class

    ''' <summary>
    ''' Groups by DBReference first, then within a group uses the same C1, C2, C3 ranking as
    ''' ClassificationComparison.
    ''' </summary>
    Public Class DBReferenceAndClassificationComparison
        Implements IComparer(Of DBObservation)
        Public Function Compare(x As DBObservation, y As DBObservation) As Integer Implements IComparer(Of DBObservation).Compare
            If x IsNot Nothing AndAlso y IsNot Nothing Then
                If x.DBReference = y.DBReference Then
                    If x.ClassificationCode = y.ClassificationCode Then
                        Return 0

                    ElseIf x.ClassificationCode = "C1" Then
                        Return -1

                    ElseIf y.ClassificationCode = "C1" Then
                        Return 1

                    ElseIf x.ClassificationCode = "C2" Then
                        Return -1

                    ElseIf y.ClassificationCode = "C2" Then
                        Return 1

                    ElseIf x.ClassificationCode = "C3" Then
                        Return -1

                    ElseIf y.ClassificationCode = "C3" Then
                        Return 1

                    Else
                        Return 0

                    End If

                Else
                    Return x.DBReference.CompareTo(y.DBReference)

                End If

            Else
                Return 0

            End If

        End Function
    End Class

    ''' <summary>
    ''' Like DBReferenceAndClassificationComparison but keyed on ReferenceSorting, so rows of one
    ''' board are also split by circuit.
    ''' </summary>
    Public Class ReferenceAndClassificationComparison
        Implements IComparer(Of DBObservation)
        Public Function Compare(x As DBObservation, y As DBObservation) As Integer Implements IComparer(Of DBObservation).Compare
            If x IsNot Nothing AndAlso y IsNot Nothing Then
                If x.ReferenceSorting = y.ReferenceSorting Then
                    If x.ClassificationCode = y.ClassificationCode Then
                        Return 0

                    ElseIf x.ClassificationCode = "C1" Then
                        Return -1

                    ElseIf y.ClassificationCode = "C1" Then
                        Return 1

                    ElseIf x.ClassificationCode = "C2" Then
                        Return -1

                    ElseIf y.ClassificationCode = "C2" Then
                        Return 1

                    ElseIf x.ClassificationCode = "C3" Then
                        Return -1

                    ElseIf y.ClassificationCode = "C3" Then
                        Return 1

                    Else
                        Return 0

                    End If

                Else
                    Return x.ReferenceSorting.CompareTo(y.ReferenceSorting)

                End If

            Else
                Return 0

            End If

        End Function
    End Class

    ''' <summary>
    ''' Groups by DBReference, then orders by inspection item text within each group.
    ''' </summary>
    Public Class DBReferenceAndInspectionItemComparison
        Implements IComparer(Of DBObservation)
        Public Function Compare(x As DBObservation, y As DBObservation) As Integer Implements IComparer(Of DBObservation).Compare
            If x IsNot Nothing AndAlso y IsNot Nothing Then
                If x.DBReference = y.DBReference Then
                    Return x.InsepctionReferenceText.CompareTo(y.InsepctionReferenceText)

                Else
                    Return x.DBReference.CompareTo(y.DBReference)

                End If

            Else
                Return 0

            End If

        End Function
    End Class

    ''' <summary>
    ''' Groups by ReferenceSorting, then orders by inspection item text within each group.
    ''' </summary>
    Public Class ReferenceAndInspectionItemComparison
        Implements IComparer(Of DBObservation)
        Public Function Compare(x As DBObservation, y As DBObservation) As Integer Implements IComparer(Of DBObservation).Compare
            If x IsNot Nothing AndAlso y IsNot Nothing Then
                If x.ReferenceSorting = y.ReferenceSorting Then
                    Return x.InsepctionReferenceText.CompareTo(y.InsepctionReferenceText)

                Else
                    Return x.ReferenceSorting.CompareTo(y.ReferenceSorting)

                End If

            Else
                Return 0

            End If

        End Function
    End Class

    ''' <summary>
    ''' Every new instance gets an ID at once, which Clone then overwrites with the source's ID.
    ''' </summary>
    Public Sub New()
        initID()

    End Sub

    ''' <summary>
    ''' True when a test or row owner is not marked Deleted and still lists this instance, or when a
    ''' certificate owner lists it. Any other _Ref, including an InspectedItem or Nothing, leaves
    ''' the default True.
    ''' </summary>
    Public Function Verified() As Boolean
        Dim _ret As Boolean = True
        If TypeOf _Ref Is DBTest Then
            _ret = Not CType(_Ref, DBTest).Deleted AndAlso CType(_Ref, DBTest).Observations.Contains(Me)

        ElseIf TypeOf _Ref Is DBRow Then
            _ret = Not CType(_Ref, DBRow).Deleted AndAlso CType(_Ref, DBRow).Observations.Contains(Me)

        ElseIf TypeOf _Ref Is CertificateBase Then
            _ret = CType(_Ref, CertificateBase).Observations.Contains(Me)

        End If
        Return _ret

    End Function

    ''' <summary>
    ''' Skips Nothing entries and counts those that pass Verified; FixObservationIndexes applies the
    ''' same test when it assigns numbers.
    ''' </summary>
    Public Shared Function CountVerified(ByVal list As List(Of DBObservation))
        Dim _count As Integer = 0
        For Each c As DBObservation In list
            If c IsNot Nothing Then
                If c.Verified Then
                    _count += 1
                End If

            End If

        Next
        Return _count

    End Function

End Class
