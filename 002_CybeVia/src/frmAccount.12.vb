' Loads one stored account master record into the account form for editing, then sets which
' controls are shown, enabled or forced for that account. ModifyMaster_Load reads the record whose
' code is in ModMasterCode and copies its salesman, multi-currency opening, cheque and budget data
' into shared structures in MasterStuctures, GlobalConstant and udtRefresh. It then writes each
' scalar field into the form's text boxes, turning stored codes into names and true/false flags
' into Y/N. After the fill it applies company configuration and the account's group to dependent
' controls, and shows audit text read from the checklist table. LoadAccImageFile supplies the
' account picture without keeping the image file open.
Imports ADODB
Imports System.Data.SqlClient
Imports BarcodeLib
Imports ThoughtWorks.QRCode.Codec
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form
#Region "Forms Method"
    ''' <summary>
    ''' A code of 0 does nothing. A positive code fills the form and then sets up the controls. A
    ''' negative code skips the record fill but still runs the control setup from the state labels
    ''' onward, using whatever the text boxes already hold.
    ''' </summary>
    Private Sub ModifyMaster_Load()

        ' The counters i, j and k are reused by several loops in turn, and each loop resets its
        ' own counter, so no value carries from one loop to the next.
        Dim i As Integer, j As Integer, k As Integer

        ' udtMAccount is used only near the end, to read the transport's master record for its
        ' GSTIN; udtAccount holds the account being edited.
        Dim udtMAccount As MasterStuctures.udtMasterAcc
        Dim udtAccount As GALRAZO.MasterConfig.udtMasterAcc
        Dim RSCheckListDetail As ADODB.Recordset
        Dim SQL As String
        If ModMasterCode = 0 Then Exit Sub
        ' Everything inside this block reads from the single record that LoadAccMaster returns for
        ' this code, with 0 as the second argument.
        If ModMasterCode > 0 Then
            udtAccount = C_MConfig.LoadAccMaster(ModMasterCode, 0)
            ' The current global cheque arrays are kept in the form's own variables before the two
            ' cheque loops below replace the global entries with this account's ones.
            AccChequeDepositeOpn = GlobalConstant.udtMasterChequeDepositeOpn
            AccChequeIssuedOpn = GlobalConstant.udtMasterChequeIssuedOpn
            '******************************************************************************
            ' MASTER STRUCTURE VARIABLES ARE FILLING  CHEMIST & DRUGGIST MASTER 
            '******************************************************************
            ''*****************************Sales COST CENTER ACCOUNT*********************************************
            MasterStuctures.udtAccountSalemanDetail.SalesmanName1 = udtAccount.udtSalemanDetails.SalesmanName1

            ' The three salesman slots are copied field by field into the shared MasterStuctures
            ' structure, so any code that reads udtAccountSalemanDetail sees this account's names,
            ' modes, commissions, applied-on and specify values for slots 1 to 3.
            MasterStuctures.udtAccountSalemanDetail.Mode1 = udtAccount.udtSalemanDetails.Mode1
            MasterStuctures.udtAccountSalemanDetail.Commission1 = udtAccount.udtSalemanDetails.Commission1

            MasterStuctures.udtAccountSalemanDetail.SalesmanName2 = udtAccount.udtSalemanDetails.SalesmanName2
            MasterStuctures.udtAccountSalemanDetail.Mode2 = udtAccount.udtSalemanDetails.Mode2
            MasterStuctures.udtAccountSalemanDetail.Commission2 = udtAccount.udtSalemanDetails.Commission2

            MasterStuctures.udtAccountSalemanDetail.SalesmanName3 = udtAccount.udtSalemanDetails.SalesmanName3
            MasterStuctures.udtAccountSalemanDetail.Mode3 = udtAccount.udtSalemanDetails.Mode3
            MasterStuctures.udtAccountSalemanDetail.Commission3 = udtAccount.udtSalemanDetails.Commission3

            MasterStuctures.udtAccountSalemanDetail.SalesManAppliedOn1 = udtAccount.udtSalemanDetails.SalesManAppliedOn1
            MasterStuctures.udtAccountSalemanDetail.SalesManAppliedOn2 = udtAccount.udtSalemanDetails.SalesManAppliedOn2
            MasterStuctures.udtAccountSalemanDetail.SalesManAppliedOn3 = udtAccount.udtSalemanDetails.SalesManAppliedOn3

            MasterStuctures.udtAccountSalemanDetail.SpecifySalesman1 = udtAccount.udtSalemanDetails.SpecifySalesman1
            MasterStuctures.udtAccountSalemanDetail.SpecifySalesman2 = udtAccount.udtSalemanDetails.SpecifySalesman2
            MasterStuctures.udtAccountSalemanDetail.SpecifySalesman3 = udtAccount.udtSalemanDetails.SpecifySalesman3


            'tmp_UdtAccMaster This Structure Is Used To Save ModifyDate....Some Variable Are Not Fetch Properly. 
            ReDim Preserve GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(1)
            ' Both temporary structures and the global opening array are sized to two slots while
            ' keeping their content, so they exist even when the loop below copies no rows.
            ReDim Preserve GlobalConstant.tmp_UdtAccMaster2.OpnMultiCurr(1)

            ReDim Preserve GlobalConstant.udtMasterMultiCurrOpning(1)

            ' Walks the stored multi-currency opening rows from index 0 up to one below the upper
            ' bound, so the top slot is never read, and stops at the first row whose Currency is
            ' 0. Each copied row lands at the same index in four targets: the global opening
            ' array, both temporary structures and udtRefresh. Example: rows with currencies 5, 7
            ' and 0 copy indices 0 and 1, and every target ends with two elements.
            If IsArray(udtAccount.OpnInfoMultiCurr) Then
                For i = 0 To UBound(udtAccount.OpnInfoMultiCurr) - 1
                    If udtAccount.OpnInfoMultiCurr(i).Currency = 0 Then Exit For
                    '*** Array  Filling for modify same condition for C
                    ReDim Preserve GlobalConstant.udtMasterMultiCurrOpning(i)
                    ReDim Preserve GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(i)
                    ReDim Preserve GlobalConstant.tmp_UdtAccMaster2.OpnMultiCurr(i)
                    ' udtRefresh is not presized above, so this line is what creates its row at
                    ' index i.
                    ReDim Preserve udtRefresh.udtRefreshMasterMultiCurrOp(i)


                    ''''For Sales Debtors Account Detail
                    GlobalConstant.udtMasterMultiCurrOpning(i).SrNo = udtAccount.OpnInfoMultiCurr(i).SrNo
                    GlobalConstant.udtMasterMultiCurrOpning(i).Currency = udtAccount.OpnInfoMultiCurr(i).Currency
                    GlobalConstant.udtMasterMultiCurrOpning(i).OpBalCurr = udtAccount.OpnInfoMultiCurr(i).OpBalCurr
                    GlobalConstant.udtMasterMultiCurrOpning(i).DC = udtAccount.OpnInfoMultiCurr(i).DC
                    GlobalConstant.udtMasterMultiCurrOpning(i).OpBalRs = udtAccount.OpnInfoMultiCurr(i).OpBalRs

                    GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(i).SrNo = udtAccount.OpnInfoMultiCurr(i).SrNo
                    GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(i).Currency = udtAccount.OpnInfoMultiCurr(i).Currency
                    GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(i).OpBalCurr = udtAccount.OpnInfoMultiCurr(i).OpBalCurr
                    GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(i).DC = udtAccount.OpnInfoMultiCurr(i).DC
                    GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(i).OpBalRs = udtAccount.OpnInfoMultiCurr(i).OpBalRs

                    GlobalConstant.tmp_UdtAccMaster2.OpnMultiCurr(i).SrNo = udtAccount.OpnInfoMultiCurr(i).SrNo
                    GlobalConstant.tmp_UdtAccMaster2.OpnMultiCurr(i).Currency = udtAccount.OpnInfoMultiCurr(i).Currency
                    GlobalConstant.tmp_UdtAccMaster2.OpnMultiCurr(i).OpBalCurr = udtAccount.OpnInfoMultiCurr(i).OpBalCurr
                    GlobalConstant.tmp_UdtAccMaster2.OpnMultiCurr(i).DC = udtAccount.OpnInfoMultiCurr(i).DC
                    GlobalConstant.tmp_UdtAccMaster2.OpnMultiCurr(i).OpBalRs = udtAccount.OpnInfoMultiCurr(i).OpBalRs

                    udtRefresh.udtRefreshMasterMultiCurrOp(i).SrNo = udtAccount.OpnInfoMultiCurr(i).SrNo
                    udtRefresh.udtRefreshMasterMultiCurrOp(i).Currency = udtAccount.OpnInfoMultiCurr(i).Currency
                    udtRefresh.udtRefreshMasterMultiCurrOp(i).OpBalCurr = udtAccount.OpnInfoMultiCurr(i).OpBalCurr
                    udtRefresh.udtRefreshMasterMultiCurrOp(i).DC = udtAccount.OpnInfoMultiCurr(i).DC
                    udtRefresh.udtRefreshMasterMultiCurrOp(i).OpBalRs = udtAccount.OpnInfoMultiCurr(i).OpBalRs

                    ' The bill references of row i are copied only into udtRefresh, not into the
                    ' global or temporary opening arrays. The inner loop uses the same bound as
                    ' the outer one and stops at the first reference whose RefNo is blank after
                    ' trimming.
                    If IsArray(udtAccount.OpnInfoMultiCurr(i).AccRef) Then
                        For j = 0 To UBound(udtAccount.OpnInfoMultiCurr(i).AccRef) - 1
                            If Len(Trim(udtAccount.OpnInfoMultiCurr(i).AccRef(j).RefNo)) = 0 Then Exit For


                            ' Each reference grows the AccRef array of udtRefresh row i to j+1
                            ' elements before its fields are written, keeping the references
                            ' already copied.
                            ReDim Preserve udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j)
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).SrNo = udtAccount.OpnInfoMultiCurr(i).AccRef(j).SrNo
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).RefNo = udtAccount.OpnInfoMultiCurr(i).AccRef(j).RefNo
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).Dated = udtAccount.OpnInfoMultiCurr(i).AccRef(j).Dated
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).MultiCur = udtAccount.OpnInfoMultiCurr(i).AccRef(j).MultiCur
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).DebitAmt = udtAccount.OpnInfoMultiCurr(i).AccRef(j).DebitAmt
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).CreditAmt = udtAccount.OpnInfoMultiCurr(i).AccRef(j).CreditAmt
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).DefaultAmtRS = udtAccount.OpnInfoMultiCurr(i).AccRef(j).DefaultAmtRS
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).Amount = udtAccount.OpnInfoMultiCurr(i).AccRef(j).Amount
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).OrgnalBillAmt = udtAccount.OpnInfoMultiCurr(i).AccRef(j).OrgnalBillAmt
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).DC_Nature = udtAccount.OpnInfoMultiCurr(i).AccRef(j).DC_Nature
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).DueDate = udtAccount.OpnInfoMultiCurr(i).AccRef(j).DueDate
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).Method = udtAccount.OpnInfoMultiCurr(i).AccRef(j).Method
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).MiltiCurrAmt = udtAccount.OpnInfoMultiCurr(i).AccRef(j).MiltiCurrAmt
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).Narration = udtAccount.OpnInfoMultiCurr(i).AccRef(j).Narration
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).RefGrp = udtAccount.OpnInfoMultiCurr(i).AccRef(j).RefGrp
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).SaleMan1 = udtAccount.OpnInfoMultiCurr(i).AccRef(j).SaleMan1
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).SaleMan2 = udtAccount.OpnInfoMultiCurr(i).AccRef(j).SaleMan2
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).SaleMan3 = udtAccount.OpnInfoMultiCurr(i).AccRef(j).SaleMan3
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).SaleManEnable1 = udtAccount.OpnInfoMultiCurr(i).AccRef(j).SaleManEnable1
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).SaleManEnable2 = udtAccount.OpnInfoMultiCurr(i).AccRef(j).SaleManEnable2
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).SaleManEnable3 = udtAccount.OpnInfoMultiCurr(i).AccRef(j).SaleManEnable3
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).CurrencyCode = udtAccount.OpnInfoMultiCurr(i).AccRef(j).CurrencyCode
                            udtRefresh.udtRefreshMasterMultiCurrOp(i).AccRef(j).CurrencyRate = udtAccount.OpnInfoMultiCurr(i).AccRef(j).CurrencyRate
                        Next
                    End If
                Next
            End If
            ' Deposited-cheque opening entries are copied into the global array using the same
            ' pattern: read indices below the upper bound, stop at the first entry whose
            ' MasterCode1 is 0, and resize the target to j+1 before each copy. If the first entry
            ' already has MasterCode1 0, the global array stays as it was before this call.
            If IsArray(udtAccount.udtMasterChequeDepositeOpn) Then

                For j = 0 To UBound(udtAccount.udtMasterChequeDepositeOpn) - 1
                    If udtAccount.udtMasterChequeDepositeOpn(j).MasterCode1 = 0 Then Exit For
                    ReDim Preserve GlobalConstant.udtMasterChequeDepositeOpn(j)
                    GlobalConstant.udtMasterChequeDepositeOpn(j).SrNo = udtAccount.udtMasterChequeDepositeOpn(j).SrNo
                    GlobalConstant.udtMasterChequeDepositeOpn(j).Amount = udtAccount.udtMasterChequeDepositeOpn(j).Amount
                    GlobalConstant.udtMasterChequeDepositeOpn(j).ClearDate = udtAccount.udtMasterChequeDepositeOpn(j).ClearDate
                    GlobalConstant.udtMasterChequeDepositeOpn(j).EntryDate = udtAccount.udtMasterChequeDepositeOpn(j).EntryDate
                    GlobalConstant.udtMasterChequeDepositeOpn(j).MasterCode1 = udtAccount.udtMasterChequeDepositeOpn(j).MasterCode1
                    GlobalConstant.udtMasterChequeDepositeOpn(j).MasterCode2 = udtAccount.udtMasterChequeDepositeOpn(j).MasterCode2
                    GlobalConstant.udtMasterChequeDepositeOpn(j).Narration = udtAccount.udtMasterChequeDepositeOpn(j).Narration
                    GlobalConstant.udtMasterChequeDepositeOpn(j).Type = udtAccount.udtMasterChequeDepositeOpn(j).Type
                    GlobalConstant.udtMasterChequeDepositeOpn(j).Vchcode = udtAccount.udtMasterChequeDepositeOpn(j).Vchcode
                    GlobalConstant.udtMasterChequeDepositeOpn(j).Vchno = udtAccount.udtMasterChequeDepositeOpn(j).Vchno
                    GlobalConstant.udtMasterChequeDepositeOpn(j).InstType = udtAccount.udtMasterChequeDepositeOpn(j).InstType
                    GlobalConstant.udtMasterChequeDepositeOpn(j).InstNo = udtAccount.udtMasterChequeDepositeOpn(j).InstNo
                Next
            End If
            'Opn Cheque Issued ref.
            If IsArray(udtAccount.udtMasterChequeIssuedOpn) Then
                ' Issued-cheque entries follow the same copy rule as the deposited ones and fill
                ' GlobalConstant.udtMasterChequeIssuedOpn instead.
                For j = 0 To UBound(udtAccount.udtMasterChequeIssuedOpn) - 1
                    If udtAccount.udtMasterChequeIssuedOpn(j).MasterCode1 = 0 Then Exit For
                    ReDim Preserve GlobalConstant.udtMasterChequeIssuedOpn(j)
                    GlobalConstant.udtMasterChequeIssuedOpn(j).SrNo = udtAccount.udtMasterChequeIssuedOpn(j).SrNo
                    GlobalConstant.udtMasterChequeIssuedOpn(j).Amount = udtAccount.udtMasterChequeIssuedOpn(j).Amount
                    GlobalConstant.udtMasterChequeIssuedOpn(j).ClearDate = udtAccount.udtMasterChequeIssuedOpn(j).ClearDate
                    GlobalConstant.udtMasterChequeIssuedOpn(j).EntryDate = udtAccount.udtMasterChequeIssuedOpn(j).EntryDate
                    GlobalConstant.udtMasterChequeIssuedOpn(j).MasterCode1 = udtAccount.udtMasterChequeIssuedOpn(j).MasterCode1
                    GlobalConstant.udtMasterChequeIssuedOpn(j).MasterCode2 = udtAccount.udtMasterChequeIssuedOpn(j).MasterCode2
                    GlobalConstant.udtMasterChequeIssuedOpn(j).Narration = udtAccount.udtMasterChequeIssuedOpn(j).Narration
                    GlobalConstant.udtMasterChequeIssuedOpn(j).Type = udtAccount.udtMasterChequeIssuedOpn(j).Type
                    GlobalConstant.udtMasterChequeIssuedOpn(j).Vchcode = udtAccount.udtMasterChequeIssuedOpn(j).Vchcode
                    GlobalConstant.udtMasterChequeIssuedOpn(j).Vchno = udtAccount.udtMasterChequeIssuedOpn(j).Vchno
                    GlobalConstant.udtMasterChequeIssuedOpn(j).InstType = udtAccount.udtMasterChequeIssuedOpn(j).InstType
                    GlobalConstant.udtMasterChequeIssuedOpn(j).InstNo = udtAccount.udtMasterChequeIssuedOpn(j).InstNo
                Next
            End If
            '***** Filling Sale Price In Textbox
            If udtAccount.Parameter_SalePrice = 0 Then txtParameterSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
            ' Each sale-price selector stores 0, 1 or 2 and shows the first, second or third
            ' configured price name for its kind: parameter, batch, serial number, MRP or bundle.
            ' Any other stored value leaves that text box unchanged. For example, Batch_SalePrice
            ' = 1 shows BatchSalePriceName2.
            If udtAccount.Parameter_SalePrice = 1 Then txtParameterSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2
            If udtAccount.Parameter_SalePrice = 2 Then txtParameterSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3
            If udtAccount.Batch_SalePrice = 0 Then txtBatchSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1
            If udtAccount.Batch_SalePrice = 1 Then txtBatchSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2
            If udtAccount.Batch_SalePrice = 2 Then txtBatchSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3
            If udtAccount.ItemSRNo_SalePrice = 0 Then txtSerialNoSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1
            If udtAccount.ItemSRNo_SalePrice = 1 Then txtSerialNoSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2
            If udtAccount.ItemSRNo_SalePrice = 2 Then txtSerialNoSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3
            If udtAccount.MRP_SalePrice = 0 Then txtMRPSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1
            If udtAccount.MRP_SalePrice = 1 Then txtMRPSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2
            If udtAccount.MRP_SalePrice = 2 Then txtMRPSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3
            If udtAccount.Bundle_SalePrice = 0 Then txtBundleSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName1
            If udtAccount.Bundle_SalePrice = 1 Then txtBundleSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName2
            If udtAccount.Bundle_SalePrice = 2 Then txtBundleSalePrice.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName3
            'Filling Contact In Grid

            If IsArray(udtAccount.udtMasterMultiContactDetails) Then
                ' Contact codes fill column 0 of the contact grid row by row, showing each code's
                ' name. The loop stops at the first code of 0 and never reads the top slot. It
                ' writes into existing rows without setting RowCount, so the grid must already
                ' hold at least as many rows as there are contacts.
                For i = 0 To UBound(udtAccount.udtMasterMultiContactDetails) - 1
                    If udtAccount.udtMasterMultiContactDetails(i).ContactName = 0 Then Exit For
                    KpGridContact.Grid.Rows(i).Cells(0).Value = Module_Variables.MasterCode2Name(udtAccount.udtMasterMultiContactDetails(i).ContactName)
                Next i
            End If
            ' settingContact is called only after the contact rows are written and before the
            ' remaining fields are filled.
            settingContact()

            'Exp Date From
            txtExpiryDate1.TextBox1.Text = Format(udtAccount.DrugExpiryDate1, "dd-MM-yyyy")
            ' Both expiry dates are shown as day-month-year with two-digit day and month and a
            ' four-digit year, separated by hyphens.
            txtExpiryDate2.TextBox1.Text = Format(udtAccount.DrugExpiryDate2, "dd-MM-yyyy")
            txtName.TextBox1.Text = udtAccount.Name
            ' When auto alias is on, a record opened as a duplicate (Master_Duplicate True) gets
            ' an empty alias instead of the stored one. In every other case the stored alias is
            ' shown.
            If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
                If Master_Duplicate = True Then
                    txtAlias.TextBox1.Text = ""
                Else
                    txtAlias.TextBox1.Text = udtAccount.AliasName
                End If
            Else
                txtAlias.TextBox1.Text = udtAccount.AliasName

            End If
            txtPrintName.TextBox1.Text = udtAccount.PrintName
            '**************************Account Image************************************************
            '*****Account Image***************
            If AccImage.Image IsNot Nothing Then AccImage.Image.Dispose()
            ' NoImage is the starting picture for every path below. The old picture is disposed
            ' just before this so the bitmap it held is released rather than left for the
            ' finalizer.
            AccImage.Image = My.Resources.NoImage
            ' The picture file is looked up in ImgAcFolder as the chosen text plus ".jpg".
            ' AccImageBasis 0, 1 or 2 picks the name, the alias or the print name, all filled just
            ' above, so these lines must stay after those three text boxes are set. A blank chosen
            ' text loads nothing, and any error while reading the file falls back to NoImage.
            ' Example: basis 1 with alias "AB" reads ImgAcFolder\AB.jpg.
            If GlobalConstant.ConfAcctVij.EnableAccImage = True Then
                Try
                    If (GlobalConstant.ConfAcctVij.AccImageBasis = 0) And (Len(Trim(txtName.TextBox1.Text)) > 0) Then
                        AccImage.Image = LoadAccImageFile(ImgAcFolder + "\" + txtName.TextBox1.Text + ".jpg")
                    End If

                    If (GlobalConstant.ConfAcctVij.AccImageBasis = 1) And (Len(Trim(txtAlias.TextBox1.Text)) > 0) Then
                        AccImage.Image = LoadAccImageFile(ImgAcFolder + "\" + txtAlias.TextBox1.Text + ".jpg")
                    End If

                    If (GlobalConstant.ConfAcctVij.AccImageBasis = 2) And (Len(Trim(txtPrintName.TextBox1.Text)) > 0) Then
                        AccImage.Image = LoadAccImageFile(ImgAcFolder + "\" + txtPrintName.TextBox1.Text + ".jpg")
                    End If

                Catch ex As Exception
                    AccImage.Image = My.Resources.NoImage
                End Try
            Else
                AccImage.Image = My.Resources.NoImage
            End If

            '********************Account Group**************************************************
            txtGrpName.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.UnderGrp)
            ''Sepecify Contact Person
            txtSpcContact.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.SpcContact)
            ' Contact and the other code fields below are stored as master codes and shown as
            ' names through C_MS.MasterCode2Name. Yes/no flags go through MasterTrueFalse2YesNo.
            txtContact.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.Contact)
            ''Supplier Cheque Print
            txtChequePrint.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.ChequeFormatName)
            ' The cheque option is derived, not stored. It is "Y" when a cheque format name was
            ' found and "N" when that name is empty.
            txtEnableCheque.TextBox1.Text = If(txtChequePrint.TextBox1.Text = "", "N", "Y")
            'Tax Type
            If udtAccount.TaxType = TaxType_IGST Then txtTaxType.TextBox1.Text = "IGST"
            ' The stored tax type code is mapped to its label by a chain of independent If tests.
            ' A code that matches none of the constants leaves the text box as it was before the
            ' load.
            If udtAccount.TaxType = TaxType_CGST Then txtTaxType.TextBox1.Text = "CGST"
            If udtAccount.TaxType = TaxType_SGST Then txtTaxType.TextBox1.Text = "SGST"
            '******GST-RCM
            If udtAccount.TaxType = TaxType_IGST_RCM Then txtTaxType.TextBox1.Text = "IGST(RCM)"
            If udtAccount.TaxType = TaxType_SGST_RCM Then txtTaxType.TextBox1.Text = "SGST(RCM)"
            If udtAccount.TaxType = TaxType_CGST_RCM Then txtTaxType.TextBox1.Text = "CGST(RCM)"
            '******GST- Cess**********
            If udtAccount.TaxType = TaxType_Cess_on_GST Then txtTaxType.TextBox1.Text = "Cess on GST"
            If udtAccount.TaxType = TaxType_ACess_on_GST Then txtTaxType.TextBox1.Text = "A.Cess on GST"
            If udtAccount.TaxType = TaxType_Cess_on_GST_RCM Then txtTaxType.TextBox1.Text = "Cess on GST(RCM)"
            If udtAccount.TaxType = TaxType_ACess_on_GST_RCM Then txtTaxType.TextBox1.Text = "A.Cess on GST (RCM)"
            '*******************
            If udtAccount.TaxType = TaxType_TDS_Non_Salary Then txtTaxType.TextBox1.Text = "TDS Non Salary"
            If udtAccount.TaxType = TaxType_Edu_Cess_on_TDS Then txtTaxType.TextBox1.Text = "Education Cess on TDS"
            If udtAccount.TaxType = TaxType_SHE_Cess_on_TDS Then txtTaxType.TextBox1.Text = "SHE Cess on TDS"
            If udtAccount.TaxType = TaxType_TDS Then txtTaxType.TextBox1.Text = "TDS"
            If udtAccount.TaxType = TaxType_TCS Then txtTaxType.TextBox1.Text = "TCS"
            'Vat
            ''Tax Type vat
            If udtAccount.TaxType = TaxType_VAT Then txtTaxType.TextBox1.Text = "VAT"
            If udtAccount.TaxType = TaxType_Cess_on_VAT Then txtTaxType.TextBox1.Text = "Cess on VAT"
            If udtAccount.TaxType = TaxType_ACess_on_VAT Then txtTaxType.TextBox1.Text = "ACess on VAT"
            If udtAccount.TaxType = TaxType_Surcharge_on_VAT Then txtTaxType.TextBox1.Text = "Surcharge on VAT"
            'Service Tax
            If udtAccount.TaxType = TaxType_Service_Tax Then txtTaxType.TextBox1.Text = "Service Tax"
            If udtAccount.TaxType = TaxType_Edu_Cess_on_Service_Tax Then txtTaxType.TextBox1.Text = "Edu Cess on Service Tax"
            If udtAccount.TaxType = TaxType_SHE_Cess_on_Service_Tax Then txtTaxType.TextBox1.Text = "SHE Cess on Service Tax"
            'Others
            If udtAccount.TaxType = TaxType_Others Then txtTaxType.TextBox1.Text = "Others"
            ''Tax Type
            If udtAccount.TaxType = TaxType_IGST Then txtTaxType.ListBox1.Text = "IGST"
            ' The same mapping is repeated for the list part of the tax type control, so its list
            ' and its text show the same label.
            If udtAccount.TaxType = TaxType_CGST Then txtTaxType.ListBox1.Text = "CGST"
            If udtAccount.TaxType = TaxType_SGST Then txtTaxType.ListBox1.Text = "SGST"
            '*************************################*******************************
            ''Tax Type
            If udtAccount.TaxType = TaxType_IGST_RCM Then txtTaxType.ListBox1.Text = "IGST(RCM)"
            If udtAccount.TaxType = TaxType_SGST_RCM Then txtTaxType.ListBox1.Text = "SGST(RCM)"
            If udtAccount.TaxType = TaxType_CGST_RCM Then txtTaxType.ListBox1.Text = "CGST(RCM)"
            '**GST-Cess 
            If udtAccount.TaxType = TaxType_Cess_on_GST Then txtTaxType.ListBox1.Text = "Cess on GST"
            If udtAccount.TaxType = TaxType_ACess_on_GST Then txtTaxType.ListBox1.Text = "A.Cess on GST"
            If udtAccount.TaxType = TaxType_Cess_on_GST_RCM Then txtTaxType.ListBox1.Text = "Cess on GST(RCM)"
            If udtAccount.TaxType = TaxType_ACess_on_GST_RCM Then txtTaxType.ListBox1.Text = "A.Cess on GST (RCM)"
            If udtAccount.TaxType = TaxType_TDS_Non_Salary Then txtTaxType.ListBox1.Text = "TDS Non Salary"
            If udtAccount.TaxType = TaxType_Edu_Cess_on_TDS Then txtTaxType.ListBox1.Text = "Education Cess on TDS"
            If udtAccount.TaxType = TaxType_SHE_Cess_on_TDS Then txtTaxType.ListBox1.Text = "SHE Cess on TDS"
            If udtAccount.TaxType = TaxType_TDS Then txtTaxType.ListBox1.Text = "TDS"
            If udtAccount.TaxType = TaxType_TCS Then txtTaxType.ListBox1.Text = "TCS"
            ''Tax Type vat
            If udtAccount.TaxType = TaxType_VAT Then txtTaxType.ListBox1.Text = "VAT"
            If udtAccount.TaxType = TaxType_Cess_on_VAT Then txtTaxType.ListBox1.Text = "Cess on VAT"
            If udtAccount.TaxType = TaxType_ACess_on_VAT Then txtTaxType.ListBox1.Text = "ACess on VAT"
            If udtAccount.TaxType = TaxType_Surcharge_on_VAT Then txtTaxType.ListBox1.Text = "Surcharge on VAT"
            'Service Tax
            If udtAccount.TaxType = TaxType_Service_Tax Then txtTaxType.ListBox1.Text = "Service Tax"
            If udtAccount.TaxType = TaxType_Edu_Cess_on_Service_Tax Then txtTaxType.ListBox1.Text = "Edu Cess on Service Tax"
            If udtAccount.TaxType = TaxType_SHE_Cess_on_Service_Tax Then txtTaxType.ListBox1.Text = "SHE Cess on Service Tax"
            'Others
            If udtAccount.TaxType = TaxType_Others Then txtTaxType.ListBox1.Text = "Others"
            'Sales Price List
            If TempSalePrice.ListBox1.Items.Count > 0 Then
                ' The stored sales price list index selects a row in TempSalePrice, and that row's
                ' text is then copied into both parts of txtTagSalesPList. The step is skipped
                ' when TempSalePrice has no items. An index beyond the item count makes the
                ' ListBox raise an error.
                TempSalePrice.ListBox1.SelectedIndex = udtAccount.TagSalesPList
                txtTagSalesPList.ListBox1.Text = TempSalePrice.ListBox1.Text
                txtTagSalesPList.TextBox1.Text = txtTagSalesPList.ListBox1.Text
            End If
            'Purchase Price List
            If tempPurchaseSaleprice.ListBox1.Items.Count > 0 Then
                ' The purchase price list follows the same index-to-text route, through
                ' tempPurchaseSaleprice into txtTagPurchasePList.
                tempPurchaseSaleprice.ListBox1.SelectedIndex = udtAccount.TagPurPList
                txtTagPurchasePList.ListBox1.Text = tempPurchaseSaleprice.ListBox1.Text
                txtTagPurchasePList.TextBox1.Text = txtTagPurchasePList.ListBox1.Text
            End If
            txtCategory1.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.AccCategory1)
            txtCategory2.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.AccCategory2)

            ' The opening balance is shown with two decimals, for example 1500 becomes 1,500.00
            ' under a culture that groups thousands with commas. The zero test further down parses
            ' this text back with CDbl.
            txtOpnBal.TextBox1.Text = FormatNumber(udtAccount.OpnBal, 2)
            txtAadhar.TextBox1.Text = udtAccount.AadhaarNo
            '***************************************************************
            '****************************************************************
            ' General Information
            'Address
            txtAdd1.TextBox1.Text = udtAccount.Add1
            txtAdd2.TextBox1.Text = udtAccount.Add2
            txtAdd3.TextBox1.Text = udtAccount.Add3
            txtAdd4.TextBox1.Text = udtAccount.Add4

            txtBillByBill.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.BillByBill)

            txtContactPerson.TextBox1.Text = udtAccount.ContactPerson
            txtCountry.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.CountryName)
            txtCrDaysPur.TextBox1.Text = udtAccount.CreditDayPur
            txtCrSaleDays.TextBox1.Text = udtAccount.CreditDaySale
            txtCSTTINNo.TextBox1.Text = udtAccount.CSTNo
            txtDefSaleType.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.DefaultSaleType)
            txtDefPurType.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.DefaultPurcType)
            txtEmail.TextBox1.Text = udtAccount.EMAil
            txtWhatsappNo.TextBox1.Text = udtAccount.Fax
            txtFrzPurType.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.FreezePurType)
            txtFrSaleType.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.FreezeSaleType)
            txtGST.TextBox1.Text = udtAccount.GSTIN
            txtIECode.TextBox1.Text = udtAccount.IECode
            txtPan.TextBox1.Text = udtAccount.ITPan
            '***************************************************************************
            Account_TDSApplicable = udtAccount.TDSApplicable
            Account_TCSApplicable = udtAccount.TCSApplicable
            Account_PartyPayee = udtAccount.PartyPayee
            Account_TDSCategory = udtAccount.TDSTCSAccount
            '***************************************************************************
            txtRateDep1.TextBox1.Text = KPCurrencyFormat(udtAccount.AnnualDepRate, 2)
            txtRateDep2.TextBox1.Text = KPCurrencyFormat(udtAccount.HalfDepRate, 2)


            txtClassification.TextBox1.Text = udtAccount.Classification
            txtFSSAINo.TextBox1.Text = udtAccount.FSSAINo
            txtOriginalCost.TextBox1.Text = KPCurrencyFormat(udtAccount.OriginalCost, 2)
            txtLifeInYear.TextBox1.Text = KPCurrencyFormat(udtAccount.LifeInYear, 2)
            txtScrappedvalue.TextBox1.Text = KPCurrencyFormat(udtAccount.ScrappedValue, 2)
            txtCompAct.TextBox1.Text = KPCurrencyFormat(udtAccount.BalanceCompAct, 2)
            txtAddCity.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.City)
            txtState.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.StateName)
            txtCountry.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.CountryName)
            txtDate.TextBox1.Text = udtAccount.DateofBirth
            txtDateofAnniversary.TextBox1.Text = udtAccount.DateOfAnniversary
            txtGSTApplicaple.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.GSTApplicaple)
            txtAllocateAmt.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.EnableCostCenterAmt)
            txtCostCentre.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.EnableCostCenterDefAccount)
            txtCostCenterAcc.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.CostCenterDefAcc)
            '*****************GST Eligible***********************************
            txtITCEligibilty.ListBox1.SelectedIndex = udtAccount.ITCEligibilty
            txtITCEligibilty.TextBox1.Text = txtITCEligibilty.ListBox1.Text
            '*****************GST Registration Cate *************************************
            txtGSTCate.ListBox1.Text = C_MS.MasterCode2Name(udtAccount.GSTCate)
            txtGSTCate.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.GSTCate)
            '*****************HSN Detail**********************
            txtHSNCode.TextBox1.Text = udtAccount.HSNCode
            '************************Reverse Charge*************************************************
            txtReverse.ListBox1.SelectedIndex = udtAccount.ReverseCharge
            txtReverse.TextBox1.Text = txtReverse.ListBox1.Text
            '*********************************************************************
            txtPurchaseDate.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            If Len(Trim(udtAccount.PurchaseDate)) > 0 Then txtPurchaseDate.TextBox1.Text = Format(CDate(udtAccount.PurchaseDate), "dd-MM-yyyy")

            'Bank Information
            txtPartyDrug1.TextBox1.Text = udtAccount.DrugLic1
            txtPartyDrug2.TextBox1.Text = udtAccount.DrugLic2
            txtChequeName.TextBox1.Text = udtAccount.ChequeName
            txtBankNameAcc.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.BankName)
            txtBankAccNo.TextBox1.Text = udtAccount.BankAccNo
            txtBranch.TextBox1.Text = udtAccount.BranchName
            txtIFSCCode.TextBox1.Text = udtAccount.IFSCCode

            'Opning Balance 
            txtOpDrCr.TextBox1.Text = MasterCode2DrCr(udtAccount.OpnBalDRCR)
            txtPrvYrBal.TextBox1.Text = FormatNumber(udtAccount.PrvBal, 2)
            txtPrvDrCr.TextBox1.Text = MasterCode2DrCr(udtAccount.PrvBalDRCR)
            '*************************************************************
            '*************************************************************
            If CDbl(txtOpnBal.TextBox1.Text) = 0 Then
                txtOpDrCr.TextBox1.Text = MasterStuctures.MasterAccGrpNature(CompInfo.DatabaseFullPath, txtGrpName.TextBox1.Text, 1)
                txtPrvDrCr.TextBox1.Text = MasterStuctures.MasterAccGrpNature(CompInfo.DatabaseFullPath, txtGrpName.TextBox1.Text, 1)
            End If

            txtSpcDefPurType.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.SpcDefPurType)
            txtSpcDefSale.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.SpcDefSaleType)
            txtState.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.StateName)
            txtStation.TextBox1.Text = udtAccount.Station
            txtTeleNo.TextBox1.Text = udtAccount.TelNo
            txtTransport.TextBox1.Text = udtAccount.Transport

            ' A dealer type of 0 or below shows "Un-Registered". Positive values show the dealer type
            ' of that code, as MasterString2Constant saved it; a code that is none shows blank.
            If udtAccount.TypeDealer > 0 Then
                txtTypeDealer.TextBox1.Text = GlobalConstant.KP_DealerTypes.ElementAtOrDefault(CInt(udtAccount.TypeDealer))
            Else
                txtTypeDealer.TextBox1.Text = "Un-Registered"
            End If

            txtWard.TextBox1.Text = udtAccount.Ward

            txtMob1.TextBox1.Text = udtAccount.MobileNo
            txtWebSite.TextBox1.Text = udtAccount.Website

            'Alternate Address 
            txtAltAdd1.TextBox1.Text = udtAccount.AddAlt1
            txtAltAdd2.TextBox1.Text = udtAccount.AddAlt2
            txtAltAdd3.TextBox1.Text = udtAccount.AddAlt3
            txtAltAdd4.TextBox1.Text = udtAccount.AddAlt4
            txtAltAddCity.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.CityAlt)
            txtAltState.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.StateNameAlt)
            txtAltCountry.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.CountryNameAlt)
            txtAltTeleNo.TextBox1.Text = udtAccount.TelNoAlt
            txtAltContactPerson.TextBox1.Text = udtAccount.ContactPersonAlt
            txtAltEmail.TextBox1.Text = udtAccount.EMAilAlt
            txtMob2.TextBox1.Text = udtAccount.MobileNoAlt
            txtAltWhatsappNo.TextBox1.Text = udtAccount.SkypeAlt
            txtAltWebSite.TextBox1.Text = udtAccount.WebsiteAlt

            '***************************************************************************
            '************************************************************************
            txtMultiCurrency.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.MultiCurrency)
            '*************************************************************************
            TempMaxAccAlias = udtAccount.AutoAliasSrNo
            txtSpcSalesman.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.SpcSalesman)
            txtMaxCr.TextBox1.Text = FormatNumber(udtAccount.MaxCrLmt, 2)
            txtMaintainCr.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.MaintainCr)

            'Bank Information
            txtPartyDrug1.TextBox1.Text = udtAccount.DrugLic1
            txtPartyDrug2.TextBox1.Text = udtAccount.DrugLic2
            txtChequeName.TextBox1.Text = udtAccount.ChequeName
            txtBankNameAcc.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.BankName)
            txtBankAccNo.TextBox1.Text = udtAccount.BankAccNo
            txtBranch.TextBox1.Text = udtAccount.BranchName
            txtIFSCCode.TextBox1.Text = udtAccount.IFSCCode

            'Notes

            txtNotes1.TextBox1.Text = udtAccount.Notes1
            txtNotes2.TextBox1.Text = udtAccount.Notes2
            txtNotes3.TextBox1.Text = udtAccount.Notes3
            txtNotes4.TextBox1.Text = udtAccount.Notes4
            txtNotes5.TextBox1.Text = udtAccount.Notes5
            txtNotes6.TextBox1.Text = udtAccount.Notes6
            txtNotes7.TextBox1.Text = udtAccount.Notes7
            txtNotes8.TextBox1.Text = udtAccount.Notes8
            txtNotes9.TextBox1.Text = udtAccount.Notes9
            txtNotes10.TextBox1.Text = udtAccount.Notes10
            'Other Field 
            txtOp1.TextBox1.Text = udtAccount.OptFld1
            txtOp2.TextBox1.Text = udtAccount.OptFld2
            txtOp3.TextBox1.Text = udtAccount.OptFld3
            txtOp4.TextBox1.Text = udtAccount.OptFld4
            txtOp5.TextBox1.Text = udtAccount.OptFld5
            txtOp6.TextBox1.Text = udtAccount.OptFld6
            txtOp7.TextBox1.Text = udtAccount.OptFld7
            txtOp8.TextBox1.Text = udtAccount.OptFld8
            txtOp9.TextBox1.Text = udtAccount.OptFld9
            txtOp10.TextBox1.Text = udtAccount.OptFld10
            ' OptFld11
            txtOp11.TextBox1.Text = udtAccount.OptFld11
            txtOp12.TextBox1.Text = udtAccount.OptFld12
            txtOp13.TextBox1.Text = udtAccount.OptFld13
            txtOp14.TextBox1.Text = udtAccount.OptFld14
            txtOp15.TextBox1.Text = udtAccount.OptFld15
            txtOp16.TextBox1.Text = udtAccount.OptFld16
            txtOp17.TextBox1.Text = udtAccount.OptFld17
            txtOp18.TextBox1.Text = udtAccount.OptFld18
            txtOp19.TextBox1.Text = udtAccount.OptFld19

            txtOp20.TextBox1.Text = udtAccount.OptFld20

            '*******************Tag Item Category
            txtItemCategory.TextBox1.Text = C_MS.MasterCode2Name(udtAccount.TagItemCategory)
            txtEnableItemCategory.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.EnableTagItemCategory)

            Account_ZeroTDSRef = udtAccount.ZeroTDSRef
            Account_ITRNotFiled = udtAccount.ITRNotFiled
            Account_TDS194Q = udtAccount.TDS194Q
            Account_TCS206C = udtAccount.TCS206C
            txtTDSTCSApplicable.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.TDSTCSApplicable)
            ' For each of the 20 optional-field slots, 0 to 19, whose configuration has
            ' MaitainData equal to "Yes", LM(k) is given the master name for the text of TB(k).
            ' Errors are swallowed per slot, so one failing slot does not stop the rest.
            For k = 0 To 19
                Try
                    If GlobalConstant.ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(k).MaitainData = "Yes" Then
                        LM(k).TextBox1.Text = C_MS.MasterCode2Name(TB(k).TextBox1.Text)
                    End If
                Catch ex As Exception
                End Try
            Next

            ' The overall budget target amount, the twelve monthly amounts from April to March and
            ' the target type are copied into the shared MasterStuctures structure.
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetAmount = udtAccount.udtAccBudgetTarget.BudgetTargetAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetAprAmount = udtAccount.udtAccBudgetTarget.BudgetTargetAprAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetMayAmount = udtAccount.udtAccBudgetTarget.BudgetTargetMayAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetJuneAmount = udtAccount.udtAccBudgetTarget.BudgetTargetJuneAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetJulyAmount = udtAccount.udtAccBudgetTarget.BudgetTargetJulyAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetAugAmount = udtAccount.udtAccBudgetTarget.BudgetTargetAugAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetSepAmount = udtAccount.udtAccBudgetTarget.BudgetTargetSepAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetOctAmount = udtAccount.udtAccBudgetTarget.BudgetTargetOctAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetNovAmount = udtAccount.udtAccBudgetTarget.BudgetTargetNovAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetDecAmount = udtAccount.udtAccBudgetTarget.BudgetTargetDecAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetJanAmount = udtAccount.udtAccBudgetTarget.BudgetTargetJanAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetFebAmount = udtAccount.udtAccBudgetTarget.BudgetTargetFebAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetMarchAmount = udtAccount.udtAccBudgetTarget.BudgetTargetMarchAmount
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetType = udtAccount.udtAccBudgetTarget.BudgetTargetType

            txtPinCode.TextBox1.Text = udtAccount.PinCode
            txtDistance.TextBox1.Text = udtAccount.Distance
            txtMode.ListBox1.SelectedIndex = udtAccount.Mode
            txtMode.TextBox1.Text = txtMode.ListBox1.Text
            txtDate.TextBox1.Text = udtAccount.DateofBirth
            txtDateofAnniversary.TextBox1.Text = udtAccount.DateOfAnniversary
            txtSpcDateOfBirth.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.SpcDateofBirth)
            txtSpcDateOfAnniversery.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.SpcDateOfAnniversry)

            '*****************Sales Target  Defination
            txtDefTarget.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.EnableTarget)
            txtDefineBudget.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.EnableBudget)
            txtSpCalConfig.TextBox1.Text = MasterTrueFalse2YesNo(udtAccount.EnableSPCalConfig)
            ' When calculating sale price from purchase price is off in configuration, the option
            ' is hidden and forced to "N". The check right after then hides its button, so this
            ' block must stay before that check.
            If GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice = False Then
                Label59.Enabled = False
                txtSpCalConfig.Visible = False
                CmdSpCalConfig.Visible = False
                txtSpCalConfig.TextBox1.Text = "N"
            Else
                Label59.Enabled = True
                txtSpCalConfig.Visible = True
            End If
            If txtSpCalConfig.TextBox1.Text = "Y" Then
                CmdSpCalConfig.Visible = True
            Else
                CmdSpCalConfig.Visible = False
            End If

            ''*************************
            If IsArray(udtAccount.udtMasterCategoryDetail) Then
                ' Category codes fill column 0 of KpGridW1, stopping at the first CateCode of 0.
                ' RowCount is set to 100 on each pass, so only indices 0 to 99 have rows to write
                ' into.
                For i = 0 To UBound(udtAccount.udtMasterCategoryDetail) - 1
                    If udtAccount.udtMasterCategoryDetail(i).CateCode = 0 Then Exit For
                    KpGridW1.Grid.RowCount = 100
                    KpGridW1.Grid.Rows(i).Cells(0).Value = C_MS.MasterCode2Name(udtAccount.udtMasterCategoryDetail(i).CateCode)
                Next i
            End If

            ' The approval label is cleared so it stays blank when master approval is off.
            Label58.Text = ""

            '*****************Master Approval*************************************
            If GlobalConstant.ConfGeneralVij.EnableMasterApproval = True Then
                If udtAccount.UserStatus = 0 Or udtAccount.UserStatus = 1 Then
                    If udtAccount.ApprovalStatus = 1 Then
                        UserApproval = False
                    Else
                        UserApproval = True
                    End If
                ElseIf udtAccount.UserStatus = 2 Then
                    If udtAccount.ApprovalStatus = 1 Then
                        UserApproval = False
                    ElseIf udtAccount.ApprovalStatus = 2 Then
                        UserApproval = False
                    Else
                        UserApproval = True
                    End If
                ElseIf udtAccount.UserStatus = 3 Then
                    UserApproval = False
                End If
                Label58.Text = ""
                ' ApprovalStatus 0 to 3 maps to blank, Not Approved, Verified and Approved. Any
                ' other value leaves the label blank.
                If udtAccount.ApprovalStatus = 0 Then Label58.Text = ""
                If udtAccount.ApprovalStatus = 1 Then Label58.Text = "Not Approved"
                If udtAccount.ApprovalStatus = 2 Then Label58.Text = "Verified"
                If udtAccount.ApprovalStatus = 3 Then Label58.Text = "Approved"
                Label58.Visible = True
            End If
        End If
        ' From here on, the code runs for any nonzero code, including a negative one that skipped
        ' the fill. Both state labels show what MasterState2StateCode returns for the current
        ' state name, with 56 as the second argument.
        Label27.Text = "State " & C_MS.MasterState2StateCode(txtState.TextBox1.Text, 56)
        Label25.Text = "State " & C_MS.MasterState2StateCode(txtState.TextBox1.Text, 56)

        ' When bill-by-bill is off in configuration, the loaded flag is overridden with "N" and
        ' the control is disabled, so a stored Y cannot show.
        If GlobalConstant.ConfAcctVij.BillByBill = False Then
            lblBillByBill.Enabled = False
            txtBillByBill.TextBox1.Text = "N"
            txtBillByBill.Enabled = False
        Else
            lblBillByBill.Enabled = True
            txtBillByBill.Enabled = True
        End If
        '*****************Multi Currency Configuration*************************************************
        If GlobalConstant.ConfAcctVij.MultiCurrency = False Then
            lblMultiCurr.Enabled = False
            txtMultiCurrency.TextBox1.Text = "N"
            txtMultiCurrency.Visible = False
        Else
            lblMultiCurr.Enabled = True
            txtMultiCurrency.Visible = True
        End If
        '*****************Credit Limit Configuration***********************************************
        If GlobalConstant.ConfAcctVij.CreditLimit = False Then
            lblMaintCrLmt.Enabled = False
            lblMaxCrLmt.Enabled = False
            txtMaintainCr.TextBox1.Text = "N"
            txtMaintainCr.Visible = False
            txtMaxCr.TextBox1.Text = "0.00"
            txtMaxCr.Visible = False
        Else
            lblMaintCrLmt.Enabled = True
            txtMaintainCr.Visible = True
        End If
        '******************Sales Man Broker Configuration***************************************

        If GlobalConstant.ConfAcctVij.SalesManBroker = False Then
            lblSpcSalesMan.Enabled = False
            txtSpcSalesman.Visible = False
            lblDefComm.Enabled = False
            txtSalesman.Visible = False
            txtDefComm.Visible = False
            lblComMode.Enabled = False
            txtCommMode.Visible = False
            txtComPer.Visible = False
            lblCommAmt.Enabled = False
            txtDefComm.TextBox1.Text = "N"
            txtSalesman.Visible = False
            lblSaleman.Enabled = False
            lblDefComm.Enabled = False
            txtDefComm.Visible = False
            lblCommAmt.Enabled = False
            lblComMode.Enabled = False
            txtCommMode.Visible = False
            lblCommAmt.Enabled = False
            txtComPer.Visible = False
        Else
            lblSpcSalesMan.Enabled = True
            txtSpcSalesman.Visible = True
            lblDefComm.Enabled = True
            txtSalesman.Visible = True
            lblComMode.Enabled = True
            txtCommMode.Visible = True
            txtComPer.Visible = True
            lblCommAmt.Enabled = True
            txtDefComm.TextBox1.Text = "N"
            txtSalesman.Visible = False
            lblSaleman.Enabled = False
            lblDefComm.Enabled = False
            txtDefComm.Visible = False
            lblCommAmt.Enabled = False
            lblComMode.Enabled = False
            txtCommMode.Visible = False
            lblCommAmt.Enabled = False
            txtComPer.Visible = False
        End If
        '*****************Use for edite master after master copy****************************
        If CopiedMaster > 0 Then
            txtOpnBal.TextBox1.Text = "0.00"
            txtPrvYrBal.TextBox1.Text = "0.00"
        End If

        ' The group name is turned into a code with each single quote doubled, as an SQL string
        ' literal needs, and 1 and 0 are passed as the other arguments. TDS/TCS controls are set
        ' up for an expense group first, or else for a bill-by-bill group; for any other group
        ' they keep whatever state they had. In either case they show when TDS or TCS is enabled
        ' in company info or in the TDS/TCS configuration, and Button19 shows only when the
        ' account flag is "Y".
        If C_MS.getExpenseAccountGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Then
            If NewGlobalConstant.CompanyInfoIxdatix.EnableTDS = True Or NewGlobalConstant.CompanyInfoIxdatix.EnableTCS = True Or GlobalConstant.ConfTDSTCSVij.EnableTDS = True Or GlobalConstant.ConfTDSTCSVij.EnableTCS = True Then
                lblTDS.Enabled = True
                txtTDSTCSApplicable.Visible = True
                If txtTDSTCSApplicable.TextBox1.Text = "Y" Then
                    Button19.Visible = True
                Else
                    Button19.Visible = False
                End If
            Else
                lblTDS.Enabled = False
                txtTDSTCSApplicable.Visible = False
                Button19.Visible = False
            End If
        ElseIf C_MS.getBillByBillAccountGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Then
            If NewGlobalConstant.CompanyInfoIxdatix.EnableTDS = True Or NewGlobalConstant.CompanyInfoIxdatix.EnableTCS = True Or GlobalConstant.ConfTDSTCSVij.EnableTDS = True Or GlobalConstant.ConfTDSTCSVij.EnableTCS = True Then
                lblTDS.Enabled = True
                txtTDSTCSApplicable.Visible = True
                If txtTDSTCSApplicable.TextBox1.Text = "Y" Then
                    Button19.Visible = True
                Else
                    Button19.Visible = False
                End If
            Else
                lblTDS.Enabled = False
                txtTDSTCSApplicable.Visible = False
                Button19.Visible = False
            End If

        End If

        ' Sales target controls need both the budgets option and a sale/income group. Within the
        ' true branch, cmdTargetConfig is only made visible when the flag is "Y" and is never
        ' hidden.
        If GlobalConstant.ConfAcctVij.Budgets = True And C_MS.getSaleIncomeAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Then
            Label74.Enabled = True
            txtDefTarget.Visible = True
            If txtDefTarget.TextBox1.Text = "Y" Then
                cmdTargetConfig.Visible = True
            End If
        Else
            Label74.Enabled = False
            txtDefTarget.Visible = False
            cmdTargetConfig.Visible = False
        End If

        ' Budget controls follow the same rule for purchase/expense groups, with cmdBugetConfig
        ' shown only when txtDefineBudget is "Y".
        If GlobalConstant.ConfAcctVij.Budgets = True And C_MS.getPurExpAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Then
            Label62.Enabled = True
            txtDefineBudget.Visible = True
            If txtDefineBudget.TextBox1.Text = "Y" Then
                cmdBugetConfig.Visible = True
            End If
        Else
            Label62.Enabled = False
            txtDefineBudget.Visible = False
            cmdBugetConfig.Visible = False
        End If

        ' Cost centre controls appear only when amount allocation is "Y". If
        ' MaintainCostCenterNonExp is False, they also require a sale/income or purchase/expense
        ' group; if it is True, any group qualifies. The default account box then follows the
        ' txtCostCentre flag.
        If txtAllocateAmt.TextBox1.Text = "Y" Then
            If GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterNonExp = False Then
                If (C_MS.getSaleIncomeAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Or C_MS.getPurExpAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True) Then
                    Label72.Enabled = True
                    txtCostCentre.Visible = True

                    If txtCostCentre.TextBox1.Text = "Y" Then
                        txtCostCenterAcc.Visible = True
                    Else
                        txtCostCenterAcc.Visible = False
                    End If
                Else
                    Label72.Enabled = False
                    txtCostCentre.Visible = False
                    txtCostCenterAcc.Visible = False
                End If
            Else
                Label72.Enabled = True
                txtCostCentre.Visible = True

                If txtCostCentre.TextBox1.Text = "Y" Then
                    txtCostCenterAcc.Visible = True
                Else
                    txtCostCenterAcc.Visible = False
                End If
            End If
        Else
            Label72.Enabled = False
            txtCostCentre.Visible = False
            txtCostCenterAcc.Visible = False
        End If

        ' Depreciation rate fields are shown only when the group name text is exactly "Fixed
        ' Assets"; the comparison is sensitive to case and spaces.
        If txtGrpName.TextBox1.Text = "Fixed Assets" Then
            lblRateDep1.Enabled = True
            lblRateDep2.Enabled = True
            txtRateDep1.Visible = True
            txtRateDep2.Visible = True
        Else
            lblRateDep1.Enabled = False
            lblRateDep2.Enabled = False
            txtRateDep1.Visible = False
            txtRateDep2.Visible = False
        End If

        ' The Companies Act fields (classification, cost, life, purchase date, scrapped value and
        ' balance) also need CompanyActDeprecition on in configuration.
        If txtGrpName.TextBox1.Text = "Fixed Assets" And GlobalConstant.ConfAcctVij.CompanyActDeprecition = True Then
            lblComAct.Enabled = True
            txtCompAct.Visible = True
            Label38.Enabled = True
            txtClassification.Visible = True
            Label49.Enabled = True
            txtOriginalCost.Visible = True
            Label52.Enabled = True
            txtLifeInYear.Visible = True
            Label50.Enabled = True
            txtPurchaseDate.Visible = True
            Label53.Enabled = True
            txtScrappedvalue.Visible = True
        Else
            lblComAct.Enabled = False
            txtCompAct.Visible = False
            Label38.Enabled = False
            txtClassification.Visible = False
            Label49.Enabled = False
            txtOriginalCost.Visible = False
            Label52.Enabled = False
            txtLifeInYear.Visible = False
            Label50.Enabled = False
            txtPurchaseDate.Visible = False
            Label53.Enabled = False
            txtScrappedvalue.Visible = False

        End If
        ' With both the user-detail and checklist options on, the label shows who added the record
        ' and who last modified it. Added-by is the earliest method 1 row by entrydate1, and
        ' modified-by is the latest method 2 row, both for type 1 rows whose vchcode is
        ' ModMasterCode. Example: "(Added By - u1  d1  ;   Modify By - u2  d2)". If neither query
        ' returns a row, the label shows "()".
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            RSCheckListDetail = New ADODB.Recordset
            With RSCheckListDetail
                .CursorLocation = CursorLocationEnum.adUseClient
                SQL = "select top 1 username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & " order by entrydate1 "
                RSCheckListDetail = C_EQ.RunSqlQueryReturn(SQL, 1)
            End With
            If RSCheckListDetail.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & RSCheckListDetail.Fields("username").Value & "  " & RSCheckListDetail.Fields("entrydate").Value
            RSCheckListDetail.Close()
            ' The separator is added only when the added-by part was appended. "(" alone has
            ' length 1, so the more-than-5 test fails without it.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            SQL = "select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc"

            ' The second query reuses the same variable; the first recordset has already been
            ' closed.
            RSCheckListDetail = C_EQ.RunSqlQueryReturn(SQL, 1)
            If RSCheckListDetail.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & RSCheckListDetail.Fields("username").Value & "  " & RSCheckListDetail.Fields("entrydate").Value
            RSCheckListDetail.Close()

            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If
        '*************Set transport gstin***********************************************************
        udtMAccount = MasterStuctures.LoadAccMaster(C_MS.MasterName2Code(txtTransport.TextBox1.Text.Replace("'", "''"), 70, 0), 0)
        lblTransportGST.Text = "GSTIN :" & udtMAccount.GSTIN
        ' The main and alternate address and contact fields, together with their labels, are
        ' disabled for sale/income and purchase/expense groups and enabled for every other group.
        If C_MS.getSaleIncomeAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Or C_MS.getPurExpAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Then
            txtAdd1.Enabled = False
            txtAdd2.Enabled = False
            txtAdd3.Enabled = False
            txtAdd4.Enabled = False
            txtAddCity.Enabled = False
            txtState.Enabled = False
            txtCountry.Enabled = False
            txtTeleNo.Enabled = False
            txtContactPerson.Enabled = False
            txtMob1.Enabled = False
            txtEmail.Enabled = False
            txtWhatsappNo.Enabled = False
            txtWebSite.Enabled = False
            Label22.Enabled = False
            Label12.Enabled = False
            Label27.Enabled = False
            Label23.Enabled = False
            Label40.Enabled = False
            Label28.Enabled = False
            Label10.Enabled = False
            Label37.Enabled = False
            Label26.Enabled = False
            Label39.Enabled = False

            txtAltAdd1.Enabled = False
            txtAltAdd2.Enabled = False
            txtAltAdd3.Enabled = False
            txtAltAdd4.Enabled = False
            txtAltAddCity.Enabled = False
            txtAltState.Enabled = False
            txtAltCountry.Enabled = False
            txtAltTeleNo.Enabled = False
            txtAltContactPerson.Enabled = False
            txtMob2.Enabled = False
            txtAltEmail.Enabled = False
            txtAltWhatsappNo.Enabled = False
            txtAltWebSite.Enabled = False
            Label11.Enabled = False
            Label24.Enabled = False
            Label25.Enabled = False
            Label42.Enabled = False
            Label41.Enabled = False
            Label44.Enabled = False
            Label43.Enabled = False
            Label46.Enabled = False
            Label47.Enabled = False
            Label45.Enabled = False
        Else
            txtAdd1.Enabled = True
            txtAdd2.Enabled = True
            txtAdd3.Enabled = True
            txtAdd4.Enabled = True
            txtAddCity.Enabled = True
            txtState.Enabled = True
            txtCountry.Enabled = True
            txtTeleNo.Enabled = True
            txtContactPerson.Enabled = True
            txtMob1.Enabled = True
            txtEmail.Enabled = True
            txtWhatsappNo.Enabled = True
            txtWebSite.Enabled = True
            Label22.Enabled = True
            Label12.Enabled = True
            Label27.Enabled = True
            Label23.Enabled = True
            Label40.Enabled = True
            Label28.Enabled = True
            Label10.Enabled = True
            Label37.Enabled = True
            Label26.Enabled = True
            Label39.Enabled = True

            txtAltAdd1.Enabled = True
            txtAltAdd2.Enabled = True
            txtAltAdd3.Enabled = True
            txtAltAdd4.Enabled = True
            txtAltAddCity.Enabled = True
            txtAltState.Enabled = True
            txtAltCountry.Enabled = True
            txtAltTeleNo.Enabled = True
            txtAltContactPerson.Enabled = True
            txtMob2.Enabled = True
            txtAltEmail.Enabled = True
            txtAltWhatsappNo.Enabled = True
            txtAltWebSite.Enabled = True
            Label11.Enabled = True
            Label24.Enabled = True
            Label25.Enabled = True
            Label42.Enabled = True
            Label41.Enabled = True
            Label44.Enabled = True
            Label43.Enabled = True
            Label46.Enabled = True
            Label47.Enabled = True
            Label45.Enabled = True
        End If

        '**********************Item Select According To Category
        If GlobalConstant.ConfInventoryVij.ItemAddCategory = False Then
            Label60.Enabled = False
            txtEnableItemCategory.Visible = False
            txtItemCategory.Visible = False
            txtEnableItemCategory.TextBox1.Text = "N"
        Else
            Label60.Enabled = True
            txtEnableItemCategory.Visible = True
        End If
        If txtEnableItemCategory.TextBox1.Text = "Y" Then
            txtItemCategory.Visible = True
        Else
            txtItemCategory.Visible = False
        End If
        '*************Modify By On 03-07-2024**********************
        txtName.Focus()
    End Sub

    ''' <summary>
    ''' Image.FromFile keeps its file locked while the image is alive, so the image is copied into a
    ''' new Bitmap and the original is disposed when the Using block ends. The returned bitmap
    ''' therefore does not hold the file. A missing or unreadable file throws, and the caller
    ''' catches that and shows NoImage.
    ''' </summary>
    Private Function LoadAccImageFile(ByVal FilePath As String) As Image
        Using Img As Image = Image.FromFile(FilePath)
            Return New Bitmap(Img)
        End Using
    End Function
#End Region
End Class
