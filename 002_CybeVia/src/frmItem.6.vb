' Loads an item's stored detail rows from the database into the in-memory structures used by the
' item form. Three routines take a bin code. Each selects every row with that bin code from the
' batch, parameter or MRP-wise detail table, in Srno order, and copies each row column by column
' into the matching array of the opening-item structure passed by reference. The fourth routine
' reads the serial-number settings table into a single settings structure. Each routine opens its
' own recordset through C_EQ.RunTmpSqlQueryExecute, walks it to EOF and closes it, so no recordset
' is shared between calls.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports ADODB
Imports GALRAZO.MasterConfig
Imports GALRAZO.FormControlConstants

Imports GlobalConstant
Imports GALRAZO.CommonFunctions
Imports GALRAZO.SharedVariables_Manager
Imports System.Security.Cryptography
Imports BarcodeLib


Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills OpnItmInfo.udtItemBatchRef with one element per BatchDetails row for the given bin.
    ''' The array grows one row at a time with ReDim Preserve to an upper bound of Cls + 1. For
    ''' three rows the bounds go 1, 2, 3, so row i lands at index i and the array ends with one
    ''' default element after the last row. When the query returns no rows, the array is never
    ''' resized and keeps whatever the caller passed in.
    ''' </summary>
    Private Sub GetBatchNumberDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As udtMasterOpnItemMCBin, ByRef BinCode As Long)
        Dim TempQueryRef As Recordset
        Dim Cls As Integer
        Dim TmpIsNullCheck As Boolean
        Dim Strsql As String

        TempQueryRef = New Recordset
        ' BinCode is a Long, so it is concatenated into the WHERE clause as plain digits. The
        ' ORDER BY Srno sets the order of the array elements.
        Strsql = "SELECT *  FROM BatchDetails   where BinCode = " & BinCode & " order by Srno "

        Cls = 0
        ' The Recordset created just above is replaced by the one this call returns, and that
        ' returned recordset is the one walked and closed here.
        TempQueryRef = C_EQ.RunTmpSqlQueryExecute(Strsql, 1)
        Do While Not TempQueryRef.EOF
            ' ReDim Preserve keeps the elements already filled. It leaves index Cls present (it
            ' may already exist as the trailing spare from the previous pass), then adds one more
            ' slot beyond it.
            ReDim Preserve OpnItmInfo.udtItemBatchRef(Cls + 1)
            OpnItmInfo.udtItemBatchRef(Cls).Vchcode = TempQueryRef.Fields("Vchcode").Value
            OpnItmInfo.udtItemBatchRef(Cls).Vchtype = TempQueryRef.Fields("Vchtype").Value

            OpnItmInfo.udtItemBatchRef(Cls).Vchtype = TempQueryRef.Fields("Vchtype").Value
            OpnItmInfo.udtItemBatchRef(Cls).Method = TempQueryRef.Fields("Method").Value
            OpnItmInfo.udtItemBatchRef(Cls).VchNo = TempQueryRef.Fields("VchNo").Value
            ' Dated does not come from the row. Every batch element gets the company's
            ' financial-year start date, formatted as a dd-MM-yyyy string. So all batches of a bin
            ' show the same date regardless of what the table holds.
            OpnItmInfo.udtItemBatchRef(Cls).Dated = Format(NewGlobalConstant.CompanyInfoIxdatix.FYBegin, "dd-MM-yyyy")
            ' The expiry and manufacturing dates are stored as text in the fixed dd-MM-yyyy
            ' pattern: two-digit day and month, four-digit year, separated by hyphens.
            OpnItmInfo.udtItemBatchRef(Cls).ExpDated = Format(TempQueryRef.Fields("ExpDated").Value, "dd-MM-yyyy")
            OpnItmInfo.udtItemBatchRef(Cls).MfgDated = Format(TempQueryRef.Fields("MfgDated").Value, "dd-MM-yyyy")
            OpnItmInfo.udtItemBatchRef(Cls).BatchNo = TempQueryRef.Fields("BatchNo").Value
            OpnItmInfo.udtItemBatchRef(Cls).MasterCode1 = TempQueryRef.Fields("MasterCode1").Value
            OpnItmInfo.udtItemBatchRef(Cls).MasterCode2 = TempQueryRef.Fields("MasterCode2").Value
            OpnItmInfo.udtItemBatchRef(Cls).BinCode = TempQueryRef.Fields("Bincode").Value
            OpnItmInfo.udtItemBatchRef(Cls).ItemSrno = TempQueryRef.Fields("ItemSrno").Value
            OpnItmInfo.udtItemBatchRef(Cls).Srno = TempQueryRef.Fields("Srno").Value
            OpnItmInfo.udtItemBatchRef(Cls).MainQty = TempQueryRef.Fields("MainQty").Value
            OpnItmInfo.udtItemBatchRef(Cls).MainPrice = TempQueryRef.Fields("MainPrice").Value
            OpnItmInfo.udtItemBatchRef(Cls).AltQty = TempQueryRef.Fields("AltQty").Value
            OpnItmInfo.udtItemBatchRef(Cls).AltPrice = TempQueryRef.Fields("AltPrice").Value
            OpnItmInfo.udtItemBatchRef(Cls).SubQty = TempQueryRef.Fields("SubQty").Value
            OpnItmInfo.udtItemBatchRef(Cls).SubPrice = TempQueryRef.Fields("SubPrice").Value
            OpnItmInfo.udtItemBatchRef(Cls).MRP = TempQueryRef.Fields("MRP").Value
            OpnItmInfo.udtItemBatchRef(Cls).SalePrice1 = TempQueryRef.Fields("SalePrice1").Value
            OpnItmInfo.udtItemBatchRef(Cls).SalePrice2 = TempQueryRef.Fields("SalePrice2").Value
            OpnItmInfo.udtItemBatchRef(Cls).SalePrice3 = TempQueryRef.Fields("SalePrice3").Value
            OpnItmInfo.udtItemBatchRef(Cls).ListPrice = TempQueryRef.Fields("ListPrice").Value
            OpnItmInfo.udtItemBatchRef(Cls).Discount = TempQueryRef.Fields("Discount").Value
            OpnItmInfo.udtItemBatchRef(Cls).Markup = TempQueryRef.Fields("Markup").Value
            OpnItmInfo.udtItemBatchRef(Cls).GrdPrice = TempQueryRef.Fields("GrdPrice").Value
            OpnItmInfo.udtItemBatchRef(Cls).GrdAmount = TempQueryRef.Fields("GrdAmount").Value
            OpnItmInfo.udtItemBatchRef(Cls).Narration = TempQueryRef.Fields("Narration").Value

            ' Only the two drug licence columns are guarded against DBNull. When one is null, the
            ' assignment is skipped and the field keeps whatever the element already held. For a
            ' slot newly added by ReDim Preserve, that is the type's default value.
            TmpIsNullCheck = IsDBNull(TempQueryRef.Fields("DrugLic1").Value)
            If TmpIsNullCheck = False Then OpnItmInfo.udtItemBatchRef(Cls).DrugLic1 = TempQueryRef.Fields("DrugLic1").Value

            TmpIsNullCheck = IsDBNull(TempQueryRef.Fields("DrugLic2").Value)
            If TmpIsNullCheck = False Then OpnItmInfo.udtItemBatchRef(Cls).DrugLic2 = TempQueryRef.Fields("DrugLic2").Value


            OpnItmInfo.udtItemBatchRef(Cls).ManufactureName = TempQueryRef.Fields("ManufactureName").Value

            OpnItmInfo.udtItemBatchRef(Cls).SupplierName = TempQueryRef.Fields("SupplierName").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc1 = TempQueryRef.Fields("Desc1").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc2 = TempQueryRef.Fields("Desc2").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc3 = TempQueryRef.Fields("Desc3").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc4 = TempQueryRef.Fields("Desc4").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc5 = TempQueryRef.Fields("Desc5").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc6 = TempQueryRef.Fields("Desc6").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc7 = TempQueryRef.Fields("Desc7").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc8 = TempQueryRef.Fields("Desc8").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc9 = TempQueryRef.Fields("Desc9").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc10 = TempQueryRef.Fields("Desc10").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc11 = TempQueryRef.Fields("Desc11").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc12 = TempQueryRef.Fields("Desc12").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc13 = TempQueryRef.Fields("Desc13").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc14 = TempQueryRef.Fields("Desc14").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc15 = TempQueryRef.Fields("Desc15").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc16 = TempQueryRef.Fields("Desc16").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc17 = TempQueryRef.Fields("Desc17").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc18 = TempQueryRef.Fields("Desc18").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc19 = TempQueryRef.Fields("Desc19").Value
            OpnItmInfo.udtItemBatchRef(Cls).Desc20 = TempQueryRef.Fields("Desc20").Value
            ' The lower-case column names v1 to v5 match the V1 to V5 fields. ADO field lookup by
            ' name is not case-sensitive.
            OpnItmInfo.udtItemBatchRef(Cls).V1 = TempQueryRef.Fields("v1").Value
            OpnItmInfo.udtItemBatchRef(Cls).V2 = TempQueryRef.Fields("v2").Value
            OpnItmInfo.udtItemBatchRef(Cls).V3 = TempQueryRef.Fields("v3").Value
            OpnItmInfo.udtItemBatchRef(Cls).V4 = TempQueryRef.Fields("v4").Value
            OpnItmInfo.udtItemBatchRef(Cls).V5 = TempQueryRef.Fields("v5").Value
            ' The AutoNumber field is filled from the column named AutoNo, not from a column named
            ' AutoNumber.
            OpnItmInfo.udtItemBatchRef(Cls).AutoNumber = TempQueryRef.Fields("AutoNo").Value
            Cls = Cls + 1
            TempQueryRef.MoveNext()
        Loop
        TempQueryRef.Close()


    End Sub

    ''' <summary>
    ''' Fills OpnItmInfo.udtItmParameterRef from ItemParameterDetails for the given bin, using the
    ''' same grow-by-one pattern as the batch loader. After n rows the upper bound is n, with a
    ''' trailing default element. With no rows, the caller's array is left untouched.
    ''' </summary>
    Private Sub GetParameterDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As udtMasterOpnItemMCBin, ByRef BinCode As Long)
        Dim TempQueryRef As Recordset
        Dim Cls As Integer
        Dim Strsql As String

        TempQueryRef = New Recordset
        Strsql = "SELECT *  FROM ItemParameterDetails   where BinCode = " & BinCode & "   order by Srno "

        Cls = 0
        TempQueryRef = C_EQ.RunTmpSqlQueryExecute(Strsql, 1)
        Do While Not TempQueryRef.EOF
            ReDim Preserve OpnItmInfo.udtItmParameterRef(Cls + 1)
            OpnItmInfo.udtItmParameterRef(Cls).Vchcode = TempQueryRef.Fields("Vchcode").Value
            OpnItmInfo.udtItmParameterRef(Cls).Vchtype = TempQueryRef.Fields("Vchtype").Value
            OpnItmInfo.udtItmParameterRef(Cls).Rectype = TempQueryRef.Fields("Rectype").Value
            OpnItmInfo.udtItmParameterRef(Cls).VchNo = TempQueryRef.Fields("VchNo").Value
            ' Unlike the batch loader, Dated is read from the row itself. Each of the four date
            ' columns is turned into a dd-MM-yyyy string.
            OpnItmInfo.udtItmParameterRef(Cls).Dated = Format(TempQueryRef.Fields("Dated").Value, "dd-MM-yyyy")
            OpnItmInfo.udtItmParameterRef(Cls).VchDate = Format(TempQueryRef.Fields("VchDate").Value, "dd-MM-yyyy")
            ' Several structure fields are filled from columns with different names: ManuFacDate
            ' from MfgDated and ExpiryDate from ExpDated. Further down, SupplierName comes from
            ' Supplier, TargetMcCode from TargetMC, TargetBinCode from TargetBin, and HSNCode from
            ' HSNNo. A schema change must follow these pairings.
            OpnItmInfo.udtItmParameterRef(Cls).ManuFacDate = Format(TempQueryRef.Fields("MfgDated").Value, "dd-MM-yyyy")
            OpnItmInfo.udtItmParameterRef(Cls).ExpiryDate = Format(TempQueryRef.Fields("ExpDated").Value, "dd-MM-yyyy")
            OpnItmInfo.udtItmParameterRef(Cls).BatchNo = TempQueryRef.Fields("BatchNo").Value
            OpnItmInfo.udtItmParameterRef(Cls).ItemCode = TempQueryRef.Fields("ItemCode").Value
            OpnItmInfo.udtItmParameterRef(Cls).MasterCode1 = TempQueryRef.Fields("MasterCode1").Value
            OpnItmInfo.udtItmParameterRef(Cls).MasterCode2 = TempQueryRef.Fields("MasterCode2").Value
            OpnItmInfo.udtItmParameterRef(Cls).BinCode = TempQueryRef.Fields("BinCode").Value
            OpnItmInfo.udtItmParameterRef(Cls).ItemSrno = TempQueryRef.Fields("ItemSrno").Value
            OpnItmInfo.udtItmParameterRef(Cls).Srno = TempQueryRef.Fields("Srno").Value
            OpnItmInfo.udtItmParameterRef(Cls).MainQty = TempQueryRef.Fields("MainQty").Value
            OpnItmInfo.udtItmParameterRef(Cls).MainPrice = TempQueryRef.Fields("MainPrice").Value
            OpnItmInfo.udtItmParameterRef(Cls).AltQty = TempQueryRef.Fields("AltQty").Value
            OpnItmInfo.udtItmParameterRef(Cls).AltPrice = TempQueryRef.Fields("AltPrice").Value
            OpnItmInfo.udtItmParameterRef(Cls).SubQty = TempQueryRef.Fields("SubQty").Value
            OpnItmInfo.udtItmParameterRef(Cls).SubPrice = TempQueryRef.Fields("SubPrice").Value
            OpnItmInfo.udtItmParameterRef(Cls).MRP = TempQueryRef.Fields("MRP").Value
            OpnItmInfo.udtItmParameterRef(Cls).SalePrice1 = TempQueryRef.Fields("SalePrice1").Value
            OpnItmInfo.udtItmParameterRef(Cls).SalePrice2 = TempQueryRef.Fields("SalePrice2").Value
            OpnItmInfo.udtItmParameterRef(Cls).SalePrice3 = TempQueryRef.Fields("SalePrice3").Value
            OpnItmInfo.udtItmParameterRef(Cls).Narration = TempQueryRef.Fields("Narration").Value
            OpnItmInfo.udtItmParameterRef(Cls).Para1 = TempQueryRef.Fields("Para1").Value
            OpnItmInfo.udtItmParameterRef(Cls).Para2 = TempQueryRef.Fields("Para2").Value
            OpnItmInfo.udtItmParameterRef(Cls).Para3 = TempQueryRef.Fields("Para3").Value
            OpnItmInfo.udtItmParameterRef(Cls).Para4 = TempQueryRef.Fields("Para4").Value
            OpnItmInfo.udtItmParameterRef(Cls).Para5 = TempQueryRef.Fields("Para5").Value
            OpnItmInfo.udtItmParameterRef(Cls).ListPrice = TempQueryRef.Fields("ListPrice").Value
            OpnItmInfo.udtItmParameterRef(Cls).Discount = TempQueryRef.Fields("Discount").Value
            OpnItmInfo.udtItmParameterRef(Cls).Markup = TempQueryRef.Fields("Markup").Value
            OpnItmInfo.udtItmParameterRef(Cls).Amount = TempQueryRef.Fields("Amount").Value
            ' BCN and AutoBCN are copied as two separate values, with no check relating one to the
            ' other.
            OpnItmInfo.udtItmParameterRef(Cls).BCN = TempQueryRef.Fields("BCN").Value
            OpnItmInfo.udtItmParameterRef(Cls).AutoBCN = TempQueryRef.Fields("AutoBCN").Value
            OpnItmInfo.udtItmParameterRef(Cls).LotNo = TempQueryRef.Fields("LotNo").Value
            OpnItmInfo.udtItmParameterRef(Cls).SupplierName = TempQueryRef.Fields("Supplier").Value
            OpnItmInfo.udtItmParameterRef(Cls).TargetMcCode = TempQueryRef.Fields("TargetMC").Value
            OpnItmInfo.udtItmParameterRef(Cls).TargetBinCode = TempQueryRef.Fields("TargetBin").Value
            OpnItmInfo.udtItmParameterRef(Cls).HSNCode = TempQueryRef.Fields("HSNNo").Value
            OpnItmInfo.udtItmParameterRef(Cls).TrackingID = TempQueryRef.Fields("TrackingID").Value

            Cls = Cls + 1
            TempQueryRef.MoveNext()
        Loop
        TempQueryRef.Close()

    End Sub

    ''' <summary>
    ''' Fills OpnItmInfo.udtItmMRPWiseRef from ItemMRPWiseDetails for the given bin. It uses the
    ''' same one-slot-ahead ReDim Preserve growth, so n rows leave an upper bound of n and zero rows
    ''' leave the array as passed. This table has no MasterCode2 column mapped, unlike the other two
    ''' loaders.
    ''' </summary>
    Private Sub GetMRPWiseDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As udtMasterOpnItemMCBin, ByRef BinCode As Long)
        Dim TempQueryRef As Recordset
        Dim Cls As Integer
        Dim Strsql As String

        TempQueryRef = New Recordset
        Strsql = "SELECT *  FROM ItemMRPWiseDetails   where BinCode = " & BinCode & "   order by Srno "

        Cls = 0
        TempQueryRef = C_EQ.RunTmpSqlQueryExecute(Strsql, 1)
        Do While Not TempQueryRef.EOF
            ReDim Preserve OpnItmInfo.udtItmMRPWiseRef(Cls + 1)
            OpnItmInfo.udtItmMRPWiseRef(Cls).Vchcode = TempQueryRef.Fields("Vchcode").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).Vchtype = TempQueryRef.Fields("Vchtype").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).Rectype = TempQueryRef.Fields("Rectype").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).VchNo = TempQueryRef.Fields("VchNo").Value
            ' Both dates are copied from the row and stored as dd-MM-yyyy strings.
            OpnItmInfo.udtItmMRPWiseRef(Cls).Dated = Format(TempQueryRef.Fields("Dated").Value, "dd-MM-yyyy")
            OpnItmInfo.udtItmMRPWiseRef(Cls).VchDate = Format(TempQueryRef.Fields("VchDate").Value, "dd-MM-yyyy")
            OpnItmInfo.udtItmMRPWiseRef(Cls).ItemCode = TempQueryRef.Fields("ItemCode").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).MasterCode1 = TempQueryRef.Fields("MasterCode1").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).BinCode = TempQueryRef.Fields("BinCode").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).ItemSrno = TempQueryRef.Fields("ItemSrno").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).Srno = TempQueryRef.Fields("Srno").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).MainQty = TempQueryRef.Fields("MainQty").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).MainPrice = TempQueryRef.Fields("MainPrice").Value

            OpnItmInfo.udtItmMRPWiseRef(Cls).AltQty = TempQueryRef.Fields("AltQty").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).AltPrice = TempQueryRef.Fields("AltPrice").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).SubQty = TempQueryRef.Fields("SubQty").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).SubPrice = TempQueryRef.Fields("SubPrice").Value

            OpnItmInfo.udtItmMRPWiseRef(Cls).MRP = TempQueryRef.Fields("MRP").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).SalePrice1 = TempQueryRef.Fields("SalePrice1").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).SalePrice2 = TempQueryRef.Fields("SalePrice2").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).SalePrice3 = TempQueryRef.Fields("SalePrice3").Value
            ' Amount and Price have no columns of their own. They are copied from V3 and V4, which
            ' are also stored in the V3 and V4 fields below. So each element carries each of those
            ' two values twice.
            OpnItmInfo.udtItmMRPWiseRef(Cls).Amount = TempQueryRef.Fields("V3").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).Price = TempQueryRef.Fields("V4").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).V1 = TempQueryRef.Fields("V1").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).V2 = TempQueryRef.Fields("V2").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).V3 = TempQueryRef.Fields("V3").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).V4 = TempQueryRef.Fields("V4").Value
            OpnItmInfo.udtItmMRPWiseRef(Cls).V5 = TempQueryRef.Fields("V5").Value
            ' Cls counts rows read so far and is also the index of the next element to fill.
            Cls = Cls + 1
            TempQueryRef.MoveNext()
        Loop
        TempQueryRef.Close()

    End Sub

    ''' <summary>
    ''' Reads the serial-number settings into udtItmSrno. Unlike the other loaders, it writes fixed
    ''' fields rather than growing an array. With zero rows the structure is left exactly as the
    ''' caller passed it.
    ''' </summary>
    Private Sub GetItemSrnoDetails(ByRef udtItmSrno As udtItemSerialNoSetting)
        Dim TempQueryRef As Recordset
        Dim Cls As Integer
        Dim Strsql As String

        TempQueryRef = New Recordset
        ' There is no WHERE or ORDER BY. Every row of the table is read, and the database decides
        ' the order in which rows arrive.
        Strsql = "SELECT *  FROM MasterSerialNumer  "

        Cls = 0
        TempQueryRef = C_EQ.RunTmpSqlQueryExecute(Strsql, 1)
        Do While Not TempQueryRef.EOF

            ' Each pass overwrites the same fields, so with several rows the settings end up
            ' holding the values of the last row returned.
            udtItmSrno.startingNumber = TempQueryRef.Fields("startingNumber").Value

            udtItmSrno.RenumberFrequency = TempQueryRef.Fields("RenumberFrequency").Value
            udtItmSrno.structureName = TempQueryRef.Fields("structureName").Value
            udtItmSrno.PurchaseMonth = TempQueryRef.Fields("PurchaseMonth").Value
            udtItmSrno.SaleMonth = TempQueryRef.Fields("SaleMonth").Value
            udtItmSrno.InstallationMonth = TempQueryRef.Fields("InstallationMonth").Value
            udtItmSrno.TrackPurchase = TempQueryRef.Fields("TrackPurchase").Value

            udtItmSrno.ItemSerialType = TempQueryRef.Fields("ItemSerialType").Value
            udtItmSrno.TrackSale = TempQueryRef.Fields("TrackSale").Value
            udtItmSrno.TrackInstallation = TempQueryRef.Fields("TrackInstallation").Value
            ' Cls is incremented per row, but no field is indexed by it.
            Cls = Cls + 1
            TempQueryRef.MoveNext()
        Loop
        ' The recordset is closed only after the loop reaches EOF.
        TempQueryRef.Close()

    End Sub

End Class
