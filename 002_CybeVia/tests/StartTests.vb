Imports Microsoft.Win32
Imports Xunit

' The start (frmMain's Load) reads the licence through CompInfo.LicFileInformation. With no licence on
' this machine it must run through and leave the program unlicensed, so frmMain starts in demo mode.
Public Class StartTests
    <Fact>
    Public Sub LicFileInformation_WithoutLicence_LeavesTheProgramUnlicensed()
        Dim DataDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "DATA" & Guid.NewGuid().ToString("N").Substring(0, 8))
        IO.Directory.CreateDirectory(DataDir)
        Dim Was As Object = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        Registry.SetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", DataDir)
        Try
            GALRAZO.GlobalConstant.Lic_Hardware_Status = "True"
            CybeVia.CompInfo.LicFileInformation(DataDir)
            Assert.Equal("False", GALRAZO.GlobalConstant.Lic_Hardware_Status)
            Assert.Equal("", GALRAZO.GlobalConstant.Lic_Count)
        Finally
            If Was IsNot Nothing Then Registry.SetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Was)
        End Try
    End Sub
End Class
