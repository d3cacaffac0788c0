''' <summary>
''' Declares a class whose body adds no members or handlers.
''' </summary>
Public Class Cycle

End Class
