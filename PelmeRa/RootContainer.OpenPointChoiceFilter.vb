Partial Public Class RootContainer

    Partial Friend NotInheritable Class OpenPointChoiceFilter
        ''' <summary>The open-point choice this filter captured (TryCaptureChoice).</summary>
        Private _the_choice As OpenPointChoice
    End Class

End Class
