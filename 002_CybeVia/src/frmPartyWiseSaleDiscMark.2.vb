Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    Private Sub KpBackScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.Load

    End Sub

    Private Sub KpListBox7_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPIWItemGrp.Text_Change
        ' Runs on every text change, so the shared SelectVchItemGrp follows the box while typing,
        ' not only a final pick.
        GlobalConstant.SelectVchItemGrp = GlobalConstant.C_MS.MasterName2Code(txtPIWItemGrp.TextBox1.Text, 5, 0)
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click

        ' Reset before showing the prompt so a 1 left over from an earlier yes/no dialog cannot
        ' close this screen.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' The default instance is disposed once the modal dialog returns, so the next prompt gets
        ' a fresh form.
        frmMsgYesNo.Dispose()

        ' Only an answer of 1 closes the screen; any other value, including the 0 set before the
        ' prompt, keeps it open.
        If CompInfo.YesNoClick = 1 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Lays the screen out as the labour charges configuration does, gives the four price grids
    ''' their KpGrid_* columns (the code columns hidden) and the two parameter grids their GrdTag_*
    ''' columns, and starts every date at the books-from date or today. Activated then applies the
    ''' company settings.
    ''' </summary>
    Private Sub frmPartyWiseSaleDiscMark_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        Me.Height = CInt(CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = IIf(tmpVchtype = 2, "Party/Item Wise Purchase Price, Discount and Markup", "Party/Item Wise Sale Price, Discount and Markup")
        Dim Heads() As String = {"Date", "Party", "Item", "MRP", IIf(tmpVchtype = 2, "Purchase Price", "Sale Price"), "Alt. Price", "Sub Price", "Discount", "Markup", "Notional Value"}
        For Each G As KPGridW In New KPGridW() {KpGridW1, KpGridW2, KpGridW3, KpGridW4}
            G.Grid.ColumnCount = KpGridIndex + 1
            For c As Integer = 0 To KpGridIndex
                If c < Heads.Length Then G.Grid.Columns(c).Name = Heads(c) Else G.Grid.Columns(c).Visible = False
            Next
        Next
        ' Parameter grids: the five parameter columns show only for the parameters in use (set
        ' where the parameters are loaded); the temp columns stay hidden.
        Heads = New String() {"Item", "Param 1", "Param 2", "Param 3", "Param 4", "Param 5", "MRP", IIf(tmpVchtype = 2, "Purchase Price", "Sale Price"), "Discount", "Markup"}
        For Each G As KPGridW In New KPGridW() {KpGridW5, KpGridW6}
            G.Grid.ColumnCount = GrdTag_tempP5 + 1
            For c As Integer = 0 To GrdTag_tempP5
                If c < Heads.Length Then G.Grid.Columns(c).Name = Heads(c)
                G.Grid.Columns(c).Visible = (c < Heads.Length) And Not (c >= GrdTag_Param1 And c <= GrdTag_Param5)
            Next
        Next
        Dim D As String = Format(IIf(NewGlobalConstant.CompanyInfoIxdatix.LoadBooksFromFY, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, Now), "dd-MM-yyyy")
        For Each T As KPTextBox In New KPTextBox() {txtTab1Date, txtTab2Date, txtTab3Date, txtTab4Date, txtTab5Date, txtTab6Date}
            T.TextBox1.Text = D
        Next
    End Sub

End Class
