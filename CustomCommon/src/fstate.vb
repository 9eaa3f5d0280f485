''' <summary>
''' Int16 state codes 0 to 4; cIni is 0, so an unassigned value equals cIni.
''' </summary>
Public Enum fstate As Int16
    cIni = 0
    cAdd = 1
    cModi = 2
    cDel = 3
    cQuery = 4
End Enum
