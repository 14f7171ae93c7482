''' <summary>
''' Borderless dialog for choosing and saving the MRP and sale prices of one voucher item line. The
''' caller sets the public fields (codes, FormID, quantities, VchSalePriceOption) before showing it.
''' Pressing Enter on a MastList row copies that row's MRP, price, sale prices and quantities into
''' the text boxes; LoadGridModify can instead refill the prices from VchItemMRPWiseDetails. Saving
''' checks the entered main quantity against MainQty, replaces the stored detail row for this
''' FormID, bin and item line, sets YesNoClick to 1 and closes. VchSalePriceOption picks which sale
''' price box is tied to txtPrice, both when loading and when saving.
''' </summary>
Public Class frmMRPConfigAdjustment

    Public FormID As String
    ''' <summary>
    ''' Holds the txtPrice value during a save, before it is copied into the sale price box chosen
    ''' by VchSalePriceOption.
    ''' </summary>
    Dim tmpMRPPrice As Double
    Private ConfigMisc As MasterStuctures.udtConfigMisc
    Private drag As Boolean
    ''' <summary>
    ''' mousex and mousey hold the cursor's offset from the form's top-left corner, taken at
    ''' mouse-down, so the form keeps that offset while dragged.
    ''' </summary>
    Private mousex As Integer
    Private mousey As Integer
    ''' <summary>
    ''' Index of the MastList column that MastList_KeyDown reads the main quantity from when MainQty
    ''' is still zero.
    ''' </summary>
    Private tmpMainColumnPosition As Integer


    Dim ItmAlt As Double
    Dim ItmSub As Double
    Dim SalePrice1 As Double
    Dim SalePrice2 As Double
    Dim SalePrice3 As Double

    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double

    Public ItemCode As Long
    Public MCCode As Long
    Public BINCode As Long

    Public WarrantyMonth As Integer
    Public ItemAlias As String
    Public ItemGrpCode As Long
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public PartyCode As Long
    Public Dated As Date
    Public ItemOpnValue As Double
    Public ItemOpnAmount As Double
    Public VchMasterType As Boolean
    Public VchType As Integer
    Public tmpVchCode As Long
    Public ItemGridSrno As Integer
    Public VchSalePriceOption As Integer
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public MCSrno As Integer
    Public GridSrNo As Integer
    Public ItemName As String
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double

    ''' <summary>
    ''' Tag numbers, in order, for the MRP, three sale prices, three quantities and amount.
    ''' </summary>
    Private GrdTag_MRP As Integer = 0
    Private GrdTag_SalePrice1 As Integer = 1
    Private GrdTag_SalePrice2 As Integer = 2
    Private GrdTag_SalePrice3 As Integer = 3
    Private GrdTag_MainQty As Integer = 4
    Private GrdTag_AltQty As Integer = 5
    Private GrdTag_SubQty As Integer = 6
    Private GrdTag_Amount As Integer = 7

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmMRPConfigAdjustment_Load
    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Example: with the cursor at (500,300) and the form at Left 450, Top 280, the offsets are
        ' 50 and 20. Moving the cursor to (600,350) then places the form at (550,330).
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmMRPConfigAdjustment_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub frmMRPConfigAdjustment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Escape is checked first, so it still closes the form when saving is disabled. The save
        ' shortcuts below are ignored in that case.
        If Not cmdSave.Enabled Then Exit Sub
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled) Then
            Call cmdSave_Click(sender, e)
            Exit Sub
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A failed check or failed insert leaves the dialog open, and YesNoClick is not set to 1.
        If Not InsertGridChanges Then Exit Sub
        YesNoClick = 1
        Me.Close()
    End Sub


    Private Function InsertGridChanges() As Boolean
        InsertGridChanges = False
        On Error GoTo ErrPart

        ' The text is converted to Double for the comparison. Example: "5.00" against a MainQty of
        ' 8 shows the negative stock message. Text that cannot be converted raises an error, which
        ' jumps to ErrPart.
        If txtMainQty.TextBox1.Text < MainQty Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "MRP wise stock going negative."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MastList.Focus()
            Exit Function
        End If

        Dim myRS As New ADODB.Recordset

        ' Options 0 to 3 each read txtPrice. Any other option leaves tmpMRPPrice at its earlier
        ' value, and no sale price box changes.
        If VchSalePriceOption = 0 Then tmpMRPPrice = txtPrice.TextBox1.Text
        If VchSalePriceOption = 1 Then tmpMRPPrice = txtPrice.TextBox1.Text
        If VchSalePriceOption = 2 Then tmpMRPPrice = txtPrice.TextBox1.Text
        If VchSalePriceOption = 3 Then tmpMRPPrice = txtPrice.TextBox1.Text

        ' Option 0 writes to sale price 1 and option 1 to sale price 2; options 2 and 3 both write
        ' to sale price 3.
        If VchSalePriceOption = 0 Then txtSalePrice1.TextBox1.Text = tmpMRPPrice
        If VchSalePriceOption = 1 Then txtSalePrice2.TextBox1.Text = tmpMRPPrice
        If VchSalePriceOption = 2 Then txtSalePrice3.TextBox1.Text = tmpMRPPrice
        If VchSalePriceOption = 3 Then txtSalePrice3.TextBox1.Text = tmpMRPPrice


        ' Deleting before inserting makes a repeated save replace this item line's row instead of
        ' adding a second one. The delete matches only FormID, bin and item line.
        myRS = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemMRPWiseDetails where  FormID = '" & Replace(FormID, "'", "''") & "' and  bincode  = " & BINCode & " and ItemSrno = " & ItemGridSrno & "", 1)
        ' The VALUES list is positional, so its order must follow the table's columns. Quantities
        ' come from the MainQty, AltQty and SubQty fields, not the quantity text boxes. Prices
        ' pass through CDbl, so a non-numeric box raises an error. Dates use the # literal form
        ' with a dd-MMM-yyyy format.
        myRS = C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemMRPWiseDetails VALUES ( '" & Replace(FormID, "'", "''") & "' ," & tmpVchCode & "," & VchType & ",0,'' ,#" & Format(Dated, "dd-MMM-yyyy") & "# ,#" & Format(Dated, "dd-MMM-yyyy") & "# , " & ItemCode & "," & MCCode & " ," & BINCode & " ," & ItemGridSrno & ", " & 1 & ", " & MainQty & ",0," & AltQty & " ,0," & SubQty & ",0, " & CDbl(txtMrp.TextBox1.Text) & ", " & CDbl(txtSalePrice1.TextBox1.Text) & ", " & CDbl(txtSalePrice2.TextBox1.Text) & " ," & CDbl(txtSalePrice3.TextBox1.Text) & ", " & 0 & ", 0, " & 0 & ",0,0) ", 1)
        InsertGridChanges = True
        Exit Function
' Any runtime error above lands here: it is logged through ErrorHandler, reported with its
' description, and the function returns False.
ErrPart:
        Call ErrorHandler(Err)
        InsertGridChanges = False
        MsgBox("Unable to save the data." & Err.Description)
    End Function

    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim count As Integer


        Dim myRS As New ADODB.Recordset
        Dim SQLQuery As String

        ' Unlike the delete in InsertGridChanges, this filter also matches voucher type, item code
        ' and voucher code.
        SQLQuery = "SELECT *  FROM VchItemMRPWiseDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & GridRowIndex & " and vchtype = " & VchType & " and ItemCode = " & ItemCode & " and  vchcode = " & tmpVchCode & " and  bincode = " & BINCode & " order by srno "

        count = 0

        myRS = C_EQ.RunTmpSqlQueryExecute(SQLQuery, 1)
        ' Every row overwrites the same text boxes, so with several rows the last by srno wins.
        ' With no rows, the boxes keep their current values.
        Do While Not myRS.EOF

            txtMrp.TextBox1.Text = KPCurrencyFormat(myRS.Fields.Item("MRP").Value, 2)
            txtSalePrice1.TextBox1.Text = KPCurrencyFormat(myRS.Fields.Item("SalePrice1").Value, 2)
            txtSalePrice2.TextBox1.Text = KPCurrencyFormat(myRS.Fields.Item("SalePrice2").Value, 2)
            txtSalePrice3.TextBox1.Text = KPCurrencyFormat(myRS.Fields.Item("SalePrice3").Value, 2)

            If VchSalePriceOption = 0 Then txtPrice.TextBox1.Text = txtSalePrice1.TextBox1.Text
            If VchSalePriceOption = 1 Then txtPrice.TextBox1.Text = txtSalePrice2.TextBox1.Text
            If VchSalePriceOption = 2 Then txtPrice.TextBox1.Text = txtSalePrice3.TextBox1.Text
            ' Option 3 takes the price from tmpMasterSalePrice rather than from the stored row.
            If VchSalePriceOption = 3 Then txtPrice.TextBox1.Text = KPCurrencyFormat(tmpMasterSalePrice, 2)

            count = count + 1
            myRS.MoveNext()
        Loop
        myRS.Close()
    End Sub

    Private Sub MastList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MastList.KeyDown

        If e.KeyCode.Equals(Keys.Enter) AndAlso MastList.SelectedItems.Count > 0 Then
            ' Column 1 holds the MRP and column 2 the price; both are reformatted to two decimals.
            txtMrp.TextBox1.Text = KPCurrencyFormat(MastList.SelectedItems(0).SubItems(1).Text, 2)
            txtPrice.TextBox1.Text = KPCurrencyFormat(MastList.SelectedItems(0).SubItems(2).Text, 2)
            ' The Tag holds six parts joined by "@@@": three sale prices, then main, alt and sub
            ' quantities. Example: "120@@@110@@@100@@@5@@@0@@@0" fills sale prices 120.00, 110.00
            ' and 100.00 and main quantity 5.00. A Tag with fewer than six parts throws on the
            ' missing index.
            Dim arrData() As String = Split(MastList.SelectedItems(0).Tag, "@@@")

            txtSalePrice1.TextBox1.Text = KPCurrencyFormat(arrData(0), 2)
            txtSalePrice2.TextBox1.Text = KPCurrencyFormat(arrData(1), 2)
            txtSalePrice3.TextBox1.Text = KPCurrencyFormat(arrData(2), 2)

            txtMainQty.TextBox1.Text = KPCurrencyFormat(arrData(3), 2)
            txtAltQty.TextBox1.Text = KPCurrencyFormat(arrData(4), 2)
            txtSubQty.TextBox1.Text = KPCurrencyFormat(arrData(5), 2)

            ' A MainQty already set by the caller is kept. The value kept or read here becomes the
            ' minimum that InsertGridChanges accepts for txtMainQty.
            If MainQty = 0 Then
                MainQty = KPCurrencyFormat(MastList.SelectedItems(0).SubItems(tmpMainColumnPosition).Text, 2)
            End If
            cmdSave.Focus()
        End If

    End Sub

    Private Sub MastList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MastList.SelectedIndexChanged

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSalePrice3.Click

    End Sub
End Class
