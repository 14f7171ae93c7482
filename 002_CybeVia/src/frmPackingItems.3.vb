' Fills the packing-item grid from saved bundle rows, closes the form, and resets the grid's look
' when a cell takes focus. LoadGridModify picks MasterBundle rows with the form fields FormID,
' ItemGridSrno, MCSrno, VchType and tmpVchCode, so these must be set before it runs. It writes
' into grid rows that already exist and adds none.
Imports GALRAZO.GlobalConstant
Imports BarcodeLib
Imports ThoughtWorks


Partial Public Class frmPackingItems
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the i-th record, in Srno order, into grid row i, starting at row 0. The grid needs at
    ''' least as many rows as matching records. With no match the grid is left as it was.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim Quer1 As String
        Dim i As Integer
        Dim Rs1 As ADODB.Recordset
        Rs1 = New ADODB.Recordset
        ' FormID is the only value quoted, with its single quotes doubled (A'B becomes A''B). The
        ' other filter values go in unquoted, as numbers.
        Quer1 = "SELECT *  FROM MasterBundle  where  FormID = '" & Replace(FormID, "'", "''") & "' and   VchItemSrno = " & ItemGridSrno & " and GridSN = " & MCSrno & " and vchtype = " & VchType & " and  vchcode = " & tmpVchCode & " order by Srno "
        i = 0
        Rs1 = C_EQ.RunTmpSqlQueryExecute(Quer1, 1)
        Do Until Rs1.EOF
            ' Quantities are shown with "0.00" (3 becomes "3.00"), and prices go through
            ' KPCurrencyFormat with 2. Item and unit cells show what C_MS.MasterCode2Name returns
            ' for the stored code.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value = C_MS.MasterCode2Name(Rs1.Fields("GridItemCode").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = Format(Rs1.Fields("GrdTag_MRP").Value, "0.00")
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = Format(Rs1.Fields("MainQty").Value, "0.00")
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = Format(Rs1.Fields("AltQty").Value, "0.00")
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = Format(Rs1.Fields("SubQty").Value, "0.00")
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(Rs1.Fields("MainUnit").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(Rs1.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(Rs1.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(Rs1.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Rs1.Fields("ListPriceMU").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(Rs1.Fields("ListPriceAU").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(Rs1.Fields("ListPriceSU").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount).Value = KPCurrencyFormat(Rs1.Fields("Discount").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup).Value = KPCurrencyFormat(Rs1.Fields("Markup").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(Rs1.Fields("GrdTag_GrdPrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(Rs1.Fields("GrdTag_GrdAmount").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Narration).Value = Rs1.Fields("GrdTag_Narration").Value
            ' The Amount cell comes from column v1, not from a column named Amount.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = KPCurrencyFormat(Rs1.Fields("v1").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(Rs1.Fields("AltUnit").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(Rs1.Fields("SubUnit").Value)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = Rs1.Fields("ConFAU").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = Rs1.Fields("ConFSU").Value

            ' The label is built from unit names already written to this row, so the three unit
            ' cells must be filled first. With AltUnit "Box" and MainUnit "Pcs", type 0 gives
            ' "Box/Pcs" and type 1 gives "Pcs/Box". Any other value leaves the cell as it was.
            If Rs1.Fields("ConFTypeAU").Value = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If Rs1.Fields("ConFTypeAU").Value = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            ' Sub-unit types 0 to 3 pair the sub unit with the alternate unit (0, 1) or the main
            ' unit (2, 3), in both orders. Other values leave the cell as it was.
            If Rs1.Fields("ConFTypeSU").Value = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            If Rs1.Fields("ConFTypeSU").Value = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            If Rs1.Fields("ConFTypeSU").Value = 2 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If Rs1.Fields("ConFTypeSU").Value = 3 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value


            ' The record's LotUID is shown as the row's bundle ID.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BundleID).Value = Rs1.Fields("LotUID").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = KPCurrencyFormat(Rs1.Fields("NotionalPer").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = KPCurrencyFormat(Rs1.Fields("NotionalAmt").Value, 2)

            ' The row index and the recordset advance together, keeping each record on its own
            ' row.
            i = i + 1
            Rs1.MoveNext()
        Loop
        Rs1.Close()

    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

#Region " Kp Grid Code"
    ''' <summary>
    ''' Hides ListMaster, txtUnit and txtNumber whenever any cell gains focus, so none of them stays
    ''' visible after focus moves. It also sets the selection colour to silver.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellGotFocus
        Me.ListMaster.Visible = False
        Me.txtUnit.Visible = False
        Me.txtNumber.Visible = False
        Me.KpGridW1.BackColor = Color.Transparent

        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    ''' <summary>
    ''' Nothing is done when the grid loads.
    ''' </summary>
    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load
    End Sub
#End Region
End Class
