' Loads a stored bill-sundry master into this form's paired list-and-text controls when one is
' being modified, shows who added and last modified it, and checks entries as the user edits.
' ModifyMaster_Load reads the record for the shared ModMasterCode, writes each field into its
' control's ListBox1 and TextBox1, then calls AllChangeSetting. The nature captions written during
' loading are the literal strings that the nature-change and head-post validation handlers later
' compare against, so those captions and the handlers' literals must stay identical. The
' validators and the name-key handler report problems through the shared frmMsgOk dialog and
' CompInfo flags.
Imports ADODB
Imports System.Math
Imports GALRAZO.MasterConfig
Partial Public Class frmBSundry2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only a ModMasterCode above zero loads field values; for zero or a negative code just the
    ''' checklist label section at the end runs, still using ModMasterCode in its queries.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        If ModMasterCode > 0 Then
            Dim objMasterBillSundry As GALRAZO.MasterConfig.udtMasterBillSundry
            objMasterBillSundry = LoadBSundryMaster(ModMasterCode)

            With objMasterBillSundry
                txtName.TextBox1.Text = .Name
                txtAlias.TextBox1.Text = .AliasName
                txtPrintName.TextBox1.Text = .PrintName
                ' The stored Type is used directly as a list position, so the item order of
                ' txtBSType's list must match the stored numbering.
                txtBSType.ListBox1.SelectedIndex = .Type


                ' Each nature code from 0 to 20 selects one caption and writes it to both ListBox1
                ' and TextBox1; for example Nature 5 puts "SGST" in both. A code outside that
                ' range writes nothing here. Whatever the list shows is copied back into TextBox1
                ' after the percent-applied-on step below, so the text that finally appears is the
                ' list's own text for the selected entry.
                If .Nature = 0 Then
                    txtBSNature.ListBox1.Text = "Others"
                End If
                If .Nature = 0 Then
                    txtBSNature.TextBox1.Text = "Others"
                End If
                If .Nature = 1 Then
                    txtBSNature.ListBox1.Text = "VAT"
                End If
                If .Nature = 1 Then
                    txtBSNature.TextBox1.Text = "VAT"
                End If
                If .Nature = 2 Then
                    txtBSNature.ListBox1.Text = "CST"
                End If
                If .Nature = 2 Then
                    txtBSNature.TextBox1.Text = "CST"
                End If
                If .Nature = 3 Then
                    txtBSNature.ListBox1.Text = "Add. Tax/Schg. on VAT"
                End If
                If .Nature = 3 Then
                    txtBSNature.TextBox1.Text = "Add. Tax/Schg. on VAT"
                End If
                If .Nature = 4 Then
                    txtBSNature.ListBox1.Text = "CGST"
                End If
                If .Nature = 4 Then
                    txtBSNature.TextBox1.Text = "CGST"
                End If
                If .Nature = 5 Then
                    txtBSNature.ListBox1.Text = "SGST"
                End If
                If .Nature = 5 Then
                    txtBSNature.TextBox1.Text = "SGST"
                End If
                If .Nature = 6 Then
                    txtBSNature.ListBox1.Text = "IGST"
                End If
                If .Nature = 6 Then
                    txtBSNature.TextBox1.Text = "IGST"
                End If
                ' Codes 7 and 8 depend on the company's GSTType: any value other than "VAT" gives
                ' the GST cess captions, "VAT" gives the VAT cess captions. Only the GST captions
                ' are in the head-post validators' list, so under "VAT" natures 7 and 8 pass those
                ' checks without the group test.
                If CompanyInfoIxdatix.GSTType <> "VAT" Then
                    If .Nature = 7 Then
                        txtBSNature.ListBox1.Text = "Cess on GST"
                    End If
                    If .Nature = 7 Then
                        txtBSNature.TextBox1.Text = "Cess on GST"
                    End If
                    If .Nature = 8 Then
                        txtBSNature.ListBox1.Text = "Add. Cess on GST"
                    End If
                    If .Nature = 8 Then
                        txtBSNature.TextBox1.Text = "Add. Cess on GST"
                    End If
                Else
                    If .Nature = 7 Then
                        txtBSNature.ListBox1.Text = "Cess on VAT"
                    End If
                    If .Nature = 7 Then
                        txtBSNature.TextBox1.Text = "Cess on VAT"
                    End If
                    If .Nature = 8 Then
                        txtBSNature.ListBox1.Text = "Add. Cess on VAT"
                    End If
                    If .Nature = 8 Then
                        txtBSNature.TextBox1.Text = "Add. Cess on VAT"
                    End If
                End If
                If .Nature = 9 Then
                    txtBSNature.ListBox1.Text = "BED"
                End If
                If .Nature = 9 Then
                    txtBSNature.TextBox1.Text = "BED"
                End If
                If .Nature = 10 Then
                    txtBSNature.ListBox1.Text = "OED"
                End If
                If .Nature = 10 Then
                    txtBSNature.TextBox1.Text = "OED"
                End If
                If .Nature = 11 Then
                    txtBSNature.ListBox1.Text = "Edu. Cess on Excise"
                End If
                If .Nature = 11 Then
                    txtBSNature.TextBox1.Text = "Edu. Cess on Excise"
                End If
                If .Nature = 12 Then
                    txtBSNature.ListBox1.Text = "SHE Cess on Excise"
                End If
                If .Nature = 12 Then
                    txtBSNature.TextBox1.Text = "SHE Cess on Excise"
                End If
                If .Nature = 13 Then
                    txtBSNature.ListBox1.Text = "Service Tax"
                End If
                If .Nature = 13 Then
                    txtBSNature.TextBox1.Text = "Service Tax"
                End If
                If .Nature = 14 Then
                    txtBSNature.ListBox1.Text = "SBC on Service Tax"
                End If
                If .Nature = 14 Then
                    txtBSNature.TextBox1.Text = "SBC on Service Tax"
                End If
                If .Nature = 15 Then
                    txtBSNature.ListBox1.Text = "KKC on Service Tax"
                End If
                If .Nature = 15 Then
                    txtBSNature.TextBox1.Text = "KKC on Service Tax"
                End If
                If .Nature = 16 Then
                    txtBSNature.ListBox1.Text = "Edu. Cess on Service Tax"
                End If
                If .Nature = 16 Then
                    txtBSNature.TextBox1.Text = "Edu. Cess on Service Tax"
                End If
                If .Nature = 17 Then
                    txtBSNature.ListBox1.Text = "SHE Cess on Service Tax"
                End If
                If .Nature = 17 Then
                    txtBSNature.TextBox1.Text = "SHE Cess on Service Tax"
                End If
                If .Nature = 18 Then
                    txtBSNature.ListBox1.Text = "Discount"
                End If
                If .Nature = 18 Then
                    txtBSNature.TextBox1.Text = "Discount"
                End If
                If .Nature = 19 Then
                    txtBSNature.ListBox1.Text = "Cost of Production"
                End If
                If .Nature = 19 Then
                    txtBSNature.TextBox1.Text = "Cost of Production"
                End If
                If .Nature = 20 Then
                    txtBSNature.ListBox1.Text = "TCS"
                End If
                If .Nature = 20 Then
                    txtBSNature.TextBox1.Text = "TCS"
                End If
                ' The same two steps recur for each indexed setting: set SelectedIndex from the
                ' stored number, then mirror the list's text into TextBox1 so the visible text
                ' matches the selection.
                txtPerAppOn.ListBox1.SelectedIndex = .BSPercentAppliedOn
                txtPerAppOn.TextBox1.Text = txtPerAppOn.ListBox1.Text
                txtBSType.TextBox1.Text = txtBSType.ListBox1.Text
                ' Overwrites the caption chosen in the nature block with the list's own text, so
                ' the two fields end up identical.
                txtBSNature.TextBox1.Text = txtBSNature.ListBox1.Text
                txtDefValue.TextBox1.Text = KPCurrencyFormat(.DefaultValue, 2)
                txtSubTotalHeading.TextBox1.Text = .SubTotalHeading
                ' The eight goods flags are written after the nature text, so the stored Y/N
                ' values take precedence over the all-Y or all-N defaults that
                ' txtBSNature_Text_Change writes for a nature.
                txtCGinSale.TextBox1.Text = MasterTrueFalse2YesNo(.AffectGoodsInSale)
                txtCGinPurc.TextBox1.Text = MasterTrueFalse2YesNo(.AffectGoodsInPurchase)
                txtCGinMI.TextBox1.Text = MasterTrueFalse2YesNo(.AffectGoodsInMatIssue)
                txtCGinMR.TextBox1.Text = MasterTrueFalse2YesNo(.AffectGoodsInMatReceipt)
                txtCGinSTrans.TextBox1.Text = MasterTrueFalse2YesNo(.AffectGoodsInStkTransfer)
                txtCGinSJrnl.TextBox1.Text = MasterTrueFalse2YesNo(.AffectGoodsInStkJournal)
                txtCGinSProd.TextBox1.Text = MasterTrueFalse2YesNo(.AffectGoodsInStkProduction)
                txtCGinInternChallan.TextBox1.Text = MasterTrueFalse2YesNo(.AffectGoodsInInternalChallan)
                txtAffSale.TextBox1.Text = MasterTrueFalse2YesNo(.SaleAffectAccounting)
                txtAdjSaleAmt.TextBox1.Text = MasterTrueFalse2YesNo(.SaleAdjustInAmt)
                txtSpcSaleAcc.TextBox1.Text = MasterTrueFalse2YesNo(.SaleSpcAccHere)
                ' Account heads are stored as codes and shown by name through MasterCode2Name; the
                ' head-post validators convert the typed name back with MasterName2Code.
                txtSaleHeadPost.TextBox1.Text = C_MS.MasterCode2Name(.SaleAccHeadPost)
                txtAdjPartySale.TextBox1.Text = MasterTrueFalse2YesNo(.SaleAdjustPartyAmt)
                txtSpcPartyHere.TextBox1.Text = MasterTrueFalse2YesNo(.SaleSpcPartyHere)
                txtPartyHeadPost.TextBox1.Text = C_MS.MasterCode2Name(.SalePartyHeadPost)
                txtPostOverSale.TextBox1.Text = MasterTrueFalse2YesNo(.SalePostOver)
                txtBSCaluOn.ListBox1.SelectedIndex = .BSCalculatedOn
                txtBSCaluOn.TextBox1.Text = txtBSCaluOn.ListBox1.Text
                txtAccCalOn.TextBox1.Text = C_MS.MasterCode2Name(.BSCalAccount)
                txtAffPurc.TextBox1.Text = MasterTrueFalse2YesNo(.PurAffectAccounting)
                txtAdjPurcAmt.TextBox1.Text = MasterTrueFalse2YesNo(.PurAdjustInAmt)
                txtSpcPurcAcc.TextBox1.Text = MasterTrueFalse2YesNo(.PurSpcAccHere)
                txtPurcHeadPost.TextBox1.Text = C_MS.MasterCode2Name(.PurAccHeadPost)
                txtAdjPartyPurc.TextBox1.Text = MasterTrueFalse2YesNo(.PurAdjustPartyAmt)
                txtSpcPartyPurcHere.TextBox1.Text = MasterTrueFalse2YesNo(.PurSpcPartyHere)
                txtPartyHeadPurPost.TextBox1.Text = C_MS.MasterCode2Name(.PurPartyHeadPost)
                txtPostOverPurc.TextBox1.Text = MasterTrueFalse2YesNo(.PurPostOver)

                ' BSFedAs is compared against the named constants in turn and the matching caption
                ' is written to both parts of the control. A value that matches none of the seven
                ' leaves txtAmtFedAs as it was.
                If .BSFedAs = BSFedAs_AbsoluteAmount Then
                    txtAmtFedAs.ListBox1.Text = "Absolute Amount"
                    txtAmtFedAs.TextBox1.Text = "Absolute Amount"
                ElseIf .BSFedAs = BSFedAs_PerMainQty Then
                    txtAmtFedAs.ListBox1.Text = "Per Main Qty."
                    txtAmtFedAs.TextBox1.Text = "Per Main Qty."
                ElseIf .BSFedAs = BSFedAs_PerAltQty Then
                    txtAmtFedAs.ListBox1.Text = "Per Alt. Qty."
                    txtAmtFedAs.TextBox1.Text = "Per Alt. Qty."
                ElseIf .BSFedAs = BSFedAs_Percentage Then
                    txtAmtFedAs.ListBox1.Text = "Percentage"
                    txtAmtFedAs.TextBox1.Text = "Percentage"
                ElseIf .BSFedAs = BSFedAs_PerPackingQty Then
                    txtAmtFedAs.ListBox1.Text = "Per Packing Qty."
                    txtAmtFedAs.TextBox1.Text = "Per Packing Qty."
                ElseIf .BSFedAs = BSFedAs_PerSubQty Then
                    txtAmtFedAs.ListBox1.Text = "Per Sub Qty."
                    txtAmtFedAs.TextBox1.Text = "Per Sub Qty."
                ElseIf .BSFedAs = BSFedAs_AmountEqualTo Then
                    txtAmtFedAs.ListBox1.Text = "Amount Equal To."
                    txtAmtFedAs.TextBox1.Text = "Amount Equal To."
                End If

                ' PrvBSNo is assigned straight to the text, relying on Visual Basic's implicit
                ' conversion to String.
                txtPrvBSNo.TextBox1.Text = .PrvBSNo
                txtConsBSAmt.TextBox1.Text = MasterTrueFalse2YesNo(.ConsolidateBSAmt)
                txtBSRoffAmt.TextBox1.Text = MasterTrueFalse2YesNo(.RoundOffBS)
                txtRoffLimit.ListBox1.SelectedIndex = .RoundOffBSLimit
                txtRoffLimit.TextBox1.Text = txtRoffLimit.ListBox1.Text
                txtBSRoffNear.TextBox1.Text = .RoundOffNearTo

                TxtSelListAmt.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveListAmt)
                TxtSelTaxAmt.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveTaxAmt)
                TxtSelItmMrp.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveItmMrp)
                TxtSelDiscAmt1.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveDiscAmt1)
                TxtSelDiscAmt2.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveDiscAmt2)
                TxtSelDiscAmt3.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveDiscAmt3)
                TxtSelDiscAmt4.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveDiscAmt4)
                TxtSelDiscAmt5.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveDiscAmt5)
                TxtSelMarkAmt1.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveMarkAmt1)
                TxtSelMarkAmt2.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveMarkAmt2)
                TxtSelMarkAmt3.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveMarkAmt3)
                TxtSelMarkAmt4.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveMarkAmt4)
                TxtSelMarkAmt5.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveMarkAmt5)
                TxtSelNotionalAmt.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveNotionalAmt)
                TxtSelSurAmt.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveSurAmt)
                TxtSelAcessAmt.TextBox1.Text = MasterTrueFalse2YesNo(.EnableSelectiveAcessAmt)

                ' Material issue, receipt and stock each get the same group of settings: an
                ' affect-accounts flag, an other-side index, a posting account, an adjust-party
                ' flag, a specify-here index and a specified head. Only the material-issue group
                ' also has a post-over flag.
                txtAccAffectMI.TextBox1.Text = MasterTrueFalse2YesNo(.AccAffectMI)
                txtOtherMI.ListBox1.SelectedIndex = .OtherSideMI
                txtOtherMI.TextBox1.Text = txtOtherMI.ListBox1.Text
                txtAccPostOtherMI.TextBox1.Text = C_MS.MasterCode2Name(.AccPostOtherMI)
                txtAdjPartyMI.TextBox1.Text = MasterTrueFalse2YesNo(.AdjPartyMI)
                txtSpcHereMI.ListBox1.SelectedIndex = .SpcHereMI
                txtSpcHereMI.TextBox1.Text = txtSpcHereMI.ListBox1.Text
                txtSpcAccHeadMI.TextBox1.Text = C_MS.MasterCode2Name(.SpcAccHeadMI)
                txtAccMIPostover.TextBox1.Text = MasterTrueFalse2YesNo(.AccMIPostover)

                txtAccAffectRec.TextBox1.Text = MasterTrueFalse2YesNo(.AccAffectRec)
                txtOtherRec.ListBox1.SelectedIndex = .OtherSideRec
                txtOtherRec.TextBox1.Text = txtOtherRec.ListBox1.Text
                txtAccPostOtherRec.TextBox1.Text = C_MS.MasterCode2Name(.AccPostOtherRec)
                txtAdjPartyRec.TextBox1.Text = MasterTrueFalse2YesNo(.AdjPartyRec)
                txtSpcHereRec.ListBox1.SelectedIndex = .SpcHereRec
                txtSpcHereRec.TextBox1.Text = txtSpcHereRec.ListBox1.Text
                txtSpcAccHeadRec.TextBox1.Text = C_MS.MasterCode2Name(.SpcAccHeadRec)

                txtAccAffectStk.TextBox1.Text = MasterTrueFalse2YesNo(.AccAffectStk)
                txtOtherStk.ListBox1.SelectedIndex = .OtherSideStk
                txtOtherStk.TextBox1.Text = txtOtherStk.ListBox1.Text
                txtAccPostOtherStk.TextBox1.Text = C_MS.MasterCode2Name(.AccPostOtherStk)
                txtAdjPartyStk.TextBox1.Text = MasterTrueFalse2YesNo(.AdjPartyStk)
                txtSpcHereStk.ListBox1.SelectedIndex = .SpcHereStk
                txtSpcHereStk.TextBox1.Text = txtSpcHereStk.ListBox1.Text
                txtSpcAccHeadStk.TextBox1.Text = C_MS.MasterCode2Name(.SpcAccHeadStk)

            End With
            ' Runs after every control has been filled, so it works from the loaded values. It is
            ' reached only on the modify path.
            AllChangeSetting()
        End If

        ' Both configuration flags must be true for the audit label to appear.
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster And GlobalConstant.ConfGeneralVij.EnableDataCheckList Then
            LblCheckListDetail.Visible = True
            ' The label is built as "(" plus the added part, a separator, the modified part and
            ' ")". With an add row but no modify row it reads "(Added By - name  date  ;  )"; with
            ' neither row it reads "()".
            LblCheckListDetail.Text = "("
            Dim RsCheck As ADODB.Recordset
            Dim VSQL As String
            ' RsCheck is replaced by the object that RunSqlQueryReturn returns, and RecordCount is
            ' read from that returned recordset.
            RsCheck = New ADODB.Recordset
            RsCheck.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' The code reports method=1 rows as "Added By" and method=2 rows as "Modify By";
            ' ModMasterCode is concatenated into the SQL as the vchcode value.
            VSQL = "select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & ""
            RsCheck = C_EQ.RunSqlQueryReturn(VSQL, 1)
            ' When several rows match, only the first row's username and entrydate are shown.
            If RsCheck.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text + "Added By - " & RsCheck.Fields("username").Value & "  " & RsCheck.Fields("entrydate").Value
            End If

            ' Trimmed "(" on its own has length 1, so the separator is added only after the "Added
            ' By" text has been appended.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text + "  ;  "
            End If

            ' Takes the single latest modification row, ordered by entrydate1, and displays its
            ' entrydate column.
            VSQL = "select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc"
            RsCheck = C_EQ.RunSqlQueryReturn(VSQL, 1)
            If RsCheck.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text + " Modify By - " & RsCheck.Fields("username").Value & "  " & RsCheck.Fields("entrydate").Value
            End If

            LblCheckListDetail.Text = LblCheckListDetail.Text + ")"
        Else
            ' The label is hidden, and its text is not reset.
            LblCheckListDetail.Visible = False
        End If
    End Sub

    Private Sub lblSpcAccHeadMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSpcAccHeadMI.Click

    End Sub

    Private Sub txtBSCaluOn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBSCaluOn.Load

    End Sub

    ''' <summary>
    ''' For the five GST nature captions the chosen sale head must belong to parent group 118. The
    ''' typed name is turned into a code with MasterName2Code(text, 2, 0) and then into its parent
    ''' group code. Any other nature accepts any head. Or evaluates every comparison, and the test
    ''' is on exact caption text.
    ''' </summary>
    Private Sub txtSaleHeadPost_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaleHeadPost.Text_Validate
        If txtBSNature.TextBox1.Text = "CGST" Or txtBSNature.TextBox1.Text = "SGST" Or txtBSNature.TextBox1.Text = "IGST" Or txtBSNature.TextBox1.Text = "Cess on GST" Or txtBSNature.TextBox1.Text = "Add. Cess on GST" Then
            If C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtSaleHeadPost.TextBox1.Text, 2, 0)) = 118 Then
            Else
                ' Marks the entry as rejected in the shared CompInfo state and resets YesNoClick
                ' to 0 before showing the message. Focus then returns to the sale head field, and
                ' StopValidListAfterEnter is set on it.
                CompInfo.EnterKey_NotValid = True
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Tax Mismatch"
                frmMsgOk.lblMsg.Text = "Tax Type Mismatch in Bill sundry nature and account group."
                frmMsgOk.ShowDialog(Me)
                ' frmMsgOk is the form's default instance. Disposing it after each dialog means
                ' the next access creates a new instance, so the image and text set here do not
                ' carry over.
                frmMsgOk.Dispose()
                txtSaleHeadPost.Focus()
                txtSaleHeadPost.StopValidListAfterEnter = True
            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' Applies the same GST rule to the purchase head, so any change to the nature list or group
    ''' code must be made in both validators.
    ''' </summary>
    Private Sub txtPurcHeadPost_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurcHeadPost.Text_Validate
        If txtBSNature.TextBox1.Text = "CGST" Or txtBSNature.TextBox1.Text = "SGST" Or txtBSNature.TextBox1.Text = "IGST" Or txtBSNature.TextBox1.Text = "Cess on GST" Or txtBSNature.TextBox1.Text = "Add. Cess on GST" Then
            If C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtPurcHeadPost.TextBox1.Text, 2, 0)) = 118 Then
            Else
                CompInfo.EnterKey_NotValid = True
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Tax Mismatch"
                frmMsgOk.lblMsg.Text = "Tax Type Mismatch in Bill sundry nature and account group."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtPurcHeadPost.Focus()
                txtPurcHeadPost.StopValidListAfterEnter = True
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Opens a modal report list for this master's history, passing ModMasterCode as the only
    ''' filter, and disposes it once it closes.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click

        Dim LastDataFrm As New frmReportLst
        LastDataFrm.NewMasterType = "Mastercodehistory"
        LastDataFrm.ReportFilters.Add(ModMasterCode)
        LastDataFrm.ShowDialog(Me)
        LastDataFrm.Dispose()
    End Sub


    Private Sub txtBSNature_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBSNature.Load

    End Sub

    ''' <summary>
    ''' Choosing "Cost of Production" sets all eight goods flags to Y; choosing any other nature
    ''' sets all eight to N. Any manual flag edits are therefore lost whenever the nature text
    ''' changes.
    ''' </summary>
    Private Sub txtBSNature_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBSNature.Text_Change
        If txtBSNature.TextBox1.Text = "Cost of Production" Then
            txtCGinSale.TextBox1.Text = "Y"
            txtCGinPurc.TextBox1.Text = "Y"
            txtCGinMI.TextBox1.Text = "Y"
            txtCGinMR.TextBox1.Text = "Y"
            txtCGinSTrans.TextBox1.Text = "Y"
            txtCGinSJrnl.TextBox1.Text = "Y"
            txtCGinSProd.TextBox1.Text = "Y"
            txtCGinInternChallan.TextBox1.Text = "Y"
        Else
            txtCGinSale.TextBox1.Text = "N"
            txtCGinPurc.TextBox1.Text = "N"
            txtCGinMI.TextBox1.Text = "N"
            txtCGinMR.TextBox1.Text = "N"
            txtCGinSTrans.TextBox1.Text = "N"
            txtCGinSJrnl.TextBox1.Text = "N"
            txtCGinSProd.TextBox1.Text = "N"
            txtCGinInternChallan.TextBox1.Text = "N"
        End If
    End Sub


    ''' <summary>
    ''' Pressing Enter on a blank or all-space name shows a message and puts focus back on the name
    ''' field.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If Len(Trim(txtName.TextBox1.Text)) = 0 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Master Name is Blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtName.Focus()
            End If
        End If

        ' Pressing F7 while the name is empty copies in the Name of the Master1 row that has the
        ' highest code with mastertype 9. A name that has already been typed is never overwritten.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim RsLN As ADODB.Recordset
            Dim SqlStr As String
            RsLN = New ADODB.Recordset
            RsLN.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            SqlStr = "SELECT top 1 Name FROM Master1  where mastertype =" & 9 & " order by code desc "
            RsLN = C_EQ.RunSqlQueryReturn(SqlStr, 1)
            ' When no such row exists, the name field stays empty.
            If RsLN.RecordCount > 0 Then
                txtName.TextBox1.Text = RsLN.Fields("Name").Value
            End If
        End If
    End Sub


    ''' <summary>
    ''' DoEvents lets pending window messages be processed before the form is enabled for input.
    ''' </summary>
    Private Sub frmBSundry2_Shown(Sender As System.Object, e As System.EventArgs) Handles Me.Shown
        Application.DoEvents()
        Me.Enabled = True
    End Sub

    Private Sub txtPerAppOn_Load(sender As System.Object, e As System.EventArgs) Handles txtPerAppOn.Load

    End Sub
End Class
