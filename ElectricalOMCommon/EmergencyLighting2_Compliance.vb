''' <summary>
''' A compliance row that may be a category header or may belong to one. CloneList copies a list of
''' such rows so that the membership links point at the copied headers rather than the originals.
''' </summary>
<Serializable> Public Class EmergencyLighting2_Compliance

    Public Property Clause As String
    Public Property EngineerFunction As String
    Public Property Title As String
    Public Property SystemConforms As String

    Public Property IsCategory As Boolean
    Public Property Category As EmergencyLighting2_Compliance

    Public Sub New(_cl As String, _ef As String, _tit As String, Optional _is_cat As Boolean = False, Optional _cat As EmergencyLighting2_Compliance = Nothing)
        Clause = _cl
        EngineerFunction = _ef
        Title = _tit
        IsCategory = _is_cat
        Category = _cat
    End Sub

    Public Function Clone() As EmergencyLighting2_Compliance
        ' The category link is left empty here; CloneList restores it.
        Return New EmergencyLighting2_Compliance(Clause, EngineerFunction, Title, IsCategory, Nothing)
    End Function

    Public Shared Function CloneList(base As List(Of EmergencyLighting2_Compliance)) As List(Of EmergencyLighting2_Compliance)
        Dim dct As New Dictionary(Of EmergencyLighting2_Compliance, EmergencyLighting2_Compliance)

        ' The first pass copies every header, so members can be relinked whatever the list order;
        ' a header that appears twice in the list would make Add throw.
        For Each group As EmergencyLighting2_Compliance In base
            If group.IsCategory Then
                dct.Add(group, group.Clone)
            End If
        Next

        Dim res As New List(Of EmergencyLighting2_Compliance)
        For Each old As EmergencyLighting2_Compliance In base
            Dim nn As EmergencyLighting2_Compliance
            If dct.ContainsKey(old) Then
                nn = dct(old)
            Else
                nn = old.Clone
            End If

            ' A member whose category is not a header in this list keeps its link to the original
            ' object, shared with the source list.
            If old.Category IsNot Nothing Then
                If dct.ContainsKey(old.Category) Then
                    nn.Category = dct(old.Category)
                Else
                    nn.Category = old.Category
                End If
            End If
            res.Add(nn)
        Next
        Return res
    End Function
End Class
