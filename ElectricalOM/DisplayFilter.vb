Public Enum LicenseType
    [Demo] = 0
    [AnnualUltimate] = 1
    [AnnualProfessional] = 2
    [PayAsYouGo] = 3
End Enum

Public Enum LicenseMethod
    ''' <summary>
    ''' An uninitialised LicenseMethod holds 0, meaning Demo; NotSet must be assigned explicitly.
    ''' </summary>
    NotSet = -1
    Demo = 0
    Licensed = 1
    ''' <summary>
    ''' The licence method the About box shows without a stop date; the licence start-up never sets it.
    ''' </summary>
    CCSoft = 2
End Enum
