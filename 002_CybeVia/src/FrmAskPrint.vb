''' <summary>
''' Holds one shared Long code, readable and writable without creating an instance.
''' </summary>
Public Class FrmAskPrint

    Public Shared P_ProcessCode As Long
End Class
