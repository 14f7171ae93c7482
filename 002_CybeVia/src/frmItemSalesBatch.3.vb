' Handles dragging the borderless form by its title label, keyboard shortcuts, and loading stored
' batch rows into the grid for editing. MouseDown stores the cursor's offset from the form's
' corner in mousex and mousey and sets drag. MouseMove moves the form only while drag is set, and
' MouseUp clears it. The first Escape press hides any open pick list, and a later Escape closes
' the form. LoadGridBatchModify reads the VchBatchDetails records that match the form's current
' voucher, item, master and bin values, and writes each record into the next grid row, starting at
' row 0.
Imports ADODB
Imports GALRAZO.GlobalConstant

Partial Public Class frmItemSalesBatch
    Inherits System.Windows.Forms.Form


    Private Sub lblTitle_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Storing the offset keeps the grab point under the cursor. For example, with the cursor
        ' at X=500 and Left=300, mousex is 200; when the cursor moves to 520, MouseMove sets Left
        ' to 320.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag = True Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub frmItemSalesBatch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' If any pick list is showing, Escape hides all of them and lblMasterInfo, then returns,
        ' so that press does not also close the form.
        If e.KeyCode = Keys.Escape And (ListMethod.Visible = True Or txtRefList.Visible = True Or batchList.Visible = True Or ListSupplier.Visible = True Or ListManufac.Visible = True) Then
            ListMethod.Visible = False
            txtRefList.Visible = False
            batchList.Visible = False
            ListSupplier.Visible = False
            ListManufac.Visible = False
            lblMasterInfo.Visible = False
            Exit Sub
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' When cmdSave is disabled, no shortcut reaches the save handler. Escape has already been
        ' handled above this check.
        If cmdSave.Enabled = False Then Exit Sub
        ' Ctrl+S, Alt+S and F2 all run the same save routine that the Save button runs.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then
            Call cmdSave_Click(sender, e)
        End If

    End Sub

    Private Sub LoadGridBatchModify(ByVal GridRowIndex As Integer)
        Dim X As Integer
        Dim rs As New ADODB.Recordset
        Dim strQuery As String

        ' Apostrophes in FormID are doubled so they cannot end the SQL string literal. The other
        ' values are joined in unquoted, as numbers. Sorting by Srno puts the grid rows in stored
        ' order.
        strQuery = "SELECT *  FROM VchBatchDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & ItemGridSrno & " and vchtype = " & Vchtype & " and MasterCode1 = " & MCCode & " and MasterCode2 = " & ItemCode & " and  vchcode = " & tmpVchCode & " and  bincode = " & BinCode & " order by Srno "

        ' X is the target grid row. Rows(X) is indexed directly, so the grid must already have at
        ' least as many rows as there are records, or the indexing throws.
        X = 0
        rs = C_EQ.RunTmpSqlQueryExecute(strQuery, 1)
        Do While Not rs.EOF
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Method).Value = rs("Method").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Name).Value = rs("BatchNo").Value
            ' This column takes the form's Dated value rather than a per-record field, so every
            ' loaded row shows the same date.
            KpGridW1.Grid.Rows(X).Cells(GrdTag_DateWise).Value = Format(Dated, "dd-MM-yyyy")
            ' Type 0 shows the full day, and type 1 shows only month and year. Any other setting
            ' leaves the cell as it was. The expiry date below follows the same rule.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                KpGridW1.Grid.Rows(X).Cells(GrdTag_ManufDate).Value = Format(rs("MfgDated").Value, "dd-MM-yyyy")
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                KpGridW1.Grid.Rows(X).Cells(GrdTag_ManufDate).Value = Format(rs("MfgDated").Value, "MMM-yyyy")
            End If
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                KpGridW1.Grid.Rows(X).Cells(GrdTag_ExpDate).Value = Format(rs("ExpDated").Value, "dd-MM-yyyy")
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                KpGridW1.Grid.Rows(X).Cells(GrdTag_ExpDate).Value = Format(rs("ExpDated").Value, "MMM-yyyy")
            End If
            KpGridW1.Grid.Rows(X).Cells(GrdTag_MRP).Value = KPCurrencyFormat(rs("MRP").Value, 2)
            KpGridW1.Grid.Rows(X).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(rs("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(X).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(rs("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(X).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(rs("SalePrice3").Value, 2)
            ' The sign of MainQty alone decides whether all three quantities are negated for
            ' display. For example, MainQty -5 and AltQty -10 appear as 5 and 10.
            If rs("MainQty").Value < 0 Then
                KpGridW1.Grid.Rows(X).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rs("MainQty").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(X).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rs("AltQty").Value * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(X).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rs("SubQty").Value * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(X).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rs("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(X).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rs("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(X).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rs("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Narr).Value = rs("Narration").Value
            ' Amount is copied from v1 without formatting, while the price and amount columns
            ' below are formatted to 2 decimals from V4 and V3.
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Amount).Value = rs("v1").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(rs("ListPrice").Value, 2)
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Discount).Value = KPCurrencyFormat(rs("Discount").Value, 2)
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Markup).Value = KPCurrencyFormat(rs("Markup").Value, 2)
            KpGridW1.Grid.Rows(X).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(rs("V4").Value, 2)
            KpGridW1.Grid.Rows(X).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(rs("V3").Value, 2)
            ' The manufacturer and supplier are stored as master codes and shown as names. A null
            ' value leaves the cell unchanged.
            If Not IsDBNull(rs("ManufactureName").Value) Then
                KpGridW1.Grid.Rows(X).Cells(GrdTag_ManufactureName).Value = C_MS.MasterCode2Name(rs("ManufactureName").Value)
            End If
            If Not IsDBNull(rs("SupplierName").Value) Then
                Me.KpGridW1.Grid.Rows(X).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(rs("SupplierName").Value)
            End If
            ' The twenty description fields are copied unchanged, one column each.
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc1).Value = rs("Desc1").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc2).Value = rs("Desc2").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc3).Value = rs("Desc3").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc4).Value = rs("Desc4").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc5).Value = rs("Desc5").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc6).Value = rs("Desc6").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc7).Value = rs("Desc7").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc8).Value = rs("Desc8").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc9).Value = rs("Desc9").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc10).Value = rs("Desc10").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc11).Value = rs("Desc11").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc12).Value = rs("Desc12").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc13).Value = rs("Desc13").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc14).Value = rs("Desc14").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc15).Value = rs("Desc15").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc16).Value = rs("Desc16").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc17).Value = rs("Desc17").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc18).Value = rs("Desc18").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc19).Value = rs("Desc19").Value
            KpGridW1.Grid.Rows(X).Cells(GrdTag_Desc20).Value = rs("Desc20").Value

            X = X + 1
            rs.MoveNext()
        Loop
        ' The recordset is closed once every matching record has been written to the grid.
        rs.Close()

    End Sub


End Class
