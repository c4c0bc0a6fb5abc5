Namespace Layouts

    Partial Public Class SingleSource

        ' Re-entry guards of _put_into_presentation_mode and _return_to_normal_mode while the
        ' downstream circuits change mode.
        <NonSerialized()> Private _putting_into_presentation_mode As Boolean
        <NonSerialized()> Private _returning_to_normal_mode As Boolean

    End Class

End Namespace
