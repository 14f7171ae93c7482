' Supports the Excel voucher-import form by resetting its scratch tables and account references
' before a new voucher, and by recording tracked finished goods for direct job-work receipts.
' NewBlankVchSetting empties the temporary voucher tables through C_EQ.RunTmpSqlQueryExecute.
' SaveTrackFinish reads the filled rows of vchData.GridInfo and writes one TrackFinishGoods row
' per item, plus FGParameterDetails rows taken from the VchItemParameterDetails rows for that
' item. The remaining handlers set up the date control and move focus when the tabs change.
Imports GALRAZO

Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears every per-voucher working table so rows from an earlier voucher cannot carry into the
    ''' next one, and resets the account-reference array.
    ''' </summary>
    Private Sub NewBlankVchSetting()
        Dim Rs As New ADODB.Recordset
        Dim SqlStr As String

        ' Erase releases the old array and ReDim(100) makes a fresh one with indices 0 to 100,
        ' which is 101 empty elements.
        Erase udtAccountRef
        ReDim udtAccountRef(100)

        ' Each delete goes through C_EQ.RunTmpSqlQueryExecute with the same second argument 1, and
        ' the returned recordset is not read.
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from tran2", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from LabourCharges", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from TrackFinishGoods", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from VchTransport", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from vchgatepassref", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from JobCard", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from AddFldInfo", 1)

        Rs = C_EQ.RunTmpSqlQueryExecute("delete from GSTSummary", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from AdvanceGSTSummary", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from VchAccountCheck", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from VchItemSerialNumer", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from vchOpenRefSetting", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from FGParameterDetails", 1)
        Rs = C_EQ.RunTmpSqlQueryExecute("delete from VchItemMRPWiseDetails", 1)

        Rs = C_EQ.RunTmpSqlQueryExecute("delete from MasterBundle", 1)


        SqlStr = "Delete from  VchBatchDetails"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  VchItemParameterDetails"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  BSunInfo"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  GSTSummary"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  TDS"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  TCS"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  TranCostCenter"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  VchBatchDetails"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  MatIssRecRef"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  VchMatIssRecRef"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  VchItemRef"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  VchItemRef2"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  MasterBundle"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  BundleUID"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  VchJobDetails"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        SqlStr = "Delete from  VchBundleParameterDetails"
        Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        ' Lets the form handle pending window messages after the long run of deletes.
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Runs only for a "Received for Job Work" voucher of type "Direct" with InventryVchtype 4, and
    ''' only when job-work-in finished-goods tracking is turned on in the inventory configuration.
    ''' </summary>
    Private Sub SaveTrackFinish()

        If txtMode.TextBox1.Text = "Received for Job Work" And txtType2.TextBox1.Text = "Direct" And InventryVchtype = 4 Then

            If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True Then
                Dim i As Integer = 0, j As Integer
                Dim SqlStr As String
                Dim Rs As ADODB.Recordset
                Dim RsParam As ADODB.Recordset

                ' Walks the grid rows in order and stops at the first row whose ItemCode is 0, so
                ' only the rows before that point are saved.
                For i = 0 To UBound(vchData.GridInfo) - 1

                    If vchData.GridInfo(i).ItemCode = 0 Then
                        Exit For
                    End If
                    ' Builds the SQL by concatenation. Text values have single quotes doubled, and
                    ' the voucher date is written as #-delimited dd-MMM-yyyy date literals. Grid
                    ' row 0 is stored with Srno 1.
                    C_EQ.RunTmpSqlQueryExecute("INSERT INTO TrackFinishGoods (FormID ,Srno,vchcode,Dated,DueDated,RecType,AdjRecType,SeriesCode,vchtype,Method,ItemCode,ProcessCode,v1,v2,v3,v4,v5,v6,v7,v8,v9,v10,v11,v12,Par1,Par2,Par3,Par4,Par5,LotNo,TrackID,JobId,PartyCode,RefCode,MCCode,TrackJobCard,NepaliDate,NepaliFY) values ( '" &
                    FormID & "'," & i + 1 & "," & vchData.VchCode & ",#" &
                    Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#," & vchData.Rectype & "," & vchData.RectypeAdjustID &
                    "," & vchData.SeriesCode & "," & InventryVchtype & ",1," & vchData.GridInfo(i).ItemCode &
                    ",1443," & vchData.GridInfo(i).MainQty & "," & vchData.GridInfo(i).AltQty & "," & vchData.GridInfo(i).SubQty &
                    "," & vchData.GridInfo(i).MainUnit & "," & vchData.GridInfo(i).AltUnit & "," & vchData.GridInfo(i).SubUnit & ",1,0,1,0,0,0,'','','','','','','" & Replace(vchData.GridInfo(i).TrackID, "'", "''") & "','" & Replace(vchData.JobworkID, "'", "''") & "'," & vchData.Party & ",0,0,'','" & vchData.VchDate & "','2023-2024' )", 1)

                    ' Uses the same one-based number to find this item's parameter rows. For
                    ' example, grid row 2 matches ItemSrno 3.
                    SqlStr = "SELECT *  FROM VchItemParameterDetails where  FormID = '" & FormID & "' and ItemSrno = " & i + 1 & " order by ItemSrno,Srno "
                    j = 0
                    Rs = New ADODB.Recordset : RsParam = New ADODB.Recordset
                    Rs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
                    Do Until Rs.EOF
                        ' Takes quantities from the grid row and prices and parameters from the
                        ' parameter row. Appending "" turns a Null field into an empty string
                        ' before quotes are escaped.
                        C_EQ.RunTmpSqlQueryExecute("Insert into  FGParameterDetails VALUES ('" & FormID & "', 0," & vchData.VchType & "," & Rs.Fields("ItemCode").Value & "," & i + 1 & " , " & 1 & "," & CDbl(vchData.GridInfo(i).MainQty) & "," & CDbl(vchData.GridInfo(i).AltQty) & " ," & CDbl(vchData.GridInfo(i).SubQty) & ", " & CDbl(Rs.Fields("MRP").Value) & ", " & CDbl(Rs.Fields("SalePrice1").Value) & "," & CDbl(Rs.Fields("SalePrice2").Value) & "," & CDbl(Rs.Fields("SalePrice3").Value) & ",'', '" &
                        Replace(Rs.Fields("Para1").Value & "", "'", "''") & "', '" & Replace(Rs.Fields("Para2").Value & "", "'", "''") & "', '" &
                        Replace(Rs.Fields("Para3").Value & "", "'", "''") & "', '" & Replace(Rs.Fields("Para4").Value & "", "'", "''") & "','" &
                        Replace(Rs.Fields("Para5").Value & "", "'", "''") & "','" & Replace(Rs.Fields("TrackingID").Value & "", "'", "''") & "', '" & Replace(Rs.Fields("LotNo").Value & "", "'", "''") & "', '" & Replace(Rs.Fields("Supplier").Value & "", "'", "''") & "') ", 1)
                        Rs.MoveNext()

                    Loop
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the form is first displayed, passes the company's books-from date to the Nepali date
    ''' control.
    ''' </summary>
    Private Sub frmImportVchFromExcel_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom
    End Sub

    Private Sub txtDateNepali_Load(sender As Object, e As System.EventArgs) Handles txtDateNepali.Load
    End Sub
    Private Sub txtDateNepali_Text_GotFocus(sender As Object, e As System.EventArgs) Handles txtDateNepali.Text_GotFocus
        ' Applies the configured default date format to the control each time its text box
        ' receives focus.
        txtDateNepali.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
    End Sub

    ''' <summary>
    ''' When TabPage1 is selected, focus moves to the grid. When TabPage2 is selected, saveFormat
    ''' runs first, then focus moves to the series box and the field visibility is set.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab.Name = "TabPage1" Then

            KpGridW1.Focus()

        ElseIf TabControl1.SelectedTab.Name = "TabPage2" Then
            saveFormat()
            txtSeries.Focus()
            VisibleText_Setting()

        End If
    End Sub


End Class
