''' <summary>
''' Adds no members to Exception; only its type tells it apart.
''' </summary>
Public Class DublicateIdException
    Inherits Exception

End Class
