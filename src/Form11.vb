''' <summary>
''' Shown while Form1 loads.
''' </summary>
Public Class Form11

End Class
