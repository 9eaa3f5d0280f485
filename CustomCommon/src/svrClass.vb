''' <summary>
''' Server-wide switches of the system settings.
''' </summary>
Public Class svrClass
    ''' <summary>
    ''' Amounts are shown in dollars: detail rows then carry UnitPrice times ContactNumMain.
    ''' </summary>
    Public Shared Property SystemExchangeToDollarBool As Boolean
End Class
