' The two switch states share Switch and differ in symbol block name, first-label text and pen
' transparency. ClosedSwitch draws at alpha 255. OpenSwitch draws at 100 unless a schematic print
' asks for inactive sources to look active. _state_symbol and _state_label give
' Switch._take_state_from the default symbol and label that each state compares against and
' applies. Both FillShapeEntities overrides set the alpha before the base draws, so the drawn
' alpha does not depend on what a constructor left.
Imports System.Runtime.Serialization
Imports System.Security.Permissions
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
    <Serializable()>
    Public Class ClosedSwitch : Inherits Switch
        Public Sub New(_color As vdColor)
            MyBase.New("switch_close_")
            _pen_vdcolor = _color.Clone()
            Me._apply_label_one("closed", True)
            Me._pen_vdcolor.AlphaBlending = 255
        End Sub
        Public Sub New()
            MyBase.New("switch_close_")
            Me._apply_label_one("closed", True)
            Me._pen_vdcolor.AlphaBlending = 255
        End Sub
        ''' <summary>
        ''' Accepts any Switch, so an OpenSwitch can be copied into a ClosedSwitch. The alpha is
        ''' then set to 255 at the next FillShapeEntities.
        ''' </summary>
        Public Sub New(cp As Switch)
            MyBase.New(cp)
        End Sub
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New ClosedSwitch(Me)
        End Function

        ''' <summary>
        ''' These values must equal the kind and label the constructors set, because
        ''' _take_state_from compares a replaced switch's kind and label against them.
        ''' </summary>
        Protected Overrides ReadOnly Property _state_symbol() As String
            Get
                Return "switch_close_"
            End Get
        End Property
        Protected Overrides ReadOnly Property _state_label() As String
            Get
                Return "closed"
            End Get
        End Property

        Public Overrides Function _grip_selection_type() As Primitives.GripSelection
            Return GripSelection.ClosedSwitch Or MyBase._grip_selection_type
        End Function

        ''' <summary>
        ''' Declared separately on each state class rather than on Switch, so code holding a Switch
        ''' reference cannot call it; both versions return False.
        ''' </summary>
        Public Overridable Function IsCouplerSwitch() As Boolean
            Return False
        End Function

        Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
            ' The alpha is forced on every draw, overriding any value brought in by a copy or by
            ' deserialization.
            _pen_vdcolor.AlphaBlending = 255
            MyBase.FillShapeEntities(entities)
        End Sub

    End Class

    <Serializable()>
    Public Class OpenSwitch : Inherits Switch
        Public Sub New(_color As vdColor)
            MyBase.New("switch_open_")
            _pen_vdcolor = _color.Clone()
            Me._pen_vdcolor.AlphaBlending = 100
            Me._apply_label_one("open", True)
        End Sub
        Public Sub New()
            MyBase.New("switch_open_")
            Me._apply_label_one("open", True)
            Me._pen_vdcolor.AlphaBlending = 100
        End Sub
        Public Sub New(cp As Switch)
            MyBase.New(cp)
        End Sub
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Overrides Function Clone() As BaseShape
            Return New OpenSwitch(Me)
        End Function

        Protected Overrides ReadOnly Property _state_symbol() As String
            Get
                Return "switch_open_"
            End Get
        End Property
        Protected Overrides ReadOnly Property _state_label() As String
            Get
                Return "open"
            End Get
        End Property

        Public Overrides Function _grip_selection_type() As Primitives.GripSelection
            Return GripSelection.OpenSwitch Or MyBase._grip_selection_type
        End Function

        Public Overridable Function IsCouplerSwitch() As Boolean
            Return False
        End Function

        Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
            ' Both flags must be true for the open switch to print opaque. On screen, or in a
            ' print without that option, it stays at 100.
            If GlobalData.UnderSchematicPrint AndAlso GlobalData.PrintInactiveSourcesAsActive Then
                _pen_vdcolor.AlphaBlending = 255
            Else
                _pen_vdcolor.AlphaBlending = 100
            End If
            MyBase.FillShapeEntities(entities)
        End Sub

    End Class

End Namespace
