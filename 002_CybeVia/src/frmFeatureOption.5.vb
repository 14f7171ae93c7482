Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Math
Partial Public Class frmFeatureOption
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Saves every option on this screen. The order is: a few direct SQL writes, then a state/UT
	''' confirmation, then country and state checks, then the CompanyInfo state and tax ledger
	''' names, then nine configuration records, then a reload of all settings and Close. Nothing
	''' here rolls back an earlier write when a later step fails or the user cancels. There is no
	''' Try/Catch, so an exception partway leaves cmdSave and cmdQuit disabled.
	''' </summary>
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		
		' Both buttons are disabled first so the DoEvents calls during the save cannot start a
		' second save or close the form. Every Exit Sub below re-enables both, and any new early
		' exit must do the same.
		cmdSave.Enabled = False
		cmdQuit.Enabled = False
		
		Dim upconfig As New GALRAZO.configurationinfo.ConfigDetails
		
		Dim upconfig2 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig3 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig4 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig5 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig6 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig7 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig8 As New GALRAZO.configurationinfo.ConfigDetails
		
		Dim strSQL As String
		
		' SeriesConfig b89 is written only when job card numbering is "Y". With "N" the column
		' keeps its previous value, whereas EnableJobCardNo at 1011 is saved either way.
		If txtJobCardNo.TextBox1.Text = "Y" Then
			strSQL = "UPDATE SeriesConfig SET   b89 = " & MasterYesNo2TrueFalse(txtJobCardNo.TextBox1.Text) & " "
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
		End If
		
		' These four controls also feed ConfAcctIxdatix at 303, 291, 265 and 264. OtherConfig and
		' the account record therefore take the same values on a save. This write happens before
		' any validation below.
		strSQL = "UPDATE OtherConfig SET   b3 = " & MasterYesNo2TrueFalse(txtEnableTillVchDate.TextBox1.Text) & ", b4  = " & MasterYesNo2TrueFalse(txtEnableChequePrint.TextBox1.Text) & ", b5 = " & MasterYesNo2TrueFalse(txtEnablePostDateChque.TextBox1.Text) & ", b6 = " & MasterYesNo2TrueFalse(txtEnableBankRecon.TextBox1.Text) & "  where type = 1 "
		C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
		
		Dim tmpRS As Recordset
		Dim tmpstrSql As String
		' Both variables are Boolean, because in VB one As clause applies to every name in the Dim
		' list.
		Dim tState, tUTState As Boolean
		' The prompt is only considered when the chosen state name differs from the name of the
		' saved state code. The writes at 30 and 35 have already run by then and stay in place
		' even if the user cancels below.
		If C_MS.MasterCode2Name(ConfDefaultInfoIxdatix.State) <> txtState.TextBox1.Text Then
			
			tmpRS = New ADODB.Recordset
			tmpstrSql = "Select UTState from CompanyInfo "
			' The query has no WHERE clause. With several CompanyInfo rows, only the first row's
			' UTState is read.
			tmpRS = C_EQ.RunSqlQueryReturn(tmpstrSql, 0)
			
			tState = False
			tUTState = False
			
			' An ADODB recordset can report RecordCount as -1 for cursor types that do not count
			' rows. In that case, as with no rows, the stored flag is taken as False. A Null
			' UTState cannot be converted to Boolean and throws here.
			If tmpRS.RecordCount > 0 Then tState = tmpRS.Fields("UTState").Value
			
			' This list must match the one at 104 exactly. This one decides whether to prompt;
			' that one decides what is written and which ledger names are used. Names compare as
			' whole text, so the spelling must equal the state master names.
			If txtState.TextBox1.Text = "Andaman and Nicobar Islands" Or txtState.TextBox1.Text = "Chandigarh" Or txtState.TextBox1.Text = "Dadra and Nagar Haveli" Or txtState.TextBox1.Text = "Jammu and Kashmir" Or txtState.TextBox1.Text = "Lakshadweep" Or txtState.TextBox1.Text = "Puducherry" Or txtState.TextBox1.Text = "Ladakh" Then
				tUTState = True
			Else
				tUTState = False
			End If
			
			' The prompt appears only when switching between a state and a union territory. For
			' example, a stored UTState of True with the new state "Puducherry" gives True = True
			' and no prompt. A stored True with "Kerala" gives True <> False and the prompt.
			If tState <> tUTState Then
				' YesNoClick is reset before the dialog is shown, so closing the dialog without
				' choosing counts as No.
				YesNoClick = 0
				frmMsgYesNo.MsgImg.Image = My.Resources.save
				frmMsgYesNo.lblTitle.Text = "GST ?"
				frmMsgYesNo.lblMsg.Text = "Changing State and UT will Result in Modifing the SGST Nature. Do You Want to Continue ?"
				frmMsgYesNo.ShowDialog(Me)
				frmMsgYesNo.Dispose()
				' Either 0 (no choice) or Escape cancels. The buttons are re-enabled and focus
				' returns to State so the user can change it.
				If YesNoClick = 0 Or YesNoClick = Keys.Escape Then
				
					txtState.Focus()
					cmdSave.Enabled = True
					cmdQuit.Enabled = True
					
					Exit Sub
				End If
			End If
			
		End If
			
		' A name with no country master entry gives code 0, which is treated the same as a blank.
		' These checks run after the state/UT prompt, so a user can confirm that prompt and still
		' be stopped here.
		If MasterName2Code(txtCountry.TextBox1.Text, MasterTab.CountryName) = 0 Then
			frmMsgOk.MsgImg.Image = My.Resources.cry
			frmMsgOk.lblTitle.Text = "Warning"
			frmMsgOk.lblMsg.Text = "Country is Blank"
			frmMsgOk.ShowDialog(Me)
			frmMsgOk.Dispose()
			cmdSave.Enabled = True
			cmdQuit.Enabled = True
			Exit Sub
		End If
		' State is checked the same way. A typed name that is not in the state master also gives
		' 0.
		If MasterName2Code(txtState.TextBox1.Text, MasterTab.StateName) = 0 Then
			frmMsgOk.MsgImg.Image = My.Resources.cry
			frmMsgOk.lblTitle.Text = "Warning"
			frmMsgOk.lblMsg.Text = "State is Blank"
			frmMsgOk.ShowDialog(Me)
			frmMsgOk.Dispose()
			cmdSave.Enabled = True
			cmdQuit.Enabled = True
			Exit Sub
		End If
		
		KpBackScreen1.ProgBar.Visible = True
		' Progress goes 2, 5, 10 and then rises in steps of 5 to 50 across the nine saves, then to
		' 100 during the reload.
		KpBackScreen1.ProgBar.Value = 2
		' DoEvents lets the progress bar repaint during the long save. It also processes other
		' queued input, which is why both buttons stay disabled until 1615.
		System.Windows.Forms.Application.DoEvents()
		
		Dim tmpUTState As String
		tmpUTState = "N"
		' This is recomputed on every save, not only when the state changed. So the seven ledger
		' renames below run each time and overwrite any hand-edited names on those codes.
		If txtState.TextBox1.Text = "Andaman and Nicobar Islands" Or txtState.TextBox1.Text = "Chandigarh" Or txtState.TextBox1.Text = "Dadra and Nagar Haveli" Or txtState.TextBox1.Text = "Jammu and Kashmir" Or txtState.TextBox1.Text = "Lakshadweep" Or txtState.TextBox1.Text = "Puducherry" Or txtState.TextBox1.Text = "Ladakh" Then
			tmpUTState = "Y"
		Else
			tmpUTState = "N"
		End If
		
		strSQL = " "
		
		
		Dim rsComp_Info As New Recordset
		' Single quotes in the state name are doubled for the SQL literal. There is no WHERE
		' clause, so every CompanyInfo row gets this state and UT flag.
		strSQL = "UPDATE CompanyInfo SET  State = '" & txtState.TextBox1.Text.Replace("'", "''") & "', UTState= " & MasterYesNo2TrueFalse(tmpUTState) & " "
		rsComp_Info = C_EQ.RunSqlQueryExecute(strSQL, 0, 0)
		
		' Both branches rename the same seven ledger codes and set name, printname and t35
		' together. A code added to one branch must also be added to the other, or switching
		' between state and UT would leave that ledger with the old prefix.
		If tmpUTState = "Y" Then
			
			strSQL = "Update Master1 set name='UTGST Input' , printname='UTGST Input',t35='UTGST Input' where code = 1112"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='UTGST Output' , printname='UTGST Output',t35='UTGST Output' where code = 1117"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='UTGST Output (RCM)' , printname='UTGST Output (RCM)',t35='UTGST Output (RCM)' where code = 1122"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='UTGST Input Available (RCM)' , printname='UTGST Input Available (RCM)',t35='UTGST Input Available (RCM)' where code = 1126"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='UTGST Adjustable Agnst. Advance' , printname='UTGST Adjustable Agnst. Advance',t35='UTGST Adjustable Agnst. Advance' where code = 1130"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='UTGST' , printname='UTGST',t35='UTGST' where code = 1163"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='UTGST (ITC-None)' , printname='UTGST (ITC-None)',t35='UTGST (ITC-None)' where code = 1169"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
		ElseIf tmpUTState = "N" Then
			
			strSQL = "Update Master1 set name='SGST Input' , printname='SGST Input',t35='SGST Input' where code = 1112"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='SGST Output' , printname='SGST Output',t35='SGST Output' where code = 1117"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='SGST Output (RCM)' , printname='SGST Output (RCM)',t35='SGST Output (RCM)' where code = 1122"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='SGST Input Available (RCM)' , printname='SGST Input Available (RCM)',t35='SGST Input Available (RCM)' where code = 1126"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='SGST Adjustable Agnst. Advance' , printname='SGST Adjustable Agnst. Advance',t35='SGST Adjustable Agnst. Advance' where code = 1130"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='SGST' , printname='SGST',t35='SGST' where code = 1163"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
			strSQL = "Update Master1 set name='SGST (ITC-None)' , printname='SGST (ITC-None)',t35='SGST (ITC-None)' where code = 1169"
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
			
		End If
		
		'-------------work starter------------------------------------------------------------
		ConfInventoryIxdatix.udtInvWorkOrderDet.ShowItemTrackingNo = MasterYesNo2TrueFalse(txtItemTrackingNo.TextBox1.Text)
		'-------------work starter------------------------------------------------------------
		
		If txtBaseOn.TextBox1.Text = "Vch No" Then
			' Each BasedOn option is matched by exact list text, and text that matches none leaves
			' BasedOn as it was. These strings must stay identical to the items offered in
			' txtBaseOn.
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = VchNo
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 1" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias_Param1
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 2" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias_Param2
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 3" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias_Param3
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 4" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias_Param4
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 5" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias_Param5
		End If
		If txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 2" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = VchNo_Param1_Param2
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 3" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = VchNo_Param1_Param3
		End If
		If txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 4" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = VchNo_Param1_Param4
		End If
		If txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 5" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = VchNo_Param1_Param5
		End If
		
		
		If txtBaseOn.TextBox1.Text = "LotNo" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = LotNo
		End If
		
		If txtBaseOn.TextBox1.Text = "Auto Random" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = AutoRandom
		End If
		
		If txtBaseOn.TextBox1.Text = "Auto Continues" Then
			ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn = AutoContinues
		End If
		
		KpBackScreen1.ProgBar.Value = 5
		System.Windows.Forms.Application.DoEvents()
		
		' "N" forces the job order flag off, while "Y" leaves whatever the job work settings
		' already hold. EnableSOProcess also feeds EnableSalePurOrder at 774, and EnablePOProcess
		' feeds EnablePurcOrder at 807.
		If txtEnableSOProcess.TextBox1.Text = "N" Then
			ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobOrderIn = False
		End If
		
		If txtEnablePOProcess.TextBox1.Text = "N" Then
			ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobOrderOut = False
		End If
		
		' With markup off, both job work charge sources are zeroed here, and the labour markup
		' flag and value are cleared at 249 to 253. None of these survive a save with markup
		' disabled.
		If txtEnableMarkup.TextBox1.Text = "N" Then
			ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_PickChargesFrom = 0
		End If
		
		If txtEnableMarkup.TextBox1.Text = "N" Then
			ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 0
		End If
		
		
		' This reads MaintainBarcode as it stands in memory before this save. When it is on,
		' mastertype 5 rows get b7 set and V21 set to ParaTypeBatch, except rows that are the
		' parent group of an item listed in itemparameterdetails. When it is off, b7 is cleared on
		' every mastertype 5 row with no exclusion.
		If ConfInventoryIxdatix.udtInvParameterDet.MaintainBarcode Then
			rsComp_Info = C_EQ.RunSqlQueryExecute("update master1 set  b7 = " & MasterYesNo2TrueFalse("Y") & " , V21=" & ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch & " where mastertype=5 and code not in (select parentgrp from master1 where code in (select itemcode from itemparameterdetails group by itemcode))", 1, 0)
		Else
			rsComp_Info = C_EQ.RunSqlQueryExecute("UPDATE master1 SET [B7]=" & MasterYesNo2TrueFalse("N") & " where mastertype =  5 ", 1, 0)
		End If
		
		If txtEnableMarkup.TextBox1.Text = "N" Then
			ConfInventoryIxdatix.udtInvProcessManageDet.EnableLabourChargesMarkup = False
		End If
		If txtEnableMarkup.TextBox1.Text = "N" Then
			ConfInventoryIxdatix.udtInvProcessManageDet.LabourChargesMarkup = 0
		End If
		
		KpBackScreen1.ProgBar.Value = 10
		System.Windows.Forms.Application.DoEvents()
		
		
		ConfAcctIxdatix.BillByBill = MasterYesNo2TrueFalse(txtEnableBillByBill.TextBox1.Text)
		ConfAcctIxdatix.CreditLimit = MasterYesNo2TrueFalse(txtEnableCreditLimit.TextBox1.Text)
		ConfAcctIxdatix.AccWiseIntrestRate = MasterYesNo2TrueFalse(txtEnableAccIntrestRate.TextBox1.Text)
		ConfAcctIxdatix.CostCentres = MasterYesNo2TrueFalse(txtEnableCostCentre.TextBox1.Text)
		ConfAcctIxdatix.BankReconcilation = MasterYesNo2TrueFalse(txtEnableBankRecon.TextBox1.Text)
		ConfAcctIxdatix.PostDated = MasterYesNo2TrueFalse(txtEnablePostDateChque.TextBox1.Text)
		ConfAcctIxdatix.AccountCurrentBalance = MasterYesNo2TrueFalse(txtEnableAccCurrBalance.TextBox1.Text)
		
		' Text that matches none of the options leaves BalanceSheetStkUpdation unchanged.
		If txtBSheetStkUpdate.TextBox1.Text = "Ask Me" Then
			ConfAcctIxdatix.BalanceSheetStkUpdation = Ask
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "GP Ratio" Then
			ConfAcctIxdatix.BalanceSheetStkUpdation = GPRatio
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "Manually" Then
			ConfAcctIxdatix.BalanceSheetStkUpdation = Manually
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Item Wise" Then
			ConfAcctIxdatix.BalanceSheetStkUpdation = StkStuItemWise
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Parameter wise" Then
			ConfAcctIxdatix.BalanceSheetStkUpdation = StkStuParamWise
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Batch Wise" Then
			ConfAcctIxdatix.BalanceSheetStkUpdation = StkStuBatchWise
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Serial No Wise" Then
			ConfAcctIxdatix.BalanceSheetStkUpdation = StkStuSNWise
		End If
		
		ConfAcctIxdatix.LedgerReconciliation = MasterYesNo2TrueFalse(txtEnableLedgerRec.TextBox1.Text)
		ConfAcctIxdatix.ChequePrinting = MasterYesNo2TrueFalse(txtEnableChequePrint.TextBox1.Text)
		ConfAcctIxdatix.SalesManBroker = MasterYesNo2TrueFalse(txtEnableSalesMan.TextBox1.Text)
		ConfAcctIxdatix.Budgets = MasterYesNo2TrueFalse(txtEnableBudgets.TextBox1.Text)
		ConfAcctIxdatix.CompanyActDeprecition = MasterYesNo2TrueFalse(txtEnableCompActDepr.TextBox1.Text)
		ConfAcctIxdatix.MultiCurrency = MasterYesNo2TrueFalse(txtEnableMultiCurr.TextBox1.Text)
		' These three values come from form-level fields rather than from controls read here, and
		' they are copied as they stand.
		ConfAcctIxdatix.udtAccountMultiCurConfigDet.CurrecyDecimal = tmpCurrDecimal
		ConfAcctIxdatix.udtAccountMultiCurConfigDet.CurrecyConversionFactor = tmpCurrConversionFactor
		ConfAcctIxdatix.AccWiseDiscRate = MasterYesNo2TrueFalse(txtEnableAccDiscRate.TextBox1.Text)
		ConfAcctIxdatix.udtAccountMultiCurConfigDet.ImpExportCode = tmpImpExpCode
		ConfAcctIxdatix.AccountAddCategory = MasterYesNo2TrueFalse(txtEnableAccCate.TextBox1.Text)
		ConfAcctIxdatix.EnableAccImage = MasterYesNo2TrueFalse(txtEnableAccImg.TextBox1.Text)
		ConfAcctIxdatix.EnableMultiContacts = MasterYesNo2TrueFalse(txtEnableMultiContacts.TextBox1.Text)
		ConfAcctIxdatix.AccountCurrentBalanceTillDate = MasterYesNo2TrueFalse(txtEnableTillVchDate.TextBox1.Text)
		ConfAcctIxdatix.ImgAccFolder = txtAccImgFloder.TextBox1.Text
		ConfAcctIxdatix.MaintainBirthAnniversary = MasterYesNo2TrueFalse(txtEnableBirthAnniversary.TextBox1.Text)
		ConfAcctIxdatix.GPPercent = KPCurrencyFormat(txtGPPercent.TextBox1.Text, 2)
		ConfAcctIxdatix.EnableSettlementNonAccVch = MasterYesNo2TrueFalse(txtEnableSelnoviaSettNonAccVch.TextBox1.Text)
		ConfAcctIxdatix.CreditBalUnderCrGrp = MasterYesNo2TrueFalse(txtEnableCrBalUnderCrGrp.TextBox1.Text)
		ConfAcctIxdatix.DebitBalUnderDrGrp = MasterYesNo2TrueFalse(txtEnableDrBalUnderDrGrp.TextBox1.Text)
		ConfAcctIxdatix.EnableAutoAlias = MasterYesNo2TrueFalse(EnableAccAlias.TextBox1.Text)
		' A ListBox SelectedIndex is -1 when nothing is selected, and that -1 is stored as it is.
		' The same applies at 463, 518, 519, 586, 819, 830, 831 and 840.
		ConfAcctIxdatix.AccImageBasis = txtAccImageBasis.ListBox1.SelectedIndex
		
		ConfAcctIxdatix.EnableFSSAILicNo = MasterYesNo2TrueFalse(txtEnableFSSAINo.TextBox1.Text)
		ConfAcctIxdatix.CompanyFSSAILicNo = txtCompanyFSSAINo.TextBox1.Text
		
		
		txtEnableBillByBill.Focus()
		
		'*******CONFIGURATION***********
		
		upconfig.MasterCode = 1 'Common for All
		' Each configuration group is saved as its own record addressed by MasterCode and
		' MasterType. The pair set here must not be reused by another record on this screen.
		upconfig.MasterType = TypeConfigAcc 'Specifiec for each config
		
		' Slot numbers are the stored layout, with each B, V and T slot holding one setting.
		' Moving a setting to another slot changes where it is kept. B25 and B55 are not written
		' in this record.
		upconfig.B1 = ConfAcctIxdatix.BillByBill
		upconfig.B2 = ConfAcctIxdatix.CreditLimit
		upconfig.B3 = ConfAcctIxdatix.SalesManBroker
        upconfig.B4 = ConfAcctIxdatix.EnableAccImage
        upconfig.B5 = ConfAcctIxdatix.MultiCurrency
        upconfig.B6 = ConfAcctIxdatix.AccountCurrentBalance
		upconfig.B7 = ConfAcctIxdatix.AccountCurrentBalanceTillDate
        upconfig.B8 = ConfAcctIxdatix.AccountAddCategory
		upconfig.B9 = ConfAcctIxdatix.EnableMultiContacts
		upconfig.B10 = ConfAcctIxdatix.ChequePrinting
		upconfig.B11 = ConfAcctIxdatix.PostDated
		upconfig.B12 = ConfAcctIxdatix.BankReconcilation
		upconfig.B13 = ConfAcctIxdatix.LedgerReconciliation
		upconfig.B14 = ConfAcctIxdatix.MaintainBirthAnniversary
		upconfig.B15 = ConfAcctIxdatix.EnableAutoAlias
		upconfig.B16 = ConfAcctIxdatix.CreditBalUnderCrGrp
		upconfig.B17 = ConfAcctIxdatix.DebitBalUnderDrGrp
		upconfig.B18 = ConfAcctIxdatix.Budgets
		upconfig.B19 = ConfAcctIxdatix.CostCentres
		upconfig.B20 = ConfAcctIxdatix.AccWiseIntrestRate
		upconfig.B21 = ConfAcctIxdatix.AccWiseDiscRate
		upconfig.B22 = ConfAcctIxdatix.EnableSettlementNonAccVch
		upconfig.B23 = ConfAcctIxdatix.CompanyActDeprecition
		upconfig.B24 = ConfAcctIxdatix.udtAccountMultiCurConfigDet.CurrecyConversionFactor
		upconfig.B26 = ConfAcctIxdatix.udtAccountMultiCurConfigDet.EnableForex
		upconfig.B27 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.EnableGrpRef
		upconfig.B28 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.EnforceFullAmt
		upconfig.B29 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.ShowPendingRef
		upconfig.B30 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.EnableBillRefNarration
		upconfig.B31 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.EnableBillbyBillAllAccount
		upconfig.B32 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.AutoCreatePartyRefSale
		upconfig.B33 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.AutoCreatePartyRefPur
		upconfig.B34 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.EnableSaleMan
		upconfig.B35 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.PickDueDateFromGrp
		upconfig.B36 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.MaintainClearAppendReference
		upconfig.B37 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.MaintainBillbyBillDueDate
		upconfig.B38 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.MaintainNonPartyAccBillByBill
		upconfig.B39 = ConfAcctIxdatix.udtAccountCreditLmtConfigDet.EnableAdditionalLimit
		upconfig.B40 = ConfAcctIxdatix.udtAccountCreditLmtConfigDet.EnableCreditLmtGrp
		upconfig.B41 = ConfAcctIxdatix.udtAccountCreditLmtConfigDet.EnableCreditLmtOrd
		upconfig.B42 = ConfAcctIxdatix.udtAccountSalesManConfigDet.AllCommissionMasterShow
		upconfig.B43 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMSale
		upconfig.B44 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMPurchase
		upconfig.B45 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMPayment
		upconfig.B46 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMReceipt
		upconfig.B47 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMCommInAccount
		upconfig.B48 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMSepComm
		upconfig.B49 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMPostCommAcc
		upconfig.B50 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMItemContinue
		upconfig.B51 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMItemBBBRefSaleman
		upconfig.B52 = ConfAcctIxdatix.udtAccountAutoAliasConfigDet.SeperateItemGrp
		upconfig.B53 = ConfAcctIxdatix.udtAccountAutoAliasConfigDet.FixLength
        upconfig.B54 = ConfAcctIxdatix.udtAccountAutoAliasConfigDet.AutoGenratedAlias_Account
        upconfig.B56 = ConfAcctIxdatix.udtAccountCostCenterConfigDet.MaintainCostCenterNonExp
        upconfig.B57 = ConfAcctIxdatix.udtAccountCostCenterConfigDet.MaintainCostCenterOpnBal
		upconfig.B58 = ConfAcctIxdatix.udtAccountCostCenterConfigDet.MaintainCostCenterClosingBal
		upconfig.B59 = ConfAcctIxdatix.udtAccountCostCenterConfigDet.MaintainCostCenterNonAcc
		upconfig.B60 = ConfAcctIxdatix.udtAccountCostCenterConfigDet.MaintainCostCenterAmtAdjust
		upconfig.B61 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.ShowOriginalBillAmtWithPenRef
        upconfig.B62 = ConfAcctIxdatix.EnableFSSAILicNo

        upconfig.V1 = ConfAcctIxdatix.AccImageBasis
		upconfig.V2 = ConfAcctIxdatix.BalanceSheetStkUpdation
		upconfig.V3 = ConfAcctIxdatix.GPPercent
        upconfig.V4 = ConfAcctIxdatix.udtAccountMultiCurConfigDet.CurrecyDecimal
		upconfig.V5 = ConfAcctIxdatix.udtAccountMultiCurConfigDet.ForexGainLossAccount
		upconfig.V6 = ConfAcctIxdatix.udtAccountBillByBillConfigDet.TagBillRef
        upconfig.V7 = ConfAcctIxdatix.udtAccountSalesManConfigDet.NumberOfSaleman
        upconfig.V8 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SalesManCaption1
        upconfig.V9 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SalesManCaption2
        upconfig.V10 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SalesManCaption3
		upconfig.V11 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMDefCommPick
		upconfig.V12 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMComMode
		upconfig.V13 = ConfAcctIxdatix.udtAccountSalesManConfigDet.SMRate
		upconfig.V14 = ConfAcctIxdatix.udtAccountAutoAliasConfigDet.StartNumber
		upconfig.V15 = ConfAcctIxdatix.udtAccountAutoAliasConfigDet.TotalLength
		upconfig.V16 = ConfAcctIxdatix.udtAccountDiscountRateConfigDet.DiscountRateType
		upconfig.V17 = ConfAcctIxdatix.udtAccountDiscountRateConfigDet.DiscountRateBasis
		upconfig.V18 = ConfAcctIxdatix.udtAccountDiscountRateConfigDet.DiscountRateSetting
        upconfig.V19 = ConfAcctIxdatix.udtAccountDiscountRateConfigDet.DiscountRateNoSlab
        upconfig.V20 = ConfAcctIxdatix.udtAccountInterestRateConfigDet.InterestRateType
        upconfig.V21 = ConfAcctIxdatix.udtAccountInterestRateConfigDet.InterestRateBasis
		upconfig.v22 = ConfAcctIxdatix.udtAccountInterestRateConfigDet.InterestRateSetting
        upconfig.v23 = ConfAcctIxdatix.udtAccountInterestRateConfigDet.InterestRateNoSlab

        ' Single quotes are doubled in text slots before saving. String.Replace cannot be called
        ' on Nothing, so every string property copied this way must hold at least an empty string.
        upconfig.T1 = ConfAcctIxdatix.ImgAccFolder.Replace("'", "''")
		upconfig.T2 = ConfAcctIxdatix.udtAccountMultiCurConfigDet.ImpExportCode.Replace("'", "''")
        upconfig.T3 = ConfAcctIxdatix.udtAccountSalesManConfigDet.CommissionCaption1.Replace("'", "''")
        upconfig.T4 = ConfAcctIxdatix.udtAccountSalesManConfigDet.CommissionApp1.Replace("'", "''")
        upconfig.T5 = ConfAcctIxdatix.udtAccountSalesManConfigDet.CommissionCaption2.Replace("'", "''")
		upconfig.T6 = ConfAcctIxdatix.udtAccountSalesManConfigDet.CommissionApp2.Replace("'", "''")
        upconfig.T7 = ConfAcctIxdatix.udtAccountSalesManConfigDet.CommissionCaption3.Replace("'", "''")
        upconfig.T8 = ConfAcctIxdatix.udtAccountSalesManConfigDet.CommissionApp3.Replace("'", "''")
        upconfig.T9 = ConfAcctIxdatix.udtAccountAutoAliasConfigDet.Prefix.Replace("'", "''")
		upconfig.T10 = ConfAcctIxdatix.udtAccountAutoAliasConfigDet.Suffix.Replace("'", "''")
		upconfig.T11 = ConfAcctIxdatix.udtAccountAutoAliasConfigDet.PaddingChr.Replace("'", "''")
        upconfig.T12 = ConfAcctIxdatix.CompanyFSSAILicNo
		
		
		'*******CONFIGURATION***********
		C_Config.SaveConfiguration(upconfig)
		
		KpBackScreen1.ProgBar.Value = 15
		System.Windows.Forms.Application.DoEvents()
		
		'****************************CONFIGURATION START**************************
		
		ConfDefaultInfoIxdatix.MasterCode = 2 'Common for All
		ConfDefaultInfoIxdatix.MasterType = TypeConfigDefaultInfo 'Specifiec for each config
		
		' Any text other than "DD/MM/YYYY" stores MM/DD/YYYY.
		If txtDateFormat.TextBox1.Text = "DD/MM/YYYY" Then
			ConfDefaultInfoIxdatix.DateFormat = DateFormat_DDMMYYYY
		Else
			ConfDefaultInfoIxdatix.DateFormat = DateFormat_MMDDYYYY
		End If
		
		' A separator other than "-", "/" or "." leaves DateSeparator unchanged.
		If txtDateSeparator.TextBox1.Text = "-" Then
			ConfDefaultInfoIxdatix.DateSeparator = DateSeparator_Minus
		ElseIf txtDateSeparator.TextBox1.Text = "/" Then 
			ConfDefaultInfoIxdatix.DateSeparator = DateSeparator_Slash
		ElseIf txtDateSeparator.TextBox1.Text = "." Then 
			ConfDefaultInfoIxdatix.DateSeparator = DateSeparator_Point
			
		End If
		ConfDefaultInfoIxdatix.CurrencySymbol = txtSymbol.TextBox1.Text
		ConfDefaultInfoIxdatix.CurrencyString = txtCurrency.TextBox1.Text
		ConfDefaultInfoIxdatix.CurrencySubString = txtSubCurrency.TextBox1.Text
		ConfDefaultInfoIxdatix.CurrencyFont = txtFontcur.TextBox1.Text
		ConfDefaultInfoIxdatix.CurrencyChar = txtCurChar.TextBox1.Text
		
		' The two patterns differ only in grouping. With the first, 1234567.89 shows as
		' 12,34,567.89; with the second, it shows as 1,234,567.89. Text matching neither leaves
		' FormatCurrency unchanged.
		If txtCurrFormat.TextBox1.Text = "99,99,99,99,99,99,999.99" Then
			ConfDefaultInfoIxdatix.FormatCurrency = CurrencyFormat_99_99
		ElseIf txtCurrFormat.TextBox1.Text = "999,999,999,999,999.99" Then 
			ConfDefaultInfoIxdatix.FormatCurrency = CurrencyFormat_999_999
		End If
        ConfDefaultInfoIxdatix.SkipCurrency = MasterYesNo2TrueFalse(txtSkipCurrencySeprator.TextBox1.Text)
		' This is assigned straight from text with no Val, so the conversion follows Option Strict
		' Off rules. Compare 587 and 835, where Val turns "" into 0.
		ConfDefaultInfoIxdatix.CurrencyDecimalPlace = txtCurrDecPlace.TextBox1.Text
		ConfDefaultInfoIxdatix.EnableCompLogo = MasterYesNo2TrueFalse(txtEnableCompLogo.TextBox1.Text)
		ConfDefaultInfoIxdatix.EnableCompBGLogo = MasterYesNo2TrueFalse(txtEnableBGLogo.TextBox1.Text)
		ConfDefaultInfoIxdatix.IRD_Normal = txtIRDNorm.ListBox1.SelectedIndex
		If txtTimeFormat.TextBox1.Text = "12 Hours" Then
			ConfDefaultInfoIxdatix.TimeFormat = TimeFormat_12Hours
		Else
			ConfDefaultInfoIxdatix.TimeFormat = TimeFormat_24Hours
		End If
		' Both codes are recomputed from the names checked at 77 and 87, so they are non-zero
		' here. The next save compares txtState against this stored state code at 41.
		ConfDefaultInfoIxdatix.Country = MasterName2Code(txtCountry.TextBox1.Text, MasterTab.CountryName)
		ConfDefaultInfoIxdatix.State = MasterName2Code(txtState.TextBox1.Text, MasterTab.StateName)
		ConfDefaultInfoIxdatix.CompanyLogo = txtCompanyLogo.TextBox1.Text
		ConfDefaultInfoIxdatix.CompanyBGLogo = txtCompanyBGLogo.TextBox1.Text
		
		
		' The pair set above is copied so the saved record and ConfDefaultInfoIxdatix agree.
		upconfig2.MasterCode = ConfDefaultInfoIxdatix.MasterCode 'Common for All
		upconfig2.MasterType = ConfDefaultInfoIxdatix.MasterType 'Specifiec for each config
		
		upconfig2.B1 = ConfDefaultInfoIxdatix.SkipCurrency
		upconfig2.B2 = ConfDefaultInfoIxdatix.EnableCompLogo
		upconfig2.B3 = ConfDefaultInfoIxdatix.EnableCompBGLogo
		
		upconfig2.V1 = ConfDefaultInfoIxdatix.DateFormat
		upconfig2.V2 = ConfDefaultInfoIxdatix.DateSeparator
		upconfig2.V3 = ConfDefaultInfoIxdatix.FormatCurrency
		upconfig2.V4 = ConfDefaultInfoIxdatix.TimeFormat
		upconfig2.V5 = ConfDefaultInfoIxdatix.Country
		upconfig2.V6 = ConfDefaultInfoIxdatix.State
		upconfig2.V7 = ConfDefaultInfoIxdatix.CurrencyDecimalPlace
		upconfig2.V8 = ConfDefaultInfoIxdatix.IRD_Normal
		
		upconfig2.T1 = ConfDefaultInfoIxdatix.CurrencySymbol.Replace("'", "''")
		upconfig2.T2 = ConfDefaultInfoIxdatix.CurrencyString.Replace("'", "''")
		upconfig2.T3 = ConfDefaultInfoIxdatix.CurrencySubString.Replace("'", "''")
		upconfig2.T4 = ConfDefaultInfoIxdatix.CurrencyFont.Replace("'", "''")
		upconfig2.T5 = ConfDefaultInfoIxdatix.CurrencyChar.Replace("'", "''")
		upconfig2.T6 = ConfDefaultInfoIxdatix.CompanyLogo.Replace("'", "''")
		upconfig2.T7 = ConfDefaultInfoIxdatix.CompanyBGLogo.Replace("'", "''")
		
		C_Config.SaveConfiguration(upconfig2)
		
		KpBackScreen1.ProgBar.Value = 20
		System.Windows.Forms.Application.DoEvents()
		
		ConfGeneralIxdatix.MasterCode = 3 'Common for All
		ConfGeneralIxdatix.MasterType = TypeConfigGeneral 'Specifiec for each config
		
		ConfGeneralIxdatix.EnableDataCheckList = MasterYesNo2TrueFalse(txtEnableDataAuditTrial.TextBox1.Text)
		ConfGeneralIxdatix.EnableUserDetailVchMaster = MasterYesNo2TrueFalse(txtUserDetailVchMast.TextBox1.Text)
		ConfGeneralIxdatix.EnableBindDataWithHDD = MasterYesNo2TrueFalse(txtEnableBindDataHDD.TextBox1.Text)
		ConfGeneralIxdatix.EnableVchAudit = MasterYesNo2TrueFalse(txtEnableVchAudit.TextBox1.Text)
		ConfGeneralIxdatix.EnableAuditDetail = MasterYesNo2TrueFalse(txtEnableShowVchAudit.TextBox1.Text)
		ConfGeneralIxdatix.EnableThoughtOfDay = MasterYesNo2TrueFalse(txtEnableThoughtDay.TextBox1.Text)
		ConfGeneralIxdatix.EnableImageAndSignWithUser = MasterYesNo2TrueFalse(txtEnableUserImageSign.TextBox1.Text)
		ConfGeneralIxdatix.EnableTrackingInVch = MasterYesNo2TrueFalse(txtEnableTrackingNo.TextBox1.Text)
		ConfGeneralIxdatix.EnableEndListMasterList = MasterYesNo2TrueFalse(txtEnableMastEndofList.TextBox1.Text)
		ConfGeneralIxdatix.EnableChangeVchtypeCaption = MasterYesNo2TrueFalse(txtEnableChangeVchCaption.TextBox1.Text)
		ConfGeneralIxdatix.EnablePrintDuplicateCopyReprint = MasterYesNo2TrueFalse(txtEnablePrintSaleDupCopy.TextBox1.Text)
		ConfGeneralIxdatix.MaintainIntelligentSearchMasterList = KpListIntelligentSearch.ListBox1.SelectedIndex
		ConfGeneralIxdatix.MaintainDeleteExportFileOnCloseCompany = KpListExportedFile.ListBox1.SelectedIndex
		ConfGeneralIxdatix.MaintainNotes = MasterYesNo2TrueFalse(txtEnableNotesVchMast.TextBox1.Text)
		ConfGeneralIxdatix.EnableVchImages = MasterYesNo2TrueFalse(txtEnableAccVchImg.TextBox1.Text)
		ConfGeneralIxdatix.AskRemarkModCancel = MasterYesNo2TrueFalse(txtEnableRemarkModCancel.TextBox1.Text)
		ConfGeneralIxdatix.EnableMasterControlGrouping = MasterYesNo2TrueFalse(txtEnableMasterGrouping.TextBox1.Text)
		ConfGeneralIxdatix.EnableSeriesControlGrouping = MasterYesNo2TrueFalse(txtEnableSeriesGrouping.TextBox1.Text)
		ConfGeneralIxdatix.EnableMasterApproval = MasterYesNo2TrueFalse(txtEnableMasterApproval.TextBox1.Text)
		ConfGeneralIxdatix.EnableVoucherApproval = MasterYesNo2TrueFalse(txtEnableVchApproval.TextBox1.Text)
		
		upconfig3.MasterCode = ConfGeneralIxdatix.MasterCode 'Common for All
		upconfig3.MasterType = ConfGeneralIxdatix.MasterType 'Specifiec for each config
		
		upconfig3.B1 = ConfGeneralIxdatix.EnableDataCheckList
		upconfig3.B2 = ConfGeneralIxdatix.EnableUserDetailVchMaster
		upconfig3.B3 = ConfGeneralIxdatix.EnableBindDataWithHDD
		upconfig3.B4 = ConfGeneralIxdatix.EnableVchAudit
		upconfig3.B5 = ConfGeneralIxdatix.EnableAuditDetail
		upconfig3.B6 = ConfGeneralIxdatix.EnableThoughtOfDay
		upconfig3.B7 = ConfGeneralIxdatix.EnableImageAndSignWithUser
		upconfig3.B8 = ConfGeneralIxdatix.EnableTrackingInVch
		upconfig3.B9 = ConfGeneralIxdatix.EnableEndListMasterList
		upconfig3.B10 = ConfGeneralIxdatix.EnableChangeVchtypeCaption
		upconfig3.B11 = ConfGeneralIxdatix.EnablePrintDuplicateCopyReprint
		upconfig3.B12 = ConfGeneralIxdatix.MaintainNotes
        upconfig3.B13 = ConfGeneralIxdatix.EnableVchImages
		upconfig3.B14 = ConfGeneralIxdatix.AskRemarkModCancel
		upconfig3.B15 = ConfGeneralIxdatix.EnableMasterControlGrouping
		upconfig3.B16 = ConfGeneralIxdatix.EnableSeriesControlGrouping
		upconfig3.B17 = ConfGeneralIxdatix.EnableMasterApproval
		upconfig3.B18 = ConfGeneralIxdatix.EnableVoucherApproval
			
		upconfig3.V1 = ConfGeneralIxdatix.MaintainIntelligentSearchMasterList
        upconfig3.V2 = ConfGeneralIxdatix.MaintainDeleteExportFileOnCloseCompany
			
		
		C_Config.SaveConfiguration(upconfig3)
		
		KpBackScreen1.ProgBar.Value = 25
		System.Windows.Forms.Application.DoEvents()
		
		ConfGSTIxdatix.MasterCode = 4 'Common for All
		ConfGSTIxdatix.MasterType = TypeConfigGSTInfo  'Specifiec for each config
		
		ConfGSTIxdatix.EnableGST = MasterYesNo2TrueFalse(txtEnableGST.TextBox1.Text)
		ConfGSTIxdatix.EnableCess = MasterYesNo2TrueFalse(txtEnableCess.TextBox1.Text)
		ConfGSTIxdatix.EnableAddCess = MasterYesNo2TrueFalse(txtEnableAddCess.TextBox1.Text)
		ConfGSTIxdatix.GSTIN = txtGSTIN.TextBox1.Text
		ConfGSTIxdatix.TIN = txtTIN.TextBox1.Text
		ConfGSTIxdatix.CessCaption = txtCessCaption.TextBox1.Text
		ConfGSTIxdatix.AddCessCaption = txtACessCaption.TextBox1.Text
		
		' Anything other than "GST" stores NonGST.
		If txtGSType.TextBox1.Text = "GST" Then
			ConfGSTIxdatix.GSTType = GSTv
		Else
			ConfGSTIxdatix.GSTType = NonGST
		End If
		
		' Text that is neither "Regular" nor "Composition" keeps the previous dealer type.
		If txtDealer.TextBox1.Text = "Regular" Then
			ConfGSTIxdatix.TypeofDealer = Regular
		ElseIf txtDealer.TextBox1.Text = "Composition" Then 
			ConfGSTIxdatix.TypeofDealer = Composition
		End If
		
		ConfGSTIxdatix.EnableInvRemovalDate = MasterYesNo2TrueFalse(txtEnableInvRemovalDate.TextBox1.Text)
		ConfGSTIxdatix.EnableEwayBill = MasterYesNo2TrueFalse(txtEnableEwaybill.TextBox1.Text)
		ConfGSTIxdatix.EnableEInvoice = MasterYesNo2TrueFalse(txtEnableEInvoice.TextBox1.Text)
		ConfGSTIxdatix.EnableB2CQRCode = MasterYesNo2TrueFalse(txtEnableB2CQRCode.TextBox1.Text)
		ConfGSTIxdatix.ReturnFillingFeq = txtReturnFillFeq.ListBox1.SelectedIndex
        ' Val reads leading digits, so "4" gives 4, "" gives 0 and "6 digits" gives 6.
        ConfGSTIxdatix.MinDigitHSNNo = Val(txtMinDigitHsnNo.TextBox1.Text)

        upconfig4.MasterCode = ConfGSTIxdatix.MasterCode 'Common for All
        upconfig4.MasterType = ConfGSTIxdatix.MasterType 'Specifiec for each config

        upconfig4.B1 = ConfGSTIxdatix.EnableGST
        upconfig4.B2 = ConfGSTIxdatix.EnableCess
        upconfig4.B3 = ConfGSTIxdatix.EnableAddCess
        upconfig4.B4 = ConfGSTIxdatix.EnableInvRemovalDate
        upconfig4.B5 = ConfGSTIxdatix.EnableEwayBill
        upconfig4.B6 = ConfGSTIxdatix.EnableEInvoice
        upconfig4.B7 = ConfGSTIxdatix.EnableB2CQRCode
        upconfig4.B8 = ConfGSTIxdatix.udtGSTEWayBillDet.RistrictSubUserAddModify
        upconfig4.B9 = ConfGSTIxdatix.udtGSTEWayBillDet.EnableOnlyB2BTran
        upconfig4.B10 = ConfGSTIxdatix.udtGSTEInvoiceDet.RistrictSubUserAddModify

        upconfig4.V1 = ConfGSTIxdatix.GSTType
        upconfig4.V2 = ConfGSTIxdatix.TypeofDealer
        upconfig4.V3 = ConfGSTIxdatix.udtGSTEWayBillDet.EWayBillBaseAmt
        upconfig4.V4 = ConfGSTIxdatix.udtGSTEWayBillDet.EwayBillDistance
        upconfig4.V5 = ConfGSTIxdatix.udtGSTEWayBillDet.BaseAmtEwayBill
        upconfig4.V6 = ConfGSTIxdatix.udtGSTEWayBillDet.EWayBillFormat
        upconfig4.V7 = ConfGSTIxdatix.ReturnFillingFeq
        upconfig4.V8 = ConfGSTIxdatix.MinDigitHSNNo

        upconfig4.T1 = ConfGSTIxdatix.CessCaption.Replace("'", "''")
        upconfig4.T2 = ConfGSTIxdatix.AddCessCaption.Replace("'", "''")
        upconfig4.T3 = ConfGSTIxdatix.GSTIN.Replace("'", "''")
        upconfig4.T4 = ConfGSTIxdatix.udtGSTB2CQRDet.Name.Replace("'", "''")
        upconfig4.T5 = ConfGSTIxdatix.udtGSTB2CQRDet.UPIID.Replace("'", "''")
        upconfig4.T6 = ConfGSTIxdatix.udtGSTB2CQRDet.BankAccountNo.Replace("'", "''")
        upconfig4.T7 = ConfGSTIxdatix.udtGSTB2CQRDet.IFSCCode.Replace("'", "''")
        upconfig4.T8 = ConfGSTIxdatix.udtGSTEInvoiceDet.CompanyDeliveryPlace.Replace("'", "''")
        upconfig4.T9 = ConfGSTIxdatix.udtGSTEInvoiceDet.PinCode.Replace("'", "''")
        upconfig4.T10 = ConfGSTIxdatix.udtGSTEInvoiceDet.GSPUserID.Replace("'", "''")
        upconfig4.T11 = ConfGSTIxdatix.udtGSTEInvoiceDet.GSPPassword.Replace("'", "''")
        upconfig4.T12 = ConfGSTIxdatix.udtGSTEWayBillDet.CompanyDeliveryPlace.Replace("'", "''")
        upconfig4.T13 = ConfGSTIxdatix.udtGSTEWayBillDet.PinCode.Replace("'", "''")
        upconfig4.T14 = ConfGSTIxdatix.udtGSTEWayBillDet.GSPUserID.Replace("'", "''")
        upconfig4.T15 = ConfGSTIxdatix.udtGSTEWayBillDet.GSPPassword.Replace("'", "''")
        upconfig4.T16 = ConfGSTIxdatix.TIN.Replace("'", "''")

        ' GSTIN is written to every CompanyInfo row (there is no WHERE) before the GST record is
        ' saved at 631.
        C_EQ.RunSqlQueryExecute("update CompanyInfo set GSTIN='" & ConfGSTIxdatix.GSTIN.Replace("'", "''") & "'", 0, 0)

        C_Config.SaveConfiguration(upconfig4)

        KpBackScreen1.ProgBar.Value = 30
        System.Windows.Forms.Application.DoEvents()
		
		ConfTDSTCSIxdatix.MasterCode = 5 'Common for All
		ConfTDSTCSIxdatix.MasterType = TypeConfigTDSTCS  'Specifiec for each config
		
		ConfTDSTCSIxdatix.EnableTDS = MasterYesNo2TrueFalse(txtEnableTDS.TextBox1.Text)
		ConfTDSTCSIxdatix.EnableTCS = MasterYesNo2TrueFalse(txtEnableTCS.TextBox1.Text)
		ConfTDSTCSIxdatix.RoundOffDutyAmt = MasterYesNo2TrueFalse(txtEnableTDSDutyAmt.TextBox1.Text)
		ConfTDSTCSIxdatix.EnableTDS_TCS_Amt = MasterYesNo2TrueFalse(txtEnableTDSTCSAmt.TextBox1.Text)
        ' These state names are resolved through C_MS, while 469 and 470 use MasterName2Code
        ' directly. Neither TDS state is checked for 0 before saving.
        ConfTDSTCSIxdatix.ResponsiblePerson_State = C_MS.MasterName2Code(txtResPerState.TextBox1.Text, MasterTab.StateName)
        ConfTDSTCSIxdatix.State = C_MS.MasterName2Code(txtCompState.TextBox1.Text, MasterTab.StateName)
		ConfTDSTCSIxdatix.PayeeCatagory = txtCompPayeeCategory.TextBox1.Text
		ConfTDSTCSIxdatix.TDSCaption = txtTDSCaption.TextBox1.Text
		ConfTDSTCSIxdatix.TDSTANNo = txtCompTANNo.TextBox1.Text
		ConfTDSTCSIxdatix.TDSCircle = txtCompTDSCircle.TextBox1.Text
		ConfTDSTCSIxdatix.FlatNo = txtCompFlatNo.TextBox1.Text
		ConfTDSTCSIxdatix.PremisesBuilding = txtCompBuilding.TextBox1.Text
		ConfTDSTCSIxdatix.Road = txtCompLane.TextBox1.Text
		ConfTDSTCSIxdatix.AreaLocation = txtCompLocation.TextBox1.Text
		ConfTDSTCSIxdatix.TownCityDistrict = txtCompDistrict.TextBox1.Text
		ConfTDSTCSIxdatix.Pincode = txtCompPincode.TextBox1.Text
		ConfTDSTCSIxdatix.STDCode = txtCompSTDCode.TextBox1.Text
		ConfTDSTCSIxdatix.AltSTDCode = txtCompAltSTDCode.TextBox1.Text
		ConfTDSTCSIxdatix.TelNo = txtCompTelNo.TextBox1.Text
		ConfTDSTCSIxdatix.AltTelNo = txtCompAltTelNo.TextBox1.Text
		ConfTDSTCSIxdatix.Email = txtCompEmail.TextBox1.Text
		ConfTDSTCSIxdatix.AltEmail = txtCompAltEmail.TextBox1.Text
		ConfTDSTCSIxdatix.MobNo = txtCompMobNo.TextBox1.Text
		ConfTDSTCSIxdatix.AltMobNo = txtCompAltMobNo.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_Name = txtResPerName.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_SoWoDo = txtResPerSOWODO.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_Designation = txtResPerDesignation.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_PANNo = txtResPerPANNo.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_FlatNo = txtResPerFlatNo.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_PremisesBuilding = txtResPerBuilding.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_Road = txtResPerLane.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_AreaLocation = txtResPerLocation.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_TownCityDistrict = txtResPerDistrict.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_Pincode = txtResPerPincode.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_STDCode = txtResPerSTDCode.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_AltSTDCode = txtResPerAltSTDCode.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_TelNo = txtResPerTelNo.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_AltTelNo = txtResPerAltTelNo.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_Email = txtResPerEmail.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_AltEmail = txtResPerAltEmail.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_MobNo = txtResPerMobNo.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_AltMobNo = txtResPerAltMobNo.TextBox1.Text
		
		ConfTDSTCSIxdatix.ResponsiblePerson_Email = txtResPerEmail.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_AltEmail = txtResPerAltEmail.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_MobNo = txtResPerMobNo.TextBox1.Text
		ConfTDSTCSIxdatix.ResponsiblePerson_AltMobNo = txtResPerAltMobNo.TextBox1.Text
		
		
		upconfig5.MasterCode = ConfTDSTCSIxdatix.MasterCode 'Common for All
		upconfig5.MasterType = ConfTDSTCSIxdatix.MasterType 'Specifiec for each config
		
		upconfig5.B1 = ConfTDSTCSIxdatix.EnableTDS
		upconfig5.B2 = ConfTDSTCSIxdatix.EnableTCS
		upconfig5.B3 = ConfTDSTCSIxdatix.RoundOffDutyAmt
		upconfig5.B4 = ConfTDSTCSIxdatix.EnableTDS_TCS_Amt
		
		upconfig5.V1 = ConfTDSTCSIxdatix.State
		upconfig5.V2 = ConfTDSTCSIxdatix.ResponsiblePerson_State
		
		upconfig5.T1 = ConfTDSTCSIxdatix.TDSCaption.Replace("'", "''")
		upconfig5.T2 = ConfTDSTCSIxdatix.TDSTANNo.Replace("'", "''")
		upconfig5.T3 = ConfTDSTCSIxdatix.TDSCircle.Replace("'", "''")
		upconfig5.T4 = ConfTDSTCSIxdatix.PayeeCatagory.Replace("'", "''")
		upconfig5.T5 = ConfTDSTCSIxdatix.FlatNo.Replace("'", "''")
		upconfig5.T6 = ConfTDSTCSIxdatix.PremisesBuilding.Replace("'", "''")
		upconfig5.T7 = ConfTDSTCSIxdatix.Road.Replace("'", "''")
		upconfig5.T8 = ConfTDSTCSIxdatix.AreaLocation.Replace("'", "''")
		upconfig5.T9 = ConfTDSTCSIxdatix.TownCityDistrict.Replace("'", "''")
		upconfig5.T10 = ConfTDSTCSIxdatix.Pincode.Replace("'", "''")
		upconfig5.T11 = ConfTDSTCSIxdatix.STDCode.Replace("'", "''")
		upconfig5.T12 = ConfTDSTCSIxdatix.AltSTDCode.Replace("'", "''")
		upconfig5.T13 = ConfTDSTCSIxdatix.TelNo.Replace("'", "''")
		upconfig5.T14 = ConfTDSTCSIxdatix.AltTelNo.Replace("'", "''")
		upconfig5.T15 = ConfTDSTCSIxdatix.Email.Replace("'", "''")
		upconfig5.T16 = ConfTDSTCSIxdatix.AltEmail.Replace("'", "''")
		upconfig5.T17 = ConfTDSTCSIxdatix.MobNo.Replace("'", "''")
		upconfig5.T18 = ConfTDSTCSIxdatix.AltMobNo.Replace("'", "''")
		upconfig5.T19 = ConfTDSTCSIxdatix.ResponsiblePerson_Name.Replace("'", "''")
		upconfig5.T20 = ConfTDSTCSIxdatix.ResponsiblePerson_SoWoDo.Replace("'", "''")
		upconfig5.T21 = ConfTDSTCSIxdatix.ResponsiblePerson_Designation.Replace("'", "''")
		upconfig5.T22 = ConfTDSTCSIxdatix.ResponsiblePerson_PANNo.Replace("'", "''")
		upconfig5.T23 = ConfTDSTCSIxdatix.ResponsiblePerson_FlatNo.Replace("'", "''")
		upconfig5.T24 = ConfTDSTCSIxdatix.ResponsiblePerson_PremisesBuilding.Replace("'", "''")
		upconfig5.T25 = ConfTDSTCSIxdatix.ResponsiblePerson_Road.Replace("'", "''")
		upconfig5.T26 = ConfTDSTCSIxdatix.ResponsiblePerson_AreaLocation.Replace("'", "''")
		upconfig5.T27 = ConfTDSTCSIxdatix.ResponsiblePerson_TownCityDistrict.Replace("'", "''")
		upconfig5.T28 = ConfTDSTCSIxdatix.ResponsiblePerson_Pincode.Replace("'", "''")
		upconfig5.T29 = ConfTDSTCSIxdatix.ResponsiblePerson_STDCode.Replace("'", "''")
		upconfig5.T30 = ConfTDSTCSIxdatix.ResponsiblePerson_AltSTDCode.Replace("'", "''")
		upconfig5.T31 = ConfTDSTCSIxdatix.ResponsiblePerson_TelNo.Replace("'", "''")
		upconfig5.T32 = ConfTDSTCSIxdatix.ResponsiblePerson_AltTelNo.Replace("'", "''")
		upconfig5.T33 = ConfTDSTCSIxdatix.ResponsiblePerson_Email.Replace("'", "''")
		upconfig5.T34 = ConfTDSTCSIxdatix.ResponsiblePerson_AltEmail.Replace("'", "''")
		upconfig5.T35 = ConfTDSTCSIxdatix.ResponsiblePerson_MobNo.Replace("'", "''")
		upconfig5.T36 = ConfTDSTCSIxdatix.ResponsiblePerson_AltMobNo.Replace("'", "''")
		
		C_Config.SaveConfiguration(upconfig5)
		
		KpBackScreen1.ProgBar.Value = 35
		System.Windows.Forms.Application.DoEvents()
		
		'*******CONFIGURATION***********
		
		ConfInventoryIxdatix.MasterCode = 6 'Common for All
		ConfInventoryIxdatix.MasterType = TypeConfigInventory  'Specifiec for each config
		
		ConfInventoryIxdatix.EnableMultiGodown = MasterYesNo2TrueFalse(txtEnableMultiGodown.TextBox1.Text)
		ConfInventoryIxdatix.ParameterDetails = MasterYesNo2TrueFalse(txtEnableParameter.TextBox1.Text)
		ConfInventoryIxdatix.SerialNoWiseDetails = MasterYesNo2TrueFalse(txtEnableSerialNoWise.TextBox1.Text)
		ConfInventoryIxdatix.MRPWiseDetails = MasterYesNo2TrueFalse(txtEnableMRPWise.TextBox1.Text)
		ConfInventoryIxdatix.AccountingPureInventoryVch = MasterYesNo2TrueFalse(txtEnableAccPureInv.TextBox1.Text)
		ConfInventoryIxdatix.ItemAddCategory = MasterYesNo2TrueFalse(txtEnableItemCat.TextBox1.Text)
		ConfInventoryIxdatix.MaintainDrugLicence = MasterYesNo2TrueFalse(txtEnableMaintainDrugLic.TextBox1.Text)
		
		ConfInventoryIxdatix.MaintainSeparateBillQty = MasterYesNo2TrueFalse(txtEnableSeparateBillQty.TextBox1.Text)
		ConfInventoryIxdatix.SeparateStkUpdationInDualVch = MasterYesNo2TrueFalse(txtEnableStkUpdDual.TextBox1.Text)
		ConfInventoryIxdatix.SeparateStkValuationMethodForItems = MasterYesNo2TrueFalse(txtEnableSepStkValuation.TextBox1.Text)
		
		ConfInventoryIxdatix.AllowPurcRetInPurVch = MasterYesNo2TrueFalse(txtEnableAllowPurRet.TextBox1.Text)
		ConfInventoryIxdatix.AllowSaleRetInSalesVch = MasterYesNo2TrueFalse(txtEnableAllowSRet.TextBox1.Text)
		ConfInventoryIxdatix.ShowLastTransactionDuringSale = MasterYesNo2TrueFalse(txtEnableShowLastTransSale.TextBox1.Text)
		ConfInventoryIxdatix.ShowLastTransactionDuringPurchase = MasterYesNo2TrueFalse(txtEnableShowLastTransPurchase.TextBox1.Text)
		ConfInventoryIxdatix.EnableFreeQtyinVch = MasterYesNo2TrueFalse(txtEnableFreeQty.TextBox1.Text)
		ConfInventoryIxdatix.AllocateAdditionalExpensesVchWise = MasterYesNo2TrueFalse(txtEnableAddExpVchWise.TextBox1.Text)
		ConfInventoryIxdatix.ShowItemsCurrentBalanceVchEntry = MasterYesNo2TrueFalse(txtEnableItmCurrBalVch.TextBox1.Text)
		ConfInventoryIxdatix.SkipItemDefaultPriceVchModification = MasterYesNo2TrueFalse(txtEnableSkipItmPriceMod.TextBox1.Text)
		ConfInventoryIxdatix.MaintainMCWiseStockValuation = MasterYesNo2TrueFalse(txtEnableMaintanMCWiseStock.TextBox1.Text)
        ConfInventoryIxdatix.HideConFactor = MasterYesNo2TrueFalse(txtEnableHideConFactor.TextBox1.Text)
        ConfInventoryIxdatix.EnableItmImage = MasterYesNo2TrueFalse(txtEnableItmImg.TextBox1.Text)
		ConfInventoryIxdatix.EnableItmVchImage = MasterYesNo2TrueFalse(txtEnableItmVchImg.TextBox1.Text)
		ConfInventoryIxdatix.EnablePartywiseItems = MasterYesNo2TrueFalse(txtEnablePartyWise.TextBox1.Text)
		ConfInventoryIxdatix.AllocateExpensesPurToItem = MasterYesNo2TrueFalse(txtEnableAllPurToItem.TextBox1.Text)
		
		ConfInventoryIxdatix.EnableSalePurcQuotation = MasterYesNo2TrueFalse(txtEnableQuotation.TextBox1.Text)
		ConfInventoryIxdatix.EnableSalePurOrder = MasterYesNo2TrueFalse(txtEnableSOProcess.TextBox1.Text)
		ConfInventoryIxdatix.EnableSalePurChallan = MasterYesNo2TrueFalse(txtEnableSalePurChallan.TextBox1.Text)
		
		ConfInventoryIxdatix.EnableJobWork = MasterYesNo2TrueFalse(txtEnableJobWork.TextBox1.Text)
		ConfInventoryIxdatix.EnableIndent = MasterYesNo2TrueFalse(txtEnableIndent.TextBox1.Text)
		ConfInventoryIxdatix.EnablePurchasePlanning = MasterYesNo2TrueFalse(txtEnablePurPlanning.TextBox1.Text)
		ConfInventoryIxdatix.EnableManufactureFeatures = MasterYesNo2TrueFalse(txtEnableManufacture.TextBox1.Text)
		ConfInventoryIxdatix.CarryPendingMI_RecToNextFY = MasterYesNo2TrueFalse(txtEnablePendingMIRec.TextBox1.Text)
		
		ConfInventoryIxdatix.EnableItemWiseDiscount = MasterYesNo2TrueFalse(txtEnableDiscount.TextBox1.Text)
		ConfInventoryIxdatix.EnableItemWiseMarkup = MasterYesNo2TrueFalse(txtEnableMarkup.TextBox1.Text)
		ConfInventoryIxdatix.EnableDateWiseItemPricing = MasterYesNo2TrueFalse(txtEnableDateWiseItmPricing.TextBox1.Text)
		' Turning date-wise pricing off also clears MaintainDateWise in the parameter settings.
		' Turning it on leaves that flag as it already was.
		If Not ConfInventoryIxdatix.EnableDateWiseItemPricing Then
			ConfInventoryIxdatix.udtInvParameterDet.MaintainDateWise = ConfInventoryIxdatix.EnableDateWiseItemPricing
		End If
		
		ConfInventoryIxdatix.EnableBin = MasterYesNo2TrueFalse(txtEnableBin.TextBox1.Text)
		ConfInventoryIxdatix.EnableBatch = MasterYesNo2TrueFalse(txtEnableBatchWise.TextBox1.Text)
		ConfInventoryIxdatix.EnableAutoAlias = MasterYesNo2TrueFalse(EnableItmAlias.TextBox1.Text)
		ConfInventoryIxdatix.ShowInvBalTillVchDate = MasterYesNo2TrueFalse(txtEnableShowBalTillVchDate.TextBox1.Text)
		ConfInventoryIxdatix.EnableBundle = MasterYesNo2TrueFalse(txtEnableBundle.TextBox1.Text)
		ConfInventoryIxdatix.AllocateAddExpenseCost = MasterYesNo2TrueFalse(txtEnableAllocateAddExpense.TextBox1.Text)
		
		ConfInventoryIxdatix.AllocateCostFactors = MasterYesNo2TrueFalse(txtEnableAddCostFactor.TextBox1.Text)
		ConfInventoryIxdatix.SalePriceMode_UpdatePrice = MasterYesNo2TrueFalse(txtEnableSaleprice.TextBox1.Text)
		ConfInventoryIxdatix.PurPriceMode_UpdatePrice = MasterYesNo2TrueFalse(txtEnablePurPrice.TextBox1.Text)
		
		ConfInventoryIxdatix.EnableNotional = MasterYesNo2TrueFalse(txtEnableNotional.TextBox1.Text)
		ConfInventoryIxdatix.EnableItemWisePendingRefReceiptNote = MasterYesNo2TrueFalse(txtEnableItemWisePenMRN.TextBox1.Text)
		ConfInventoryIxdatix.EnableItemWisePendingRefReturnMaterial = MasterYesNo2TrueFalse(txtEnableItemWisePenDel.TextBox1.Text)
		
		ConfInventoryIxdatix.CalSaleFromPurcPrice = MasterYesNo2TrueFalse(txtEnableCalSaleFromPurchPrice.TextBox1.Text)
		ConfInventoryIxdatix.EnablePurcQuotation = MasterYesNo2TrueFalse(txtEnablePurchaseQuotation.TextBox1.Text)
		ConfInventoryIxdatix.EnablePurcOrder = MasterYesNo2TrueFalse(txtEnablePOProcess.TextBox1.Text)
		ConfInventoryIxdatix.EnablePurcChallan = MasterYesNo2TrueFalse(txtEnablePurChallan.TextBox1.Text)
		ConfInventoryIxdatix.EnableJobWorkOutSite = MasterYesNo2TrueFalse(txtEnableJobWorkOutSide.TextBox1.Text)
		ConfInventoryIxdatix.EnableStockJournalEntryInSaleVch = MasterYesNo2TrueFalse(txtEnableStockJournalEntry.TextBox1.Text)
		ConfInventoryIxdatix.EnablePackingList = MasterYesNo2TrueFalse(txtEnablePackingList.TextBox1.Text)
		ConfInventoryIxdatix.EnableQtySystem = MasterYesNo2TrueFalse(txtEnableQtySystem.TextBox1.Text)
		ConfInventoryIxdatix.EnableGatePassSystem = MasterYesNo2TrueFalse(txtEnableGatePassSystem.TextBox1.Text)
		ConfInventoryIxdatix.EnableInternalChalanSystem = MasterYesNo2TrueFalse(txtEnableInternalChalanSystem.TextBox1.Text)
		
		ConfInventoryIxdatix.AltUnit = MasterYesNo2TrueFalse(txtEnableAltUnit.TextBox1.Text)
		ConfInventoryIxdatix.SubUnit = MasterYesNo2TrueFalse(txtEnableSubUnit.TextBox1.Text)
		
		ConfInventoryIxdatix.StkValueMethod = txtStkValue.ListBox1.SelectedIndex
		
		If txtStkAccTag.TextBox1.Text = "Item Group" Then
			ConfInventoryIxdatix.TagStkAccWith = ItemGroup
		ElseIf txtStkAccTag.TextBox1.Text = "Material Centre" Then 
			ConfInventoryIxdatix.TagStkAccWith = MaterialCentre
		ElseIf txtStkAccTag.TextBox1.Text = "Tax Category" Then 
			ConfInventoryIxdatix.TagStkAccWith = TaxCategory
		End If
		
		
		ConfInventoryIxdatix.TagSalePurAcc = txtSalePurTag.ListBox1.SelectedIndex
		ConfInventoryIxdatix.PickItemSizeInformation = txtItemSizeSelect.ListBox1.SelectedIndex
		
		' These are assigned from text without Val, unlike the decimal counts below.
		ConfInventoryIxdatix.ShowLastSaleNumberLastVch = txtShowNumberSale.TextBox1.Text
		ConfInventoryIxdatix.ShowLastPurchNumberLastVch = txtShowNumberPurchase.TextBox1.Text
		' Decimal counts go through Val, so "2" gives 2 and "" gives 0.
		ConfInventoryIxdatix.QtyDecimal = Val(txtQtyDecimal.TextBox1.Text)
		ConfInventoryIxdatix.ItemPriceDecimal = Val(txtPriceDecimalPlace.TextBox1.Text)
		ConfInventoryIxdatix.ItemDiscountPriceDecimal = Val(txtItmWiseDiscDecimalPlace.TextBox1.Text)
		ConfInventoryIxdatix.AltQtyDecimal = Val(txtAltQtyCon.TextBox1.Text)
		ConfInventoryIxdatix.SubUnitDecimal = Val(txtSubQtyDecimal.TextBox1.Text)
		ConfInventoryIxdatix.ItemImageBasis = txtImageBasis.ListBox1.SelectedIndex
		ConfInventoryIxdatix.ImgItmFolder = txtItmImgFloder.TextBox1.Text
		ConfInventoryIxdatix.EnableCustLoyalityPoint = MasterYesNo2TrueFalse(TxtEnableCLP.TextBox1.Text)
		
		ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_DefItemMaster = SaleModePriceDefMaster.Checked
		ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = SalePartyPriceItemWise.Checked
		ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_SamePartySameItem = SaleSamePricePartySameItem.Checked
		ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_AnyPartySameItem = SaleAnyPricePartySameItem.Checked
		ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = SalePriceMultpleList.Checked
		
		ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_DefItemMaster = PurModePriceDefMaster.Checked
		ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = PurPartyPriceItemWise.Checked
		ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_SamePartySameItem = PurSamePricePartySameItem.Checked
		ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_AnyPartySameItem = PurAnyPricePartySameItem.Checked
		ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList = PurPriceMultpleList.Checked
		
		' Each option maps to a fixed ID from 0 to 6, which is stored in upconfig6.V13 (V14 for
		' purchase at 873). Unmatched text leaves the previous ID. "Party Group-Item Parameter
		' Wise" has two spaces before "Wise" and must match the list item character for character.
		If txtSaleMultiPriceList.TextBox1.Text = "All" Then
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartySaleStructureID = 0
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party-Item Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartySaleStructureID = 1
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party-Item Group Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartySaleStructureID = 2
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party Group-Item Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartySaleStructureID = 3
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party Group-Item Group Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartySaleStructureID = 4
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party-Item Parameter Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartySaleStructureID = 5
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party Group-Item Parameter  Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartySaleStructureID = 6
			
		End If
		
		If txtPurcMultiPriceList.TextBox1.Text = "All" Then
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartyPurStructureID = 0
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party-Item Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartyPurStructureID = 1
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party-Item Group Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartyPurStructureID = 2
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party Group-Item Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartyPurStructureID = 3
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party Group-Item Group Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartyPurStructureID = 4
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party-Item Parameter Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartyPurStructureID = 5
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party Group-Item Parameter  Wise" Then 
			ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartyPurStructureID = 6
			
		End If
		
		ConfInventoryIxdatix.EnableSaleDiscountStructure = MasterYesNo2TrueFalse(txtEnableSaleDiscStruc.TextBox1.Text)
		ConfInventoryIxdatix.EnablePurchaseDiscountStructure = MasterYesNo2TrueFalse(txtEnablePurcDiscStruc.TextBox1.Text)
		ConfInventoryIxdatix.EnableSaleMarkupStructure = MasterYesNo2TrueFalse(txtEnableSaleMarkStruc.TextBox1.Text)
		ConfInventoryIxdatix.EnablePurchaseMarkupStructure = MasterYesNo2TrueFalse(txtEnablePurcMarkStruc.TextBox1.Text)
		
		
		' Discount and markup structures use "Grp" where the price list options use "Group". IDs 0
		' to 4 are stored in upconfig7 V18 to V21, and unmatched text leaves the previous ID.
		If txtSaleDiscStruc.TextBox1.Text = "All" Then
			ConfInventoryIxdatix.SaleDiscountStructure = 0
		ElseIf txtSaleDiscStruc.TextBox1.Text = "Party-Item Wise" Then 
			ConfInventoryIxdatix.SaleDiscountStructure = 1
		ElseIf txtSaleDiscStruc.TextBox1.Text = "Party-Item Grp Wise" Then 
			ConfInventoryIxdatix.SaleDiscountStructure = 2
		ElseIf txtSaleDiscStruc.TextBox1.Text = "Party Grp-Item Wise" Then 
			ConfInventoryIxdatix.SaleDiscountStructure = 3
		ElseIf txtSaleDiscStruc.TextBox1.Text = "Party Grp-Item Grp Wise" Then 
			ConfInventoryIxdatix.SaleDiscountStructure = 4
		End If
		
		If txtPurcDiscStruc.TextBox1.Text = "All" Then
			ConfInventoryIxdatix.PurchaseDiscountStructure = 0
		ElseIf txtPurcDiscStruc.TextBox1.Text = "Party-Item Wise" Then 
			ConfInventoryIxdatix.PurchaseDiscountStructure = 1
		ElseIf txtPurcDiscStruc.TextBox1.Text = "Party-Item Grp Wise" Then 
			ConfInventoryIxdatix.PurchaseDiscountStructure = 2
		ElseIf txtPurcDiscStruc.TextBox1.Text = "Party Grp-Item Wise" Then 
			ConfInventoryIxdatix.PurchaseDiscountStructure = 3
		ElseIf txtPurcDiscStruc.TextBox1.Text = "Party Grp-Item Grp Wise" Then 
			ConfInventoryIxdatix.PurchaseDiscountStructure = 4
		End If
		
		If txtSaleMarkStruc.TextBox1.Text = "All" Then
			ConfInventoryIxdatix.SaleMarkupStructure = 0
		ElseIf txtSaleMarkStruc.TextBox1.Text = "Party-Item Wise" Then 
			ConfInventoryIxdatix.SaleMarkupStructure = 1
		ElseIf txtSaleMarkStruc.TextBox1.Text = "Party-Item Grp Wise" Then 
			ConfInventoryIxdatix.SaleMarkupStructure = 2
		ElseIf txtSaleMarkStruc.TextBox1.Text = "Party Grp-Item Wise" Then 
			ConfInventoryIxdatix.SaleMarkupStructure = 3
		ElseIf txtSaleMarkStruc.TextBox1.Text = "Party Grp-Item Grp Wise" Then 
			ConfInventoryIxdatix.SaleMarkupStructure = 4
		End If
		
		If txtPurcMarkStruc.TextBox1.Text = "All" Then
			ConfInventoryIxdatix.PurchaseMarkupStructure = 0
		ElseIf txtPurcMarkStruc.TextBox1.Text = "Party-Item Wise" Then 
			ConfInventoryIxdatix.PurchaseMarkupStructure = 1
		ElseIf txtPurcMarkStruc.TextBox1.Text = "Party-Item Grp Wise" Then 
			ConfInventoryIxdatix.PurchaseMarkupStructure = 2
		ElseIf txtPurcMarkStruc.TextBox1.Text = "Party Grp-Item Wise" Then 
			ConfInventoryIxdatix.PurchaseMarkupStructure = 3
		ElseIf txtPurcMarkStruc.TextBox1.Text = "Party Grp-Item Grp Wise" Then 
			ConfInventoryIxdatix.PurchaseMarkupStructure = 4
		End If
		
		' The radio buttons are forced from the structure flag before being read. With the
		' structure on, the saved mode includes party-item wise; with it off, it includes the item
		' master default. Text other than "Y" or "N" leaves the buttons as the user left them. The
		' same pattern repeats at 956, 968 and 979.
		If txtEnableSaleDiscStruc.TextBox1.Text = "Y" Then
			SalePartyDiscItemWise.Checked = True
		End If
		If txtEnableSaleDiscStruc.TextBox1.Text = "N" Then
			SaleModeDiscDefMaster.Checked = True
		End If
		
		ConfInventoryIxdatix.udtInvDiscountConfigDet.SaleDiscMode_DefItemMaster = SaleModeDiscDefMaster.Checked
		ConfInventoryIxdatix.udtInvDiscountConfigDet.SaleDiscMode_SamePartySameItem = SaleSameDiscPartySameItem.Checked
		ConfInventoryIxdatix.udtInvDiscountConfigDet.SaleDiscMode_AnyPartySameItem = SaleAnyDiscPartySameItem.Checked
		ConfInventoryIxdatix.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise = SalePartyDiscItemWise.Checked
		
		If txtEnablePurcDiscStruc.TextBox1.Text = "Y" Then
			PurPartyDiscItemWise.Checked = True
		End If
		If txtEnablePurcDiscStruc.TextBox1.Text = "N" Then
			PurModeDiscDefMaster.Checked = True
		End If
		
		ConfInventoryIxdatix.udtInvDiscountConfigDet.PurDiscMode_DefItemMaster = PurModeDiscDefMaster.Checked
		ConfInventoryIxdatix.udtInvDiscountConfigDet.PurDiscMode_SamePartySameItem = PurSameDiscPartySameItem.Checked
		ConfInventoryIxdatix.udtInvDiscountConfigDet.PurDiscMode_AnyPartySameItem = PurAnyDiscPartySameItem.Checked
		ConfInventoryIxdatix.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise = PurPartyDiscItemWise.Checked
		
		If txtEnableSaleMarkStruc.TextBox1.Text = "Y" Then
			SalePartyMarkItemWise.Checked = True
		End If
		If txtEnableSaleMarkStruc.TextBox1.Text = "N" Then
			SaleModeMarkDefMaster.Checked = True
		End If
		ConfInventoryIxdatix.udtInvMarkupConfigDet.SaleMarkupMode_DefItemMaster = SaleModeMarkDefMaster.Checked
		ConfInventoryIxdatix.udtInvMarkupConfigDet.SaleMarkupMode_SamePartySameItem = SaleSameMarkPartySameItem.Checked
		ConfInventoryIxdatix.udtInvMarkupConfigDet.SaleMarkupMode_AnyPartySameItem = SaleAnyMarkPartySameItem.Checked
		ConfInventoryIxdatix.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise = SalePartyMarkItemWise.Checked
		
		If txtEnablePurcMarkStruc.TextBox1.Text = "Y" Then
			PurPartyMarkItemWise.Checked = True
		End If
		If txtEnablePurcMarkStruc.TextBox1.Text = "N" Then
			PurModeMarkDefMaster.Checked = True
		End If
		ConfInventoryIxdatix.udtInvMarkupConfigDet.PurMarkupMode_DefItemMaster = PurModeMarkDefMaster.Checked
		ConfInventoryIxdatix.udtInvMarkupConfigDet.PurMarkupMode_SamePartySameItem = PurSameMarkPartySameItem.Checked
		ConfInventoryIxdatix.udtInvMarkupConfigDet.PurMarkupMode_AnyPartySameItem = PurAnyMarkPartySameItem.Checked
		ConfInventoryIxdatix.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise = PurPartyMarkItemWise.Checked
		
		'-------------work starter------------------------------------------------------------
		
		ConfInventoryIxdatix.EnableProcessManagement = MasterYesNo2TrueFalse(txtEnableProcessManagement.TextBox1.Text)
		ConfInventoryIxdatix.EnableWorkOrder = MasterYesNo2TrueFalse(txtEnableWorkOrder.TextBox1.Text)
		ConfInventoryIxdatix.EnableSchemes = MasterYesNo2TrueFalse(txtEnableSchemes.TextBox1.Text)
        ConfInventoryIxdatix.AutoStkJournalSeries = C_MS.MasterSeriesName2Code(txtStkJournalSeries.TextBox1.Text, 8)
		
		'-------------work starter------------------------------------------------------------
		
		'******Schemes*********
		
		If txtSchemesType.TextBox1.Text = "Single Voucher Schemes" Then
			' Text matching none of the three scheme types leaves SchemesType unchanged.
			ConfInventoryIxdatix.SchemesType = SingleVchSchemes
		End If
		If txtSchemesType.TextBox1.Text = "Target Based Schemes" Then
			ConfInventoryIxdatix.SchemesType = TargetBasedSchemes
		End If
		If txtSchemesType.TextBox1.Text = "Both Type of Schemes" Then
			ConfInventoryIxdatix.SchemesType = BothTypeOfSchemes
		End If
		
		' This flag is saved for both "Y" and "N", unlike SeriesConfig b89 at 30.
		ConfInventoryIxdatix.EnableJobCardNo = MasterYesNo2TrueFalse(txtJobCardNo.TextBox1.Text)
		ConfInventoryIxdatix.EnablePartyWiseItemList = MasterYesNo2TrueFalse(txtEnablePartyWiseItemList.TextBox1.Text)
		
		' Many fields copied into upconfig6 to upconfig9 are not set from controls here. They
		' carry whatever ConfInventoryIxdatix already held when Save was clicked.
		upconfig6.MasterCode = ConfInventoryIxdatix.MasterCode 'Common for All
		upconfig6.MasterType = ConfInventoryIxdatix.MasterType 'Specifiec for each config
		
		upconfig6.B1 = ConfInventoryIxdatix.EnableMultiGodown
		upconfig6.B2 = ConfInventoryIxdatix.ParameterDetails
		upconfig6.B3 = ConfInventoryIxdatix.SerialNoWiseDetails
		upconfig6.B4 = ConfInventoryIxdatix.MRPWiseDetails
		upconfig6.B5 = ConfInventoryIxdatix.AccountingPureInventoryVch
		upconfig6.B6 = ConfInventoryIxdatix.ItemAddCategory
		upconfig6.B7 = ConfInventoryIxdatix.MaintainDrugLicence
		upconfig6.B8 = ConfInventoryIxdatix.MaintainSeparateBillQty
		upconfig6.B9 = ConfInventoryIxdatix.SeparateStkUpdationInDualVch
		upconfig6.B10 = ConfInventoryIxdatix.SeparateStkValuationMethodForItems
		upconfig6.B11 = ConfInventoryIxdatix.AllowPurcRetInPurVch
		upconfig6.B12 = ConfInventoryIxdatix.AllowSaleRetInSalesVch
		upconfig6.B13 = ConfInventoryIxdatix.ShowLastTransactionDuringSale
		upconfig6.B14 = ConfInventoryIxdatix.ShowLastTransactionDuringPurchase
		upconfig6.B15 = ConfInventoryIxdatix.EnableFreeQtyinVch
		upconfig6.B16 = ConfInventoryIxdatix.AllocateAdditionalExpensesVchWise
		upconfig6.B17 = ConfInventoryIxdatix.ShowItemsCurrentBalanceVchEntry
		upconfig6.B18 = ConfInventoryIxdatix.SkipItemDefaultPriceVchModification
		upconfig6.B19 = ConfInventoryIxdatix.HideConFactor
        upconfig6.B20 = ConfInventoryIxdatix.EnableItmImage
		upconfig6.B21 = ConfInventoryIxdatix.EnableItmVchImage
		upconfig6.B22 = ConfInventoryIxdatix.EnablePartywiseItems
		upconfig6.B23 = ConfInventoryIxdatix.AllocateExpensesPurToItem
		
		upconfig6.B24 = ConfInventoryIxdatix.EnableSalePurcQuotation
		upconfig6.B25 = ConfInventoryIxdatix.EnableSalePurOrder
		upconfig6.B26 = ConfInventoryIxdatix.EnableSalePurChallan
		
		upconfig6.B27 = ConfInventoryIxdatix.EnableJobWork
		upconfig6.B28 = ConfInventoryIxdatix.EnableIndent
		upconfig6.B29 = ConfInventoryIxdatix.EnablePurchasePlanning
		upconfig6.B30 = ConfInventoryIxdatix.EnableManufactureFeatures
		upconfig6.B31 = ConfInventoryIxdatix.CarryPendingMI_RecToNextFY
		
		upconfig6.B32 = ConfInventoryIxdatix.EnableItemWiseDiscount
		upconfig6.B33 = ConfInventoryIxdatix.EnableItemWiseMarkup
		upconfig6.B34 = ConfInventoryIxdatix.EnableDateWiseItemPricing
		upconfig6.B35 = ConfInventoryIxdatix.EnableBin
		upconfig6.B36 = ConfInventoryIxdatix.EnableBatch
		upconfig6.B37 = ConfInventoryIxdatix.EnableAutoAlias
		upconfig6.B38 = ConfInventoryIxdatix.ShowInvBalTillVchDate
		upconfig6.B39 = ConfInventoryIxdatix.EnableBundle
		upconfig6.B40 = ConfInventoryIxdatix.AllocateAddExpenseCost
		upconfig6.B41 = ConfInventoryIxdatix.AllocateCostFactors
		upconfig6.B42 = ConfInventoryIxdatix.SalePriceMode_UpdatePrice
		upconfig6.B43 = ConfInventoryIxdatix.PurPriceMode_UpdatePrice
		upconfig6.B44 = ConfInventoryIxdatix.EnableNotional
		upconfig6.B45 = ConfInventoryIxdatix.EnableItemWisePendingRefReceiptNote
		upconfig6.B46 = ConfInventoryIxdatix.EnableItemWisePendingRefReturnMaterial
		
		upconfig6.B47 = ConfInventoryIxdatix.CalSaleFromPurcPrice
		upconfig6.B48 = ConfInventoryIxdatix.EnablePurcQuotation
		upconfig6.B49 = ConfInventoryIxdatix.EnablePurcOrder
		upconfig6.B50 = ConfInventoryIxdatix.EnablePurcChallan
		upconfig6.B51 = ConfInventoryIxdatix.EnableJobWorkOutSite
		upconfig6.B52 = ConfInventoryIxdatix.EnableStockJournalEntryInSaleVch
		upconfig6.B53 = ConfInventoryIxdatix.EnablePackingList
		upconfig6.B54 = ConfInventoryIxdatix.EnableQtySystem
		upconfig6.B55 = ConfInventoryIxdatix.EnableGatePassSystem
		upconfig6.B56 = ConfInventoryIxdatix.EnableInternalChalanSystem
		
		upconfig6.B57 = ConfInventoryIxdatix.AltUnit
		upconfig6.B58 = ConfInventoryIxdatix.SubUnit
		
		upconfig6.B59 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_DefItemMaster
		upconfig6.B60 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise
		upconfig6.B61 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_SamePartySameItem
		upconfig6.B62 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_AnyPartySameItem
		upconfig6.B63 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList
		
		upconfig6.B64 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_DefItemMaster
		upconfig6.B65 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise
		upconfig6.B66 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_SamePartySameItem
		upconfig6.B67 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_AnyPartySameItem
		upconfig6.B68 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList
		
		upconfig6.B69 = ConfInventoryIxdatix.udtInvDiscountConfigDet.SaleDiscMode_DefItemMaster
		upconfig6.B70 = ConfInventoryIxdatix.udtInvDiscountConfigDet.SaleDiscMode_SamePartySameItem
		upconfig6.B71 = ConfInventoryIxdatix.udtInvDiscountConfigDet.SaleDiscMode_AnyPartySameItem
		upconfig6.B72 = ConfInventoryIxdatix.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise

		upconfig6.B73 = ConfInventoryIxdatix.udtInvDiscountConfigDet.PurDiscMode_DefItemMaster
		upconfig6.B74 = ConfInventoryIxdatix.udtInvDiscountConfigDet.PurDiscMode_SamePartySameItem
		upconfig6.B75 = ConfInventoryIxdatix.udtInvDiscountConfigDet.PurDiscMode_AnyPartySameItem
		upconfig6.B76 = ConfInventoryIxdatix.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise
		
		upconfig6.B77 = ConfInventoryIxdatix.udtInvMarkupConfigDet.SaleMarkupMode_DefItemMaster
		upconfig6.B78 = ConfInventoryIxdatix.udtInvMarkupConfigDet.SaleMarkupMode_SamePartySameItem
		upconfig6.B79 = ConfInventoryIxdatix.udtInvMarkupConfigDet.SaleMarkupMode_AnyPartySameItem
		upconfig6.B80 = ConfInventoryIxdatix.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise

		upconfig6.B81 = ConfInventoryIxdatix.udtInvMarkupConfigDet.PurMarkupMode_DefItemMaster
		upconfig6.B82 = ConfInventoryIxdatix.udtInvMarkupConfigDet.PurMarkupMode_SamePartySameItem
		upconfig6.B83 = ConfInventoryIxdatix.udtInvMarkupConfigDet.PurMarkupMode_AnyPartySameItem
		upconfig6.B84 = ConfInventoryIxdatix.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise
		
        upconfig6.B85 = ConfInventoryIxdatix.udtInvSaleQuotationDet.EnableQuotaionRef
        upconfig6.B86 = ConfInventoryIxdatix.udtInvSaleQuotationDet.ShowPendingTillDate
        upconfig6.B87 = ConfInventoryIxdatix.udtInvSaleQuotationDet.EnablePendingSaleQuotation
        upconfig6.B88 = ConfInventoryIxdatix.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote

        upconfig6.B89 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.PQEnableQuotaionRef
        upconfig6.B90 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.PQShowPendingTillDate
        upconfig6.B91 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation
        upconfig6.B92 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote

        upconfig6.B93 = ConfInventoryIxdatix.udtInvSaleOrderDet.EnablePaymentTerm
        upconfig6.B94 = ConfInventoryIxdatix.udtInvSaleOrderDet.AutoCreateAdjOrdReference
        upconfig6.B95 = ConfInventoryIxdatix.udtInvSaleOrderDet.ShowPendingOrderTillVchDate
        upconfig6.B96 = ConfInventoryIxdatix.udtInvSaleOrderDet.EnablePendingSaleOrder
        upconfig6.B97 = ConfInventoryIxdatix.udtInvSaleOrderDet.EnableSaleOrderOpenOrder
        upconfig6.B98 = ConfInventoryIxdatix.udtInvSaleOrderDet.RestrictSalesChallanWOOrder
        upconfig6.B99 = ConfInventoryIxdatix.udtInvSaleOrderDet.RestrictSOModificationAfterSale


		
		upconfig6.B100 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.MaintainSaleDefaultMultiPrice
        upconfig6.B101 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.MaintainPurcDefaultMultiPrice


		upconfig6.V1 = ConfInventoryIxdatix.StkValueMethod
		upconfig6.V2 = ConfInventoryIxdatix.TagStkAccWith
		upconfig6.V3 = ConfInventoryIxdatix.TagSalePurAcc
		upconfig6.V4 = ConfInventoryIxdatix.PickItemSizeInformation
		upconfig6.V5 = ConfInventoryIxdatix.ShowLastSaleNumberLastVch
		upconfig6.V6 = ConfInventoryIxdatix.ShowLastPurchNumberLastVch
		upconfig6.V7 = ConfInventoryIxdatix.QtyDecimal
		upconfig6.V8 = ConfInventoryIxdatix.ItemPriceDecimal
		upconfig6.V9 = ConfInventoryIxdatix.ItemDiscountPriceDecimal
		upconfig6.V10 = ConfInventoryIxdatix.AltQtyDecimal
		upconfig6.V11 = ConfInventoryIxdatix.SubUnitDecimal
		upconfig6.V12 = ConfInventoryIxdatix.ItemImageBasis
		upconfig6.V13 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartySaleStructureID
		upconfig6.V14 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PartyPurStructureID
		
		upconfig6.V15 = ConfInventoryIxdatix.udtInvSaleQuotationDet.PriceQutationPick
		upconfig6.V16 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.PQPriceQutationPick
		
		upconfig6.V17 = ConfInventoryIxdatix.udtInvSaleOrderDet.PickingOrderPrice
		upconfig6.V18 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.POPickingOrderPrice
		
		upconfig6.V19 = ConfInventoryIxdatix.udtInvSaleChalanDet.PickingChallanPrice
		upconfig6.V20 = ConfInventoryIxdatix.udtInvPurchaseChalanDet.PCPickingChallanPrice
		upconfig6.V21 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_PickingOrderPrice
		
		' v22 to v24 are the same members as V22 to V24, because VB names are case-insensitive.
		upconfig6.v22 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_PickChargesFrom
		upconfig6.v23 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_PickingOrderPrice
		upconfig6.v24 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom
		
		upconfig6.V25 = ConfInventoryIxdatix.udtInvParameterDet.NumberofParameter
		upconfig6.V26 = ConfInventoryIxdatix.udtInvParameterDet.NumberofPriceFld
		upconfig6.V27 = ConfInventoryIxdatix.udtInvBatchDet.PriceFld
		upconfig6.V28 = ConfInventoryIxdatix.udtInvBatchDet.ManufatureDateType
		upconfig6.V29 = ConfInventoryIxdatix.udtInvBatchDet.ExpiryDateType
		upconfig6.V30 = ConfInventoryIxdatix.udtInvBatchDet.AllowIssuedExpired
		upconfig6.V31 = ConfInventoryIxdatix.udtInvBatchDet.AllowNegativeStk
		upconfig6.V32 = ConfInventoryIxdatix.udtInvSerialNoDet.NumberofPriceFld
		upconfig6.V33 = ConfInventoryIxdatix.udtInvSerialNoDet.PurchaseRowColumnCursor
		upconfig6.V34 = ConfInventoryIxdatix.udtInvSerialNoDet.SalesRowColumnCursor
		upconfig6.V35 = ConfInventoryIxdatix.udtInvMRPDet.NoofSalePriceFld
		upconfig6.V36 = ConfInventoryIxdatix.udtInvBundleDet.ModeOfBundle
		upconfig6.V37 = ConfInventoryIxdatix.udtInvBundleDet.StartNo
		upconfig6.V38 = ConfInventoryIxdatix.udtInvBundleDet.TotalLength
		upconfig6.V39 = ConfInventoryIxdatix.udtInvBundleDet.BundlePriceFld
		upconfig6.V40 = ConfInventoryIxdatix.udtInvAutoAliasDet.StartNumber
		upconfig6.V41 = ConfInventoryIxdatix.udtInvAutoAliasDet.TotalLength
		upconfig6.V42 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode
		upconfig6.V43 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
		upconfig6.V44 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat
		upconfig6.V45 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterSettingDet.SrNo
		
		upconfig6.V46 = ConfInventoryIxdatix.udtInvBatchDet.NoOfDescription
		upconfig6.V47 = ConfInventoryIxdatix.udtInvSerialNoDet.DescriptionNumber
		upconfig6.V48 = ConfInventoryIxdatix.udtInvSerialNoDet.AutoGenerateStartingNumber
		upconfig6.V49 = ConfInventoryIxdatix.udtInvSerialNoDet.AutoGenerateFrequency
		upconfig6.V50 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch
		
        upconfig6.V51 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat
        upconfig6.V52 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat
        upconfig6.V53 = ConfInventoryIxdatix.udtInvSaleQuotationDet.SaleQuotationPartyList
        upconfig6.V54 = ConfInventoryIxdatix.udtInvSaleQuotationDet.SaleQuotationItemList
        upconfig6.V55 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.PurchQuotationPartyList
        upconfig6.V56 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.PurchQuotationItemList
        upconfig6.V57 = ConfInventoryIxdatix.udtInvSaleOrderDet.SaleOrderPartyList
        upconfig6.V58 = ConfInventoryIxdatix.udtInvSaleOrderDet.SaleOrderItemList
        upconfig6.V59 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.PurchOrderPartyList
        upconfig6.V60 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.PurchOrderItemList

        ' This holds the series code looked up at 995 from txtStkJournalSeries.
        upconfig6.V61 = ConfInventoryIxdatix.AutoStkJournalSeries
        upconfig6.V62 = ConfInventoryIxdatix.udtInvParameterDet.MaintainParaGridSetting
        upconfig6.V63 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_DefaultItem
        upconfig6.V64 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_DefaultItem
        upconfig6.V65 = ConfInventoryIxdatix.udtInvWorkOrderDet.BasedOn
        upconfig6.V66 = ConfInventoryIxdatix.udtInvSaleOrderDet.ConsolidatePickingOrders
        upconfig6.V67 = ConfInventoryIxdatix.udtInvWorkOrderDet.AdjustWORefProdVchGrp
        upconfig6.V68 = ConfInventoryIxdatix.SchemesType
        upconfig6.V69 = ConfInventoryIxdatix.udtInvJobCardDet.StartingNo
        upconfig6.V70 = ConfInventoryIxdatix.udtInvJobCardDet.JobCardType
		
        upconfig6.V71 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.POConsolidatePickingOrders
        upconfig6.V72 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_ConsolidatePickingOrders
        upconfig6.V73 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_ConsolidatePickingOrders
        upconfig6.V74 = ConfInventoryIxdatix.udtInvSaleChalanDet.ConsolidatePickingChallan
        upconfig6.V75 = ConfInventoryIxdatix.udtInvPurchaseChalanDet.PCConsolidatePickingChallan
		upconfig6.V76 = ConfInventoryIxdatix.udtInvSaleQuotationDet.EnableItemPickingFromSaleQuotation
		upconfig6.V77 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.EnableItemPickingFromPurchaseQuotation
		
		upconfig6.V78 = ConfInventoryIxdatix.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise
		upconfig6.V79 = ConfInventoryIxdatix.udtInvIndentDet.IndentConsolidatedItemWise
		upconfig6.V80 = ConfInventoryIxdatix.udtInvICSystemDet.InternalChalanConsolidated
		
		upconfig6.V81 = ConfInventoryIxdatix.udtInvBatchDet.AutoGenerateStartingNumber
		upconfig6.V82 = ConfInventoryIxdatix.udtInvBatchDet.AutoGenerateFrequency
		
		upconfig6.T1 = ConfInventoryIxdatix.ImgItmFolder.Replace("'", "''")
		upconfig6.T2 = ConfInventoryIxdatix.udtInvParameterDet.ParameterSalePriceName1.Replace("'", "''")
        upconfig6.T3 = ConfInventoryIxdatix.udtInvParameterDet.ParameterSalePriceName2.Replace("'", "''")
        upconfig6.T4 = ConfInventoryIxdatix.udtInvParameterDet.ParameterSalePriceName3.Replace("'", "''")
        upconfig6.T5 = ConfInventoryIxdatix.udtInvBatchDet.BatchSalePriceName1.Replace("'", "''")
        upconfig6.T6 = ConfInventoryIxdatix.udtInvBatchDet.BatchSalePriceName2.Replace("'", "''")
        upconfig6.T7 = ConfInventoryIxdatix.udtInvBatchDet.BatchSalePriceName3.Replace("'", "''")
        upconfig6.T8 = ConfInventoryIxdatix.udtInvBatchDet.DrugLic1.Replace("'", "''")
        upconfig6.T9 = ConfInventoryIxdatix.udtInvBatchDet.DrugLic2.Replace("'", "''")
        upconfig6.T10 = ConfInventoryIxdatix.udtInvBatchDet.WarningShown.Replace("'", "''")
        upconfig6.T11 = ConfInventoryIxdatix.udtInvSerialNoDet.SerialNoSalePriceName1.Replace("'", "''")
        upconfig6.T12 = ConfInventoryIxdatix.udtInvSerialNoDet.SerialNoSalePriceName2.Replace("'", "''")
        upconfig6.T13 = ConfInventoryIxdatix.udtInvSerialNoDet.SerialNoSalePriceName3.Replace("'", "''")
        upconfig6.T14 = ConfInventoryIxdatix.udtInvSerialNoDet.MaintainImagePath.Replace("'", "''")
        upconfig6.T15 = ConfInventoryIxdatix.udtInvMRPDet.MRPSalePriceName1.Replace("'", "''")
        upconfig6.T16 = ConfInventoryIxdatix.udtInvMRPDet.MRPSalePriceName2.Replace("'", "''")
        upconfig6.T17 = ConfInventoryIxdatix.udtInvMRPDet.MRPSalePriceName3.Replace("'", "''")
        upconfig6.T18 = ConfInventoryIxdatix.udtInvAutoAliasDet.PaddingChr.Replace("'", "''")
        upconfig6.T19 = ConfInventoryIxdatix.udtInvAutoAliasDet.Prefix.Replace("'", "''")
        upconfig6.T20 = ConfInventoryIxdatix.udtInvAutoAliasDet.Suffix.Replace("'", "''")
        upconfig6.T21 = ConfInventoryIxdatix.udtInvBundleDet.BundleSPName1.Replace("'", "''")
        upconfig6.T22 = ConfInventoryIxdatix.udtInvBundleDet.BundleSPName2.Replace("'", "''")
        upconfig6.T23 = ConfInventoryIxdatix.udtInvBundleDet.BundleSPName3.Replace("'", "''")
        upconfig6.T24 = ConfInventoryIxdatix.udtInvBundleDet.BundleImagePath.Replace("'", "''")
		upconfig6.T25 = ConfInventoryIxdatix.udtInvBundleDet.BundleDisplayName.Replace("'", "''")
		upconfig6.T26 = ConfInventoryIxdatix.udtInvBundleDet.Prefix.Replace("'", "''")
		upconfig6.T27 = ConfInventoryIxdatix.udtInvBundleDet.Suffix.Replace("'", "''")
		upconfig6.T28 = ConfInventoryIxdatix.udtInvBundleDet.PaddingChr.Replace("'", "''")
        upconfig6.T29 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix.Replace("'", "''")
        upconfig6.T30 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath.Replace("'", "''")
		upconfig6.T31 = ConfInventoryIxdatix.udtInvParameterDet.LotNoImagePath
		upconfig6.T32 = ConfInventoryIxdatix.udtInvJobCardDet.Prefix.Replace("'", "''")
		upconfig6.T33 = ConfInventoryIxdatix.udtInvJobCardDet.Sufix.Replace("'", "''")
        upconfig6.T34 = ConfInventoryIxdatix.udtInvParameterDet.ParameterNarration.Replace("'", "''")
		
		C_Config.SaveConfiguration(upconfig6)
		
		
		KpBackScreen1.ProgBar.Value = 40
		System.Windows.Forms.Application.DoEvents()
		
		
		' upconfig6 to upconfig9 all use MasterCode 6 and differ only in MasterType
		' (TypeConfigInventory, 5, 4, 3). Together they hold the inventory settings, so changing a
		' MasterType here moves a whole block of settings to another record.
		upconfig7.MasterCode = 6 'Common for All
		upconfig7.MasterType = 5 'Specifiec for each config
		
		' B17, B24 and B34 are not written in this record.
		upconfig7.B1 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.EnablePaymentTerm
        upconfig7.B2 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.POAutoCreateAdjOrdReference
        upconfig7.B3 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.POShowPendingOrderTillVchDate
        upconfig7.B4 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.EnablePendingPurchOrder
        upconfig7.B5 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder
        upconfig7.B6 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder
        upconfig7.B7 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.RestrictPOModificationAfterPurc
        upconfig7.B8 = ConfInventoryIxdatix.EnableCustLoyalityPoint
		upconfig7.B9 = ConfInventoryIxdatix.udtInvSaleChalanDet.AutoCreateAdjChallanRef
		upconfig7.B10 = ConfInventoryIxdatix.udtInvSaleChalanDet.ShowPendingChallanPick
		upconfig7.B11 = ConfInventoryIxdatix.udtInvSaleChalanDet.EnablePendingSaleChallan
		upconfig7.B12 = ConfInventoryIxdatix.udtInvSaleChalanDet.EnableDelevryNoteBeforeSale
		upconfig7.B13 = ConfInventoryIxdatix.udtInvSaleChalanDet.EnableDelevryNoteAfterSale
        upconfig7.B14 = ConfInventoryIxdatix.udtInvSaleChalanDet.RestrictSalesWOChallan
        upconfig7.B15 = ConfInventoryIxdatix.udtInvSaleChalanDet.RestrictSaleReturnWOChallan
        upconfig7.B16 = ConfInventoryIxdatix.udtInvSaleChalanDet.SkipDefPriceSaleChallan

        upconfig7.B18 = ConfInventoryIxdatix.udtInvPurchaseChalanDet.PCAutoCreateAdjChallanRef
		upconfig7.B19 = ConfInventoryIxdatix.udtInvPurchaseChalanDet.PCShowPendingChallanPick
		upconfig7.B20 = ConfInventoryIxdatix.udtInvPurchaseChalanDet.EnablePendingPurchChallan
		upconfig7.B21 = ConfInventoryIxdatix.udtInvPurchaseChalanDet.RestrictPurcWOChallan
		upconfig7.B22 = ConfInventoryIxdatix.udtInvPurchaseChalanDet.RestrictPurReturnWOChallan
        upconfig7.B23 = ConfInventoryIxdatix.udtInvPurchaseChalanDet.SkipDefPricePurcChallan

        upconfig7.B25 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_RestrictSalesChallanWOOrder
		upconfig7.B26 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_RestrictJOModificationAfterSale
		upconfig7.B27 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_AutoCreateAdjOrdReference
		upconfig7.B28 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_ShowPendingOrderTillVchDate
		upconfig7.B29 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_EnablePendingOrderItemWise
		upconfig7.B30 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobOrderIn
		upconfig7.B31 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_MaintainWastage
		upconfig7.B32 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_TrackPorcessWiseOutPut
		upconfig7.B33 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_EnableBillRefForMR
		
		upconfig7.B35 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_RestrictSalesChallanWOOrder
		upconfig7.B36 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_RestrictJOModificationAfterPurc
		upconfig7.B37 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_AutoCreateAdjOrdReference
		upconfig7.B38 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_ShowPendingOrderTillVchDate
		upconfig7.B39 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_EnablePendingOrderItemWise
		upconfig7.B40 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobOrderOut
		upconfig7.B41 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer
		upconfig7.B42 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_MaintainWastage
		upconfig7.B43 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_TrackPorcessWiseOutPut
		upconfig7.B44 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_JobTranfQty
		upconfig7.B45 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_EnablePurcRefForMR
		
		upconfig7.B46 = ConfInventoryIxdatix.udtInvIndentDet.EnablepurcRequition
		upconfig7.B47 = ConfInventoryIxdatix.udtInvIndentDet.RistrictStkTransferWithoutIndent
		upconfig7.B48 = ConfInventoryIxdatix.udtInvIndentDet.AutoCreateAdjIndentRef
		upconfig7.B49 = ConfInventoryIxdatix.udtInvIndentDet.PendingIndentTillDate
		upconfig7.B50 = ConfInventoryIxdatix.udtInvIndentDet.PendingChallanItemWise
		upconfig7.B51 = ConfInventoryIxdatix.udtInvIndentDet.RistrictModifyIndentAdjWithStkTransfer
		upconfig7.B52 = ConfInventoryIxdatix.udtInvIndentDet.EnableProductionOrder
		
		upconfig7.B53 = ConfInventoryIxdatix.udtInvManufFeatureDet.EnableBOMMarkup
		upconfig7.B54 = ConfInventoryIxdatix.EnableProcessManagement
		upconfig7.B55 = ConfInventoryIxdatix.udtInvManufFeatureDet.EnablePAltItemTagBom
		upconfig7.B56 = ConfInventoryIxdatix.udtInvManufFeatureDet.EnableProductionPlanning
		
		upconfig7.B57 = ConfInventoryIxdatix.udtInvMultiGodownDet.EnableItemLevelMC
		upconfig7.B58 = ConfInventoryIxdatix.udtInvMultiGodownDet.EnableItemLevelMCStkShow
		
		upconfig7.B59 = ConfInventoryIxdatix.udtInvBinDet.EnableBinStkINOutwardVch
		upconfig7.B60 = ConfInventoryIxdatix.udtInvBinDet.EnableBinStkInWardEmpty
		
		upconfig7.B61 = ConfInventoryIxdatix.udtInvParameterDet.MaintainRowWisePriceAmt
		upconfig7.B62 = ConfInventoryIxdatix.udtInvParameterDet.MaintainSalesPrice
		upconfig7.B63 = ConfInventoryIxdatix.udtInvParameterDet.MaintainMRP
		upconfig7.B64 = ConfInventoryIxdatix.udtInvParameterDet.MaintainDiscount
		upconfig7.B65 = ConfInventoryIxdatix.udtInvParameterDet.MaintainMarkup
		upconfig7.B66 = ConfInventoryIxdatix.udtInvParameterDet.MaintainNarration
		upconfig7.B67 = ConfInventoryIxdatix.udtInvParameterDet.EnforceFullQty
		upconfig7.B68 = ConfInventoryIxdatix.udtInvParameterDet.MaintainSupplierDetails
		upconfig7.B69 = ConfInventoryIxdatix.udtInvParameterDet.MaintainBarcode
		upconfig7.B70 = ConfInventoryIxdatix.udtInvParameterDet.MaintainDateWise
		upconfig7.B71 = ConfInventoryIxdatix.udtInvParameterDet.MaintainIncomingDateWise
		upconfig7.B72 = ConfInventoryIxdatix.udtInvParameterDet.MaintainLotNumber
		upconfig7.B73 = ConfInventoryIxdatix.udtInvParameterDet.MaintainCriticalLevelMC
        upconfig7.B74 = ConfInventoryIxdatix.udtInvParameterDet.EnableParameterPromptSalePrice
		upconfig7.B75 = ConfInventoryIxdatix.udtInvParameterDet.MaintainCriticalLevel
        upconfig7.B76 = ConfInventoryIxdatix.udtInvParameterDet.EnableParamterHSNCode
		upconfig7.B77 = ConfInventoryIxdatix.udtInvBatchDet.MaintainDrugLicence
		
		upconfig7.B78 = ConfInventoryIxdatix.udtInvBatchDet.MaintainDateWise
		upconfig7.B79 = ConfInventoryIxdatix.udtInvBatchDet.MaintainRowWiseAmt
		upconfig7.B80 = ConfInventoryIxdatix.udtInvBatchDet.MaintainDiscount
		upconfig7.B81 = ConfInventoryIxdatix.udtInvBatchDet.MaintainMarkup
		upconfig7.B82 = ConfInventoryIxdatix.udtInvBatchDet.MaintainManuFacturingDate
		upconfig7.B83 = ConfInventoryIxdatix.udtInvBatchDet.MaintainExpDate
		upconfig7.B84 = ConfInventoryIxdatix.udtInvBatchDet.MaintainSalePrice
        upconfig7.B85 = ConfInventoryIxdatix.udtInvBatchDet.MaintainMRP
		upconfig7.B86 = ConfInventoryIxdatix.udtInvBatchDet.MaintainNarration
		upconfig7.B87 = ConfInventoryIxdatix.udtInvBatchDet.MaintainDescription
		upconfig7.B88 = ConfInventoryIxdatix.udtInvBatchDet.CarryNegStkNextFY
		upconfig7.B89 = ConfInventoryIxdatix.udtInvBatchDet.CarryExpBatchesNextFY
		upconfig7.B90 = ConfInventoryIxdatix.udtInvBatchDet.ZeroStkBatchesApped
		upconfig7.B91 = ConfInventoryIxdatix.udtInvBatchDet.PenBatchesTillVchDate
		upconfig7.B92 = ConfInventoryIxdatix.udtInvBatchDet.EnforceFullQtyBatches
		upconfig7.B93 = ConfInventoryIxdatix.udtInvBatchDet.MaintainManufactureName
		upconfig7.B94 = ConfInventoryIxdatix.udtInvBatchDet.MaintainSupplier
		upconfig7.B95 = ConfInventoryIxdatix.udtInvBatchDet.PickVchNoIn
		upconfig7.B96 = ConfInventoryIxdatix.udtInvBatchDet.BatchConfig
        upconfig7.B97 = ConfInventoryIxdatix.udtInvBatchDet.EnableBatchPromptSalePrice
		
		upconfig7.B98 = ConfInventoryIxdatix.udtInvMRPDet.MaintainSalePrice
		upconfig7.B99 = ConfInventoryIxdatix.udtInvMRPDet.MaintainZeroQty
		upconfig7.B100 = ConfInventoryIxdatix.udtInvMRPDet.MaintainGrpMRP
        upconfig7.B101 = ConfInventoryIxdatix.udtInvMRPDet.EnableMRPPromptSalePrice

		upconfig7.V1 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption
		upconfig7.V2 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLines
		upconfig7.V3 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption
		upconfig7.V4 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLines
		upconfig7.V5 = ConfInventoryIxdatix.udtInvProcessManageDet.DefaultAccount
		upconfig7.V6 = ConfInventoryIxdatix.udtInvProcessManageDet.LabourChargesAppiedOn
		upconfig7.V7 = ConfInventoryIxdatix.udtInvProcessManageDet.LabourChargesMarkup
      
        upconfig7.V8 = ConfInventoryIxdatix.udtInvQCModuleDet.QCType
		upconfig7.V9 = ConfInventoryIxdatix.udtInvCalSaleFromPurchDet.PickProfitValueFrom
		upconfig7.V10 = ConfInventoryIxdatix.udtInvCalSaleFromPurchDet.PriceUpdate
		upconfig7.V11 = ConfInventoryIxdatix.udtInvCalSaleFromPurchDet.GPDefaultValueSP1
		upconfig7.V12 = ConfInventoryIxdatix.udtInvCalSaleFromPurchDet.GPDefaultValueSP2
		upconfig7.V13 = ConfInventoryIxdatix.udtInvCalSaleFromPurchDet.GPDefaultValueSP3
        upconfig7.V14 = ConfInventoryIxdatix.udtInvCalSaleFromPurchDet.ProfitBasis
		upconfig7.V15 = ConfInventoryIxdatix.udtInvParameterDet.ParameterNegativeWarning
        upconfig7.V16 = ConfInventoryIxdatix.udtInvCalSaleFromPurchDet.GPDefaultValueMRP
		upconfig7.V17 = ConfInventoryIxdatix.udtInvParameterDet.LotNoConfig
		upconfig7.V18 = ConfInventoryIxdatix.SaleDiscountStructure
		upconfig7.V19 = ConfInventoryIxdatix.PurchaseDiscountStructure
        upconfig7.V20 = ConfInventoryIxdatix.SaleMarkupStructure
        upconfig7.V21 = ConfInventoryIxdatix.PurchaseMarkupStructure

		
		' T1 to T25 take indices 0 to 24 of the sale line names, and T26 to T50 take the same
		' indices of the purchase names. Both arrays therefore need at least 25 elements and no
		' Nothing entry, or the assignment throws.
		upconfig7.T1 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(0).Replace("'", "''")
		upconfig7.T2 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(1).Replace("'", "''")
		upconfig7.T3 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(2).Replace("'", "''")
		upconfig7.T4 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(3).Replace("'", "''")
		upconfig7.T5 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(4).Replace("'", "''")
        upconfig7.T6 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(5).Replace("'", "''")
        upconfig7.T7 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(6).Replace("'", "''")
        upconfig7.T8 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(7).Replace("'", "''")
        upconfig7.T9 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(8).Replace("'", "''")
        upconfig7.T10 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(9).Replace("'", "''")
        upconfig7.T11 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(10).Replace("'", "''")
        upconfig7.T12 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(11).Replace("'", "''")
        upconfig7.T13 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(12).Replace("'", "''")
        upconfig7.T14 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(13).Replace("'", "''")
        upconfig7.T15 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(14).Replace("'", "''")
        upconfig7.T16 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(15).Replace("'", "''")
        upconfig7.T17 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(16).Replace("'", "''")
        upconfig7.T18 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(17).Replace("'", "''")
        upconfig7.T19 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(18).Replace("'", "''")
        upconfig7.T20 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(19).Replace("'", "''")
        upconfig7.T21 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(20).Replace("'", "''")
        upconfig7.T22 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(21).Replace("'", "''")
        upconfig7.T23 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(22).Replace("'", "''")
        upconfig7.T24 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(23).Replace("'", "''")
        upconfig7.T25 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(24).Replace("'", "''")

        upconfig7.T26 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(0).Replace("'", "''")
        upconfig7.T27 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(1).Replace("'", "''")
        upconfig7.T28 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(2).Replace("'", "''")
        upconfig7.T29 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(3).Replace("'", "''")
        upconfig7.T30 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(4).Replace("'", "''")
        upconfig7.T31 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(5).Replace("'", "''")
        upconfig7.T32 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(6).Replace("'", "''")
        upconfig7.T33 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(7).Replace("'", "''")
        upconfig7.T34 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(8).Replace("'", "''")
        upconfig7.T35 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(9).Replace("'", "''")
        upconfig7.T36 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(10).Replace("'", "''")
        upconfig7.T37 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(11).Replace("'", "''")
        upconfig7.T38 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(12).Replace("'", "''")
        upconfig7.T39 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(13).Replace("'", "''")
        upconfig7.T40 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(14).Replace("'", "''")
        upconfig7.T41 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(15).Replace("'", "''")
        upconfig7.T42 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(16).Replace("'", "''")
        upconfig7.T43 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(17).Replace("'", "''")
        upconfig7.T44 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(18).Replace("'", "''")
        upconfig7.T45 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(19).Replace("'", "''")
        upconfig7.T46 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(20).Replace("'", "''")
        upconfig7.T47 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(21).Replace("'", "''")
        upconfig7.T48 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(22).Replace("'", "''")
        upconfig7.T49 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(23).Replace("'", "''")
        upconfig7.T50 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(24).Replace("'", "''")

        C_Config.SaveConfiguration(upconfig7)

        KpBackScreen1.ProgBar.Value = 45
        System.Windows.Forms.Application.DoEvents()
		
		upconfig8.MasterCode = 6 'Common for All
		upconfig8.MasterType = 4 'Specifiec for each config
		
		upconfig8.B1 = ConfInventoryIxdatix.udtInvSerialNoDet.MaintainSalePrice
		upconfig8.B2 = ConfInventoryIxdatix.udtInvSerialNoDet.MaintainMRP
		upconfig8.B3 = ConfInventoryIxdatix.udtInvSerialNoDet.MaintainAltSubQty
		upconfig8.B4 = ConfInventoryIxdatix.udtInvSerialNoDet.MaintainDescription
		upconfig8.B5 = ConfInventoryIxdatix.udtInvSerialNoDet.AutoGenerated
		upconfig8.B6 = ConfInventoryIxdatix.udtInvSerialNoDet.PickSerialNoMC
		upconfig8.B7 = ConfInventoryIxdatix.udtInvSerialNoDet.FullQtyAllocation
		upconfig8.B8 = ConfInventoryIxdatix.udtInvSerialNoDet.CarryNegativeNextFY
		upconfig8.B9 = ConfInventoryIxdatix.udtInvSerialNoDet.MaintainItemSerialWarranty
		upconfig8.B10 = ConfInventoryIxdatix.udtInvSerialNoDet.MaintainInstallationDate
		upconfig8.B11 = ConfInventoryIxdatix.udtInvSerialNoDet.DateSrnoReceive
		upconfig8.B12 = ConfInventoryIxdatix.udtInvSerialNoDet.MaintainNameofSupplier
		upconfig8.B13 = ConfInventoryIxdatix.udtInvSerialNoDet.OutwardVchDate
		upconfig8.B14 = ConfInventoryIxdatix.udtInvSerialNoDet.OutwardVchDateShorting
        upconfig8.B15 = ConfInventoryIxdatix.udtInvSerialNoDet.MaintainImage
        upconfig8.B16 = ConfInventoryIxdatix.udtInvSerialNoDet.EnableSerialNoPromptSalePrice
        upconfig8.B17 = ConfInventoryIxdatix.udtInvSerialNoDet.SerialNoGridSetting

        upconfig8.B18 = ConfInventoryIxdatix.udtInvAutoAliasDet.SeperateItemGrp
        upconfig8.B19 = ConfInventoryIxdatix.udtInvAutoAliasDet.FixLength
        upconfig8.B20 = ConfInventoryIxdatix.udtInvAutoAliasDet.AutoGenratedAlias_Item

        upconfig8.B21 = ConfInventoryIxdatix.udtInvPureInventoryDet.EnablePureInvMatIssue
        upconfig8.B22 = ConfInventoryIxdatix.udtInvPureInventoryDet.EnablePureInvMatRece
        upconfig8.B23 = ConfInventoryIxdatix.udtInvPureInventoryDet.EnablePureInvStkTrans

        upconfig8.B24 = ConfInventoryIxdatix.udtInvCalSaleFromPurchDet.SalePriceCalAfterSave
        upconfig8.B25 = ConfInventoryIxdatix.udtInvCalSaleFromPurchDet.EnableSalePriceCalMaturVach
        upconfig8.B26 = ConfInventoryIxdatix.udtInvBundleDet.MaintainUID
        upconfig8.B27 = ConfInventoryIxdatix.udtInvBundleDet.FixLength
        upconfig8.B28 = ConfInventoryIxdatix.udtInvBundleDet.BundleMaintainSP
        upconfig8.B29 = ConfInventoryIxdatix.udtInvBundleDet.BundleMaintainMRP
        upconfig8.B30 = ConfInventoryIxdatix.udtInvBundleDet.BundleMaintainDiscount
        upconfig8.B31 = ConfInventoryIxdatix.udtInvBundleDet.BundleMaintainMark
        upconfig8.B32 = ConfInventoryIxdatix.udtInvBundleDet.BundleImage
        upconfig8.B33 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.BarcodeUnique
        upconfig8.B34 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow
        upconfig8.B35 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage
        upconfig8.B36 = ConfInventoryIxdatix.udtInvSerialNoDet.PickBarcode
        upconfig8.B37 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture
        upconfig8.B38 = ConfInventoryIxdatix.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate

        upconfig8.B39 = ConfInventoryIxdatix.udtInvSaleQuotationDet.EnableSaleQuotationParty
		upconfig8.B40 = ConfInventoryIxdatix.udtInvSaleQuotationDet.EnableSaleQuotationItem
		upconfig8.B41 = ConfInventoryIxdatix.udtInvSaleQuotationDet.EnableSaleQuotationQty
		upconfig8.B42 = ConfInventoryIxdatix.udtInvSaleQuotationDet.EnableSaleQuotationPrice
		upconfig8.B43 = ConfInventoryIxdatix.udtInvSaleQuotationDet.EnableSaleQuotationSalesMan
		
		upconfig8.B44 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.EnablePurchQuotationParty
		upconfig8.B45 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.EnablePurchQuotationItem
		upconfig8.B46 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.EnablePurchQuotationQty
		upconfig8.B47 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.EnablePurchQuotationPrice
		upconfig8.B48 = ConfInventoryIxdatix.udtInvPurchaseQuotationDet.EnablePurchQuotationSalesMan
		
		upconfig8.B49 = ConfInventoryIxdatix.udtInvSaleOrderDet.EnableSaleOrderParty
		upconfig8.B50 = ConfInventoryIxdatix.udtInvSaleOrderDet.EnableSaleOrderItem
		upconfig8.B51 = ConfInventoryIxdatix.udtInvSaleOrderDet.EnableSaleOrderQty
		upconfig8.B52 = ConfInventoryIxdatix.udtInvSaleOrderDet.EnableSaleOrderPrice
		upconfig8.B53 = ConfInventoryIxdatix.udtInvSaleOrderDet.EnableSaleOrderSalesMan
		
		upconfig8.B54 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.EnablePurchOrderParty
		upconfig8.B55 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.EnablePurchOrderItem
		upconfig8.B56 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.EnablePurchOrderQty
		upconfig8.B57 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.EnablePurchOrderPrice
		upconfig8.B58 = ConfInventoryIxdatix.udtInvPurchaseOrderDet.EnablePurchOrderSalesMan
		
		upconfig8.B59 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.UpdateSelectedPriceInMasterSales
		upconfig8.B60 = ConfInventoryIxdatix.udtInvPriceModeConfigDet.UpdateSelectedPriceInMasterPurchase
		upconfig8.B61 = ConfInventoryIxdatix.udtInvCalSaleFromPurchDet.EnableMRPCalc
		' B62 is not written in this record.
		upconfig8.B63 = ConfInventoryIxdatix.MaintainMCWiseStockValuation
        upconfig8.B64 = ConfInventoryIxdatix.udtInvParameterDet.EnableUBCPurchaseOrderEntry
		upconfig8.B65 = ConfInventoryIxdatix.udtInvProcessManageDet.EnableProcessWisePrice
        upconfig8.B66 = ConfInventoryIxdatix.udtInvProcessManageDet.EnableProcessBOM
        upconfig8.B67 = ConfInventoryIxdatix.udtInvProcessManageDet.EnableWorker
        upconfig8.B68 = ConfInventoryIxdatix.udtInvProcessManageDet.EnableMachine
		upconfig8.B69 = ConfInventoryIxdatix.EnableWorkOrder
		
        upconfig8.B70 = ConfInventoryIxdatix.udtInvManufFeatureDet.EnableStandardWastage
        upconfig8.B71 = ConfInventoryIxdatix.udtInvWorkOrderDet.ShowItemTrackingNo
        upconfig8.B72 = ConfInventoryIxdatix.udtInvWorkOrderDet.EnableAdjustWORefProdVch
        upconfig8.B73 = ConfInventoryIxdatix.udtInvProcessManageDet.EnableWorkerLabourCharges
        upconfig8.B74 = ConfInventoryIxdatix.udtInvSaleChalanDet.RestrictChallanAfterSales
        upconfig8.B75 = ConfInventoryIxdatix.udtInvPurchaseChalanDet.RestrictChallanAfterPurchase
        upconfig8.B76 = ConfInventoryIxdatix.udtInvProcessManageDet.EnableAccountingEntryForLabour
        upconfig8.B77 = ConfInventoryIxdatix.udtInvWorkOrderDet.ShowItemWiseWorkOrderList
        upconfig8.B78 = ConfInventoryIxdatix.udtInvIndentDet.EnableHideValue
        upconfig8.B79 = ConfInventoryIxdatix.udtInvProcessManageDet.EnableLabourChargesMarkup
        upconfig8.B80 = ConfInventoryIxdatix.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood
        upconfig8.B81 = ConfInventoryIxdatix.udtInvWorkOrderDet.SkipStkTransferRefSameStkProcessMC
        upconfig8.B82 = ConfInventoryIxdatix.udtInvParameterDet.MaintainLotNumberImage
        upconfig8.B83 = ConfInventoryIxdatix.udtInvWorkOrderDet.EnableParty
        upconfig8.B84 = ConfInventoryIxdatix.udtInvProcessManageDet.AllowPendingReffromMultipleProcesses
        upconfig8.B85 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods
        upconfig8.B86 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods
        upconfig8.B87 = ConfInventoryIxdatix.EnableSchemes
        upconfig8.B88 = ConfInventoryIxdatix.udtInvGatePassDet.ApplicableInPurchase
        upconfig8.B89 = ConfInventoryIxdatix.udtInvQCModuleDet.EnablePurchaseQC
        upconfig8.B90 = ConfInventoryIxdatix.udtInvQCModuleDet.EnableMRNQC
        upconfig8.B91 = ConfInventoryIxdatix.udtInvQCModuleDet.EnableProductionQC
        upconfig8.B92 = ConfInventoryIxdatix.udtInvQCModuleDet.EnableStockTransferQC
        upconfig8.B93 = ConfInventoryIxdatix.udtInvQCModuleDet.EnableStockJournalQC
        upconfig8.B94 = ConfInventoryIxdatix.udtInvGatePassDet.ApplicableInMRN
        upconfig8.B95 = ConfInventoryIxdatix.udtInvGatePassDet.ApplicableInSaleReturn
        upconfig8.B96 = ConfInventoryIxdatix.udtInvGatePassDet.ApplicableInSales
        upconfig8.B97 = ConfInventoryIxdatix.udtInvGatePassDet.ApplicableInDeliveryNote
        upconfig8.B98 = ConfInventoryIxdatix.udtInvGatePassDet.ApplicableInPurcReturn
        upconfig8.B99 = ConfInventoryIxdatix.EnableJobCardNo
        upconfig8.B100 = ConfInventoryIxdatix.udtInvICSystemDet.EnableOutputTrackingWindowMaterialIssue
        C_Config.SaveConfiguration(upconfig8)
		
		
		' upconfig9 is declared here rather than with the others. Its lowercase member names
		' resolve to the same members as the capitalised ones.
		Dim upconfig9 As New GALRAZO.configurationinfo.configdetails
		upconfig9.mastercode = 6 'Common for All
		upconfig9.mastertype = 3 'Specifiec for each config
		
        upconfig9.B1 = ConfInventoryIxdatix.udtInvJobCardDet.TagParty
        upconfig9.B2 = ConfInventoryIxdatix.udtInvJobCardDet.TagBom
        upconfig9.B3 = ConfInventoryIxdatix.udtInvJobCardDet.TagProcessBom
        upconfig9.B4 = ConfInventoryIxdatix.udtInvProcessManageDet.EnableTrackMachineCapacity
        upconfig9.B5 = ConfInventoryIxdatix.udtInvProcessManageDet.EnableDateOfCreation
        upconfig9.B6 = ConfInventoryIxdatix.udtInvParameterDet.DisableDropDownList
        upconfig9.B7 = ConfInventoryIxdatix.EnablePartyWiseItemList
        upconfig9.B8 = ConfInventoryIxdatix.udtInvJobCardDet.TagItem

        upconfig9.B9 = ConfInventoryIxdatix.udtInvParameterDet.MaintainTrackingNo
		upconfig9.B10 = ConfInventoryIxdatix.udtInvQCModuleDet.EnableSaleReturnQC
		upconfig9.B11 = ConfInventoryIxdatix.udtInvQCModuleDet.EnableInternalChallanRecQC
		upconfig9.B12 = ConfInventoryIxdatix.udtInvICSystemDet.ShowItemWisePendRef
		upconfig9.B13 = ConfInventoryIxdatix.udtInvJobCardDet.ItemWisePenRef
		upconfig9.B14 = ConfInventoryIxdatix.udtInvBatchDet.AutoGenerated
		
		upconfig9.B15 = ConfInventoryIxdatix.udtInvJobworkInDet.EnableJobWorkIn_Sale
		upconfig9.B16 = ConfInventoryIxdatix.udtInvJobworkOutDet.EnableJobWorkOut_Purchase
		
		upconfig9.B17 = ConfInventoryIxdatix.EnableSaleDiscountStructure
		upconfig9.B18 = ConfInventoryIxdatix.EnablePurchaseDiscountStructure
        upconfig9.B19 = ConfInventoryIxdatix.EnableSaleMarkupStructure
        upconfig9.B20 = ConfInventoryIxdatix.EnablePurchaseMarkupStructure

        upconfig9.B21 = ConfInventoryIxdatix.udtInvParameterDet.EnableParamterImage

		C_Config.SaveConfiguration(upconfig9)
		
        KpBackScreen1.ProgBar.Value = 50
        System.Windows.Forms.Application.DoEvents()
		
		' The buttons come back before the reload, and the form closes at the end in any case.
		cmdSave.Enabled = True
		cmdQuit.Enabled = True
		
		' The reload replaces each global with what the store now holds. Any value set above that
		' has no slot in any saved record does not survive the save. Progress moves from 60 to 100
		' across the six loads.
		ConfAcctIxdatix = C_Config.LoadConfigAccount
		KpBackScreen1.ProgBar.Value = 60
		System.Windows.Forms.Application.DoEvents()
		ConfDefaultInfoIxdatix = C_Config.LoadConfigDefaultInfo
		KpBackScreen1.ProgBar.Value = 70
		System.Windows.Forms.Application.DoEvents()
		ConfGeneralIxdatix = C_Config.LoadConfigGeneral
		KpBackScreen1.ProgBar.Value = 80
		System.Windows.Forms.Application.DoEvents()
		ConfGSTIxdatix = C_Config.LoadConfigGSTInfo
		KpBackScreen1.ProgBar.Value = 85
		System.Windows.Forms.Application.DoEvents()
		ConfTDSTCSIxdatix = C_Config.LoadConfigTDSTCS
		KpBackScreen1.ProgBar.Value = 90
		System.Windows.Forms.Application.DoEvents()
		ConfInventoryIxdatix = C_Config.LoadConfigInventory
		KpBackScreen1.ProgBar.Value = 100
		System.Windows.Forms.Application.DoEvents()
		
		
		C_MConfig.LoadConfiguration()
		
		C_AccVchUdt.LoadConfiguration()
		
		CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
		ConfInvIxdatix = LoadConfigInventryIxdatix(Exe_Voucher)
		ConfigMiscIxdatix = LoadConfigMiscInfoIxdatix(Exe_Countrywise, -1)
        ConfigMiscIxdatix3 = LoadConfigMiscInfo3(Exe_ThermPrintDefault)

        ' This is reset from the reloaded company info, so it follows the books start date after
        ' every save.
        LastCheckDate = CompanyInfoIxdatix.BooksFrom


        ' For a Nepali company, the day, month and year of BooksFrom are looked up in Nepalidate
        ' to get RomanDate. With no matching row, BooksFrom_Roman keeps the value loaded at 1642.
        If CompanyInfoIxdatix.NepaliCompany = True Then
            C_DB.NepaliDatabase()
            Dim tmpRS1 As ADODB.Recordset
            tmpRS1 = New ADODB.Recordset

            tmpRS1 = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
            If tmpRS1.RecordCount > 0 Then
                CompanyInfoIxdatix.BooksFrom_Roman = tmpRS1.Fields("RomanDate").Value
            End If

        ElseIf CompanyInfoIxdatix.NepaliCompany = False Then

            ' Otherwise the two dates are the same value.
            CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
        End If
		
		
		KpBackScreen1.ProgBar.Visible = False
		
		'*******CONFIGURATION***********
		
		Me.Close()
		
	End Sub
	
End Class
