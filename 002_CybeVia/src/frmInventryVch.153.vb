' Handles validation of the second type field on the inventory voucher form. It recomputes the
' voucher's record type from the voucher type, mode and type texts, then picks a branch from the
' voucher type number, the mode text and the type text, but only while the item grid's first row
' is empty. Each branch fills shared properties on a picker form, shows it modally and reads the
' chosen voucher code, reference code and serial numbers back from it. It then either copies the
' matching VchItemRef rows under this form's FormID, or calls a LoadPendingVchData routine and
' runs AgainstInfoSetting before moving focus on.
Imports GALRAZO.MasterService
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.MultipleRecord_EntryUDT
Imports GALRAZO.modFunction
Imports GALRAZO.ConfInventoryUDT
Imports GALRAZO.ConfInventoryVJ
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.ConfInventoryUDT.ConfERP
Imports GALRAZO.CompInfo

Imports System.Threading.Tasks
Imports System.Drawing.Image
Imports vb = Microsoft.VisualBasic

Partial Public Class frmInventryVch
    Inherits Form

    ''' <summary>
    ''' Runs when txtType2 validates. Branches are separate If blocks rather than one chain, so an
    ''' early Exit Sub is what keeps a handled case from also reaching a later block that tests the
    ''' same voucher type and type text. Every branch leaves without loading anything when its
    ''' picker returns an empty voucher code.
    ''' </summary>
    Private Sub txtType2_Text_Validate(sender As Object, e As EventArgs) Handles txtType2.Text_Validate


        If txtType2.TextBox1.Text = "Against Challan" Then
            oneTimeActivate = oneTimeActivate
        End If
        ' The whole handler is gated by oneTimeActivate. Nothing in this handler changes that
        ' flag, so it must already be True when validation fires for any picker to open.
        If oneTimeActivate = False Then
            Exit Sub
        End If
        Dim tmpRectypeID As ModeTypeRectype.udtRectypeID

        ' The record type is recomputed on every validation, before any branch runs, so that
        ' pickers and copied rows use the IDs that match the current mode and type texts.
        ' newRectypeID becomes the voucher's own record type. AdjRectypeID is the one passed to
        ' pickers and written into VchItemRef, except in the type-40 open work order branch, which
        ' overrides it.
        tmpRectypeID = ModeTypeRectype.GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
        vchData.Rectype = tmpRectypeID.newRectypeID
        vchData.RectypeAdjustID = tmpRectypeID.AdjRectypeID

        ' vb.Len treats a Nothing cell as length 0, so a fresh grid whose first item cell was
        ' never filled counts as empty. The type 6 "Against Production Order" branch copies
        ' reference rows into VchItemRef and fills the BOM fields; it does not load grid lines
        ' itself.
        If vb.Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 6 And txtType2.TextBox1.Text = "Against Production Order" Then
            EnterKey_GridList = False
            EnterKey_NotValid = True

            Dim tmppVchcode As String
            Dim tmppRefcode As String
            Dim tmppItemSrno As String
            Dim tmpparaSrno As String
            Dim tmpProcessBOM As String
            Dim tmpProcessQty As String
            Dim tmpProcessBomSlashBom As String
            Dim tmpDate As String
            tmpProcessBomSlashBom = ""
            ' Seeded with "-11" and restored to "-11" after the picker if it comes back blank, so
            ' the IN list in the later query always contains a value. In practice the
            ' empty-voucher exit happens before that query runs.
            tmppRefcode = "-11"
            frmPendingOrderWO.tmpItemCodes = 0

            ' The production-order picker is given a single-day window, start and end both equal
            ' to the voucher date, and fixed type numbers rather than this form's InventryVchtype.
            ' Only the party code comes from the current voucher.
            frmPendingOrderWO.tmpStartDate = vchData.VchDate
            frmPendingOrderWO.tmpEndate = vchData.VchDate
            frmPendingOrderWO.MRP_Voucher = True
            frmPendingOrderWO.tmpDate = vchData.VchDate
            frmPendingOrderWO.tmpPartyGrp = 0
            frmPendingOrderWO.openVchType = 39
            frmPendingOrderWO.tempvchtype = 31
            frmPendingOrderWO.temppartycode = vchData.Party
            frmPendingOrderWO.temprectype = 39

            ' ShowDialog blocks until the picker closes. Its text boxes are read afterwards, so
            ' Dispose must come after every read; the code disposes it on the empty-selection exit
            ' and again after the last read.
            frmPendingOrderWO.ShowDialog()

            tmppVchcode = frmPendingOrderWO.txtVchcode.Text
            tmppRefcode = frmPendingOrderWO.txtRefCode.Text
            If tmppRefcode = "" Then tmppRefcode = "-11"
            tmppItemSrno = frmPendingOrderWO.txtItemSrno.Text
            tmpparaSrno = frmPendingOrderWO.txtParaSrno.Text
            tmpProcessBOM = frmPendingOrderWO.txtProcessBOM.Text
            If tmppVchcode = "" Then frmPendingOrderWO.Dispose() : Exit Sub
            tmpProcessQty = frmPendingOrderWO.txtQty.Text
            tmpDate = frmPendingOrderWO.TextBox1.Text
            tmpProcessBomSlashBom = frmPendingOrderWO.txtProcessBomSlashBom.Text
            ' The picker's BOM string and quantity go straight into the header BOM fields, ahead
            ' of the row copying below.
            txtBomList.TextBox1.Text = tmpProcessBomSlashBom
            txtBomQty.TextBox1.Text = tmpProcessQty

            frmPendingOrderWO.Dispose()

            Dim rs_stock As New ADODB.Recordset
            rs_stock.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' tmppRefcode is placed inside IN ( ... ) unquoted, so it may hold one code or a
            ' comma-separated list. For example, "12,15" yields "where refcode in (12,15)". The
            ' source rows are fetched first, and then every row already tagged with this FormID is
            ' deleted. Re-validating therefore replaces this form's working rows instead of adding
            ' duplicates.
            rs_stock = C_EQ.RunSqlQueryReturn("select * from  VchItemRef where refcode in (" & tmppRefcode & ")", 1)
            C_EQ.RunTmpSqlQueryExecute("Delete from VchItemRef where FormID = '" & FormID & "'", 1)


            ' Each fetched row becomes one new VchItemRef row owned by this form. FormID, record
            ' types, Method 2, VchCode, Vchno and VchType come from the current voucher; SrNo and
            ' ItemSrno are zero and Narration is blank. Party, item, centre, bin, dates, reference
            ' number, quantities, parameters, T and V columns, amount and the Nepali fields are
            ' copied from the source row.
            Do While rs_stock.EOF = False
                Dim myStock As List(Of Galaxy) = New List(Of Galaxy)
                myStock.Add(New Galaxy(ColumnName:="FormID", ColumnValue:=KP_StringValue(FormID)))
                myStock.Add(New Galaxy(ColumnName:="RefCode", ColumnValue:=rs_stock.Fields("RefCode").Value))
                ' RecType and AdjRecType are both written with the adjustment ID, not with
                ' vchData.Rectype.
                myStock.Add(New Galaxy(ColumnName:="RecType", ColumnValue:=vchData.RectypeAdjustID))
                myStock.Add(New Galaxy(ColumnName:="AdjRecType", ColumnValue:=vchData.RectypeAdjustID))
                myStock.Add(New Galaxy(ColumnName:="Method", ColumnValue:=2))
                myStock.Add(New Galaxy(ColumnName:="VchCode", ColumnValue:=vchData.VchCode))
                myStock.Add(New Galaxy(ColumnName:="Vchno", ColumnValue:=KP_StringValue(txtVchNo.TextBox1.Text)))
                myStock.Add(New Galaxy(ColumnName:="VchType", ColumnValue:=vchData.VchType))
                myStock.Add(New Galaxy(ColumnName:="PartyCode", ColumnValue:=rs_stock.Fields("PartyCode").Value))
                myStock.Add(New Galaxy(ColumnName:="ItemCode", ColumnValue:=rs_stock.Fields("ItemCode").Value))

                myStock.Add(New Galaxy(ColumnName:="MCCode", ColumnValue:=rs_stock.Fields("MCCode").Value))
                myStock.Add(New Galaxy(ColumnName:="BinCode", ColumnValue:=rs_stock.Fields("BinCode").Value))

                myStock.Add(New Galaxy(ColumnName:="SrNo", ColumnValue:=0))
                myStock.Add(New Galaxy(ColumnName:="ItemSrno", ColumnValue:=0))
                ' These header fields are overwritten on every pass through the loop. When there
                ' are several source rows, the names shown are those of the last row read; when
                ' there are none, they keep their earlier text.
                txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(rs_stock.Fields("PartyCode").Value)
                txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(rs_stock.Fields("MCCode").Value)
                ' Dates are formatted as two-digit day, three-letter month and four-digit year,
                ' and wrapped in # so the value is a date literal inside the SQL text. The voucher
                ' date is used for Dated, while DueDate and MfgDate come from the source row.
                myStock.Add(New Galaxy(ColumnName:="Dated", ColumnValue:="#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                myStock.Add(New Galaxy(ColumnName:="DueDate", ColumnValue:="#" & Format(rs_stock.Fields("DueDate").Value, "dd-MMM-yyyy") & "#"))
                myStock.Add(New Galaxy(ColumnName:="MfgDate", ColumnValue:="#" & Format(rs_stock.Fields("MfgDate").Value, "dd-MMM-yyyy") & "#"))

                ' Text columns go through KP_StringValue before being concatenated. Quantities, V1
                ' to V6, Amount, codes and record types are appended as their raw field values.
                myStock.Add(New Galaxy(ColumnName:="RefNo", ColumnValue:=KP_StringValue(rs_stock.Fields("RefNo").Value)))

                myStock.Add(New Galaxy(ColumnName:="MainQty", ColumnValue:=rs_stock.Fields("MainQty").Value))

                myStock.Add(New Galaxy(ColumnName:="AltQty", ColumnValue:=rs_stock.Fields("AltQty").Value))

                myStock.Add(New Galaxy(ColumnName:="SubQty", ColumnValue:=rs_stock.Fields("SubQty").Value))
                myStock.Add(New Galaxy(ColumnName:="Narration", ColumnValue:=KP_StringValue("")))
                myStock.Add(New Galaxy(ColumnName:="Para1", ColumnValue:=KP_StringValue(rs_stock.Fields("Para1").Value)))

                myStock.Add(New Galaxy(ColumnName:="Para2", ColumnValue:=KP_StringValue(rs_stock.Fields("Para2").Value)))

                myStock.Add(New Galaxy(ColumnName:="Para3", ColumnValue:=KP_StringValue(rs_stock.Fields("Para3").Value)))

                myStock.Add(New Galaxy(ColumnName:="Para4", ColumnValue:=KP_StringValue(rs_stock.Fields("Para4").Value)))
                myStock.Add(New Galaxy(ColumnName:="Para5", ColumnValue:=KP_StringValue(rs_stock.Fields("Para5").Value)))


                myStock.Add(New Galaxy(ColumnName:="T1", ColumnValue:=KP_StringValue(rs_stock.Fields("T1").Value)))
                myStock.Add(New Galaxy(ColumnName:="T2", ColumnValue:=KP_StringValue(rs_stock.Fields("T2").Value)))

                myStock.Add(New Galaxy(ColumnName:="T3", ColumnValue:=KP_StringValue(rs_stock.Fields("T3").Value)))

                myStock.Add(New Galaxy(ColumnName:="T4", ColumnValue:=KP_StringValue(rs_stock.Fields("T4").Value)))

                myStock.Add(New Galaxy(ColumnName:="T5", ColumnValue:=KP_StringValue(rs_stock.Fields("T5").Value)))

                myStock.Add(New Galaxy(ColumnName:="V1", ColumnValue:=rs_stock.Fields("v1").Value))
                myStock.Add(New Galaxy(ColumnName:="V2", ColumnValue:=rs_stock.Fields("v2").Value))
                myStock.Add(New Galaxy(ColumnName:="V3", ColumnValue:=rs_stock.Fields("v3").Value))
                myStock.Add(New Galaxy(ColumnName:="V4", ColumnValue:=rs_stock.Fields("v4").Value))
                myStock.Add(New Galaxy(ColumnName:="V5", ColumnValue:=rs_stock.Fields("v5").Value))
                myStock.Add(New Galaxy(ColumnName:="V6", ColumnValue:=rs_stock.Fields("v6").Value))
                myStock.Add(New Galaxy(ColumnName:="Amount", ColumnValue:=rs_stock.Fields("Amount").Value))

                myStock.Add(New Galaxy(ColumnName:="NepaliDate", ColumnValue:=KP_StringValue(rs_stock.Fields("NepaliDate").Value)))
                myStock.Add(New Galaxy(ColumnName:="NepaliFY", ColumnValue:=KP_StringValue(rs_stock.Fields("NepaliFY").Value)))


                Dim Qry_Stock As String = ""
                Qry_Stock = ""

                ' Column names and values come from two passes over the same list, so the i-th
                ' name always lines up with the i-th value. A comma is added only before items
                ' after the first. For a list of FormID and RefCode this builds " INSERT INTO
                ' VchItemRef (FormID,RefCode) values ( <form>,<ref> )".
                Qry_Stock = " INSERT INTO VchItemRef ("
                For i = 0 To myStock.Count - 1
                    Dim g As Galaxy = myStock.Item(i)
                    If i > 0 Then
                        Qry_Stock = Qry_Stock & ","
                    End If
                    Qry_Stock = Qry_Stock & g.ColumnName
                Next
                Qry_Stock = Qry_Stock & ") values ( "
                For i = 0 To myStock.Count - 1
                    Dim g As Galaxy = myStock.Item(i)
                    If i > 0 Then
                        Qry_Stock = Qry_Stock & ","
                    End If
                    Qry_Stock = Qry_Stock & g.ColumnValue
                Next
                Qry_Stock = Qry_Stock & " )"

                ' One INSERT is executed per source row, inside the loop, before MoveNext advances
                ' the recordset.
                C_EQ.RunTmpSqlQueryExecute(Qry_Stock, 1)

                rs_stock.MoveNext()
            Loop
            rs_stock.Close()

            Me.Enabled = True

            ' The job process field is cleared and focus moves to the BOM list, where the user
            ' continues from the BOM fields just filled.
            txtJobProcess.TextBox1.Text = ""
            txtBomList.Focus()

        ElseIf vb.Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 6 And txtType2.TextBox1.Text = "CCCCancel Against Work Order" Then

            ' Branch for voucher type 6 with the type text "CCCCancel Against Work Order". It uses
            ' frmProcessList, passing this form's own voucher type and adjustment record type. Its
            ' results are read from the picker's properties rather than from text boxes.
            EnterKey_GridList = False
            EnterKey_NotValid = True
            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text


            frmProcessList.ShowDialog(Me)

            Dim tmppVchcode As String
            Dim tmppRefcode As String
            Dim tmppItemSrno As String
            Dim tmpparaSrno As String
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then
                Exit Sub
            End If
            ' Process name, BOM text and quantity are taken from frmProcessList before it is
            ' disposed, because they are read from that form's members.
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtBomList.TextBox1.Text = frmProcessList.ItemWithBom
            txtBomQty.TextBox1.Text = frmProcessList.processQty

            frmProcessList.Dispose()

            Dim rs_stock As New ADODB.Recordset
            rs_stock.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Same copy as in the production-order branch: read the chosen references, clear this
            ' form's rows, then insert one row per source row with this voucher's identifiers.
            rs_stock = C_EQ.RunSqlQueryReturn("select * from  VchItemRef where refcode in (" & tmppRefcode & ")", 1)
            C_EQ.RunTmpSqlQueryExecute("Delete from VchItemRef where FormID = '" & FormID & "'", 1)


            Do While rs_stock.EOF = False
                Dim myStock As List(Of Galaxy) = New List(Of Galaxy)
                myStock.Add(New Galaxy(ColumnName:="FormID", ColumnValue:=KP_StringValue(FormID)))
                myStock.Add(New Galaxy(ColumnName:="RefCode", ColumnValue:=rs_stock.Fields("RefCode").Value))
                myStock.Add(New Galaxy(ColumnName:="RecType", ColumnValue:=vchData.RectypeAdjustID))
                myStock.Add(New Galaxy(ColumnName:="AdjRecType", ColumnValue:=vchData.RectypeAdjustID))
                myStock.Add(New Galaxy(ColumnName:="Method", ColumnValue:=2))
                myStock.Add(New Galaxy(ColumnName:="VchCode", ColumnValue:=vchData.VchCode))
                myStock.Add(New Galaxy(ColumnName:="Vchno", ColumnValue:=KP_StringValue(txtVchNo.TextBox1.Text)))
                myStock.Add(New Galaxy(ColumnName:="VchType", ColumnValue:=vchData.VchType))
                myStock.Add(New Galaxy(ColumnName:="PartyCode", ColumnValue:=rs_stock.Fields("PartyCode").Value))
                myStock.Add(New Galaxy(ColumnName:="ItemCode", ColumnValue:=rs_stock.Fields("ItemCode").Value))

                myStock.Add(New Galaxy(ColumnName:="MCCode", ColumnValue:=rs_stock.Fields("MCCode").Value))
                myStock.Add(New Galaxy(ColumnName:="BinCode", ColumnValue:=rs_stock.Fields("BinCode").Value))

                myStock.Add(New Galaxy(ColumnName:="SrNo", ColumnValue:=0))
                myStock.Add(New Galaxy(ColumnName:="ItemSrno", ColumnValue:=0))
                txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(rs_stock.Fields("PartyCode").Value)
                txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(rs_stock.Fields("MCCode").Value)
                myStock.Add(New Galaxy(ColumnName:="Dated", ColumnValue:="#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                myStock.Add(New Galaxy(ColumnName:="DueDate", ColumnValue:="#" & Format(rs_stock.Fields("DueDate").Value, "dd-MMM-yyyy") & "#"))
                myStock.Add(New Galaxy(ColumnName:="MfgDate", ColumnValue:="#" & Format(rs_stock.Fields("MfgDate").Value, "dd-MMM-yyyy") & "#"))

                myStock.Add(New Galaxy(ColumnName:="RefNo", ColumnValue:=KP_StringValue(rs_stock.Fields("RefNo").Value)))

                myStock.Add(New Galaxy(ColumnName:="MainQty", ColumnValue:=rs_stock.Fields("MainQty").Value))

                myStock.Add(New Galaxy(ColumnName:="AltQty", ColumnValue:=rs_stock.Fields("AltQty").Value))

                myStock.Add(New Galaxy(ColumnName:="SubQty", ColumnValue:=rs_stock.Fields("SubQty").Value))
                myStock.Add(New Galaxy(ColumnName:="Narration", ColumnValue:=KP_StringValue("")))
                myStock.Add(New Galaxy(ColumnName:="Para1", ColumnValue:=KP_StringValue(rs_stock.Fields("Para1").Value)))

                myStock.Add(New Galaxy(ColumnName:="Para2", ColumnValue:=KP_StringValue(rs_stock.Fields("Para2").Value)))

                myStock.Add(New Galaxy(ColumnName:="Para3", ColumnValue:=KP_StringValue(rs_stock.Fields("Para3").Value)))

                myStock.Add(New Galaxy(ColumnName:="Para4", ColumnValue:=KP_StringValue(rs_stock.Fields("Para4").Value)))
                myStock.Add(New Galaxy(ColumnName:="Para5", ColumnValue:=KP_StringValue(rs_stock.Fields("Para5").Value)))


                myStock.Add(New Galaxy(ColumnName:="T1", ColumnValue:=KP_StringValue(rs_stock.Fields("T1").Value)))
                myStock.Add(New Galaxy(ColumnName:="T2", ColumnValue:=KP_StringValue(rs_stock.Fields("T2").Value)))

                myStock.Add(New Galaxy(ColumnName:="T3", ColumnValue:=KP_StringValue(rs_stock.Fields("T3").Value)))

                myStock.Add(New Galaxy(ColumnName:="T4", ColumnValue:=KP_StringValue(rs_stock.Fields("T4").Value)))

                myStock.Add(New Galaxy(ColumnName:="T5", ColumnValue:=KP_StringValue(rs_stock.Fields("T5").Value)))

                myStock.Add(New Galaxy(ColumnName:="V1", ColumnValue:=rs_stock.Fields("v1").Value))
                myStock.Add(New Galaxy(ColumnName:="V2", ColumnValue:=rs_stock.Fields("v2").Value))
                myStock.Add(New Galaxy(ColumnName:="V3", ColumnValue:=rs_stock.Fields("v3").Value))
                myStock.Add(New Galaxy(ColumnName:="V4", ColumnValue:=rs_stock.Fields("v4").Value))
                myStock.Add(New Galaxy(ColumnName:="V5", ColumnValue:=rs_stock.Fields("v5").Value))
                myStock.Add(New Galaxy(ColumnName:="V6", ColumnValue:=rs_stock.Fields("v6").Value))
                myStock.Add(New Galaxy(ColumnName:="Amount", ColumnValue:=rs_stock.Fields("Amount").Value))

                myStock.Add(New Galaxy(ColumnName:="NepaliDate", ColumnValue:=KP_StringValue(rs_stock.Fields("NepaliDate").Value)))
                myStock.Add(New Galaxy(ColumnName:="NepaliFY", ColumnValue:=KP_StringValue(rs_stock.Fields("NepaliFY").Value)))


                Dim Qry_Stock As String = ""
                Qry_Stock = ""

                Qry_Stock = " INSERT INTO VchItemRef ("
                For i = 0 To myStock.Count - 1
                    Dim g As Galaxy = myStock.Item(i)
                    If i > 0 Then
                        Qry_Stock = Qry_Stock & ","
                    End If
                    Qry_Stock = Qry_Stock & g.ColumnName
                Next
                Qry_Stock = Qry_Stock & ") values ( "
                For i = 0 To myStock.Count - 1
                    Dim g As Galaxy = myStock.Item(i)
                    If i > 0 Then
                        Qry_Stock = Qry_Stock & ","
                    End If
                    Qry_Stock = Qry_Stock & g.ColumnValue
                Next
                Qry_Stock = Qry_Stock & " )"

                C_EQ.RunTmpSqlQueryExecute(Qry_Stock, 1)

                rs_stock.MoveNext()
            Loop
            rs_stock.Close()
            ' The BOM-quantity validation handler is invoked directly with this handler's sender
            ' and event args. Its logic therefore runs on the quantity just copied from the picker
            ' without waiting for that box to lose focus.
            txtBomQty_Validated(sender, e)
            Me.Enabled = True
            txtNarration1.Focus()

        ElseIf vb.Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Order" Then

            ' The voucher type and type text repeat the outer test, so the config flag is the only
            ' new condition. When the flag is False no Exit Sub runs here, and execution falls
            ' through to the next block, which handles types 31 and 5 with the flag off.
            If ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = True And InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Order" Then

                Dim tmpAllItemPendingorderStk As Boolean
                ' CheckPendingOrder_Stk_Indent decides whether any pending references exist. The
                ' picker is opened only when it returns True; otherwise the user gets the
                ' no-pending-references message.
                tmpAllItemPendingorderStk = CheckPendingOrder_Stk_Indent(InventryVchtype, ModVchCode, vchData.VchDate, vchData.RectypeAdjustID)
                If tmpAllItemPendingorderStk = True Then


                    ' frmFetchPendingOrderVch also receives FormID, unlike the other pickers,
                    ' along with the party, its group (Acc.UnderGrp), the voucher type and the
                    ' adjustment record type.
                    frmFetchPendingOrderVch.tmpDate = vchData.VchDate
                    frmFetchPendingOrderVch.tmpPartyGrp = Acc.UnderGrp
                    frmFetchPendingOrderVch.openVchType = 3
                    frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                    frmFetchPendingOrderVch.temppartycode = vchData.Party
                    frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                    frmFetchPendingOrderVch.FormID = FormID
                    frmFetchPendingOrderVch.ShowDialog()

                    Dim tmppVchcode As String
                    Dim tmppRefcode As String
                    Dim tmppItemSrno As String
                    Dim tmpparaSrno As String
                    tmppVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                    tmppRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                    tmppItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                    tmpparaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                    If tmppVchcode = "" Then
                        frmFetchPendingOrderVch.Dispose()
                        Exit Sub
                    End If
                    frmFetchPendingOrderVch.Dispose()

                    ' The form is disabled and the progress bar shown at 1 while lines load. Both
                    ' are restored after AgainstInfoSetting completes.
                    Me.Enabled = False
                    KpBackScreen1.ProgBar.Visible = True
                    KpBackScreen1.ProgBar.Value = 1
                    Call LoadPendingVchData_Others(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
                    ' After loading, the amount column headers are renamed with the currency name.
                    ' If tmpCurrencyCode resolves to "X", the headers become "Net Amt (X)" and
                    ' "Amount (X)".
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"

                    ' The task is started and then waited on at once, so AgainstInfoSetting runs
                    ' on a thread-pool thread while this handler blocks until it finishes. The
                    ' steps after Wait only run once it is done.
                    Dim task4 = New Task(AddressOf AgainstInfoSetting)
                    task4.Start()
                    task4.Wait()

                    Me.Enabled = True
                    KpBackScreen1.ProgBar.Value = 100
                    KpBackScreen1.ProgBar.Visible = False

                    EnterKey_NotValid = True
                    If txtSaleType.Visible = True Then
                        txtSaleType.Focus()
                    Else
                        txtMatCent.Focus()
                    End If

                    Application.DoEvents()
                Else
                    ' YesNoClick is reset to 0 before the message is shown. If the dialog leaves
                    ' it untouched, the Escape-or-0 test below still matches. Any other answer
                    ' leaves the type text as it is and continues past this block.
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If CompInfo.YesNoClick = vbKeyEscape Or CompInfo.YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        ' Choosing Escape (or giving no answer) sets the type text back to "Fixed
                        ' Mode" and returns focus to txtType2. The user can then choose another
                        ' type.
                        txtType2.TextBox1.Text = "Fixed Mode"
                        txtType2.Focus()
                        Exit Sub
                    End If

                End If
                ' Always exits once the flag-on type-5 case is handled. This stops the following
                ' block, which also matches type 5 "Against Order", from opening a second picker.
                Exit Sub
            End If

        End If
        If vb.Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And ((InventryVchtype = 31) Or InventryVchtype = 5) And txtType2.TextBox1.Text = "Against Order" Then
            ' Path used when pending sale orders are not enabled, shared by voucher types 31 and
            ' 5. It uses frmPendingVch, which returns the selected vouchers as a single string in
            ' its TextBox1.
            If ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = False And (InventryVchtype = 31 Or InventryVchtype = 5) And txtType2.TextBox1.Text = "Against Order" Then


                Dim tmpAllItemPendingorderStk As Boolean
                tmpAllItemPendingorderStk = CheckPendingOrder_Stk_Indent(InventryVchtype, ModVchCode, vchData.VchDate, vchData.RectypeAdjustID)
                If tmpAllItemPendingorderStk = True Then


                    frmPendingVch.RectypeID = vchData.RectypeAdjustID
                    frmPendingVch.tmpPartyGrp = Acc.UnderGrp

                    frmPendingVch.openVchType = 3
                    frmPendingVch.Vchtype = InventryVchtype
                    frmPendingVch.PartyCode = vchData.Party

                    frmPendingVch.PickOrdQuatChallan = 4
                    frmPendingVch.tmpDate = vchData.VchDate

                    frmPendingVch.ShowDialog(Me)
                    Dim tmpVouchers As String
                    tmpVouchers = frmPendingVch.TextBox1.Text
                    ' In VB, comparing a string with Nothing using = is also True for "". Either
                    ' way, an empty selection leaves without loading anything.
                    If tmpVouchers = Nothing Or tmpVouchers = "" Then
                        frmPendingVch.Dispose()
                        Exit Sub
                    End If


                    frmPendingVch.tmpDate = vchData.VchDate
                    frmPendingVch.Dispose()

                    If tmpVouchers = Nothing Or tmpVouchers = "" Then
                        Exit Sub
                    End If

                    Me.Enabled = False

                    KpBackScreen1.ProgBar.Visible = True
                    KpBackScreen1.ProgBar.Value = 1
                    ' Only the voucher string is passed; the reference code and both serial
                    ' numbers are given as empty strings to LoadPendingVchData_Others.
                    LoadPendingVchData_Others(tmpVouchers, "", "", "")
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"

                    Dim task4 = New Task(AddressOf AgainstInfoSetting)
                    task4.Start()
                    task4.Wait()

                    Me.Enabled = True
                    KpBackScreen1.ProgBar.Value = 100
                    KpBackScreen1.ProgBar.Visible = False


                    If txtSaleType.Visible = True Then
                        txtSaleType.Focus()
                    Else
                        ' Unlike the frmFetchPendingOrderVch paths, which fall back to txtMatCent,
                        ' this path falls back to txtMatCent2 when the sale type box is hidden.
                        txtMatCent2.Focus()
                    End If
                    Application.DoEvents()
                    Exit Sub
                Else

                    CompInfo.YesNoClick = 0

                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    ' Same reset rule as the type-5 path: Escape or no answer restores "Fixed
                    ' Mode" and refocuses txtType2.
                    If CompInfo.YesNoClick = vbKeyEscape Or CompInfo.YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        txtType2.TextBox1.Text = "Fixed Mode"
                        txtType2.Focus()
                        Exit Sub
                    End If


                End If

            End If
        End If


        If vb.Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 31 And txtType2.TextBox1.Text = "Against Order" Then

            ' The type-31 counterpart of the flag-on type-5 path, using frmFetchPendingOrderVch
            ' and LoadPendingVchData_Others.
            If ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = True And InventryVchtype = 31 And txtType2.TextBox1.Text = "Against Order" Then


                Dim tmpAllItemPendingorderStk As Boolean
                tmpAllItemPendingorderStk = CheckPendingOrder_Stk_Indent(InventryVchtype, ModVchCode, vchData.VchDate, vchData.RectypeAdjustID)
                If tmpAllItemPendingorderStk = True Then


                    frmFetchPendingOrderVch.tmpDate = vchData.VchDate
                    frmFetchPendingOrderVch.tmpPartyGrp = Acc.UnderGrp
                    frmFetchPendingOrderVch.openVchType = 3
                    frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                    frmFetchPendingOrderVch.temppartycode = vchData.Party
                    frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                    frmFetchPendingOrderVch.FormID = FormID
                    frmFetchPendingOrderVch.ShowDialog()

                    Dim tmppVchcode As String
                    Dim tmppRefcode As String
                    Dim tmppItemSrno As String
                    Dim tmpparaSrno As String
                    tmppVchcode = frmFetchPendingOrderVch.txtVchcode.Text
                    tmppRefcode = frmFetchPendingOrderVch.txtRefCode.Text
                    tmppItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                    tmpparaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                    ' When no voucher is chosen here, the handler returns without loading.
                    If tmppVchcode = "" Then
                        Exit Sub
                    End If
                    frmFetchPendingOrderVch.Dispose()

                    Me.Enabled = False
                    KpBackScreen1.ProgBar.Visible = True
                    KpBackScreen1.ProgBar.Value = 1
                    Call LoadPendingVchData_Others(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"

                    Dim task4 = New Task(AddressOf AgainstInfoSetting)
                    task4.Start()
                    task4.Wait()

                    Me.Enabled = True
                    KpBackScreen1.ProgBar.Value = 100
                    KpBackScreen1.ProgBar.Visible = False

                    If txtSaleType.Visible = True Then
                        txtSaleType.Focus()
                    Else
                        txtMatCent.Focus()
                    End If
                    Application.DoEvents()
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0

                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If CompInfo.YesNoClick = vbKeyEscape Or CompInfo.YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        txtType2.TextBox1.Text = "Fixed Mode"
                        txtType2.Focus()
                        Exit Sub
                    End If

                End If
                ' Exits after the flag-on type-31 case, so none of the work-order blocks below are
                ' evaluated for it.
                Exit Sub
            End If
        End If


        ' Voucher type 11 against an open work order. The process name and the generating material
        ' centre come from frmProcessList before lines are loaded.
        If vb.Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 11 And txtType2.TextBox1.Text = "Against Open Work Order" Then
            EnterKey_GridList = False
            EnterKey_NotValid = True
            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text


            frmProcessList.ShowDialog(Me)

            Dim tmppVchcode As String
            Dim tmppRefcode As String
            Dim tmppItemSrno As String
            Dim tmpparaSrno As String
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then
                Exit Sub
            End If
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)
            ' loadChanges is called with the header material-centre index right after txtMatCent
            ' is set, before the picker is disposed and before the open work order lines load.
            loadChanges(HeaderMatCentre_ChangeIndex)

            frmProcessList.Dispose()
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = 1
            Call LoadPendingVchData_OpenJobOrder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"

            Dim task4 = New Task(AddressOf AgainstInfoSetting)
            task4.Start()
            task4.Wait()
            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True
            ' The two Enter-key flags are set both before and after txtParty.Focus(), so they end
            ' True even if the focus change alters them.
            EnterKey_GridList = True
            EnterKey_NotValid = True

            txtParty.Focus()
            EnterKey_GridList = True
            EnterKey_NotValid = True
            Application.DoEvents()
            Exit Sub
        End If

        ' Voucher type 8 in Fixed Mode against an open work order. It matches the type-11 branch
        ' except for the final flags and focus target.
        If vb.Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 8 And txtMode.TextBox1.Text = "Fixed Mode" And txtType2.TextBox1.Text = "Against Open Work Order" Then

            EnterKey_GridList = False
            EnterKey_NotValid = True

            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text

            frmProcessList.ShowDialog(Me)

            Dim tmppVchcode As String
            Dim tmppRefcode As String
            Dim tmppItemSrno As String
            Dim tmpparaSrno As String
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then
                Exit Sub
            End If

            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)

            loadChanges(HeaderMatCentre_ChangeIndex)

            frmProcessList.Dispose()
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = 1
            Call LoadPendingVchData_OpenJobOrder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"


            Dim task4 = New Task(AddressOf AgainstInfoSetting)
            task4.Start()
            task4.Wait()
            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True
            ' Only this branch sets EnterKey_ValidateSendKey. Focus goes to txtJobID when it is
            ' visible, otherwise to txtMatCent2.
            EnterKey_ValidateSendKey = True
            If txtJobID.Visible = True Then
                txtJobID.Focus()
            Else
                txtMatCent2.Focus()
            End If

            Application.DoEvents()
            Exit Sub
        End If
        If vb.Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 40 And txtType2.TextBox1.Text = "Against Open Work Order" Then
            EnterKey_GridList = False
            EnterKey_NotValid = True

            ' Voucher type 40 overrides the record type from GetVchRectypeID with a fixed
            ' adjustment ID of 50. It passes the same value to the picker, so the loaded lines and
            ' any later use of vchData.RectypeAdjustID follow that fixed value.
            vchData.RectypeAdjustID = 50

            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = 50

            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text

            frmProcessList.ShowDialog(Me)

            Dim tmppVchcode As String
            Dim tmppRefcode As String
            Dim tmppItemSrno As String
            Dim tmpparaSrno As String
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then
                Exit Sub
            End If
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)

            loadChanges(HeaderMatCentre_ChangeIndex)


            frmProcessList.Dispose()
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = 1

            ' The open-job-order loader runs with the override already in place on vchData.
            LoadPendingVchData_OpenJobOrder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"

            Dim task4 = New Task(AddressOf AgainstInfoSetting)
            task4.Start()
            task4.Wait()
            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True

            If txtJobID.Visible = True Then
                txtJobID.Focus()
            Else
                txtMatCent2.Focus()
            End If
            Application.DoEvents()
            Exit Sub
        End If

        ' Voucher type 8 in Fixed Mode against a work order. Besides the process and generating
        ' centre, the picker's consuming centre fills txtMatCent2.
        If vb.Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 8 And txtMode.TextBox1.Text = "Fixed Mode" And txtType2.TextBox1.Text = "Against Work Order" Then

            EnterKey_GridList = False
            EnterKey_NotValid = True
            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text


            frmProcessList.ShowDialog(Me)

            Dim tmppVchcode As String
            Dim tmppRefcode As String
            Dim tmppItemSrno As String
            Dim tmpparaSrno As String
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then
                Exit Sub
            End If

            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)
            txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.consumemc)

            loadChanges(HeaderMatCentre_ChangeIndex)
            ' The party code is resolved back from the consuming-centre name just placed in
            ' txtMatCent2, so vchData.Party matches the name shown. The 11 and 0 arguments are
            ' passed to MasterName2Code as they stand.
            vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)

            frmProcessList.Dispose()
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = 1
            ' WorkOrderConsolidatedItemWise selects the loader. With 0 the work order lines load
            ' per reference. With 1 the consumed lines load first and then the consolidated lines,
            ' using only the reference code. With 2 the general LoadPendingVchData is used. Any
            ' other value loads nothing, but the headers are still renamed and AgainstInfoSetting
            ' still runs.
            If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 0 Then
                Call LoadPendingVchData_Workorder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 1 Then
                Call LoadPendingVchData_2feb_Consolidate_Workorder_Consumed(tmppRefcode)
                Call LoadPendingVchData_2feb_Consolidate_Workorder(tmppRefcode)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = 2 Then
                LoadPendingVchData(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            End If
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"


            Dim task4 = New Task(AddressOf AgainstInfoSetting)
            task4.Start()
            task4.Wait()
            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True
            If txtJobID.Visible = True Then
                txtJobID.Focus()
            Else
                txtMatCent2.Focus()
            End If



            Application.DoEvents()
            Exit Sub
        End If

        ' Voucher type 40 against a work order. Unlike the type-40 open work order branch, it
        ' keeps the adjustment ID from GetVchRectypeID. It always uses the per-reference work
        ' order loader, whatever the consolidation setting.
        If vb.Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 40 And txtType2.TextBox1.Text = "Against Work Order" Then

            EnterKey_GridList = False
            EnterKey_NotValid = True
            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text


            frmProcessList.ShowDialog(Me)

            Dim tmppVchcode As String
            Dim tmppRefcode As String
            Dim tmppItemSrno As String
            Dim tmpparaSrno As String
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then
                Exit Sub
            End If

            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)
            txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.consumemc)

            loadChanges(HeaderMatCentre_ChangeIndex)
            ' As in the type-8 branch, the party code is taken from the consuming-centre name so
            ' header and party stay in step.
            vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)

            frmProcessList.Dispose()
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = 1
            LoadPendingVchData_Workorder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"


            Dim task4 = New Task(AddressOf AgainstInfoSetting)
            task4.Start()
            task4.Wait()
            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True
            If txtJobID.Visible = True Then
                txtJobID.Focus()
            Else
                txtMatCent2.Focus()
            End If

            Application.DoEvents()
            Exit Sub
        End If


        ' Voucher type 31 reaches this block only with the mode "In-House Requisitions" and the
        ' type "Against Open Work Order". The earlier type-31 blocks require "Against Order", so
        ' they never take this case.
        If vb.Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 31 And txtMode.TextBox1.Text = "In-House Requisitions" And txtType2.TextBox1.Text = "Against Open Work Order" Then

            EnterKey_GridList = False
            EnterKey_NotValid = True
            frmProcessList.tempdate = vchData.VchDate
            frmProcessList.tmpvchtype = InventryVchtype
            frmProcessList.tmprectype = vchData.RectypeAdjustID
            frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text


            frmProcessList.ShowDialog(Me)

            Dim tmppVchcode As String
            Dim tmppRefcode As String
            Dim tmppItemSrno As String
            Dim tmpparaSrno As String
            tmppVchcode = frmProcessList.tmppVchcode
            tmppRefcode = frmProcessList.tmppRefcode
            tmppItemSrno = frmProcessList.tmppItemSrno
            tmpparaSrno = frmProcessList.tmpparaSrno
            If tmppVchcode = "" Then
                Exit Sub
            End If
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.genermc)

            loadChanges(HeaderMatCentre_ChangeIndex)

            frmProcessList.Dispose()
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = 1
            ' Loads the open work order lines and then follows the same sequence as the other open
            ' work order branches: rename the currency headers, wait on AgainstInfoSetting,
            ' re-enable the form and move focus to txtJobID or txtMatCent2.
            Call LoadPendingVchData_OpenJobOrder(tmppVchcode, tmppRefcode, tmppItemSrno, tmpparaSrno)
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(GlobalConstant.tmpCurrencyCode) & ")"

            Dim task4 = New Task(AddressOf AgainstInfoSetting)
            task4.Start()
            task4.Wait()
            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            Me.Enabled = True


            If txtJobID.Visible = True Then
                txtJobID.Focus()
            Else
                txtMatCent2.Focus()
            End If
            Application.DoEvents()
            Exit Sub
        End If


    End Sub

End Class
