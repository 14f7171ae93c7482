Imports System.Data.SqlClient
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    Private Sub tabcontrol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        CompInfo.EnterKey_NotValid = True
        ' The first tab is matched by position, not by name, so this holds only while the item
        ' range page stays first.
        If TabControl1.SelectedIndex = 0 Then
            LstItemRange1.Focus()
        End If
        ' The other tabs are matched by page Name, so these strings must equal the tab pages'
        ' designer names.
        If TabControl1.SelectedTab.Name = "SerialNoWise" Then
            LstItemName2.Focus()
        End If
        If TabControl1.SelectedTab.Name = "BatchWise" Then
            LstItemName3.Focus()
        End If
        If TabControl1.SelectedTab.Name = "ParameterWise" Then
            ' A hidden control cannot take focus, so the batch number field is used instead.
            If LstItemName4.Visible = True Then
                LstItemName4.Focus()
            Else
                txtUBCBatchNo.Focus()
            End If

        End If
        If TabControl1.SelectedTab.Name = "MRPWise" Then
            LstItemName5.Focus()
        End If
    End Sub

End Class
