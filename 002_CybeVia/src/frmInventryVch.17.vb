' Loads the stored sub-details of one voucher grid row into an item structure: serial numbers,
' batches and labour charges, each handled by its own method that returns at once when its
' configuration switch is off. Each method builds a query on the shared FormID and the one-based
' row number (GridRowIndex + 1), runs it through GlobalConstant.C_EQ.RunTmpSqlQueryExecute, and
' walks the recordset. For each row it grows one array of OpnItmInfo with ReDim Preserve. Every
' element is stamped with the form's ModVchCode, InventryVchtype and voucher number text as they
' stand at call time. The three methods fill separate arrays, so their order does not affect one
' another.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Runtime.InteropServices
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    '========================================================================
    Private Sub GetSerialNumberDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        ' When serial-number details are switched off the method returns before querying, leaving
        ' OpnItmInfo.udtItemSRNoRef exactly as it was.
        If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = False Then Exit Sub
        Dim RstItemsRef As New ADODB.Recordset 'Inventeri Detailerin SerialNumer Checkingo ne..
        Dim SqlStr As String
        ' Single quotes in FormID are doubled so it stays one SQL string literal, e.g. a'b becomes
        ' 'a''b'. Grid rows are zero-based but stored rows one-based, so grid row 0 matches
        ' VchItemSN 1. The numeric values are joined in unquoted.
        SqlStr = "SELECT *  FROM vchItemSerialNumer " & " where  FormID = '" & Replace(FormID, "'", "''") & "' and " & _
        " VchItemSN = " & GridRowIndex + 1 & " and " & _
        " vchtype = " & Me.InventryVchtype & " and BinCode = " & BinCode & " order by GridSN "
        ' i counts the rows read so far. It is the array index, and i + 1 is the renumbered
        ' GridSN.
        Dim i As Integer = 0
        RstItemsRef = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        ' If the query returns no rows the loop never runs, and udtItemSRNoRef keeps any elements
        ' it already had, since nothing clears it here.
        Do While Not (RstItemsRef.EOF)


            ' The upper bound is set to i + 1, one past the slot being filled. After n rows the
            ' array therefore ends at index n, with one trailing element this loop never fills.
            ' Preserve keeps the earlier elements' values.
            ReDim Preserve OpnItmInfo.udtItemSRNoRef(i + 1)
            OpnItmInfo.udtItemSRNoRef(i).VchCode = Me.ModVchCode
            ' Serial entries take Me.InventryVchtype, the type the query above filters by, as batch
            ' and labour entries do.
            OpnItmInfo.udtItemSRNoRef(i).VchType = Me.InventryVchtype
            OpnItmInfo.udtItemSRNoRef(i).VchNo = Me.txtVchNo.TextBox1.Text
            ' Taken from the argument rather than the recordset; the query's VchItemSN filter
            ' makes the two equal.
            OpnItmInfo.udtItemSRNoRef(i).VchItemSN = GridRowIndex + 1
            OpnItmInfo.udtItemSRNoRef(i).Dated = RstItemsRef.Fields("Dated").Value
            ' ItemCode comes from the item structure itself, so OpnItmInfo.MasterCode has to hold
            ' the item before this call.
            OpnItmInfo.udtItemSRNoRef(i).ItemCode = OpnItmInfo.MasterCode
            OpnItmInfo.udtItemSRNoRef(i).MCCode = RstItemsRef.Fields("MCCode").Value
            OpnItmInfo.udtItemSRNoRef(i).BINCode = RstItemsRef.Fields("BINCode").Value
            ' GridSN is renumbered from 1 in the query's GridSN order rather than copied, so
            ' stored values 2, 5, 9 become 1, 2, 3.
            OpnItmInfo.udtItemSRNoRef(i).GridSN = i + 1
            OpnItmInfo.udtItemSRNoRef(i).AutoSrNo = RstItemsRef.Fields("AutoSrNo").Value
            ' MonthVal is the month number of the stored date, e.g. a date in March gives 3.
            OpnItmInfo.udtItemSRNoRef(i).MonthVal = Month(RstItemsRef.Fields("Dated").Value)
            OpnItmInfo.udtItemSRNoRef(i).WarrantyMonth = RstItemsRef.Fields("WarrantyMonth").Value
            OpnItmInfo.udtItemSRNoRef(i).SerialNum = RstItemsRef.Fields("SerialNo").Value
            OpnItmInfo.udtItemSRNoRef(i).AltUnit = RstItemsRef.Fields("AltQty").Value
            OpnItmInfo.udtItemSRNoRef(i).SubUnit = RstItemsRef.Fields("SubQty").Value
            OpnItmInfo.udtItemSRNoRef(i).MRP = RstItemsRef.Fields("MRP").Value
            ' The three sale prices go through GlobalConstant.KPCurrencyFormat with 2 as its
            ' second argument, while the other numeric columns here are copied as read.
            OpnItmInfo.udtItemSRNoRef(i).SalePrice1 = GlobalConstant.KPCurrencyFormat(RstItemsRef.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItemSRNoRef(i).SalePrice2 = GlobalConstant.KPCurrencyFormat(RstItemsRef.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItemSRNoRef(i).SalePrice3 = GlobalConstant.KPCurrencyFormat(RstItemsRef.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItemSRNoRef(i).Desc1 = RstItemsRef.Fields("Des1").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc2 = RstItemsRef.Fields("Des2").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc3 = RstItemsRef.Fields("Des3").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc4 = RstItemsRef.Fields("Des4").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc5 = RstItemsRef.Fields("Des5").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc6 = RstItemsRef.Fields("Des6").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc7 = RstItemsRef.Fields("Des7").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc8 = RstItemsRef.Fields("Des8").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc9 = RstItemsRef.Fields("Des9").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc10 = RstItemsRef.Fields("Des10").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc11 = RstItemsRef.Fields("Des11").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc12 = RstItemsRef.Fields("Des12").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc13 = RstItemsRef.Fields("Des13").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc14 = RstItemsRef.Fields("Des14").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc15 = RstItemsRef.Fields("Des15").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc16 = RstItemsRef.Fields("Des16").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc17 = RstItemsRef.Fields("Des17").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc18 = RstItemsRef.Fields("Des18").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc19 = RstItemsRef.Fields("Des19").Value
            OpnItmInfo.udtItemSRNoRef(i).Desc20 = RstItemsRef.Fields("Des20").Value
            OpnItmInfo.udtItemSRNoRef(i).MainUnit = RstItemsRef.Fields("MainQty").Value
            ' Columns v2 and v3 each feed two fields: v2 goes to MainAfterDiscount and v2, and v3
            ' goes to MainRsCosting and v3. Column v1 lands only in MainAmount.
            OpnItmInfo.udtItemSRNoRef(i).MainAmount = RstItemsRef.Fields("v1").Value
            OpnItmInfo.udtItemSRNoRef(i).MainAfterDiscount = RstItemsRef.Fields("v2").Value
            OpnItmInfo.udtItemSRNoRef(i).MainRsCosting = RstItemsRef.Fields("v3").Value
            OpnItmInfo.udtItemSRNoRef(i).v2 = RstItemsRef.Fields("v2").Value
            OpnItmInfo.udtItemSRNoRef(i).v3 = RstItemsRef.Fields("v3").Value
            OpnItmInfo.udtItemSRNoRef(i).v4 = RstItemsRef.Fields("v4").Value
            ' Only v5 and Supplier are checked for DBNull. When one is null the element keeps
            ' whatever it already held, which is the default for a newly added slot.
            If IsDBNull(RstItemsRef.Fields("v5").Value) = False Then
                OpnItmInfo.udtItemSRNoRef(i).v5 = RstItemsRef.Fields("v5").Value
            End If
            If IsDBNull(RstItemsRef.Fields("Supplier").Value) = False Then
                OpnItmInfo.udtItemSRNoRef(i).Supplier = RstItemsRef.Fields("Supplier").Value
            End If
            i = i + 1
            RstItemsRef.MoveNext()
        Loop
        ' The recordset is closed after the last row is copied; nothing later in the method reads
        ' from it.
        RstItemsRef.Close()
    End Sub
    '========================================================================
    Private Sub GetBatchDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        ' Skips batch loading entirely when batches are disabled, leaving udtItemBatchRef
        ' unchanged.
        If GlobalConstant.ConfInventoryVij.EnableBatch = False Then Exit Sub
        Dim RstItmBatchRef As New ADODB.Recordset
        Dim SqlStr As String
        ' Same filter shape as the serial query: doubled quotes in FormID, one-based ItemSrno from
        ' the grid row, voucher type and bin, ordered by Srno.
        SqlStr = "SELECT *  FROM VchBatchDetails " & " where  FormID = '" & Replace(FormID, "'", "''") & "' and " & _
        " ItemSrno = " & GridRowIndex + 1 & " and " & _
        " vchtype = " & Me.InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        Dim i As Integer = 0
        RstItmBatchRef = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        Do While Not (RstItmBatchRef.EOF)

            ' Grown the same way as the serial array, so after n batches the upper bound is n and
            ' element n stays at its defaults.
            ReDim Preserve OpnItmInfo.udtItemBatchRef(i + 1)
            OpnItmInfo.udtItemBatchRef(i).Vchcode = Me.ModVchCode
            OpnItmInfo.udtItemBatchRef(i).Vchtype = Me.InventryVchtype
            OpnItmInfo.udtItemBatchRef(i).VchNo = Me.txtVchNo.TextBox1.Text
            OpnItmInfo.udtItemBatchRef(i).ItemSrno = GridRowIndex + 1
            OpnItmInfo.udtItemBatchRef(i).Dated = RstItmBatchRef.Fields("Dated").Value
            OpnItmInfo.udtItemBatchRef(i).ExpDated = RstItmBatchRef.Fields("ExpDated").Value
            OpnItmInfo.udtItemBatchRef(i).MfgDated = RstItmBatchRef.Fields("MfgDated").Value
            OpnItmInfo.udtItemBatchRef(i).Method = RstItmBatchRef.Fields("Method").Value
            OpnItmInfo.udtItemBatchRef(i).MasterCode1 = RstItmBatchRef.Fields("MasterCode1").Value
            OpnItmInfo.udtItemBatchRef(i).MasterCode2 = RstItmBatchRef.Fields("MasterCode2").Value
            OpnItmInfo.udtItemBatchRef(i).BinCode = RstItmBatchRef.Fields("BINCode").Value
            OpnItmInfo.udtItemBatchRef(i).BatchNo = RstItmBatchRef.Fields("BatchNo").Value
            OpnItmInfo.udtItemBatchRef(i).SupplierName = RstItmBatchRef.Fields("SupplierName").Value
            OpnItmInfo.udtItemBatchRef(i).ManufactureName = RstItmBatchRef.Fields("ManufactureName").Value
            ' Srno is reassigned as 1, 2, 3 and so on, in the query's Srno order.
            OpnItmInfo.udtItemBatchRef(i).Srno = i + 1
            OpnItmInfo.udtItemBatchRef(i).MainQty = RstItmBatchRef.Fields("MainQty").Value
            OpnItmInfo.udtItemBatchRef(i).AltQty = RstItmBatchRef.Fields("AltQty").Value
            OpnItmInfo.udtItemBatchRef(i).SubQty = RstItmBatchRef.Fields("SubQty").Value
            OpnItmInfo.udtItemBatchRef(i).MRP = RstItmBatchRef.Fields("MRP").Value
            ' Unlike the serial path, every price, discount, markup, grid value and each of V1 to
            ' V5 passes through KPCurrencyFormat with 2.
            OpnItmInfo.udtItemBatchRef(i).SalePrice1 = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).SalePrice2 = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).SalePrice3 = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).MainPrice = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("MainPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).AltPrice = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("AltPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).SubPrice = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("SubPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).ListPrice = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).Discount = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("Discount").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).Markup = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("Markup").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).GrdPrice = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("GrdPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).GrdAmount = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("GrdAmount").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).V1 = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("v1").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).V2 = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("v2").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).V3 = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("v3").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).V4 = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("v4").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).V5 = GlobalConstant.KPCurrencyFormat(RstItmBatchRef.Fields("v5").Value, 2)
            OpnItmInfo.udtItemBatchRef(i).Narration = RstItmBatchRef.Fields("Narration").Value
            ' Only AutoNo is guarded against DBNull; a null leaves AutoNumber as the element
            ' already held it.
            If IsDBNull(RstItmBatchRef.Fields("AutoNo").Value) = False Then
                OpnItmInfo.udtItemBatchRef(i).AutoNumber = RstItmBatchRef.Fields("AutoNo").Value
            End If
            i = i + 1
            RstItmBatchRef.MoveNext()
        Loop
        RstItmBatchRef.Close()

    End Sub

    '=======================================================================
    Private Sub GetLabourDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        ' Labour charges load only when the worker labour-charge option under the process settings
        ' is on.
        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorkerLabourCharges = False Then Exit Sub

        Dim RstLbrCharges As New ADODB.Recordset  'LabourCharges 
        Dim SqlStr As String
        ' Rows are picked by FormID and ItemSrno alone. Unlike the serial and batch queries there
        ' is no voucher type or BinCode condition, so the BinCode argument does not narrow this
        ' result.
        SqlStr = "SELECT *  FROM LabourCharges " & " where  FormID = '" & Replace(FormID, "'", "''") & "' and " & _
        " ItemSrno = " & GridRowIndex + 1 & "  order by Srno "
        Dim i As Integer = 0

        RstLbrCharges = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        Do While Not (RstLbrCharges.EOF)

            ' Same growth rule as the other arrays: the upper bound runs one past the last filled
            ' element.
            ReDim Preserve OpnItmInfo.udtItmLabourRef(i + 1)
            OpnItmInfo.udtItmLabourRef(i).Vchcode = Me.ModVchCode
            OpnItmInfo.udtItmLabourRef(i).Vchtype = Me.InventryVchtype
            OpnItmInfo.udtItmLabourRef(i).VchNo = Me.txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmLabourRef(i).ItemSrno = GridRowIndex + 1
            OpnItmInfo.udtItmLabourRef(i).SrNo = i + 1
            OpnItmInfo.udtItmLabourRef(i).MasterCode = RstLbrCharges.Fields("MasterCode").Value
            OpnItmInfo.udtItmLabourRef(i).Dated = RstLbrCharges.Fields("Dated").Value
            ' The generic columns v1 to v14 map by position onto named labour fields, so
            ' reordering them here changes what each field means.
            OpnItmInfo.udtItmLabourRef(i).Worker = RstLbrCharges.Fields("v1").Value
            OpnItmInfo.udtItmLabourRef(i).Process = RstLbrCharges.Fields("v2").Value
            OpnItmInfo.udtItmLabourRef(i).TagQty = RstLbrCharges.Fields("v3").Value
            OpnItmInfo.udtItmLabourRef(i).TagUnit = RstLbrCharges.Fields("v4").Value
            OpnItmInfo.udtItmLabourRef(i).Price = RstLbrCharges.Fields("v5").Value
            OpnItmInfo.udtItmLabourRef(i).Amount = RstLbrCharges.Fields("v6").Value
            OpnItmInfo.udtItmLabourRef(i).MainQty = RstLbrCharges.Fields("v7").Value
            OpnItmInfo.udtItmLabourRef(i).AltQty = RstLbrCharges.Fields("v8").Value
            OpnItmInfo.udtItmLabourRef(i).SubQty = RstLbrCharges.Fields("v9").Value
            OpnItmInfo.udtItmLabourRef(i).MainUnit = RstLbrCharges.Fields("v10").Value
            OpnItmInfo.udtItmLabourRef(i).AltUnit = RstLbrCharges.Fields("v11").Value
            OpnItmInfo.udtItmLabourRef(i).SubUnit = RstLbrCharges.Fields("v12").Value
            OpnItmInfo.udtItmLabourRef(i).WorkerAccount = RstLbrCharges.Fields("v13").Value
            OpnItmInfo.udtItmLabourRef(i).ProcessAccount = RstLbrCharges.Fields("v14").Value

            ' TrackingID and Remarks are the only columns guarded against DBNull; a null leaves
            ' TrackID or Remarks as the element already held them.
            If IsDBNull(RstLbrCharges.Fields("TrackingID").Value) = False Then
                OpnItmInfo.udtItmLabourRef(i).TrackID = RstLbrCharges.Fields("TrackingID").Value
            End If
            If IsDBNull(RstLbrCharges.Fields("Remarks").Value) = False Then
                OpnItmInfo.udtItmLabourRef(i).Remarks = RstLbrCharges.Fields("Remarks").Value
            End If
            i = i + 1
            RstLbrCharges.MoveNext()
        Loop
        RstLbrCharges.Close()
    End Sub

End Class
