Partial Class SendCrashReport
    Inherits System.Windows.Forms.Form

    Private ReadOnly _note As New TextBox
    Private ReadOnly _send As New Button
    Private ReadOnly _cancel As New Button

End Class
