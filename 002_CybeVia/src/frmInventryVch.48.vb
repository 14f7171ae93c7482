' Copies a voucher's account-check rows into a new set keyed by the form's ID, and reruns the GST
' calculations for one grid row. The copy reads each VchAccountCheck row for ModVchCode and
' inserts it again under FormID, turning each field into SQL text through AcctSqlValue. The GST
' update sets NewItemSkip_Function, runs the bill-sundry, GST setting, tax and total steps in that
' order, then refreshes the GST list and the row's parameter and serial entries.
Imports System.IO.StringReader
Imports System.Drawing.Printing
Imports System.Drawing.Color
Imports System.Drawing.SystemColors
Imports System.Data.OleDb
Imports System.Xml.XPath
Imports ADODB
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    Private Sub InsertModifyvchAccountInfo()

        Dim RsAcctInfo As ADODB.Recordset = New ADODB.Recordset
        Dim bSql As String = ""

        ' Only rows for the voucher being modified are read; if there are none, the loop never
        ' runs and nothing is inserted.
        RsAcctInfo = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from VchAccountCheck where    vchcode = " & ModVchCode, 1)

        Do While RsAcctInfo.EOF = False
            ' Only FormID is quoted, with its single quotes doubled; every other field goes in as
            ' AcctSqlValue returns it, so a null v3 becomes NULL and a value of 12 becomes 12.
            bSql = "Insert into  VchAccountCheck (FormID,[Srno] ,[SeriesCode] ,[vchtype] ,[mastercode1] ,v1 ,v2 , v3 , v4 , v5 , v6 , v7 , v8 ) VALUES ('" & Replace(FormID, "'", "''") & "'," & AcctSqlValue(RsAcctInfo.Fields("Srno").Value) & "," & AcctSqlValue(RsAcctInfo.Fields("SeriesCode").Value) & "," & AcctSqlValue(RsAcctInfo.Fields("vchtype").Value) & "," & AcctSqlValue(RsAcctInfo.Fields("mastercode1").Value) & "," & AcctSqlValue(RsAcctInfo.Fields("v1").Value) & "," & AcctSqlValue(RsAcctInfo.Fields("v2").Value) & "," & AcctSqlValue(RsAcctInfo.Fields("v3").Value) & "," & AcctSqlValue(RsAcctInfo.Fields("v4").Value) & "," & AcctSqlValue(RsAcctInfo.Fields("v5").Value) & "," & AcctSqlValue(RsAcctInfo.Fields("v6").Value) & "," & AcctSqlValue(RsAcctInfo.Fields("v7").Value) & "," & AcctSqlValue(RsAcctInfo.Fields("v8").Value) & ") "
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(bSql, 1)
            RsAcctInfo.MoveNext()
        Loop
        RsAcctInfo.Close()

    End Sub

    Private Function AcctSqlValue(ByVal v As Object) As String
        ' Both Nothing and DBNull map to the SQL literal NULL, so the inserted column stays null.
        If v Is Nothing OrElse IsDBNull(v) Then
            Return "NULL"
        End If
        Return CStr(v)
    End Function
    Private Sub UpdateGSTItem(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByVal ItemTaxCat As Long = 0)


        status_Watch("====GST Setting ====")
        NewItemSkip_Function = True
        recbillsun(0, 0)
        UpdateGSTSetting(GridRowIndex, 0, False)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(False)
        status_Watch("====GST Setting ====")

        ' The flag was set True above, so reaching False means one of the steps in between cleared
        ' it; the list then reloads unconditionally, otherwise only while the form is enabled.
        If NewItemSkip_Function = False Then
            LoadListGstDetails()
        Else
            If Me.Enabled = True Then
                LoadListGstDetails()
            End If
        End If
        status_Watch("====LoadListGstDetails ====")

        InsertParameterSaleGrid(GridRowIndex)

        InsertSerialSaleGrid(GridRowIndex)
    End Sub

End Class
