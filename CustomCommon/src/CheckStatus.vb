''' <summary>
''' Int16 approval codes 1 to 3; an unassigned value is 0, which matches no member.
''' </summary>
Public Enum CheckStatus As Int16
    已核准 = 1
    尚待核准 = 2
    不准交易 = 3
End Enum
