Partial Public Class element
    ''' <summary>The element.type values of a single-phase (1) and a three-phase (3) element, by the names the importers use.</summary>
    Public Const cnPh1 As Integer = 1
    Public Const cnPh3 As Integer = 3
    ''' <summary>install_method values: 4 for a board or switchboard way, 5 (method G7) where ElectricalCalc sizes the cable.</summary>
    Public Enum EnumInstallationMethod
        SwitchBoard = 4
        Other = 5
    End Enum
    ''' <summary>VoltDropSetting values of an element: 0 calculates the limit from the supply, 1 takes VoltDropPercentageUserDefined.</summary>
    Public Enum EnumVoltDropSetting
        Calculate = 0
        Input = 1
        UserDefinedAtCurrentCalcs = 1
    End Enum
    ''' <summary>_PhPh values of a two-pole circuit: the line pair it takes (L1-L2, L2-L3, L3-L1).</summary>
    Public Enum PhEnum
        L12 = 1
        L23 = 2
        L31 = 3
    End Enum
    ''' <summary>_kind values of a board by what it is: a junction box (100), transfer switch (101), transformer (102), motor starter (103), UPS (104).</summary>
    Public Enum ElementKind
        jb = 100
        ATS = 101
        Transformer = 102
        MotorStarter = 103
        UPS = 104
    End Enum
    ''' <summary>MotorUseType values of a motor circuit: 0 general, 1 a group of specific motors (shown as lift).</summary>
    Public Enum EnumMotorUseType
        General = 0
        GroupOfSpecificMotors = 1
    End Enum
End Class
