' Declares a form class holding an ID string, a quit flag, and two configuration-structure fields.
Imports WBCXCLib
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.DatabaseInfo

Public Class frmRegenrateMCBin
    Dim FormID As String
    Dim tmpQuitProcess As Boolean = False

    Dim STypes As GALRAZO.MasterConfig.udtMasterSalePurchaseType
    Dim VchSer As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig


End Class
