' Lets the user pack a job card's pending output one package at a time into a packing-list grid.
' Pressing Enter on a pending job card in PenJobRefList runs callJob. callJob reads the card's
' received quantities from vchitemref, subtracts what this form has already packed in the
' temporary tran2pack table, and fills the net weight, count and parameter fields. Choosing a
' packing material sets the tare weight, and any edit to gross, tare, net or count re-runs
' grossCalculate. cmdDown_Click then writes the entry into the next blank grid row, may collect
' item descriptions through frmVchItemDesc, and clears the entry fields for the next package.
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports BarcodeLib
Imports System.IO.Compression.ZipFile
Imports System.IO.Compression.ZipArchiveMode
Imports CybeVia.GlobalVariables
Imports System.Net.Mail
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports System.Xml.Serialization

Partial Public Class frmVchPackingList2
    Inherits System.Windows.Forms.Form

    Private Sub callJob()
        Dim Rs As New ADODB.Recordset
        Dim rsTmp_pack As New ADODB.Recordset
        Dim Qty As Double
        Dim AltQty As Double
        Dim SubQty As Double

        Qty = 0
        AltQty = 0
        SubQty = 0
        'cause job will come with baking there are 3% on job card . this should not be included

        Call ConnectTmpDatabase()

        ' Sums received quantity per job-card line for the chosen job process, rec types 50 and
        ' 35, due on or before the voucher date, and matching both the typed card number and the
        ' hidden card ref. The subqueries take the unit price (Amount/MainQty) and voucher code
        ' from the method 1 row of the same ref, and the job party from OpenJobCardRef through v6.
        SqlCmd = "select sum(MainQty) as mu,sum(AltQty) as Au,sum(AltQty) as Su,para1,para2,para3,para4,para5,PartyCode,ItemCode ,refcode , (select Amount/MainQty from vchitemref as v where v.RefCode = vchitemref.RefCode and method = 1  ) as TPrice, (select vchcode from vchitemref as v where v.RefCode = vchitemref.RefCode and method = 1  ) as TVchcode,(select top 1 partycode from OpenJobCardRef where refcode = vchitemref.v6) as JobParty from vchitemref where v4 in(" & C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206) & ")" & " and adjrectype in (50,35) and t5<>''  " & " and  DueDate<= " & KP_DateQry(txtDateNepali.TextDateBefore, 0) & " and t5 = '" & Replace(txtJobCardNo.TextBox1.Text, "'", "''") & "' and Refcode = " & Val(txtJobCardRef.Text) & " group by para1,para2,para3,para4,para5,PartyCode,ItemCode ,refcode,v6"

        Record_Set = C_EQ.RunSqlQueryReturn(SqlCmd)

        While Not Record_Set.EOF

            ' Totals what this form has already put into the temporary tran2pack table for the
            ' same item and job ref, which is kept in DisAmt4, so only the unpacked balance is
            ' offered.
            SqlCmdTmp = "select sum(MainQty) as mq ,sum(AltQty) as aq,sum(SubQty) as sq from tran2pack  where  FormID='" & Replace(FormID, "'", "''") & "'" & "" & "  and ItemCode=" & Record_Set.Fields("itemcode").Value & "    and  DisAmt4= " & Record_Set.Fields("RefCode").Value & ""

            Record_SetTmp = C_EQ.RunTmpSqlQueryReturn(SqlCmdTmp)

            Qty = 0
            AltQty = 0
            SubQty = 0
            ' An aggregate with no GROUP BY returns one row. With nothing packed yet the sums are
            ' NULL, so the IsDBNull checks leave the values at zero for this group.
            While Not Record_SetTmp.EOF
                If Not IsDBNull(Record_SetTmp.Fields("mq").Value) Then
                    Qty = CDbl(Record_SetTmp.Fields("mq").Value)
                End If

                If Not IsDBNull(Record_SetTmp.Fields("aq").Value) Then
                    AltQty = CDbl(Record_SetTmp.Fields("aq").Value)
                End If
                If Not IsDBNull(Record_SetTmp.Fields("sq").Value) Then
                    SubQty = CDbl(Record_SetTmp.Fields("sq").Value)
                End If
                Record_SetTmp.MoveNext()
            End While

            ' Keeps the job card's own voucher code in a form-level field for use outside this
            ' method.
            PenVchcode = Record_Set.Fields("TVchcode").Value

            ' Each pass overwrites the same entry fields, so if the query returns more than one
            ' group, the last group's values are the ones left on screen.
            txtItemCode.Text = Record_Set.Fields("ItemCode").Value
            txtRefCode.Text = Record_Set.Fields("RefCode").Value
            txtPrice.Text = Record_Set.Fields("TPrice").Value

            txtPartyCode.Text = Record_Set.Fields("JobParty").Value
            txtParty2.TextBox1.Text = C_MS.MasterCode2Name(Record_Set.Fields("JobParty").Value)
            txtPar1.TextBox1.Text = C_MS.MasterParameterCode2Name(Record_Set.Fields("para1").Value)
            txtPar2.TextBox1.Text = C_MS.MasterParameterCode2Name(Record_Set.Fields("para2").Value)
            txtPar3.TextBox1.Text = C_MS.MasterParameterCode2Name(Record_Set.Fields("para3").Value)
            txtPar4.TextBox1.Text = C_MS.MasterParameterCode2Name(Record_Set.Fields("para4").Value)
            txtPar5.TextBox1.Text = C_MS.MasterParameterCode2Name(Record_Set.Fields("para5").Value)
            ' Remaining net weight is received minus already packed, e.g. 120 received and 45
            ' packed gives "75.00".
            txtNetWt.TextBox1.Text = KPQuantityFormat(Record_Set.Fields("MU").Value - Qty, 2)

            ' Gross starts equal to net here. grossCalculate, run after the loop, then adjusts it
            ' from the tare weight.
            txtGrossWt.TextBox1.Text = KPQuantityFormat(Record_Set.Fields("MU").Value - Qty, 2)

            txtNOC.TextBox1.Text = KPQuantityFormat(Record_Set.Fields("AU").Value - AltQty, 2)
            txtParaCode1.Text = Record_Set.Fields("para1").Value
            txtParaCode2.Text = Record_Set.Fields("para2").Value
            txtParaCode3.Text = Record_Set.Fields("para3").Value
            txtParaCode4.Text = Record_Set.Fields("para4").Value
            txtParaCode5.Text = Record_Set.Fields("para5").Value

            Record_Set.MoveNext()
        End While
        grossCalculate()


    End Sub

    Private Sub cmdDown_Click(sender As Object, e As EventArgs) Handles cmdDown.Click

        Dim itmdefault As New GALRAZO.NewMasterService.udtMasterItem
        Dim itmPacking As New GALRAZO.NewMasterService.udtMasterItem

        Dim R1 As Integer = 0
        Dim LastR1 As Integer = KpGridW1.Grid.RowCount - 1
        ' A cell holding Nothing also counts as blank here, because VB compares Nothing equal to
        ' "". The loop stops at the first unused row, and the new entry goes there.
        For R1 = R1 To LastR1
            If KpGridW1.Grid.Rows(R1).Cells(0).Value = "" Then Exit For
        Next
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(R1).Cells(0)
        KpGridW1.Focus()
        ListPackMaterial.TextBox1.Text = ListPackMaterial.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value = ListPackMaterial.TextBox1.Text

        ' Two masters are loaded. itmdefault is the packing material named in the grid and gives
        ' the row's own units. itmPacking is the packed job item from callJob and gives the packed
        ' units. txtItemCode must therefore still hold the code set by callJob.
        itmdefault = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value, 6))
        itmPacking = C_NMS.LoadItemMaster(CLng(txtItemCode.Text))

        vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11)
        vchData.VchDate = txtDateNepali.TextDateBefore
        ' Stock of the packing material is checked at the chosen material centre when that field
        ' is shown, otherwise at the item's own centre, as of the voucher date.
        If txtMatCent.TextBox1.Visible = True Then
            getBal = C_MS.GetStk_Balance(itmdefault.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode)
        Else
            getBal = C_MS.GetStk_Balance(itmdefault.MasterCode, itmdefault.MCName, vchData.VchDate, ModVchCode)
        End If

        ' Quantities are only filled into a row whose main quantity is empty, so pressing the
        ' button again on a filled row leaves its figures alone.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            ' One package per row: main quantity is 1, and alt and sub quantity both carry the
            ' tare weight of that package.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "1.00"

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(txtTWt.TextBox1.Text, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(txtTWt.TextBox1.Text, 2)


            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(itmdefault.MainUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(itmdefault.AltUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(itmdefault.SubUnit)


            ' Packing number and marka are the voucher number plus the 1-based row, e.g. voucher
            ' "PL-12" on row index 2 gives "PL-12/3".
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackingNo).Value = txtVchNo.TextBox1.Text & "/" & KpGridW1.Grid.CurrentRow.Index + 1
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Marka).Value = txtVchNo.TextBox1.Text & "/" & KpGridW1.Grid.CurrentRow.Index + 1


            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedQty).Value = KPQuantityFormat(txtNetWt.TextBox1.Text, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedUnit).Value = C_MS.MasterCode2Name(itmPacking.MainUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedAltQty).Value = KPQuantityFormat(txtNOC.TextBox1.Text, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedAltUnit).Value = C_MS.MasterCode2Name(itmPacking.AltUnit)
            ' The packed sub quantity is filled from the piece count, the same as the packed alt
            ' quantity.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedSubQty).Value = KPQuantityFormat(txtNOC.TextBox1.Text, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PackedSubUnit).Value = C_MS.MasterCode2Name(itmPacking.SubUnit)


            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(itmdefault.AltConFact, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(itmdefault.SubConFact, ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrossWeight).Value = KPQuantityFormat(txtGrossWt.TextBox1.Text, 2)
            ' Row value is the job card unit price times net weight, with an empty price counted
            ' as 0, e.g. price 50 and net 75 gives 3750.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Value).Value = If(txtPrice.Text = "", 0, CDbl(txtPrice.Text)) * CDbl(txtNetWt.TextBox1.Text)


            ' Conversion label reads "Alt/Main" when AltConType is 0 and "Main/Alt" otherwise.
            If itmdefault.AltConType = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            End If

            ' Sub-unit label depends on subConType 0 to 3. Any other value leaves the cell as it
            ' was.
            If itmdefault.subConType = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            ElseIf itmdefault.subConType = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            ElseIf itmdefault.subConType = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            ElseIf itmdefault.subConType = 3 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value

            End If

        End If
        '=============ItemDescroiption
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, GrdTag_ItemName)

        'udtVchItemDesFld : Replace on changeEvent of GridTxtItemName
        ReDim udtVchItemDesFld(20)

        ' And binds tighter than Or. The dialog opens when extra description fields are configured
        ' and item descriptions are on, and either the item picks info type 1 with ShowInItmMaster
        ' on, or ShowInItmMaster is off. VB And/Or evaluate every operand.
        If itmdefault.PickItemInfo = 1 And VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = True Or VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription = True And VchSer.udtMasterConfigDesFld.ShowInItmMaster = False Then
            If cmdSave.Enabled = True Then
                EnterKey_NotValid = False
                ' The dialog and the copy-back below address the row held in the form field tmpR1,
                ' not CurrentRow, so tmpR1 must already point at the target row.
                frmVchItemDesc.lblTitle.Text = "Item Description of Item   " & KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_ItemName).Value
                frmVchItemDesc.tmpItemGridSrno = tmpR1
                frmVchItemDesc.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
                frmVchItemDesc.tmpMaxDesChar = VchSer.ItemDesFldChar
                If itmdefault.PickItemInfo = 1 Then
                    frmVchItemDesc.tmpNotReure = True
                End If

                If itmdefault.PickItemInfo = 0 Then
                    frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                ElseIf itmdefault.PickItemInfo = 1 Then
                    frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                ElseIf itmdefault.PickItemInfo = 2 Then
                    frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                End If

                frmVchItemDesc.VchSer = VchSer
                ' ShowDialog blocks until the user closes the dialog, so tmpUdtVchInfo holds the
                ' entered values by the time they are read below.
                frmVchItemDesc.ShowDialog(Me)


                tmptestEnter_ProcessComplete = False
                frmVchItemDesc.Dispose()

                ' Description slots 0 to 19 map one-to-one onto Desc1 to Desc20 of the voucher
                ' grid row.
                vchData.GridInfo(tmpR1).Desc1 = tmpUdtVchInfo(tmpR1).ItemDesc(0).DesciptionValue
                vchData.GridInfo(tmpR1).Desc2 = tmpUdtVchInfo(tmpR1).ItemDesc(1).DesciptionValue
                vchData.GridInfo(tmpR1).Desc3 = tmpUdtVchInfo(tmpR1).ItemDesc(2).DesciptionValue
                vchData.GridInfo(tmpR1).Desc4 = tmpUdtVchInfo(tmpR1).ItemDesc(3).DesciptionValue
                vchData.GridInfo(tmpR1).Desc5 = tmpUdtVchInfo(tmpR1).ItemDesc(4).DesciptionValue
                vchData.GridInfo(tmpR1).Desc6 = tmpUdtVchInfo(tmpR1).ItemDesc(5).DesciptionValue
                vchData.GridInfo(tmpR1).Desc7 = tmpUdtVchInfo(tmpR1).ItemDesc(6).DesciptionValue
                vchData.GridInfo(tmpR1).Desc8 = tmpUdtVchInfo(tmpR1).ItemDesc(7).DesciptionValue
                vchData.GridInfo(tmpR1).Desc9 = tmpUdtVchInfo(tmpR1).ItemDesc(8).DesciptionValue
                vchData.GridInfo(tmpR1).Desc10 = tmpUdtVchInfo(tmpR1).ItemDesc(9).DesciptionValue
                vchData.GridInfo(tmpR1).Desc11 = tmpUdtVchInfo(tmpR1).ItemDesc(10).DesciptionValue
                vchData.GridInfo(tmpR1).Desc12 = tmpUdtVchInfo(tmpR1).ItemDesc(11).DesciptionValue
                vchData.GridInfo(tmpR1).Desc13 = tmpUdtVchInfo(tmpR1).ItemDesc(12).DesciptionValue
                vchData.GridInfo(tmpR1).Desc14 = tmpUdtVchInfo(tmpR1).ItemDesc(13).DesciptionValue
                vchData.GridInfo(tmpR1).Desc15 = tmpUdtVchInfo(tmpR1).ItemDesc(14).DesciptionValue
                vchData.GridInfo(tmpR1).Desc16 = tmpUdtVchInfo(tmpR1).ItemDesc(15).DesciptionValue
                vchData.GridInfo(tmpR1).Desc17 = tmpUdtVchInfo(tmpR1).ItemDesc(16).DesciptionValue
                vchData.GridInfo(tmpR1).Desc18 = tmpUdtVchInfo(tmpR1).ItemDesc(17).DesciptionValue
                vchData.GridInfo(tmpR1).Desc19 = tmpUdtVchInfo(tmpR1).ItemDesc(18).DesciptionValue
                vchData.GridInfo(tmpR1).Desc20 = tmpUdtVchInfo(tmpR1).ItemDesc(19).DesciptionValue

            End If
            UpdateRowSetting(tmpR1)
        End If


        ' Clears the entry fields so the next package starts from zero, then returns focus to the
        ' date to begin the next entry.
        txtItemCode.Text = 0
        txtRefCode.Text = ""
        txtPrice.Text = ""
        txtPartyCode.Text = 0
        txtPar1.TextBox1.Text = ""
        txtPar2.TextBox1.Text = ""
        txtPar3.TextBox1.Text = ""
        txtPar4.TextBox1.Text = ""
        txtPar5.TextBox1.Text = ""
        lblItem.Text = "Item : "
        txtNetWt.TextBox1.Text = "0.00"
        txtNOC.TextBox1.Text = "0.00"
        txtJobCardNo.TextBox1.Text = ""
        txtParaCode1.Text = ""
        txtParaCode2.Text = ""
        txtParaCode3.Text = ""
        txtParaCode4.Text = ""
        txtParaCode5.Text = ""

        txtGrossWt.TextBox1.Text = "0.00"
        txtTWt.TextBox1.Text = "0.00"
        txtNetWt.TextBox1.Text = "0.00"
        txtNOC.TextBox1.Text = "0.00"
        txtDateNepali.Focus()
    End Sub

    Private Sub txtGrossWt_Load(sender As Object, e As EventArgs) Handles txtGrossWt.Load

    End Sub

    ''' <summary>
    ''' Gross, tare, net and count all feed grossCalculate, so a change to any of them re-derives
    ''' the dependent weights.
    ''' </summary>
    Private Sub txtGrossWt_Text_Validate(sender As Object) Handles txtGrossWt.Text_Validate
        Call grossCalculate()
    End Sub

    Private Sub txtTWt_Load(sender As Object, e As EventArgs) Handles txtTWt.Load

    End Sub

    Private Sub txtTWt_Text_Validate(sender As Object) Handles txtTWt.Text_Validate
        Call grossCalculate()
    End Sub

    Private Sub txtNetWt_Load(sender As Object, e As EventArgs) Handles txtNetWt.Load

    End Sub

    Private Sub txtNetWt_Text_Validate(sender As Object) Handles txtNetWt.Text_Validate
        Call grossCalculate()

    End Sub

    Private Sub txtNOC_Load(sender As Object, e As EventArgs) Handles txtNOC.Load

    End Sub

    Private Sub txtNOC_Text_Validate(sender As Object) Handles txtNOC.Text_Validate
        Call grossCalculate()

    End Sub

    Private Sub txtJobProcess_Load(sender As Object, e As EventArgs) Handles txtJobProcess.Load

    End Sub

    Private Sub txtJobCardNo_Text_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtJobCardNo.Text_KeyPress

    End Sub

    Private Sub PenJobRefList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PenJobRefList.SelectedIndexChanged

    End Sub

    Private Sub PenJobRefList_KeyDown(sender As Object, e As KeyEventArgs) Handles PenJobRefList.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Items without a Tag are ignored, so only real pending job cards can be picked.
            If PenJobRefList.SelectedItems(0).Tag = Nothing Then
                Exit Sub
            End If
            Dim s As Object
            ' The Tag holds "ref;cardNo", e.g. "1045;JC-7" gives card ref 1045 and card number
            ' "JC-7". callJob needs both of them.
            s = Split(PenJobRefList.SelectedItems(0).Tag, ";")
            PenJobRefList.Visible = False
            txtJobCardNo.TextBox1.Text = Trim(s(1))
            txtJobCardRef.Text = Trim(s(0))
            txtJobCardNo.Focus()
            Call callJob()
        End If

    End Sub

    Private Sub ListPackMaterial_Text_Validate(sender As Object, e As EventArgs) Handles ListPackMaterial.Text_Validate
        Dim itmdefault As New GALRAZO.NewMasterService.udtMasterItem
        ' Loads the packing material chosen from the list by its name in master group 6.
        itmdefault = GALRAZO.NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListPackMaterial.TextBox1.Text, 6), "", False, 0, 9, DateTime.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)

        ' The tare weight of one package is taken from the packing material's alt conversion
        ' factor, rounded to 2 decimals.
        txtTWt.TextBox1.Text = KPQuantityFormat(itmdefault.AltConFact, 2)
        Call grossCalculate()

    End Sub

    Private Sub txtJobCardNo_Text_Validate(sender As Object) Handles txtJobCardNo.Text_Validate
        ' When the pending list is open with entries, the top card is selected and focus moves to
        ' the list, so a following Enter reaches PenJobRefList_KeyDown.
        If PenJobRefList.Items.Count > 0 And PenJobRefList.Visible = True Then
            PenJobRefList.TopItem.Selected = True
            PenJobRefList.Focus()
            ' Lets the pending focus and selection change take effect before validation returns.
            System.Windows.Forms.Application.DoEvents()

        End If


    End Sub

End Class
