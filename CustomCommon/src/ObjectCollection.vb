''' <summary>
''' A typed list that the business layer hands between its layers and over the services.
''' </summary>
Public Class ObjectCollection(Of T)
    Inherits List(Of T)
End Class
