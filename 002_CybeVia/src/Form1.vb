''' <summary>
''' Declares the public class Form1; this declaration's body adds no members.
''' </summary>
Public Class Form1

End Class
