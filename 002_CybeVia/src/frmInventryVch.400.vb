Partial Public Class frmInventryVch
    ' Opened for modifying with no title given (the modify dialog, report drill-downs): the Add title of its type as the
    ' series menu gives it, which the modify load turns into Modify, as the accounting voucher form does for its types.
    Private Sub VchTypeTitle_Load() Handles MyBase.Load
        If KpBackScreen1.lblTitle.Text <> "Header Title" Then Exit Sub
        Dim i As Integer = Array.IndexOf(New Integer() {26, 12, 11, 9, 3, 27, 13, 4, 39, 2, 10, 32, 5, 8, 6, 7, 33, 34, 31, 40, 41}, CInt(InventryVchtype))
        If i < 0 Then Exit Sub
        Dim Caption() As String = {CaptionFullSaleQuotation, CaptionFullSaleOrder, CaptionFullDeliveryNote, CaptionFullSales, CaptionFullSaleReturn, CaptionFullPurchaseQuotation, CaptionFullPurchaseOrder, CaptionFullMaterialReceiptNote, CaptionFullJobWorkTransfer, CaptionFullPurchase, CaptionFullPurchaseReturn, CaptionFullPurchaseRequisition, CaptionFullStockTransfer, CaptionFullStockJournal, CaptionFullProduction, CaptionFullUnassemble, CaptionFullQCMaterialIn, CaptionFullQCMaterialOut, CaptionFullIndent, CaptionFullInterChallanIssue, CaptionFullInterChallanReceipt}
        KpBackScreen1.lblTitle.Text = "Add " & Caption(i) & IIf(InventryVchtype = 11 Or InventryVchtype = 4, "", " Voucher")
    End Sub
End Class
