''' <summary>
''' The wait form that the splash screen managers of the main window and the project windows show
''' while a project is created, opened or saved.
''' </summary>
Public Class WaitForm1
    Inherits DevExpress.XtraWaitForm.WaitForm

    Public Sub New()
        MyBase.New()
        SetCaption("Please wait")
        SetDescription("")
    End Sub
End Class
