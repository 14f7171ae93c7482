''' <summary>
''' A full-screen form that shows a party's credit position as of a chosen date. On load it sizes
''' itself to the screen, styles the KpBackScreen1 frame, seeds the date fields from the books-from
''' date and builds the list columns. Leaving the party field queries master1 for that party and
''' totals its tran2 amounts up to the date. It then fills three summary labels and rebuilds the
''' list. Changing txtSlabStart1 recomputes the date in Label6, and Escape, F2, save and quit all
''' close the form.
''' </summary>
Public Class frmConfigPartyCreditLimit
    Private Sub frmConfigPartyCreditLimit_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F2 reuses the save handler, which itself only closes the form.
        If e.KeyCode = Keys.F2 Then Call cmdSave_Click(sender, e)

    End Sub
    Private Sub frmConfigPartyCreditLimit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' Height is the screen height minus 112 and the form sits 22 pixels down, while the width
        ' spans the full screen.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.BackGroundScreen.Height = 240
        KpBackScreen1.BackGroundScreen.Width = 1137
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "Party Wise Credit Limit"


        ' Label6 starts at the same books-from date and keeps it until a positive slab value is
        ' entered.
        txtDate.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        Label6.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        Call LoadCreditList()
    End Sub
  
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Me.Close()
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    Private Sub txtSlabStart1_Text_Change(sender As Object, e As EventArgs) Handles txtSlabStart1.Text_Change
        Dim tempdate As String = ""
        If Val(txtSlabStart1.TextBox1.Text) > 0 Then
            ' Adds the slab days to the entered date; the next line subtracts one, so 30 days ends
            ' on the 30th day counting the start day itself, and ParseExact throws if txtDate is
            ' not dd-MM-yyyy.
            tempdate = Format(Date.ParseExact(txtDate.TextBox1.Text, "dd-MM-yyyy", Nothing).AddDays(Val(txtSlabStart1.TextBox1.Text)), "dd-MM-yyyy")
            tempdate = Format(Date.ParseExact(tempdate, "dd-MM-yyyy", Nothing).AddDays(-1), "dd-MM-yyyy")
            Label6.Text = tempdate
        End If
    End Sub
    Private Sub txtParty_Leave(sender As Object, e As EventArgs) Handles txtParty.Leave
        Dim creditstart As Double = 0.0
        Dim slabbal As Double = 0.0
        Dim creditlimit As Double = 0.0
        ' Only rows with mastertype 2 and b11 = -1 match, so a party without that flag falls to
        ' the Else branch; tamt sums tran2.v3 up to and including the date.
        Dim addstr = "select v24,v12,(select sum(v3) from tran2 where mastercode1=master1.code and dated <= " _
               & C_MS.getLongDate(Date.ParseExact(txtDate.TextBox1.Text, "dd-MM-yyyy", Nothing)) & ") as tamt  from master1 where mastertype=2 and  code =" & C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0) & " and b11=-1"
        Dim tmp As ADODB.Recordset = New ADODB.Recordset
        tmp = C_EQ.RunSqlQueryReturn(addstr, 1)
        If tmp.RecordCount > 0 Then
            creditstart = KPCurrencyFormat(tmp.Fields("v24").Value, 2)
            slabbal = KPCurrencyFormat(tmp.Fields("v12").Value, 2)
            ' SUM returns NULL when the party has no tran2 rows up to the date, leaving
            ' creditlimit at zero.
            If Not IsDBNull(tmp.Fields("tamt").Value) Then
                creditlimit = KPCurrencyFormat(tmp.Fields("tamt").Value, 2)
            End If
            cmdSave.Enabled = True
        Else
            ' With no matching row, the labels keep their old values, save is disabled and focus
            ' returns to the party box.
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Credit Limit"
            frmMsgOk.lblMsg.Text = "Credit Limit is not enable in this party."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtParty.Focus()
            cmdSave.Enabled = False
            Exit Sub
        End If
        Label10.Text = KPCurrencyFormat(creditstart, 2)
        ' Label9 shows the magnitude of v12 plus tamt, e.g. -150 and 50 give -100, displayed as
        ' 100.
        If slabbal + creditlimit < 0 Then
            Label9.Text = KPCurrencyFormat((slabbal + creditlimit) * -1, 2)
        Else
            Label9.Text = KPCurrencyFormat(slabbal + creditlimit, 2)
        End If
        ' Label8 keeps the sign, summing all three values.
        Label8.Text = KPCurrencyFormat(creditstart + slabbal + creditlimit, 2)
        Call LoadCreditList()
    End Sub

    Private Sub LoadCreditList()

        ' Columns and items are cleared first so repeated calls do not stack duplicate headers.
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        System.Threading.Thread.Sleep(10)
        MastList.Columns.Add("Dated", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Extended Days", 150, HorizontalAlignment.Right)
        MastList.Columns.Add("Extended Date", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Credit Limit", 200, HorizontalAlignment.Right)
        MastList.Columns.Add("Extended Credit Limit", 200, HorizontalAlignment.Right)
        MastList.Columns.Add("Remarks", 200, HorizontalAlignment.Left)

        Dim tmplist(7) As String
        ' Details view is what makes the column headers and grid lines visible.
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
    End Sub
   
End Class
