' Saves the feature-option screen. It reads the option controls, writes a few flags into
' SeriesConfig, OtherConfig, CompanyInfo and Master1 with SQL, and copies the rest into the shared
' GlobalConstant structures for accounts, default info, general, GST, TDS/TCS and inventory. Each
' structure is then packed into ConfigDetails records and passed to C_Config.SaveConfiguration;
' each record is keyed by MasterCode and MasterType, with numbered B, V and T slots for flags,
' numbers and text. The state and country checks sit between the first SQL writes and the record
' saves. Afterwards every structure is reloaded, company data is refreshed and the form closes.
Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Math
Partial Public Class frmFeatureOption
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The whole save runs on the UI thread, with progress shown through KpBackScreen1.ProgBar and
	''' Application.DoEvents. Option Strict Off matters here. Many lines assign TextBox text or a
	''' ListBox index straight to typed fields and rely on conversion at run time. Where the target
	''' is numeric, text that cannot convert raises an exception partway through, after earlier
	''' records and SQL updates have already been written. Fields read through Val behave
	''' differently: they take the leading number and fall back to 0, so "3" gives 3, "3x" gives 3
	''' and "x" gives 0.
	''' </summary>
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		
		' Both buttons stay disabled for the whole save because the DoEvents calls below let
		' queued input run. A second Save or a Quit could otherwise start while records are only
		' partly written. Every early Exit Sub in this method re-enables both buttons before
		' leaving, so the form never stays locked after a cancelled or failed check.
		cmdSave.Enabled = False
		cmdQuit.Enabled = False
		
		' The ConfigDetails objects are created up front, one per saved record, and upconfig9 is
		' declared further down. Every slot is filled from a GlobalConstant structure or from a
		' literal key, never straight from a control. The global copy must therefore be updated
		' before the matching record is packed.
		Dim upconfig As New GALRAZO.configurationinfo.ConfigDetails
		
		Dim upconfig2 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig3 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig4 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig5 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig6 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig7 As New GALRAZO.configurationinfo.ConfigDetails
		Dim upconfig8 As New GALRAZO.configurationinfo.ConfigDetails
		
		Dim strSQL As String
		
		' The job-card option is written to SeriesConfig.b89 only when it reads "Y". With "N"
		' nothing is written here, so the column keeps its last stored value. The UPDATE has no
		' WHERE clause, so every SeriesConfig row gets the value. The same control is stored again
		' later as EnableJobCardNo in the inventory records.
		If txtJobCardNo.TextBox1.Text = "Y" Then
			strSQL = "UPDATE SeriesConfig SET   b89 = " & MasterYesNo2TrueFalse(txtJobCardNo.TextBox1.Text) & " "
			C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
		End If
		
		' These four controls also feed GlobalConstant.ConfAcctVij at 303, 291, 265 and 264. OtherConfig and
		' the account record therefore take the same values on a save. This write happens before
		' any validation below.
		strSQL = "UPDATE OtherConfig SET   b3 = " & MasterYesNo2TrueFalse(txtEnableTillVchDate.TextBox1.Text) & ", b4  = " & MasterYesNo2TrueFalse(txtEnableChequePrint.TextBox1.Text) & ", b5 = " & MasterYesNo2TrueFalse(txtEnablePostDateChque.TextBox1.Text) & ", b6 = " & MasterYesNo2TrueFalse(txtEnableBankRecon.TextBox1.Text) & "  where type = 1 "
		' The finished statement goes to RunSqlQueryExecute with 1 and 0 as the trailing
		' arguments, the same pair used for the Master1 renames below. Each Y/N text becomes its
		' literal value through MasterYesNo2TrueFalse. Only OtherConfig rows with type = 1 change.
		C_EQ.RunSqlQueryExecute(strSQL, 1, 0)
		
		Dim tmpRS As Recordset
		Dim tmpstrSql As String
		' tState holds the UT flag currently stored for the company, and tUTState holds the flag
		' implied by the newly chosen state name. The two are compared to decide whether the GST
		' prompt is needed.
		Dim tState, tUTState As Boolean
		' The UT confirmation runs only when the chosen state name differs from the name of the
		' state code held in ConfDefaultInfoVij. Re-saving with the same state skips straight to
		' validation. That code is replaced further down in this method, so the next save compares
		' against the state saved now.
		If C_MS.MasterCode2Name(GlobalConstant.ConfDefaultInfoVij.State) <> txtState.TextBox1.Text Then
			
			tmpRS = New ADODB.Recordset
			tmpstrSql = "Select UTState from CompanyInfo "
			' UTState is read from CompanyInfo, and only the current, first row is used. If the
			' table has no rows, tState stays False, so an empty CompanyInfo behaves like a
			' company that is not in a union territory.
			tmpRS = C_EQ.RunSqlQueryReturn(tmpstrSql, 0)
			
			tState = False
			tUTState = False
			
			' The field value is converted to Boolean on assignment. The stored UTState therefore
			' has to hold a value that converts, not Null, for this line to complete.
			If tmpRS.RecordCount > 0 Then tState = tmpRS.Fields("UTState").Value
			
			' The new state counts as a union territory only when its text exactly matches one of
			' these seven names. The same list is written out again below for tmpUTState, so both
			' lists must be changed together to keep the prompt and the saved flag in step.
			If txtState.TextBox1.Text = "Andaman and Nicobar Islands" Or txtState.TextBox1.Text = "Chandigarh" Or txtState.TextBox1.Text = "Dadra and Nagar Haveli" Or txtState.TextBox1.Text = "Jammu and Kashmir" Or txtState.TextBox1.Text = "Lakshadweep" Or txtState.TextBox1.Text = "Puducherry" Or txtState.TextBox1.Text = "Ladakh" Then
				tUTState = True
			Else
				tUTState = False
			End If
			
			' The prompt appears only when the UT status flips. For example, a stored UTState of
			' True with the box now reading "Punjab" gives tState True and tUTState False, so the
			' question is asked. A stored True with the box reading "Ladakh" keeps both True, and
			' nothing is asked.
			If tState <> tUTState Then
				' YesNoClick is read back after the dialog closes. Clearing it to 0 first means
				' that unless the dialog changes it, the answer counts as No and the save stops.
				YesNoClick = 0
				frmMsgYesNo.MsgImg.Image = My.Resources.save
				frmMsgYesNo.lblTitle.Text = "GST ?"
				frmMsgYesNo.lblMsg.Text = "Changing State and UT will Result in Modifing the SGST Nature. Do You Want to Continue ?"
				frmMsgYesNo.ShowDialog(Me)
				' frmMsgYesNo is used through its default instance. Disposing it after ShowDialog
				' makes the next reference build a fresh form, so the title, image and message set
				' here do not carry over to a later prompt.
				frmMsgYesNo.Dispose()
				' A No answer or Escape leaves before the CompanyInfo update, the ledger renames
				' and every configuration record. The SeriesConfig and OtherConfig writes above
				' have already run and stay in place.
				If YesNoClick = 0 Or YesNoClick = Keys.Escape Then
				
					' Focus goes back to the state box so the user can pick another state. The
					' buttons are re-enabled so that either Save or Quit can follow.
					txtState.Focus()
					cmdSave.Enabled = True
					cmdQuit.Enabled = True
					
					Exit Sub
				End If
			End If
			
		End If
			
		' A result of 0 from MasterName2Code is treated as a blank or unknown country. This check
		' runs after the UT prompt, so a user who confirms the prompt can still be stopped here,
		' with nothing beyond the first two SQL writes saved.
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
		' The same test applies to the state. The state and country are looked up again with the
		' same arguments when ConfDefaultInfoVij is filled, so these checks are what keep a zero
		' code out of the default-info record.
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
		
		' The progress bar is shown only once every check has passed. Its value then climbs in
		' steps through the saves and reloads until it reaches 100.
		KpBackScreen1.ProgBar.Visible = True
		KpBackScreen1.ProgBar.Value = 2
		' DoEvents lets the progress bar repaint during this long handler. It also lets other
		' queued input run, which is why both buttons were disabled at the start.
		System.Windows.Forms.Application.DoEvents()
		
		Dim tmpUTState As String
		' tmpUTState is "Y" or "N" and nothing else. It is computed again from the same seven
		' names whether or not the user was prompted, and it drives both the CompanyInfo flag and
		' the ledger captions below.
		tmpUTState = "N"
		If txtState.TextBox1.Text = "Andaman and Nicobar Islands" Or txtState.TextBox1.Text = "Chandigarh" Or txtState.TextBox1.Text = "Dadra and Nagar Haveli" Or txtState.TextBox1.Text = "Jammu and Kashmir" Or txtState.TextBox1.Text = "Lakshadweep" Or txtState.TextBox1.Text = "Puducherry" Or txtState.TextBox1.Text = "Ladakh" Then
			tmpUTState = "Y"
		Else
			tmpUTState = "N"
		End If
		
		strSQL = " "
		
		
		Dim rsComp_Info As New Recordset
		' Doubling single quotes keeps a state name that contains an apostrophe inside the SQL
		' string literal. With no WHERE clause, State and UTState are set on every CompanyInfo
		' row. This update runs on every successful save, even when the state is unchanged.
		strSQL = "UPDATE CompanyInfo SET  State = '" & txtState.TextBox1.Text.Replace("'", "''") & "', UTState= " & MasterYesNo2TrueFalse(tmpUTState) & " "
		rsComp_Info = C_EQ.RunSqlQueryExecute(strSQL, 0, 0)
		
		' Seven Master1 records, picked by fixed codes, get name, printname and t35 set to one
		' caption. The caption starts with UTGST when the state is a union territory and with SGST
		' otherwise. This runs on every save, not only when the state changed, so any other
		' caption in these three columns is overwritten each time. For example, the record with
		' code 1163 becomes 'UTGST' or 'SGST'.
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
			
			' This branch mirrors the UTGST branch code for code and suffix for suffix. Because
			' tmpUTState is always "Y" or "N", exactly one branch runs. A change to a code or
			' caption in one list must be made in the other as well.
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
		GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = MasterYesNo2TrueFalse(txtItemTrackingNo.TextBox1.Text)
		'-------------work starter------------------------------------------------------------
		
		If txtBaseOn.TextBox1.Text = "Vch No" Then
			' The work-order BasedOn value is chosen by separate If tests on the exact display
			' text. Text that matches none of them leaves BasedOn at its previous value, and that
			' value is still saved as V65 of the main inventory record.
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = VchNo
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 1" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias_Param1
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 2" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias_Param2
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 3" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias_Param3
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 4" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias_Param4
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 5" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = VchNo_ItemAlias_Param5
		End If
		' The Param-only combinations follow the same rule. Each exact string maps to its own
		' constant, and the comparison is case-sensitive under the default Option Compare Binary.
		If txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 2" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = VchNo_Param1_Param2
		End If
		
		If txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 3" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = VchNo_Param1_Param3
		End If
		If txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 4" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = VchNo_Param1_Param4
		End If
		If txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 5" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = VchNo_Param1_Param5
		End If
		
		
		' LotNo and the two Auto options are matched the same way. These strings must stay
		' identical to the entries txtBaseOn offers, or the selection is silently ignored.
		If txtBaseOn.TextBox1.Text = "LotNo" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = LotNo
		End If
		
		If txtBaseOn.TextBox1.Text = "Auto Random" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = AutoRandom
		End If
		
		If txtBaseOn.TextBox1.Text = "Auto Continues" Then
			GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = AutoContinues
		End If
		
		' Progress moves to 5 once the work-order settings are in place.
		KpBackScreen1.ProgBar.Value = 5
		System.Windows.Forms.Application.DoEvents()
		
		' These two tests can only clear job-order flags. "N" on the sale-order option turns
		' EnableJobOrderIn off, but "Y" leaves it as it was instead of setting it. The result is
		' saved as B30 of the MasterType 5 inventory record, and the purchase-order test below
		' feeds B40 in the same way.
		If txtEnableSOProcess.TextBox1.Text = "N" Then
			GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn = False
		End If
		
		If txtEnablePOProcess.TextBox1.Text = "N" Then
			GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = False
		End If
		
		' With the markup option set to "N", both job-work pick-charges settings drop to 0. They
		' reach the main inventory record as v22 and v24. With "Y" they keep their previous
		' values.
		If txtEnableMarkup.TextBox1.Text = "N" Then
			GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_PickChargesFrom = 0
		End If
		
		If txtEnableMarkup.TextBox1.Text = "N" Then
			GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 0
		End If
		
		
		' MaintainBarcode is read as it stood before this save, because nothing on this form sets
		' it; it is stored as B69 of the MasterType 5 record. When it is on, every master1 row
		' with mastertype 5 gets b7 set and V21 set to the batch parameter type. Rows whose code
		' is the parent group of an item listed in itemparameterdetails are excluded. When it is
		' off, b7 is cleared on every mastertype 5 row without exception.
		If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode Then
			rsComp_Info = C_EQ.RunSqlQueryExecute("update master1 set  b7 = " & MasterYesNo2TrueFalse("Y") & " , V21=" & GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch & " where mastertype=5 and code not in (select parentgrp from master1 where code in (select itemcode from itemparameterdetails group by itemcode))", 1, 0)
		Else
			rsComp_Info = C_EQ.RunSqlQueryExecute("UPDATE master1 SET [B7]=" & MasterYesNo2TrueFalse("N") & " where mastertype =  5 ", 1, 0)
		End If
		
		' Markup set to "N" also turns off labour-charges markup and zeroes its rate. These are
		' stored as B79 of the MasterType 4 record and V7 of the MasterType 5 record.
		If txtEnableMarkup.TextBox1.Text = "N" Then
			GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableLabourChargesMarkup = False
		End If
		If txtEnableMarkup.TextBox1.Text = "N" Then
			GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesMarkup = 0
		End If
		
		KpBackScreen1.ProgBar.Value = 10
		System.Windows.Forms.Application.DoEvents()
		
		
		' Each Y/N account option is converted with MasterYesNo2TrueFalse and written to
		' ConfAcctVij, which then feeds the account record below. Control names do not always
		' match the fields they fill, so trace an option by its assignment, not by its name.
		GlobalConstant.ConfAcctVij.BillByBill = MasterYesNo2TrueFalse(txtEnableBillByBill.TextBox1.Text)
		GlobalConstant.ConfAcctVij.CreditLimit = MasterYesNo2TrueFalse(txtEnableCreditLimit.TextBox1.Text)
		GlobalConstant.ConfAcctVij.AccWiseIntrestRate = MasterYesNo2TrueFalse(txtEnableAccIntrestRate.TextBox1.Text)
		GlobalConstant.ConfAcctVij.CostCentres = MasterYesNo2TrueFalse(txtEnableCostCentre.TextBox1.Text)
		GlobalConstant.ConfAcctVij.BankReconcilation = MasterYesNo2TrueFalse(txtEnableBankRecon.TextBox1.Text)
		GlobalConstant.ConfAcctVij.PostDated = MasterYesNo2TrueFalse(txtEnablePostDateChque.TextBox1.Text)
		GlobalConstant.ConfAcctVij.AccountCurrentBalance = MasterYesNo2TrueFalse(txtEnableAccCurrBalance.TextBox1.Text)
		
		' The balance-sheet stock option is chosen by exact-text tests against seven entries. Text
		' that matches none of them keeps the previous value, which is saved as V2 of the account
		' record.
		If txtBSheetStkUpdate.TextBox1.Text = "Ask Me" Then
			GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = Ask
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "GP Ratio" Then
			GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = GPRatio
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "Manually" Then
			GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = Manually
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Item Wise" Then
			GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = StkStuItemWise
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Parameter wise" Then
			GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = StkStuParamWise
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Batch Wise" Then
			GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = StkStuBatchWise
		End If
		If txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Serial No Wise" Then
			GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = StkStuSNWise
		End If
		
		' Each of these is stored in a B slot of the account record. Cheque printing, for example,
		' lands in B10 and reuses the control that also fed OtherConfig.b4 earlier.
		GlobalConstant.ConfAcctVij.LedgerReconciliation = MasterYesNo2TrueFalse(txtEnableLedgerRec.TextBox1.Text)
		GlobalConstant.ConfAcctVij.ChequePrinting = MasterYesNo2TrueFalse(txtEnableChequePrint.TextBox1.Text)
		GlobalConstant.ConfAcctVij.SalesManBroker = MasterYesNo2TrueFalse(txtEnableSalesMan.TextBox1.Text)
		GlobalConstant.ConfAcctVij.Budgets = MasterYesNo2TrueFalse(txtEnableBudgets.TextBox1.Text)
		GlobalConstant.ConfAcctVij.CompanyActDeprecition = MasterYesNo2TrueFalse(txtEnableCompActDepr.TextBox1.Text)
		GlobalConstant.ConfAcctVij.MultiCurrency = MasterYesNo2TrueFalse(txtEnableMultiCurr.TextBox1.Text)
		' Currency decimals, the conversion factor and the import/export code come from the
		' form-level values tmpCurrDecimal, tmpCurrConversionFactor and tmpImpExpCode, not from a
		' control. This method reads them but never sets them. They are saved as V4, B24 and T2.
		GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal = tmpCurrDecimal
		GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyConversionFactor = tmpCurrConversionFactor
		GlobalConstant.ConfAcctVij.AccWiseDiscRate = MasterYesNo2TrueFalse(txtEnableAccDiscRate.TextBox1.Text)
		GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.ImpExportCode = tmpImpExpCode
		GlobalConstant.ConfAcctVij.AccountAddCategory = MasterYesNo2TrueFalse(txtEnableAccCate.TextBox1.Text)
		GlobalConstant.ConfAcctVij.EnableAccImage = MasterYesNo2TrueFalse(txtEnableAccImg.TextBox1.Text)
		GlobalConstant.ConfAcctVij.EnableMultiContacts = MasterYesNo2TrueFalse(txtEnableMultiContacts.TextBox1.Text)
		GlobalConstant.ConfAcctVij.AccountCurrentBalanceTillDate = MasterYesNo2TrueFalse(txtEnableTillVchDate.TextBox1.Text)
		' The image folder is kept unescaped in ConfAcctVij. Quotes are doubled only when it is
		' copied into T1, so the global keeps the path as typed until the reload at the end
		' replaces it.
		GlobalConstant.ConfAcctVij.ImgAccFolder = txtAccImgFloder.TextBox1.Text
		GlobalConstant.ConfAcctVij.MaintainBirthAnniversary = MasterYesNo2TrueFalse(txtEnableBirthAnniversary.TextBox1.Text)
		' KPCurrencyFormat with 2 formats the GP percentage text before it is stored. The result
		' is saved as V3 of the account record.
		GlobalConstant.ConfAcctVij.GPPercent = KPCurrencyFormat(txtGPPercent.TextBox1.Text, 2)
		GlobalConstant.ConfAcctVij.EnableSettlementNonAccVch = MasterYesNo2TrueFalse(txtEnableSelnoviaSettNonAccVch.TextBox1.Text)
		GlobalConstant.ConfAcctVij.CreditBalUnderCrGrp = MasterYesNo2TrueFalse(txtEnableCrBalUnderCrGrp.TextBox1.Text)
		GlobalConstant.ConfAcctVij.DebitBalUnderDrGrp = MasterYesNo2TrueFalse(txtEnableDrBalUnderDrGrp.TextBox1.Text)
		GlobalConstant.ConfAcctVij.EnableAutoAlias = MasterYesNo2TrueFalse(EnableAccAlias.TextBox1.Text)
		' SelectedIndex is -1 when no list entry is selected, and that -1 is what gets stored as
		' V1. Because the index is stored rather than the text, reordering the list entries
		' changes the meaning of values already saved.
		GlobalConstant.ConfAcctVij.AccImageBasis = txtAccImageBasis.ListBox1.SelectedIndex
		
		' The FSSAI flag and company licence number reach the account record as B62 and T12.
		GlobalConstant.ConfAcctVij.EnableFSSAILicNo = MasterYesNo2TrueFalse(txtEnableFSSAINo.TextBox1.Text)
		GlobalConstant.ConfAcctVij.CompanyFSSAILicNo = txtCompanyFSSAINo.TextBox1.Text
		
		
		txtEnableBillByBill.Focus()
		
		'*******CONFIGURATION***********
		
		upconfig.MasterCode = 1 'Common for All
		' MasterCode 1 with MasterType TypeConfigAcc identifies the account record.
		' SaveConfiguration receives the whole object, so any slot not assigned below keeps
		' whatever the new ConfigDetails holds.
		upconfig.MasterType = TypeConfigAcc 'Specifiec for each config
		
		' B slots take the Boolean options, and each slot number is that option's stored position.
		' B25 and B55 are not assigned in this record. Moving a field to a different slot changes
		' where it is written, so the reading side has to move with it.
		upconfig.B1 = GlobalConstant.ConfAcctVij.BillByBill
		upconfig.B2 = GlobalConstant.ConfAcctVij.CreditLimit
		upconfig.B3 = GlobalConstant.ConfAcctVij.SalesManBroker
        upconfig.B4 = GlobalConstant.ConfAcctVij.EnableAccImage
        upconfig.B5 = GlobalConstant.ConfAcctVij.MultiCurrency
        upconfig.B6 = GlobalConstant.ConfAcctVij.AccountCurrentBalance
		upconfig.B7 = GlobalConstant.ConfAcctVij.AccountCurrentBalanceTillDate
        upconfig.B8 = GlobalConstant.ConfAcctVij.AccountAddCategory
		upconfig.B9 = GlobalConstant.ConfAcctVij.EnableMultiContacts
		upconfig.B10 = GlobalConstant.ConfAcctVij.ChequePrinting
		upconfig.B11 = GlobalConstant.ConfAcctVij.PostDated
		upconfig.B12 = GlobalConstant.ConfAcctVij.BankReconcilation
		upconfig.B13 = GlobalConstant.ConfAcctVij.LedgerReconciliation
		upconfig.B14 = GlobalConstant.ConfAcctVij.MaintainBirthAnniversary
		upconfig.B15 = GlobalConstant.ConfAcctVij.EnableAutoAlias
		upconfig.B16 = GlobalConstant.ConfAcctVij.CreditBalUnderCrGrp
		upconfig.B17 = GlobalConstant.ConfAcctVij.DebitBalUnderDrGrp
		upconfig.B18 = GlobalConstant.ConfAcctVij.Budgets
		upconfig.B19 = GlobalConstant.ConfAcctVij.CostCentres
		upconfig.B20 = GlobalConstant.ConfAcctVij.AccWiseIntrestRate
		upconfig.B21 = GlobalConstant.ConfAcctVij.AccWiseDiscRate
		upconfig.B22 = GlobalConstant.ConfAcctVij.EnableSettlementNonAccVch
		upconfig.B23 = GlobalConstant.ConfAcctVij.CompanyActDeprecition
		upconfig.B24 = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyConversionFactor
		' From here to B61 the values come from the sub-structures for forex, bill-by-bill, credit
		' limit, salesman, auto alias and cost centre. None of them are set on this form, so they
		' pass through from ConfAcctVij unchanged.
		upconfig.B26 = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.EnableForex
		upconfig.B27 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef
		upconfig.B28 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnforceFullAmt
		upconfig.B29 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.ShowPendingRef
		upconfig.B30 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration
		upconfig.B31 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillbyBillAllAccount
		upconfig.B32 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.AutoCreatePartyRefSale
		upconfig.B33 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.AutoCreatePartyRefPur
		upconfig.B34 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.EnableSaleMan
		upconfig.B35 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.PickDueDateFromGrp
		upconfig.B36 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.MaintainClearAppendReference
		upconfig.B37 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.MaintainBillbyBillDueDate
		upconfig.B38 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.MaintainNonPartyAccBillByBill
		upconfig.B39 = GlobalConstant.ConfAcctVij.udtAccountCreditLmtConfigDet.EnableAdditionalLimit
		upconfig.B40 = GlobalConstant.ConfAcctVij.udtAccountCreditLmtConfigDet.EnableCreditLmtGrp
		upconfig.B41 = GlobalConstant.ConfAcctVij.udtAccountCreditLmtConfigDet.EnableCreditLmtOrd
		upconfig.B42 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.AllCommissionMasterShow
		upconfig.B43 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSale
		upconfig.B44 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPurchase
		upconfig.B45 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPayment
		upconfig.B46 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMReceipt
		upconfig.B47 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMCommInAccount
		upconfig.B48 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm
		upconfig.B49 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPostCommAcc
		upconfig.B50 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMItemContinue
		upconfig.B51 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMItemBBBRefSaleman
		upconfig.B52 = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp
		upconfig.B53 = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.FixLength
        upconfig.B54 = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.AutoGenratedAlias_Account
        upconfig.B56 = GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterNonExp
        upconfig.B57 = GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterOpnBal
		upconfig.B58 = GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterClosingBal
		upconfig.B59 = GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterNonAcc
		upconfig.B60 = GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterAmtAdjust
		upconfig.B61 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.ShowOriginalBillAmtWithPenRef
        upconfig.B62 = GlobalConstant.ConfAcctVij.EnableFSSAILicNo

        ' V slots take list indexes, enumerated choices and numbers. V1 can be -1 when no
        ' image-basis entry is selected, and V2 is the balance-sheet choice made above.
        upconfig.V1 = GlobalConstant.ConfAcctVij.AccImageBasis
		upconfig.V2 = GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation
		upconfig.V3 = GlobalConstant.ConfAcctVij.GPPercent
        upconfig.V4 = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
		upconfig.V5 = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.ForexGainLossAccount
		upconfig.V6 = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet.TagBillRef
        upconfig.V7 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman
        upconfig.V8 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption1
        upconfig.V9 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption2
        upconfig.V10 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SalesManCaption3
		upconfig.V11 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick
		upconfig.V12 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMComMode
		upconfig.V13 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMRate
		upconfig.V14 = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.StartNumber
		upconfig.V15 = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.TotalLength
		upconfig.V16 = GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateType
		upconfig.V17 = GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateBasis
		upconfig.V18 = GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateSetting
        upconfig.V19 = GlobalConstant.ConfAcctVij.udtAccountDiscountRateConfigDet.DiscountRateNoSlab
        upconfig.V20 = GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateType
        upconfig.V21 = GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateBasis
		' v22 and v23 are written in lower case. Visual Basic names are case-insensitive, so these
		' are the same members as V22 and V23.
		upconfig.v22 = GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateSetting
        upconfig.v23 = GlobalConstant.ConfAcctVij.udtAccountInterestRateConfigDet.InterestRateNoSlab

        ' T slots hold text. Each Replace doubles single quotes so the text can sit inside a
        ' quoted SQL literal; for example, Men's Wear becomes Men''s Wear. Replace on a Nothing
        ' string raises NullReferenceException, so every string field copied here must be
        ' non-Nothing before Save is clicked.
        upconfig.T1 = GlobalConstant.ConfAcctVij.ImgAccFolder.Replace("'", "''")
		upconfig.T2 = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.ImpExportCode.Replace("'", "''")
        upconfig.T3 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionCaption1.Replace("'", "''")
        upconfig.T4 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1.Replace("'", "''")
        upconfig.T5 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionCaption2.Replace("'", "''")
		upconfig.T6 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2.Replace("'", "''")
        upconfig.T7 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionCaption3.Replace("'", "''")
        upconfig.T8 = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp3.Replace("'", "''")
        upconfig.T9 = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Prefix.Replace("'", "''")
		upconfig.T10 = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Suffix.Replace("'", "''")
		upconfig.T11 = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.PaddingChr.Replace("'", "''")
        upconfig.T12 = GlobalConstant.ConfAcctVij.CompanyFSSAILicNo
		
		
		'*******CONFIGURATION***********
		C_Config.SaveConfiguration(upconfig)
		
		' Progress moves to 15 after the account record is saved.
		KpBackScreen1.ProgBar.Value = 15
		System.Windows.Forms.Application.DoEvents()
		
		'****************************CONFIGURATION START**************************
		
		GlobalConstant.ConfDefaultInfoVij.MasterCode = 2 'Common for All
		GlobalConstant.ConfDefaultInfoVij.MasterType = TypeConfigDefaultInfo 'Specifiec for each config
		
		' Any date-format text other than exactly "DD/MM/YYYY" selects DateFormat_MMDDYYYY, so an
		' empty box saves as month-first.
		If txtDateFormat.TextBox1.Text = "DD/MM/YYYY" Then
			GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_DDMMYYYY
		Else
			GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_MMDDYYYY
		End If
		
		' Unlike the date format, the separator has no fallback. Text other than "-", "/" or "."
		' keeps the previous DateSeparator, and that value is then saved as V2 of the default-info
		' record.
		If txtDateSeparator.TextBox1.Text = "-" Then
			GlobalConstant.ConfDefaultInfoVij.DateSeparator = DateSeparator_Minus
		ElseIf txtDateSeparator.TextBox1.Text = "/" Then 
			GlobalConstant.ConfDefaultInfoVij.DateSeparator = DateSeparator_Slash
		ElseIf txtDateSeparator.TextBox1.Text = "." Then 
			GlobalConstant.ConfDefaultInfoVij.DateSeparator = DateSeparator_Point
			
		End If
		' The currency symbol, words, font and character are stored as typed and saved in T1 to T5
		' with quotes doubled.
		GlobalConstant.ConfDefaultInfoVij.CurrencySymbol = txtSymbol.TextBox1.Text
		GlobalConstant.ConfDefaultInfoVij.CurrencyString = txtCurrency.TextBox1.Text
		GlobalConstant.ConfDefaultInfoVij.CurrencySubString = txtSubCurrency.TextBox1.Text
		GlobalConstant.ConfDefaultInfoVij.CurrencyFont = txtFontcur.TextBox1.Text
		GlobalConstant.ConfDefaultInfoVij.CurrencyChar = txtCurChar.TextBox1.Text
		
		' The currency format has no fallback either. Only these two exact patterns change
		' FormatCurrency, and any other text keeps the previous choice for V3.
		If txtCurrFormat.TextBox1.Text = "99,99,99,99,99,99,999.99" Then
			GlobalConstant.ConfDefaultInfoVij.FormatCurrency = CurrencyFormat_99_99
		ElseIf txtCurrFormat.TextBox1.Text = "999,999,999,999,999.99" Then 
			GlobalConstant.ConfDefaultInfoVij.FormatCurrency = CurrencyFormat_999_999
		End If
        GlobalConstant.ConfDefaultInfoVij.SkipCurrency = MasterYesNo2TrueFalse(txtSkipCurrencySeprator.TextBox1.Text)
		' The decimal-place text is assigned without Val, so any conversion happens implicitly
		' under Option Strict Off. The inventory decimals further down go through Val instead.
		GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace = txtCurrDecPlace.TextBox1.Text
		GlobalConstant.ConfDefaultInfoVij.EnableCompLogo = MasterYesNo2TrueFalse(txtEnableCompLogo.TextBox1.Text)
		GlobalConstant.ConfDefaultInfoVij.EnableCompBGLogo = MasterYesNo2TrueFalse(txtEnableBGLogo.TextBox1.Text)
		' IRD_Normal stores the list index, -1 when nothing is selected, as V8 of the default-info
		' record.
		GlobalConstant.ConfDefaultInfoVij.IRD_Normal = txtIRDNorm.ListBox1.SelectedIndex
		' Any text other than exactly "12 Hours" selects the 24-hour format.
		If txtTimeFormat.TextBox1.Text = "12 Hours" Then
			GlobalConstant.ConfDefaultInfoVij.TimeFormat = TimeFormat_12Hours
		Else
			GlobalConstant.ConfDefaultInfoVij.TimeFormat = TimeFormat_24Hours
		End If
		' Country and State are looked up again from the same names that passed the non-zero
		' checks above. They are saved as V5 and V6, and the new State becomes the value the next
		' save's UT check compares against.
		GlobalConstant.ConfDefaultInfoVij.Country = MasterName2Code(txtCountry.TextBox1.Text, MasterTab.CountryName)
		GlobalConstant.ConfDefaultInfoVij.State = MasterName2Code(txtState.TextBox1.Text, MasterTab.StateName)
		' The logo paths are stored unescaped here and copied into T6 and T7 with quotes doubled.
		GlobalConstant.ConfDefaultInfoVij.CompanyLogo = txtCompanyLogo.TextBox1.Text
		GlobalConstant.ConfDefaultInfoVij.CompanyBGLogo = txtCompanyBGLogo.TextBox1.Text
		
		
		' The pair set above is copied so the saved record and GlobalConstant.ConfDefaultInfoVij agree.
		upconfig2.MasterCode = GlobalConstant.ConfDefaultInfoVij.MasterCode 'Common for All
		upconfig2.MasterType = GlobalConstant.ConfDefaultInfoVij.MasterType 'Specifiec for each config
		
		' The default-info record uses only three B slots: skip-currency-separator, company logo
		' and background logo.
		upconfig2.B1 = GlobalConstant.ConfDefaultInfoVij.SkipCurrency
		upconfig2.B2 = GlobalConstant.ConfDefaultInfoVij.EnableCompLogo
		upconfig2.B3 = GlobalConstant.ConfDefaultInfoVij.EnableCompBGLogo
		
		upconfig2.V1 = GlobalConstant.ConfDefaultInfoVij.DateFormat
		upconfig2.V2 = GlobalConstant.ConfDefaultInfoVij.DateSeparator
		upconfig2.V3 = GlobalConstant.ConfDefaultInfoVij.FormatCurrency
		upconfig2.V4 = GlobalConstant.ConfDefaultInfoVij.TimeFormat
		upconfig2.V5 = GlobalConstant.ConfDefaultInfoVij.Country
		upconfig2.V6 = GlobalConstant.ConfDefaultInfoVij.State
		upconfig2.V7 = GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace
		upconfig2.V8 = GlobalConstant.ConfDefaultInfoVij.IRD_Normal
		
		upconfig2.T1 = GlobalConstant.ConfDefaultInfoVij.CurrencySymbol.Replace("'", "''")
		upconfig2.T2 = GlobalConstant.ConfDefaultInfoVij.CurrencyString.Replace("'", "''")
		upconfig2.T3 = GlobalConstant.ConfDefaultInfoVij.CurrencySubString.Replace("'", "''")
		upconfig2.T4 = GlobalConstant.ConfDefaultInfoVij.CurrencyFont.Replace("'", "''")
		upconfig2.T5 = GlobalConstant.ConfDefaultInfoVij.CurrencyChar.Replace("'", "''")
		upconfig2.T6 = GlobalConstant.ConfDefaultInfoVij.CompanyLogo.Replace("'", "''")
		upconfig2.T7 = GlobalConstant.ConfDefaultInfoVij.CompanyBGLogo.Replace("'", "''")
		
		' Progress reaches 20 after the default-info record is saved.
		C_Config.SaveConfiguration(upconfig2)
		
		KpBackScreen1.ProgBar.Value = 20
		System.Windows.Forms.Application.DoEvents()
		
		' The general record is code 3 with TypeConfigGeneral. Each of its slots, B1 to B18 and V1
		' to V2, is filled from a control on this form, so nothing here passes through from an
		' earlier load.
		GlobalConstant.ConfGeneralVij.MasterCode = 3 'Common for All
		GlobalConstant.ConfGeneralVij.MasterType = TypeConfigGeneral 'Specifiec for each config
		
		GlobalConstant.ConfGeneralVij.EnableDataCheckList = MasterYesNo2TrueFalse(txtEnableDataAuditTrial.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = MasterYesNo2TrueFalse(txtUserDetailVchMast.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableBindDataWithHDD = MasterYesNo2TrueFalse(txtEnableBindDataHDD.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableVchAudit = MasterYesNo2TrueFalse(txtEnableVchAudit.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableAuditDetail = MasterYesNo2TrueFalse(txtEnableShowVchAudit.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableThoughtOfDay = MasterYesNo2TrueFalse(txtEnableThoughtDay.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableImageAndSignWithUser = MasterYesNo2TrueFalse(txtEnableUserImageSign.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableTrackingInVch = MasterYesNo2TrueFalse(txtEnableTrackingNo.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableEndListMasterList = MasterYesNo2TrueFalse(txtEnableMastEndofList.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableChangeVchtypeCaption = MasterYesNo2TrueFalse(txtEnableChangeVchCaption.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnablePrintDuplicateCopyReprint = MasterYesNo2TrueFalse(txtEnablePrintSaleDupCopy.TextBox1.Text)
		' Both general list options store SelectedIndex, which is -1 with no selection. They are
		' saved as V1 and V2.
		GlobalConstant.ConfGeneralVij.MaintainIntelligentSearchMasterList = KpListIntelligentSearch.ListBox1.SelectedIndex
		GlobalConstant.ConfGeneralVij.MaintainDeleteExportFileOnCloseCompany = KpListExportedFile.ListBox1.SelectedIndex
		GlobalConstant.ConfGeneralVij.MaintainNotes = MasterYesNo2TrueFalse(txtEnableNotesVchMast.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableVchImages = MasterYesNo2TrueFalse(txtEnableAccVchImg.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.AskRemarkModCancel = MasterYesNo2TrueFalse(txtEnableRemarkModCancel.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableMasterControlGrouping = MasterYesNo2TrueFalse(txtEnableMasterGrouping.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableSeriesControlGrouping = MasterYesNo2TrueFalse(txtEnableSeriesGrouping.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableMasterApproval = MasterYesNo2TrueFalse(txtEnableMasterApproval.TextBox1.Text)
		GlobalConstant.ConfGeneralVij.EnableVoucherApproval = MasterYesNo2TrueFalse(txtEnableVchApproval.TextBox1.Text)
		
		' The general record copies its keys from ConfGeneralVij so the saved record and the
		' global carry the same MasterCode and MasterType.
		upconfig3.MasterCode = GlobalConstant.ConfGeneralVij.MasterCode 'Common for All
		upconfig3.MasterType = GlobalConstant.ConfGeneralVij.MasterType 'Specifiec for each config
		
		upconfig3.B1 = GlobalConstant.ConfGeneralVij.EnableDataCheckList
		upconfig3.B2 = GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster
		upconfig3.B3 = GlobalConstant.ConfGeneralVij.EnableBindDataWithHDD
		upconfig3.B4 = GlobalConstant.ConfGeneralVij.EnableVchAudit
		upconfig3.B5 = GlobalConstant.ConfGeneralVij.EnableAuditDetail
		upconfig3.B6 = GlobalConstant.ConfGeneralVij.EnableThoughtOfDay
		upconfig3.B7 = GlobalConstant.ConfGeneralVij.EnableImageAndSignWithUser
		upconfig3.B8 = GlobalConstant.ConfGeneralVij.EnableTrackingInVch
		upconfig3.B9 = GlobalConstant.ConfGeneralVij.EnableEndListMasterList
		upconfig3.B10 = GlobalConstant.ConfGeneralVij.EnableChangeVchtypeCaption
		upconfig3.B11 = GlobalConstant.ConfGeneralVij.EnablePrintDuplicateCopyReprint
		upconfig3.B12 = GlobalConstant.ConfGeneralVij.MaintainNotes
        upconfig3.B13 = GlobalConstant.ConfGeneralVij.EnableVchImages
		upconfig3.B14 = GlobalConstant.ConfGeneralVij.AskRemarkModCancel
		upconfig3.B15 = GlobalConstant.ConfGeneralVij.EnableMasterControlGrouping
		upconfig3.B16 = GlobalConstant.ConfGeneralVij.EnableSeriesControlGrouping
		upconfig3.B17 = GlobalConstant.ConfGeneralVij.EnableMasterApproval
		upconfig3.B18 = GlobalConstant.ConfGeneralVij.EnableVoucherApproval
			
		upconfig3.V1 = GlobalConstant.ConfGeneralVij.MaintainIntelligentSearchMasterList
        upconfig3.V2 = GlobalConstant.ConfGeneralVij.MaintainDeleteExportFileOnCloseCompany
			
		
		C_Config.SaveConfiguration(upconfig3)
		
		KpBackScreen1.ProgBar.Value = 25
		System.Windows.Forms.Application.DoEvents()
		
		' The GST record is code 4 with TypeConfigGSTInfo, and its keys are copied into upconfig4
		' below.
		GlobalConstant.ConfGSTVij.MasterCode = 4 'Common for All
		GlobalConstant.ConfGSTVij.MasterType = TypeConfigGSTInfo  'Specifiec for each config
		
		GlobalConstant.ConfGSTVij.EnableGST = MasterYesNo2TrueFalse(txtEnableGST.TextBox1.Text)
		GlobalConstant.ConfGSTVij.EnableCess = MasterYesNo2TrueFalse(txtEnableCess.TextBox1.Text)
		GlobalConstant.ConfGSTVij.EnableAddCess = MasterYesNo2TrueFalse(txtEnableAddCess.TextBox1.Text)
		' The GSTIN is saved three ways: in T3 of the GST record, in CompanyInfo.GSTIN, and in the
		' global. TIN goes to T16.
		GlobalConstant.ConfGSTVij.GSTIN = txtGSTIN.TextBox1.Text
		GlobalConstant.ConfGSTVij.TIN = txtTIN.TextBox1.Text
		GlobalConstant.ConfGSTVij.CessCaption = txtCessCaption.TextBox1.Text
		GlobalConstant.ConfGSTVij.AddCessCaption = txtACessCaption.TextBox1.Text
		
		' GSTType is GSTv only for the exact text "GST". Anything else, including an empty box,
		' saves as NonGST, and CompanyInfo.GSTType then becomes "VAT".
		If txtGSType.TextBox1.Text = "GST" Then
			GlobalConstant.ConfGSTVij.GSTType = GSTv
		Else
			GlobalConstant.ConfGSTVij.GSTType = NonGST
		End If
		
		' The dealer type has no fallback. Text other than "Regular" or "Composition" keeps the
		' previous TypeofDealer for V2.
		If txtDealer.TextBox1.Text = "Regular" Then
			GlobalConstant.ConfGSTVij.TypeofDealer = Regular
		ElseIf txtDealer.TextBox1.Text = "Composition" Then 
			GlobalConstant.ConfGSTVij.TypeofDealer = Composition
		End If
		
		GlobalConstant.ConfGSTVij.EnableInvRemovalDate = MasterYesNo2TrueFalse(txtEnableInvRemovalDate.TextBox1.Text)
		GlobalConstant.ConfGSTVij.EnableEwayBill = MasterYesNo2TrueFalse(txtEnableEwaybill.TextBox1.Text)
		GlobalConstant.ConfGSTVij.EnableEInvoice = MasterYesNo2TrueFalse(txtEnableEInvoice.TextBox1.Text)
		GlobalConstant.ConfGSTVij.EnableB2CQRCode = MasterYesNo2TrueFalse(txtEnableB2CQRCode.TextBox1.Text)
		' The return-filing frequency is stored as the list index, -1 with no selection, in V7.
		GlobalConstant.ConfGSTVij.ReturnFillingFeq = txtReturnFillFeq.ListBox1.SelectedIndex
        ' Val turns the HSN digit count into a number, so an empty or non-numeric box stores 0 in
        ' V8.
        GlobalConstant.ConfGSTVij.MinDigitHSNNo = Val(txtMinDigitHsnNo.TextBox1.Text)

        upconfig4.MasterCode = GlobalConstant.ConfGSTVij.MasterCode 'Common for All
        upconfig4.MasterType = GlobalConstant.ConfGSTVij.MasterType 'Specifiec for each config

        upconfig4.B1 = GlobalConstant.ConfGSTVij.EnableGST
        upconfig4.B2 = GlobalConstant.ConfGSTVij.EnableCess
        upconfig4.B3 = GlobalConstant.ConfGSTVij.EnableAddCess
        upconfig4.B4 = GlobalConstant.ConfGSTVij.EnableInvRemovalDate
        upconfig4.B5 = GlobalConstant.ConfGSTVij.EnableEwayBill
        upconfig4.B6 = GlobalConstant.ConfGSTVij.EnableEInvoice
        upconfig4.B7 = GlobalConstant.ConfGSTVij.EnableB2CQRCode
        ' The e-way bill, e-invoice and B2C QR sub-settings (B8 to B10, V3 to V6, T4 to T15) are
        ' not set on this form. They pass through from ConfGSTVij as they were.
        upconfig4.B8 = GlobalConstant.ConfGSTVij.udtGSTEWayBillDet.RistrictSubUserAddModify
        upconfig4.B9 = GlobalConstant.ConfGSTVij.udtGSTEWayBillDet.EnableOnlyB2BTran
        upconfig4.B10 = GlobalConstant.ConfGSTVij.udtGSTEInvoiceDet.RistrictSubUserAddModify

        upconfig4.V1 = GlobalConstant.ConfGSTVij.GSTType
        upconfig4.V2 = GlobalConstant.ConfGSTVij.TypeofDealer
        upconfig4.V3 = GlobalConstant.ConfGSTVij.udtGSTEWayBillDet.EWayBillBaseAmt
        upconfig4.V4 = GlobalConstant.ConfGSTVij.udtGSTEWayBillDet.EwayBillDistance
        upconfig4.V5 = GlobalConstant.ConfGSTVij.udtGSTEWayBillDet.BaseAmtEwayBill
        upconfig4.V6 = GlobalConstant.ConfGSTVij.udtGSTEWayBillDet.EWayBillFormat
        upconfig4.V7 = GlobalConstant.ConfGSTVij.ReturnFillingFeq
        upconfig4.V8 = GlobalConstant.ConfGSTVij.MinDigitHSNNo

        upconfig4.T1 = GlobalConstant.ConfGSTVij.CessCaption.Replace("'", "''")
        upconfig4.T2 = GlobalConstant.ConfGSTVij.AddCessCaption.Replace("'", "''")
        upconfig4.T3 = GlobalConstant.ConfGSTVij.GSTIN.Replace("'", "''")
        upconfig4.T4 = GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.Name.Replace("'", "''")
        upconfig4.T5 = GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.UPIID.Replace("'", "''")
        upconfig4.T6 = GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.BankAccountNo.Replace("'", "''")
        upconfig4.T7 = GlobalConstant.ConfGSTVij.udtGSTB2CQRDet.IFSCCode.Replace("'", "''")
        upconfig4.T8 = GlobalConstant.ConfGSTVij.udtGSTEInvoiceDet.CompanyDeliveryPlace.Replace("'", "''")
        upconfig4.T9 = GlobalConstant.ConfGSTVij.udtGSTEInvoiceDet.PinCode.Replace("'", "''")
        upconfig4.T10 = GlobalConstant.ConfGSTVij.udtGSTEInvoiceDet.GSPUserID.Replace("'", "''")
        upconfig4.T11 = GlobalConstant.ConfGSTVij.udtGSTEInvoiceDet.GSPPassword.Replace("'", "''")
        upconfig4.T12 = GlobalConstant.ConfGSTVij.udtGSTEWayBillDet.CompanyDeliveryPlace.Replace("'", "''")
        upconfig4.T13 = GlobalConstant.ConfGSTVij.udtGSTEWayBillDet.PinCode.Replace("'", "''")
        upconfig4.T14 = GlobalConstant.ConfGSTVij.udtGSTEWayBillDet.GSPUserID.Replace("'", "''")
        upconfig4.T15 = GlobalConstant.ConfGSTVij.udtGSTEWayBillDet.GSPPassword.Replace("'", "''")
        upconfig4.T16 = GlobalConstant.ConfGSTVij.TIN.Replace("'", "''")

        ' The GSTIN is also written to CompanyInfo, on every row because there is no WHERE clause,
        ' so the company table and the GST record carry the same number.
        C_EQ.RunSqlQueryExecute("update CompanyInfo set GSTIN='" & GlobalConstant.ConfGSTVij.GSTIN.Replace("'", "''") & "'", 0, 0)
        ' So is the GST / VAT type, which the menus, masters and vouchers read from the company (CompanyInfo.GSTType).
        GlobalConstant.KP_Query("Update CompanyInfo Set GSTType = ?", 0, If(GlobalConstant.ConfGSTVij.GSTType = GSTv, "GST", "VAT"))

        ' The GST record is saved only after both CompanyInfo updates. If this call fails,
        ' CompanyInfo already holds the new GSTIN and GST type.
        C_Config.SaveConfiguration(upconfig4)

        ' Progress reaches 30 after the GST record is saved.
        KpBackScreen1.ProgBar.Value = 30
        System.Windows.Forms.Application.DoEvents()
		
		' The TDS/TCS record is code 5 with TypeConfigTDSTCS.
		GlobalConstant.ConfTDSTCSVij.MasterCode = 5 'Common for All
		GlobalConstant.ConfTDSTCSVij.MasterType = TypeConfigTDSTCS  'Specifiec for each config
		
		GlobalConstant.ConfTDSTCSVij.EnableTDS = MasterYesNo2TrueFalse(txtEnableTDS.TextBox1.Text)
		GlobalConstant.ConfTDSTCSVij.EnableTCS = MasterYesNo2TrueFalse(txtEnableTCS.TextBox1.Text)
		GlobalConstant.ConfTDSTCSVij.RoundOffDutyAmt = MasterYesNo2TrueFalse(txtEnableTDSDutyAmt.TextBox1.Text)
		GlobalConstant.ConfTDSTCSVij.EnableTDS_TCS_Amt = MasterYesNo2TrueFalse(txtEnableTDSTCSAmt.TextBox1.Text)
        ' Both state codes here go through C_MS.MasterName2Code. Unlike the company country and
        ' state, they are not checked before being saved as V2 and V1.
        GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_State = C_MS.MasterName2Code(txtResPerState.TextBox1.Text, MasterTab.StateName)
        GlobalConstant.ConfTDSTCSVij.State = C_MS.MasterName2Code(txtCompState.TextBox1.Text, MasterTab.StateName)
		GlobalConstant.ConfTDSTCSVij.PayeeCatagory = txtCompPayeeCategory.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.TDSCaption = txtTDSCaption.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.TDSTANNo = txtCompTANNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.TDSCircle = txtCompTDSCircle.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.FlatNo = txtCompFlatNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.PremisesBuilding = txtCompBuilding.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.Road = txtCompLane.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.AreaLocation = txtCompLocation.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.TownCityDistrict = txtCompDistrict.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.Pincode = txtCompPincode.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.STDCode = txtCompSTDCode.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.AltSTDCode = txtCompAltSTDCode.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.TelNo = txtCompTelNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.AltTelNo = txtCompAltTelNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.Email = txtCompEmail.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.AltEmail = txtCompAltEmail.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.MobNo = txtCompMobNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.AltMobNo = txtCompAltMobNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Name = txtResPerName.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_SoWoDo = txtResPerSOWODO.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Designation = txtResPerDesignation.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_PANNo = txtResPerPANNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_FlatNo = txtResPerFlatNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_PremisesBuilding = txtResPerBuilding.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Road = txtResPerLane.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AreaLocation = txtResPerLocation.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_TownCityDistrict = txtResPerDistrict.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Pincode = txtResPerPincode.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_STDCode = txtResPerSTDCode.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltSTDCode = txtResPerAltSTDCode.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_TelNo = txtResPerTelNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltTelNo = txtResPerAltTelNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Email = txtResPerEmail.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltEmail = txtResPerAltEmail.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_MobNo = txtResPerMobNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltMobNo = txtResPerAltMobNo.TextBox1.Text
		
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Email = txtResPerEmail.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltEmail = txtResPerAltEmail.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_MobNo = txtResPerMobNo.TextBox1.Text
		GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltMobNo = txtResPerAltMobNo.TextBox1.Text
		
		
		' The TDS/TCS record copies its keys from ConfTDSTCSVij, like the other groups.
		upconfig5.MasterCode = GlobalConstant.ConfTDSTCSVij.MasterCode 'Common for All
		upconfig5.MasterType = GlobalConstant.ConfTDSTCSVij.MasterType 'Specifiec for each config
		
		' Only four flags are kept as Booleans: TDS, TCS, duty round-off and the TDS/TCS amount
		' option.
		upconfig5.B1 = GlobalConstant.ConfTDSTCSVij.EnableTDS
		upconfig5.B2 = GlobalConstant.ConfTDSTCSVij.EnableTCS
		upconfig5.B3 = GlobalConstant.ConfTDSTCSVij.RoundOffDutyAmt
		upconfig5.B4 = GlobalConstant.ConfTDSTCSVij.EnableTDS_TCS_Amt
		
		upconfig5.V1 = GlobalConstant.ConfTDSTCSVij.State
		upconfig5.V2 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_State
		
		' There are thirty-six text slots. T1 to T4 hold the caption, TAN, circle and payee
		' category, T5 to T18 the company address and contacts, and T19 to T36 the responsible
		' person. Each one is quote-doubled and must not be Nothing.
		upconfig5.T1 = GlobalConstant.ConfTDSTCSVij.TDSCaption.Replace("'", "''")
		upconfig5.T2 = GlobalConstant.ConfTDSTCSVij.TDSTANNo.Replace("'", "''")
		upconfig5.T3 = GlobalConstant.ConfTDSTCSVij.TDSCircle.Replace("'", "''")
		upconfig5.T4 = GlobalConstant.ConfTDSTCSVij.PayeeCatagory.Replace("'", "''")
		upconfig5.T5 = GlobalConstant.ConfTDSTCSVij.FlatNo.Replace("'", "''")
		upconfig5.T6 = GlobalConstant.ConfTDSTCSVij.PremisesBuilding.Replace("'", "''")
		upconfig5.T7 = GlobalConstant.ConfTDSTCSVij.Road.Replace("'", "''")
		upconfig5.T8 = GlobalConstant.ConfTDSTCSVij.AreaLocation.Replace("'", "''")
		upconfig5.T9 = GlobalConstant.ConfTDSTCSVij.TownCityDistrict.Replace("'", "''")
		upconfig5.T10 = GlobalConstant.ConfTDSTCSVij.Pincode.Replace("'", "''")
		upconfig5.T11 = GlobalConstant.ConfTDSTCSVij.STDCode.Replace("'", "''")
		upconfig5.T12 = GlobalConstant.ConfTDSTCSVij.AltSTDCode.Replace("'", "''")
		upconfig5.T13 = GlobalConstant.ConfTDSTCSVij.TelNo.Replace("'", "''")
		upconfig5.T14 = GlobalConstant.ConfTDSTCSVij.AltTelNo.Replace("'", "''")
		upconfig5.T15 = GlobalConstant.ConfTDSTCSVij.Email.Replace("'", "''")
		upconfig5.T16 = GlobalConstant.ConfTDSTCSVij.AltEmail.Replace("'", "''")
		upconfig5.T17 = GlobalConstant.ConfTDSTCSVij.MobNo.Replace("'", "''")
		upconfig5.T18 = GlobalConstant.ConfTDSTCSVij.AltMobNo.Replace("'", "''")
		upconfig5.T19 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Name.Replace("'", "''")
		upconfig5.T20 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_SoWoDo.Replace("'", "''")
		upconfig5.T21 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Designation.Replace("'", "''")
		upconfig5.T22 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_PANNo.Replace("'", "''")
		upconfig5.T23 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_FlatNo.Replace("'", "''")
		upconfig5.T24 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_PremisesBuilding.Replace("'", "''")
		upconfig5.T25 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Road.Replace("'", "''")
		upconfig5.T26 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AreaLocation.Replace("'", "''")
		upconfig5.T27 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_TownCityDistrict.Replace("'", "''")
		upconfig5.T28 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Pincode.Replace("'", "''")
		upconfig5.T29 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_STDCode.Replace("'", "''")
		upconfig5.T30 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltSTDCode.Replace("'", "''")
		upconfig5.T31 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_TelNo.Replace("'", "''")
		upconfig5.T32 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltTelNo.Replace("'", "''")
		upconfig5.T33 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Email.Replace("'", "''")
		upconfig5.T34 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltEmail.Replace("'", "''")
		upconfig5.T35 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_MobNo.Replace("'", "''")
		upconfig5.T36 = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltMobNo.Replace("'", "''")
		
		C_Config.SaveConfiguration(upconfig5)
		
		' Progress reaches 35 once the TDS/TCS record is saved.
		KpBackScreen1.ProgBar.Value = 35
		System.Windows.Forms.Application.DoEvents()
		
		'*******CONFIGURATION***********
		
		GlobalConstant.ConfInventoryVij.MasterCode = 6 'Common for All
		' The main inventory record uses MasterCode 6 with TypeConfigInventory. The three further
		' inventory records below reuse MasterCode 6 and differ in MasterType, written as the
		' literals 5, 4 and 3.
		GlobalConstant.ConfInventoryVij.MasterType = TypeConfigInventory  'Specifiec for each config
		
		GlobalConstant.ConfInventoryVij.EnableMultiGodown = MasterYesNo2TrueFalse(txtEnableMultiGodown.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.ParameterDetails = MasterYesNo2TrueFalse(txtEnableParameter.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = MasterYesNo2TrueFalse(txtEnableSerialNoWise.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.MRPWiseDetails = MasterYesNo2TrueFalse(txtEnableMRPWise.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.AccountingPureInventoryVch = MasterYesNo2TrueFalse(txtEnableAccPureInv.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.ItemAddCategory = MasterYesNo2TrueFalse(txtEnableItemCat.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.MaintainDrugLicence = MasterYesNo2TrueFalse(txtEnableMaintainDrugLic.TextBox1.Text)
		
		GlobalConstant.ConfInventoryVij.MaintainSeparateBillQty = MasterYesNo2TrueFalse(txtEnableSeparateBillQty.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.SeparateStkUpdationInDualVch = MasterYesNo2TrueFalse(txtEnableStkUpdDual.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.SeparateStkValuationMethodForItems = MasterYesNo2TrueFalse(txtEnableSepStkValuation.TextBox1.Text)
		
		GlobalConstant.ConfInventoryVij.AllowPurcRetInPurVch = MasterYesNo2TrueFalse(txtEnableAllowPurRet.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.AllowSaleRetInSalesVch = MasterYesNo2TrueFalse(txtEnableAllowSRet.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringSale = MasterYesNo2TrueFalse(txtEnableShowLastTransSale.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringPurchase = MasterYesNo2TrueFalse(txtEnableShowLastTransPurchase.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = MasterYesNo2TrueFalse(txtEnableFreeQty.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.AllocateAdditionalExpensesVchWise = MasterYesNo2TrueFalse(txtEnableAddExpVchWise.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = MasterYesNo2TrueFalse(txtEnableItmCurrBalVch.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.SkipItemDefaultPriceVchModification = MasterYesNo2TrueFalse(txtEnableSkipItmPriceMod.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.MaintainMCWiseStockValuation = MasterYesNo2TrueFalse(txtEnableMaintanMCWiseStock.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.HideConFactor = MasterYesNo2TrueFalse(txtEnableHideConFactor.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.EnableItmImage = MasterYesNo2TrueFalse(txtEnableItmImg.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableItmVchImage = MasterYesNo2TrueFalse(txtEnableItmVchImg.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnablePartywiseItems = MasterYesNo2TrueFalse(txtEnablePartyWise.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.AllocateExpensesPurToItem = MasterYesNo2TrueFalse(txtEnableAllPurToItem.TextBox1.Text)
		
		GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = MasterYesNo2TrueFalse(txtEnableQuotation.TextBox1.Text)
		' EnableSalePurOrder reads the same control that cleared EnableJobOrderIn earlier, so a
		' single "N" turns off both.
		GlobalConstant.ConfInventoryVij.EnableSalePurOrder = MasterYesNo2TrueFalse(txtEnableSOProcess.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableSalePurChallan = MasterYesNo2TrueFalse(txtEnableSalePurChallan.TextBox1.Text)
		
		GlobalConstant.ConfInventoryVij.EnableJobWork = MasterYesNo2TrueFalse(txtEnableJobWork.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableIndent = MasterYesNo2TrueFalse(txtEnableIndent.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnablePurchasePlanning = MasterYesNo2TrueFalse(txtEnablePurPlanning.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = MasterYesNo2TrueFalse(txtEnableManufacture.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.CarryPendingMI_RecToNextFY = MasterYesNo2TrueFalse(txtEnablePendingMIRec.TextBox1.Text)
		
		GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount = MasterYesNo2TrueFalse(txtEnableDiscount.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup = MasterYesNo2TrueFalse(txtEnableMarkup.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableDateWiseItemPricing = MasterYesNo2TrueFalse(txtEnableDateWiseItmPricing.TextBox1.Text)
		' Turning date-wise pricing off also clears the parameter-level date-wise flag, which is
		' saved as B70 of the MasterType 5 record. Turning it on leaves that flag as it was. After
		' a save, the parameter flag can be on only while date-wise pricing is on.
		If Not GlobalConstant.ConfInventoryVij.EnableDateWiseItemPricing Then
			GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDateWise = GlobalConstant.ConfInventoryVij.EnableDateWiseItemPricing
		End If
		
		GlobalConstant.ConfInventoryVij.EnableBin = MasterYesNo2TrueFalse(txtEnableBin.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableBatch = MasterYesNo2TrueFalse(txtEnableBatchWise.TextBox1.Text)
		' The item auto-alias flag comes from the EnableItmAlias control and is saved as B37,
		' separate from the account auto-alias flag held in the account record.
		GlobalConstant.ConfInventoryVij.EnableAutoAlias = MasterYesNo2TrueFalse(EnableItmAlias.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.ShowInvBalTillVchDate = MasterYesNo2TrueFalse(txtEnableShowBalTillVchDate.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableBundle = MasterYesNo2TrueFalse(txtEnableBundle.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.AllocateAddExpenseCost = MasterYesNo2TrueFalse(txtEnableAllocateAddExpense.TextBox1.Text)
		
		GlobalConstant.ConfInventoryVij.AllocateCostFactors = MasterYesNo2TrueFalse(txtEnableAddCostFactor.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.SalePriceMode_UpdatePrice = MasterYesNo2TrueFalse(txtEnableSaleprice.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.PurPriceMode_UpdatePrice = MasterYesNo2TrueFalse(txtEnablePurPrice.TextBox1.Text)
		
		GlobalConstant.ConfInventoryVij.EnableNotional = MasterYesNo2TrueFalse(txtEnableNotional.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableItemWisePendingRefReceiptNote = MasterYesNo2TrueFalse(txtEnableItemWisePenMRN.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableItemWisePendingRefReturnMaterial = MasterYesNo2TrueFalse(txtEnableItemWisePenDel.TextBox1.Text)
		
		GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice = MasterYesNo2TrueFalse(txtEnableCalSaleFromPurchPrice.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnablePurcQuotation = MasterYesNo2TrueFalse(txtEnablePurchaseQuotation.TextBox1.Text)
		' EnablePurcOrder reads the same control that cleared EnableJobOrderOut earlier.
		GlobalConstant.ConfInventoryVij.EnablePurcOrder = MasterYesNo2TrueFalse(txtEnablePOProcess.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnablePurcChallan = MasterYesNo2TrueFalse(txtEnablePurChallan.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = MasterYesNo2TrueFalse(txtEnableJobWorkOutSide.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableStockJournalEntryInSaleVch = MasterYesNo2TrueFalse(txtEnableStockJournalEntry.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnablePackingList = MasterYesNo2TrueFalse(txtEnablePackingList.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableQtySystem = MasterYesNo2TrueFalse(txtEnableQtySystem.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableGatePassSystem = MasterYesNo2TrueFalse(txtEnableGatePassSystem.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem = MasterYesNo2TrueFalse(txtEnableInternalChalanSystem.TextBox1.Text)
		
		GlobalConstant.ConfInventoryVij.AltUnit = MasterYesNo2TrueFalse(txtEnableAltUnit.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.SubUnit = MasterYesNo2TrueFalse(txtEnableSubUnit.TextBox1.Text)
		
		' The stock valuation method is the list index, -1 with no selection, saved as V1.
		GlobalConstant.ConfInventoryVij.StkValueMethod = txtStkValue.ListBox1.SelectedIndex
		
		' Stock-account tagging has no fallback. Only these three exact texts change
		' TagStkAccWith, which is saved as V2.
		If txtStkAccTag.TextBox1.Text = "Item Group" Then
			GlobalConstant.ConfInventoryVij.TagStkAccWith = ItemGroup
		ElseIf txtStkAccTag.TextBox1.Text = "Material Centre" Then 
			GlobalConstant.ConfInventoryVij.TagStkAccWith = MaterialCentre
		ElseIf txtStkAccTag.TextBox1.Text = "Tax Category" Then 
			GlobalConstant.ConfInventoryVij.TagStkAccWith = TaxCategory
		End If
		
		
		' These two options store list indexes as V3 and V4, so the order of the list entries
		' defines the stored meaning.
		GlobalConstant.ConfInventoryVij.TagSalePurAcc = txtSalePurTag.ListBox1.SelectedIndex
		GlobalConstant.ConfInventoryVij.PickItemSizeInformation = txtItemSizeSelect.ListBox1.SelectedIndex
		
		' The last-number options are assigned straight from text and rely on implicit conversion.
		' They are saved as V5 and V6.
		GlobalConstant.ConfInventoryVij.ShowLastSaleNumberLastVch = txtShowNumberSale.TextBox1.Text
		GlobalConstant.ConfInventoryVij.ShowLastPurchNumberLastVch = txtShowNumberPurchase.TextBox1.Text
		' Val takes the leading number, so "3" gives 3, "3x" gives 3, and an empty or non-numeric
		' box gives 0. These five decimals are saved as V7 to V11.
		GlobalConstant.ConfInventoryVij.QtyDecimal = Val(txtQtyDecimal.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.ItemPriceDecimal = Val(txtPriceDecimalPlace.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal = Val(txtItmWiseDiscDecimalPlace.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.AltQtyDecimal = Val(txtAltQtyCon.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.SubUnitDecimal = Val(txtSubQtyDecimal.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.ItemImageBasis = txtImageBasis.ListBox1.SelectedIndex
		' The item image folder is kept unescaped here and quote-doubled into T1 of the main
		' inventory record.
		GlobalConstant.ConfInventoryVij.ImgItmFolder = txtItmImgFloder.TextBox1.Text
		' The loyalty-point flag is saved as B8 of the MasterType 5 record, not in the main
		' inventory record.
		GlobalConstant.ConfInventoryVij.EnableCustLoyalityPoint = MasterYesNo2TrueFalse(TxtEnableCLP.TextBox1.Text)
		
		' The price-mode flags come from the Checked state of radio buttons, not from Y/N text.
		' The five sale flags go to B59 to B63 and the five purchase flags to B64 to B68.
		GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_DefItemMaster = SaleModePriceDefMaster.Checked
		GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise = SalePartyPriceItemWise.Checked
		GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_SamePartySameItem = SaleSamePricePartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_AnyPartySameItem = SaleAnyPricePartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = SalePriceMultpleList.Checked
		
		GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_DefItemMaster = PurModePriceDefMaster.Checked
		GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise = PurPartyPriceItemWise.Checked
		GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_SamePartySameItem = PurSamePricePartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_AnyPartySameItem = PurAnyPricePartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList = PurPriceMultpleList.Checked
		
		' The sale price-list structure is stored as an index from 0 to 6 keyed on the exact list
		' text; for example, "Party Group-Item Wise" gives 3. Text that matches none of the
		' entries, including any change in spacing, keeps the previous ID for V13.
		If txtSaleMultiPriceList.TextBox1.Text = "All" Then
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 0
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 1
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party-Item Group Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 2
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party Group-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 3
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party Group-Item Group Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 4
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party-Item Parameter Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 5
		ElseIf txtSaleMultiPriceList.TextBox1.Text = "Party Group-Item Parameter  Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 6
			
		End If
		
		' The purchase price-list structure uses the same seven texts and the same 0 to 6 mapping,
		' and it is saved as V14.
		If txtPurcMultiPriceList.TextBox1.Text = "All" Then
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 0
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 1
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party-Item Group Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 2
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party Group-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 3
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party Group-Item Group Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 4
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party-Item Parameter Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 5
		ElseIf txtPurcMultiPriceList.TextBox1.Text = "Party Group-Item Parameter  Wise" Then 
			GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 6
			
		End If
		
		' The four structure on/off flags are saved as B17 to B20 of the MasterType 3 record. They
		' also decide which radio button the code forces below.
		GlobalConstant.ConfInventoryVij.EnableSaleDiscountStructure = MasterYesNo2TrueFalse(txtEnableSaleDiscStruc.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnablePurchaseDiscountStructure = MasterYesNo2TrueFalse(txtEnablePurcDiscStruc.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableSaleMarkupStructure = MasterYesNo2TrueFalse(txtEnableSaleMarkStruc.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnablePurchaseMarkupStructure = MasterYesNo2TrueFalse(txtEnablePurcMarkStruc.TextBox1.Text)
		
		
		' The discount and markup structures use a separate 0 to 4 scale with "Grp" abbreviations,
		' so these texts differ from the price-list texts above; for example, "Party Grp-Item Grp
		' Wise" gives 4. The four results are saved as V18 to V21 of the MasterType 5 record.
		If txtSaleDiscStruc.TextBox1.Text = "All" Then
			GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 0
		ElseIf txtSaleDiscStruc.TextBox1.Text = "Party-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 1
		ElseIf txtSaleDiscStruc.TextBox1.Text = "Party-Item Grp Wise" Then 
			GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 2
		ElseIf txtSaleDiscStruc.TextBox1.Text = "Party Grp-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 3
		ElseIf txtSaleDiscStruc.TextBox1.Text = "Party Grp-Item Grp Wise" Then 
			GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 4
		End If
		
		If txtPurcDiscStruc.TextBox1.Text = "All" Then
			GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 0
		ElseIf txtPurcDiscStruc.TextBox1.Text = "Party-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 1
		ElseIf txtPurcDiscStruc.TextBox1.Text = "Party-Item Grp Wise" Then 
			GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 2
		ElseIf txtPurcDiscStruc.TextBox1.Text = "Party Grp-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 3
		ElseIf txtPurcDiscStruc.TextBox1.Text = "Party Grp-Item Grp Wise" Then 
			GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 4
		End If
		
		If txtSaleMarkStruc.TextBox1.Text = "All" Then
			GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 0
		ElseIf txtSaleMarkStruc.TextBox1.Text = "Party-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 1
		ElseIf txtSaleMarkStruc.TextBox1.Text = "Party-Item Grp Wise" Then 
			GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 2
		ElseIf txtSaleMarkStruc.TextBox1.Text = "Party Grp-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 3
		ElseIf txtSaleMarkStruc.TextBox1.Text = "Party Grp-Item Grp Wise" Then 
			GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 4
		End If
		
		If txtPurcMarkStruc.TextBox1.Text = "All" Then
			GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 0
		ElseIf txtPurcMarkStruc.TextBox1.Text = "Party-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 1
		ElseIf txtPurcMarkStruc.TextBox1.Text = "Party-Item Grp Wise" Then 
			GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 2
		ElseIf txtPurcMarkStruc.TextBox1.Text = "Party Grp-Item Wise" Then 
			GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 3
		ElseIf txtPurcMarkStruc.TextBox1.Text = "Party Grp-Item Grp Wise" Then 
			GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 4
		End If
		
		' Before the sale discount flags are read, the Y/N structure option forces one radio
		' button on: "Y" checks party-item-wise and "N" checks the item-master default. If the
		' radios share a container, the others are unchecked and the four flags read next follow
		' that choice. Any other text leaves the radios as the user set them.
		If txtEnableSaleDiscStruc.TextBox1.Text = "Y" Then
			SalePartyDiscItemWise.Checked = True
		End If
		If txtEnableSaleDiscStruc.TextBox1.Text = "N" Then
			SaleModeDiscDefMaster.Checked = True
		End If
		
		GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_DefItemMaster = SaleModeDiscDefMaster.Checked
		GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_SamePartySameItem = SaleSameDiscPartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_AnyPartySameItem = SaleAnyDiscPartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise = SalePartyDiscItemWise.Checked
		
		' Purchase discount follows the same rule: "Y" forces party-item-wise and "N" forces the
		' item-master default before the four purchase flags are read.
		If txtEnablePurcDiscStruc.TextBox1.Text = "Y" Then
			PurPartyDiscItemWise.Checked = True
		End If
		If txtEnablePurcDiscStruc.TextBox1.Text = "N" Then
			PurModeDiscDefMaster.Checked = True
		End If
		
		GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_DefItemMaster = PurModeDiscDefMaster.Checked
		GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_SamePartySameItem = PurSameDiscPartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_AnyPartySameItem = PurAnyDiscPartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise = PurPartyDiscItemWise.Checked
		
		' Sale markup follows the same rule before its four flags are copied into
		' udtInvMarkupConfigDet.
		If txtEnableSaleMarkStruc.TextBox1.Text = "Y" Then
			SalePartyMarkItemWise.Checked = True
		End If
		If txtEnableSaleMarkStruc.TextBox1.Text = "N" Then
			SaleModeMarkDefMaster.Checked = True
		End If
		GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_DefItemMaster = SaleModeMarkDefMaster.Checked
		GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_SamePartySameItem = SaleSameMarkPartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_AnyPartySameItem = SaleAnyMarkPartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise = SalePartyMarkItemWise.Checked
		
		' Purchase markup follows the same rule. The resulting flags are saved as B81 to B84 of
		' the main inventory record.
		If txtEnablePurcMarkStruc.TextBox1.Text = "Y" Then
			PurPartyMarkItemWise.Checked = True
		End If
		If txtEnablePurcMarkStruc.TextBox1.Text = "N" Then
			PurModeMarkDefMaster.Checked = True
		End If
		GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_DefItemMaster = PurModeMarkDefMaster.Checked
		GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_SamePartySameItem = PurSameMarkPartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_AnyPartySameItem = PurAnyMarkPartySameItem.Checked
		GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise = PurPartyMarkItemWise.Checked
		
		'-------------work starter------------------------------------------------------------
		
		GlobalConstant.ConfInventoryVij.EnableProcessManagement = MasterYesNo2TrueFalse(txtEnableProcessManagement.TextBox1.Text)
		' The work-order and scheme flags do not go to the main inventory record. They are saved
		' as B69 and B87 of the MasterType 4 record.
		GlobalConstant.ConfInventoryVij.EnableWorkOrder = MasterYesNo2TrueFalse(txtEnableWorkOrder.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnableSchemes = MasterYesNo2TrueFalse(txtEnableSchemes.TextBox1.Text)
        ' The stock-journal series name is turned into a code by MasterSeriesName2Code, with 8
        ' passed as written, and saved as V61.
        GlobalConstant.ConfInventoryVij.AutoStkJournalSeries = C_MS.MasterSeriesName2Code(txtStkJournalSeries.TextBox1.Text, 8)
		
		'-------------work starter------------------------------------------------------------
		
		'******Schemes*********
		
		If txtSchemesType.TextBox1.Text = "Single Voucher Schemes" Then
			' The scheme type has no fallback. Text other than these three exact strings keeps the
			' previous SchemesType, which is saved as V68.
			GlobalConstant.ConfInventoryVij.SchemesType = SingleVchSchemes
		End If
		If txtSchemesType.TextBox1.Text = "Target Based Schemes" Then
			GlobalConstant.ConfInventoryVij.SchemesType = TargetBasedSchemes
		End If
		If txtSchemesType.TextBox1.Text = "Both Type of Schemes" Then
			GlobalConstant.ConfInventoryVij.SchemesType = BothTypeOfSchemes
		End If
		
		' The job-card flag lands in B99 of the MasterType 4 record. The SeriesConfig.b89 write at
		' the start read the same control.
		GlobalConstant.ConfInventoryVij.EnableJobCardNo = MasterYesNo2TrueFalse(txtJobCardNo.TextBox1.Text)
		GlobalConstant.ConfInventoryVij.EnablePartyWiseItemList = MasterYesNo2TrueFalse(txtEnablePartyWiseItemList.TextBox1.Text)
		
		' Many fields copied into upconfig6 to upconfig9 are not set from controls here. They
		' carry whatever GlobalConstant.ConfInventoryVij already held when Save was clicked.
		upconfig6.MasterCode = GlobalConstant.ConfInventoryVij.MasterCode 'Common for All
		upconfig6.MasterType = GlobalConstant.ConfInventoryVij.MasterType 'Specifiec for each config
		
		' B1 to B58 follow the order of the inventory options set above. B59 to B84 hold the
		' price, discount and markup radio flags in groups of four or five.
		upconfig6.B1 = GlobalConstant.ConfInventoryVij.EnableMultiGodown
		upconfig6.B2 = GlobalConstant.ConfInventoryVij.ParameterDetails
		upconfig6.B3 = GlobalConstant.ConfInventoryVij.SerialNoWiseDetails
		upconfig6.B4 = GlobalConstant.ConfInventoryVij.MRPWiseDetails
		upconfig6.B5 = GlobalConstant.ConfInventoryVij.AccountingPureInventoryVch
		upconfig6.B6 = GlobalConstant.ConfInventoryVij.ItemAddCategory
		upconfig6.B7 = GlobalConstant.ConfInventoryVij.MaintainDrugLicence
		upconfig6.B8 = GlobalConstant.ConfInventoryVij.MaintainSeparateBillQty
		upconfig6.B9 = GlobalConstant.ConfInventoryVij.SeparateStkUpdationInDualVch
		upconfig6.B10 = GlobalConstant.ConfInventoryVij.SeparateStkValuationMethodForItems
		upconfig6.B11 = GlobalConstant.ConfInventoryVij.AllowPurcRetInPurVch
		upconfig6.B12 = GlobalConstant.ConfInventoryVij.AllowSaleRetInSalesVch
		upconfig6.B13 = GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringSale
		upconfig6.B14 = GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringPurchase
		upconfig6.B15 = GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch
		upconfig6.B16 = GlobalConstant.ConfInventoryVij.AllocateAdditionalExpensesVchWise
		upconfig6.B17 = GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry
		upconfig6.B18 = GlobalConstant.ConfInventoryVij.SkipItemDefaultPriceVchModification
		upconfig6.B19 = GlobalConstant.ConfInventoryVij.HideConFactor
        upconfig6.B20 = GlobalConstant.ConfInventoryVij.EnableItmImage
		upconfig6.B21 = GlobalConstant.ConfInventoryVij.EnableItmVchImage
		upconfig6.B22 = GlobalConstant.ConfInventoryVij.EnablePartywiseItems
		upconfig6.B23 = GlobalConstant.ConfInventoryVij.AllocateExpensesPurToItem
		
		upconfig6.B24 = GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation
		upconfig6.B25 = GlobalConstant.ConfInventoryVij.EnableSalePurOrder
		upconfig6.B26 = GlobalConstant.ConfInventoryVij.EnableSalePurChallan
		
		upconfig6.B27 = GlobalConstant.ConfInventoryVij.EnableJobWork
		upconfig6.B28 = GlobalConstant.ConfInventoryVij.EnableIndent
		upconfig6.B29 = GlobalConstant.ConfInventoryVij.EnablePurchasePlanning
		upconfig6.B30 = GlobalConstant.ConfInventoryVij.EnableManufactureFeatures
		upconfig6.B31 = GlobalConstant.ConfInventoryVij.CarryPendingMI_RecToNextFY
		
		upconfig6.B32 = GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount
		upconfig6.B33 = GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup
		upconfig6.B34 = GlobalConstant.ConfInventoryVij.EnableDateWiseItemPricing
		upconfig6.B35 = GlobalConstant.ConfInventoryVij.EnableBin
		upconfig6.B36 = GlobalConstant.ConfInventoryVij.EnableBatch
		upconfig6.B37 = GlobalConstant.ConfInventoryVij.EnableAutoAlias
		upconfig6.B38 = GlobalConstant.ConfInventoryVij.ShowInvBalTillVchDate
		upconfig6.B39 = GlobalConstant.ConfInventoryVij.EnableBundle
		upconfig6.B40 = GlobalConstant.ConfInventoryVij.AllocateAddExpenseCost
		upconfig6.B41 = GlobalConstant.ConfInventoryVij.AllocateCostFactors
		upconfig6.B42 = GlobalConstant.ConfInventoryVij.SalePriceMode_UpdatePrice
		upconfig6.B43 = GlobalConstant.ConfInventoryVij.PurPriceMode_UpdatePrice
		upconfig6.B44 = GlobalConstant.ConfInventoryVij.EnableNotional
		upconfig6.B45 = GlobalConstant.ConfInventoryVij.EnableItemWisePendingRefReceiptNote
		upconfig6.B46 = GlobalConstant.ConfInventoryVij.EnableItemWisePendingRefReturnMaterial
		
		upconfig6.B47 = GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice
		upconfig6.B48 = GlobalConstant.ConfInventoryVij.EnablePurcQuotation
		upconfig6.B49 = GlobalConstant.ConfInventoryVij.EnablePurcOrder
		upconfig6.B50 = GlobalConstant.ConfInventoryVij.EnablePurcChallan
		upconfig6.B51 = GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite
		upconfig6.B52 = GlobalConstant.ConfInventoryVij.EnableStockJournalEntryInSaleVch
		upconfig6.B53 = GlobalConstant.ConfInventoryVij.EnablePackingList
		upconfig6.B54 = GlobalConstant.ConfInventoryVij.EnableQtySystem
		upconfig6.B55 = GlobalConstant.ConfInventoryVij.EnableGatePassSystem
		upconfig6.B56 = GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem
		
		upconfig6.B57 = GlobalConstant.ConfInventoryVij.AltUnit
		upconfig6.B58 = GlobalConstant.ConfInventoryVij.SubUnit
		
		upconfig6.B59 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_DefItemMaster
		upconfig6.B60 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise
		upconfig6.B61 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_SamePartySameItem
		upconfig6.B62 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_AnyPartySameItem
		upconfig6.B63 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList
		
		upconfig6.B64 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_DefItemMaster
		upconfig6.B65 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise
		upconfig6.B66 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_SamePartySameItem
		upconfig6.B67 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_AnyPartySameItem
		upconfig6.B68 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList
		
		upconfig6.B69 = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_DefItemMaster
		upconfig6.B70 = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_SamePartySameItem
		upconfig6.B71 = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_AnyPartySameItem
		upconfig6.B72 = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise

		upconfig6.B73 = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_DefItemMaster
		upconfig6.B74 = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_SamePartySameItem
		upconfig6.B75 = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_AnyPartySameItem
		upconfig6.B76 = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise
		
		upconfig6.B77 = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_DefItemMaster
		upconfig6.B78 = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_SamePartySameItem
		upconfig6.B79 = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_AnyPartySameItem
		upconfig6.B80 = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise

		upconfig6.B81 = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_DefItemMaster
		upconfig6.B82 = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_SamePartySameItem
		upconfig6.B83 = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_AnyPartySameItem
		upconfig6.B84 = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise
		
        upconfig6.B85 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableQuotaionRef
        upconfig6.B86 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.ShowPendingTillDate
        upconfig6.B87 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation
        upconfig6.B88 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote

        upconfig6.B89 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PQEnableQuotaionRef
        upconfig6.B90 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PQShowPendingTillDate
        upconfig6.B91 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation
        upconfig6.B92 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote

        upconfig6.B93 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePaymentTerm
        upconfig6.B94 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.AutoCreateAdjOrdReference
        upconfig6.B95 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.ShowPendingOrderTillVchDate
        upconfig6.B96 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder
        upconfig6.B97 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder
        upconfig6.B98 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder
        upconfig6.B99 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSOModificationAfterSale


		
		upconfig6.B100 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.MaintainSaleDefaultMultiPrice
        upconfig6.B101 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.MaintainPurcDefaultMultiPrice


		' The V slots mix list indexes (V1, V3, V4, V12), the tagging choice (V2), the decimals
		' (V7 to V11) and the structure IDs (V13, V14). From V15 onward they pass through from
		' sub-structures not edited here.
		upconfig6.V1 = GlobalConstant.ConfInventoryVij.StkValueMethod
		upconfig6.V2 = GlobalConstant.ConfInventoryVij.TagStkAccWith
		upconfig6.V3 = GlobalConstant.ConfInventoryVij.TagSalePurAcc
		upconfig6.V4 = GlobalConstant.ConfInventoryVij.PickItemSizeInformation
		upconfig6.V5 = GlobalConstant.ConfInventoryVij.ShowLastSaleNumberLastVch
		upconfig6.V6 = GlobalConstant.ConfInventoryVij.ShowLastPurchNumberLastVch
		upconfig6.V7 = GlobalConstant.ConfInventoryVij.QtyDecimal
		upconfig6.V8 = GlobalConstant.ConfInventoryVij.ItemPriceDecimal
		upconfig6.V9 = GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal
		upconfig6.V10 = GlobalConstant.ConfInventoryVij.AltQtyDecimal
		upconfig6.V11 = GlobalConstant.ConfInventoryVij.SubUnitDecimal
		upconfig6.V12 = GlobalConstant.ConfInventoryVij.ItemImageBasis
		upconfig6.V13 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID
		upconfig6.V14 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID
		
		upconfig6.V15 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.PriceQutationPick
		upconfig6.V16 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PQPriceQutationPick
		
		upconfig6.V17 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.PickingOrderPrice
		upconfig6.V18 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POPickingOrderPrice
		
		upconfig6.V19 = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.PickingChallanPrice
		upconfig6.V20 = GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCPickingChallanPrice
		upconfig6.V21 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_PickingOrderPrice
		
		upconfig6.v22 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_PickChargesFrom
		upconfig6.v23 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickingOrderPrice
		upconfig6.v24 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom
		
		upconfig6.V25 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter
		upconfig6.V26 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld
		upconfig6.V27 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld
		upconfig6.V28 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType
		upconfig6.V29 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType
		upconfig6.V30 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.AllowIssuedExpired
		upconfig6.V31 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.AllowNegativeStk
		upconfig6.V32 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld
		upconfig6.V33 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.PurchaseRowColumnCursor
		upconfig6.V34 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SalesRowColumnCursor
		upconfig6.V35 = GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld
		upconfig6.V36 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.ModeOfBundle
		upconfig6.V37 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.StartNo
		upconfig6.V38 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.TotalLength
		upconfig6.V39 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld
		upconfig6.V40 = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.StartNumber
		upconfig6.V41 = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.TotalLength
		upconfig6.V42 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode
		upconfig6.V43 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
		upconfig6.V44 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat
		upconfig6.V45 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.SrNo
		
		upconfig6.V46 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.NoOfDescription
		upconfig6.V47 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber
		upconfig6.V48 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateStartingNumber
		upconfig6.V49 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerateFrequency
		upconfig6.V50 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch
		
        upconfig6.V51 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat
        upconfig6.V52 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat
        upconfig6.V53 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList
        upconfig6.V54 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationItemList
        upconfig6.V55 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList
        upconfig6.V56 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationItemList
        upconfig6.V57 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList
        upconfig6.V58 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderItemList
        upconfig6.V59 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList
        upconfig6.V60 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderItemList

        upconfig6.V61 = GlobalConstant.ConfInventoryVij.AutoStkJournalSeries
        upconfig6.V62 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainParaGridSetting
        upconfig6.V63 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_DefaultItem
        upconfig6.V64 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_DefaultItem
        ' V65 is the BasedOn value chosen from txtBaseOn near the start, and V68 is the scheme
        ' type. Each keeps its earlier value when the text matched nothing.
        upconfig6.V65 = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn
        upconfig6.V66 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.ConsolidatePickingOrders
        upconfig6.V67 = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.AdjustWORefProdVchGrp
        upconfig6.V68 = GlobalConstant.ConfInventoryVij.SchemesType
        upconfig6.V69 = GlobalConstant.ConfInventoryVij.udtInvJobCardDet.StartingNo
        upconfig6.V70 = GlobalConstant.ConfInventoryVij.udtInvJobCardDet.JobCardType
		
        upconfig6.V71 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POConsolidatePickingOrders
        upconfig6.V72 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_ConsolidatePickingOrders
        upconfig6.V73 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_ConsolidatePickingOrders
        upconfig6.V74 = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.ConsolidatePickingChallan
        upconfig6.V75 = GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCConsolidatePickingChallan
		upconfig6.V76 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableItemPickingFromSaleQuotation
		upconfig6.V77 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnableItemPickingFromPurchaseQuotation
		
		upconfig6.V78 = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise
		upconfig6.V79 = GlobalConstant.ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise
		upconfig6.V80 = GlobalConstant.ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated
		
		upconfig6.V81 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateStartingNumber
		upconfig6.V82 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateFrequency
		
		upconfig6.T1 = GlobalConstant.ConfInventoryVij.ImgItmFolder.Replace("'", "''")
		' The parameter, batch, serial-number, MRP, alias and bundle names are quote-doubled into
		' T2 to T34 unchanged from ConfInventoryVij, so each must be non-Nothing.
		upconfig6.T2 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1.Replace("'", "''")
        upconfig6.T3 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2.Replace("'", "''")
        upconfig6.T4 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3.Replace("'", "''")
        upconfig6.T5 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1.Replace("'", "''")
        upconfig6.T6 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2.Replace("'", "''")
        upconfig6.T7 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3.Replace("'", "''")
        upconfig6.T8 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.DrugLic1.Replace("'", "''")
        upconfig6.T9 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.DrugLic2.Replace("'", "''")
        upconfig6.T10 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.WarningShown.Replace("'", "''")
        upconfig6.T11 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1.Replace("'", "''")
        upconfig6.T12 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2.Replace("'", "''")
        upconfig6.T13 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3.Replace("'", "''")
        upconfig6.T14 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath.Replace("'", "''")
        upconfig6.T15 = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1.Replace("'", "''")
        upconfig6.T16 = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2.Replace("'", "''")
        upconfig6.T17 = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3.Replace("'", "''")
        upconfig6.T18 = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.PaddingChr.Replace("'", "''")
        upconfig6.T19 = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.Prefix.Replace("'", "''")
        upconfig6.T20 = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.Suffix.Replace("'", "''")
        upconfig6.T21 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName1.Replace("'", "''")
        upconfig6.T22 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName2.Replace("'", "''")
        upconfig6.T23 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName3.Replace("'", "''")
        upconfig6.T24 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleImagePath.Replace("'", "''")
		upconfig6.T25 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleDisplayName.Replace("'", "''")
		upconfig6.T26 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.Prefix.Replace("'", "''")
		upconfig6.T27 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.Suffix.Replace("'", "''")
		upconfig6.T28 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.PaddingChr.Replace("'", "''")
        upconfig6.T29 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix.Replace("'", "''")
        upconfig6.T30 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath.Replace("'", "''")
		upconfig6.T31 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoImagePath
		upconfig6.T32 = GlobalConstant.ConfInventoryVij.udtInvJobCardDet.Prefix.Replace("'", "''")
		upconfig6.T33 = GlobalConstant.ConfInventoryVij.udtInvJobCardDet.Sufix.Replace("'", "''")
        upconfig6.T34 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterNarration.Replace("'", "''")
		
		C_Config.SaveConfiguration(upconfig6)
		
		
		' Progress reaches 40 after the main inventory record is saved.
		KpBackScreen1.ProgBar.Value = 40
		System.Windows.Forms.Application.DoEvents()
		
		
		' This record is code 6 with MasterType 5. It holds purchase-order, challan, job-work,
		' indent, manufacturing, parameter, batch and MRP sub-settings. Of its slots, only B8,
		' B30, B40, B54, B70, V7 and V18 to V21 can be changed by this save; the rest pass
		' through.
		upconfig7.MasterCode = 6 'Common for All
		upconfig7.MasterType = 5 'Specifiec for each config
		
		upconfig7.B1 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePaymentTerm
        upconfig7.B2 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POAutoCreateAdjOrdReference
        upconfig7.B3 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POShowPendingOrderTillVchDate
        upconfig7.B4 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder
        upconfig7.B5 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder
        upconfig7.B6 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder
        upconfig7.B7 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPOModificationAfterPurc
        upconfig7.B8 = GlobalConstant.ConfInventoryVij.EnableCustLoyalityPoint
		upconfig7.B9 = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.AutoCreateAdjChallanRef
		upconfig7.B10 = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.ShowPendingChallanPick
		upconfig7.B11 = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnablePendingSaleChallan
		upconfig7.B12 = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnableDelevryNoteBeforeSale
		upconfig7.B13 = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnableDelevryNoteAfterSale
        upconfig7.B14 = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSalesWOChallan
        upconfig7.B15 = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSaleReturnWOChallan
        upconfig7.B16 = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.SkipDefPriceSaleChallan

        upconfig7.B18 = GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCAutoCreateAdjChallanRef
		upconfig7.B19 = GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCShowPendingChallanPick
		upconfig7.B20 = GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.EnablePendingPurchChallan
		upconfig7.B21 = GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurcWOChallan
		upconfig7.B22 = GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurReturnWOChallan
        upconfig7.B23 = GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.SkipDefPricePurcChallan

        upconfig7.B25 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_RestrictSalesChallanWOOrder
		upconfig7.B26 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_RestrictJOModificationAfterSale
		upconfig7.B27 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_AutoCreateAdjOrdReference
		upconfig7.B28 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_ShowPendingOrderTillVchDate
		upconfig7.B29 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_EnablePendingOrderItemWise
		upconfig7.B30 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn
		upconfig7.B31 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_MaintainWastage
		upconfig7.B32 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackPorcessWiseOutPut
		upconfig7.B33 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_EnableBillRefForMR
		
		upconfig7.B35 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_RestrictSalesChallanWOOrder
		upconfig7.B36 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_RestrictJOModificationAfterPurc
		upconfig7.B37 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_AutoCreateAdjOrdReference
		upconfig7.B38 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_ShowPendingOrderTillVchDate
		upconfig7.B39 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePendingOrderItemWise
		upconfig7.B40 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut
		upconfig7.B41 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer
		upconfig7.B42 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_MaintainWastage
		upconfig7.B43 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackPorcessWiseOutPut
		upconfig7.B44 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_JobTranfQty
		upconfig7.B45 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePurcRefForMR
		
		upconfig7.B46 = GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition
		upconfig7.B47 = GlobalConstant.ConfInventoryVij.udtInvIndentDet.RistrictStkTransferWithoutIndent
		upconfig7.B48 = GlobalConstant.ConfInventoryVij.udtInvIndentDet.AutoCreateAdjIndentRef
		upconfig7.B49 = GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingIndentTillDate
		upconfig7.B50 = GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise
		upconfig7.B51 = GlobalConstant.ConfInventoryVij.udtInvIndentDet.RistrictModifyIndentAdjWithStkTransfer
		upconfig7.B52 = GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder
		
		upconfig7.B53 = GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableBOMMarkup
		upconfig7.B54 = GlobalConstant.ConfInventoryVij.EnableProcessManagement
		upconfig7.B55 = GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnablePAltItemTagBom
		upconfig7.B56 = GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableProductionPlanning
		
		upconfig7.B57 = GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC
		upconfig7.B58 = GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMCStkShow
		
		upconfig7.B59 = GlobalConstant.ConfInventoryVij.udtInvBinDet.EnableBinStkINOutwardVch
		upconfig7.B60 = GlobalConstant.ConfInventoryVij.udtInvBinDet.EnableBinStkInWardEmpty
		
		upconfig7.B61 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt
		upconfig7.B62 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice
		upconfig7.B63 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP
		upconfig7.B64 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDiscount
		upconfig7.B65 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMarkup
		upconfig7.B66 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration
		upconfig7.B67 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnforceFullQty
		upconfig7.B68 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails
		upconfig7.B69 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode
		upconfig7.B70 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDateWise
		upconfig7.B71 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainIncomingDateWise
		upconfig7.B72 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber
		upconfig7.B73 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevelMC
        upconfig7.B74 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParameterPromptSalePrice
		upconfig7.B75 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevel
        upconfig7.B76 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterHSNCode
		upconfig7.B77 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainDrugLicence
		
		upconfig7.B78 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainDateWise
		upconfig7.B79 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainRowWiseAmt
		upconfig7.B80 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainDiscount
		upconfig7.B81 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainMarkup
		upconfig7.B82 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainManuFacturingDate
		upconfig7.B83 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainExpDate
		upconfig7.B84 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSalePrice
        upconfig7.B85 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainMRP
		upconfig7.B86 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainNarration
		upconfig7.B87 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainDescription
		upconfig7.B88 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.CarryNegStkNextFY
		upconfig7.B89 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.CarryExpBatchesNextFY
		upconfig7.B90 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.ZeroStkBatchesApped
		upconfig7.B91 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.PenBatchesTillVchDate
		upconfig7.B92 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.EnforceFullQtyBatches
		upconfig7.B93 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainManufactureName
		upconfig7.B94 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSupplier
		upconfig7.B95 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.PickVchNoIn
		upconfig7.B96 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchConfig
        upconfig7.B97 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.EnableBatchPromptSalePrice
		
		upconfig7.B98 = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainSalePrice
		upconfig7.B99 = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainZeroQty
		upconfig7.B100 = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainGrpMRP
        upconfig7.B101 = GlobalConstant.ConfInventoryVij.udtInvMRPDet.EnableMRPPromptSalePrice

		' V1 to V4 hold the multi-price option and line counts for sale and purchase. V5 to V7
		' hold the process-management account, basis and markup rate; the rate is zeroed above
		' when markup is "N".
		upconfig7.V1 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption
		upconfig7.V2 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLines
		upconfig7.V3 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption
		upconfig7.V4 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLines
		upconfig7.V5 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.DefaultAccount
		upconfig7.V6 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesAppiedOn
		upconfig7.V7 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesMarkup
      
        upconfig7.V8 = GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.QCType
		upconfig7.V9 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PickProfitValueFrom
		upconfig7.V10 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate
		upconfig7.V11 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP1
		upconfig7.V12 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP2
		upconfig7.V13 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP3
        upconfig7.V14 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.ProfitBasis
		upconfig7.V15 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterNegativeWarning
        upconfig7.V16 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueMRP
		upconfig7.V17 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoConfig
		upconfig7.V18 = GlobalConstant.ConfInventoryVij.SaleDiscountStructure
		upconfig7.V19 = GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure
        upconfig7.V20 = GlobalConstant.ConfInventoryVij.SaleMarkupStructure
        upconfig7.V21 = GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure

		
		' T1 to T25 take sale price-line names 0 to 24, and T26 to T50 take purchase names 0 to
		' 24. Both arrays need at least 25 elements, each non-Nothing, or this block throws before
		' the record is saved.
		upconfig7.T1 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(0).Replace("'", "''")
		upconfig7.T2 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(1).Replace("'", "''")
		upconfig7.T3 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(2).Replace("'", "''")
		upconfig7.T4 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(3).Replace("'", "''")
		upconfig7.T5 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(4).Replace("'", "''")
        upconfig7.T6 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(5).Replace("'", "''")
        upconfig7.T7 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(6).Replace("'", "''")
        upconfig7.T8 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(7).Replace("'", "''")
        upconfig7.T9 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(8).Replace("'", "''")
        upconfig7.T10 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(9).Replace("'", "''")
        upconfig7.T11 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(10).Replace("'", "''")
        upconfig7.T12 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(11).Replace("'", "''")
        upconfig7.T13 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(12).Replace("'", "''")
        upconfig7.T14 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(13).Replace("'", "''")
        upconfig7.T15 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(14).Replace("'", "''")
        upconfig7.T16 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(15).Replace("'", "''")
        upconfig7.T17 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(16).Replace("'", "''")
        upconfig7.T18 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(17).Replace("'", "''")
        upconfig7.T19 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(18).Replace("'", "''")
        upconfig7.T20 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(19).Replace("'", "''")
        upconfig7.T21 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(20).Replace("'", "''")
        upconfig7.T22 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(21).Replace("'", "''")
        upconfig7.T23 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(22).Replace("'", "''")
        upconfig7.T24 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(23).Replace("'", "''")
        upconfig7.T25 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(24).Replace("'", "''")

        upconfig7.T26 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(0).Replace("'", "''")
        upconfig7.T27 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(1).Replace("'", "''")
        upconfig7.T28 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(2).Replace("'", "''")
        upconfig7.T29 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(3).Replace("'", "''")
        upconfig7.T30 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(4).Replace("'", "''")
        upconfig7.T31 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(5).Replace("'", "''")
        upconfig7.T32 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(6).Replace("'", "''")
        upconfig7.T33 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(7).Replace("'", "''")
        upconfig7.T34 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(8).Replace("'", "''")
        upconfig7.T35 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(9).Replace("'", "''")
        upconfig7.T36 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(10).Replace("'", "''")
        upconfig7.T37 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(11).Replace("'", "''")
        upconfig7.T38 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(12).Replace("'", "''")
        upconfig7.T39 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(13).Replace("'", "''")
        upconfig7.T40 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(14).Replace("'", "''")
        upconfig7.T41 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(15).Replace("'", "''")
        upconfig7.T42 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(16).Replace("'", "''")
        upconfig7.T43 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(17).Replace("'", "''")
        upconfig7.T44 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(18).Replace("'", "''")
        upconfig7.T45 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(19).Replace("'", "''")
        upconfig7.T46 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(20).Replace("'", "''")
        upconfig7.T47 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(21).Replace("'", "''")
        upconfig7.T48 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(22).Replace("'", "''")
        upconfig7.T49 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(23).Replace("'", "''")
        upconfig7.T50 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(24).Replace("'", "''")

        C_Config.SaveConfiguration(upconfig7)

        ' Progress reaches 45 after the MasterType 5 record is saved.
        KpBackScreen1.ProgBar.Value = 45
        System.Windows.Forms.Application.DoEvents()
		
		' This record is code 6 with MasterType 4. The slots changed by this save are B63, B69,
		' B71, B79, B87 and B99; all others pass through from ConfInventoryVij.
		upconfig8.MasterCode = 6 'Common for All
		upconfig8.MasterType = 4 'Specifiec for each config
		
		upconfig8.B1 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice
		upconfig8.B2 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainMRP
		upconfig8.B3 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainAltSubQty
		upconfig8.B4 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainDescription
		upconfig8.B5 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.AutoGenerated
		upconfig8.B6 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.PickSerialNoMC
		upconfig8.B7 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.FullQtyAllocation
		upconfig8.B8 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.CarryNegativeNextFY
		upconfig8.B9 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainItemSerialWarranty
		upconfig8.B10 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainInstallationDate
		upconfig8.B11 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DateSrnoReceive
		upconfig8.B12 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainNameofSupplier
		upconfig8.B13 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.OutwardVchDate
		upconfig8.B14 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.OutwardVchDateShorting
        upconfig8.B15 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImage
        upconfig8.B16 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.EnableSerialNoPromptSalePrice
        upconfig8.B17 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoGridSetting

        upconfig8.B18 = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp
        upconfig8.B19 = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.FixLength
        upconfig8.B20 = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.AutoGenratedAlias_Item

        upconfig8.B21 = GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue
        upconfig8.B22 = GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece
        upconfig8.B23 = GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvStkTrans

        upconfig8.B24 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.SalePriceCalAfterSave
        upconfig8.B25 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.EnableSalePriceCalMaturVach
        upconfig8.B26 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID
        upconfig8.B27 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.FixLength
        upconfig8.B28 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP
        upconfig8.B29 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP
        upconfig8.B30 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainDiscount
        upconfig8.B31 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMark
        upconfig8.B32 = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleImage
        upconfig8.B33 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeUnique
        upconfig8.B34 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow
        upconfig8.B35 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage
        upconfig8.B36 = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.PickBarcode
        upconfig8.B37 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture
        upconfig8.B38 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate

        upconfig8.B39 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationParty
		upconfig8.B40 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationItem
		upconfig8.B41 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationQty
		upconfig8.B42 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationPrice
		upconfig8.B43 = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationSalesMan
		
		upconfig8.B44 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationParty
		upconfig8.B45 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationItem
		upconfig8.B46 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationQty
		upconfig8.B47 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationPrice
		upconfig8.B48 = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationSalesMan
		
		upconfig8.B49 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty
		upconfig8.B50 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderItem
		upconfig8.B51 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderQty
		upconfig8.B52 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderPrice
		upconfig8.B53 = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderSalesMan
		
		upconfig8.B54 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderParty
		upconfig8.B55 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderItem
		upconfig8.B56 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderQty
		upconfig8.B57 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderPrice
		upconfig8.B58 = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderSalesMan
		
		upconfig8.B59 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.UpdateSelectedPriceInMasterSales
		upconfig8.B60 = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.UpdateSelectedPriceInMasterPurchase
		upconfig8.B61 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.EnableMRPCalc
		upconfig8.B63 = GlobalConstant.ConfInventoryVij.MaintainMCWiseStockValuation
        upconfig8.B64 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry
		upconfig8.B65 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableProcessWisePrice
        upconfig8.B66 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableProcessBOM
        upconfig8.B67 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorker
        upconfig8.B68 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableMachine
		upconfig8.B69 = GlobalConstant.ConfInventoryVij.EnableWorkOrder
		
        upconfig8.B70 = GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableStandardWastage
        ' ShowItemTrackingNo is the only work-order option set from a control in this save, near
        ' the start of the method.
        upconfig8.B71 = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo
        upconfig8.B72 = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.EnableAdjustWORefProdVch
        upconfig8.B73 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorkerLabourCharges
        upconfig8.B74 = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictChallanAfterSales
        upconfig8.B75 = GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictChallanAfterPurchase
        upconfig8.B76 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableAccountingEntryForLabour
        upconfig8.B77 = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemWiseWorkOrderList
        upconfig8.B78 = GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableHideValue
        upconfig8.B79 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableLabourChargesMarkup
        upconfig8.B80 = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood
        upconfig8.B81 = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.SkipStkTransferRefSameStkProcessMC
        upconfig8.B82 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumberImage
        upconfig8.B83 = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.EnableParty
        upconfig8.B84 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.AllowPendingReffromMultipleProcesses
        upconfig8.B85 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods
        upconfig8.B86 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods
        upconfig8.B87 = GlobalConstant.ConfInventoryVij.EnableSchemes
        upconfig8.B88 = GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInPurchase
        upconfig8.B89 = GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnablePurchaseQC
        upconfig8.B90 = GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnableMRNQC
        upconfig8.B91 = GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnableProductionQC
        upconfig8.B92 = GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnableStockTransferQC
        upconfig8.B93 = GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnableStockJournalQC
        upconfig8.B94 = GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInMRN
        upconfig8.B95 = GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInSaleReturn
        upconfig8.B96 = GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInSales
        upconfig8.B97 = GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInDeliveryNote
        upconfig8.B98 = GlobalConstant.ConfInventoryVij.udtInvGatePassDet.ApplicableInPurcReturn
        upconfig8.B99 = GlobalConstant.ConfInventoryVij.EnableJobCardNo
        upconfig8.B100 = GlobalConstant.ConfInventoryVij.udtInvICSystemDet.EnableOutputTrackingWindowMaterialIssue
        C_Config.SaveConfiguration(upconfig8)
		
		
		' upconfig9 is declared here with lower-case type and member names. Visual Basic ignores
		' case, so it is the same ConfigDetails type. It is the MasterType 3 record of code 6, and
		' of its slots only B7 and B17 to B20 are set from this form.
		Dim upconfig9 As New GALRAZO.configurationinfo.configdetails
		upconfig9.mastercode = 6 'Common for All
		upconfig9.mastertype = 3 'Specifiec for each config
		
        upconfig9.B1 = GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagParty
        upconfig9.B2 = GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagBom
        upconfig9.B3 = GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagProcessBom
        upconfig9.B4 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableTrackMachineCapacity
        upconfig9.B5 = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableDateOfCreation
        upconfig9.B6 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.DisableDropDownList
        upconfig9.B7 = GlobalConstant.ConfInventoryVij.EnablePartyWiseItemList
        upconfig9.B8 = GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagItem

        upconfig9.B9 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo
		upconfig9.B10 = GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnableSaleReturnQC
		upconfig9.B11 = GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.EnableInternalChallanRecQC
		upconfig9.B12 = GlobalConstant.ConfInventoryVij.udtInvICSystemDet.ShowItemWisePendRef
		upconfig9.B13 = GlobalConstant.ConfInventoryVij.udtInvJobCardDet.ItemWisePenRef
		upconfig9.B14 = GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerated
		
		upconfig9.B15 = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_Sale
		upconfig9.B16 = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_Purchase
		
		upconfig9.B17 = GlobalConstant.ConfInventoryVij.EnableSaleDiscountStructure
		upconfig9.B18 = GlobalConstant.ConfInventoryVij.EnablePurchaseDiscountStructure
        upconfig9.B19 = GlobalConstant.ConfInventoryVij.EnableSaleMarkupStructure
        upconfig9.B20 = GlobalConstant.ConfInventoryVij.EnablePurchaseMarkupStructure

        upconfig9.B21 = GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage

		C_Config.SaveConfiguration(upconfig9)
		
        ' Progress reaches 50 once all nine records are saved.
        KpBackScreen1.ProgBar.Value = 50
        System.Windows.Forms.Application.DoEvents()
		
		' The buttons are re-enabled after the last SaveConfiguration call. The remaining steps
		' only reload configuration and company data.
		cmdSave.Enabled = True
		cmdQuit.Enabled = True
		
		' Each structure is replaced by a fresh load from storage, in the same order as the saves,
		' so the globals end up holding what was stored rather than the values built above.
		' Progress climbs from 60 to 100 across the six loads.
		GlobalConstant.ConfAcctVij = C_Config.LoadConfigAccount
		KpBackScreen1.ProgBar.Value = 60
		System.Windows.Forms.Application.DoEvents()
		GlobalConstant.ConfDefaultInfoVij = C_Config.LoadConfigDefaultInfo
		KpBackScreen1.ProgBar.Value = 70
		System.Windows.Forms.Application.DoEvents()
		GlobalConstant.ConfGeneralVij = C_Config.LoadConfigGeneral
		KpBackScreen1.ProgBar.Value = 80
		System.Windows.Forms.Application.DoEvents()
		GlobalConstant.ConfGSTVij = C_Config.LoadConfigGSTInfo
		KpBackScreen1.ProgBar.Value = 85
		System.Windows.Forms.Application.DoEvents()
		GlobalConstant.ConfTDSTCSVij = C_Config.LoadConfigTDSTCS
		KpBackScreen1.ProgBar.Value = 90
		System.Windows.Forms.Application.DoEvents()
		' The inventory structure is reloaded last, after the structures whose records were saved
		' earlier.
		GlobalConstant.ConfInventoryVij = C_Config.LoadConfigInventory
		KpBackScreen1.ProgBar.Value = 100
		System.Windows.Forms.Application.DoEvents()
		
		
		' Both LoadConfiguration calls run after all six structures have been reloaded, so any
		' globals they read already hold the saved values.
		C_MConfig.LoadConfiguration()
		
		C_AccVchUdt.LoadConfiguration()
		
		' The company, inventory and misc globals are refreshed too. LoadConfigMiscInfoIxdatix
		' gets Exe_Countrywise and -1, and LoadConfigMiscInfo3 gets 7, as written.
		CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
		ConfInvIxdatix = LoadConfigInventry()
		ConfigMiscIxdatix = LoadConfigMiscInfoIxdatix(Exe_Countrywise, -1)
        ConfigMiscIxdatix3 = LoadConfigMiscInfo3(7)

        ' LastCheckDate is reset to the BooksFrom just reloaded with the company information.
        LastCheckDate = CompanyInfoIxdatix.BooksFrom


        ' For a Nepali company, NepaliDatabase is invoked and BooksFrom's day, month and year are
        ' matched against Nepalidate; the matching RomanDate becomes BooksFrom_Roman. If no row
        ' matches, BooksFrom_Roman keeps what LoadCompanyInfoIxdatix gave it. For any other
        ' company it is simply BooksFrom.
        If CompanyInfoIxdatix.NepaliCompany = True Then
            C_DB.NepaliDatabase()
            Dim tmpRS1 As ADODB.Recordset
            tmpRS1 = New ADODB.Recordset

            ' Day, month and year are integers, so they are concatenated without quotes. Only the
            ' first returned row is read.
            tmpRS1 = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
            If tmpRS1.RecordCount > 0 Then
                CompanyInfoIxdatix.BooksFrom_Roman = tmpRS1.Fields("RomanDate").Value
            End If

        ElseIf CompanyInfoIxdatix.NepaliCompany = False Then

            CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
        End If
		
		
		' The progress bar is hidden only here. Every early Exit Sub happens before it is shown,
		' so those paths never leave it visible.
		KpBackScreen1.ProgBar.Visible = False
		
		'*******CONFIGURATION***********
		
		Me.Close()
		
	End Sub
	
End Class
