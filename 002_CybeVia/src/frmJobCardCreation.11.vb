' Creates this form's temporary job-work-in reference rows from a comma-separated list of pending
' reference codes. It first clears the form's earlier temporary rows. It then reads quantities
' summed per reference, item and parameter set. For each group it inserts a short row and fills
' the rest with one UPDATE built from a list of Galaxy column/value pairs. It also calls
' InsertRefParameter_JobworkIn to copy parameter details for that row. A second handler raises the
' type box above other controls when it takes focus.
Imports System.Data.SqlClient
Imports GALRAZO.ConfigurationInfo
Imports System.Math


Imports GALRAZO.InventryVoucherUDT


Partial Public Class frmJobCardCreation
    Inherits System.Windows.Forms.Form





    ''' <summary>
    ''' Expects RefcodePending as reference codes separated by commas, with or without quotes.
    ''' Writes rows keyed by this form's FormID with Method 3.
    ''' </summary>
    Private Sub InsertRefFrom_JobWorkIn(ByRef RefcodePending As String)

        ' Any runtime error jumps to ErrPart, which removes this form's temporary rows and raises
        ' the error again to the caller.
        On Error GoTo ErrPart
        Dim RefData As ADODB.Recordset
        Dim qr, tSql As String

        Dim j, i As Integer
        Dim dt As Date
        Dim RefDtl As ADODB.Recordset
        Dim RefDtl2 As ADODB.Recordset

        RefDtl = New ADODB.Recordset
        RefDtl2 = New ADODB.Recordset


        RefData = New ADODB.Recordset

        ' Sets the voucher date that is later written into Dated, DueDate and MfgDate.
        vchData.VchDate = txtDateNepali.TextDateBefore


        ' Clears this form's earlier Method 3 rows and parameter details, so a repeated call
        ' replaces the rows instead of adding duplicate SrNo values.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "'", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where  FormID = '" & FormID & "' and method = 3  ", 1)

        ' Strips quotes and keeps only numeric parts, normalised through CLng, so only numbers
        ' reach the IN list. Example: "'12', 7, x" gives 12 and 7.
        Dim refCodeList As New List(Of String)
        For Each refPart As String In Split(RefcodePending, ",")
            Dim refValue As String = Trim(Replace(refPart, "'", ""))
            If IsNumeric(refValue) Then refCodeList.Add(CStr(CLng(refValue)))
        Next

        qr = qr & " select RefCode,ItemCode,Para1,Para2,Para3,Para4,Para5,"
        ' Each scalar subquery takes party, item serial, parameter serial, voucher and reference
        ' number from the Method 1 row with the same RefCode.
        qr = qr & " (select partycode from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as partycode , "
        qr = qr & " (select ItemSrNo from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as ItemSrNo , "
        qr = qr & " (select ParaItemSrno from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as ParaItemSrno , "
        qr = qr & " (select Vchcode from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as Vchcode , "

        qr = qr & " (select RefNo from VchItemRef  as vr where vr.RefCode = v.refcode and method = 1) as RefNo , "
        qr = qr & " sum(mainQty) as mQty ,sum(altqty) as aQty,sum(subqty) as sQty"
        ' Leaves out Method 3 rows, which are this form's own temporary rows. Sums quantities per
        ' reference, item and five parameters: two rows of ref 12, item 5, same parameters, with
        ' MainQty 4 and 6, give mQty 10.
        qr = qr & " from VchItemRef   as v where method <> 3 and  refcode in (" & Join(refCodeList.ToArray(), ",") & ")  group by refcode,ItemCode,Para1,Para2,Para3,Para4,Para5"

        RefData = C_EQ.RunSqlQueryReturn(qr, 1)


        ' i starts at 0, so rows get SrNo 1, 2, 3 in the order read.
        Do While Not RefData.EOF

            ' The party box is overwritten on every row, so it ends with the last row's party.
            txtParty.TextBox1.Text = C_MS.MasterCode2Name(RefData.Fields("partycode").Value)


            ' Inserts a short row that the UPDATE below finds again by SrNo, ItemCode, Method 3
            ' and FormID.
            tSql = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method) VALUES "
            tSql = tSql & " ('" & FormID & "'," & i + 1 & "," & RefData.Fields("ItemCode").Value & ",3  )"

            RefDtl = C_EQ.RunTmpSqlQueryExecute(tSql, 1)

            Dim w As New List(Of Galaxy)
            w.Add(New Galaxy("Vchcode", ModVchCode))

            w.Add(New Galaxy("SrNo", KP_LongValue(i + 1)))
            w.Add(New Galaxy("RefNo", KP_StringValue(RefData.Fields("RefNo").Value)))
            w.Add(New Galaxy("ItemSrNo", 1))
            w.Add(New Galaxy("RefCode", KP_LongValue(RefData.Fields("RefCode").Value)))

            w.Add(New Galaxy("Method", 3))

            w.Add(New Galaxy("RecType", 53))
            ' AdjRecType is 3 when the type box reads "Against Order" and 4 for any other text.
            If txtType2.TextBox1.Text = "Against Order" Then
                w.Add(New Galaxy("AdjRecType", 3))
            Else
                w.Add(New Galaxy("AdjRecType", 4))
            End If
            w.Add(New Galaxy("VchType", InventryVchtype))
            ' The party comes from the current voucher data, not from the reference row's
            ' partycode.
            w.Add(New Galaxy("PartyCode", vchData.Party))
            w.Add(New Galaxy("ItemCode", RefData.Fields("ItemCode").Value))
            w.Add(New Galaxy("MCCode", vchData.MatCent))
            w.Add(New Galaxy("BinCode", 1395))
            w.Add(New Galaxy("RefGrp", 0))
            w.Add(New Galaxy("MainQty", KP_DoubleValue(RefData.Fields("MQty").Value, 0)))
            w.Add(New Galaxy("AltQty", KP_DoubleValue(RefData.Fields("AQty").Value, 0)))
            w.Add(New Galaxy("SubQty", KP_DoubleValue(RefData.Fields("SQty").Value, 0)))
            w.Add(New Galaxy("Amount", KP_DoubleValue(0, 0)))

            Dim pr1, pr2, pr3, pr4, pr5 As String

            pr1 = RefData.Fields("Para1").Value
            pr2 = RefData.Fields("Para2").Value
            pr3 = RefData.Fields("Para3").Value
            pr4 = RefData.Fields("Para4").Value
            pr5 = RefData.Fields("Para5").Value

            Dim itemgrp As Long
            itemgrp = C_MS.MasterCode2ParGrpCode(RefData.Fields("ItemCode").Value)


            Dim udtItemGrpMaster As udtMasterItemGrp
            udtItemGrpMaster = LoadItemGrpMaster(itemgrp)

            ' ConfigParam is a form-level field, replaced here for each item's group and read by
            ' the loop below.
            ConfigParam = C_Config.LoadConfigParameter(itemgrp)

            ' When the group's ParameterConfigType is 0, the name lookups below use group -1
            ' instead of the group code.
            If udtItemGrpMaster.ParameterConfigType = 0 Then
                itemgrp = -1
            End If

            ' Only the first ConfigParam.SrNo slots are checked. A slot marked predefined has its
            ' name turned into a code with the "@#@#@# " prefix; other slots keep their text.
            ' Example: SrNo 2, Predefine1 = 1, Predefine2 = 0 converts only pr1.
            For jk As Integer = 0 To ConfigParam.SrNo - 1
                If jk = 0 And ConfigParam.Predefine1 = 1 Then
                    pr1 = "@#@#@#" & C_MS.MasterParaName2Code(pr1, 1, 0, itemgrp)

                ElseIf jk = 1 And ConfigParam.Predefine2 = 1 Then
                    pr2 = "@#@#@#" & C_MS.MasterParaName2Code(pr2, 2, 0, itemgrp)

                ElseIf jk = 2 And ConfigParam.Predefine3 = 1 Then
                    pr3 = "@#@#@#" & C_MS.MasterParaName2Code(pr3, 3, 0, itemgrp)

                ElseIf jk = 3 And ConfigParam.Predefine4 = 1 Then
                    pr4 = "@#@#@#" & C_MS.MasterParaName2Code(pr4, 4, 0, itemgrp)

                ElseIf jk = 4 And ConfigParam.Predefine5 = 1 Then
                    pr5 = "@#@#@#" & C_MS.MasterParaName2Code(pr5, 5, 0, itemgrp)
                End If
            Next

            w.Add(New Galaxy("Para1", KP_StringValue(pr1)))
            w.Add(New Galaxy("Para2", KP_StringValue(pr2)))
            w.Add(New Galaxy("Para3", KP_StringValue(pr3)))
            w.Add(New Galaxy("Para4", KP_StringValue(pr4)))
            w.Add(New Galaxy("Para5", KP_StringValue(pr5)))
            w.Add(New Galaxy("Narration", KP_StringValue("")))

            ' All three dates take the voucher date, formatted dd-MMM-yyyy and wrapped in # signs.
            w.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            w.Add(New Galaxy("DueDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            w.Add(New Galaxy("MfgDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))


            w.Add(New Galaxy("V1", KP_DoubleValue(0, 0)))
            w.Add(New Galaxy("V2", KP_DoubleValue(0, 0)))
            w.Add(New Galaxy("V3", KP_DoubleValue(0, 0)))
            w.Add(New Galaxy("V4", KP_DoubleValue(0, 0)))
            w.Add(New Galaxy("V5", KP_DoubleValue(0, 0)))
            w.Add(New Galaxy("V6", KP_DoubleValue(0, 0)))
            w.Add(New Galaxy("T1", KP_StringValue("")))
            w.Add(New Galaxy("T2", KP_StringValue("")))
            w.Add(New Galaxy("T3", KP_StringValue("")))
            w.Add(New Galaxy("T4", KP_StringValue("")))
            w.Add(New Galaxy("T5", KP_StringValue("")))


            ' Joins every pair as "Column = Value" with commas. Each ColumnValue is added to the
            ' SQL text as it stands, so its text must already fit there.
            tSql = ""
            tSql = tSql & "UPDATE VchItemRef set "

            For j = 0 To w.Count - 1
                Dim g As Galaxy
                g = w.Item(j)
                If j > 0 Then tSql = tSql & ","
                tSql = tSql & g.ColumnName & " = " & g.ColumnValue
                g = Nothing
            Next

            tSql = tSql & " where SrNo = " & i + 1 & " and ItemCode =  " & RefData.Fields("ItemCode").Value & " and Method = 3  and FormID = '" & FormID & "'"

            ' Copies the source item's parameter details with the summed quantities. This runs
            ' before the UPDATE for the same row.
            InsertRefParameter_JobworkIn(RefData.Fields("ItemSrNo").Value, RefData.Fields("ParaItemSrno").Value, RefData.Fields("Vchcode").Value, RefData.Fields("MQty").Value, RefData.Fields("AQty").Value, RefData.Fields("SQty").Value)

            ' Lets the window handle pending messages between rows so the screen does not freeze
            ' during a long list.
            Application.DoEvents()

            C_EQ.RunTmpSqlQueryExecute(tSql, 1)
            i = i + 1
            RefData.MoveNext()
        Loop

        Exit Sub

ErrPart:
        ' Saves the error details first, so the cleanup calls below cannot change them before the
        ' error is raised again.
        Dim errNum As Integer = Err.Number
        Dim errSrc As String = Err.Source
        Dim errDesc As String = Err.Description
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "'", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where  FormID = '" & FormID & "' and method = 3  ", 1)
        Err.Raise(errNum, errSrc, errDesc)

    End Sub

    ''' <summary>
    ''' Brings the type box in front of overlapping controls so it is visible while it is being
    ''' edited.
    ''' </summary>
    Private Sub txtType2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType2.Text_GotFocus

        txtType2.BringToFront()

    End Sub


End Class
