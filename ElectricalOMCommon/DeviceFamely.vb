' Lists the digital relay curve kinds, each with a display description. The integer values are the
' type codes used in curve-list, saturation, scale and library strings. The DeviceFamely helpers
' test membership by contiguous ranges of members, so the declaration order is part of the
' contract.
Imports System.ComponentModel

''' <summary>
''' Electrical Object Model Common Library
''' </summary>
Partial Public Class DeviceFamely

    ''' <summary>
    ''' Digital relay curve types
    ''' </summary>
    Public Enum EnumRelayType
        ''' <summary>
        ''' Implicit numbering starts here at 0, so DT is 4 and a curve list "4,6,8" means DT, STI
        ''' and INST.
        ''' </summary>
        <Description("Standard Inverse")> SI
        <Description("Very Inverse")> VI
        <Description("Extremely Inverse")> EI
        <Description("Long Time Inverse")> LTI
        ''' <summary>
        ''' RelaySettingKeys treats DT and INST alike: current keys idt then i, and time key t.
        ''' </summary>
        <Description("Definite Time")> DT
        <Description("Ultra Time Inverse")> UI
        <Description("Short Time Inverse")> STI
        <Description("Instantaneous")> INST
        ''' <summary>
        ''' ANSI_EI through ANSI_LTI is the first time-dial range in IsTimeDialCurve; a member added
        ''' inside it joins that range.
        ''' </summary>
        <Description("ANSI Extremely Inverse")> ANSI_EI
        <Description("ANSI Very Inverse")> ANSI_VI
        <Description("ANSI Normal Inverse")> ANSI_NI
        <Description("ANSI Moderately Inverse")> ANSI_MI
        <Description("ANSI Long Time Extremely Inverse")> ANSI_LTEI
        <Description("ANSI Long Time Very Inverse")> ANSI_LTVI
        <Description("ANSI Long Time Inverse")> ANSI_LTI
        <Description("Programmable")> PROG
        ''' <summary>
        ''' SIT12 to UIT12 (16 to 20) is the IsCurveFrom12Is range, left out of the editor's default
        ''' curve set.
        ''' </summary>
        <Description("Standard Inverse, from 1.2 Is")> SIT12
        <Description("Very Inverse, from 1.2 Is")> VIT12
        <Description("Long Time Inverse, from 1.2 Is")> LTI12
        <Description("Extremely Inverse, from 1.2 Is")> EIT12
        <Description("Ultra Inverse, from 1.2 Is")> UIT12
        ''' <summary>
        ''' CO2_P20 through CO8 is the second time-dial range.
        ''' </summary>
        <Description("US CO2 Short Time Inverse, MiCOM P20 time dial")> CO2_P20
        <Description("US CO2 Short Time Inverse, MiCOM P40 time dial")> CO2_P40
        <Description("US CO2 Short Time Inverse, Easergy P5")> CO2_P5
        <Description("US CO8 Inverse")> CO8
        <Description("RI")> RI
        <Description("UK Rectifier")> RECT
        <Description("ANSI Inverse, Siemens")> SANSI_I
        <Description("ANSI Short Inverse, Siemens")> SANSI_STI
        <Description("ANSI Long Inverse, Siemens")> SANSI_LTI
        <Description("ANSI Definite Inverse, Siemens")> SANSI_DI
        ''' <summary>
        ''' LIB1 is 31 and LIB24 is 54; ParseRelayLibCurves keeps only type codes in that span.
        ''' </summary>
        <Description("Relay curve 1")> LIB1
        <Description("Relay curve 2")> LIB2
        <Description("Relay curve 3")> LIB3
        <Description("Relay curve 4")> LIB4
        <Description("Relay curve 5")> LIB5
        <Description("Relay curve 6")> LIB6
        <Description("Relay curve 7")> LIB7
        <Description("Relay curve 8")> LIB8
        <Description("Relay curve 9")> LIB9
        <Description("Relay curve 10")> LIB10
        <Description("Relay curve 11")> LIB11
        <Description("Relay curve 12")> LIB12
        <Description("Relay curve 13")> LIB13
        <Description("Relay curve 14")> LIB14
        <Description("Relay curve 15")> LIB15
        <Description("Relay curve 16")> LIB16
        <Description("Relay curve 17")> LIB17
        <Description("Relay curve 18")> LIB18
        <Description("Relay curve 19")> LIB19
        <Description("Relay curve 20")> LIB20
        <Description("Relay curve 21")> LIB21
        <Description("Relay curve 22")> LIB22
        <Description("Relay curve 23")> LIB23
        <Description("Relay curve 24")> LIB24
        ''' <summary>
        ''' None is fixed at 999, so the members after it take 1000 upward and fall outside every
        ''' range check.
        ''' </summary>
        <Description("None")> None = 999
        IDMT
        STD
        DP
        U1
        U2
        U3
        U4
        ANSI_DT
        ANSILI1944
        IEC_EI_120
        IEC_LTI_120
        IEC_EI_HV_GEC
        REYROLLE_HS
    End Enum

End Class
