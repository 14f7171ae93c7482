' Fills the current stock-taking grid row from a scanned serial number, BCN or batch number. It
' looks the value up in the item tables and copies the matching details into working tables keyed
' by FormID and the row number. Each routine reads an ADODB recordset and writes through
' GlobalConstant.KP_Query, whose ? placeholders take the trailing arguments in order. The BCN and
' batch routines then reload the grid row with CvsetLoadDataFromInsertGrid. The barcode text box
' hides itself when it loses focus or passes validation.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System
Imports ADODB
Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up every ItemSerialNumer row with the scanned serial and records each one against the
    ''' current grid row. Rows are stored one-based, so grid row 0 is saved as VchItemSN 1.
    ''' </summary>
    Private Sub BarcodeSrno_setting(ByRef BarcodeSrno As String, ByRef GridRowIndex As Integer, ByRef WarrantyMonth As Integer, Optional ByRef ItemCode As Long = 0)
        Dim Rs As New ADODB.Recordset
        Dim strQuery As String

        ' Clears this row's earlier serial entries first, so scanning again replaces them instead
        ' of adding to them.
        Delete_From_ItemSerialNumer: GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemSerialNumer where  FormID = '" & FormID & "' and VchItemSN = " & GridRowIndex + 1 & " ", 1)
        ' Doubling single quotes keeps the serial inside the SQL literal, so AB'1 is sent as
        ' AB''1.
        strQuery = "SELECT *  FROM ItemSerialNumer  where    SerialNo = '" & Replace(BarcodeSrno, "'", "''") & "'  "

        Rs = GlobalConstant.C_EQ.RunSqlQueryReturn(strQuery, 1)

        While Not (Rs.EOF)
            ' The ? placeholders take FormID, then SerialNo, then Des1 to Des20, in that order.
            ' Item code and bin come from the first entry of the row's udtVchItemMCBinRef, and the
            ' date is written between # marks as dd-MMM-yyyy. AltQty and SubQty are stored
            ' negated.
            GlobalConstant.KP_Query("Insert into  VchItemSerialNumer VALUES ( ?," & ModVchCode & "," & InventryVchtype & ",''," & (KpGridW1.Grid.CurrentCell.RowIndex + 1) & " ,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , " & vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).ItemCode & "," & vchData.MatCent & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin & " , " & 1 & ", ?, 0, " & Month(NewGlobalConstant.CompanyInfoIxdatix.FYBegin) & "," & 1 & ", -1,0," & CDbl(Rs.Fields("AltQty").Value * -1) & ",0 ," & CDbl(Rs.Fields("SubQty").Value * -1) & ",0, " & Rs.Fields("MRP").Value & ", " & Rs.Fields("SalePrice1").Value & ", " & Rs.Fields("SalePrice2").Value & " ," & Rs.Fields("SalePrice3").Value & ", ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?," & Rs.Fields("V1").Value & "," & Rs.Fields("V2").Value & "," & Rs.Fields("V3").Value & ", " & Rs.Fields("V4").Value & ", " & Rs.Fields("V5").Value & " ,0)", 2, FormID, Rs.Fields("SerialNo").Value & "", Rs.Fields("Des1").Value & "", Rs.Fields("Des2").Value & "", Rs.Fields("Des3").Value & "", Rs.Fields("Des4").Value & "", Rs.Fields("Des5").Value & "", Rs.Fields("Des6").Value & "", Rs.Fields("Des7").Value & "", Rs.Fields("Des8").Value & "", Rs.Fields("Des9").Value & "", Rs.Fields("Des10").Value & "", Rs.Fields("Des11").Value & "", Rs.Fields("Des12").Value & "", Rs.Fields("Des13").Value & "", Rs.Fields("Des14").Value & "", Rs.Fields("Des15").Value & "", Rs.Fields("Des16").Value & "", Rs.Fields("Des17").Value & "", Rs.Fields("Des18").Value & "", Rs.Fields("Des19").Value & "", Rs.Fields("Des20").Value & "")
            ' Sets the row's main quantity to 1, formatted with the configured quantity decimals.
            ' Every matching serial sets it to 1 again rather than adding to it.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            Rs.MoveNext()

        End While


        Rs.Close()

    End Sub
    Private Sub txtItemBarcode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemBarcode.Leave
        txtItemBarcode.Visible = False

    End Sub
    ''' <summary>
    ''' Looks up at most one ItemParameterDetails row for the BCN, because of top 1. It skips rows
    ''' with vchtype 9 and rows whose MainQty is not above zero.
    ''' </summary>
    Private Sub BCNParameter_setting(ByRef BCNParameter As String, ByRef GridRowIndex As Integer, Optional ByRef ItemCode As Long = 0)
        Dim Rs, RsBin As New ADODB.Recordset
        Dim strQuery As String

        strQuery = "SELECT top 1 *  FROM ItemParameterDetails  where vchtype not in (9) and    BCN = '" & Replace(BCNParameter, "'", "''") & "' and MainQty > 0 "

        Rs = GlobalConstant.C_EQ.RunSqlQueryReturn(strQuery, 1)

        While Not (Rs.EOF)
            ' Copies Para1 to Para5 and the BCN into PhysicalStkTrack. The row is matched by the
            ' zero-based current row index, not the one-based number used in the other tables.
            GlobalConstant.KP_Query("UPDATE PhysicalStkTrack SET  Para1 = ?,Para2 = ?,Para3 = ?,Para4 = ?,Para5 = ? , ParaBCN = ?    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = ?", 2, Rs.Fields("Para1").Value & "", Rs.Fields("Para2").Value & "", Rs.Fields("Para3").Value & "", Rs.Fields("Para4").Value & "", Rs.Fields("Para5").Value & "", Rs.Fields("BCN").Value & "", FormID)
            ' Reloads the grid row from the stored data so it shows the values just written.
            CvsetLoadDataFromInsertGrid(KpGridW1.Grid.CurrentRow.Index)


            Rs.MoveNext()

        End While
        Rs.Close()

    End Sub
    ''' <summary>
    ''' Looks up at most one ItemParameterDetails row with the batch number and stock above zero,
    ''' then rebuilds this row's parameter, bin and tran2 data from it.
    ''' </summary>
    Private Sub BatchParameter_setting(ByRef BatchParameter As String, ByRef GridRowIndex As Integer, Optional ByRef ItemCode As Long = 0)
        Dim Rs As New ADODB.Recordset
        Dim strQuery As String

        ' Removes the row's earlier parameter details, keyed by the one-based ItemSrno.
        Delete_From_ParameterDetails: GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)

        strQuery = "SELECT top 1 *  FROM ItemParameterDetails  where    BatchNo = '" & Replace(BatchParameter, "'", "''") & "' and MainQty > 0 "

        Rs = GlobalConstant.C_EQ.RunSqlQueryReturn(strQuery, 1)

        While Not (Rs.EOF)


            ' Bin entries for the row are also cleared, using the one-based GridSrNo.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
            ' tran2 is updated by the zero-based row index, and the grid is then reloaded from it.
            GlobalConstant.KP_Query("UPDATE tran2 SET  Para1 = ?,Para2 = ?,Para3 = ?,Para4 = ?,Para5 = ? , BCN = ?    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = ?", 2, Rs.Fields("Para1").Value & "", Rs.Fields("Para2").Value & "", Rs.Fields("Para3").Value & "", Rs.Fields("Para4").Value & "", Rs.Fields("Para5").Value & "", Rs.Fields("BCN").Value & "", FormID)
            CvsetLoadDataFromInsertGrid(KpGridW1.Grid.CurrentRow.Index)


            ' Quantities are read from the grid cells as they stand before the reset below, while
            ' prices come from the found record. The ? placeholders take FormID, Narration, Para1
            ' to Para5, BCN, Lotno and BatchNo, in that order. CDate needs both ExpDated and
            ' MfgDated to hold date values.
            GlobalConstant.KP_Query("Insert into  VchItemParameterDetails VALUES ( ?," & vchData.VchCode & "," & vchData.VchType & ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & Rs.Fields("ItemCode").Value & " ," & Rs.Fields("MasterCode1").Value & "," & vchData.Party & "," & Rs.Fields("BinCode").Value & "," & KpGridW1.Grid.CurrentRow.Index + 1 & " , " & 1 & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * 1 & ", " & CDbl(Rs.Fields("MainPrice").Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * 1 & " , " & CDbl(Rs.Fields("AltPrice").Value) & " , " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * 1 & ", " & CDbl(Rs.Fields("SubPrice").Value) & " , " & CDbl(Rs.Fields("MRP").Value) & ", " & CDbl(Rs.Fields("SalePrice1").Value) & ", " & CDbl(Rs.Fields("SalePrice2").Value) & ", " & CDbl(Rs.Fields("SalePrice3").Value) & ", ? , ?, ?, ?, ?, ?, " & CDbl(Rs.Fields("ListPrice").Value) & " , " & Rs.Fields("Discount").Value & " , " & Rs.Fields("Markup").Value & " , " & CDbl(Rs.Fields("Amount").Value * 1) & " , ?, 0, ?, " & Rs.Fields("Supplier").Value & " , " & CDbl(Rs.Fields("v1").Value * 1) & ", 0, " & CDbl(Rs.Fields("v3").Value * 1) & " , " & CDbl(Rs.Fields("SalePrice1").Value) & " , " & CDbl(Rs.Fields("SalePrice1").Value * 1) & ", #" & Format(CDate(Rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(Rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , ?,0,0,0," & vchData.Party & "," & Rs.Fields("BinCode").Value & ",'','','','') ", 2, FormID, Rs.Fields("Narration").Value & "", Rs.Fields("Para1").Value & "", Rs.Fields("Para2").Value & "", Rs.Fields("Para3").Value & "", Rs.Fields("Para4").Value & "", Rs.Fields("Para5").Value & "", Rs.Fields("BCN").Value & "", Rs.Fields("Lotno").Value & "", Rs.Fields("BatchNo").Value & "")


            ' Runs after the insert, so the stored quantity is the grid value from before it was
            ' reset to 1.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)


            Rs.MoveNext()

        End While
        Rs.Close()

    End Sub

    ''' <summary>
    ''' Validation hides the box as well, just as leaving it does.
    ''' </summary>
    Private Sub txtItemBarcode_Text_Validate(ByVal sender As System.Object) Handles txtItemBarcode.Text_Validate
        txtItemBarcode.Visible = False

    End Sub

End Class
