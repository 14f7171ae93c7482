' Copies a voucher's account-check rows under the current form ID, and reruns the bill-sundry, GST
' and total recalculations for one grid row before refreshing its parameter and serial grids.
Imports GALRAZO
Imports vb = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports BarcodeLib
Imports System.Drawing.Imaging
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub InsertModifyvchAccountInfo()
        Dim rs As ADODB.Recordset
        Dim mSql As String
        rs = New ADODB.Recordset
        ' ModVchCode is joined into the SQL unquoted, so it must hold a numeric voucher code.
        mSql = "select * from VchAccountCheck where    vchcode = " & ModVchCode
        rs = C_EQ.RunSqlQueryReturn(mSql, 1)
        Do While rs.EOF = False
            ' Each row is written back with FormID instead of its voucher code; only FormID is
            ' quoted, so every copied field must be numeric.
            mSql = "Insert into  VchAccountCheck (FormID,[Srno] ,[SeriesCode] ,[vchtype] ,[mastercode1] ,v1 ,v2 , v3 , v4 , v5 , v6 , v7 , v8 ) " &
            "VALUES ('" & Replace(FormID, "'", "''") & "'," & rs.Fields("Srno").Value & "," & rs.Fields("SeriesCode").Value & "," & rs.Fields("vchtype").Value & "," & rs.Fields("mastercode1").Value & "," & rs.Fields("v1").Value & "," & rs.Fields("v2").Value & "," & rs.Fields("v3").Value & "," & rs.Fields("v4").Value & "," & rs.Fields("v5").Value & "," & rs.Fields("v6").Value & "," & rs.Fields("v7").Value & "," & rs.Fields("v8").Value & ") "
            C_EQ.RunTmpSqlQueryExecute(mSql, 1)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub
    Private Sub UpdateGSTItem(GridRowIndex As Integer, GridColIndex As Integer, Optional ItemTaxCat As Long = 0)
        ' The flag starts True; only if a called routine clears it does the GST list reload even
        ' while the form is disabled.
        NewItemSkip_Function = True
        Call recbillsun(0, 0)
        Call UpdateGSTSetting(GridRowIndex, 0, False)
        Call UpdateGSTTax(True)
        Call UpdateFormTotalLabel(False)
        If NewItemSkip_Function = False Then
            Call LoadListGstDetails()
        Else
            If Me.Enabled = True Then
                Call LoadListGstDetails()
            End If
        End If
        Call InsertParameterSaleGrid(GridRowIndex)
        Call InsertSerialSaleGrid(GridRowIndex)
    End Sub
End Class
