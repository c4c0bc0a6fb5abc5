''' <summary>
''' The explanation behind the information icon of the length allowance option.
''' </summary>
Friend Module LengthAllowanceInfo
    Sub ShowInfo(owner As IWin32Window)
        MessageBox.Show(owner, "Length allowance" & vbNewLine & vbNewLine &
                        "Extra cable length, as a percentage of the circuit length, for worst-case conditions. " &
                        "It is used in voltage drop, minimum fault, earth fault and energy loss calculations, never in the maximum fault." & vbNewLine & vbNewLine &
                        "When the option is checked, new circuits take the percentage set here. " &
                        "Each circuit's own allowance can be changed in its properties.",
                        "Length allowance", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Module
