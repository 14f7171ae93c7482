' Copies the GST summary rows of a voucher into GSTSummary and rebuilds the additional-field rows
' of one grid row. It also fills two side panels, one for the party and one for the item, with
' captions and looked-up values for the current voucher series. InsertModifyGST_Info picks one of
' two source tables by voucher type and falls back to the other for a copied voucher with no rows.
' It then re-inserts each source row tagged with this form's FormID. PartyLst and ItemLst share
' ModVchCode, tmpSeriescode, vchData and the txtDateNepali text. ItemLst also reads the grid's
' current row, so a row must be selected before it is called.
Imports vb = Microsoft.VisualBasic
Imports BL = GALRAZO.InventryBL
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each source row it builds an ordered list of column/value pairs and joins them into one
    ''' INSERT. Because the matching rows are deleted first, calling it again for the same FormID
    ''' and voucher replaces those rows instead of adding duplicates.
    ''' </summary>
    Private Sub InsertModifyGST_Info()
        Dim i As Integer, rs As ADODB.Recordset, sqlstr As String
        i = 0
        sqlstr = ""
        Dim InvId(-1) As NewGlobalConstant.Galaxy
        rs = New ADODB.Recordset
        ' The delete is limited to this form's FormID and the current ModVchCode, so rows under
        ' any other FormID or voucher code are left alone.
        C_EQ.RunTmpSqlQueryExecute("Delete * from GSTSummary where  FormID = '" & FormID & "' and  vchcode = " & ModVchCode)
        ' Voucher types 9, 3, 2 and 10 read GSTSummary first, and every other type reads
        ' GSTSummaryOtherVch first.
        If InventryVchtype = 9 Or InventryVchtype = 3 Or InventryVchtype = 2 Or InventryVchtype = 10 Then
            rs = C_EQ.RunSqlQueryReturn("select * from GSTSummary where    vchcode = " & ModVchCode)
            ' The other table is tried only when CopiedVchCode is positive and the first query
            ' returned no rows. A voucher that is not a copy never falls back.
            If GlobalConstant.CopiedVchCode > 0 And rs.RecordCount = 0 Then
                rs = C_EQ.RunSqlQueryReturn("select * from GSTSummaryOtherVch where    vchcode = " & ModVchCode)
            End If
        Else
            rs = C_EQ.RunSqlQueryReturn("select * from GSTSummaryOtherVch where    vchcode = " & ModVchCode)
            If GlobalConstant.CopiedVchCode > 0 And rs.RecordCount = 0 Then
                rs = C_EQ.RunSqlQueryReturn("select * from GSTSummary where    vchcode = " & ModVchCode)
            End If
        End If
        ' Each source row yields exactly one inserted row, so an empty recordset inserts nothing.
        Do Until rs.EOF = True
            ' The pair list is emptied for every row so nothing carries over from the previous
            ' one. Each ReDim Preserve grows the array by one and fills the new last slot, so the
            ' INSERT column order follows the order of these lines.
            ReDim InvId(-1)
            sqlstr = ""
            ReDim Preserve InvId(InvId.Length)
            ' FormID comes from the current form, not from the source row, so the inserted rows
            ' are tagged for this form.
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("FormID", KP_StringValue(FormID))
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("VchCode", KP_LongValue(rs.Fields("VchCode").Value))
            ReDim Preserve InvId(InvId.Length)
            ' The date is written as #MM/dd/yyyy# with the invariant culture, so the literal is
            ' always month-first whatever the machine's regional settings. CDate throws if Dated
            ' holds no date.
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("Dated", "#" & CDate(rs.Fields("Dated").Value).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#")
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("SeriesCode", rs.Fields("SeriesCode").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("VchType", rs.Fields("VchType").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("RecType", rs.Fields("RecType").Value)
            ReDim Preserve InvId(InvId.Length)
            ' SrNo is stored one lower than in the source. For example, a source SrNo of 3 is
            ' inserted as 2.
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("SrNo", rs.Fields("SrNo").Value - 1)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(rs.Fields("VchNo").Value))
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ItemCode", rs.Fields("ItemCode").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("HSNCode", KP_StringValue(rs.Fields("HSNCode").Value))
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("SENo", KP_StringValue(rs.Fields("SENo").Value))
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("TaxCat", rs.Fields("TaxCat").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("STPTCode", rs.Fields("STPTCode").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("TaxOnMrp", rs.Fields("TaxOnMrp").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ItmMainQty", rs.Fields("ItmMainQty").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ItmAltQty", rs.Fields("ItmAltQty").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ItmSubQty", rs.Fields("ItmSubQty").Value)

            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("PartyCode", rs.Fields("PartyCode").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("PartyState", rs.Fields("PartyState").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("PartyStateCode", rs.Fields("PartyStateCode").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("LocalInterstate", rs.Fields("LocalInterstate").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ZeroTaxType", rs.Fields("ZeroTaxType").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("CompState", rs.Fields("CompState").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("CompStateCode", rs.Fields("CompStateCode").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("GSTRepBasis", rs.Fields("GSTRepBasis").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("TypeOfDealear", rs.Fields("TypeOfDealear").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("TaxRate", rs.Fields("TaxRate").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("RefNo", KP_StringValue(rs.Fields("RefNo").Value))
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("IGSTPer", rs.Fields("IGSTPer").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("CGSTPer", rs.Fields("CGSTPer").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("SGSTPer", rs.Fields("SGSTPer").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("Surcharge", rs.Fields("Surcharge").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ACessRate", rs.Fields("ACessRate").Value)
            ReDim Preserve InvId(InvId.Length)
            ' ItemIGSTPer, ItemCGSTPer and ItemSGSTPer take the same source IGSTPer, CGSTPer and
            ' SGSTPer values as the plain percentage columns above.
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ItemIGSTPer", rs.Fields("IGSTPer").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ItemCGSTPer", rs.Fields("CGSTPer").Value)
            ReDim Preserve InvId(InvId.Length)
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ItemSGSTPer", rs.Fields("SGSTPer").Value)
            ' The test uses the source row's VchType, not InventryVchtype. For types 10, 9, 11,
            ' 12, 40, 41, 5, 31 and 26, all seven amount columns are negated, so an IGSTAmt of
            ' 18.5 is stored as -18.5. Other types copy the amounts unchanged.
            If rs.Fields("VchType").Value = 10 Or rs.Fields("VchType").Value = 9 Or rs.Fields("VchType").Value = 11 Or rs.Fields("VchType").Value = 12 Or rs.Fields("VchType").Value = 40 Or rs.Fields("VchType").Value = 41 Or rs.Fields("VchType").Value = 5 Or rs.Fields("VchType").Value = 31 Or rs.Fields("VchType").Value = 26 Then
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("IGSTAmt", KP_DoubleValue(rs.Fields("IGSTAmt").Value * -1))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("CGSTAmt", KP_DoubleValue(rs.Fields("CGSTAmt").Value * -1))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("SGSTAmt", KP_DoubleValue(rs.Fields("SGSTAmt").Value * -1))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(rs.Fields("ActualAmt").Value * -1))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(rs.Fields("TaxAmt").Value * -1))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("SurchargeAmt", KP_DoubleValue(rs.Fields("SurchargeAmt").Value * -1))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ACessAmt", KP_DoubleValue(rs.Fields("ACessAmt").Value * -1))
            Else
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("IGSTAmt", KP_DoubleValue(rs.Fields("IGSTAmt").Value))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("CGSTAmt", KP_DoubleValue(rs.Fields("CGSTAmt").Value))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("SGSTAmt", KP_DoubleValue(rs.Fields("SGSTAmt").Value))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ActualAmt", KP_DoubleValue(rs.Fields("ActualAmt").Value))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("TaxAmt", KP_DoubleValue(rs.Fields("TaxAmt").Value))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("SurchargeAmt", KP_DoubleValue(rs.Fields("SurchargeAmt").Value))
                ReDim Preserve InvId(InvId.Length)
                InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("ACessAmt", KP_DoubleValue(rs.Fields("ACessAmt").Value))
            End If
            ReDim Preserve InvId(InvId.Length)
            ' CM2 always takes the source ActualAmt without any sign change. For the negated
            ' voucher types, CM2 therefore carries the opposite sign to the ActualAmt column
            ' written above.
            InvId(InvId.Length - 1) = New NewGlobalConstant.Galaxy("CM2", KP_DoubleValue(rs.Fields("ActualAmt").Value))

            sqlstr = ""
            sqlstr += "Insert into  GSTSummary ("
            ' Builds the column list, putting a comma only between entries, never before the
            ' first.
            For i = 0 To InvId.Count - 1
                If i > 0 Then
                    sqlstr += ","
                End If
                sqlstr += InvId(i).ColumnName
            Next
            sqlstr += ") values ("
            i = 0
            ' Values are added with no quoting here, so each ColumnValue must already be a valid
            ' SQL literal, as the #-wrapped date is.
            For i = 0 To InvId.Count - 1
                If i > 0 Then
                    sqlstr += ","
                End If
                sqlstr += InvId(i).ColumnValue
            Next
            sqlstr += " )"
            ' Runs one INSERT per source row before moving to the next row.
            C_EQ.RunTmpSqlQueryExecute(sqlstr)
            rs.MoveNext()
        Loop
    End Sub
    ''' <summary>
    ''' Replaces the stored additional-field rows for the given grid row index. If the row's
    ''' item-name cell is empty it returns at once, and any AddFldInfo rows for that index are left
    ''' untouched.
    ''' </summary>
    Private Sub InsertModifyGridAddFeildChanges(ByVal GridRowIndex As Integer)
        ' Any runtime error jumps to the err label at the end and leaves without a message.
        ' Whatever was deleted or inserted before the error stays as it is.
        On Error GoTo err
        Dim i As Integer, rs As ADODB.Recordset, sqlstr As String
        If Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value) = 0 Then
            Exit Sub
        End If
        rs = New ADODB.Recordset
        ' Deleting before inserting means that rewriting a row with fewer entries leaves no stale
        ' entries behind.
        C_EQ.RunTmpSqlQueryExecute("delete from  AddFldInfo  where  FormID = '" & FormID & "' and  GridRowIndex = " & GridRowIndex)
        ' New rows are inserted only when Info is an array and the series has AddFld switched on.
        ' Otherwise the delete above leaves the row with no entries at all.
        If IsArray(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info) And VchSer.AddFld = True Then
            For i = 0 To UBound(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info)
                ' The values are positional: FormID, a literal 0, the grid row index and a 1-based
                ' sequence (i+1, so the first entry is 1). Then come the three text fields with
                ' their single quotes doubled, and finally CopyToResult quoted as it is.
                C_EQ.RunTmpSqlQueryExecute("Insert into  AddFldInfo VALUES ('" & FormID & "',0," & GridRowIndex & "," & i + 1 & ",'" & Replace(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber1, "'", "''") & "','" & Replace(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber2, "'", "''") & "','" & Replace(vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).AddfldNumber3, "'", "''") & "','" & vchData.GridInfo(GridRowIndex).udtAddFieldMultiple.Info(i).CopyToResult & "') ")
            Next
        End If
        Exit Sub
err:
    End Sub

    Private Sub txtParty_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtParty_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Rebuilds ListParty as a two-column Particular/Value list. It returns before touching the
    ''' list when ShowSideWayParty is off, so the previous contents remain.
    ''' </summary>
    Private Sub PartyLst(ByVal mastercode As Long)
        Dim ItemArray(2) As String, LItem As ListViewItem, rs As ADODB.Recordset, sqlstr As String, SidewayCaption As String, SidewayParticular As String
        Dim retFieldValue As String
        If VchSer.ShowSideWayParty = False Then Exit Sub
        ListParty.Items.Clear()
        ListParty.Columns.Clear()
        ListParty.Refresh()
        ListParty.Columns.Add("Particular", 100, HorizontalAlignment.Left)
        ListParty.Columns.Add("Value", 400, HorizontalAlignment.Left)
        ListParty.View = View.Details
        ListParty.GridLines = True
        ListParty.FullRowSelect = True
        ReDim ItemArray(2)
        ' This is true for any non-negative mastercode. A negative code skips the series rows, but
        ' the bill rows below can still be added.
        If mastercode > 0 Or mastercode = 0 Then
            SidewayCaption = ""
            SidewayParticular = ""
            ' The sidewaytype 1 rows of the current series decide which captions appear and in
            ' what order, by srno.
            sqlstr = "select particular,caption from seriessideways where code=" & tmpSeriescode & " and sidewaytype=1 order by srno "
            rs = New ADODB.Recordset
            rs = C_EQ.RunSqlQueryReturn(sqlstr)
            Do Until rs.EOF = True
                ItemArray(0) = ""
                ItemArray(1) = ""

                ItemArray(0) = rs.Fields("caption").Value

                ' Passes the party code, zero for the item and material centre, the txtDateNepali
                ' text converted by SetDateString_2_QryDDMM, and an empty last argument.
                ItemArray(1) = C_MissInfo.LoadMissInfo(rs.Fields("particular").Value, mastercode, 0, 0, ModVchCode, tmpSeriescode, SetDateString_2_QryDDMM(txtDateNepali.TextBox1.Text), "")
                LItem = New ListViewItem(ItemArray)
                ' Tags each series row with the voucher code.
                LItem.Tag = ModVchCode
                ListParty.Items.Add(LItem)
                rs.MoveNext()
            Loop

        End If
        ' For types 10 and 3, three fixed rows from udtPurchaseVch_Det are appended after the
        ' series rows, and these carry no Tag. The date is formatted dd-MM-yyyy and the amount
        ' goes through KPCurrencyFormat with 2 decimals.
        If InventryVchtype = 10 Or InventryVchtype = 3 Then
            ItemArray(0) = "Original Bill No."
            ItemArray(1) = vchData.udtPurchaseVch_Det.PurVchNo
            LItem = New ListViewItem(ItemArray)
            ListParty.Items.Add(LItem)
            ItemArray(0) = "Original Bill Date"
            ItemArray(1) = Format(vchData.udtPurchaseVch_Det.PurVchDate, "dd-MM-yyyy")
            LItem = New ListViewItem(ItemArray)
            ListParty.Items.Add(LItem)
            ItemArray(0) = "Original Bill Amt"
            ItemArray(1) = KPCurrencyFormat(vchData.udtPurchaseVch_Det.VchTaxableAmt, 2)
            LItem = New ListViewItem(ItemArray)
            ListParty.Items.Add(LItem)
        End If
    End Sub
    ''' <summary>
    ''' Shows the item's stock balance in lblStk and rebuilds ListItem from the series side-way
    ''' rows. It exits early when ShowSideWayItem is off or mastercode is 0. It reads
    ''' KpGridW1.Grid.CurrentRow in several places, so that row must be set.
    ''' </summary>
    Private Sub ItemLst(ByVal mastercode As Long)
        Dim ItemArray(2) As String, LItem As ListViewItem, rs As ADODB.Recordset, sqlstr As String, SidewayCaption As String, SidewayParticular As String
        Dim retFieldValue As String, StkBalance As GALRAZO.MasterService.udtStkBalance, MaterialCenter As Double
        If VchSer.ShowSideWayItem = False Then Exit Sub
        If mastercode = 0 Then Exit Sub
        'Side Info   and   Material Centre 
        If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then

            ' When the header material-centre box is visible, its value vchData.MatCent is used.
            ' Otherwise the current grid row's MatCentCode is used.
            If txtMatCent.TextBox1.Visible = True Then
                ' Types 31, 40, 41 and 5 pass True with a party code, either the header party or
                ' the grid row's party. Types 6 and all others pass False and 0.
                StkBalance = C_MS.GetStk_Balance(mastercode, vchData.MatCent, vchData.VchDate, ModVchCode, , , True, vchData.Party)
                MaterialCenter = vchData.MatCent
            Else
                StkBalance = C_MS.GetStk_Balance(mastercode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, vchData.VchDate, ModVchCode, , , True, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).PartyCode)
                MaterialCenter = vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode
            End If
        ElseIf InventryVchtype = 6 Then
            If txtMatCent.TextBox1.Visible = True Then
                StkBalance = C_MS.GetStk_Balance(mastercode, vchData.MatCent, vchData.VchDate, ModVchCode, , , False, 0)
            Else
                StkBalance = C_MS.GetStk_Balance(mastercode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, vchData.VchDate, ModVchCode, , , False, 0)
            End If
        Else
            If txtMatCent.TextBox1.Visible = True Then
                StkBalance = C_MS.GetStk_Balance(mastercode, vchData.MatCent, vchData.VchDate, ModVchCode, , , False, 0)
                MaterialCenter = vchData.MatCent
            Else
                StkBalance = C_MS.GetStk_Balance(mastercode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, vchData.VchDate, ModVchCode, , , False, 0)
                MaterialCenter = vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode
            End If
        End If

        ' With MRPWiseDetails on, the label also shows GetGridMRP for the current row index plus
        ' one; for example, grid row 0 passes 1.
        If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True Then
            lblStk.Text = StkBalance.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
        Else
            lblStk.Text = StkBalance.StkBalanceString & "  "
        End If
        ' The item code is stored before the list is rebuilt, so it is already set even if the
        ' query below fails.
        vchData.SideWay_Itemcode = mastercode
        ListItem.Items.Clear()
        ListItem.Columns.Clear()
        ListItem.Refresh()
        ListItem.Columns.Add("Particular", 100, HorizontalAlignment.Left)
        ListItem.Columns.Add("Value", 400, HorizontalAlignment.Left)
        ListItem.View = View.Details
        ListItem.GridLines = True
        ListItem.FullRowSelect = True
        ReDim ItemArray(2)
        SidewayCaption = ""
        SidewayParticular = ""
        ' Item-side captions come from the sidewaytype 2 rows of the current series, in srno
        ' order.
        sqlstr = "select particular,caption from seriessideways where code=" & tmpSeriescode & " and sidewaytype=2 order by srno "
        rs = New ADODB.Recordset
        rs = C_EQ.RunSqlQueryReturn(sqlstr)
        Do Until rs.EOF = True
            ItemArray(0) = ""
            ItemArray(1) = ""
            ItemArray(0) = rs.Fields("caption").Value
            ' Unlike the party panel, this passes the party, item and material centre, and the
            ' current row's BCN cell as the last argument.
            ItemArray(1) = C_MissInfo.LoadMissInfo(rs.Fields("particular").Value, vchData.Party, mastercode, MaterialCenter, ModVchCode, tmpSeriescode, SetDateString_2_QryDDMM(txtDateNepali.TextBox1.Text), KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value)
            LItem = New ListViewItem(ItemArray)
            LItem.Tag = ModVchCode
            ListItem.Items.Add(LItem)
            rs.MoveNext()
        Loop
    End Sub

    Private Sub KpGridW1_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles KpGridW1.GiveFeedback

    End Sub

    Private Sub KpGridW1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.GotFocus


    End Sub
    ''' <summary>
    ''' Whenever a grid cell gains focus, the four pop-up controls are hidden, so a list opened for
    ''' the previous cell does not stay over the grid.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ListMaster.Visible = False
        txtNumber.Visible = False
        ListMC.Visible = False
        txtItemSerialNo.Visible = False
    End Sub

End Class
