' Copies pending order references into this job card's working reference rows. It first clears
' this form's parameter details and its method 3 rows in VchItemRef. It then reads the other
' reference rows, grouped and summed per reference code, item and five parameters. For each group
' it inserts a bare method 3 row, collects column and value pairs, turns predefined parameters
' into their coded form, and fills the row with one UPDATE matched on serial number, item, method
' and FormID. InsertRefParameter runs for each group before that UPDATE.
Imports GALRAZO.InventryVoucherUDT
Partial Public Class frmJobCardCreation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RefcodePending is placed as-is inside an IN (...) clause, so it must already be a
    ''' comma-separated list of reference code values.
    ''' </summary>
    Private Sub InsertRefFrom_Order(ByRef RefcodePending As String)
        Dim RefRs As ADODB.Recordset, SrNo As Integer, SqlStr As String, LocGalaxy As List(Of Galaxy)
        Dim GrpData As MasterStuctures.udtMasterItemGrp
        Dim LPara1 As String, LPara2 As String, LPara3 As String, LPara4 As String, LPara5 As String, I As Integer, ParGrp As Long
        Dim Locarc1 As ADODB.Recordset, LocRs As ADODB.Recordset
        Try
            RefRs = New ADODB.Recordset
            Locarc1 = New ADODB.Recordset
            LocRs = New ADODB.Recordset
            ' The date must be set before the loop because Dated, DueDate and MfgDate are all
            ' formatted from vchData.VchDate.
            vchData.VchDate = txtDateNepali.TextDateBefore
            ' Removing this form's earlier rows first means running the method again rebuilds the
            ' rows instead of adding duplicates.
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "'")
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where  FormID = '" & FormID & "' and method = 3  ")
            SqlStr = " select RefCode,ItemCode,Para1,Para2,Para3,Para4,Para5,"
            ' Each scalar subquery reads header data from the method 1 row with the same refcode,
            ' so at most one such row per refcode is expected.
            SqlStr = SqlStr & " (select partycode from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as partycode , "
            SqlStr = SqlStr & " (select ItemSrNo from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as ItemSrNo , "
            SqlStr = SqlStr & " (select ParaItemSrno from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as ParaItemSrno , "
            SqlStr = SqlStr & " (select Vchcode from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as Vchcode , "
            SqlStr = SqlStr & " (select RefNo from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as RefNo , "
            SqlStr = SqlStr & " sum(mainQty) as mQty ,sum(altqty) as aQty,sum(subqty) as sQty"
            ' Method 3 rows are excluded so the working rows written below are never summed back
            ' in. For example, two rows of the same refcode, item and parameters with quantities 5
            ' and 3 become one group with mQty 8.
            SqlStr = SqlStr & " from VchItemRef   as v where method <> 3 and  refcode in (" & RefcodePending & ")  group by refcode,ItemCode,Para1,Para2,Para3,Para4,Para5"
            RefRs = C_EQ.RunSqlQueryReturn(SqlStr, 1)
            While Not RefRs.EOF
                ' This runs on every row, so the party shown is the one from the last group read.
                txtParty.TextBox1.Text = C_MS.MasterCode2Name(RefRs.Fields("partycode").Value)
                SqlStr = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method) VALUES "
                ' SrNo starts at 0, so the first group gets serial 1. The row holds only key
                ' columns until the UPDATE below fills it.
                SqlStr = SqlStr & " (" & "'" & FormID & "'" & "," & SrNo + 1 & "," & RefRs.Fields("ItemCode").Value & ",3  )"
                Locarc1 = C_EQ.RunTmpSqlQueryExecute(SqlStr)


                ' Each Galaxy pairs a column name with a value that is concatenated directly into
                ' SQL. Strings therefore go through KP_StringValue and dates are wrapped in #
                ' marks.
                LocGalaxy = New List(Of Galaxy)
                LocGalaxy.Add(New Galaxy("Vchcode", CStr(ModVchCode)))
                LocGalaxy.Add(New Galaxy("SrNo", CStr(KP_LongValue(SrNo + 1))))
                LocGalaxy.Add(New Galaxy("RefNo", KP_StringValue(CStr(RefRs.Fields("RefNo").Value)))) '-- Item Detailed Ref No
                LocGalaxy.Add(New Galaxy("ItemSrNo", CStr(1)))
                LocGalaxy.Add(New Galaxy("RefCode", CStr(KP_LongValue(RefRs.Fields("RefCode").Value))))
                LocGalaxy.Add(New Galaxy("Method", CStr(3)))
                LocGalaxy.Add(New Galaxy("RecType", CStr(53)))
                ' AdjRecType is 3 only when the type text is exactly "Against Order"; any other
                ' text gives 4.
                If txtType2.TextBox1.Text = "Against Order" Then
                    LocGalaxy.Add(New Galaxy("AdjRecType", CStr(3))) '-- Against Order
                Else
                    LocGalaxy.Add(New Galaxy("AdjRecType", CStr(4)))
                End If
                LocGalaxy.Add(New Galaxy("VchType", CStr(InventryVchtype)))
                LocGalaxy.Add(New Galaxy("PartyCode", CStr(vchData.Party)))
                LocGalaxy.Add(New Galaxy("ItemCode", CStr(RefRs.Fields("ItemCode").Value)))
                LocGalaxy.Add(New Galaxy("MCCode", CStr(vchData.MatCent)))
                LocGalaxy.Add(New Galaxy("BinCode", CStr(1395)))
                LocGalaxy.Add(New Galaxy("RefGrp", CStr(0)))
                LocGalaxy.Add(New Galaxy("MainQty", CStr(KP_DoubleValue(CStr(RefRs.Fields("MQty").Value), 0))))
                LocGalaxy.Add(New Galaxy("AltQty", CStr(KP_DoubleValue(CStr(RefRs.Fields("AQty").Value), 0))))
                LocGalaxy.Add(New Galaxy("SubQty", CStr(KP_DoubleValue(CStr(RefRs.Fields("SQty").Value), 0))))
                LocGalaxy.Add(New Galaxy("Amount", CStr(KP_DoubleValue(CStr(0), 0))))

                LPara1 = RefRs.Fields("Para1").Value
                LPara2 = RefRs.Fields("Para2").Value
                LPara3 = RefRs.Fields("Para3").Value
                LPara4 = RefRs.Fields("Para4").Value
                LPara5 = RefRs.Fields("Para5").Value

                ParGrp = C_MS.MasterCode2ParGrpCode(RefRs.Fields("ItemCode").Value)
                GrpData = LoadItemGrpMaster(ParGrp)
                ConfigParam = C_Config.LoadConfigParameter(ParGrp)
                ' With no parameter configuration, -1 is passed as the group to the name-to-code
                ' lookups below.
                If GrpData.ParameterConfigType = MasterStuctures.ConfigDefinedType.NoConfig Then ParGrp = -1

                ' Only the first ConfigParam.SrNo parameters are checked. For example, with SrNo =
                ' 2 and Predefine2 = 1, only LPara2 becomes "@#@#@#" plus its code. Para3 to Para5
                ' stay as names even if they are marked predefined.
                For I = 0 To ConfigParam.SrNo - 1
                    If I = 0 And ConfigParam.Predefine1 = 1 Then
                        LPara1 = "@#@#@#" & C_MS.MasterParaName2Code(LPara1, 1, 0, ParGrp)
                    ElseIf I = 1 And ConfigParam.Predefine2 = 1 Then
                        LPara2 = "@#@#@#" & C_MS.MasterParaName2Code(LPara2, 2, 0, ParGrp)
                    ElseIf I = 2 And ConfigParam.Predefine3 = 1 Then
                        LPara3 = "@#@#@#" & C_MS.MasterParaName2Code(LPara3, 3, 0, ParGrp)
                    ElseIf I = 3 And ConfigParam.Predefine4 = 1 Then
                        LPara4 = "@#@#@#" & C_MS.MasterParaName2Code(LPara4, 4, 0, ParGrp)
                    ElseIf I = 4 And ConfigParam.Predefine5 = 1 Then
                        LPara5 = "@#@#@#" & C_MS.MasterParaName2Code(LPara5, 5, 0, ParGrp)
                    End If
                Next
                LocGalaxy.Add(New Galaxy("Para1", KP_StringValue(LPara1)))
                LocGalaxy.Add(New Galaxy("Para2", KP_StringValue(LPara2)))
                LocGalaxy.Add(New Galaxy("Para3", KP_StringValue(LPara3)))
                LocGalaxy.Add(New Galaxy("Para4", KP_StringValue(LPara4)))
                LocGalaxy.Add(New Galaxy("Para5", KP_StringValue(LPara5)))

                LocGalaxy.Add(New Galaxy("Narration", KP_StringValue("")))
                LocGalaxy.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                LocGalaxy.Add(New Galaxy("DueDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                LocGalaxy.Add(New Galaxy("MfgDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                LocGalaxy.Add(New Galaxy("V1", CStr(KP_DoubleValue(CStr(0), 0))))
                LocGalaxy.Add(New Galaxy("V2", CStr(KP_DoubleValue(CStr(0), 0))))
                LocGalaxy.Add(New Galaxy("V3", CStr(KP_DoubleValue(CStr(0), 0))))
                LocGalaxy.Add(New Galaxy("V4", CStr(KP_DoubleValue(CStr(0), 0))))
                LocGalaxy.Add(New Galaxy("V5", CStr(KP_DoubleValue(CStr(0), 0))))
                LocGalaxy.Add(New Galaxy("V6", CStr(KP_DoubleValue(CStr(0), 0))))
                LocGalaxy.Add(New Galaxy("T1", KP_StringValue("")))
                LocGalaxy.Add(New Galaxy("T2", KP_StringValue("")))
                LocGalaxy.Add(New Galaxy("T3", KP_StringValue("")))
                LocGalaxy.Add(New Galaxy("T4", KP_StringValue("")))
                LocGalaxy.Add(New Galaxy("T5", KP_StringValue("")))

                SqlStr = ""
                SqlStr = SqlStr & "UPDATE VchItemRef set "
                ' Builds "col = value" pairs separated by commas, with a comma before every pair
                ' except the first.
                For I = 0 To LocGalaxy.Count - 1
                    With LocGalaxy.Item(I)
                        If I > 0 Then SqlStr = SqlStr & ","
                        SqlStr = SqlStr & .ColumnName & " = " & .ColumnValue
                    End With
                Next
                ' These conditions match exactly the row inserted above for this group.
                SqlStr = SqlStr & " where SrNo = " & SrNo + 1 & " and ItemCode =  " & RefRs.Fields("ItemCode").Value & " and Method = 3  and FormID = '" & FormID & "'"

                ' Receives the source group's item serial, parameter serial, voucher code and
                ' summed quantities, and runs before this group's UPDATE is executed.
                InsertRefParameter(RefRs.Fields("ItemSrNo").Value, RefRs.Fields("ParaItemSrno").Value, RefRs.Fields("Vchcode").Value, RefRs.Fields("MQty").Value, RefRs.Fields("AQty").Value, RefRs.Fields("SQty").Value)

                ' Lets the form repaint and handle input while many groups are processed.
                Application.DoEvents()

                C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)

                ' SrNo is incremented only after both the insert and the UPDATE, so they share the
                ' same serial.
                SrNo = SrNo + 1
                RefRs.MoveNext()
            End While
        Catch ex As Exception
            ' Any error ends the loop. Rows already written for earlier groups remain.
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
