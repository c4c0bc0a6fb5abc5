' Declares, inside the partial RootContainer class, an enumeration of label menu kinds and two
' mouse-event delegate types that share the MouseEventArgs signature.
Imports System.Windows.Forms

Partial Public Class RootContainer

#Region " enumerated values "
    Enum LabelMenuKind As Integer
        Description
        Results
        DeviceLabel
        DeviceSecond
        FromLabel
        BoardArcFlash
    End Enum
#End Region

#Region " delegates "

    Public Delegate Sub MouseMoveHandler(sender As Object, e As MouseEventArgs)
    Public Delegate Sub ExtendedMouseHandler(sender As Object, e As MouseEventArgs)

#End Region

End Class ' class RootContainer
