''' <summary>
''' The type of Form1's SelectionBoxObj. Nothing calls a member of it.
''' </summary>
Public Class Rectangulo
End Class
