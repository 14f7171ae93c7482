' Three loaders read a grid row's saved detail rows from the database and copy them into arrays on
' the item record passed in by the caller. Each one selects by the form's FormID, the voucher type
' and the 1-based grid row number, and reads rows in Srno order. GetJobIdDetails fills the job-ID
' references. GetBundleDetails and GetBundleUIDDetails run only when bundles are enabled in
' configuration and also filter by bin code. GetBundleUIDDetails passes each lot it loads to
' GetBundleDetailsfromLotID. Every loader also stamps each entry with the form's current
' ModVchCode and voucher-number text, so both must be set before any of them is called.
#Region "Imports"
Imports BarcodeLib.Barcode
Imports System.Drawing.Printing
Imports System.Xml.Serialization
Imports System.Net.Mail
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Data.SqlClient

Imports ThoughtWorks.QRCode.Codec

#End Region
Partial Public Class frmInventryVch
    Inherits Form
#Region "Variables"

#End Region

    ''' <summary>
    ''' Loads the job-ID detail rows saved for one grid row into OpnItmInfo.udtItmJobIdRef. If the
    ''' query returns no rows, the array is left exactly as it was passed in.
    ''' </summary>
    Private Sub GetJobIdDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtVchItemMCBin)

        Dim i As Integer
        Dim rsTemp As ADODB.Recordset
        Dim strSql As String
        rsTemp = New ADODB.Recordset
        ' The grid index is zero-based, but ItemSrNo is stored 1-based, so row 0 matches ItemSrNo
        ' 1. FormID is placed inside quotes as text, while the voucher type and row number are
        ' placed as bare numbers.
        strSql = "SELECT *  FROM VchJobDetails  where " & _
            " FormID = '" & FormID & _
            "' and  ItemSrNo = " & GridRowIndex + 1 & " and " & _
            " vchtype = " & InventryVchtype & "  order by Srno "
        i = 0
        ' The recordset returned here is the one the loop reads and then closes. The New instance
        ' created above is replaced.
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        Do While rsTemp.EOF = False

            ' Each pass resizes the array one slot past the current index, and Preserve keeps the
            ' entries already filled. With 3 rows the last resize is (0 To 3): indices 0 to 2 hold
            ' data and index 3 stays at its default values.
            ReDim Preserve OpnItmInfo.udtItmJobIdRef(0 To i + 1)

            ' Voucher code, voucher type and voucher number come from the form's current state,
            ' not from the stored row.
            OpnItmInfo.udtItmJobIdRef(i).Vchcode = ModVchCode
            OpnItmInfo.udtItmJobIdRef(i).Vchtype = InventryVchtype
            OpnItmInfo.udtItmJobIdRef(i).VchNo = txtVchNo.TextBox1.Text


            OpnItmInfo.udtItmJobIdRef(i).MasterCode = rsTemp.Fields("MasterCode").Value
            OpnItmInfo.udtItmJobIdRef(i).Refcode = rsTemp.Fields("Refcode").Value
            OpnItmInfo.udtItmJobIdRef(i).ItemSrNo = rsTemp.Fields("ItemSrNo").Value
            OpnItmInfo.udtItmJobIdRef(i).Method = rsTemp.Fields("Method").Value

            OpnItmInfo.udtItmJobIdRef(i).JobID = rsTemp.Fields("JobID").Value

            ' A null TrackingID leaves the field at whatever value it already held. A null
            ' OpnJobID, by contrast, is set to an empty string.
            If IsDBNull(rsTemp.Fields("TrackingID").Value) = False Then
                OpnItmInfo.udtItmJobIdRef(i).TrackingID = rsTemp.Fields("TrackingID").Value
            End If
            If IsDBNull(rsTemp.Fields("OpnJobID").Value) = False Then
                OpnItmInfo.udtItmJobIdRef(i).OpnJobID = rsTemp.Fields("OpnJobID").Value
            Else
                OpnItmInfo.udtItmJobIdRef(i).OpnJobID = ""
            End If


            ' SrNo keeps the stored value here, unlike the bundle loader, which renumbers its
            ' entries by position.
            OpnItmInfo.udtItmJobIdRef(i).SrNo = rsTemp.Fields("SrNo").Value


            OpnItmInfo.udtItmJobIdRef(i).MasterCode1 = rsTemp.Fields("MasterCode1").Value
            OpnItmInfo.udtItmJobIdRef(i).MasterCode2 = rsTemp.Fields("MasterCode2").Value
            OpnItmInfo.udtItmJobIdRef(i).MasterCode3 = rsTemp.Fields("MasterCode3").Value

            ' The column is named DueDated, but it fills the DueDate field.
            OpnItmInfo.udtItmJobIdRef(i).DueDate = rsTemp.Fields("DueDated").Value


            OpnItmInfo.udtItmJobIdRef(i).ProcessID = rsTemp.Fields("ProcessID").Value

            ' The generic columns v1 to v19 are mapped one by one, by name, onto the tag, main,
            ' alternate and sub quantity and unit fields, list prices, conversion factors, the
            ' total amount and the wastage fields.
            OpnItmInfo.udtItmJobIdRef(i).TagQty = rsTemp.Fields("v1").Value
            OpnItmInfo.udtItmJobIdRef(i).TagUnit = rsTemp.Fields("v2").Value
            OpnItmInfo.udtItmJobIdRef(i).MainQty = rsTemp.Fields("v3").Value
            OpnItmInfo.udtItmJobIdRef(i).MainUnit = rsTemp.Fields("v4").Value
            OpnItmInfo.udtItmJobIdRef(i).ListPriceMU = rsTemp.Fields("v5").Value
            OpnItmInfo.udtItmJobIdRef(i).ConFAU = rsTemp.Fields("v6").Value
            OpnItmInfo.udtItmJobIdRef(i).ConFTypeAU = rsTemp.Fields("v7").Value
            OpnItmInfo.udtItmJobIdRef(i).AltQty = rsTemp.Fields("v8").Value
            OpnItmInfo.udtItmJobIdRef(i).AltUnit = rsTemp.Fields("v9").Value
            OpnItmInfo.udtItmJobIdRef(i).ListPriceAU = rsTemp.Fields("v10").Value
            OpnItmInfo.udtItmJobIdRef(i).ConFSU = rsTemp.Fields("v11").Value
            OpnItmInfo.udtItmJobIdRef(i).ConFTypeSU = rsTemp.Fields("v12").Value
            OpnItmInfo.udtItmJobIdRef(i).SubQty = rsTemp.Fields("v13").Value
            OpnItmInfo.udtItmJobIdRef(i).SubUnit = rsTemp.Fields("v14").Value
            OpnItmInfo.udtItmJobIdRef(i).TotalAmt = rsTemp.Fields("v15").Value
            OpnItmInfo.udtItmJobIdRef(i).WastagePer = rsTemp.Fields("v16").Value
            OpnItmInfo.udtItmJobIdRef(i).WastageQty = rsTemp.Fields("v17").Value
            OpnItmInfo.udtItmJobIdRef(i).WastageAmt = rsTemp.Fields("v18").Value
            OpnItmInfo.udtItmJobIdRef(i).ListPriceSU = rsTemp.Fields("v19").Value

            OpnItmInfo.udtItmJobIdRef(i).Remarks = rsTemp.Fields("Remarks").Value

            OpnItmInfo.udtItmJobIdRef(i).Rectype = rsTemp.Fields("RecType").Value
            OpnItmInfo.udtItmJobIdRef(i).EnablePara = rsTemp.Fields("EnableParaBom").Value
            ' Each of the five parameter columns is copied only when it is not null. A null leaves
            ' the previous field value in place.
            If IsDBNull(rsTemp.Fields("Para1").Value) = False Then
                OpnItmInfo.udtItmJobIdRef(i).Par1 = rsTemp.Fields("Para1").Value
            End If
            If IsDBNull(rsTemp.Fields("Para2").Value) = False Then
                OpnItmInfo.udtItmJobIdRef(i).Par2 = rsTemp.Fields("Para2").Value
            End If
            If IsDBNull(rsTemp.Fields("Para3").Value) = False Then
                OpnItmInfo.udtItmJobIdRef(i).Par3 = rsTemp.Fields("Para3").Value
            End If
            If IsDBNull(rsTemp.Fields("Para4").Value) = False Then
                OpnItmInfo.udtItmJobIdRef(i).Par4 = rsTemp.Fields("Para4").Value
            End If
            If IsDBNull(rsTemp.Fields("Para5").Value) = False Then
                OpnItmInfo.udtItmJobIdRef(i).Par5 = rsTemp.Fields("Para5").Value
            End If

            i = i + 1
            rsTemp.MoveNext()
        Loop
        ' The recordset is closed only after the loop reaches EOF.
        rsTemp.Close()
    End Sub

    ''' <summary>
    ''' Loads the bundle rows for one grid row and bin into OpnItmInfo.udtItmBundleRef. BinCode is
    ''' taken by reference but is only read.
    ''' </summary>
    Private Sub GetBundleDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        ' When bundles are disabled in configuration, the method returns before querying, and the
        ' bundle array is not touched.
        If GlobalConstant.ConfInventoryVij.EnableBundle = False Then
            Exit Sub
        End If
        Dim i As Integer
        Dim rsTemp As ADODB.Recordset
        Dim strSql As String
        rsTemp = New ADODB.Recordset
        ' MasterBundle identifies the grid row by GridSN rather than ItemSrNo. It is still matched
        ' against the 1-based row number.
        strSql = "SELECT *  FROM MasterBundle  where " & _
            " FormID = '" & FormID & _
            "' and  GridSN = " & GridRowIndex + 1 & " and " & _
            " vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        i = 0
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        Do While rsTemp.EOF = False

            ReDim Preserve OpnItmInfo.udtItmBundleRef(0 To i + 1)

            OpnItmInfo.udtItmBundleRef(i).Vchcode = ModVchCode
            ' The stored voucher type is always 9, whatever InventryVchtype was used in the
            ' filter. GridSN is always set to 1, regardless of which grid row was loaded.
            OpnItmInfo.udtItmBundleRef(i).Vchtype = 9
            OpnItmInfo.udtItmBundleRef(i).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmBundleRef(i).GridSN = 1
            OpnItmInfo.udtItmBundleRef(i).VchItemSrno = rsTemp.Fields("VchItemSrno").Value
            OpnItmInfo.udtItmBundleRef(i).Dated = rsTemp.Fields("Dated").Value
            OpnItmInfo.udtItmBundleRef(i).ItemCode = rsTemp.Fields("ItemCode").Value
            OpnItmInfo.udtItmBundleRef(i).MCCode = rsTemp.Fields("MCCode").Value
            OpnItmInfo.udtItmBundleRef(i).BinCode = rsTemp.Fields("BINCode").Value
            OpnItmInfo.udtItmBundleRef(i).MainUnit = rsTemp.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleRef(i).AltUnit = rsTemp.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleRef(i).SubUnit = rsTemp.Fields("SubUnit").Value

            ' SrNo is renumbered from the entry's position: the first row read gets 1, the second
            ' gets 2. The stored Srno still decides the order through the ORDER BY.
            OpnItmInfo.udtItmBundleRef(i).SrNo = i + 1
            OpnItmInfo.udtItmBundleRef(i).GridItemCode = rsTemp.Fields("GridItemCode").Value
            OpnItmInfo.udtItmBundleRef(i).MRP = rsTemp.Fields("GrdTag_MRP").Value
            OpnItmInfo.udtItmBundleRef(i).MainQty = rsTemp.Fields("MainQty").Value
            OpnItmInfo.udtItmBundleRef(i).AltQty = rsTemp.Fields("AltQty").Value
            OpnItmInfo.udtItmBundleRef(i).SubQty = rsTemp.Fields("SubQty").Value
            OpnItmInfo.udtItmBundleRef(i).MainUnit = rsTemp.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleRef(i).AltUnit = rsTemp.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleRef(i).SubUnit = rsTemp.Fields("SubUnit").Value
            ' Main, alternate and sub prices, the two conversion factors, and v1 to v3 go through
            ' KPCurrencyFormat with 2 before being stored. List prices, discount, markup and the
            ' notional and grid amounts are stored as read.
            OpnItmInfo.udtItmBundleRef(i).MainPrice = GlobalConstant.KPCurrencyFormat(rsTemp.Fields("MainPrice").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).AltPrice = GlobalConstant.KPCurrencyFormat(rsTemp.Fields("AltPrice").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).SubPrice = GlobalConstant.KPCurrencyFormat(rsTemp.Fields("SubPrice").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).ConFAU = GlobalConstant.KPCurrencyFormat(rsTemp.Fields("ConFAU").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).ConFSU = GlobalConstant.KPCurrencyFormat(rsTemp.Fields("ConFSU").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).ConFTypeAU = rsTemp.Fields("ConFTypeAU").Value
            OpnItmInfo.udtItmBundleRef(i).ConFTypeSU = rsTemp.Fields("ConFTypeSU").Value
            OpnItmInfo.udtItmBundleRef(i).ListPriceMU = rsTemp.Fields("ListPriceMU").Value
            OpnItmInfo.udtItmBundleRef(i).ListPriceAU = rsTemp.Fields("ListPriceAU").Value
            OpnItmInfo.udtItmBundleRef(i).ListPriceSU = rsTemp.Fields("ListPriceSU").Value
            OpnItmInfo.udtItmBundleRef(i).Discount = rsTemp.Fields("Discount").Value
            OpnItmInfo.udtItmBundleRef(i).Markup = rsTemp.Fields("Markup").Value
            OpnItmInfo.udtItmBundleRef(i).LotUID = rsTemp.Fields("LotUID").Value
            OpnItmInfo.udtItmBundleRef(i).NotionalPer = rsTemp.Fields("NotionalPer").Value
            OpnItmInfo.udtItmBundleRef(i).NotionalAmt = rsTemp.Fields("NotionalAmt").Value
            OpnItmInfo.udtItmBundleRef(i).GrdTag_GrdPrice = rsTemp.Fields("GrdTag_GrdPrice").Value
            OpnItmInfo.udtItmBundleRef(i).GrdTag_GrdAmount = rsTemp.Fields("GrdTag_GrdAmount").Value
            OpnItmInfo.udtItmBundleRef(i).v1 = GlobalConstant.KPCurrencyFormat(rsTemp.Fields("v1").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).v2 = GlobalConstant.KPCurrencyFormat(rsTemp.Fields("v2").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).v3 = GlobalConstant.KPCurrencyFormat(rsTemp.Fields("v3").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).GrdTag_Narration = rsTemp.Fields("GrdTag_Narration").Value

            i = i + 1
            rsTemp.MoveNext()
        Loop
        rsTemp.Close()
    End Sub

    ''' <summary>
    ''' Loads the bundle lot/UID rows for one grid row and bin into
    ''' OpnItmInfo.udtItmBundleUID_LotRef, then fills each lot entry further by calling
    ''' GetBundleDetailsfromLotID.
    ''' </summary>
    Private Sub GetBundleUIDDetails(ByVal GridRowIndex As Integer, _
                                    ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtVchItemMCBin, _
                                    ByRef BinCode As Long)
        ' The same bundle switch as in GetBundleDetails applies: when it is off, nothing is
        ' queried and the lot array stays unchanged.
        If GlobalConstant.ConfInventoryVij.EnableBundle = False Then
            Exit Sub
        End If
        Dim i As Integer
        Dim rsTemp As ADODB.Recordset
        Dim strSql As String
        rsTemp = New ADODB.Recordset
        ' BundleUID uses ItemSrno for the grid row. The filter adds 1 to the row index in the same
        ' way as the other loaders.
        strSql = "SELECT *  FROM BundleUID  where " & _
            " FormID = '" & FormID & _
            "' and  ItemSrno = " & GridRowIndex + 1 & " and " & _
            " vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        i = 0
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        Do While rsTemp.EOF = False

            ReDim Preserve OpnItmInfo.udtItmBundleUID_LotRef(0 To i + 1)

            OpnItmInfo.udtItmBundleUID_LotRef(i).Vchcode = ModVchCode
            ' Every loaded lot is stamped with voucher type 9 and Method "New", whatever the
            ' stored row holds.
            OpnItmInfo.udtItmBundleUID_LotRef(i).Vchtype = 9
            OpnItmInfo.udtItmBundleUID_LotRef(i).Method = "New"
            OpnItmInfo.udtItmBundleUID_LotRef(i).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmBundleUID_LotRef(i).Dated = rsTemp.Fields("Dated").Value
            ' In BundleUID, MasterCode1 supplies the item code and MasterCode2 supplies the MC
            ' code.
            OpnItmInfo.udtItmBundleUID_LotRef(i).ItemCode = rsTemp.Fields("MasterCode1").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).MCCode = rsTemp.Fields("MasterCode2").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).BinCode = rsTemp.Fields("BINCode").Value
            ' Because of the filter, ItemSrno here always equals GridRowIndex + 1. GridSN
            ' therefore records the actual grid row, not the constant 1 that GetBundleDetails
            ' uses.
            OpnItmInfo.udtItmBundleUID_LotRef(i).GridSN = rsTemp.Fields("ItemSrno").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).SrNo = rsTemp.Fields("Srno").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).MainQty = rsTemp.Fields("MainQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).AltQty = rsTemp.Fields("AltQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).SubQty = rsTemp.Fields("SubQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).MRP = rsTemp.Fields("MRP").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).SalePrice1 = rsTemp.Fields("SalePrice1").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).SalePrice2 = rsTemp.Fields("SalePrice2").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).SalePrice3 = rsTemp.Fields("SalePrice3").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).Narration = rsTemp.Fields("Narration").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).LotUID = rsTemp.Fields("LotUID").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).LotAutoNo = rsTemp.Fields("LotAutoNo").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).ConFAU = rsTemp.Fields("ConFAU").Value

            OpnItmInfo.udtItmBundleUID_LotRef(i).ListPriceMU = rsTemp.Fields("ListPriceMU").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).ListPriceAU = rsTemp.Fields("ListPriceAU").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).ListPriceSU = rsTemp.Fields("ListPriceSU").Value

            OpnItmInfo.udtItmBundleUID_LotRef(i).AmountMU = rsTemp.Fields("AmountMU").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).AmountAU = rsTemp.Fields("AmountAU").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).AmountSU = rsTemp.Fields("AmountSU").Value

            ' The element just filled is passed to GetBundleDetailsfromLotID with the same grid
            ' row and bin code, once for each lot row, before moving to the next record.
            GetBundleDetailsfromLotID(GridRowIndex, OpnItmInfo.udtItmBundleUID_LotRef(i), BinCode)

            i = i + 1
            rsTemp.MoveNext()
        Loop
        ' The recordset is closed after all lots, and their nested lookups, have been processed.
        rsTemp.Close()
    End Sub
End Class
