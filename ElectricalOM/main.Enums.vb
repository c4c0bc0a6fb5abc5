' Declares the enums and delegate signatures nested in the main form, giving shared integer-backed
' codes for report language, warning category, product tier and sequence device kind.
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

    ''' <summary>
    ''' Each member has an explicit integer value, so any code that converts between these enums and
    ''' integers relies on those values staying the same.
    ''' </summary>
    Public Enum EnumLangReport As Integer
        Greek = 0
        English = 1
        Turkish = 2
        Polish = 3
    End Enum

    Friend Enum EnumWarningCategories As Integer
        Calculation = 0
        Load = 1
        VoltageDrop = 2
        Discrimination = 3
        Other = 4
        TestResults = 5
    End Enum

    Public Enum Power As Integer
        Limited = 0
        Professional = 1
        Ultimate = 2
        Free = 3
        Education = 4
        SingleCable = 5
        Advanced = 6
        UKFormsStandalone = 7
    End Enum

    Public Delegate Function SelectPageDelegate(i As Integer) As String

    Public Enum SequenceDeviceKind As Integer
        Circuit = 0
        Incomer = 1
        HV = 2
        EAC = 3
    End Enum

    Public Delegate Sub SetNodeTextDeligate(n As TreeNode)

    Private Delegate Sub addtreenodedel(asindex As Integer)

End Class
