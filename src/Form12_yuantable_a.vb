''' <summary>
''' Shows table A as it was imported; Form1 fills the grid.
''' </summary>
Public Class Form12_yuantable_a

End Class
