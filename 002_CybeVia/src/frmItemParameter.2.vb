' Lets the user drag the window by its title label, fills the item parameter grid from
' ItemParameterDetails records, and maps keys to closing and saving. The three title-label mouse
' handlers share the drag flag and the mousex and mousey offsets, so MouseDown must run before
' MouseMove moves anything. LoadGridModify reads one recordset and writes each record's cells in
' order from row 0. As it does so, it turns stored codes into names and formats dates, prices and
' quantities for display. Activation only records that the form has been activated once, and
' KeyDown sends the save shortcuts to cmdSave_Click while the save button is enabled.
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form


    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        ' Stores the cursor's offset from the form's top-left corner in screen coordinates; for
        ' example, with Left at 100 and the cursor at X 150, mousex becomes 50.
        drag = True
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        ' Moves the form only between MouseDown and MouseUp; continuing the example, a cursor at X
        ' 300 sets Left to 250, which keeps the grab point under the cursor.
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim rs As New ADODB.Recordset
        Dim SQL As String
        ' With VchMasterType False, rows are picked by the form's BinCode field and GridRowIndex
        ' is not used; otherwise GridRowIndex is matched against VchItemSN.
        If VchMasterType = False Then
            SQL = "SELECT *  FROM ItemParameterDetails " & _
                   " where   BINCode  =  " + CStr(BinCode) & " order by Srno "
        Else
            SQL = "SELECT *  FROM ItemParameterDetails " & _
                   " where VchItemSN = " & CStr(GridRowIndex) & " order by GridSN "
        End If
        ' Grid row index for the next record; rows are filled from 0 in the query's sort order.
        Dim RecordCount As Integer = 0
        rs = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SQL, 1)
        Do While Not rs.EOF
            ' BCN is written here and again to the GrdTag_BCN column below, just as BatchNo is
            ' written to both batch columns.
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_BCN_Manual).Value = rs.Fields("BCN").Value

            ' Parameter columns show names looked up from the stored codes, not the codes
            ' themselves.
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Param1).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para1").Value))
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Param2).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para2").Value))
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Param3).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para3").Value))
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Param4).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para4").Value))
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Param5).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para5").Value))

            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_ManufDate).Value = Format(rs.Fields("MfgDated").Value, "dd-MM-yyyy")
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_ExpDate).Value = Format(rs.Fields("ExpDated").Value, "dd-MM-yyyy")

            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Batch_Manual).Value = rs.Fields("BatchNo").Value
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Batch).Value = rs.Fields("BatchNo").Value
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Date).Value = Format(rs.Fields("Dated").Value, "dd-MM-yyyy")

            ' Prices are shown with 2 decimals, while quantities use the configured decimal places
            ' for the main, alternate and sub units.
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("MRP").Value), 2)
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice1").Value), 2)
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice2").Value), 2)
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), 2)
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(CStr(rs.Fields("MainQty").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(rs.Fields("AltQty").Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(rs.Fields("SubQty").Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("MainPrice").Value), 2)
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("AltPrice").Value), 2)
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SubPrice").Value), 2)
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Discount).Value = rs.Fields("Discount").Value
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Markup).Value = rs.Fields("Markup").Value
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("ListPrice").Value), 2)
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("Amount").Value), 2)

            ' Supplier is stored as a code, converted to Long and shown as its master name.
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(CLng((rs.Fields("Supplier").Value)))
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_Narration).Value = rs.Fields("Narration").Value
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_BCN).Value = rs.Fields("BCN").Value
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_BCNBatch_AutoNo).Value = rs.Fields("AutoBCN").Value
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_LotNumber).Value = rs.Fields("LotNo").Value
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_HSNNo).Value = rs.Fields("HSNNo").Value
            Me.KpGridW1.Grid.Rows(RecordCount).Cells(GrdTag_TrackingNo).Value = rs.Fields("TrackingID").Value
            RecordCount = RecordCount + 1
            ' Rows 0 to 99 are written without adding any, so the grid must already have at least
            ' 100 rows. From the 100th record on, each record adds one row so the next index
            ' exists; for example, a RowCount of 100 becomes 101 before row 100 is written.
            If RecordCount >= 100 Then KpGridW1.Grid.RowCount = KpGridW1.Grid.RowCount + 1
            rs.MoveNext()
        Loop
        ' An empty result leaves the grid untouched, because the loop body never runs.
        rs.Close()

    End Sub

    Private Sub frmItemParameter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Only the first activation sets firstActive; later activations return at once.
        If firstActive = True Then
            Exit Sub
        Else
            firstActive = True
        End If

    End Sub

    Private Sub frmItemParameter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form whatever the save button's state.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Save shortcuts are ignored while the save button is disabled.
        If cmdSave.Enabled = False Then Exit Sub
        ' Ctrl+S, Alt+S and F2 all run the save click handler, with the key event args passed
        ' through as its event data.
        If (e.KeyCode = Keys.S And e.Control = True) _
                Or (e.KeyCode = Keys.S And e.Alt = True) _
                Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

End Class
