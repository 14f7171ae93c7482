' Loads the dispatch-planning rows for one item and party into the form's VchItemRef reference
' rows, and holds a few control event handlers. The loader first deletes this form's earlier
' method-2 rows for the item. For each planning row it then inserts a key-only row and fills it
' with one UPDATE, built from a list of column/value pairs. After the loop, the RefCode of the
' last planning row is used to look up a sale type from tran1, which is shown in txtSaleType.
Imports ADODB
Imports System.Data.SqlClient
Imports BarcodeLib
Partial Public Class frmInventryVch
    Inherits Form

    ''' <summary>
    ''' ItemMasterCode and PartyCode pick the DispatchPlanning rows, and ItemSrno is written as
    ''' ItemSrNo on every reference row created. Any exception is shown in a message box and not
    ''' rethrown. Rows written before the failure stay in the table.
    ''' </summary>
    Private Sub InsertRefFrom_Planning_forSaleChallan(ByRef ItemMasterCode As Long, ByRef PartyCode As Long, ByRef ItemSrno As Integer)
        Dim rsPara As ADODB.Recordset
        Dim rsLoadFromDispatchPlan As ADODB.Recordset
        Dim rs As ADODB.Recordset
        Dim rsItem As ADODB.Recordset
        Dim strSQL As String

        Dim tmpArray As List(Of NewGlobalConstant.Galaxy)
        Dim RefCode As Long
        Dim lngItemCode As Long
        Dim MasterParamData As MasterStuctures.udtMasterItemGrp

        Dim para1 As String
        Dim para2 As String
        Dim para3 As String
        Dim para4 As String
        Dim para5 As String

        Try
            rsLoadFromDispatchPlan = New ADODB.Recordset
            rs = New ADODB.Recordset
            rsItem = New ADODB.Recordset
            Dim SrNo As Integer
            RefCode = 0

            ' Removing the old method-2 rows for this FormID and item first lets the serial
            ' numbering below restart at 1 without meeting rows left from an earlier call.
            rs = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where " &
                   " FormID = '" & FormID & "' and method = 2" &
                                    " and ItemCode =  " & ItemMasterCode & "  ", 1)

            ' Both codes are Long and are joined into the SQL as plain numbers.
            rsLoadFromDispatchPlan = C_EQ.RunTmpSqlQueryReturn("SELECT *  from DispatchPlanning where ItemCode = " & ItemMasterCode & " and  PartyCode =  " & PartyCode, 1)

            Do While Not rsLoadFromDispatchPlan.EOF
                strSQL = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method) VALUES "

                ' SrNo is an Integer that starts at 0, so the first planning row is inserted with
                ' SrNo 1, the second with 2, and so on.
                strSQL = strSQL & " ('" & FormID & "'," & SrNo + 1 & "," & ItemMasterCode & ",2  )"

                rs = C_EQ.RunTmpSqlQueryExecute(strSQL, 1)

                ' Each pair is later written as "name = value" with no quoting added. Every value
                ' must therefore already be in the literal form the SQL needs, which is why the
                ' dates below are wrapped in # marks.
                tmpArray = New List(Of NewGlobalConstant.Galaxy)

                tmpArray.Add(New NewGlobalConstant.Galaxy("Vchcode", ModVchCode))
                tmpArray.Add(New NewGlobalConstant.Galaxy("SrNo", NewGlobalConstant.KP_LongValue(SrNo)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("RefNo", NewGlobalConstant.KP_StringValue(rsLoadFromDispatchPlan.Fields("RefNo").Value)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("ItemSrNo", ItemSrno))
                tmpArray.Add(New NewGlobalConstant.Galaxy("RefCode", NewGlobalConstant.KP_LongValue(rsLoadFromDispatchPlan.Fields("RefCode").Value)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("Method", 2))
                ' RefCode keeps only the last planning row's value after the loop. It stays 0 if
                ' no row matched.
                RefCode = rsLoadFromDispatchPlan.Fields("RefCode").Value
                tmpArray.Add(New NewGlobalConstant.Galaxy("RecType", 3))
                tmpArray.Add(New NewGlobalConstant.Galaxy("AdjRecType", 3))
                tmpArray.Add(New NewGlobalConstant.Galaxy("VchType", InventryVchtype))
                tmpArray.Add(New NewGlobalConstant.Galaxy("PartyCode", vchData.Party))
                tmpArray.Add(New NewGlobalConstant.Galaxy("ItemCode", ItemMasterCode))

                tmpArray.Add(New NewGlobalConstant.Galaxy("MCCode", vchData.MatCent))
                tmpArray.Add(New NewGlobalConstant.Galaxy("BinCode", rsLoadFromDispatchPlan.Fields("BinCode").Value))
                tmpArray.Add(New NewGlobalConstant.Galaxy("RefGrp", 0))
                ' MainQty, AltQty and SubQty all take the planning row's v3 value.
                tmpArray.Add(New NewGlobalConstant.Galaxy("MainQty", NewGlobalConstant.KP_DoubleValue(rsLoadFromDispatchPlan.Fields("v3").Value, 0)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("AltQty", NewGlobalConstant.KP_DoubleValue(rsLoadFromDispatchPlan.Fields("v3").Value, 0)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("SubQty", NewGlobalConstant.KP_DoubleValue(rsLoadFromDispatchPlan.Fields("v3").Value, 0)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(0, 0)))


                para1 = rsLoadFromDispatchPlan.Fields("Para1").Value
                para2 = rsLoadFromDispatchPlan.Fields("Para2").Value
                para3 = rsLoadFromDispatchPlan.Fields("Para3").Value
                para4 = rsLoadFromDispatchPlan.Fields("Para4").Value
                para5 = rsLoadFromDispatchPlan.Fields("Para5").Value

                ' The row's ItemGrp loads both the group master and the form-level ConfigParam,
                ' and ConfigParam is overwritten for every row. When the group's
                ' ParameterConfigType is 0, -1 is passed to the name-to-code lookups instead of
                ' the group code.
                lngItemCode = rsLoadFromDispatchPlan.Fields("ItemGrp").Value
                MasterParamData = MasterStuctures.LoadItemGrpMaster(lngItemCode)
                ConfigParam = C_Config.LoadConfigParameter(lngItemCode)
                If MasterParamData.ParameterConfigType = 0 Then lngItemCode = -1
                ' Only the first ConfigParam.SrNo slots are checked. A slot whose Predefine flag
                ' is 1 has its name replaced by "@#@#@#" plus the looked-up code. For example,
                ' with SrNo = 3 and Predefine2 = 1, only para2 is converted. Para4 would stay text
                ' even if Predefine4 = 1, because mcn never reaches 3.
                For mcn As Integer = 0 To ConfigParam.SrNo - 1
                    If mcn = 0 And ConfigParam.Predefine1 = 1 Then
                        para1 = "@#@#@#" & C_MS.MasterParaName2Code(para1, 1, 0, lngItemCode)
                    ElseIf mcn = 1 And ConfigParam.Predefine2 = 1 Then
                        para2 = "@#@#@#" & C_MS.MasterParaName2Code(para2, 2, 0, lngItemCode)
                    ElseIf mcn = 2 And ConfigParam.Predefine3 = 1 Then
                        para3 = "@#@#@#" & C_MS.MasterParaName2Code(para3, 3, 0, lngItemCode)
                    ElseIf mcn = 3 And ConfigParam.Predefine4 = 1 Then
                        para4 = "@#@#@#" & C_MS.MasterParaName2Code(para4, 4, 0, lngItemCode)
                    ElseIf mcn = 4 And ConfigParam.Predefine5 = 1 Then
                        para5 = "@#@#@#" & C_MS.MasterParaName2Code(para5, 5, 0, lngItemCode)
                    End If
                Next
                tmpArray.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(para1)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(para2)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(para3)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(para4)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(para5)))

                tmpArray.Add(New NewGlobalConstant.Galaxy("Narration", NewGlobalConstant.KP_StringValue("")))
                ' Dated, DueDate and MfgDate all take the voucher date, formatted as dd-MMM-yyyy
                ' between # marks.
                tmpArray.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                tmpArray.Add(New NewGlobalConstant.Galaxy("DueDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                tmpArray.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))

                tmpArray.Add(New NewGlobalConstant.Galaxy("V1", NewGlobalConstant.KP_DoubleValue(0, 0)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("V2", NewGlobalConstant.KP_DoubleValue(0, 0)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("V3", NewGlobalConstant.KP_DoubleValue(0, 0)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("V4", NewGlobalConstant.KP_DoubleValue(0, 0)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("V5", NewGlobalConstant.KP_DoubleValue(0, 0)))
                tmpArray.Add(New NewGlobalConstant.Galaxy("V6", NewGlobalConstant.KP_DoubleValue(0, 0)))

                tmpArray.Add(New NewGlobalConstant.Galaxy("T1", NewGlobalConstant.KP_StringValue("")))
                tmpArray.Add(New NewGlobalConstant.Galaxy("T2", NewGlobalConstant.KP_StringValue("")))
                tmpArray.Add(New NewGlobalConstant.Galaxy("T3", NewGlobalConstant.KP_StringValue("")))
                tmpArray.Add(New NewGlobalConstant.Galaxy("T4", NewGlobalConstant.KP_StringValue("")))
                tmpArray.Add(New NewGlobalConstant.Galaxy("T5", NewGlobalConstant.KP_StringValue("")))

                strSQL = ""
                strSQL = strSQL & "UPDATE VchItemRef set "

                ' A comma goes before every pair except the first, which gives "UPDATE VchItemRef
                ' set Vchcode = ...,SrNo = ...,RefNo = ...".
                For ig As Integer = 0 To tmpArray.Count - 1
                    Dim tmpGalaxy As NewGlobalConstant.Galaxy = tmpArray(ig)
                    If ig > 0 Then
                        strSQL = strSQL & ","
                    End If
                    strSQL = strSQL & tmpGalaxy.ColumnName & " = " & tmpGalaxy.ColumnValue
                    tmpGalaxy = Nothing

                Next
                ' The WHERE uses the same FormID, SrNo + 1, ItemCode and method 2 as the insert
                ' above, so it targets the row just added.
                strSQL = strSQL & " where SrNo = " & SrNo + 1 & " and ItemCode =  " & ItemMasterCode & " and Method = 2 " & " and FormID = '" & FormID & "'"

                C_EQ.RunTmpSqlQueryExecute(strSQL, 1)

                ' The counter is raised only after both statements have run. The next planning row
                ' is then inserted and updated under the next serial number.
                SrNo = SrNo + 1
                rsLoadFromDispatchPlan.MoveNext()
            Loop
            rsPara = New ADODB.Recordset
            ' The inner query takes the voucher code of any one VchItemRef row carrying the last
            ' RefCode. The v3 value of that voucher in tran1 is then turned from a code into a
            ' name for txtSaleType.
            rsPara = C_EQ.RunSqlQueryReturn("SELECT v3 from tran1 where " &
             " vchcode = (select top 1 vchcode from VchItemRef where refcode = " & RefCode & ") ", 1)
            ' With no matching tran1 row, the sale type text is left as it was.
            If rsPara.RecordCount > 0 Then
                txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(rsPara.Fields("v3").Value)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub TaxList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TaxList.SelectedIndexChanged

    End Sub

    Private Sub txtItemBarcode_Text_LostFocus(sender As Object, e As EventArgs) Handles txtItemBarcode.Text_LostFocus

    End Sub

    ''' <summary>
    ''' Validating the barcode box only hides it. No barcode value is read or checked here.
    ''' </summary>
    Private Sub txtItemBarcode_Text_Validate(sender As Object) Handles txtItemBarcode.Text_Validate
        txtItemBarcode.Visible = False

    End Sub
    Private Sub ListMaster_KeyDown(sender As Object, e As KeyEventArgs) Handles ListMaster.KeyDown

    End Sub
    Private Sub ListMaster_Load(sender As Object, e As EventArgs) Handles ListMaster.Load


    End Sub

End Class
