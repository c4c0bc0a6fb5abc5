' Declares the delegate signatures for the viewer's edit notifications and the enums for mark
' tools, mark parts and label parts. The notifications cover a manual item edited or replaced,
' inrush and damage edit requests, and a cumulative inrush step.
Partial Public Class CurveViewer


#Region "Events"
    Public Delegate Sub ManualItemEditedEventHandler(item As SelectivityItem)
    Public Delegate Sub ManualItemReplacedEventHandler(oldItem As SelectivityItemDevice, newItem As SelectivityItemDevice)
    Public Delegate Sub TxInrushEditRequestedEventHandler(source As Object)
    Public Delegate Sub TxDamageEditRequestedEventHandler(curve As TransformerDamageCurve)
    Public Delegate Sub CumulativeInrushEditRequestedEventHandler(source As Tree.TreeNode, stepNumber As Integer)
#End Region

#Region "Mark figures"
    ''' <summary>
    ''' None is the first member, so an unset field of this type means no tool is active.
    ''' </summary>
    Public Enum EnumMarkTool
        None
        FaultLine
        Text
        Line
        Arrow
        Polyline
        Rectangle
        Circle
        DeltaT
    End Enum

    Private Enum MarkPart
        None
        Line
        Label
        Figure
        Grip
        LabelBox
        LabelTip
        DeltaText
        DeltaArrow1
        DeltaArrow2
    End Enum

    ''' <summary>
    ''' All is the first member, so an unset LabelPart selects every label part.
    ''' </summary>
    Private Enum LabelPart
        All
        Overcurrent
        Earth
    End Enum
#End Region

End Class
