' Holds the comparers that order layout objects by one edge or coordinate of their bounding boxes.
' Each Compare reads the two Box values from BoundingBox and decides by one Min or Max coordinate,
' sometimes widened by a padding. Ties and non-separated cases go to the objects' own
' IComparable(Of BaseOM).CompareTo. The GP comparers take plain Object arguments and test x's box
' against the x or y member of the second argument itself, so they rely on late binding at run
' time. The shared singleton instances and the shared PaddingX and PaddingY fields are global
' state, so a change made through one caller affects every later sort that uses them.
Imports System.Collections
Imports System.Collections.Generic
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace Ordering
    ''' <summary>
    ''' Acts only as a container: it holds shared comparer instances and nested comparer classes,
    ''' and none of its code keeps per-instance state.
    ''' </summary>
    Friend Class Compare

        ' Singleton elements comparers
        Public Shared _lcompare As LCompare = New LCompare
        ''' <summary>
        ''' Like the other singletons below, each comparer is created once when the class is first
        ''' used and shared by every sort that takes it, so any state set on one is seen by all.
        ''' </summary>
        Public Shared _rcompare As RCompare = New RCompare
        Public Shared _dcompare As DCompare = New DCompare
        Public Shared _ucompare As UCompare = New UCompare
        ''' <summary>
        ''' Unlike the other element singletons, this one sorts larger Max.y first and has no
        ''' same-instance shortcut before the tie-break.
        ''' </summary>
        Public Shared _umanualcompare As UManualCompare = New UManualCompare

        ''' <summary>
        ''' The next four compare one box's far edge with the other's near edge, not the same edge
        ''' on both boxes, and they reach the tie-break only when those two edges are exactly equal.
        ''' </summary>
        Public Shared _lefttoright As LRCompare = New LRCompare
        Public Shared _righttoleft As RLCompare = New RLCompare
        Public Shared _toptobottom As UDCompare = New UDCompare
        Public Shared _bottomtotop As DUCompare = New DUCompare
        ''' <summary>
        ''' The padding field of this and the next singleton is 0 until a caller assigns it, and
        ''' because the instances are shared, an assigned value stays for every later comparison
        ''' through them.
        ''' </summary>
        Public Shared _bottomtotopauto As DUAutoCompare = New DUAutoCompare
        ''' <summary>
        ''' _righttoleftauto holds an LRAutoCompare, so it applies exactly the left-to-right rule
        ''' that class describes.
        ''' </summary>
        Public Shared _righttoleftauto As LRAutoCompare = New LRAutoCompare

        ' Singleton Circuit comparers
        ' Special unique class for circuits, to pad between last element and elements on the same line
        Public Shared _final_circuits_left As LELMCompare = New LELMCompare
        ' Special unique class for circuits, to pad between last element and elements on the same line
        Public Shared _final_circuits_bottom As BELMCompare = New BELMCompare

        ' Singleton Group Propsections comparers
        Public Shared _final_circuits_left_gp As LELMGPCompare = New LELMGPCompare
        ' Special unique class for circuits, to pad between last element and elements on the same line
        Public Shared _final_circuits_bottom_gp As BELMGPCompare = New BELMGPCompare

        ''' <summary>
        ''' Tolerances used by RRCompare, LLCompare, UUCompare and DDCompare. Edges closer than this
        ''' count as level and are left to the tie-break, and because these are public shared
        ''' fields, changing one retunes all four comparers at once.
        ''' </summary>
        Public Shared PaddingX As Double = 0.1
        Public Shared PaddingY As Double = 0.1

        ''' <summary>
        ''' Reference-identity test, so a comparer using it returns 0 for an object against itself
        ''' without calling CompareTo. It has no As clause and so returns Object, which is why every
        ''' caller wraps it in CBool.
        ''' </summary>
        Public Shared Function _same_object(ByVal _x As ComparableBaseOM, ByVal _y As ComparableBaseOM)
            Return _x Is _y
        End Function

        ''' <summary>
        ''' Serializable lets the comparer be serialized along with a collection that stores it.
        ''' </summary>
        <Serializable()> _
        Public Class LCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' Smaller left edge (Min.x) first, e.g. Min.x 2 against 3 gives -1. Equal left edges
            ''' go to x's CompareTo, and the CType throws InvalidCastException if x does not
            ''' implement IComparable(Of BaseOM).
            ''' </summary>
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                ' Both boxes are read before the identity check, so a null argument throws
                ' NullReferenceException here even when x and y are the same reference.
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If CBool(_same_object(x, y)) Then Return 0
                If x_box.Min.x < y_box.Min.x Then
                    Return -1
                ElseIf x_box.Min.x > y_box.Min.x Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If

            End Function
        End Class

        <Serializable()> _
        Public Class RCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' Same scheme as LCompare but keyed on the right edge Max.x, smaller first, e.g. 5
            ''' against 4 gives 1.
            ''' </summary>
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If CBool(_same_object(x, y)) Then Return 0
                If x_box.Max.x < y_box.Max.x Then
                    Return -1
                ElseIf x_box.Max.x > y_box.Max.x Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

        <Serializable()> _
        Public Class DCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' Smaller Min.y first, with the identity shortcut and then the same tie-break as the
            ''' other element comparers.
            ''' </summary>
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If CBool(_same_object(x, y)) Then Return 0
                If x_box.Min.y < y_box.Min.y Then
                    Return -1
                ElseIf x_box.Min.y > y_box.Min.y Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

        <Serializable()> _
        Public Class UCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' Smaller Max.y first. UManualCompare uses the same key in the opposite direction.
            ''' </summary>
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If CBool(_same_object(x, y)) Then Return 0
                If x_box.Max.y < y_box.Max.y Then
                    Return -1
                ElseIf x_box.Max.y > y_box.Max.y Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

        <Serializable()> _
        Public Class LGPCompare
            Implements IComparer
            ''' <summary>
            ''' Compares x's left edge with y.x, so y must be a value with an x member, not an
            ''' object with a BoundingBox. For example, Min.x 1.5 against y.x 2 gives -1. Members
            ''' are resolved at run time, and on a tie y is passed to CompareTo without a cast.
            ''' </summary>
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
                Dim x_box = x.BoundingBox
                ' y is kept as it is; no box is taken from it.
                Dim y_box = y
                If x_box.Min.x < y_box.x Then
                    Return -1
                ElseIf x_box.Min.x > y_box.x Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(y)
                End If
            End Function
        End Class


        <Serializable()> _
        Public Class LELMCompare
            Implements IComparer(Of CircuitOM)
            ''' <summary>
            ''' Same left-edge key as LCompare but typed for CircuitOM and with no identity
            ''' shortcut, so comparing an object with itself goes through to CompareTo.
            ''' </summary>
            Public Function Compare(ByVal x As CircuitOM, ByVal y As CircuitOM) As Integer Implements System.Collections.Generic.IComparer(Of CircuitOM).Compare
                Dim x_box = x.BoundingBox
                Dim y_box = y.BoundingBox
                If x_box.Min.x < y_box.Min.x Then
                    Return -1
                ElseIf x_box.Min.x > y_box.Min.x Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(y)
                End If
            End Function
        End Class
        <Serializable()> _
        Public Class BELMCompare
            Implements IComparer(Of CircuitOM)
            ''' <summary>
            ''' Smaller Max.y first for circuits. Equal values go to CompareTo, and there is no
            ''' identity shortcut.
            ''' </summary>
            Public Function Compare(ByVal x As CircuitOM, ByVal y As CircuitOM) As Integer Implements System.Collections.Generic.IComparer(Of CircuitOM).Compare
                Dim x_box = x.BoundingBox
                Dim y_box = y.BoundingBox
                If x_box.Max.y < y_box.Max.y Then
                    Return -1
                ElseIf x_box.Max.y > y_box.Max.y Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(y)
                End If
            End Function
        End Class
        'This comparer used onl for Group Propsections
        <Serializable()> _
        Public Class LELMGPCompare
            Implements IComparer
            ''' <summary>
            ''' Same rule as LGPCompare: x's Min.x against y.x, late bound, with y passed uncast to
            ''' CompareTo on a tie.
            ''' </summary>
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
                Dim x_box = x.BoundingBox
                Dim y_box = y
                If x_box.Min.x < y_box.x Then
                    Return -1
                ElseIf x_box.Min.x > y_box.x Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(y)
                End If
            End Function
        End Class
        'This comparer used onl for Group Propsections
        <Serializable()> _
        Public Class BELMGPCompare
            Implements IComparer
            ''' <summary>
            ''' Compares x's Max.y with y.y, smaller first, e.g. 3 against 4 gives -1. Equal values
            ''' go to x's CompareTo.
            ''' </summary>
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
                Dim x_box = x.BoundingBox
                Dim y_box = y
                If x_box.Max.y < y_box.y Then
                    Return -1
                ElseIf x_box.Max.y > y_box.y Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(y)
                End If
            End Function
        End Class

        <Serializable()> _
        Public Class RGPCompare
            Implements IComparer
            ''' <summary>
            ''' Compares x's right edge Max.x with y.x, smaller first, with the same late-bound
            ''' tie-break as the other GP comparers.
            ''' </summary>
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
                Dim x_box = x.BoundingBox
                Dim y_box = y
                If x_box.Max.x < y_box.x Then
                    Return -1
                ElseIf x_box.Max.x > y_box.x Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(y)
                End If
            End Function
        End Class

        <Serializable()> _
        Public Class DGPCompare
            Implements IComparer
            ''' <summary>
            ''' Compares x's Min.y with y.y, smaller first. On equality it falls to x's CompareTo.
            ''' </summary>
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
                Dim x_box = x.BoundingBox
                Dim y_box = y
                If x_box.Min.y < y_box.y Then
                    Return -1
                ElseIf x_box.Min.y > y_box.y Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(y)
                End If
            End Function
        End Class

        <Serializable()> _
        Public Class UGPCompare
            Implements IComparer
            ''' <summary>
            ''' Same test as BELMGPCompare: x's Max.y against y.y, smaller first.
            ''' </summary>
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
                Dim x_box = x.BoundingBox
                Dim y_box = y
                If x_box.Max.y < y_box.y Then
                    Return -1
                ElseIf x_box.Max.y > y_box.y Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(y)
                End If
            End Function
        End Class

        <Serializable()> _
        Public Class UManualCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' The return values are swapped, so a larger Max.y sorts first, e.g. Max.y 8 against 5
            ''' gives -1. With no identity check, a self-comparison is settled by CompareTo.
            ''' </summary>
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If x_box.Max.y < y_box.Max.y Then
                    Return 1
                ElseIf x_box.Max.y > y_box.Max.y Then
                    Return -1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

        <Serializable()> _
        Public Class RLCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' Compares x's left edge with y's right edge, e.g. x.Min.x 1 against y.Max.x 3 gives
            ''' -1 and 4 against 3 gives 1. Only exact equality reaches the tie-break.
            ''' </summary>
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If x_box.Min.x < y_box.Max.x Then
                    Return -1
                ElseIf x_box.Min.x > y_box.Max.x Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

        <Serializable()> _
        Public Class LRCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' Compares x's right edge with y's left edge, e.g. x.Max.x 4 against y.Min.x 6 gives
            ''' -1, 7 against 6 gives 1, and only 6 against 6 reaches the tie-break.
            ''' </summary>
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If x_box.Max.x < y_box.Min.x Then
                    Return -1
                ElseIf x_box.Max.x > y_box.Min.x Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

        ''' <summary>
        ''' Puts x first only when the gap from x's right edge to y's left edge is more than
        ''' _padding, and returns 1 in the mirror case. Example: x.Max.x 4, _padding 0.5, y.Min.x 4.8
        ''' gives 4.5 &lt; 4.8, so -1. With y.Min.x 4.3 neither branch holds, and the tie-break decides.
        ''' </summary>
        <Serializable()> _
        Public Class LRAutoCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' Nothing in the class sets this, so it is 0 unless a caller assigns it. At 0, the
            ''' tests reduce to whether the boxes are strictly apart on x.
            ''' </summary>
            Public _padding As Double
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                ' The identity shortcut keeps an object compared with itself at 0 whatever the
                ' padding is.
                If CBool(_same_object(x, y)) Then Return 0
                If x_box.Max.x + _padding < y_box.Min.x Then
                    Return -1
                ElseIf y_box.Max.x + _padding < x_box.Min.x Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

        <Serializable()> _
        Public Class UDCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' Compares x's Min.y with y's Max.y, e.g. 2 against 5 gives -1 and 6 against 5 gives
            ''' 1. Only exact equality goes to the tie-break.
            ''' </summary>
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If x_box.Min.y < y_box.Max.y Then
                    Return -1
                ElseIf x_box.Min.y > y_box.Max.y Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

        <Serializable()> _
        Public Class DUCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' Compares x's Max.y with y's Min.y, smaller first. Only exact equality goes to the
            ''' tie-break.
            ''' </summary>
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If x_box.Max.y < y_box.Min.y Then
                    Return -1
                ElseIf x_box.Max.y > y_box.Min.y Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

        ''' <summary>
        ''' Puts x first only when x's bottom edge, lowered by padding, is still above y's top edge.
        ''' It returns 1 in the mirror case, and every other case, including equal boxes, goes to
        ''' the tie-break. Example: x.Min.y 10, padding 0.5, y.Max.y 9 gives 9.5 &gt; 9, so -1.
        ''' </summary>
        <Serializable()> _
        Public Class DUAutoCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' Like LRAutoCompare._padding, this is 0 unless assigned, and it is shared through the
            ''' _bottomtotopauto singleton.
            ''' </summary>
            Public padding As Double
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If CBool(_same_object(x, y)) Then Return 0
                ' Here the box with the larger y comes first, the reverse of the direction used by
                ' LRAutoCompare on x.
                If x_box.Min.y - padding > y_box.Max.y Then
                    Return -1
                ElseIf y_box.Min.y - padding > x_box.Max.y Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If

            End Function
        End Class

        ''' <summary>
        ''' Right edges that differ by PaddingX or less go to the tie-break. Example: x.Max.x 4.8
        ''' and y.Max.x 5.0 give 4.9 &lt; 5.0, so -1, while 5.05 against 5.0 goes to the tie-break.
        ''' </summary>
        <Serializable()> _
        Public Class RRCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' Reads the shared PaddingX on every call, so retuning that field changes this
            ''' comparer's tolerance wherever it is used.
            ''' </summary>
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If CBool(_same_object(x, y)) Then Return 0
                If x_box.Max.x + PaddingX < y_box.Max.x Then
                    Return -1
                ElseIf x_box.Max.x > y_box.Max.x + PaddingX Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If

            End Function
        End Class

        ''' <summary>
        ''' Left edges that differ by PaddingX or less go to the tie-break. Example: x.Min.x 1.8 and
        ''' y.Min.x 2.0 give 1.8 &lt; 1.9, so -1, while 2.0 against 2.05 goes to the tie-break.
        ''' </summary>
        <Serializable()> _
        Public Class LLCompare
            Implements IComparer(Of ComparableBaseOM)
            ''' <summary>
            ''' PaddingX is subtracted from the opposite side in each test, which leaves a band of
            ''' PaddingX on either side of each left edge where the tie-break decides.
            ''' </summary>
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If CBool(_same_object(x, y)) Then Return 0
                If x_box.Min.x < y_box.Min.x - PaddingX Then
                    Return -1
                ElseIf x_box.Min.x - PaddingX > y_box.Min.x Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

        ''' <summary>
        ''' Top edges that differ by PaddingY or less go to the tie-break.
        ''' </summary>
        <Serializable()> _
        Public Class UUCompare
            Implements IComparer(Of ComparableBaseOM)
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If CBool(_same_object(x, y)) Then Return 0
                ' Example with PaddingY 0.1: Max.y 3.0 against 3.2 gives 3.1 < 3.2, so -1, while
                ' 3.0 against 3.05 goes to the tie-break.
                If x_box.Max.y + PaddingY < y_box.Max.y Then
                    Return -1
                ElseIf x_box.Max.y > y_box.Max.y + PaddingY Then
                    Return 1
                Else
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

        ''' <summary>
        ''' Bottom edges that differ by PaddingY or less go to the tie-break.
        ''' </summary>
        <Serializable()> _
        Public Class DDCompare
            Implements IComparer(Of ComparableBaseOM)
            Public Function Compare(ByVal x As ComparableBaseOM, ByVal y As ComparableBaseOM) As Integer Implements System.Collections.Generic.IComparer(Of ComparableBaseOM).Compare
                Dim x_box As Box = x.BoundingBox
                Dim y_box As Box = y.BoundingBox
                If CBool(_same_object(x, y)) Then Return 0
                ' Example with PaddingY 0.1: Min.y 1.0 against 1.2 gives 1.0 < 1.1, so -1, while
                ' 1.0 against 1.08 matches neither test and falls to the tie-break.
                If x_box.Min.y < y_box.Min.y - PaddingY Then
                    Return -1
                ElseIf x_box.Min.y - PaddingY > y_box.Min.y Then
                    Return 1
                Else
                    ' The tie-break casts x to IComparable(Of BaseOM), so x must implement it or
                    ' the cast throws InvalidCastException.
                    Return CType(x, IComparable(Of BaseOM)).CompareTo(CType(y, BaseOM))
                End If
            End Function
        End Class

    End Class

End Namespace
