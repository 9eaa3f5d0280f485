Imports CustomCommon
Namespace INV.BaseSetting
    Public Class INVMAInfo
    End Class
    Public Class INVMAInfoCollection
        Inherits ObjectCollection(Of INVMAInfo)
    End Class
    Public Class INVSSInfo
    End Class
    Public Class INVSSInfoCollection
        Inherits ObjectCollection(Of INVSSInfo)
    End Class
    Public Class INVSTInfo
    End Class
    Public Class INVSTInfoCollection
        Inherits ObjectCollection(Of INVSTInfo)
    End Class
    Public Class INVSUInfo
    End Class
End Namespace
