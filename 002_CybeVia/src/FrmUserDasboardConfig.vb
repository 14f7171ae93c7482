''' <summary>
''' Declares a form class with no members or event handlers in its body.
''' </summary>
Public Class FrmUserDasboardConfig

End Class
