' Copies item parameter rows from an earlier voucher into VchItemParameterDetails under the
' voucher this form is saving, which is identified by ModVchCode and InventryVchtype. One routine
' reads FGParameterDetails and builds each INSERT from a list of column/value pairs; it takes the
' dates, party and material centre from vchData and sets the prices to zero. The other reads
' ItemParameterDetails and writes each INSERT as one literal string; it keeps the source row's
' dates and prices but replaces the quantities with those passed in. Both run one INSERT per
' source row and read ModVchCode, vchData and FormID, so that form state must be set before either
' is called.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports GALRAZO.I_UserDefinedTypes
Imports GALRAZO.InventryVoucherUDT
Imports ADODB
Imports System.Drawing.Printing

Partial Public Class frmJobCardCreation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each FGParameterDetails row of the given source voucher and item serial, inserts one
    ''' VchItemParameterDetails row that belongs to the current voucher. MRP, SalePrice1-3,
    ''' quantities, lot, tracking ID, narration and Para1-Para5 come from each source row, and the
    ''' voucher fields come from form state. Each row is inserted as soon as it is built, so a
    ''' failure part-way leaves the earlier inserts already executed and jumps to ErrorHandler.
    ''' </summary>
    Private Sub InsertRefParameter_JobworkIn(ByRef ItmSrNo As Integer, ByRef SrNo As Integer, ByRef VchCode As Long, ByRef MainQty As Double, ByRef AltQty As Double, ByRef SubQty As Double)
        ON ERROR GOTO ERRH
        DIM Qry AS String, RstItmPara AS ADODB.Recordset, TempQry AS String
        ' Holds ordered column/value pairs and is cleared and refilled for each row. The INSERT's
        ' column list and values list are both read from it in the same order, so each value lands
        ' under its own column.
        Dim VPara As New List(Of Galaxy)
        RstItmPara = New ADODB.Recordset
        
        ' VchCode is a single Long, so the IN list always holds one code.
        Qry = "select * from FGParameterDetails where   vchcode in ( " & VchCode & ") and ItemSrno =  " & ItmSrNo
        RstItmPara = GlobalConstant.C_EQ.RunSqlQueryReturn(Qry, 1)
        Dim Inc As Integer, Tmpcnt As Integer, Cnt As Integer
        ' Inc numbers the inserted rows 1, 2, 3 and so on in recordset order and becomes Srno.
        ' Tmpcnt stays 0, so every row gets ItemSrno 1.
        Inc = 1
        Tmpcnt = 0
        Do While RstItmPara.EOF = False
            VPara.Clear()
            VPara.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            ' The new row belongs to the voucher being saved (ModVchCode), not to the source
            ' voucher whose code was passed in.
            VPara.Add(New Galaxy("VchCode", KP_LongValue(ModVchCode)))
            VPara.Add(New Galaxy("VchType", KP_LongValue(InventryVchtype)))
            VPara.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
            VPara.Add(New Galaxy("Dated", KP_DateQry(vchData.VchDate, 0)))
            VPara.Add(New Galaxy("ItemCode", KP_LongValue(RstItmPara.Fields("ItemCode").Value)))
            VPara.Add(New Galaxy("MasterCode1", vchData.MatCent))
            VPara.Add(New Galaxy("BinCode", GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            VPara.Add(New Galaxy("ItemSrno", Tmpcnt + 1))
            VPara.Add(New Galaxy("Srno", Inc))
            VPara.Add(New Galaxy("MainPrice", 0))
            VPara.Add(New Galaxy("AltPrice", 0))
            VPara.Add(New Galaxy("SubPrice", 0))
            VPara.Add(New Galaxy("MRP", RstItmPara.Fields("mrp").Value))
            VPara.Add(New Galaxy("SalePrice1", RstItmPara.Fields("SalePrice1").Value))
            VPara.Add(New Galaxy("SalePrice2", RstItmPara.Fields("SalePrice2").Value))
            VPara.Add(New Galaxy("SalePrice3", RstItmPara.Fields("SalePrice3").Value))
            VPara.Add(New Galaxy("ListPrice", 0))
            VPara.Add(New Galaxy("Discount", 0))
            VPara.Add(New Galaxy("Markup", 0))
            VPara.Add(New Galaxy("Amount", 0))
            VPara.Add(New Galaxy("BCN", KP_StringValue("")))
            VPara.Add(New Galaxy("AutoBCN", 0))
            ' A null LotNo, TrackingID or Narration is written as an empty string instead of
            ' passing DBNull to KP_StringValue.
            If Not IsDBNull(RstItmPara.Fields("LotNo").Value) Then
                VPara.Add(New Galaxy("LotNo", KP_StringValue(RstItmPara.Fields("LotNo").Value)))
            Else
                VPara.Add(New Galaxy("LotNo", KP_StringValue("")))
            End If
            If Not IsDBNull(RstItmPara.Fields("TrackingID").Value) Then
                VPara.Add(New Galaxy("TrackingID", KP_StringValue(RstItmPara.Fields("TrackingID").Value)))
            Else
                VPara.Add(New Galaxy("TrackingID", KP_StringValue("")))
            End If

            If Not IsDBNull(RstItmPara.Fields("Narration").Value) Then
                VPara.Add(New Galaxy("Narration", KP_StringValue(RstItmPara.Fields("Narration").Value)))

            Else
                VPara.Add(New Galaxy("Narration", KP_StringValue("")))
            End If
            VPara.Add(New Galaxy("Supplier", 0))
            VPara.Add(New Galaxy("v1", 0))
            VPara.Add(New Galaxy("v2", 0))
            VPara.Add(New Galaxy("v3", 0))
            VPara.Add(New Galaxy("v4", 0))
            VPara.Add(New Galaxy("v5", 0))
            ' Expiry and manufacture dates are both set to the voucher date, and BatchNo is left
            ' blank.
            VPara.Add(New Galaxy("ExpDated", KP_DateQry(vchData.VchDate, 0)))
            VPara.Add(New Galaxy("MfgDated", KP_DateQry(vchData.VchDate, 0)))
            VPara.Add(New Galaxy("BatchNo", KP_StringValue("")))
            VPara.Add(New Galaxy("Rectype", KP_LongValue(vchData.Rectype)))
            VPara.Add(New Galaxy("MasterCode2", KP_LongValue(vchData.Party)))
            VPara.Add(New Galaxy("MainQty", KP_DoubleValue(RstItmPara.Fields("MainQty").Value, 3)))
            VPara.Add(New Galaxy("AltQty", KP_DoubleValue(RstItmPara.Fields("AltQty").Value, 3)))
            VPara.Add(New Galaxy("SubQty", KP_DoubleValue(RstItmPara.Fields("SubQty").Value, 3)))
            VPara.Add(New Galaxy("Para1", KP_StringValue(RstItmPara.Fields("Para1").Value)))
            VPara.Add(New Galaxy("Para2", KP_StringValue(RstItmPara.Fields("Para2").Value)))
            VPara.Add(New Galaxy("Para3", KP_StringValue(RstItmPara.Fields("Para3").Value)))
            VPara.Add(New Galaxy("Para4", KP_StringValue(RstItmPara.Fields("Para4").Value)))
            VPara.Add(New Galaxy("Para5", KP_StringValue(RstItmPara.Fields("Para5").Value)))
            VPara.Add(New Galaxy("NepaliDate", KP_StringValue(GlobalConstant.SetDateString_2_NepaliDateString(vchData.VchDate))))
            ' Because & binds more loosely than +, this yields the financial-year start followed
            ' by the next year: a start year Y gives "Y-Y+1".
            VPara.Add(New Galaxy("NepaliFY", KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1)))
            TempQry = ""
            TempQry = TempQry & "Insert into  VchItemParameterDetails ("
            ' The first pass writes the column names and the second pass the values. A comma is
            ' emitted only before the second and later items, giving "(a,b,c)" with no trailing
            ' comma.
            For Cnt = 0 To VPara.Count - 1
                If Cnt > 0 Then
                    TempQry = TempQry & ","
                End If
                TempQry = TempQry & VPara(Cnt).ColumnName
            Next
            TempQry = TempQry & ") values ("
            For Cnt = 0 To VPara.Count - 1
                If Cnt > 0 Then
                    TempQry = TempQry & ","
                End If
                TempQry = TempQry & VPara(Cnt).ColumnValue
            Next
            TempQry = TempQry & " )"
            ' Runs once per row; an error here jumps to ERRH and the remaining rows are not
            ' inserted.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TempQry, 1)
            Inc = Inc + 1
            RstItmPara.MoveNext()
        Loop

Exit Sub
ERRH: CALL ERRORHANDLER()
    End Sub

    ''' <summary>
    ''' Copies the ItemParameterDetails rows for one item serial and serial number of the source
    ''' voucher into VchItemParameterDetails under the current voucher. It keeps the source row's
    ''' Rectype, voucher number, dates, masters, bin, prices and other fields but replaces MainQty,
    ''' AltQty and SubQty with the values passed in.
    ''' </summary>
    Private Sub InsertRefParameter(ByRef ItmSrNo As Integer, ByRef SrNo As Integer, ByRef VchCode As Long, ByRef MainQty As Double, ByRef AltQty As Double, ByRef SubQty As Double)
        On Error GoTo errh
        Dim RstItmPara As ADODB.Recordset, TmpCnt As Integer
        Dim TempQry As String
        RstItmPara = New ADODB.Recordset
        Dim qry As String
        ' Filtering on both ItemSrno and SrNo narrows the source to one line's parameter rows, and
        ' ORDER BY Srno fixes the order in which they are copied.
        qry = "SELECT *  FROM ItemParameterDetails" & _
              " where ItemSrno = " & ItmSrNo & "  and srno = " & SrNo & "  and  vchcode in ( " & VchCode & ") " & _
              " order by Srno"

        RstItmPara = GlobalConstant.C_EQ.RunSqlQueryReturn(qry, 1)
        TmpCnt = 0

        ' TmpCnt is never advanced, so every copied row is written with ItemSrno 1 and Srno 1.
        While Not RstItmPara.EOF
            TempQry = " INSERT INTO VchItemParameterDetails (FormID ,[VchCode] ,[VchType] ,[Rectype] ,[VchNo] ,[VchDate] ,[Dated] ,[ItemCode],MasterCode1 ,[MasterCode2] ,[BinCode]," & _
                                          "[ItemSrno],[Srno] ,[MainQty] ,MainPrice ,AltQty ,AltPrice ,SubQty ,SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 ," & _
                                          "Narration , Para1 ,  Para2, Para3, Para4    , Para5  , ListPrice  , Discount  , Markup  , Amount , BCN  , AutoBCN  , LotNo  , Supplier," & _
                                          "v1,v2,v3,v4,v5,ExpDated,MfgDated,BatchNo,TrackingID ) VALUES  ("
            ' Text values are wrapped in single quotes with any embedded quote doubled, so a'b is
            ' written as 'a''b'. Appending "" turns a null FormID into an empty string.
            TempQry = TempQry & "'" & Replace(FormID & "", "'", "''") & "' ,"
            ' Dates are enclosed in # delimiters. Numeric fields pass through CDbl, which raises
            ' on DBNull and sends control to errh. Narration alone has "" appended before Replace,
            ' so a null narration becomes ''.
            TempQry = TempQry & ModVchCode & ", " & InventryVchtype & ", " & RstItmPara.Fields("Rectype").Value & ",'" & Replace(RstItmPara.Fields("VchNo").Value & "", "'", "''") & "',#" & RstItmPara.Fields("VchDate").Value & "#,#" & RstItmPara.Fields("Dated").Value & "#," & RstItmPara.Fields("ItemCode").Value & " ," & RstItmPara.Fields("MasterCode1").Value & "," & RstItmPara.Fields("MasterCode2").Value & " ," & RstItmPara.Fields("BinCode").Value & "," & (TmpCnt + 1) & "," & 1 & "," & MainQty & "," & RstItmPara.Fields("MainPrice").Value & "," & AltQty & "," & CDbl(RstItmPara.Fields("AltPrice").Value) & "," & SubQty & "," & CDbl(RstItmPara.Fields("SubPrice").Value) & "," & CDbl(RstItmPara.Fields("MRP").Value) & "," & CDbl(RstItmPara.Fields("SalePrice1").Value) & "," & CDbl(RstItmPara.Fields("SalePrice2").Value) & "," & CDbl(RstItmPara.Fields("SalePrice3").Value) & " ,'" & Replace(RstItmPara.Fields("Narration").Value & "", "'", "''") & "','" & Replace(Trim(RstItmPara.Fields("Para1").Value), "'", "''") & "','" & Replace(Trim(RstItmPara.Fields("Para2").Value), "'", "''") & "','" & Replace(Trim(RstItmPara.Fields("Para3").Value), "'", "''") & "','" & Replace(Trim(RstItmPara.Fields("Para4").Value), "'", "''") & "','" & Replace(Trim(RstItmPara.Fields("Para5").Value), "'", "''") & "'," & CDbl(RstItmPara.Fields("ListPrice").Value) & "," & CDbl(RstItmPara.Fields("Discount").Value) & "," & CDbl(RstItmPara.Fields("Markup").Value) & "," & CDbl(RstItmPara.Fields("Amount").Value) & " ,'" & Replace(Trim(RstItmPara.Fields("BCN").Value), "'", "''") & "' ," & CDbl(RstItmPara.Fields("AutoBCN").Value) & " ,'" & Replace(Trim(RstItmPara.Fields("LotNo").Value), "'", "''") & "' ," & CDbl(RstItmPara.Fields("Supplier").Value) & " ," & CDbl(RstItmPara.Fields("v1").Value * 1) & "," & CDbl(RstItmPara.Fields("v2").Value) & "," & CDbl(RstItmPara.Fields("v3").Value) & "," & CDbl(RstItmPara.Fields("v4").Value) & "," & CDbl(RstItmPara.Fields("v5").Value * 1) & " ,#" & RstItmPara.Fields("ExpDated").Value & "#,#" & RstItmPara.Fields("MfgDated").Value & "#,'" & Replace(Trim(RstItmPara.Fields("BatchNo").Value), "'", "''") & "','" & Replace(Trim(RstItmPara.Fields("TrackingID").Value), "'", "''") & "' )"
            ' Runs one statement per source row; a failure stops the loop with the earlier rows
            ' already executed.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TempQry, 1)
            RstItmPara.MoveNext()
        End While

        Exit Sub
' Reached only through On Error; the Exit Sub above keeps the normal path from falling into the
' handler.
errh: Call errorhandler()
    End Sub

End Class
