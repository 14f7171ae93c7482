' Drives the tax category master screen. On load it shows or hides the shortcut hints and Save
' according to the user's rights, fills every drop-down with fixed choices, and adapts labels and
' fields to the company's tax type. It then builds the rate grid and, for an existing record,
' loads it. The shared globals ModMasterCode, Master_Duplicate and YesNoClick set the mode and are
' read and reset here. Leaving the IGST rate field fills in the two half rates and decides whether
' the zero-tax type picker is shown.
Option Strict Off
Option Explicit On

Partial Public Class frmTaxCategory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load runs in a fixed order: rights and hints, form size and colours, drop-down lists,
    ''' tax-type layout, grid, then the record and duplicate handling. The grid is built before any
    ''' existing record is loaded, and the duplicate step runs after loading so the copied name is
    ''' already in txtName.
    ''' </summary>
    Private Sub frmTaxCategory_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        KpBackScreen1.frm = Me
        ' The date field and LastCheckDate both start at the books-from date, formatted
        ' day-month-year.
        txtGrdDate.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        LastCheckDate = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")

        Dim UdtConfigInv As udtConfigInventory
        ' The cess field is offered if either the company info or the GST configuration enables
        ' cess, so one flag is enough.
        If CompanyInfoIxdatix.EnableCess = True Or GlobalConstant.ConfGSTVij.EnableCess = True Then
            Label4.Enabled = True
            txtSpecifyCess.Visible = True
        Else
            Label4.Enabled = False
            txtSpecifyCess.Visible = False
        End If

        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"
        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True
        KpBackScreen1.lbl_Short4.Visible = False
        ' The Delete and Copy hints apply only to a record that already exists, which is when
        ' ModMasterCode is above zero.
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If
        ' Saving an existing record needs the Modify right; a new or duplicated record needs the
        ' Add right.
        If ConfUserControl.MasterDetails.TaxCategory_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        Else
            If ConfUserControl.MasterDetails.TaxCategory_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
                cmdSave.Enabled = False
                KpBackScreen1.lbl_Short3.Visible = False
            End If
        End If

        ' This hides the Delete hint again and shows it only when the user holds both Delete and
        ' Modify rights on an existing record. The ModMasterCode test above therefore no longer
        ' decides the Delete hint.
        KpBackScreen1.lbl_Short4.Visible = False
        If ConfUserControl.MasterDetails.TaxCategory_Delete = True And ConfUserControl.MasterDetails.TaxCategory_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        ' Without the List right, the Show List hint is hidden.
        If ConfUserControl.MasterDetails.TaxCategory_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If


        ' The form fills the screen width, starts 22 pixels down and is 112 pixels shorter than
        ' the screen.
        Me.Height = CInt(ScreenHeight - 112)
        Me.Width = CInt(ScreenWidth)
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0


        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen

        Me.BackColor = Default_Form_BackScreen

        ' Each picker's text box and list start on the first choice, so a new record has a valid
        ' default in every field.
        txtGrdTaxType.ListBox1.Items.Add("Exempt")
        txtGrdTaxType.ListBox1.Items.Add("Zero Rated")
        txtGrdTaxType.ListBox1.Items.Add("Nil Rated")
        txtGrdTaxType.TextBox1.Text = "Exempt"
        txtGrdTaxType.ListBox1.SelectedIndex = 0

        ' The operator pickers set the list's Text rather than SelectedIndex; both approaches
        ' leave "<=" as the starting value.
        txtGrdOperator.ListBox1.Items.Add("<=")
        txtGrdOperator.ListBox1.Items.Add(">=")
        txtGrdOperator.ListBox1.Text = "<="
        txtGrdOperator.TextBox1.Text = "<="

        txtGrdYesNo.ListBox1.Items.Add("N")
        txtGrdYesNo.ListBox1.Items.Add("Y")
        txtGrdYesNo.TextBox1.Text = "N"
        txtGrdYesNo.ListBox1.SelectedIndex = 0

        txtGrdCessAcessBasis.ListBox1.Items.Add("Percentage")
        txtGrdCessAcessBasis.ListBox1.Items.Add("Per Main Unit")
        txtGrdCessAcessBasis.ListBox1.Items.Add("Per Alt Unit")
        txtGrdCessAcessBasis.ListBox1.Items.Add("Per Sub Unit")
        txtGrdCessAcessBasis.TextBox1.Text = "Percentage"
        txtGrdCessAcessBasis.ListBox1.SelectedIndex = 0

        txtGrdPriceBasedTaxBasis.ListBox1.Items.Add("Nett. Price (Main Unit)")
        txtGrdPriceBasedTaxBasis.ListBox1.Items.Add("Nett. Price (Alt. Unit)")
        txtGrdPriceBasedTaxBasis.ListBox1.Items.Add("MRP")
        txtGrdPriceBasedTaxBasis.TextBox1.Text = "Nett. Price (Main Unit)"
        txtGrdPriceBasedTaxBasis.ListBox1.SelectedIndex = 0

        txtTaxMRP.ListBox1.Items.Add("Inclusive")
        txtTaxMRP.ListBox1.Items.Add("Over And Above")
        txtTaxMRP.TextBox1.Text = "Inclusive"
        txtTaxMRP.ListBox1.SelectedIndex = 0

        lstCessBasis.ListBox1.Items.Add("Percentage")
        lstCessBasis.ListBox1.Items.Add("Per Main Unit")
        lstCessBasis.ListBox1.Items.Add("Per Alt Unit")
        lstCessBasis.ListBox1.Items.Add("Per Sub Unit")
        lstCessBasis.TextBox1.Text = "Percentage"
        lstCessBasis.ListBox1.SelectedIndex = 0

        lstACessBasis.ListBox1.Items.Add("Percentage")
        lstACessBasis.ListBox1.Items.Add("Per Main Unit")
        lstACessBasis.ListBox1.Items.Add("Per Alt Unit")
        lstACessBasis.ListBox1.Items.Add("Per Sub Unit")
        lstACessBasis.TextBox1.Text = "Percentage"
        lstACessBasis.ListBox1.SelectedIndex = 0

        txtType.ListBox1.Items.Add("Goods")
        txtType.ListBox1.Items.Add("Services")
        txtType.TextBox1.Text = "Goods"
        txtType.ListBox1.SelectedIndex = 0

        ' The zero-tax picker is cleared before filling so it never holds duplicates. It has one
        ' extra choice, "Non GST", beyond the grid's tax type list.
        txtZeroTax.ListBox1.Items.Clear()
        txtZeroTax.ListBox1.Items.Add("Exempt")
        txtZeroTax.ListBox1.Items.Add("Zero Rated")
        txtZeroTax.ListBox1.Items.Add("Nil Rated")
        txtZeroTax.ListBox1.Items.Add("Non GST")
        txtZeroTax.TextBox1.Text = "Exempt"
        txtZeroTax.ListBox1.Text = "Exempt"

        txtBasisAppOn.ListBox1.Items.Add("Nett. Price (Main Unit)")
        txtBasisAppOn.ListBox1.Items.Add("Nett. Price (Alt. Unit)")
        txtBasisAppOn.ListBox1.Items.Add("MRP")
        txtBasisAppOn.TextBox1.Text = "Nett. Price (Main Unit)"
        txtBasisAppOn.ListBox1.SelectedIndex = 0

        txtBasisCondition.ListBox1.Items.Add("<=")
        txtBasisCondition.ListBox1.Items.Add(">=")
        txtBasisCondition.ListBox1.Text = "<="
        txtBasisCondition.TextBox1.Text = "<="

        ' Grid visibility follows KpTextBox1's value at this point, which comes before the VAT
        ' branch below forces it to "N".
        If KpTextBox1.TextBox1.Text = "Y" Then
            KpGridW1.Visible = True
        Else
            KpGridW1.Visible = False
        End If

        txtStkAccount.TextBox1.Text = "Stock"

        UdtConfigInv = LoadConfigInventry(1)

        ' The stock account picker and its label are offered only when the inventory setting
        ' TagStkAccWith equals 3; any other value hides them.
        If GlobalConstant.ConfInventoryVij.TagStkAccWith = 3 Then
            lblStkAcc.Enabled = True
            txtStkAccount.Visible = True
        ElseIf GlobalConstant.ConfInventoryVij.TagStkAccWith <> 3 Then


            lblStkAcc.Enabled = False
            txtStkAccount.Visible = False

        End If

        ' For VAT companies the rates are relabelled as export/import and local. KpTextBox1 is
        ' hidden and set to "N", and the CGST rows are hidden.
        If CompanyInfoIxdatix.GSTType = "VAT" Then
            Label2.Text = "Tax Rate (Exp/Imp)"
            Label7.Text = "Tax Rate (Local)"

            Label15.Text = "Tax Rate (Exp/Imp)"
            Label13.Text = "Tax Rate (Local)"

            Label16.Enabled = False
            KpTextBox1.Visible = False
            KpTextBox1.TextBox1.Text = "N"

            ' The local rate row moves up into the hidden CGST row's place, so no gap is left in
            ' the layout.
            Label6.Visible = False
            txtCGSTRate.Visible = False
            Label7.Top = Label6.Top
            txtSGSTRate.Top = txtCGSTRate.Top

            Label14.Visible = False
            txtBasisCGST.Visible = False
            Label13.Top = Label14.Top
            txtBasisSGST.Top = txtBasisCGST.Top

        End If

        ' SetGrid must run before ModifyMaster_Load, so the grid's columns and rows exist when a
        ' record is loaded.
        SetGrid()
        If ModMasterCode > 0 Then
            ModifyMaster_Load()
        End If

        ' For a duplicate, the source record has already been loaded. Clearing ModMasterCode
        ' switches the form to a new record from here on, and the message asks the user to rename
        ' it before saving.
        If Master_Duplicate = True Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' This asks for confirmation and closes the form only when the dialog leaves YesNoClick
    ''' non-zero.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
        Master_F3 = ""
        Master_AltM = ""
        ' YesNoClick is cleared first, so a dialog closed without a choice leaves 0 and the form
        ' stays open.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then Exit Sub
        Me.Close()
    End Sub

    ''' <summary>
    ''' SetGrid builds the tax rate grid. It sets the column count, names each column through its
    ''' GrdTag index, makes all columns unsortable, and sets alignment and width. It hides the cess
    ''' columns and creates 50 numbered rows.
    ''' </summary>
    Private Sub SetGrid()
        Dim i As Integer

        KpGridW1.Width = 1031

        ' Every GrdTag index used below must be less than GrdColumnCount, or indexing Columns
        ' fails.
        KpGridW1.Grid.ColumnCount = GrdColumnCount


        KpGridW1.Grid.Columns(GrdTag_wef).Name = "w.e.f."
        KpGridW1.Grid.Columns(GrdTag_IGSTPer).Name = "IGST Tax%"
        KpGridW1.Grid.Columns(GrdTag_CGSTPer).Name = "CGST Tax%"
        KpGridW1.Grid.Columns(GrdTag_SGSTPer).Name = "SGST Tax%"

        KpGridW1.Grid.Columns(GrdTag_TaxType).Name = "Tax Type"
        KpGridW1.Grid.Columns(GrdTag_CessReq).Name = "Cess Req."
        KpGridW1.Grid.Columns(GrdTag_CessPer).Name = "Cess %"
        KpGridW1.Grid.Columns(GrdTag_CessBasis).Name = "Cess Basis"
        KpGridW1.Grid.Columns(GrdTag_AcessReq).Name = "ACess Req."
        KpGridW1.Grid.Columns(GrdTag_AcessPer).Name = "ACess %"
        KpGridW1.Grid.Columns(GrdTag_AcessBasis).Name = "ACess Basis"
        KpGridW1.Grid.Columns(GrdTag_PriceBasedTax).Name = "Price Based Tax"
        KpGridW1.Grid.Columns(GrdTag_Basis).Name = "Basis"
        KpGridW1.Grid.Columns(GrdTag_Operator).Name = "Operator"
        KpGridW1.Grid.Columns(GrdTag_Price).Name = "Price"
        ' A second set of IGST, CGST and SGST, tax type and cess columns follows the price-based
        ' tax columns (Basis, Operator, Price). The names repeat those of the first set.
        KpGridW1.Grid.Columns(GrdTag_IGSTPer1).Name = "IGST Tax%"
        KpGridW1.Grid.Columns(GrdTag_CGSTPer1).Name = "CGST Tax%"
        KpGridW1.Grid.Columns(GrdTag_SGSTPer1).Name = "SGST Tax%"
        KpGridW1.Grid.Columns(GrdTag_TaxType1).Name = "Tax Type"
        KpGridW1.Grid.Columns(GrdTag_CessPer1).Name = "Cess %"
        KpGridW1.Grid.Columns(GrdTag_ACessPer1).Name = "ACess %"

        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        KpGridW1.Grid.Columns(GrdTag_wef).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_IGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_CGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SGSTPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TaxType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_CessReq).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_CessPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_CessBasis).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_AcessReq).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_AcessPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AcessBasis).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_PriceBasedTax).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Basis).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Operator).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Price).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_IGSTPer1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_CGSTPer1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SGSTPer1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TaxType1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_CessPer1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ACessPer1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_wef).Width = 100
        KpGridW1.Grid.Columns(GrdTag_IGSTPer).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CGSTPer).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SGSTPer).Width = 120
        KpGridW1.Grid.Columns(GrdTag_TaxType).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CessReq).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CessPer).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CessBasis).Width = 120
        KpGridW1.Grid.Columns(GrdTag_AcessReq).Width = 120
        KpGridW1.Grid.Columns(GrdTag_AcessPer).Width = 120
        KpGridW1.Grid.Columns(GrdTag_AcessBasis).Width = 120
        KpGridW1.Grid.Columns(GrdTag_PriceBasedTax).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Basis).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Operator).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Price).Width = 120
        KpGridW1.Grid.Columns(GrdTag_IGSTPer1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CGSTPer1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SGSTPer1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_TaxType1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_CessPer1).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ACessPer1).Width = 120

        ' All cess and additional cess columns start hidden whatever the cess settings are, so
        ' only the rate and price columns show.
        KpGridW1.Grid.Columns(GrdTag_CessReq).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CessPer).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CessBasis).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CessPer1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AcessReq).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AcessPer).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AcessBasis).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ACessPer1).Visible = False

        ' The grid has a fixed 50 rows, which caps how many rate entries the grid can hold.
        KpGridW1.Grid.RowCount = 50

        ' DoEvents lets the form process pending messages so the new rows are in place before
        ' their header cells are numbered.
        Application.DoEvents()

        ' Row headers show one-based numbers, so row index 0 displays "1" and index 49 displays
        ' "50".
        For Each mrow As DataGridViewRow In KpGridW1.Grid.Rows

            mrow.HeaderCell.Value = [String].Format("{0}", mrow.Index + 1)
        Next

        ' A white selection colour hides the highlight until a cell gets focus; the two focus
        ' handlers below switch it between silver and white.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' While a grid cell has focus the selection shows in silver, so the current cell is visible
    ''' only when the grid is active.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus

        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver

    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus

        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

    End Sub

    ''' <summary>
    ''' Switching tabs moves focus to that tab's first input: the IGST rate, the change-tax field or
    ''' the grid's Y/N field.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            txtIGSTRate.Focus()
        ElseIf TabControl1.SelectedIndex = 1 Then
            txtChangeTax.Focus()
        ElseIf TabControl1.SelectedIndex = 2 Then
            KpTextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A positive IGST rate is split into equal CGST and SGST halves and hides the zero-tax picker.
    ''' Zero, negative or non-numeric text, which Val reads as 0, is treated as no tax.
    ''' </summary>
    Private Sub txtIGSTRate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIGSTRate.Leave
        If Val(txtIGSTRate.TextBox1.Text) > 0 Then
            If CompanyInfoIxdatix.GSTType <> "VAT" Then
                ' Option Strict Off lets the text be divided directly. For example, "18" gives
                ' "9.00" in both CGST and SGST, and "5" gives "2.50" in each.
                txtCGSTRate.TextBox1.Text = FormatNumber(txtIGSTRate.TextBox1.Text / 2, 2)
                txtSGSTRate.TextBox1.Text = FormatNumber(txtIGSTRate.TextBox1.Text / 2, 2)
            End If
            lblZeroTax.Visible = False
            txtZeroTax.Visible = False
        Else

            ' For non-VAT companies all three rates are reset to "0.00", and the zero-tax picker
            ' appears so the user can choose why no tax applies. For VAT companies the typed rate
            ' is left unchanged.
            If CompanyInfoIxdatix.GSTType <> "VAT" Then
                txtIGSTRate.TextBox1.Text = FormatNumber(0, 2)
                txtCGSTRate.TextBox1.Text = FormatNumber(0, 2)
                txtSGSTRate.TextBox1.Text = FormatNumber(0, 2)
            End If
            lblZeroTax.Visible = True
            txtZeroTax.Visible = True
        End If
    End Sub

End Class
