' Conductor is a Device that adds a label reset, its own grip flag and forwarding of clicks to
' ref.
Imports System.Runtime.Serialization
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives

Namespace VDFTypes
    <Serializable()>
    Public Class Conductor : Inherits Device

        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        ''' <summary>
        ''' Runs the base parameterless constructor and passes no kind name, unlike the kind-string
        ''' overload.
        ''' </summary>
        Public Sub New()
        End Sub
        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub

        Public Sub New(cp As Conductor)
            MyBase.New(cp)
        End Sub
        Public Overrides Function Clone() As BaseShape
            Return New Conductor(Me)
        End Function
        Public Overrides Sub _layout_dependents_figure(_r As Algo.Relative)
            MyBase._layout_dependents_figure(_r)
        End Sub

        ''' <summary>
        ''' The labels go back to where the layout puts them: no hand placement, no turn.
        ''' </summary>
        Public Sub _reset_labels()
            ' The undo check comes before the flags change. The insertion points are recomputed
            ' last, once every manual and turned flag is false.
            _check_undo()
            _label_in_manual_mode = False
            _label_two_manual_mode = False
            _label_one_turned = False
            _label_two_turned = False
            _label_insertion_points()
        End Sub

        Public Overrides Function _grip_selection_type() As GripSelection
            ' Subclasses that don't override this, such as ConductorExtension and Cable, report
            ' this same combined flag.
            Return GripSelection.Conductor Or MyBase._grip_selection_type()
        End Function

        Public Overrides Sub _RaiseClicked(ByVal _click As Click)
            ' With ref unset the click is dropped. The grip type comes from the virtual call, so a
            ' subclass passes its own flags.
            If ref IsNot Nothing Then ref.HandleClick(_click, _grip_selection_type())
        End Sub

    End Class
End Namespace
