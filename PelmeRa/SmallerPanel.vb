' A standard panel that can shrink its slot array to drop the empty slots at its open end. The
' open end is the high end normally and the low end when the direction is reversed. _pare_down
' finds the cut point, and _pare_down_internal copies the kept slots and spares into freshly sized
' arrays. It then rescales the panel and re-places the occupants.
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures

<Serializable()>
Public Class SmallerPanel
    Inherits StandardPanel
     Implements Runtime.Serialization.ISerializable

    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    Sub New()
        MyBase.New()
    End Sub

    Sub New(kind As String)
        MyBase.New(kind)
    End Sub

    Sub New(_cp As StandardPanel)
        MyBase.New(_cp)
    End Sub

    Sub New(_number_of_modules As UInteger, _reversed_direction As Boolean)
        MyBase.New(_number_of_modules, _reversed_direction)
    End Sub

    Sub New(kind As String, _number_of_modules As UInteger, _reversed_direction As Boolean)
        MyBase.New(kind, _number_of_modules, _reversed_direction)
    End Sub
    ''' <summary>
    ''' Passing _alt picks the normal-direction value even on a reversed panel; the same rule holds
    ''' for the stop and step functions.
    ''' </summary>
    Protected Function _start_index_for_paring(Optional _alt As Boolean = False) As UInteger
        If Me._reversed_direction = False Or _alt = True Then
            Return Me._slots.Length - 1
        Else
            Return 0
        End If
    End Function

    Protected Function _stop_index_for_paring(Optional _alt As Boolean = False) As UInteger
        If Me._reversed_direction = False Or _alt = True Then
            Return 0
        Else
            Return Me._slots.Length - 1
        End If
    End Function

    Protected Function _step_for_paring(Optional _alt As Boolean = False) As Integer
        If Me._reversed_direction = False Or _alt = True Then
            Return -1
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Converts a cut index into the new length. Normal direction: index 5 keeps slots 0 to 4,
    ''' giving 5. Reversed: index 2 on 8 slots keeps 3 to 7, giving 8-(2+1) = 5.
    ''' </summary>
    Protected Function _length_for_paring(_index As UInteger, _current_length As UInteger) As UInteger
        If Me._reversed_direction = False Then
            Return _index
        Else
            Return _current_length - (_index + 1)
        End If
    End Function

    Protected Sub _resize_for_paring(_length As UInteger)
        Me._initialize_arrays(_length)
        Me._resize_post_op(_length)
    End Sub

    ''' <summary>
    ''' Copies are taken before resizing so the old contents stay readable, and the offset shifts a
    ''' reversed panel's kept tail to index 0. Scaling and re-placing run last, so they see the new
    ''' length.
    ''' </summary>
    Protected Sub _pare_down_internal(_index As UInteger)
        Dim _old_slots = Me._slots.Clone
        Dim _old_spares = Me._spares.Clone
        Dim _new_length = _length_for_paring(_index, Me._slots.Length)
        Dim _offset As Integer = If(Me._reversed_direction, CInt(Me._slots.Length - _new_length), 0)
        Me._resize_for_paring(_new_length)
        For i As Integer = CInt(_new_length) - 1 To 0 Step -1
            Me._slots(i) = _old_slots(i + _offset)
            Me._spares(i) = _old_spares(i + _offset)
        Next
        Me._scale_op()
        Me._replace_occupants_to_slots()
    End Sub

    ''' <summary>
    ''' Worked case, normal direction with 8 slots and highest occupied slot 4: the scan stops at 4,
    ''' steps back to 5, and the panel is pared to length 5. Reversed with first occupied slot 3:
    ''' the cut index is 2 and the length becomes 5.
    ''' </summary>
    Public Sub _pare_down()
        Dim _for_index As Integer
        Dim _step = _step_for_paring()
        Dim _start = _start_index_for_paring()
        Dim _stop_ = _stop_index_for_paring()
        ' Scans from the far end toward the start, in slot direction, and stops at the first
        ' occupied slot. When no slot is occupied, the loop runs out and _for_index ends one step
        ' beyond _stop_; it is then set back to _stop_ so that no slot remains.
        For _for_index = _start To _stop_ Step _step
            If Me._slots(_for_index) IsNot Nothing Then
                _for_index -= _step
                Exit For
            End If
        Next
        If _for_index = _stop_ + _step Then _for_index = CInt(_stop_)
        ' Reversed, with slot 0 occupied, stepping back gives -1: nothing is trimmed.
        If _for_index < 0 Then Exit Sub
        Me._pare_down_internal(_for_index)
    End Sub

End Class
