''' <summary>
''' Form class whose body declares no members, fields or handlers.
''' </summary>
Public Class FormArrivee

End Class
