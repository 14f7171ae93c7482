' Lets the user edit one voucher item's MRP and saves it to VchItemMRPWiseDetails. The caller sets
' FormID, ItemSrno and the shared tmpItemMRP first; load shows that value to two decimals, and
' save writes the edited text back to tmpItemMRP and the table.
Imports ADODB
Public Class frmVchItemMrp
    Public FormID As String
    Public ItemSrno As Integer
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmVchItemMrp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Alt+S or F2 saves; Escape closes without changing tmpItemMRP or the table.
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            Call cmdSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Blank or non-numeric text gives Val 0, so it is stored as "0.00".
        If Val(txtItemMRP.TextBox1.Text) = 0 Then
            txtItemMRP.TextBox1.Text = "0.00"
        End If
        tmpItemMRP = txtItemMRP.TextBox1.Text
        Dim rs As New ADODB.Recordset
        Dim strSQL As String
        ' Doubling quotes keeps FormID inside the SQL literal, e.g. A'1 becomes A''1.
        Dim safeFormID As String = Replace(FormID, "'", "''")
        rs = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemMRPWiseDetails  where FormID = '" & safeFormID & "' and ItemSrno = " & ItemSrno + 1 & " ", 1)
        Dim existingRows As Integer = rs.RecordCount
        rs.Close()
        strSQL = ""
        ' The UPDATE only changes existing rows, so a zeroed row with SrNo 1 is inserted first
        ' when none exists; ItemSrno 0 is stored as 1.
        If existingRows = 0 Then
            strSQL = "Insert into  VchItemMRPWiseDetails (FormID,ItemSrno,SrNo,MainQty,AltQty,SubQty,MainPrice,SalePrice1,SalePrice2,SalePrice3,v3) VALUES "
            strSQL = strSQL & " ('" & safeFormID & "'," & ItemSrno + 1 & ",1,0,0,0,0,0,0,0,0)"
            rs = C_EQ.RunTmpSqlQueryExecute(strSQL, 1)
        End If
        strSQL = ""
        strSQL = strSQL & "UPDATE VchItemMRPWiseDetails set MRP = " & KP_DoubleValue(CStr(tmpItemMRP), 0) & " where FormID = '" & safeFormID & "' and ItemSrno = " & ItemSrno + 1 & ""
        C_EQ.RunTmpSqlQueryExecute(strSQL, 1)
        Me.Close()
    End Sub

    Private Sub frmVchItemMrp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtItemMRP.TextBox1.Text = KPCurrencyFormat(tmpItemMRP, 2)
    End Sub
End Class
