' Rebuilds the UserApproval table from the approval settings grid on this form.
' CheckUserValidation first empties the table. It then walks the grid rows, turns each row's
' master or voucher name into a numeric type code, and writes one record per listed verifier and
' approver user code. Verifier records are written before approver records, so a user named in
' both lists ends up with a single record carrying both flags. SqlNumber normalises each numeric
' cell before it is spliced into the SQL text, and every statement goes through
' GlobalConstant.C_EQ with the same second argument, 1.
Partial Public Class MasterVchApproval
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Rebuilds UserApproval in full on each call, so nothing from an earlier run survives the delete
  ''' and the grid is the only source of the stored settings. Processing stops silently at the first
  ''' row whose master type cell is empty, and rows after it are not read even if they are filled.
  ''' </summary>
  Private Sub CheckUserValidation()

    Dim MasterName As String
    Dim YesNo1 As String
    Dim YesNo2 As String
    Dim YesNo3 As String
    Dim YesNo4 As String
    Dim YesNo5 As String


    Dim MasterVchTypeCode As Integer
    Dim iAll As Integer
    Dim i As Integer
    Dim SqlStr2 As Object
    Dim VerifierUser As String
    Dim VerifierUserCode As String
    Dim ApproverUser As String
    Dim ApproverUserCode As String
    Dim MasterVoucherConfigCondition As String
    Dim MasterVoucherCond1 As String
    Dim MasterVoucherCondition As String
    Dim MasterVoucherCondition1 As String
    Dim MasterVoucherCondition1Having1 As String
    Dim MasterVoucherCondition1Having2 As String
    Dim MasterVoucherCondition1JoinYN As String
    Dim MasterVoucherCondition1ORAnd As String
    Dim MasterVoucherCondition2 As String
    Dim MasterVoucherCondition2Having1 As String
    Dim MasterVoucherCondition2Having2 As String
    Dim MasterVoucherSeries As String
    Dim MasterVoucherSSeries As Integer
    Dim j As Integer
    Dim Rs As ADODB.Recordset
    Dim SqlStr As String
    Dim UsrCode As Long = 0


    ' MasterVchTypeCode and iAll are set once here and never reset per row. A row whose name or
    ' All/Selected text matches none of the cases below inherits the previous row's value, or 0 on
    ' the first row.
    MasterVchTypeCode = 0
    iAll = 0

    ' Clearing first lets the existence checks below treat any matching record as one written
    ' earlier in this same run.
    Dim DeleteStr As String = "Delete from UserApproval"
    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(DeleteStr, 1)

    For MasterVoucherSSeries = 0 To KpGridW1.Grid.RowCount - 1   'Complete Grid Lines Loop
      If KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_MasterVchType).Value = Nothing Then Exit Sub
      MasterName = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_MasterVchType).Value
      MasterVoucherSeries = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_VoucherSeries).Value

      MasterVoucherConfigCondition = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_Config).Value
      YesNo1 = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_VerReq).Value
      YesNo2 = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_ApprReq).Value
      YesNo3 = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_AllowTran).Value
      YesNo4 = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_AllowPrinting).Value
      YesNo5 = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_PostUnAppVch).Value
      MasterVoucherCondition = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_AllowCondition).Value
      ' These condition values are concatenated unquoted into the INSERT, so SqlNumber turns each
      ' cell into plain invariant-culture number text; a blank or non-numeric cell becomes 0.
      MasterVoucherCondition1 = SqlNumber(KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_Condition1).Value)
      MasterVoucherCondition1Having1 = SqlNumber(KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_Condition1Having1).Value)
      MasterVoucherCondition1Having2 = SqlNumber(KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_Condition1Having2).Value)
      MasterVoucherCondition1JoinYN = SqlNumber(KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_JoinYN).Value)
      MasterVoucherCondition1ORAnd = SqlNumber(KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_ORAnd).Value)
      MasterVoucherCondition2 = SqlNumber(KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_Condition2).Value)
      MasterVoucherCondition2Having1 = SqlNumber(KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_Condition2Having1).Value)
      MasterVoucherCondition2Having2 = SqlNumber(KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_Condition2Having2).Value)

      ' The Config1 text is not passed through SqlNumber; it goes into T2 as a quoted string.
      MasterVoucherCond1 = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_Config1).Value

      VerifierUser = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_VerUser).Value
      VerifierUserCode = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_VerUserCode).Value
      ApproverUser = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_ApprUser).Value
      ApproverUserCode = KpGridW1.Grid.Rows(MasterVoucherSSeries).Cells(Grd_Tag_ApprUserCode).Value
      ' Type 1 uses the two master names, and any other value uses the voucher name table.
      ' Accounts and Purchase both map to 2, so the type code alone does not tell them apart; V1
      ' in every lookup key keeps them separate.
      If MasterVchApprovalType = 1 Then
        If MasterName = "Accounts" Then MasterVchTypeCode = 2   'Accounts Group
        If MasterName = "Items" Then MasterVchTypeCode = 6  'Items Master
      Else
        If MasterName = "Sale Quotation" Then MasterVchTypeCode = 26
        If MasterName = "Sale Order" Then MasterVchTypeCode = 12
        If MasterName = "Delivery Note" Then MasterVchTypeCode = 11
        If MasterName = "Sales" Then MasterVchTypeCode = 9 'Sales
        If MasterName = "Sale Return" Then MasterVchTypeCode = 3
        If MasterName = "Purchase Quotation" Then MasterVchTypeCode = 27
        If MasterName = "Purchase Order" Then MasterVchTypeCode = 13
        If MasterName = "Material Receipt Note" Then MasterVchTypeCode = 4
        If MasterName = "Purchase" Then MasterVchTypeCode = 2 'Purchase
        If MasterName = "Purchase Return" Then MasterVchTypeCode = 10
        If MasterName = "Receipt" Then MasterVchTypeCode = 14
        If MasterName = "Payment" Then MasterVchTypeCode = 19
        If MasterName = "Journal" Then MasterVchTypeCode = 16
        If MasterName = "Contra" Then MasterVchTypeCode = 15
        If MasterName = "Debit Note" Then MasterVchTypeCode = 17
        If MasterName = "Credit Note" Then MasterVchTypeCode = 18
        If MasterName = "Stock Transfer" Then MasterVchTypeCode = 5
        If MasterName = "Stock Journal" Then MasterVchTypeCode = 8
        If MasterName = "Indent" Then MasterVchTypeCode = 31
        If MasterName = "Work Order" Then MasterVchTypeCode = 30
        ' UsrCode is looked up from the series name and type code only in this voucher branch.
        ' Under type 1 it stays 0 for every row, and that is what V8 receives.
        UsrCode = GlobalConstant.C_MS.MasterName2Code(MasterVoucherSeries, 21, MasterVchTypeCode)
      End If
      ' Only "All" rows (iAll = 0) get users written below. A "Selected" row sets iAll = 1, skips
      ' both blocks and adds nothing to UserApproval.
      If MasterVoucherConfigCondition = "All" Then iAll = 0
      If MasterVoucherConfigCondition = "Selected" Then iAll = 1

      SqlStr = ""
      Rs = New ADODB.Recordset
      ' The verification block runs only when the VerReq cell holds "Y"; any other text writes
      ' nothing for verifiers.
      If YesNo1 = "Y" And iAll = 0 Then
        SqlStr2 = Split(VerifierUserCode, ";")
        ' The loop stops at UBound - 1, so the element after the last semicolon is dropped. For
        ' example, "3;7;" splits into "3", "7" and "" and processes 3 and 7, while "3;7" processes
        ' only 3. An empty cell runs no iterations.
        For i = 0 To UBound(SqlStr2) - 1
          ' The code is normalised in place so the SELECT, the UPDATE and the V20 value all use
          ' the same numeric text.
          SqlStr2(i) = SqlNumber(SqlStr2(i))
          ' The lookup key is the user code (V20), the approval type (V1) and the type code (V3).
          ' Series and conditions are not part of it, so two grid rows that map to the same type
          ' code and share a user land on one record.
          SqlStr = "select * from UserApproval where V20=" & SqlStr2(i) & " and V1=" & MasterVchApprovalType & " and V3=" & MasterVchTypeCode & " "
          Rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(SqlStr, 1)
          SqlStr = ""
          If Rs.RecordCount > 0 Then
            ' For an existing record only V4 changes, and the other columns keep the values from
            ' the grid row that first created it.
            SqlStr = "update UserApproval set v4=" & GlobalConstant.MasterYesNo2TrueFalse(YesNo1) & " where V20=" & SqlStr2(i) & " and V1=" & MasterVchApprovalType & " and V3=" & MasterVchTypeCode & " "
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
          Else
            ' Column/value pairs are built in table order. Each value is already SQL literal text:
            ' numbers go in bare, and strings are wrapped in single quotes with embedded quotes
            ' doubled.
            Dim SomeCollection As New List(Of NewGlobalConstant.Galaxy)
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V1", MasterVchApprovalType)) ' MaserType
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V2", 0)) 'VotherNo
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V3", MasterVchTypeCode)) 'Voucher Type
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V4", GlobalConstant.MasterYesNo2TrueFalse(YesNo1))) 'Is Verification Required
            ' V5 starts at 0 here; the approver block sets it later if this user also approves
            ' this type.
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V5", 0)) 'Is Approval Required
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V6", GlobalConstant.MasterYesNo2TrueFalse(YesNo3))) 'Allow Transaction
            ' iAll is always 0 here because the enclosing block requires it.
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V7", iAll))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V8", UsrCode))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V9", GlobalConstant.MasterYesNo2TrueFalse(YesNo4))) 'Print Verified Vouchers Only
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V10", GlobalConstant.MasterYesNo2TrueFalse(YesNo5))) 'Post Vouchers until approval 
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V11", GlobalConstant.MasterYesNo2TrueFalse(MasterVoucherCondition))) 'Allow approval condition
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V12", MasterVoucherCondition1))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V13", MasterVoucherCondition1Having1))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V14", MasterVoucherCondition1Having2))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V15", MasterVoucherCondition1JoinYN))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V16", MasterVoucherCondition1ORAnd))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V17", MasterVoucherCondition2))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V18", MasterVoucherCondition2Having1))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V19", MasterVoucherCondition2Having2))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V20", SqlStr2(i)))
            ' T1 stores the user's name, looked up from the code and quoted for SQL.
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T1", "'" & Replace(GlobalConstant.C_MS.UserCode2Name(SqlStr2(i)), "'", "''") & "'"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T2", "'" & Replace(MasterVoucherCond1, "'", "''") & "'"))
            ' T3 through T20 are written as empty strings.
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T3", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T4", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T5", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T6", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T7", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T8", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T9", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T10", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T11", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T12", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T13", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T14", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T15", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T16", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T17", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T18", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T19", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T20", "''"))

            ' Two passes over the same list join the names and then the values with commas, so the
            ' two lists stay aligned by index. With V1 = 2 and V3 = 9, the statement begins
            ' "INSERT INTO UserApproval (V1,V2,V3" and the values begin "( 2,0,9".
            SqlStr = " INSERT INTO UserApproval ("
            For j = 0 To SomeCollection.Count - 1
              If j > 0 Then SqlStr = SqlStr & ","
              SqlStr = SqlStr & SomeCollection(j).ColumnName
            Next

            SqlStr = SqlStr & ") values ( "

            For j = 0 To SomeCollection.Count - 1
              If j > 0 Then SqlStr = SqlStr & ","
              SqlStr = SqlStr & SomeCollection(j).ColumnValue
            Next

            SqlStr = SqlStr & " )"

            ' Each record is inserted at once, so the approver block below finds it when the same
            ' user appears there.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
          End If
        Next i
      End If

      ' This block mirrors the verifier block for the ApprReq flag and V5, and running second is
      ' what merges a verifier's record into a combined one. With VerUserCode "4;" and
      ' ApprUserCode "4;5;" on an All row, the verifier pass inserts user 4 with V5 = 0. This pass
      ' then updates V5 on 4 and inserts 5 with V4 = 0.
      If YesNo2 = "Y" And iAll = 0 Then
        SqlStr2 = Split(ApproverUserCode, ";")
        ' The same trailing-element skip applies as in the verifier list.
        For i = 0 To UBound(SqlStr2) - 1
          SqlStr2(i) = SqlNumber(SqlStr2(i))
          SqlStr = "select * from UserApproval where V20=" & SqlStr2(i) & " and V1=" & MasterVchApprovalType & " and V3=" & MasterVchTypeCode & " "
          Rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(SqlStr, 1)
          SqlStr = ""
          If Rs.RecordCount > 0 Then
            ' Only V5 changes on an existing record, so the V4 set by the verifier pass is kept.
            SqlStr = "update UserApproval set v5=" & GlobalConstant.MasterYesNo2TrueFalse(YesNo2) & " where V20=" & SqlStr2(i) & " and V1=" & MasterVchApprovalType & " and V3=" & MasterVchTypeCode & " "
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
          Else
            Dim SomeCollection As New List(Of NewGlobalConstant.Galaxy)

            SomeCollection.Add(New NewGlobalConstant.Galaxy("V1", MasterVchApprovalType)) ' MaserType
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V2", 0)) 'VotherNo
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V3", MasterVchTypeCode)) 'Voucher Type
            ' A new approver-only record gets V4 = 0.
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V4", 0)) 'Is Verification Required
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V5", GlobalConstant.MasterYesNo2TrueFalse(YesNo2))) 'Is Approval Required
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V6", GlobalConstant.MasterYesNo2TrueFalse(YesNo3))) 'Allow Transaction
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V7", iAll))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V8", UsrCode))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V9", GlobalConstant.MasterYesNo2TrueFalse(YesNo4))) 'Print Verified Vouchers Only
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V10", GlobalConstant.MasterYesNo2TrueFalse(YesNo5))) 'Post Vouchers until approval 
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V11", GlobalConstant.MasterYesNo2TrueFalse(MasterVoucherCondition))) 'Allow approval condition
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V12", MasterVoucherCondition1))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V13", MasterVoucherCondition1Having1))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V14", MasterVoucherCondition1Having2))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V15", MasterVoucherCondition1JoinYN))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V16", MasterVoucherCondition1ORAnd))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V17", MasterVoucherCondition2))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V18", MasterVoucherCondition2Having1))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V19", MasterVoucherCondition2Having2))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("V20", SqlStr2(i)))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T1", "'" & Replace(GlobalConstant.C_MS.UserCode2Name(SqlStr2(i)), "'", "''") & "'"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T2", "'" & Replace(MasterVoucherCond1, "'", "''") & "'"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T3", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T4", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T5", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T6", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T7", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T8", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T9", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T10", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T11", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T12", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T13", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T14", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T15", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T16", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T17", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T18", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T19", "''"))
            SomeCollection.Add(New NewGlobalConstant.Galaxy("T20", "''"))

            SqlStr = " INSERT INTO UserApproval ("
            For j = 0 To SomeCollection.Count - 1
              If j > 0 Then SqlStr = SqlStr & ","
              SqlStr = SqlStr & SomeCollection(j).ColumnName
            Next

            SqlStr = SqlStr & ") values ( "

            For j = 0 To SomeCollection.Count - 1
              If j > 0 Then SqlStr = SqlStr & ","
              SqlStr = SqlStr & SomeCollection(j).ColumnValue
            Next

            SqlStr = SqlStr & " )"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
          End If
        Next i
      End If
    Next
  End Sub

  ''' <summary>
  ''' Val reads the leading numeric part of the text and ignores the rest, so "12abc" gives "12",
  ''' "3,5" gives "3" and a blank gives "0". Formatting with InvariantCulture keeps a dot as the
  ''' decimal separator on any machine locale, so the result can be spliced into SQL text.
  ''' </summary>
  Private Function SqlNumber(ByVal Value As String) As String
    Return Val(Value).ToString(System.Globalization.CultureInfo.InvariantCulture)
  End Function

End Class
