Partial Class TransformerDamageInfoForm

    Private ReadOnly _tabs As New TabControl() With {.Dock = DockStyle.Fill}
    Private ReadOnly _ok As New Button() With {.Text = "OK", .FlatStyle = FlatStyle.Popup, .UseVisualStyleBackColor = True, .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

End Class
