Partial Public Class frmItemLotNoConfig
    ' The config-misc rows the other forms read as 6 (Misc2) and 7 (Misc3).
    Private Enum UDTConfigMisc2Type
        Sun_Zalnorio_Other_2 = 6
    End Enum
    Private Enum UDTConfigMisc3Type
        Sun_Zalnorio_Other_3 = 7
    End Enum

    ' The main quantity the lot rows add up to, in the header's "Main Qty" label.
    Private Sub RecalculateGrid()
        lblOpnStk.Text = "Main Qty : " & KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
    End Sub
End Class
