''' <summary>What a user does on a shown form: finds its controls and toolbar items by name and answers its message boxes.</summary>
Friend Module FormDriver

    Friend Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>A toolbar button or menu item of the form's tool strips.</summary>
    Friend Function Item(form As Form, name As String) As ToolStripItem
        Return AllControls(form).OfType(Of ToolStrip)().
            Select(Function(s) s.Items.Find(name, True).FirstOrDefault()).First(Function(i) i IsNot Nothing)
    End Function

    Private Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each d In AllControls(c)
                Yield d
            Next
        Next
    End Function

    ''' <summary>Runs the action and closes each message box it shows; gives the boxes' captions.</summary>
    Friend Function Answering(action As Action) As List(Of String)
        Dim captions As New List(Of String)
        Dim answer As EventHandler = Sub(s, e)
                                         For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm").ToList()
                                             captions.Add(box.Text)
                                             box.Close()
                                         Next
                                     End Sub
        AddHandler Application.Idle, answer
        Try
            action()
        Finally
            RemoveHandler Application.Idle, answer
        End Try
        Return captions
    End Function
End Module
