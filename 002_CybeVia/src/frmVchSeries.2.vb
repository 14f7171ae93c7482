Partial Class frmVchSeries
    ' A new voucher series is a Master1 row of type 21: Name the series name, Alias its tag (read back by
    ' LoadVchSeries and MasterSeriesIDName2Code), V1 its voucher type (MasterType, by which the vouchers list their series).
    ' Code is a new master's code (MasterConfig.NewMasterCode), handed back in Code.
    Private Sub SaveNewSeriesMaster(ByRef Code As Long, ByVal Tag As String, ByVal Name As String)
        Code = MasterConfig.NewMasterCode()
        GlobalConstant.KP_Query("Insert into Master1 (Code, MasterType, Name, Alias, V1) Values (?, 21, ?, ?, ?)", 1, Code, Name, Tag, MasterType)
        ' Its item grid's columns (a packing list's own) and its grid's 10 item rows, 5 bill sundry rows and 23-pixel
        ' headers, as the company's first series get them, so its grid setting and its vouchers find them; and its
        ' SeriesConfig2 row, which its print, e-mail and RALBETO after saving setups update and its vouchers read.
        GlobalConstant.C_DB.InsertDefaultMaster_GridSetting(Code, MasterType)
        GlobalConstant.KP_Query("Insert into SeriesConfig (Code, V30, V31, V32) Values (?, ?, ?, ?)", 1, Code, 10, 5, 23)
        GlobalConstant.KP_Query("Insert into SeriesConfig2 (Code) Values (?)", 1, Code)
    End Sub
End Class
