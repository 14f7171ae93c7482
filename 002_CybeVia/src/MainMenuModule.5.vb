Imports System.Drawing.Drawing2D

Partial Module MainMenuModule
#Region "Bulk Print in Desing Studio"
    Public Sub BulkPrintingEnterClick(ByVal NodeText As String)
        If NodeText = "BarcodeBPPrintFromBCNBatch" Then
            My.Forms.BCNBatchBarcodePrint.ShowDialog()
            ' Disposing the default instance lets My.Forms build a fresh form on the next call.
            My.Forms.BCNBatchBarcodePrint.Dispose()
        Else
            ' Must be set before ShowDialog so the screen has it.
            My.Forms.FrmBulkPrintFilter.NodeId = NodeText
            My.Forms.FrmBulkPrintFilter.ShowDialog()
            My.Forms.FrmBulkPrintFilter.Dispose()
        End If

    End Sub
#End Region

End Module
