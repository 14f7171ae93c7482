Imports System.Data.SqlClient
Public Class frmExportBilling
    Public FormID As String
    Public tmpVchDate As String
    Public VchDate As Date
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        YesNoClick = 1
        Dim Rss As ADODB.Recordset
        Dim tmpQry As String

        Rss = New ADODB.Recordset

        ' Deleting any row for this FormID before inserting keeps one saved shipping bill per
        ' form, so saving again replaces the earlier entry instead of adding another; single
        ' quotes are doubled inside the SQL literals.
        C_EQ.RunTmpSqlQueryExecute("Delete from ExportBilling where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)

        tmpQry = "Insert into  ExportBilling (FormID,ShippingBillNo,ShippingBillDate,PortCode) VALUES "
        ' The date comes from the date box's TextDateBefore value, not its display text, and the
        ' port is stored as the code MasterName2Code returns for the typed name.
        tmpQry = tmpQry & " ('" & Replace(FormID, "'", "''") & "','" & Replace(txtBillNo.TextBox1.Text, "'", "''") & "', " & KP_DateQry(txtDateT.TextDateBefore, 0) & ", " & C_MS.MasterName2Code(txtPortCode.TextBox1.Text, 212, 0) & "  )"

        C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)
        Me.Close()
    End Sub
    Private Sub frmExportBilling_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
        ' Escape closes without saving, while Alt+S or F2 runs the same save path as the button.
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmExportBilling_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtDateT.TextLoadDateFormat = ConfDefaultInfoVij.DateFormat
        ' The date box first shows VchDate; a stored record loaded below overwrites it.
        txtDateT.TextBox1.Text = Format(VchDate, "dd-MM-yyyy")

        Dim Rs As ADODB.Recordset

        Rs = New ADODB.Recordset

        Rs = C_EQ.RunTmpSqlQueryReturn("Select * from ExportBilling where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)

        ' With no stored row the fields keep their defaults; otherwise only the current row is
        ' read.
        If Rs.RecordCount > 0 Then
            txtBillNo.TextBox1.Text = Rs.Fields("ShippingBillNo").Value
            txtDateT.TextBox1.Text = Format(Rs.Fields("ShippingBillDate").Value, "dd-MM-yyyy")
            txtDateT.TextDateBefore = Rs.Fields("ShippingBillDate").Value

            ' PortCode alone is null-checked before being turned back into a name.
            If Not IsDBNull(Rs.Fields("PortCode").Value) Then txtPortCode.TextBox1.Text = C_MS.MasterCode2Name(Rs.Fields("PortCode").Value)

        End If

    End Sub

    Private Sub txtPortCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPortCode.KeyDown
    End Sub

    Private Sub txtPortCode_Load(sender As Object, e As EventArgs) Handles txtPortCode.Load
    End Sub

    Private Sub txtPortCode_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPortCode.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then


            ' Master_F3 is cleared before the dialog opens, so a value still empty afterwards
            ' means no port was chosen and nothing changes.
            FrmPortAdressDetails.Master_F3New = True
            Master_F3 = ""
            FrmPortAdressDetails.ShowDialog(Me)
            FrmPortAdressDetails.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            txtPortCode.ListBox1.Items.Clear()
            txtPortCode.ListBox1.Items.Add(Master_F3)
            txtPortCode.ListBox1.SelectedIndex = 0
            txtPortCode.TextBox1.Text = Master_F3
            ' Both shared values are cleared after use so the next dialog starts empty.
            Master_F3 = ""
            Master_AltM = ""
        End If



        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then

            ' Alt+M or Ctrl+M opens the same dialog for the current port's code; its result
            ' returns through Master_AltM.
            FrmPortAdressDetails.ModMasterCode = C_MS.MasterName2Code(txtPortCode.TextBox1.Text, 212, 0)

            FrmPortAdressDetails.ShowDialog(Me)
            FrmPortAdressDetails.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtPortCode.ListBox1.Items.Clear()
            txtPortCode.ListBox1.Items.Add(Master_AltM)
            txtPortCode.ListBox1.SelectedIndex = 0
            txtPortCode.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If
    End Sub


End Class
