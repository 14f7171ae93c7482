Partial Module GlobalVariables
    ' The master name frmMasterF4List hands back to its caller (as Master_F3 carries an F3-created name).
    Public Master_F4List As String
End Module
