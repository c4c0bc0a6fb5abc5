''' <summary>
''' A schedule of inspection items (InspectionItemsDataSet): item number, description, outcome and
''' comment of each item.
''' </summary>
Public Class InspectionItemsReport
    Inherits ListReport

    Protected Sub New(title As String, ParamArray parameterNames As String())
        MyBase.New(title, "Item", New String(,) {
            {"No", "Item", "60", ""},
            {"Description", "Description", "400", ""},
            {"Outcome", "Outcome", "90", ""},
            {"Comment", "Comment", "150", ""}}, parameterNames)
    End Sub
End Class

''' <summary>The schedule of inspections of a condition report (EICR).</summary>
Public Class EICR_InspectionItemsReport
    Inherits InspectionItemsReport

    Public Sub New()
        MyBase.New("SCHEDULE OF INSPECTIONS", "Title")
    End Sub
End Class

''' <summary>The compliance items of an emergency lighting certificate.</summary>
Public Class EmergencyLighting1_Compliance
    Inherits InspectionItemsReport

    Public Sub New()
        MyBase.New("COMPLIANCE")
    End Sub
End Class

''' <summary>The inspection results of an emergency lighting periodic inspection.</summary>
Public Class EmergencyLighting3_InspectionResults
    Inherits InspectionItemsReport

    Public Sub New()
        MyBase.New("INSPECTION RESULTS")
    End Sub
End Class

''' <summary>The inspection results of a large-premises emergency lighting certificate.</summary>
Public Class EmergencyLighting4_InspectionResults
    Inherits InspectionItemsReport

    Public Sub New()
        MyBase.New("INSPECTION RESULTS")
    End Sub
End Class
