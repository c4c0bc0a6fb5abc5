Partial Public Class supply
    ''' <summary>
    ''' Values of TN_Type: the supply editor's list and the MobileEOM import store TN-C-S as 0 and TN-S as 1.
    ''' </summary>
    Enum EnumTN_Type
        TNCS = 0
        TNS = 1
    End Enum
End Class
