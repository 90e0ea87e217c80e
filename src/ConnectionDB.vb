''' <summary>
''' An empty class with no members, fields or behaviour of its own.
''' </summary>
Public Class ConnectionDB

End Class
