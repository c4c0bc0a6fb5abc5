' Holds a label text figure together with its reversed-orientation and manual-mode flags and
' exposes all three through read-only properties. One constructor stores the given label reference
' as is; the copy constructor clones the other instance's label and takes over its flags.
Imports MiviTro.Professional.vdFigures

Namespace VDFTypes
Public Class LabelProperties
    Private Const _default_label_height As Double = 0.5
    Private Const _default_rcd_label_height As Double = 0.4375

#Region "Label"

    Protected _label_reversed As Boolean

    Protected _label_manual_mode As Boolean

    ''' <summary>
    ''' Label one
    ''' </summary>
    ''' <remarks>should be put in a sub class</remarks>
    Protected _label As vdMText

#End Region

    Public Sub New(other As LabelProperties)
        ' The label is cloned so the new instance gets its own vdMText instead of sharing the
        ' other's.
        _label = other._label.Clone(Nothing)
        _label_reversed = other._label_reversed
        _label_manual_mode = other._label_manual_mode
    End Sub

    Public Sub New(label As vdMText, label_reversed As Boolean, label_manual_mode As Boolean)
        _label = label
        _label_reversed = label_reversed
        _label_manual_mode = label_manual_mode

    End Sub

    Public ReadOnly Property Label As vdMText
        Get
            Return _label
        End Get
    End Property

    Public ReadOnly Property LabelOrientationReversed As Boolean
        Get
            Return _label_reversed
        End Get
    End Property

    Public ReadOnly Property LabelManualMode As Boolean
        Get
            Return _label_manual_mode
        End Get
    End Property

End Class
End Namespace
