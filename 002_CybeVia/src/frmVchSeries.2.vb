Partial Class frmVchSeries
    ' A new voucher series is a Master1 row of type 21: Name the series name, Alias its tag (read back by
    ' LoadVchSeries and MasterSeriesIDName2Code). Code is a new master's code (MasterConfig.NewMasterCode), handed back in Code.
    Private Sub SaveNewSeriesMaster(ByRef Code As Long, ByVal Tag As String, ByVal Name As String)
        Code = MasterConfig.NewMasterCode()
        GlobalConstant.KP_Query("Insert into Master1 (Code, MasterType, Name, Alias) Values (?, 21, ?, ?)", 1, Code, Name, Tag)
    End Sub
End Class
