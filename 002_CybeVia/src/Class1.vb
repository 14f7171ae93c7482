''' <summary>
''' Declares the user32 LockWindowUpdate import and an empty Form22 procedure.
''' </summary>
Public Class Class1
    Private Declare Function LockWindowUpdate Lib "USER32" (ByVal hwndLock As Long) As Long

    Public Sub Form22(ByVal pForm As System.Windows.Forms.Form)

    End Sub

End Class
