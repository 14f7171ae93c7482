Imports System.Reflection
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' Busy's exported settings applied by Load Busy Configuration's save (inventory settings, ItemConfiguration): a Config
' element that leaves a setting out keeps that setting and still applies the ones it gives. The save's writes are
' rolled back afterwards, so the shared company keeps its settings.
Public Class BusyConfigImportTests
    <Fact>
    Public Sub InventorySettings_WithSettingsLeftOut_ApplyTheOnesGiven()
        TestCompany.Open()
        Dim Batch As Boolean = CBool(TestCompany.Rows("Select B36 from Configuration2 where MasterCode = 6 and MasterType = 6").Fields("B36").Value)
        Dim Xml As String = IO.Path.Combine(IO.Path.GetTempPath(), "BusyInventoryConfig.xml")
        IO.File.WriteAllText(Xml, "<Busy><Config><BatchByBatch>" & (Not Batch).ToString() & "</BatchByBatch><QtyDecimal>2</QtyDecimal></Config></Busy>")
        Dim Was As ConfigurationInfo.udtInventoryConfiguration = GlobalConstant.ConfInventoryVij
        GlobalConntion.KP_DBFY_Conn.BeginTrans()
        Try
            Using F As New CybeVia.LoadBusyConfig2Dollar With {.FilePath = Xml, .ConfigType = 2}
                GetType(CybeVia.LoadBusyConfig2Dollar).GetMethod("ItemConfiguration", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
            End Using
            Assert.Equal(Not Batch, CBool(TestCompany.Rows("Select B36 from Configuration2 where MasterCode = 6 and MasterType = 6").Fields("B36").Value))
        Finally
            GlobalConntion.KP_DBFY_Conn.RollbackTrans()
            GlobalConstant.ConfInventoryVij = Was
        End Try
    End Sub
End Class
