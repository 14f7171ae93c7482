' Copies pending job-order references into this form's working reference rows. It first clears the
' form's earlier method-3 rows and parameter details. It then reads VchItemRef rows (method other
' than 3) for the given reference codes, grouped by reference, item and the five parameters with
' quantities summed, and takes party, serial numbers, voucher code and reference number from each
' reference's method-1 row. Each group gets a placeholder row inserted, parameter details via
' InsertRefParameter_JobworkIn, and then an UPDATE built from a column/value list. On any error a
' message box is shown and rows already written remain.
Imports GALRAZO.ConfigurationInfo
Imports System.Windows.Forms.DataVisualization.Charting
Imports ADODB
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.MasterService
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.InventoryVoucherParameter
Imports GALRAZO.General
Imports NewGlobalConstant

Partial Public Class frmJobCardCreation
    Inherits Form

    ''' <summary>
    ''' RefcodePending is placed directly inside SQL IN (...), so it must be a comma-separated list
    ''' such as "101,102". The counter i starts at 0, so groups get SrNo 1, 2, 3 and so on.
    ''' </summary>
    Private Sub InsertRefFrom_JobOrderIn(ByRef RefcodePending As String)
        Dim i As Integer
        On Error GoTo ErrHnd
        Dim Rs As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim rs5 As ADODB.Recordset
        Dim Sql As String
        Dim Sql1 As String
        Dim cmn As List(Of Galaxy)

        Dim Pptgrpcode As Long
        Dim udtItemGrp As MasterStuctures.udtMasterItemGrp
        Dim Para1 As String
        Dim Para2 As String
        Dim Para3 As String
        Dim Para4 As String
        Dim Para5 As String
        Dim x As Integer
        Dim n As Integer

        Rs = New ADODB.Recordset
        rs2 = New ADODB.Recordset
        rs5 = New ADODB.Recordset
        ' The date is set before the loop because Dated, DueDate and MfgDate are all formatted
        ' from it.
        vchData.VchDate = txtDateNepali.TextDateBefore
        ' Clearing this form's rows first means a repeated call replaces the earlier rows instead
        ' of adding to them.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "'", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where  FormID = '" & FormID & "' and method = 3  ", 1)
        Sql = Sql & " select RefCode,ItemCode,Para1,Para2,Para3,Para4,Para5,"
        ' Each scalar subquery must return a single value, so a reference code may have at most
        ' one method-1 row.
        Sql = Sql & " (select partycode from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as partycode , "
        Sql = Sql & " (select ItemSrNo from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as ItemSrNo , "
        Sql = Sql & " (select ParaItemSrno from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as ParaItemSrno , "
        Sql = Sql & " (select Vchcode from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as Vchcode , "
        Sql = Sql & " (select RefNo from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as RefNo , "
        Sql = Sql & " sum(mainQty) as mQty ,sum(altqty) as aQty,sum(subqty) as sQty"
        ' Example: two rows for reference 101 with the same item and parameters, with main
        ' quantities 4 and 6, form one group with mQty 10.
        Sql = Sql & " from VchItemRef   as v where method <> 3 and  refcode in (" & RefcodePending & ")  group by refcode,ItemCode,Para1,Para2,Para3,Para4,Para5"
        Rs = C_EQ.RunSqlQueryReturn(Sql, 1)
        While Rs.EOF = False
            ' The party box is overwritten on every group, so it ends up showing the party of the
            ' last group read.
            txtParty.TextBox1.Text = C_MS.MasterCode2Name(Rs("partycode").Value)

            ' The minimal row gives the later UPDATE a target, matched on SrNo, ItemCode, Method 3
            ' and FormID.
            Sql1 = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method) VALUES "
            Sql1 = Sql1 & " ('" & FormID & "'," _
            & (i + 1) & "," & Rs("ItemCode").Value & ",3  )"
            rs2 = C_EQ.RunTmpSqlQueryExecute(Sql1, 1)
            cmn = New List(Of Galaxy)
            cmn.Add(New Galaxy("Vchcode", ModVchCode))
            cmn.Add(New Galaxy("SrNo", KP_LongValue(i + 1)))
            cmn.Add(New Galaxy("RefNo", KP_StringValue(Rs("RefNo").Value)))
            cmn.Add(New Galaxy("ItemSrNo", 1))
            cmn.Add(New Galaxy("RefCode", KP_LongValue(Rs("RefCode").Value)))
            cmn.Add(New Galaxy("Method", 3))
            cmn.Add(New Galaxy("RecType", 53))
            ' AdjRecType is 3 only when the type text is exactly "Against Order", and 4 otherwise.
            If txtType2.TextBox1.Text = "Against Order" Then
                cmn.Add(New Galaxy("AdjRecType", 3))
            Else
                cmn.Add(New Galaxy("AdjRecType", 4))
            End If
            cmn.Add(New Galaxy("VchType", InventryVchtype))
            ' PartyCode comes from vchData.Party, not from the partycode read for the group.
            cmn.Add(New Galaxy("PartyCode", vchData.Party))
            cmn.Add(New Galaxy("ItemCode", Rs("ItemCode").Value))
            cmn.Add(New Galaxy("MCCode", vchData.MatCent))
            cmn.Add(New Galaxy("BinCode", 1395))
            cmn.Add(New Galaxy("RefGrp", 0))
            cmn.Add(New Galaxy("MainQty", KP_DoubleValue(Rs("MQty").Value, 0)))
            cmn.Add(New Galaxy("AltQty", KP_DoubleValue(Rs("AQty").Value, 0)))
            cmn.Add(New Galaxy("SubQty", KP_DoubleValue(Rs("SQty").Value, 0)))
            cmn.Add(New Galaxy("Amount", KP_DoubleValue(0, 0)))
            Para1 = Rs("Para1").Value
            Para2 = Rs("Para2").Value
            Para3 = Rs("Para3").Value
            Para4 = Rs("Para4").Value
            Para5 = Rs("Para5").Value
            ' The item's parameter group supplies both the item-group record and the parameter
            ' configuration used below.
            Pptgrpcode = C_MS.MasterCode2ParGrpCode(Rs("ItemCode").Value)
            udtItemGrp = MasterStuctures.LoadItemGrpMaster(Pptgrpcode)
            ConfigParam = C_Config.LoadConfigParameter(Pptgrpcode)
            ' When ParameterConfigType is 0, the lookups below receive -1 as the group code.
            If udtItemGrp.ParameterConfigType = 0 Then
                Pptgrpcode = -1
            End If
            ' This loop runs over ConfigParam.SrNo positions, and only positions 0 to 4 are
            ' matched. A predefined parameter's name is replaced by "@#@#@#" followed by the code
            ' from MasterParaName2Code; the other parameters keep their stored text.
            For x = 0 To ConfigParam.SrNo - 1
                If x = 0 And ConfigParam.Predefine1 = 1 Then
                    Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, Pptgrpcode)
                ElseIf x = 1 And ConfigParam.Predefine2 = 1 Then
                    Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, Pptgrpcode)
                ElseIf x = 2 And ConfigParam.Predefine3 = 1 Then
                    Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, Pptgrpcode)
                ElseIf x = 3 And ConfigParam.Predefine4 = 1 Then
                    Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, Pptgrpcode)
                ElseIf x = 4 And ConfigParam.Predefine5 = 1 Then
                    Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, Pptgrpcode)
                End If
            Next
            cmn.Add(New Galaxy("Para1", KP_StringValue(Para1)))
            cmn.Add(New Galaxy("Para2", KP_StringValue(Para2)))
            cmn.Add(New Galaxy("Para3", KP_StringValue(Para3)))
            cmn.Add(New Galaxy("Para4", KP_StringValue(Para4)))
            cmn.Add(New Galaxy("Para5", KP_StringValue(Para5)))
            cmn.Add(New Galaxy("Narration", KP_StringValue("")))
            ' Dates are wrapped in # delimiters in dd-MMM-yyyy form, because they are concatenated
            ' straight into the SQL.
            cmn.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            cmn.Add(New Galaxy("DueDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            cmn.Add(New Galaxy("MfgDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            cmn.Add(New Galaxy("V1", KP_DoubleValue(0, 0)))
            cmn.Add(New Galaxy("V2", KP_DoubleValue(0, 0)))
            cmn.Add(New Galaxy("V3", KP_DoubleValue(0, 0)))
            cmn.Add(New Galaxy("V4", KP_DoubleValue(0, 0)))
            cmn.Add(New Galaxy("V5", KP_DoubleValue(0, 0)))
            cmn.Add(New Galaxy("V6", KP_DoubleValue(0, 0)))
            cmn.Add(New Galaxy("T1", KP_StringValue("")))
            cmn.Add(New Galaxy("T2", KP_StringValue("")))
            cmn.Add(New Galaxy("T3", KP_StringValue("")))
            cmn.Add(New Galaxy("T4", KP_StringValue("")))
            cmn.Add(New Galaxy("T5", KP_StringValue("")))
            Sql1 = ""
            Sql1 = Sql1 & "UPDATE VchItemRef set "
            ' Produces "UPDATE VchItemRef set Vchcode = ...,SrNo = ...", with a comma before every
            ' pair except the first. Each ColumnValue is appended as-is, so it must already be a
            ' SQL literal.
            For n = 0 To cmn.Count - 1
                With cmn(n)
                    If n > 0 Then
                        Sql1 = Sql1 & ","
                    End If
                    Sql1 = Sql1 & .ColumnName & " = " & .ColumnValue
                End With
            Next
            ' This condition selects the placeholder row inserted above for this group.
            Sql1 = Sql1 & " where SrNo = " & (i + 1) & " and ItemCode =  " & Rs("ItemCode").Value & " and Method = 3  and FormID = '" & FormID & "'"
            ' Parameter details are written before the reference row's UPDATE runs.
            InsertRefParameter_JobworkIn(Rs("ItemSrNo").Value, Rs("ParaItemSrno").Value, Rs("Vchcode").Value, Rs("MQty").Value, Rs("AQty").Value, Rs("SQty").Value)
            ' DoEvents lets the form repaint and respond between groups.
            System.Windows.Forms.Application.DoEvents()
            C_EQ.RunTmpSqlQueryExecute(Sql1, 1)
            i = i + 1
            Rs.MoveNext()
        End While
        System.Windows.Forms.Application.DoEvents()
        Exit Sub
' Deletes and inserts done before the failure are not undone.
ErrHnd:
        MsgBox(Err.Description)
        Exit Sub
    End Sub

End Class
