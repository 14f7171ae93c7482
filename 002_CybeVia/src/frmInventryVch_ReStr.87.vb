' Shows a control from any thread, sending the call onto the control's own UI thread when needed.
Imports BarcodeLib.Barcode.ISO_IEC_14496
Imports CybeVia.frmJobVchType_AESetting
Imports erpCreation.frmLoadingBarcode
Imports CybeVia.frmStartup
Imports CybeVia.frmCaldetail
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports CybeVia.frmItemsList
Imports CybeVia.frmSalesInvoiceVch.frmSalesSetting

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub UpdateLabel2(ByVal TargetControl As Object)

    End Sub

    ''' <summary>
    ''' TargetControl is late-bound, so it must have InvokeRequired, Invoke and Visible at run time.
    ''' </summary>
    Private Sub Updatevisible(ByVal TargetControl As Object)
        ' While the form is disabled, nothing is shown by this path.
        If Me.Enabled = False Then
            Exit Sub
        End If
        If TargetControl.InvokeRequired Then

            ' Re-enters this method on the control's thread, where the Enabled check runs again
            ' and InvokeRequired is false.
            TargetControl.Invoke(New MethodInvoker(Sub() Updatevisible(TargetControl)))
            Exit Sub
        End If

        ' Reached only on the control's own thread.
        TargetControl.visible = True

    End Sub

End Class
