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
    ' A txtTypeTrans list text as the transaction kind it names, as MasterConstant2StringSTPTTypeTrans reads it back; any other text is Stock Transfer.
    Private Function MasterString2ConstantSTPTTypeTrans(ByVal TypeTrans As String) As Long
        For Kind As Long = STPTTypeTrans_Others To STPTTypeTrans_SezUnit
            If MasterConstant2StringSTPTTypeTrans(Kind) = TypeTrans Then Return Kind
        Next
        Return STPTTypeTrans_StockTransfer
    End Function
End Class
