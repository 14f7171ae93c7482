' Loads an existing voucher (identified by ModVchCode) into the quality-check form. It fills the
' header labels from Tran1 and one grid row per item line from Tran2, then overlays any saved QC
' figures from VchQCItems and runs recalculate on each row. It then shows labels for any shortage
' or rejection voucher linked back to this one. Finally it rebuilds this form's copy of the
' per-item parameter rows in VchQCItems_Parameter. The class field Dated and the grid column
' indexes (GrdTag_*) are shared with the rest of the partial class.
Imports BarcodeLib.Barcode
Partial Public Class frmVchQC
    Inherits Form

    ''' <summary>
    ''' Order matters: the grid must be sized and filled before recalculate runs on each row, and
    ''' the parameter rows are deleted for this FormID before the remaining rows of the voucher are
    ''' read and copied back under it.
    ''' </summary>
    Private Sub Modify_vch()
        ' Starts as Pending and only becomes Done inside the item loop when at least one line has
        ' a saved VchQCItems record, so a voucher with no saved QC keeps showing Pending.
        lblQCDone.Text = "QC Status : Pending"
        ' try to fill From_vch
        Dim i As Integer, Sprd_rw As Integer
        Dim rsFromVch As ADODB.Recordset
        Dim rsFromVch_Pka As New ADODB.Recordset
        Dim rsFromVchSpec As New ADODB.Recordset
        Dim VchKind As String
        Dim Mydata As ADODB.Recordset
        rsFromVch_Pka.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsFromVchSpec.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        With GlobalConstant.C_EQ
            ' Each correlated subquery turns a code column of Tran1 into its Name from Master1.
            ' Only PartyName and MatCentName are read below; the other aliases are fetched but not
            ' displayed here.
            rsFromVch_Pka = .RunSqlQueryReturn("SELECT *,(select Name from Master1 where code= tran1.v39) as JobworkProcessName,(select Name from Master1 where code= tran1.v1) as PartyName,(select Name from Master1 where code= tran1.v38) as PartyName2,(select Name from Master1 where code= tran1.v2) as MatCentName,(select Name from Master1 where code= tran1.v3) as SalePurTypeName,(select Name from Master1 where code= tran1.SeriesCode) as SeriesName,(select Name from Master1 where code= tran1.v23) as CurName FROM Tran1 where VchCode = " & ModVchCode & " ")
            ' When no header row exists, the header labels and Dated keep their previous values,
            ' and the item loading still goes ahead.
            If rsFromVch_Pka.RecordCount > 0 Then
                lblDate2.Text = Format(rsFromVch_Pka.Fields("Dated").Value, "dd-MM-yyyy")
                ' Stores the raw date in the class field Dated, so later code sees the voucher's
                ' own date rather than the formatted label text.
                Dated = rsFromVch_Pka.Fields("Dated").Value
                lblVchno2.Text = Trim(rsFromVch_Pka.Fields("VchNo").Value)
                lblParty2.Text = rsFromVch_Pka.Fields("PartyName").Value
                lblLocation2.Text = rsFromVch_Pka.Fields("MatCentName").Value

            End If
            rsFromVch_Pka.Close()
        End With

        Sprd_rw = 0
        rsFromVch = New ADODB.Recordset
        rsFromVch.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        With GlobalConstant.C_EQ
            ' Selects only lines with TranType = 1 and SrNo below 1000, ordered by SrNo, so the
            ' nth record fills grid row n. The tmpP1..tmpP5 and tmpBCN subqueries take the TOP 1
            ' matching ItemParameterDetails row; they are fetched but not read in this method.
            rsFromVch = .RunSqlQueryReturn("SELECT *,(select name from master1 where code = tran2.Mastercode1) as ItemName,(select name from master1 where code = tran2.Mastercode2) as MatCentName,(select name from master1 where code = tran2.v4) as MainUnitName,(select name from master1 where code = tran2.v7) as AltUnitName,(select name from master1 where code = tran2.v10) as SubUnitName,(select name from master1 where code = tran2.v44) as   PerUnitSelectionName  ,(select name from master1 where code = tran2.v141)as GrdTag_UnitName ,(SELECT top 1 para1  FROM ItemParameterDetails where ItemSrno = tran2.SrNo  and  vchcode = tran2.vchcode  ) as tmpP1   ,(SELECT top 1 para2  FROM ItemParameterDetails where ItemSrno = tran2.SrNo  and  vchcode = tran2.vchcode  ) as tmpP2  ,(SELECT top 1 para3  FROM ItemParameterDetails where ItemSrno = tran2.SrNo  and  vchcode = tran2.vchcode  ) as tmpP3  ,(SELECT top 1 para4  FROM ItemParameterDetails where ItemSrno = tran2.SrNo  and  vchcode = tran2.vchcode  ) as tmpP4  ,(SELECT top 1 para5  FROM ItemParameterDetails where ItemSrno = tran2.SrNo  and  vchcode = tran2.vchcode  ) as tmpP5  ,(SELECT top 1 BCN  FROM ItemParameterDetails where ItemSrno = tran2.SrNo  and  vchcode = tran2.vchcode  ) as tmpBCN FROM tran2 where vchcode = " & ModVchCode & " and TranType = 1 and SrNo < 1000 order by srno")
        End With
        ' Sizes the grid to exactly the number of returned lines. The loop below writes
        ' Rows(Sprd_rw) by index and relies on this count matching the number of records it walks.
        KpGridW1.Grid.RowCount = rsFromVch.RecordCount


        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            ' Row headers are numbered from 1, so grid index 0 shows "1".
            row.HeaderCell.Value = [String].Format("{0}", row.Index + 1)
        Next

        ' A white selection background makes selected cells look the same as unselected ones.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        ' Processes pending window messages so the resized, numbered grid can repaint before the
        ' per-line loop starts.
        Application.DoEvents()


        Do While Not rsFromVch.EOF



            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_Item).Value = rsFromVch.Fields("ItemName").Value


            ' For these InventryVchtype values the stored quantities are negated before
            ' formatting. For example, a stored V1 of -12 is shown as 12 in the main quantity
            ' column; any other type shows the value with its stored sign.
            If InventryVchtype = 5 Or InventryVchtype = 9 Or InventryVchtype = 40 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(rsFromVch.Fields("V1").Value * -1, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(rsFromVch.Fields("V5").Value * -1, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(rsFromVch.Fields("V8").Value * -1, ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(rsFromVch.Fields("V1").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(rsFromVch.Fields("V5").Value, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(rsFromVch.Fields("V8").Value, ConfInventoryVij.SubUnitDecimal)
            End If

            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainUnit).Value = rsFromVch.Fields("MainUnitName").Value
            ' Appending "" turns a null unit name (no matching Master1 row) into an empty string
            ' instead of a DBNull cell value.
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltUnit).Value = rsFromVch.Fields("AltUnitName").Value & ""
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubUnit).Value = rsFromVch.Fields("SubUnitName").Value & ""
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_ConFAU).Value = rsFromVch.Fields("V67").Value
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_ConFSU).Value = rsFromVch.Fields("V70").Value

            ' V68 picks the order of the conversion label. With alt unit "A" and main unit "M",
            ' V68 = 0 gives "A/M" and any other value gives "M/A".
            If rsFromVch.Fields("V68").Value = 0 Then
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainUnit).Value
            Else
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltUnit).Value
            End If

            ' V71 chooses one of four sub-unit label orders: 0 gives Sub/Alt, 1 gives Alt/Sub, 2
            ' gives Sub/Main and 3 gives Main/Sub. Any other value leaves the ConFTypeSU cell
            ' unassigned.
            If rsFromVch.Fields("V71").Value = 0 Then
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltUnit).Value
            ElseIf rsFromVch.Fields("V71").Value = 1 Then
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubUnit).Value
            ElseIf rsFromVch.Fields("V71").Value = 2 Then
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainUnit).Value
            ElseIf rsFromVch.Fields("V71").Value = 3 Then
                KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubUnit).Value
            End If

            ' Accepted, rejected and rework columns start at "0.00". Only the rejected columns and
            ' the short columns are replaced below when saved QC data exists.
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainAccepted).Value = "0.00"
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltAccepted).Value = "0.00"
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubAccepted).Value = "0.00"

            ' Shortage is first taken from the line's V162..V164. A saved VchQCItems record for
            ' the line overrides it.
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainShort).Value = GlobalConstant.KPQuantityFormat(rsFromVch.Fields("V162").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltShort).Value = GlobalConstant.KPQuantityFormat(rsFromVch.Fields("V163").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubShort).Value = GlobalConstant.KPQuantityFormat(rsFromVch.Fields("V164").Value, ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainRejected).Value = "0.00"
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltRejected).Value = "0.00"
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubRejected).Value = "0.00"

            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainReWork).Value = "0.00"
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltReWork).Value = "0.00"
            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubReWork).Value = "0.00"


            KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_ItemCode).Value = rsFromVch.Fields("Mastercode1").Value


            With GlobalConstant.C_EQ
                ' Looks up saved QC data for this one line by its Srno and the voucher code. Only
                ' the current (first) record of the result is read.
                rsFromVchSpec = .RunSqlQueryReturn("SELECT *  FROM VchQCItems where Srno = " & rsFromVch.Fields("Srno").Value & "  and  vchcode = " & ModVchCode & " ")
                If rsFromVchSpec.RecordCount > 0 Then
                    lblQCDone.Visible = True
                    lblQCDone.Text = "QC Status : Done"
                    ' The narration boxes are shared by the whole voucher, so when several lines
                    ' have saved records, the last line processed decides their text.
                    txtNarration1.TextBox1.Text = rsFromVchSpec.Fields("Narration1").Value
                    txtNarration2.TextBox1.Text = rsFromVchSpec.Fields("Narration2").Value

                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainShort).Value = GlobalConstant.KPQuantityFormat(rsFromVchSpec.Fields("v11").Value, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltShort).Value = GlobalConstant.KPQuantityFormat(rsFromVchSpec.Fields("v12").Value, ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubShort).Value = GlobalConstant.KPQuantityFormat(rsFromVchSpec.Fields("v13").Value, ConfInventoryVij.SubUnitDecimal)


                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_MainRejected).Value = GlobalConstant.KPQuantityFormat(rsFromVchSpec.Fields("v14").Value, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_AltRejected).Value = GlobalConstant.KPQuantityFormat(rsFromVchSpec.Fields("v15").Value, ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_SubRejected).Value = GlobalConstant.KPQuantityFormat(rsFromVchSpec.Fields("v16").Value, ConfInventoryVij.SubUnitDecimal)

                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_DesShort1).Value = rsFromVchSpec.Fields("DesShort1").Value
                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_DesShort2).Value = rsFromVchSpec.Fields("DesShort2").Value
                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_DesReject1).Value = rsFromVchSpec.Fields("DesReject1").Value
                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_DesReject2).Value = rsFromVchSpec.Fields("DesReject2").Value
                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_DesReWork1).Value = rsFromVchSpec.Fields("DesRework1").Value
                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_DesReWork2).Value = rsFromVchSpec.Fields("DesRework2").Value
                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_DesAccept1).Value = rsFromVchSpec.Fields("DesAccMat1").Value
                    KpGridW1.Grid.Rows(Sprd_rw).Cells(GrdTag_DesAccept2).Value = rsFromVchSpec.Fields("DesAccMat2").Value

                End If
                rsFromVchSpec.Close()
            End With
            ' Called only after every cell of the row, including any saved QC overrides, has been
            ' set, so recalculate works from the complete row.
            recalculate(Sprd_rw)
            Sprd_rw = Sprd_rw + 1
            rsFromVch.MoveNext()

        Loop
        rsFromVch.Close()
        ' Both labels are hidden first, so they appear only when a matching linked voucher is
        ' found in the loop below.
        lblShortVch.Visible = False
        lblRejectVch.Visible = False

        With GlobalConstant.C_EQ
            ' Finds vouchers whose ExternalVchCode points back to this voucher and whose QCType is
            ' positive.
            rsFromVch = .RunSqlQueryReturn("SELECT * FROM tran1 where ExternalVchCode = " & ModVchCode & " and QCType > 0 ")

            Do While Not rsFromVch.EOF

                ' A Vchtype of 11 or 5 sets the kind text. Any other type keeps the text from the
                ' previous record, or an empty string on the first pass because VchKind starts as
                ' Nothing.
                If rsFromVch.Fields("Vchtype").Value = 11 Then
                    VchKind = "Delivery Note"
                ElseIf rsFromVch.Fields("Vchtype").Value = 5 Then
                    VchKind = "Stock Transfer"
                End If

                ' QCType 1 fills the shortage label and QCType 2 fills the rejection label. If
                ' several vouchers share a QCType, the last one read overwrites the label.
                If rsFromVch.Fields("QCType").Value = 1 Then
                    lblShortVch.Text = "Shortage Vch : (" & VchKind & "; Series - " & C_MS.MasterCode2Name(rsFromVch.Fields("SeriesCode").Value) & " ; Vch No - " & Trim(rsFromVch.Fields("VchNo").Value) & " ; Dated - " & Format(rsFromVch.Fields("Dated").Value, "dd-MMM-yyyy") & " )"
                    lblShortVch.Visible = True
                ElseIf rsFromVch.Fields("QCType").Value = 2 Then
                    lblRejectVch.Text = "Rejection Vch : (" & VchKind & "; Series - " & C_MS.MasterCode2Name(rsFromVch.Fields("SeriesCode").Value) & " ; Vch No - " & Trim(rsFromVch.Fields("VchNo").Value) & " ; Dated - " & Format(rsFromVch.Fields("Dated").Value, "dd-MMM-yyyy") & " )"
                    lblRejectVch.Visible = True
                End If
                rsFromVch.MoveNext()
            Loop
            rsFromVch.Close()
        End With

        ' ------------ VchQCItem_parameter 
        With GlobalConstant.C_EQ
            ' Clears this form's existing parameter rows for the voucher before the copy below, so
            ' re-running the load does not duplicate them.
            .RunTmpSqlQueryExecute(" delete from VchQCItems_Parameter where FormID = '" & FormID & "' and vchcode = " & ModVchCode)
        End With

        With GlobalConstant.C_EQ
            ' Runs after the delete, so it returns only the voucher's parameter rows stored under
            ' other FormID values. Each of them is copied under the current FormID.
            Mydata = .RunSqlQueryReturn("SELECT * FROM VchQCItems_Parameter where vchcode = " & ModVchCode)
        End With

        Sprd_rw = 0
        Do While Not Mydata.EOF
            Dim Myqurey As String = ""
            ' Each Galaxy pairs a column name with the value text to insert. The list order sets
            ' both the column list and the value list of the statement.
            Dim SqlGalaxy As New List(Of NewGlobalConstant.Galaxy)
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("Vchcode", ModVchCode))
            ' SrNo is passed as read, while the other numeric fields go through KP_LongValue or
            ' KP_DoubleValue before being added.
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("SrNo", Mydata.Fields("Srno").Value))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("ItemSrno", NewGlobalConstant.KP_LongValue(Mydata.Fields("ItemSrno").Value)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("MCCode", NewGlobalConstant.KP_LongValue(Mydata.Fields("MCCode").Value)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("ItemCode", NewGlobalConstant.KP_LongValue(Mydata.Fields("ItemCode").Value)))

            ' Source columns v1..v19 map positionally onto named target columns: quantities, unit
            ' codes, conversion factors and types, then short, rejected and received amounts.
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("MainQty", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v1").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("AltQty", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("V2").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("SubQty", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v3").Value, 0)))

            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("MainUnit", NewGlobalConstant.KP_LongValue(Mydata.Fields("V4").Value)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("AltUnit", NewGlobalConstant.KP_LongValue(Mydata.Fields("v5").Value)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("SubUnit", NewGlobalConstant.KP_LongValue(Mydata.Fields("v6").Value)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("ConFAU", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v7").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("ConFSU", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v8").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("ConFTypeAU", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v9").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("ConFTypeSU", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v10").Value, 0)))


            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("MainShort", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v11").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("AltShort", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v12").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("SubShort", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v13").Value, 0)))

            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("MainRejected", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v14").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("AltRejected", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v15").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("SubRejected", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v16").Value, 0)))

            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("MainReceived", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v17").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("AltReceived", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v18").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("SubReceived", NewGlobalConstant.KP_DoubleValue(Mydata.Fields("v19").Value, 0)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("BCN", NewGlobalConstant.KP_StringValue(Mydata.Fields("BCN").Value)))

            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(Mydata.Fields("Para1").Value)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(Mydata.Fields("Para2").Value)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(Mydata.Fields("Para3").Value)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(Mydata.Fields("Para4").Value)))
            SqlGalaxy.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(Mydata.Fields("Para5").Value)))

            Myqurey = ""

            ' Two passes over the same list keep names and values aligned by position. For entries
            ' FormID, Vchcode and SrNo the text becomes "Insert into VchQCItems_Parameter
            ' (FormID,Vchcode,SrNo) values (f,v,s )", with each ColumnValue appended exactly as
            ' stored.
            Myqurey = Myqurey & "Insert into VchQCItems_Parameter  ("
            For i = 0 To SqlGalaxy.Count - 1
                If i > 0 Then Myqurey = Myqurey & ","
                Myqurey = Myqurey & SqlGalaxy.Item(i).ColumnName
            Next
            Myqurey = Myqurey & ") values ("
            i = 0
            For i = 0 To SqlGalaxy.Count - 1
                If i > 0 Then Myqurey = Myqurey & ","
                Myqurey = Myqurey & SqlGalaxy.Item(i).ColumnValue
            Next
            Myqurey = Myqurey & " )"

            With GlobalConstant.C_EQ
                ' Each copied row is inserted with its own statement as soon as it is built, while
                ' Mydata is still being read.
                .RunTmpSqlQueryExecute(Myqurey)
            End With
            Sprd_rw = Sprd_rw + 1
            Mydata.MoveNext()
        Loop
        Mydata.Close()
    End Sub
End Class
