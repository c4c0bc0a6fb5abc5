' Switch is the ProtectiveDevice base of the open and closed states. Its _state_symbol and
' _state_label are Nothing here and are supplied by subclasses. _take_state_from uses them to
' carry the state look over to a replacing switch: it swaps the symbol block through
' _put_state_symbol and rewrites the label. _extent_q reads the extent from the scaled block on
' first use and stores it.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
    <Serializable()>
    Public Class Switch : Inherits ProtectiveDevice
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub
        Public Sub New(cp As Switch)
            MyBase.New(cp)
        End Sub
        Public Overrides Function Clone() As BaseShape
            Return New Switch(Me)
        End Function

        Protected Overridable ReadOnly Property _state_symbol As String
            Get
                Return Nothing
            End Get
        End Property
        Protected Overridable ReadOnly Property _state_label As String
            Get
                Return Nothing
            End Get
        End Property
        Public Sub _take_state_from(_replaced As Switch)
            ' Both switches must define a state symbol, so a plain Switch on either side does
            ' nothing. Kind and label match case-insensitively, and the label is trimmed, with a
            ' missing label counting as empty. A replaced OpenSwitch of kind switch_open_ labelled
            ' " Open " makes a ClosedSwitch take switch_close_ and the label closed. Any other
            ' replaced label leaves this switch's label as it is.
            If _replaced IsNot Nothing AndAlso _state_symbol IsNot Nothing AndAlso _replaced._state_symbol IsNot Nothing Then
                If String.Equals(_replaced._kind, _replaced._state_symbol, StringComparison.OrdinalIgnoreCase) Then
                    _put_state_symbol()
                End If
                If String.Equals((If(_replaced.label_text(), "")).Trim(), _replaced._state_label, StringComparison.OrdinalIgnoreCase) Then
                    _apply_label_one(_state_label, True)
                End If
            End If
        End Sub
        Private Sub _put_state_symbol()
            ' If the active document has no block of that name, or the switch has no insert yet,
            ' nothing changes.
            Dim _open_close As vdBlock = ElectricalOMCommon.Functions._ActiveDoc().Blocks.FindName(_state_symbol)
            If _open_close IsNot Nothing AndAlso Me._insert IsNot Nothing Then
                _kind = _state_symbol
                _block = _open_close
                _insert.Block = _open_close
                ' The scales return to 1 and _device_scaled is cleared, so _put_scale sizes the
                ' new block from scratch rather than on top of the old scale.
                _insert.Xscale = 1.0
                _insert.Yscale = 1.0
                _insert.Update()

                _device_scaled = False
                _put_scale()
            End If
        End Sub

        Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
            MyBase.FillShapeEntities(entities)
        End Sub

        <NonSerialized>
        Dim _traced_fill As String
        ''' <summary>
        ''' Calls to this are omitted unless DEBUG is defined. The summary is stored only when it
        ''' differs from the last one, and its field is left out of serialization.
        ''' </summary>
        <Diagnostics.Conditional("DEBUG")>
        Protected Sub _trace_switch_fill()
            Dim _x = $"{MyBase.GetType().Name} kind={_kind} label={label_text()} alpha={_pen_vdcolor.AlphaBlending} color={_pen_vdcolor.SystemColor.Name} print={GlobalData.UnderSchematicPrint}/{GlobalData.PrintInactiveSourcesAsActive}"
            If _x <> _traced_fill Then
                _traced_fill = _x
            End If
        End Sub

        Public Overrides Function _extent_q() As Double
            ' Once the extent is set, it is returned as stored. Otherwise it is the block height
            ' times the insert's Y scale, saved through _set_exent: height 2 at Y scale 1.5 gives
            ' 3. With no insert or block, no Return runs and the result is 0.
            If _extent_set Then
                Return _extent
            ElseIf _insert IsNot Nothing AndAlso _insert.Block IsNot Nothing Then
                Dim _h = _insert.Block.BoundingBox.Height
                _h *= CType(_insert.ECSMatrix.Properties.Scales, gPoint).y
                MyBase._set_exent(_h)
                Return _h
            End If
        End Function

#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Public Overrides Function Explode() As MiviTro.Professional.vdCollections.vdEntities
#Disable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
            ' The base pieces are moved one by one into a new collection tied to this document,
            ' with no size filter.
            Dim exploded As vdEntities = New MiviTro.Professional.vdCollections.vdEntities
            exploded.SetUnRegisterDocument(Me.Document)
            Dim tmp = MyBase.Explode()
            For Each f As vdFigure In tmp
                exploded.Add(f)
            Next
            Return exploded
        End Function

        Public Overrides Function _grip_selection_type() As GripSelection
            Return GripSelection.Switch Or MyBase._grip_selection_type()
        End Function

    End Class

End Namespace
