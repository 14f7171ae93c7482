Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

    ' The GSTIN the HSN/SAC check is made for: a company without one has no GST HSN/SAC to check.
    Private Function GetToken() As String
        Return Trim(CompanyInfoIxdatix.GSTIN & "")
    End Function

    ' The HSN/SAC check, answered from the company's HSN/SAC list (HSNCodeDesc, kept by
    ' frmUpdateHSNDesc): {"hsnDesc": description} for a code described there, "" otherwise.
    Private Function ValidateHSNCode(ByVal Token As String, ByVal HSNCode As String) As String
        If Len(Token) = 0 Or Len(Trim(HSNCode)) = 0 Then Return ""
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select description From HSNCodeDesc where hsncode = ? and description <> ''", 1, Trim(HSNCode))
        If Rs.EOF Then Return ""
        Return "{""hsnDesc"": """ & Replace(Replace(Rs.Fields("description").Value & "", "\", "\\"), """", "\""") & """}"
    End Function
End Class
