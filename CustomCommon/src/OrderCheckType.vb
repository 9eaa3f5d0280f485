''' <summary>
''' Int16 action codes 1 to 6; each odd code is followed by its 撤消 counterpart.
''' </summary>
Public Enum OrderCheckType As Int16
    确认 = 1
    撤消确认 = 2
    审核 = 3
    撤消审核 = 4
    作废 = 5
    撤消作废 = 6
End Enum
