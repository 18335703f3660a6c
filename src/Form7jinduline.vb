''' <summary>
''' Progress window; created and never shown.
''' </summary>
Public Class Form7jinduline

End Class
