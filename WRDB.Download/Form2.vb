''' <summary>
''' Declares the public class Form2 with an empty body, defining no members.
''' </summary>
Public Class Form2

End Class
