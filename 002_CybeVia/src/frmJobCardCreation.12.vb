' Fills a job card's item-to-produce, quantities and party from pending entries the user picks,
' then keeps the main, alternate and sub quantities in step as they are edited. Pressing Enter on
' the type box can open the pending-order picker. The chosen reference codes are reduced to a
' comma list of integers, summed per item from VchItemRef or TrackFinishGoods, and used to fill
' the fields, unit labels, conversion strings and factors. The quantity validate handlers read
' those form-level conversion values, so they only convert once a fetch or other load has set
' them. After an edit of the main quantity, the new figures are written to the temporary rows that
' share this form's FormID.
Imports ADODB
Imports System.Runtime.InteropServices
Imports GALRAZO.InventryVoucherUDT
Partial Public Class frmJobCardCreation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key code 13 is Enter. The list selection is first copied into the text box, so the type test
    ''' on the next line sees the entry just chosen.
    ''' </summary>
    Private Sub txtType2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtType2.Text_KeyDown
        If e.KeyCode = 13 Then txtType2.TextBox1.Text = txtType2.ListBox1.Text
        ' Fetching runs only for "A" (in any case) or one of three exact labels, and only while
        ' the item is blank or the main quantity is 0. Val gives 0 for text that is not a number,
        ' so an item with quantity "abc" still fetches.
        If e.KeyCode = 13 And (UCase(txtType2.TextBox1.Text) = "A" Or txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Job Order" Or txtType2.TextBox1.Text = "Against Job Work In") And (txtItemToProduce.TextBox1.Text = "" Or Val(txtMainQty.TextBox1.Text) = 0) Then
            ' These values are set on the picker before ShowDialog, so they are in place when it
            ' opens. The fixed numbers are passed as they stand.
            frmFetchPendingOrderVch.tmpDate = txtDateNepali.TextDateBefore
            frmFetchPendingOrderVch.openVchType = 3
            frmFetchPendingOrderVch.tempvchtype = InventryVchtype
            frmFetchPendingOrderVch.temppartycode = 0
            ' Plain "A" matches none of these labels, so temprectype keeps whatever value it
            ' already had.
            If txtType2.TextBox1.Text = "Against Order" Then
                frmFetchPendingOrderVch.temprectype = 3
            ElseIf txtType2.TextBox1.Text = "Against Job Order" Then
                frmFetchPendingOrderVch.temprectype = 4
            ElseIf txtType2.TextBox1.Text = "Against Job Work In" Then
                frmFetchPendingOrderVch.temprectype = 12
            End If
            frmFetchPendingOrderVch.FormID = FormID
            ' ShowDialog is modal, so the handler waits here. The picker's text boxes are still
            ' readable afterwards because Dispose is only called further down.
            frmFetchPendingOrderVch.ShowDialog(Me)

            Dim vchcode As String = frmFetchPendingOrderVch.txtVchcode.Text()
            Dim refcode As String = frmFetchPendingOrderVch.txtRefCode.Text
            Dim ItemSrno As String = frmFetchPendingOrderVch.txtItemSrno.Text
            Dim ParaSrno As String = frmFetchPendingOrderVch.txtParaSrno.Text

            ' An empty voucher code means nothing was picked, so the handler stops with the fields
            ' unchanged.
            If vchcode = "" Then Exit Sub
            ' The refcode list is passed through RefCodeList before it is spliced into the IN
            ' clauses, so only integers reach the SQL. If any token is not an integer, or the list
            ' is blank, the result is "" and the handler stops.
            refcode = RefCodeList(refcode)
            If refcode = "" Then Exit Sub
            frmFetchPendingOrderVch.Dispose()
            ' The form is disabled and the progress bar shown for the duration of the load. Both
            ' are reset after the branches end, whether or not any rows were found.
            Me.Enabled = False
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = 1
            Dim rsTemp As New Recordset
            rsTemp.CursorLocation = CursorLocationEnum.adUseClient
            Dim rsTemp1 As New Recordset
            rsTemp1.CursorLocation = CursorLocationEnum.adUseClient
            ' "A" is not "Against Job Work In", so it takes this VchItemRef branch.
            If txtType2.TextBox1.Text <> "Against Job Work In" Then
                ' Quantities are summed over every selected reference and grouped by item,
                ' skipping rows whose method is 3. Only the first returned row fills the form, so
                ' when several items are grouped, the others are not shown.
                rsTemp = C_EQ.RunSqlQueryReturn(" select (select name from master1 where code = v.itemcode) as itemname,itemcode,sum(MainQty) as mqty , sum(AltQty) as aqty, sum(SubQty) as sqty  from VchItemRef   as v where method <> 3 and  refcode in ( " & refcode & ")  group by itemcode", 1)
                ' The party is taken from a single row of the same references.
                rsTemp1 = C_EQ.RunSqlQueryReturn(" select top 1 PartyCode   from VchItemRef   as v where method <> 3 and  refcode in (" & refcode & ")", 1)
                ' With no rows, nothing is filled, but the form is still re-enabled below.
                If rsTemp.RecordCount > 0 Then
                    txtItemToProduce.TextBox1.Text = rsTemp.Fields("itemname").Value
                    txtMainQty.TextBox1.Text = rsTemp.Fields("mqty").Value
                    txtAltQty.TextBox1.Text = rsTemp.Fields("aqty").Value
                    txtSubQty.TextBox1.Text = rsTemp.Fields("sqty").Value
                    txtParty.TextBox1.Text = C_MS.MasterCode2Name(CLng(rsTemp1.Fields("PartyCode").Value))

                    Dim ItemMasterInfo As New udtMasterItem
                    ' vchData.VchDate is set before it is passed on, so the item master is loaded
                    ' for the date in the date box.
                    vchData.VchDate = txtDateNepali.TextDateBefore
                    ItemMasterInfo = LoadItemMaster(CLng(rsTemp.Fields("itemcode").Value), "", False, 0, 9, vchData.VchDate, 0)

                    txtUnit.TextBox1.Text = C_MS.MasterCode2Name(ItemMasterInfo.MainUnit)
                    Item_Group = ItemMasterInfo.UnderGrp
                    ' The conversion string is built as numerator/denominator unit names. The
                    ' validate handlers rebuild the same pattern from the label texts set below
                    ' and compare them. For example, AltConType 0 with main "Box" and alt "Pcs"
                    ' gives "Pcs/Box", and validate then multiplies the main quantity by the
                    ' factor.
                    If ItemMasterInfo.AltConType = 0 Then Item_ConFTypeAU = ItemMasterInfo.AltUnitName & "/" & ItemMasterInfo.MainUnitName
                    If ItemMasterInfo.AltConType = 1 Then Item_ConFTypeAU = ItemMasterInfo.MainUnitName & "/" & ItemMasterInfo.AltUnitName

                    ' Sub conversions are expressed against the alternate unit for types 0 and 1,
                    ' and against the main unit for types 2 and 3.
                    If ItemMasterInfo.subConType = 0 Then Item_ConFTypeSU = ItemMasterInfo.SubUnitName & "/" & ItemMasterInfo.AltUnitName
                    If ItemMasterInfo.subConType = 1 Then Item_ConFTypeSU = ItemMasterInfo.AltUnitName & "/" & ItemMasterInfo.SubUnitName
                    If ItemMasterInfo.subConType = 2 Then Item_ConFTypeSU = ItemMasterInfo.SubUnitName & "/" & ItemMasterInfo.MainUnitName
                    If ItemMasterInfo.subConType = 3 Then Item_ConFTypeSU = ItemMasterInfo.MainUnitName & "/" & ItemMasterInfo.SubUnitName

                    ' These factors are kept in form-level fields so that later validate calls can
                    ' use them.
                    Item_ConFAU = ItemMasterInfo.AltConFact
                    Item_ConFSU = ItemMasterInfo.SubConFact

                    lblMainQty.Text = ItemMasterInfo.MainUnitName
                    lblAltQty.Text = ItemMasterInfo.AltUnitName
                    ' The controls are laid out left to right, each placed 5 pixels after the
                    ' previous one: main box, alt label, alt box, sub label, sub box. Each Left
                    ' depends on the one set just before it.
                    lblAltQty.Left = txtMainQty.Width + txtMainQty.Left + 5
                    txtAltQty.Left = lblAltQty.Width + lblAltQty.Left + 5
                    lblSubQty.Text = ItemMasterInfo.SubUnitName
                    lblSubQty.Left = txtAltQty.Width + txtAltQty.Left + 5
                    txtSubQty.Left = lblSubQty.Width + lblSubQty.Left + 5

                    ' Alternate fields are shown only when the alternate unit differs from the
                    ' main unit, and sub fields only when the sub unit differs from the alternate
                    ' unit.
                    If ItemMasterInfo.MainUnit <> ItemMasterInfo.AltUnit Then
                        lblAltQty.Visible = True : txtAltQty.Visible = True
                    Else
                        lblAltQty.Visible = False : txtAltQty.Visible = False
                    End If
                    If ItemMasterInfo.SubUnit <> ItemMasterInfo.AltUnit Then
                        lblSubQty.Visible = True : txtSubQty.Visible = True
                    Else
                        lblSubQty.Visible = False : txtSubQty.Visible = False
                    End If
                    ' The parameter option is offered only when both the configuration flag and
                    ' the item's flag are true. The box then holds "Y", otherwise "N".
                    If ConfInventoryVij.ParameterDetails And ItemMasterInfo.ParameterDet Then
                        txtEnableParameter.Visible = True
                        Label11.Enabled = True
                        txtEnableParameter.TextBox1.Text = "Y"
                    Else
                        txtEnableParameter.Visible = False
                        Label11.Enabled = False
                        txtEnableParameter.TextBox1.Text = "N"
                    End If

                    ' DoEvents lets pending messages and painting run before the insert call.
                    System.Windows.Forms.Application.DoEvents()
                    ' The sanitised reference list is handed on to InsertRefFrom_Order.
                    Call InsertRefFrom_Order(refcode)
                End If
            ElseIf txtType2.TextBox1.Text = "Against Job Work In" Then
                ' In this source, v1, v2 and v3 are summed into the main, alternate and sub
                ' quantities. The same mapping is used when the validate handler writes them back.
                rsTemp = C_EQ.RunSqlQueryReturn(" select (select name from master1 where code = v.itemcode) as itemname,itemcode,sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty  from TrackFinishGoods   as v where method <> 3 and  refcode in (" & refcode & ")  group by itemcode", 1)
                rsTemp1 = C_EQ.RunSqlQueryReturn(" select top 1 PartyCode   from TrackFinishGoods   as v where method <> 3 and  refcode in (" & refcode & ")", 1)
                If rsTemp.RecordCount > 0 Then
                    txtItemToProduce.TextBox1.Text = rsTemp.Fields("itemname").Value
                    txtMainQty.TextBox1.Text = rsTemp.Fields("mqty").Value
                    txtAltQty.TextBox1.Text = rsTemp.Fields("aqty").Value
                    txtSubQty.TextBox1.Text = rsTemp.Fields("sqty").Value
                    txtParty.TextBox1.Text = C_MS.MasterCode2Name(CLng(rsTemp1.Fields("PartyCode").Value))

                    Dim ItemMasterInfo As New udtMasterItem
                    vchData.VchDate = txtDateNepali.TextDateBefore
                    ItemMasterInfo = LoadItemMaster(CLng(rsTemp.Fields("itemcode").Value), "", False, 0, 9, vchData.VchDate, 0)

                    txtUnit.TextBox1.Text = C_MS.MasterCode2Name(ItemMasterInfo.MainUnit)
                    Item_Group = ItemMasterInfo.UnderGrp
                    If ItemMasterInfo.AltConType = 0 Then Item_ConFTypeAU = ItemMasterInfo.AltUnitName & "/" & ItemMasterInfo.MainUnitName
                    If ItemMasterInfo.AltConType = 1 Then Item_ConFTypeAU = ItemMasterInfo.MainUnitName & "/" & ItemMasterInfo.AltUnitName

                    If ItemMasterInfo.subConType = 0 Then Item_ConFTypeSU = ItemMasterInfo.SubUnitName & "/" & ItemMasterInfo.AltUnitName
                    If ItemMasterInfo.subConType = 1 Then Item_ConFTypeSU = ItemMasterInfo.AltUnitName & "/" & ItemMasterInfo.SubUnitName
                    If ItemMasterInfo.subConType = 2 Then Item_ConFTypeSU = ItemMasterInfo.SubUnitName & "/" & ItemMasterInfo.MainUnitName
                    If ItemMasterInfo.subConType = 3 Then Item_ConFTypeSU = ItemMasterInfo.MainUnitName & "/" & ItemMasterInfo.SubUnitName

                    Item_ConFAU = ItemMasterInfo.AltConFact
                    Item_ConFSU = ItemMasterInfo.SubConFact

                    lblMainQty.Text = ItemMasterInfo.MainUnitName
                    lblAltQty.Text = ItemMasterInfo.AltUnitName
                    lblAltQty.Left = txtMainQty.Width + txtMainQty.Left + 5
                    txtAltQty.Left = lblAltQty.Width + lblAltQty.Left + 5
                    lblSubQty.Text = ItemMasterInfo.SubUnitName
                    lblSubQty.Left = txtAltQty.Width + txtAltQty.Left + 5
                    txtSubQty.Left = lblSubQty.Width + lblSubQty.Left + 5

                    If ItemMasterInfo.MainUnit <> ItemMasterInfo.AltUnit Then
                        lblAltQty.Visible = True : txtAltQty.Visible = True
                    Else
                        lblAltQty.Visible = False : txtAltQty.Visible = False
                    End If
                    If ItemMasterInfo.SubUnit <> ItemMasterInfo.AltUnit Then
                        lblSubQty.Visible = True : txtSubQty.Visible = True
                    Else
                        lblSubQty.Visible = False : txtSubQty.Visible = False
                    End If
                    If ConfInventoryVij.ParameterDetails And ItemMasterInfo.ParameterDet Then
                        txtEnableParameter.Visible = True
                        Label11.Enabled = True
                        txtEnableParameter.TextBox1.Text = "Y"
                    Else
                        txtEnableParameter.Visible = False
                        Label11.Enabled = False
                        txtEnableParameter.TextBox1.Text = "N"
                    End If

                    System.Windows.Forms.Application.DoEvents()
                    ' The sanitised list is passed with the fixed arguments 1, 0, 0.
                    Call TrackFinishGood_ItemWise(refcode, 1, 0, 0)
                End If
            End If
            Me.Enabled = True
            KpBackScreen1.ProgBar.Value = 100
            KpBackScreen1.ProgBar.Visible = False

            ' Focus returns to the item box once loading has finished and the form is enabled
            ' again.
            txtItemToProduce.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Splits on commas, trims each token and skips blank ones, then rewrites each token as an
    ''' invariant-culture Long. For example, " 7, ,0012" becomes "7,12". Any token that is not an
    ''' integer, such as in "5,x", makes the whole result "". Input with no tokens also returns "".
    ''' </summary>
    Private Function RefCodeList(ByVal value As String) As String
        Dim codes As New System.Collections.Generic.List(Of String)
        For Each part As String In value.Split(","c)
            Dim item As String = part.Trim()
            If item = "" Then Continue For
            Dim code As Long
            If Not Long.TryParse(item, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, code) Then Return ""
            codes.Add(code.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", codes)
    End Function

    Private Sub txtItemToProduce_Load(sender As Object, e As EventArgs) Handles txtItemToProduce.Load

    End Sub

    Private Sub txtMainQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMainQty.Load

    End Sub

    Private Sub txtMainQty_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMainQty.Text_Change

    End Sub


    Private Sub txtMainQty_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMainQty.Text_GotFocus
        ' The value on entry is kept so that validation can skip all work when the quantity is
        ' unchanged. An emptied box counts as 0.
        tmpQty_beforeChange = KP_DoubleValue(txtMainQty.TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Work is skipped when the value equals the one stored on GotFocus. The alternate quantity is
    ''' recomputed from the main quantity first, and the sub quantity after it, so sub conversions
    ''' based on the alternate unit use the new figure. For example, with "Pcs/Box", factor 12 and
    ''' main 3, the alternate becomes 36.
    ''' </summary>
    Private Sub txtMainQty_Text_Validate(ByVal sender As Object) Handles txtMainQty.Text_Validate
        If tmpQty_beforeChange = CDbl(txtMainQty.TextBox1.Text) Then Exit Sub
        ' If neither direction matches the current labels, the alternate quantity is left as it
        ' was.
        If Item_ConFTypeAU = lblAltQty.Text & "/" & lblMainQty.Text Then
            txtAltQty.TextBox1.Text = KPQuantityFormat(txtMainQty.TextBox1.Text * Item_ConFAU, ConfInventoryVij.AltQtyDecimal)
        ElseIf Item_ConFTypeAU = lblMainQty.Text & "/" & lblAltQty.Text Then
            txtAltQty.TextBox1.Text = KPQuantityFormat(txtMainQty.TextBox1.Text / Item_ConFAU, ConfInventoryVij.AltQtyDecimal)
        End If
        ' The four sub cases match the four subConType strings built during the fetch. When none
        ' matches, the sub quantity stays unchanged.
        If Item_ConFTypeSU = lblSubQty.Text & "/" & lblAltQty.Text Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text * Item_ConFSU, ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblAltQty.Text & "/" & lblSubQty.Text Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text / Item_ConFSU, ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblSubQty.Text & "/" & lblMainQty.Text Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtMainQty.TextBox1.Text * Item_ConFSU, ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblMainQty.Text & "/" & lblSubQty.Text Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtMainQty.TextBox1.Text / Item_ConFSU, ConfInventoryVij.SubUnitDecimal)
        End If

        Dim rs As New Recordset
        ' Single quotes in FormID are doubled for the SQL literal. Every query below is scoped to
        ' this form's rows.
        Dim safeFormID As String = Replace(FormID, "'", "''")
        ' The parameter row for item serial 1 is updated only when exactly one row exists for this
        ' FormID. Zero or several rows leave the table untouched.
        rs = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemParameterDetails  where ItemSrno = " & 1 & "  and FormID = '" & safeFormID & "' ", 1)
        If rs.RecordCount = 1 Then
            Call C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails SET  MainQty = " & KP_DoubleValue(txtMainQty.TextBox1.Text, 0) & ",AltQty = " & KP_DoubleValue(txtAltQty.TextBox1.Text, 0) & ",SubQty = " & KP_DoubleValue(txtSubQty.TextBox1.Text, 0) & "   where ItemSrno = " & 1 & " and srno = 1 and FormID = '" & safeFormID & "' ", 1)
        End If

        ' The same exactly-one-row rule applies here. The update then targets item serial 1.
        rs = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef  where FormID = '" & safeFormID & "' ", 1)
        If rs.RecordCount = 1 Then
            Call C_EQ.RunTmpSqlQueryExecute("update VchItemRef set MainQty =" & KP_DoubleValue(txtMainQty.TextBox1.Text, 0) & ", AltQty =" & KP_DoubleValue(txtAltQty.TextBox1.Text, 0) & ", SubQty = " & KP_DoubleValue(txtSubQty.TextBox1.Text, 0) & "     where ItemSrNo = " & 1 & "    and FormID = '" & safeFormID & "'", 1)
        End If

        ' Both finish-goods tables receive main, alternate and sub in v1, v2 and v3, matching the
        ' read mapping in the job-work branch.
        rs = C_EQ.RunTmpSqlQueryReturn("Select * from TrackFinishGoods2  where FormID = '" & safeFormID & "' ", 1)
        If rs.RecordCount = 1 Then
            Call C_EQ.RunTmpSqlQueryExecute("update TrackFinishGoods2 set v1 =" & KP_DoubleValue(txtMainQty.TextBox1.Text, 0) & ", v2 =" & KP_DoubleValue(txtAltQty.TextBox1.Text, 0) & ", v3 = " & KP_DoubleValue(txtSubQty.TextBox1.Text, 0) & "     where  FormID = '" & safeFormID & "'", 1)
        End If
        rs = C_EQ.RunTmpSqlQueryReturn("Select * from TrackFinishGoods  where FormID = '" & safeFormID & "' ", 1)
        If rs.RecordCount = 1 Then
            Call C_EQ.RunTmpSqlQueryExecute("update TrackFinishGoods set v1 =" & KP_DoubleValue(txtMainQty.TextBox1.Text, 0) & ", v2 =" & KP_DoubleValue(txtAltQty.TextBox1.Text, 0) & ", v3 = " & KP_DoubleValue(txtSubQty.TextBox1.Text, 0) & "     where  FormID = '" & safeFormID & "'", 1)
        End If

    End Sub

    ''' <summary>
    ''' tmpQty_beforeChange is shared with the main-quantity handlers, and each GotFocus overwrites
    ''' it. Validate therefore compares against the value held by whichever quantity box was entered
    ''' last.
    ''' </summary>
    Private Sub txtAltQty_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltQty.Text_GotFocus
        tmpQty_beforeChange = KP_DoubleValue(txtAltQty.TextBox1.Text)
    End Sub

    ''' <summary>
    ''' This handler recomputes only the sub quantity. It never changes the main quantity and writes
    ''' no temporary tables. For sub types based on the main unit, it uses the current main text.
    ''' </summary>
    Private Sub txtAltQty_Text_Validate(ByVal sender As Object) Handles txtAltQty.Text_Validate
        If tmpQty_beforeChange = CDbl(txtAltQty.TextBox1.Text) Then Exit Sub
        If Item_ConFTypeSU = lblSubQty.Text & "/" & lblAltQty.Text Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text * Item_ConFSU, ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblAltQty.Text & "/" & lblSubQty.Text Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text / Item_ConFSU, ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblSubQty.Text & "/" & lblMainQty.Text Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtMainQty.TextBox1.Text * Item_ConFSU, ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblMainQty.Text & "/" & lblSubQty.Text Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtMainQty.TextBox1.Text / Item_ConFSU, ConfInventoryVij.SubUnitDecimal)
        End If
    End Sub

End Class
