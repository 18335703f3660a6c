''' <summary>
''' Declares the form with no members or handlers in this class body.
''' </summary>
Public Class Form4

End Class
