' Finds where a value falls in an array sorted ascending under a comparer type, using recursive
' binary search; the comparer is created with New on every call. The lower-bound search returns
' the index of the last element comparing less than the value. The upper-bound search returns the
' index of the first element comparing greater. Each returns -1 when no element qualifies and 0
' for an empty array. The _generic variants repeat the logic through the non-generic IComparer
' with an Object value.
Imports System
Imports System.Collections.Generic
Namespace Ordering
Public Class Boundary
    ''' <summary>
    ''' Probes upper_index: a less-than result moves the probe up halfway toward top, otherwise down
    ''' halfway toward lower_index; a -1 from deeper calls leaves the caller's less-than probe as
    ''' the answer.
    ''' </summary>
    Public Shared Function _lowerbound_internal(Of T, Comparer As {New, IComparer(Of T)})(ByVal _array() As T, ByVal elem As T, ByVal top As Integer, ByVal upper_index As Integer, ByVal lower_index As Integer) As Integer

        Dim cc As Comparer = New Comparer()



        Dim c_up = cc.Compare(_array(upper_index), elem)

        If (c_up < 0) Then

            Dim _d = top - upper_index

            ' Equal indices mean a downward move landed on a probe already known to compare less,
            ' so the search stops there.
            If (_d > 0 And Not upper_index = lower_index) Then


                ' Math.Ceiling yields a Double that is converted to Integer for the call; rounding
                ' up keeps the step at least 1.
                Dim newindex = _lowerbound_internal(Of T, Comparer)(_array, elem, top, upper_index + Math.Ceiling(_d / 2), upper_index)

                ' No higher probe compared less, so upper_index is the last such element.
                If (newindex = -1) Then Return upper_index


                Return (newindex)

            End If

            Return (upper_index)
        ElseIf (c_up >= 0) Then

            Dim _d = (upper_index - lower_index)

            If (_d > 0) Then


                Dim newindex = _lowerbound_internal(Of T, Comparer)(_array, elem, upper_index, upper_index - Math.Ceiling(_d / 2), lower_index)


                Return (newindex)

            End If

            ' Nothing from here down compares less than elem; callers read -1 as not found.
            Return (-1)
        ElseIf (c_up = 0) Then
            Return -1
        End If

    End Function
    ''' <summary>
    ''' For {1,3,5,7} and 4 the probes are 3, 1, 2, 1; the last one equals lower_index, so 1 (value
    ''' 3) is returned. Equal elements move the probe down, so 3 gives 0; 0 gives -1 and 10 gives 3.
    ''' </summary>
    Public Shared Function _lowerbound(Of T, Comparer As {New, IComparer(Of T)})(ByVal _array() As T, ByVal elem As T) As Integer
        If (_array.Length = 0) Then
            Return 0
        Else
            Return _lowerbound_internal(Of T, Comparer)(_array, elem, _array.Length - 1, _array.Length - 1, 0)
        End If

    End Function
    ''' <summary>
    ''' Mirror of the lower-bound helper: probes lower_index, moving down toward bottom when it
    ''' compares greater and up toward upper_index otherwise.
    ''' </summary>
    Public Shared Function _upperbound_internal(Of T, Comparer As {New, IComparer(Of T)})(ByVal _array() As T, ByVal elem As T, ByVal bottom As Integer, ByVal lower_index As Integer, ByVal upper_index As Integer) As Integer

        Dim cc As Comparer = New Comparer()


        Dim c_up = cc.Compare(_array(lower_index), elem)

        If (c_up > 0) Then

            Dim _d = lower_index - bottom

            If (_d > 0 And Not upper_index = lower_index) Then


                Dim newindex = _upperbound_internal(Of T, Comparer)(_array, elem, bottom, lower_index - Math.Ceiling(_d / 2), lower_index)

                ' No lower probe compared greater, so lower_index is the first such element.
                If (newindex = -1) Then Return lower_index

                Return (newindex)

            End If

            Return (lower_index)
        ElseIf (c_up <= 0) Then

            Dim _d = upper_index - lower_index


            If (_d > 0) Then

                Dim newindex = _upperbound_internal(Of T, Comparer)(_array, elem, lower_index, lower_index + Math.Ceiling(_d / 2), upper_index)

                Return (newindex)

            End If

            ' No element from lower_index upward compares greater than elem.
            Return (-1)
        ElseIf (c_up = 0) Then
            Return -1
        End If

    End Function
    ''' <summary>
    ''' For {1,3,5,7} and 4 the probes are 0, 2, 1, 2 and 2 (value 5) is returned. Equal elements
    ''' move the probe up, so 3 also gives 2; 10 gives -1 and 0 gives 0.
    ''' </summary>
    Public Shared Function _upperbound(Of T, Comparer As {New, IComparer(Of T)})(ByVal _array() As T, ByVal elem As T) As Integer

        If (_array.Length = 0) Then
            Return 0
        Else
            Return _upperbound_internal(Of T, Comparer)(_array, elem, 0, 0, _array.Length - 1)
        End If

    End Function
    ''' <summary>
    ''' Same search as _lowerbound_internal, but the comparer is a non-generic IComparer, so elem is
    ''' an Object compared against T elements.
    ''' </summary>
    Public Shared Function _lowerbound_internal_generic(Of T, Comparer As {New, System.Collections.IComparer})(ByVal _array() As T, ByVal elem As Object, ByVal top As Integer, ByVal upper_index As Integer, ByVal lower_index As Integer) As Integer

        Dim cc As Comparer = New Comparer()
        Dim c_up = cc.Compare(_array(upper_index), elem)

        If (c_up < 0) Then

            Dim _d = top - upper_index

            If (_d > 0 And Not upper_index = lower_index) Then


                Dim newindex = _lowerbound_internal_generic(Of T, Comparer)(_array, elem, top, upper_index + Math.Ceiling(_d / 2), upper_index)

                If (newindex = -1) Then Return upper_index


                Return (newindex)

            End If

            Return (upper_index)
        ElseIf (c_up >= 0) Then

            Dim _d = (upper_index - lower_index)

            If (_d > 0) Then


                Dim newindex = _lowerbound_internal_generic(Of T, Comparer)(_array, elem, upper_index, upper_index - Math.Ceiling(_d / 2), lower_index)


                Return (newindex)

            End If

            Return (-1)
        ElseIf (c_up = 0) Then
            Return -1
        End If

    End Function
    Public Shared Function _lowerbound_generic(Of T, Comparer As {New, System.Collections.IComparer})(ByVal _array() As T, ByVal elem As Object) As Integer

        If (_array.Length = 0) Then Return 0
        Return _lowerbound_internal_generic(Of T, Comparer)(_array, elem, _array.Length - 1, _array.Length - 1, 0)


    End Function
    ''' <summary>
    ''' Same search as _upperbound_internal, through a non-generic IComparer.
    ''' </summary>
    Public Shared Function _upperbound_internal_generic(Of T, Comparer As {New, System.Collections.IComparer})(ByVal _array() As T, ByVal elem As Object, ByVal bottom As Integer, ByVal lower_index As Integer, ByVal upper_index As Integer) As Integer


        Dim cc As Comparer = New Comparer()
        Dim c_up = cc.Compare(_array(lower_index), elem)

        If (c_up > 0) Then

            Dim _d = lower_index - bottom

            If (_d > 0 And Not upper_index = lower_index) Then


                Dim newindex = _upperbound_internal_generic(Of T, Comparer)(_array, elem, bottom, lower_index - Math.Ceiling(_d / 2), lower_index)

                If (newindex = -1) Then Return lower_index

                Return (newindex)

            End If

            Return (lower_index)
        ElseIf (c_up <= 0) Then

            Dim _d = upper_index - lower_index


            If (_d > 0) Then

                Dim newindex = _upperbound_internal_generic(Of T, Comparer)(_array, elem, lower_index, lower_index + Math.Ceiling(_d / 2), upper_index)

                Return (newindex)

            End If

            Return (-1)
        ElseIf (c_up = 0) Then
            Return -1
        End If

    End Function
    Public Shared Function _upperbound_generic(Of T, Comparer As {New, System.Collections.IComparer})(ByVal _array() As T, ByVal elem As Object) As Integer


        If (_array.Length = 0) Then Return 0
        Return _upperbound_internal_generic(Of T, Comparer)(_array, elem, 0, 0, _array.Length - 1)


    End Function
End Class
End Namespace
