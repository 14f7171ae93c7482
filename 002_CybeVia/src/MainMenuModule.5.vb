' Routes a bulk-print node's text to one of three modal dialogs, disposing each once it closes.
Imports System.Drawing.Drawing2D

Partial Module MainMenuModule
#Region "Bulk Print in Desing Studio"
    Public Sub BulkPrintingEnterClick(ByVal NodeText As String)
        If NodeText = "BarcodeBPPrintFromBCNBatch" Then
            My.Forms.BCNBatchBarcodePrint.ShowDialog()
            ' Disposing the default instance makes the next My.Forms access build a fresh form, so
            ' no state carries over.
            My.Forms.BCNBatchBarcodePrint.Dispose()
        ElseIf NodeText = "BarcodeBPPrintItmList" Or NodeText = "BarcodeBPPrintAccList" Then
            ' Labels from the item or account master list, as Barcode Config's label buttons print them.
            My.Forms.FrmPrintMasterLabel.MasterGroup = If(NodeText = "BarcodeBPPrintItmList", 5, 1)
            ' Item list yields group 5 and type 6; account list yields 1 and 2.
            My.Forms.FrmPrintMasterLabel.MasterType = If(NodeText = "BarcodeBPPrintItmList", 6, 2)
            My.Forms.FrmPrintMasterLabel.ShowDialog()
            My.Forms.FrmPrintMasterLabel.Dispose()
        Else
            ' Every other node text, even unrecognised, lands here; the id must be set before the
            ' dialog opens.
            My.Forms.FrmBulkPrintFilter.NodeId = NodeText
            My.Forms.FrmBulkPrintFilter.ShowDialog()
            My.Forms.FrmBulkPrintFilter.Dispose()
        End If

    End Sub
#End Region

End Module
