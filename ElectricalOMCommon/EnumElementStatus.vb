''' <summary>
''' Undefined is 0, the value of any status not yet set, and Estimated is 3.
''' </summary>
Public Enum EnumElementStatus
    ''' <summary>
    ''' elemekent status undefined
    ''' </summary>
    Undefined
    ''' <summary>
    ''' Elemant details and survey are complete
    ''' </summary>
    Complete
    ''' <summary>
    ''' The element is incomplete. (Something is missing)
    ''' </summary>
    Incomplete
    ''' <summary>
    ''' Element is estimated. Item is not field by field surveyed.
    ''' </summary>
    Estimated
    ''' <summary>
    ''' No status set, as Undefined: the statuses a user adds take the ids from 4 on.
    ''' </summary>
    EMPTY = Undefined
End Enum
