Partial Class BoqFolderExportDialog
    Inherits Form

    Private ReadOnly _folder As New TextBox()
    Private ReadOnly _subfolders As New CheckBox() With {.Text = "Include subfolders", .AutoSize = True}
    Private ReadOnly _found As New Label() With {.AutoSize = True}
    Private ReadOnly _files As New CheckedListBox() With {.CheckOnClick = True, .IntegralHeight = False, .HorizontalScrollbar = True}

    Private ReadOnly _withoutTypes As New RadioButton() With {.Text = "Without equipment types", .AutoSize = True}
    Private ReadOnly _withTypes As New RadioButton() With {.Text = "With equipment types separation", .AutoSize = True}

    Private ReadOnly _output As New TextBox()
End Class
