' Stand-in for the licence-key cipher, which is not here. It decodes no licence: DecryptStringKPS
' gives empty text for any key, so every licence check finds no licence and stays in force.
' EncryptData only wraps a registration request as Base64 for the licence server, whose stand-in refuses it.
Public Class EncryptDecriptVB
    Public Sub New(ByVal Key As String)
    End Sub

    Public Function EncryptData(ByVal Text As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(Text))
    End Function

    Public Function DecryptStringKPS(ByVal Text As String) As String
        Return ""
    End Function
End Class
