''' <summary>
''' Holds a form identifier, a quit flag and two GALRAZO configuration records.
''' </summary>
Public Class frmReIndexTables
    Private FormID As String
    Dim tmpQuitProcess As Boolean

    Private STypes As GALRAZO.MasterConfig.udtMasterSalePurchaseType
    Private VchSer As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig


End Class
