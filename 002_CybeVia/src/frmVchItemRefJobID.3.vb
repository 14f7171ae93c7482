' Lets the user split one voucher item into reference rows in a grid, checks them, and saves them
' to VchItemRef. cmdSave_Click rejects the save on a duplicate reference number, a blank visible
' parameter, a parameter mismatch, or a quantity total that differs from the item's quantity. Only
' then does it call InsertGridMCChanges, which deletes the item's Method 1 rows and rewrites one
' row per filled grid line. YesNoClick tells the caller the outcome: it is set to 1 just before
' closing after a successful save, and to 0 on each rejection or on Escape.
Imports ADODB
Imports GALRAZO
Imports System.Management
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data

Partial Public Class frmVchItemRefJobID
	Inherits System.Windows.Forms.Form

	Private Sub InsertGridMCChanges()
		Dim rsTemp As New ADODB.Recordset
		Dim Qry As String
		On Error GoTo ErrPart
		' Clears every Method 1 row for this item before rewriting, so grid lines the user removed
		' do not survive in the table.
		C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where ItemCode =  " & ItemMasterCode & " and Method = 1", 1)
		For z As Integer = 0 To (KpGridW1.Grid.Rows.Count - 1)
			' The first row with an empty RefNo ends the whole write, so any rows after a gap are
			' never saved.
			If KpGridW1.Grid.Rows(z).Cells(GrdTag_RefNo).Value = Nothing Then Exit Sub
			' Inserts a stub row keyed by the grid index as SrNo. The UPDATE below finds it again
			' by the same SrNo, ItemCode and Method 1.
			Qry = "Insert into  VchItemRef (SrNo,ItemCode,Method) VALUES "
			Qry &= " (" & z & "," & ItemMasterCode & ",1  )"
			C_EQ.RunTmpSqlQueryExecute(Qry, 1)

			'----FOR UPDATE COLUMN
			Dim ColDet As New List(Of NewGlobalConstant.Galaxy)
			ColDet.Add(New NewGlobalConstant.Galaxy("Vchcode", Vchcode))
			ColDet.Add(New NewGlobalConstant.Galaxy("SrNo", NewGlobalConstant.KP_LongValue(z)))
			ColDet.Add(New NewGlobalConstant.Galaxy("RefNo", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(z).Cells(GrdTag_RefNo).Value)))
			' An empty ItemSrno cell is overwritten in the grid itself with -1 before it is read.
			If Len(KpGridW1.Grid.Rows(z).Cells(GrdTag_ItemSrno).Value) = vbEmpty Then KpGridW1.Grid.Rows(z).Cells(GrdTag_ItemSrno).Value = -1
			ColDet.Add(New NewGlobalConstant.Galaxy("ItemSrNo", NewGlobalConstant.KP_LongValue(KpGridW1.Grid.Rows(z).Cells(GrdTag_ItemSrno).Value)))
			' A RefCode that is blank or not numeric is stored as 0.
			If Val(KpGridW1.Grid.Rows(z).Cells(GrdTag_RefCode).Value) = 0 Or KpGridW1.Grid.Rows(z).Cells(GrdTag_RefCode).Value = Nothing Then KpGridW1.Grid.Rows(z).Cells(GrdTag_RefCode).Value = 0
			ColDet.Add(New NewGlobalConstant.Galaxy("RefCode", NewGlobalConstant.KP_LongValue(KpGridW1.Grid.Rows(z).Cells(GrdTag_RefCode).Value)))
			ColDet.Add(New NewGlobalConstant.Galaxy("Method", tmpMethod))

			' At most one RecType is added per voucher type. For example, Vchtype 4 with MIRecType
			' 0 gives 7, with 17 gives 17, and with 9 gives 3. A voucher type not listed adds no
			' RecType column, so the stub row keeps its default.
			If Vchtype = 26 _
												 Or Vchtype = 27 Then
				ColDet.Add(New NewGlobalConstant.Galaxy("RecType", 5))   'VchJobDetails(Rectype) --5
			End If
			If Vchtype = 12 Or _
		   Vchtype = 13 Then
				ColDet.Add(New NewGlobalConstant.Galaxy("RecType", 4))   'VchJobDetails(Rectype) --4
			End If
			If Vchtype = 4 And MIRecType = 0 Then
				ColDet.Add(New NewGlobalConstant.Galaxy("RecType", 7)) 'Purchase Raw Material Bin-RecType=7
			End If
			If Vchtype = 11 And MIRecType = 0 Then
				ColDet.Add(New NewGlobalConstant.Galaxy("RecType", 6))  'Sales Return Finished Goods Bin-RecType=6
			End If
			If Vchtype = 11 And MIRecType = 16 Then
				ColDet.Add(New NewGlobalConstant.Galaxy("RecType", 16))
			ElseIf Vchtype = 4 And MIRecType = 17 Then
				ColDet.Add(New NewGlobalConstant.Galaxy("RecType", 17))
			ElseIf (Vchtype = 4 Or Vchtype = 11) And (MIRecType <> 0) Then
				ColDet.Add(New NewGlobalConstant.Galaxy("RecType", 3))   'VchJobDetails(Rectype) --3=OtherItem
			End If

			If Vchtype = 9 Or Vchtype = 2 Then
				ColDet.Add(New NewGlobalConstant.Galaxy("RecType", 1))   'VchJobDetails(Rectype) --1=SalesBin
			End If
			If Vchtype = 32 Then
				ColDet.Add(New NewGlobalConstant.Galaxy("RecType", 15))  'VchJobDetails(Rectype) --15-WOResource
			End If
			If Vchtype = 31 Then
				ColDet.Add(New NewGlobalConstant.Galaxy("RecType", 10)) 'Progress RecType=10
			End If
			ColDet.Add(New NewGlobalConstant.Galaxy("VchType", Vchtype))
			ColDet.Add(New NewGlobalConstant.Galaxy("PartyCode", PartyCode))
			ColDet.Add(New NewGlobalConstant.Galaxy("ItemCode", ItemMasterCode))
			ColDet.Add(New NewGlobalConstant.Galaxy("MCCode", MCCode))

			ColDet.Add(New NewGlobalConstant.Galaxy("BinCode", BinCode))
			ColDet.Add(New NewGlobalConstant.Galaxy("RefGrp", 0))
			' Quantities are stored negated, so a grid MainQty of 5 is saved as -5. Amount keeps
			' its sign.
			ColDet.Add(New NewGlobalConstant.Galaxy("MainQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(z).Cells(GrdTag_MainQty).Value * -1, 0)))
			ColDet.Add(New NewGlobalConstant.Galaxy("AltQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(z).Cells(GrdTag_AltQty).Value * -1, 0)))
			ColDet.Add(New NewGlobalConstant.Galaxy("SubQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(z).Cells(GrdTag_SubQty).Value * -1, 0)))
			ColDet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(z).Cells(GrdTag_Amount).Value, 0)))

			Dim Para1, Para2, Para3, Para4, Para5 As String
			Para1 = KpGridW1.Grid.Rows(z).Cells(GrdTag_Param1).Value
			Para2 = KpGridW1.Grid.Rows(z).Cells(GrdTag_Param2).Value
			Para3 = KpGridW1.Grid.Rows(z).Cells(GrdTag_Param3).Value
			Para4 = KpGridW1.Grid.Rows(z).Cells(GrdTag_Param4).Value
			Para5 = KpGridW1.Grid.Rows(z).Cells(GrdTag_Param5).Value

			' Each parameter slot below ConfigParam.SrNo that is marked predefined is replaced by
			' the marker prefix plus the code looked up from its name. For example, with SrNo 3
			' and only Predefine2 set, only Para2 changes. Slots at or past SrNo keep the grid
			' text.
			ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
			For J As Integer = 0 To ConfigParam.SrNo - 1
				If J = 0 And ConfigParam.Predefine1 = 1 Then
					Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
				ElseIf J = 1 And ConfigParam.Predefine2 = 1 Then
					Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
				ElseIf J = 2 And ConfigParam.Predefine3 = 1 Then
					Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
				ElseIf J = 3 And ConfigParam.Predefine4 = 1 Then
					Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
				ElseIf J = 4 And ConfigParam.Predefine5 = 1 Then
					Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
				End If
			Next

			ColDet.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(Para1)))
			ColDet.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(Para2)))
			ColDet.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(Para3)))
			ColDet.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(Para4)))
			ColDet.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(Para5)))

			ColDet.Add(New NewGlobalConstant.Galaxy("Narration", NewGlobalConstant.KP_StringValue("")))
			' Dates are wrapped in # and formatted dd-MMM-yyyy. DueDate and MfgDate both come from
			' the same grid date cell, and CDate raises an error on an empty or invalid value.
			ColDet.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(Dated, "dd-MMM-yyyy") & "#"))
			ColDet.Add(New NewGlobalConstant.Galaxy("DueDate", "#" & Format(CDate(KpGridW1.Grid.Rows(z).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
			ColDet.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" & Format(CDate(KpGridW1.Grid.Rows(z).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))

			Qry = ""
			Qry = Qry & "UPDATE VchItemRef set "
			' Joins the pairs as "col = value" separated by commas, using each value exactly as
			' the KP_ helpers returned it.
			For ColCount As Integer = 0 To ColDet.Count - 1
				Dim ColDetList As NewGlobalConstant.Galaxy = ColDet.Item(ColCount)
				If ColCount > 0 Then Qry = Qry & ","
				Qry = Qry & ColDetList.ColumnName & " = " & ColDetList.ColumnValue
			Next
			' SrNo is the grid index z, matching the stub inserted above.
			Qry = Qry & " where SrNo = " & z & " and ItemCode =  " & ItemMasterCode & " and Method = 1 "
			C_EQ.RunTmpSqlQueryExecute(Qry, 1)
		Next
		Exit Sub
ErrPart:
		' Raises the error again so the Catch in cmdSave_Click shows its message. Statements
		' already run for earlier rows are not undone here.
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Sub

	Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click


		' Compares each row's RefNo with every earlier row. For rows A, B, A, row 2 matches row 0
		' and the save is refused. It stops at the first blank RefNo, the same cutoff
		' InsertGridMCChanges uses.
		For Y As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
		If KpGridW1.Grid.Rows(Y).Cells(GrdTag_RefNo).Value = Nothing Then Exit For
		For Z As Integer = Y - 1 To 0 Step -1
			If KpGridW1.Grid.Rows(Y).Cells(GrdTag_RefNo).Value = _
										KpGridW1.Grid.Rows(Z).Cells(GrdTag_RefNo).Value Then
				YesNoClick = 0
				frmMsgOk.MsgImg.Image = My.Resources.AutoNo
				Application.DoEvents()
				frmMsgOk.lblTitle.Text = "Invalid Data !"
				frmMsgOk.lblMsg.Text = "Duplicate Ref No"
				frmMsgOk.ShowDialog(Me)
				frmMsgOk.Dispose()
				KpGridW1.Focus()
				Exit Sub
			End If
		Next
		Next

		'----START--BLANK-PARA-CHECK
		For Each R As DataGridViewRow In KpGridW1.Grid.Rows
			' The blank-parameter scan stops at the first row without a MainQty.
			If KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_MainQty).Value = Nothing Then Exit For
			' And binds tighter than Or in VB, so each line reads as "this parameter is empty and
			' its cell is visible". Hidden parameter cells may stay blank.
			If KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Param1).Visible = True Or _
														KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Param2).Visible = True Or _
														  KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Param3).Visible = True Or _
														KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Param4).Visible = True Or _
													  KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Param5).Visible = True Then
				YesNoClick = 0
				frmMsgOk.MsgImg.Image = My.Resources.AutoNo
				Application.DoEvents()
				frmMsgOk.lblTitle.Text = "Invalid Data !"
				frmMsgOk.lblMsg.Text = "Blank Parameter Not Valid."
				frmMsgOk.ShowDialog(Me)
				frmMsgOk.Dispose()
				KpGridW1.Focus()
				Exit Sub
			End If
		Next
		'----END--BLANK-PARA-CHECK

		Dim ItemRec As GALRAZO.NewMasterService.udtMasterItem
		' The item master is loaded only to read its ParameterDet flag for the check below.
		ItemRec = C_NMS.LoadItemMaster(ItemMasterCode, "", False, 0, 9, Date.MinValue, 0)

		' A mismatch blocks the save only when both the inventory ParameterDetails setting and the
		' item's ParameterDet flag are set. MsgRefInformation supplies the text shown.
		If MasterStuctures.CheckMisMatch_Parameter(MsgRefInformation, ItemGridSrno, Vchcode, 0, Vchtype) And (ConfInventoryVij.ParameterDetails And ItemRec.ParameterDet) Then
			YesNoClick = 0
			frmMsgOk.MsgImg.Image = My.Resources.AutoNo
			Application.DoEvents()
			frmMsgOk.lblTitle.Text = "Invalid Data !"
			frmMsgOk.lblMsg.Text = MsgRefInformation
			frmMsgOk.ShowDialog(Me)
			frmMsgOk.Dispose()
			txtReference.Visible = False
			KpGridW1.Focus()
			Exit Sub
		End If

		' The adjusted total must equal the item's quantity exactly. For example, 10 against 8 is
		' refused.
		If MainQty <> tmpItemMainQty Then
			YesNoClick = 0
			frmMsgOk.MsgImg.Image = My.Resources.AutoNo
			frmMsgOk.lblTitle.Text = "Invalid Data !"
			frmMsgOk.lblMsg.Text = "Total Main Quantity is not equal to the quantity adjusted. "
			frmMsgOk.ShowDialog(Me)
			frmMsgOk.Dispose()
			KpGridW1.Focus()
			Exit Sub
		End If

		' Any database or conversion error raised while writing is shown, and the form stays open
		' for correction.
		Try
			InsertGridMCChanges()
		Catch ex As Exception
			YesNoClick = 0
			frmMsgOk.MsgImg.Image = My.Resources.AutoNo
			frmMsgOk.lblTitle.Text = "Invalid Data !"
			frmMsgOk.lblMsg.Text = ex.Message
			frmMsgOk.ShowDialog(Me)
			frmMsgOk.Dispose()
			KpGridW1.Focus()
			Exit Sub
		End Try

		' Success is signalled only here, after every check and the write have passed.
		YesNoClick = 1
		Me.Close()

	End Sub
	Private Sub FrmDelevryNoteRef_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then
			YesNoClick = 0
			Me.Close()
		ElseIf (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2) Then 'Save
			cmdSave_Click(sender, e)
		End If
	End Sub
End Class
