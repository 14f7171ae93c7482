' Loads an existing receipt voucher into the form for editing. The stored header and up to 100
' grid lines come from C_AccVchUdt.LoadCopDupVch and are copied into the header controls and
' KpGridV1. Which controls are enabled or shown depends on the series numbering type and on the
' post-dated, GST and currency settings. ModiFyReceipt then re-inserts the voucher's TCS rows
' through C_EQ.RunTmpSqlQueryExecute, fills MastList through ModifyLoadreferencelist using the
' first grid line's account, and shows who added and last modified the voucher when the checklist
' options are on.
Imports GALRAZO

Partial Public Class FrmReceiptVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads ModVchCode, so that must be set before the call. Voucher type 14 is used both for the
    ''' series numbering lookup and for the TCS query.
    ''' </summary>
    Private Sub ModiFyReceipt()

        KpBackScreen1.lblTitle.Text = "Modify Receipt Voucher"

        Dim RefTotal As Long
        Dim VchHead As MasterStuctures.TranHeaderDetails
        Dim recordset1 As ADODB.Recordset
        Dim query As String

        ' One call returns both the header and the line array. GridInfo is read below at indexes 0
        ' to 99.
        VchHead = C_AccVchUdt.LoadCopDupVch(ModVchCode)

        Call LoadOfValues()
       
        KpBackScreen1.lblTitleSeries.Text = "Series Name : " & C_MS.MasterCode2Name(VchHead.SeriesCode)
        Me.tmpSeriesName = C_MS.MasterCode2Name(VchHead.SeriesCode)
        tmpSeriescode = VchHead.SeriesCode
        AutoVchNo = VchHead.AutoVchNo

        Me.txtDate.TextBox1.Text = Format(VchHead.VchDate, "dd-MM-yyyy")
        Me.txtVchNo.TextBox1.Text = VchHead.Vchno
        Me.txtGSTNature.TextBox1.Text = VchHead.GstNature
        Me.txtNarration1.TextBox1.Text = VchHead.Narr1
        Me.txtNarration2.TextBox1.Text = VchHead.Narr2
        ' Both totals start at the header amount. The grid loop sets them back to zero if the
        ' voucher is cancelled.
        Me.lblCreditAmt.Text = KPCurrencyFormat(VchHead.amount)
        Me.lblDebitAmt.Text = KPCurrencyFormat(VchHead.amount)
        VchRemark = VchHead.T15

        ' Numbering type 0 shows the number read-only, 1 lets it be edited and 2 hides it with its
        ' label. Any other value leaves the controls unchanged.
        If C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(Me.tmpSeriesName, 14)) = 0 Then
            Me.txtVchNo.Enabled = False
            Me.txtVchNo.Visible = True
            Me.lblVchno.Visible = True
        ElseIf C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(Me.tmpSeriesName, 14)) = 1 Then
            Me.txtVchNo.Enabled = True
            Me.txtVchNo.Visible = True
            Me.lblVchno.Visible = True
        ElseIf C_MS.GetVchNo_Type(C_MS.MasterSeriesName2Code(Me.tmpSeriesName, 14)) = 2 Then
            Me.txtVchNo.Visible = False
            Me.lblVchno.Visible = False
        End If

        If txtTranType.Visible = False Then

            Me.txtTranType.TextBox1.Text = "Regular"
            Me.txtPDCDate.TextBox1.Text = Format(VchHead.VchDate, "dd-MM-yyyy")
        End If


        ' A PDCType of 0 means a regular voucher dated on the voucher date. Any other value is PDC
        ' with its own date. With post-dated entries turned off, the PDC fields are still filled
        ' but hidden.
        If VchHead.PDCType = 0 Then
            Me.txtTranType.TextBox1.Text = "Regular"
            Me.txtPDCDate.TextBox1.Text = Format(VchHead.VchDate, "dd-MM-yyyy")
        Else
            Me.txtTranType.TextBox1.Text = "PDC"
            Me.txtPDCDate.TextBox1.Text = Format(VchHead.PDCDate, "dd-MM-yyyy")

            If ConfAcctVij.PostDated = False Then
                Me.lblType.Visible = False
                Me.txtTranType.Visible = False
                Me.lblPdcDate.Visible = False
                Me.txtPDCDate.Visible = False
            Else
                txtPDCDate.Visible = True
                lblPdcDate.Enabled = True
            End If

        End If

        ' When GST is off, the nature is set through the UserControl's own Text rather than
        ' TextBox1.
        If ConfGSTVij.EnableGST = True Then

            Me.Label5.Enabled = True
            Me.txtGSTNature.Visible = True

        Else
            Me.Label5.Enabled = False
            Me.txtGSTNature.Visible = False
            CType(Me.txtGSTNature, System.Windows.Forms.UserControl).Text = "Not Applicable"
        End If

        tmpCurrencyCode = VchHead.CurrencyCode
        Me.txtCurrency.TextBox1.Text = C_MS.MasterCode2Name(tmpCurrencyCode)
        tmpCurrencyConRate = VchHead.CurrencyRate
        Me.txtConRate.TextDecimalLen = ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
        Me.txtConRate.TextBox1.Text = FormatNumber(tmpCurrencyConRate, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)

        ' A currency name equal to the company currency symbol marks the base currency, so the
        ' conversion rate is locked.
        If Me.txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then

            Me.txtConRate.TextLocked = TextLocked.LockTrue
            Me.lblConRate.Enabled = False
        Else

            Me.txtConRate.TextLocked = TextLocked.LockFalse
            Me.lblConRate.Enabled = True
        End If

        ' Copies lines until the first one whose DC_Nature is 0, with at most 100 rows.
        For mlnc As Integer = 0 To 99
            ' This depends only on row 0, so it decides on the first pass. A voucher whose first
            ' line has no nature is shown as cancelled: totals are zeroed, editing is disabled,
            ' and Alt+X offers reactivation.
            If VchHead.GridInfo(0).DC_Nature = 0 Then

                Me.lblCreditAmt.Text = KPCurrencyFormat(0)
                Me.lblDebitAmt.Text = KPCurrencyFormat(0)

                lblCancel.Visible = True
                Me.KpGridV1.Enabled = False
                Me.TabControl1.Enabled = False
                Me.cmdSave.Enabled = False
                KpBackScreen1.lbl_Short26.Text = "Alt. X - Activate"

                Exit For

            End If
            ' A DC_Nature of 0 marks the end of the stored lines.
            If VchHead.GridInfo(mlnc).DC_Nature = 0 Then Exit For

            ' Re-enabled on every copied row, so a voucher with at least one line is always
            ' editable and offers Alt+X to cancel.
            lblCancel.Visible = False
            Me.KpGridV1.Enabled = True
            Me.TabControl1.Enabled = True
            Me.cmdSave.Enabled = True

            KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"

            ' Keeps the first non-zero account code. For example, lines with accounts 1201 then
            ' 305 leave RefTotal at 1201, and that account's references are listed later.
            If RefTotal = 0 Then
                RefTotal = VchHead.GridInfo(mlnc).Mastercode1
            End If

            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_DC).Value = MasterCode2DrCr(VchHead.GridInfo(mlnc).DC_Nature)
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_Account).Value = C_MS.MasterCode2Name(VchHead.GridInfo(mlnc).Mastercode1)

            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_ShortNarr).Value = VchHead.GridInfo(mlnc).Narration

            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_InstType).Value = GetInstString(VchHead.GridInfo(mlnc).V4)
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_InstNO).Value = VchHead.GridInfo(mlnc).T2

            ' The D/C text produced by MasterCode2DrCr picks the column. Only the debit or the
            ' credit cell is written, and the other is left as it was.
            If Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_DC).Value = "D" Then
                Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_Debit).Value = KPCurrencyFormat(VchHead.GridInfo(mlnc).DebitAmt, 2)
            Else
                Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_Credit).Value = KPCurrencyFormat(VchHead.GridInfo(mlnc).CreditAmt, 2)
            End If


            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_Saleman1).Value = VchHead.GridInfo(mlnc).Saleman1
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_Saleman2).Value = VchHead.GridInfo(mlnc).Saleman2
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_Saleman3).Value = VchHead.GridInfo(mlnc).Saleman3

            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanMode1).Value = VchHead.GridInfo(mlnc).SalemanMode1
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanMode2).Value = VchHead.GridInfo(mlnc).SalemanMode2
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanMode3).Value = VchHead.GridInfo(mlnc).SalemanMode3

            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanPer1).Value = VchHead.GridInfo(mlnc).SalemanPer1
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanPer2).Value = VchHead.GridInfo(mlnc).SalemanPer2
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanPer3).Value = VchHead.GridInfo(mlnc).SalemanPer3


            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanAmt1).Value = VchHead.GridInfo(mlnc).SalemanAmt1
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanAmt2).Value = VchHead.GridInfo(mlnc).SalemanAmt2
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanAmt3).Value = VchHead.GridInfo(mlnc).SalemanAmt3

            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanApplied1).Value = VchHead.GridInfo(mlnc).SpcSalemanApplied1
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanApplied2).Value = VchHead.GridInfo(mlnc).SpcSalemanApplied2
            Me.KpGridV1.Grid.Rows(mlnc).Cells(GrdTag_SalemanApplied3).Value = VchHead.GridInfo(mlnc).SpcSalemanApplied3

        Next

        ' Reads the TCS rows stored for this voucher, in serial order.
        query = "SELECT *  FROM TCS where VchCode=" & Me.ModVchCode & " and VchType=" & 14 & "  order by srno "

        recordset1 = New ADODB.Recordset
        recordset1 = C_EQ.RunSqlQueryReturn(query, 1)

        ' The VALUES list has no column names, so the order of these values must match the TCS
        ' table's column order.
        While recordset1.EOF = False

            query = "Insert into  TCS VALUES ( "
            query = query & recordset1.Fields("Method").Value & ","
            ' Text fields get single quotes doubled, and appending an empty string turns a Null
            ' field into an empty string.
            query = query & "'" & Replace(recordset1.Fields("RefNo").Value & "", "'", "''") & "',"
            query = query & " " & recordset1.Fields("RefCode").Value & ","
            query = query & recordset1.Fields("SrNo").Value & ","
            query = query & recordset1.Fields("VchCode").Value & ","
            query = query & recordset1.Fields("VchType").Value & ","
            query = query & recordset1.Fields("MasterCode1").Value & ","
            query = query & recordset1.Fields("MasterCode2").Value & ","
            ' Dates are formatted as dd-MM-yyyy and passed to getLongDate to get the stored
            ' numeric form.
            query = query & C_MS.getLongDate(Format(CDate(recordset1.Fields("EntryDate").Value), "dd-MM-yyyy")) & ","
            query = query & C_MS.getLongDate(Format(CDate(recordset1.Fields("DateOfCredit").Value), "dd-MM-yyyy")) & ","
            ' Amounts and rates go through CDbl, so a Null in these fields raises a conversion
            ' error and stops the loop.
            query = query & CDbl(recordset1.Fields("VchAmt").Value) & ","
            query = query & CDbl(recordset1.Fields("TCSRate").Value) & ","
            query = query & CDbl(recordset1.Fields("TCSAmt").Value) & ","
            query = query & CDbl(recordset1.Fields("SurchargeRate").Value) & ","
            query = query & CDbl(recordset1.Fields("SurchargeAmt").Value) & ","
            query = query & CDbl(recordset1.Fields("Interest").Value) & ","
            query = query & CDbl(recordset1.Fields("OtherAmt").Value) & ","
            query = query & recordset1.Fields("LowerRate").Value & ","
            query = query & "'" & Replace(recordset1.Fields("Reason").Value & "", "'", "''") & "',"
            query = query & "'" & Replace(recordset1.Fields("ChallanNo").Value & "", "'", "''") & "',"
            query = query & "'" & Replace(recordset1.Fields("ChequeNo").Value & "", "'", "''") & "',"
            query = query & C_MS.getLongDate(Format(CDate(recordset1.Fields("ChequeDate").Value), "dd-MM-yyyy")) & ","
            query = query & recordset1.Fields("Quarter").Value & ","
            query = query & recordset1.Fields("RecType").Value & ","
            query = query & "'" & Replace(recordset1.Fields("CategoryCode").Value & "", "'", "''") & "',"
            query = query & "'" & Replace(recordset1.Fields("SubCategoryCode").Value & "", "'", "''") & "',"
            query = query & "'" & Replace(recordset1.Fields("BSRCode").Value & "", "'", "''") & "')"
            C_EQ.RunTmpSqlQueryExecute(query, 1)
            recordset1.MoveNext()

        End While

        ' Lists the reference entries for the first line's account in this voucher.
        Call ModifyLoadreferencelist(RefTotal, Me.ModVchCode)

        ' Who-added and who-modified details are shown only when both options are enabled.
        If (ConfGeneralVij.EnableUserDetailVchMaster = True And ConfGeneralVij.EnableDataCheckList = True) Then

            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("

            Dim mrs As ADODB.Recordset
            mrs = New ADODB.Recordset
            mrs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Method 1 rows in the checklist record the user and time that added the voucher.
            mrs = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=2 and method=1 and vchcode=" & ModVchCode & "", 1)
            If (mrs.RecordCount > 0) Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & mrs.Fields("username").Value & "  " & mrs.Fields("entrydate").Value
            End If
            ' The label starts as "(" with length 1. It only passes 5 once the added-by text is
            ' present, so the separator appears only between the two parts. With no add record the
            ' result is "( Modify By - …)".
            If (Len(Trim(LblCheckListDetail.Text)) > 5) Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            End If
            ' Method 2 rows are modifications. Sorting by entrydate descending with top 1 keeps
            ' only the latest one.
            mrs = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=2 and method=2 and vchcode=" & ModVchCode & " order by entrydate desc", 1)
            If (mrs.RecordCount > 0) Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & mrs.Fields("username").Value & "  " & mrs.Fields("entrydate").Value
            End If
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"

        Else
            LblCheckListDetail.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds MastList from masteropening rows matching both the voucher code and the account
    ''' code. Called from ModiFyReceipt with the first grid line's account.
    ''' </summary>
    Public Sub ModifyLoadreferencelist(ByVal Mastercode As Long, ByVal vchcode As Long)
        Dim lstview As ListViewItem
        Dim myrs As ADODB.Recordset
        Dim ldrow(0 To 13) As String

        ' Clearing columns as well as items keeps repeated calls from stacking duplicate headers.
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Method", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Ref No", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Amount", 120, HorizontalAlignment.Right)
        MastList.Columns.Add("Type", 70, HorizontalAlignment.Left)
        MastList.Columns.Add("Due Date", 100, HorizontalAlignment.Left)
        MastList.Columns.Add("Currency", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Curr Amt", 120, HorizontalAlignment.Right)
        MastList.Columns.Add("Ref Grp", 120, HorizontalAlignment.Left)
        MastList.Columns.Add("SalesMan1", 120, HorizontalAlignment.Left)

        MastList.View = View.Details

        MastList.GridLines = True
        MastList.FullRowSelect = True

        myrs = New ADODB.Recordset
        myrs = C_EQ.RunSqlQueryReturn("select method,refno, amount,dc,duedate,currcode,multiamount,refgrp,saleman1 from masteropening where vchcode=" & vchcode & " and mastercode=" & Mastercode & "    ", 1)

        If myrs.RecordCount > 0 Then

            While myrs.EOF = False

                ' The array is reused for every row. Blanking it stops a zero amount or an unknown
                ' dc from showing the previous row's value.
                ldrow(0) = ""
                ldrow(1) = ""
                ldrow(2) = ""
                ldrow(3) = ""
                ldrow(4) = ""
                ldrow(5) = ""
                ldrow(6) = ""
                ldrow(7) = ""
                ldrow(8) = ""
                ldrow(9) = ""
                ldrow(10) = ""
                ldrow(11) = ""
                ldrow(12) = ""
                ldrow(13) = ""

                ldrow(0) = myrs.Fields("method").Value
                ldrow(1) = myrs.Fields("refno").Value

                ' Amounts are shown without sign, with the direction carried by the Type column.
                ' For example, -1500 is shown as 1500, and 0 matches neither test and stays blank.
                If myrs.Fields("amount").Value < 0 Then
                    ldrow(2) = KPCurrencyFormat((myrs.Fields("amount").Value * (-1)))
                End If
                If myrs.Fields("amount").Value > 0 Then
                    ldrow(2) = KPCurrencyFormat((myrs.Fields("amount").Value))
                End If

                ' A dc of 1 shows Dr. and 2 shows Cr. Any other value leaves Type blank.
                If myrs.Fields("dc").Value = 1 Then
                    ldrow(3) = "Dr."
                End If
                If myrs.Fields("dc").Value = 2 Then
                    ldrow(3) = "Cr."
                End If

                ldrow(4) = Format(myrs.Fields("duedate").Value, "dd-MM-yyyy")

                ldrow(5) = C_MS.MasterCode2Name(myrs.Fields("currcode").Value)

                If myrs.Fields("multiamount").Value < 0 Then
                    ldrow(6) = KPCurrencyFormat((myrs.Fields("multiamount").Value * (-1)))
                End If
                If myrs.Fields("multiamount").Value > 0 Then
                    ldrow(6) = KPCurrencyFormat((myrs.Fields("multiamount").Value))
                End If

                ldrow(7) = C_MS.MasterCode2Name(myrs.Fields("refgrp").Value)
                ldrow(8) = C_MS.MasterCode2Name(myrs.Fields("saleman1").Value)

                ' Only the first nine entries match columns. The last five empty strings become
                ' sub-items with no header.
                lstview = New ListViewItem(ldrow)
                MastList.Items.Add(lstview)

                myrs.MoveNext()
            End While

        End If

    End Sub

End Class
