Partial Public Class frmSaleType2
    ' A type's stored transaction kind (STPTTypeTrans_*) as its txtTypeTrans list text; code 2 reads as the export or import entry, as the list shows it for sale or purchase types.
    Private Function MasterConstant2StringSTPTTypeTrans(ByVal TypeTrans As Long) As String
        Select Case TypeTrans
            Case STPTTypeTrans_StockTransfer : Return "Stock Transfer"
            Case STPTTypeTrans_Others : Return "Others"
            Case STPTTypeTrans_ExportNormal : Return If(tmpSTPTType_Load = "SaleType", "Export (Normal)", "Import (Normal)")
            Case STPTTypeTrans_DeemedExport : Return "Deemed Export"
            Case STPTTypeTrans_SezUnit : Return "Sez Unit"
        End Select
        Return ""
    End Function
End Class
